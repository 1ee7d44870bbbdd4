' Ranks the final couples by place sums. For each dance, the judges' place marks are read, the
' highest and lowest mark are dropped, and the rest are summed; those sums are then added up over
' all dances and the couples are sorted by that total. Startnummer, Platzsumme and
' PlatzsummeAlleTaenze are module arrays that must stay aligned by index, so the sort reorders
' them only through platzPaarTauschen. The write step then takes the sorted Startnummer order and
' either splits the couples for a Stichrunde or stores final places and advances the tournament
' flow.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Module Wertung
	
	
	
	''' <summary>
	''' Relies on Startnummer having been sorted best-first by PlatzsummenBilden, so array position
	''' i is the couple's rank.
	''' </summary>
	Public Sub platzErgebnisFestschreiben()
		Dim PrüfeStatus As Boolean
		Dim i As Short
		Dim platzVon As Short
		Dim Sql As String
		Dim aktTTR As New cTurnierrunden
		Dim DoMsgHead As Short
		Dim DoMsgX, DoMsgHdr As Object


        If Aktuell.Stichrunde > 0 Then

            For i = 1 To Aktuell.PaareWeiter

                TTN.Nr = Aktuell.Nr
                TTN.Zeile = Aktuell.Zeile
                TTN.Paar = Startnummer(i)

                TTN.SeekNr()


                ' A couple whose record has Proc_Status 1 is left unchanged; message 31010 naming
                ' its number is shown instead and the loop goes on.
                PrüfeStatus = TTN.Proc_Status = 1

                If PrüfeStatus Then

                    DoMsgHead = 31010
                    DoMsgX = "Paar: " & Str(Startnummer(i))
                    DoMsgHdr = Nothing

                    X = DoMsg(DoMsgHead, DoMsgX, DoMsgHdr)

                Else

                    ' The first PaareWeiter couples, the best totals, are moved on to the next
                    ' round.
                    TTN.Runde = Aktuell.Runde + 1
                    TTN.Save()

                End If


            Next i


            For i = Aktuell.PaareWeiter + 1 To Aktuell.AnzPaare


                ' The remaining couples get places counted on from PaareWeiterLR; for example
                ' PaareWeiterLR 6, PaareWeiter 2 and i 3 give place 7.
                platzVon = Aktuell.PaareWeiterLR + i - Aktuell.PaareWeiter

                TTN.Nr = Aktuell.Nr
                TTN.Zeile = Aktuell.Zeile
                TTN.Paar = Startnummer(i)

                TTN.SeekNr()


                PrüfeStatus = TTN.Proc_Status = 1

                If PrüfeStatus Then

                    DoMsgHead = 31010
                    DoMsgX = "Paar: " & Str(Startnummer(i))
                    DoMsgHdr = Nothing

                    X = DoMsg(DoMsgHead, DoMsgX, DoMsgHdr)

                Else

                    TTN.PlatzVon = platzVon
                    TTN.Runde = Aktuell.Runde
                    TTN.Save()

                End If


            Next i

            Call AktuelleRundeSchreiben(Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde + 1, Aktuell.Stream)

            ' Stichrunde is cleared both in memory and in the ini entries, so the next run takes
            ' the final branch.
            Aktuell.Stichrunde = 0

            PrivIniSchreiben("StichR", "0", "")
            PrivIniSchreiben("PaareWeiterLR", "0", "")

        Else


            For i = 1 To Aktuell.AnzPaare

                TTN.Nr = Aktuell.Nr
                TTN.Zeile = Aktuell.Zeile
                TTN.Paar = Startnummer(i)

                TTN.SeekNr()


                PrüfeStatus = TTN.Proc_Status = 1

                If PrüfeStatus Then

                    DoMsgHead = 31010
                    DoMsgX = "Paar: " & Str(Startnummer(i))
                    DoMsgHdr = Nothing

                    X = DoMsg(DoMsgHead, DoMsgX, DoMsgHdr)

                Else

                    ' Places follow sorted position, so couples with equal totals still get
                    ' distinct places in their sorted order.
                    TTN.PlatzVon = i
                    TTN.Save()

                End If


            Next i


            ' Marks this round as done in Turnier_Abfolge before the next round is determined.
            Sql = "UPDATE Turnier_Abfolge SET Status = 'W' WHERE Nr = " & Aktuell.Nr & " AND Zeile = " & Aktuell.Zeile & " AND Runde = " & Aktuell.Runde & ";"

            DbXExecute(dbDRANOVAN, Sql, 0, 0, Nothing)

            Call NaechsteRundeErmitteln(Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, Aktuell.Stream, False, 0, 0, 0)

            aktTTR.Nr = Aktuell.Nr
            aktTTR.Zeile = Aktuell.Zeile
            aktTTR.Runde = Aktuell.Runde

            aktTTR.SeekNr()

            PrüfeStatus = True

            ' aktTTR is re-read for Aktuell.Runde after each call; the loop goes on while that
            ' record's Ablaufstatus is "F" and NaechsteRundeErmitteln returns True.
            Do While aktTTR.Ablaufstatus = "F" And PrüfeStatus

                PrüfeStatus = NaechsteRundeErmitteln(Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, Aktuell.Stream, False, 0, 0, 0)

                aktTTR.Nr = Aktuell.Nr
                aktTTR.Zeile = Aktuell.Zeile
                aktTTR.Runde = Aktuell.Runde
                aktTTR.SeekNr()

            Loop

            Call AktuelleRundeSchreiben(Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, Aktuell.Stream)

        End If


    End Sub
	
    ''' <summary>
    ''' Index 0 of each array serves as the scratch slot, so callers must pass indexes from 1
    ''' upward; only column 0 of the sums is swapped.
    ''' </summary>
    Public Sub platzPaarTauschen(ByRef von As Short, ByRef bis As Short)


        Startnummer(0) = Startnummer(von)
        Startnummer(von) = Startnummer(bis)
        Startnummer(bis) = Startnummer(0)

        PlatzsummeAlleTaenze(0, 0) = PlatzsummeAlleTaenze(von, 0)
        PlatzsummeAlleTaenze(von, 0) = PlatzsummeAlleTaenze(bis, 0)
        PlatzsummeAlleTaenze(bis, 0) = PlatzsummeAlleTaenze(0, 0)

        For Tanz As Short = 1 To AnzTaenze

            Platzsumme(0, Tanz, 0) = Platzsumme(von, Tanz, 0)
            Platzsumme(von, Tanz, 0) = Platzsumme(bis, Tanz, 0)
            Platzsumme(bis, Tanz, 0) = Platzsumme(0, Tanz, 0)

        Next Tanz


    End Sub
	
    Public Sub PlatzsummenBilden()

        Dim KomplettTauschen As Short
        Dim Von As Short
        Dim Zeile As Short
        Dim Abweichler As Object
        Dim Tp As Short
        Dim MaxAbw As Short

        ' ReDim without Preserve also zeroes the sums, which the accumulation below relies on.
        ReDim Platzsumme(AnzFinalPaare, AnzTaenze, 0)
        ReDim PlatzsummeAlleTaenze(AnzFinalPaare, 0)

        For Zeile = 1 To AnzFinalPaare

            For Tanz = 1 To AnzTaenze

                ' 99 and 0 start the running minimum and maximum of the judges' marks for this
                ' couple and dance.
                Abweichler = 99
                MaxAbw = 0

                For WRichter = 1 To AnzWRichter

                    If PlatzWtg(Zeile, Tanz, WRichter) > MaxAbw Then MaxAbw = PlatzWtg(Zeile, Tanz, WRichter)
                    If PlatzWtg(Zeile, Tanz, WRichter) < Abweichler Then Abweichler = PlatzWtg(Zeile, Tanz, WRichter)
                    Platzsumme(Zeile, Tanz, 0) = Platzsumme(Zeile, Tanz, 0) + PlatzWtg(Zeile, Tanz, WRichter)

                Next WRichter

                ' Drops one highest and one lowest mark: marks 1, 2, 2, 3, 5 sum to 13, and
                ' subtracting 1 and 5 gives 7.
                Platzsumme(Zeile, Tanz, 0) = Platzsumme(Zeile, Tanz, 0) - Abweichler - MaxAbw
                PlatzsummeAlleTaenze(Zeile, 0) = PlatzsummeAlleTaenze(Zeile, 0) + Platzsumme(Zeile, Tanz, 0)

            Next Tanz

        Next Zeile

        ' Bubble sort ascending by total; the strict comparison leaves equal totals in their
        ' current order, and passes repeat until one makes no swap.
        Do

            KomplettTauschen = 0

            For Von = 1 To AnzFinalPaare - 1

                If PlatzsummeAlleTaenze(Von, 0) > PlatzsummeAlleTaenze(Von + 1, 0) Then
                    Tp = Von + 1
                    Call platzPaarTauschen(Von, Tp)
                    KomplettTauschen = -1
                End If

            Next Von

        Loop While KomplettTauschen = -1

    End Sub
	
	Public Sub PlatzsummenWertung()
        ' The order matters: summing needs the marks read first, and writing needs the sorted
        ' order.
        Call WertungAusDbLesen()
        Call PlatzsummenBilden()
        Call platzErgebnisFestschreiben()
    End Sub

End Module
