' Manages the round records of a tournament class and evaluates and ranks mark-based rounds.
' ZusatzrundeRundendaten and StichrundeRundendaten insert an extra or tie-break round after the
' current one by renumbering later rounds and raising the class round count in TKL. MarkWertung
' reads scores, sorts couples by marks in descending order and writes the result.
' WertungFestschreiben writes advancing couples and then either the eliminated couples or the
' redance participants. PaarTauschen and PlatzanzahlBilden work on module-level per-couple arrays,
' and index 0 of those arrays serves as a scratch slot. All routines rely on shared state in
' Aktuell and TKL.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Math

Partial Module Wertung

    'Zusatzrunde Rundendaten
    Public Sub ZusatzrundeRundendaten()
        Dim rstTurnierrunden As New cTurnierrunden
        Dim Sql As String
        Dim AnzTurnierrunden, WertungsartNr, AuswertungsartNr, AnzRundenweiter, AnzPaareWeiter, MarksZuVergeben As Integer
        Dim AnzPaareClear As Integer

        ' Later rounds are shifted up first so that number Aktuell.Runde + 1 is free. For example,
        ' with current round 2, rounds 3 and 4 become 4 and 5, and the inserted round is then
        ' written as round 3.
        Sql = "UPDATE turnier_runden SET runde = runde + 1 WHERE Nr = " & Aktuell.Nr & " AND Zeile = " & Aktuell.Zeile & " AND Runde > " & Aktuell.Runde & ";"
        DbXExecute(dbDRANOVAN, Sql, 2, 64, Nothing)
        rstTurnierrunden.Nr = Aktuell.Nr
        rstTurnierrunden.Zeile = Aktuell.Zeile
        ' Settings are read from the current round, or from round 1 when Aktuell.Runde is 0 or
        ' less, so they can be copied into the inserted round.
        If Aktuell.Runde > 1 Then rstTurnierrunden.Runde = Aktuell.Runde Else rstTurnierrunden.Runde = 1
        rstTurnierrunden.SeekNrDirekt()

        'Rundenwertung
        WertungsartNr = rstTurnierrunden.WertungsartNr
        AuswertungsartNr = rstTurnierrunden.AuswertungsartNr
        AnzRundenWeiter = rstTurnierrunden.AnzRundenWeiter
        AnzPaareWeiter = rstTurnierrunden.AnzPaareWeiter
        MarksZuVergeben = rstTurnierrunden.MarksZuVergeben

        ' The inserted round inherits scoring, evaluation, advancement and mark settings, and is
        ' tagged as round type "Z" with RundenartNr 0.
        rstTurnierrunden.Runde = Aktuell.Runde + 1
        rstTurnierrunden.SeekNrDirekt()
        rstTurnierrunden.WertungsartNr = WertungsartNr
        rstTurnierrunden.AuswertungsartNr = AuswertungsartNr
        rstTurnierrunden.Rundenart = "Z"
        rstTurnierrunden.RundenartNr = 0
        rstTurnierrunden.AnzRundenWeiter = AnzRundenWeiter
        rstTurnierrunden.AnzPaareWeiter = AnzPaareWeiter
        rstTurnierrunden.MarksZuVergeben = MarksZuVergeben
        rstTurnierrunden.BezRunde = "Runde eingeschoben"

        rstTurnierrunden.Save()

        ' The class round count grows by one to match the extra round record.
        TKL.Nr = Aktuell.Nr
        TKL.Zeile = Aktuell.Zeile
        TKL.SeekNr()
        TKL.AnzRunden = TKL.AnzRunden + 1
        TKL.Save()
    End Sub
    'Stichrunde Rundendaten
    Public Sub StichrundeRundendaten()
        Dim Sql As String
        Dim TurnierrundenNr As Integer
        Dim Zeile, Runde As Integer
        Dim NeueArtRunde As Integer
        Dim ArtRundeStichr As Integer

        ' Positions on the round after the current one, whose type decides whether a tie-break
        ' round already exists.
        With tblTurnierrunden
            .FindFirst("Nr = " & Aktuell.Nr & " AND Zeile = " & Aktuell.Zeile & " AND Runde = " & Aktuell.Runde + 1)
        End With
        ' Looks up the number of round type 'S' among the 'RA' abbreviations, falling back to -1
        ' when it is missing.
        tblAbkuerzung.FindFirst("Art = 'RA' AND Abk = 'S'")
        If tblAbkuerzung.NoMatch Then
            ArtRundeStichr = -1
        Else
            ArtRundeStichr = tblAbkuerzung.Fields("Nr").Value
        End If

        DbTblToKon(tblTurnierrunden, NeueArtRunde, "Art_Runde")

        ' Later rounds are renumbered only when the next round is not already a tie-break round,
        ' so repeated calls do not shift twice.
        If NeueArtRunde <> ArtRundeStichr Then      'Eine Stichrunde da
            With tblTurnierrunden
                ' Starts from the highest round below 100 of this class and walks backwards,
                ' adding one to each round number until it reaches the current round or leaves the
                ' class. Going from the top down avoids duplicates: with current round 2, round 4
                ' becomes 5 before round 3 becomes 4.
                .FindLast("Nr = " & Aktuell.Nr & " AND Zeile = " & Aktuell.Zeile & " AND Runde < 100")
            End With
            DbTblToKon(tblTurnierrunden, TurnierrundenNr, "Nr")
            DbTblToKon(tblTurnierrunden, Zeile, "Zeile")
            DbTblToKon(tblTurnierrunden, Runde, "Runde")
            Do Until Aktuell.Nr <> TurnierrundenNr Or Aktuell.Zeile <> Zeile Or Aktuell.Runde >= Runde
                Runde = Runde + 1
                If DbXEdit(tblTurnierrunden) = 0 Then

                End If
                DbKonToTbl(tblTurnierrunden, Runde, "Runde")
                If DbXUpdate(tblTurnierrunden) = 0 Then

                End If
                tblTurnierrunden.MovePrevious()
                DbTblToKon(tblTurnierrunden, TurnierrundenNr, "Nr")
                DbTblToKon(tblTurnierrunden, Zeile, "Zeile")
                DbTblToKon(tblTurnierrunden, Runde, "Runde")
            Loop

            ' Raises the stored round count and mirrors it in the class form when that form is
            ' loaded.
            TKL.Nr = TurnierrundenNr
            TKL.Zeile = Zeile
            TKL.SeekNr()
            TKL.AnzRunden = TKL.AnzRunden + 1
            TKL.Save()
            If FensterGeladen("frmTurnierklassen", Nothing) Then frmTurnierklassen.txtAnzRunden.Text = CStr(TKL.AnzRunden)
        End If

        'aktuelle Runde updaten oder anlegen
        With tblTurnierrunden
            ' The tie-break record for Aktuell.Runde + 1 is edited if it exists, otherwise a new
            ' one is added.
            .FindFirst("Nr = " & Aktuell.Nr & " AND Zeile = " & Aktuell.Zeile & " AND Runde = " & Aktuell.Runde + 1)
            If .NoMatch Then
                If DbXAddNew(tblTurnierrunden) = 0 Then

                End If
            Else
                If DbXEdit(tblTurnierrunden) = 0 Then

                End If
            End If
        End With
        DbKonToTbl(tblTurnierrunden, Aktuell.Nr, "Nr")
        DbKonToTbl(tblTurnierrunden, Aktuell.Zeile, "Zeile")
        DbKonToTbl(tblTurnierrunden, Aktuell.Runde + 1, "Runde")

        TKL.Nr = Aktuell.Nr
        TKL.Zeile = Aktuell.Zeile
        TKL.SeekNr()
        ' Scoring and evaluation types come from the class tie-break settings, no marks are given,
        ' and one round advances.
        DbKonToTbl(tblTurnierrunden, Str(TKL.StichrundeWtgNr), "Art_Wtg")
        DbKonToTbl(tblTurnierrunden, Str(TKL.StichrundeAuswtgNr), "Art_Auswtg")
        DbKonToTbl(tblTurnierrunden, 0, "Anz_vergebene_Marks")
        ' The count of couples to advance is derived from stichIVon. For example, PaareWeiter 6
        ' and stichIVon 5 give 2.
        DbKonToTbl(tblTurnierrunden, Aktuell.PaareWeiter - stichIVon + 1, "Paare_weiter")
        DbKonToTbl(tblTurnierrunden, 1, "Runden_weiter")
        tblAbkuerzung.FindFirst("Art = 'RA' AND Abk = 'S'")
        If tblAbkuerzung.NoMatch Then
            ArtRundeStichr = -1
        Else
            ArtRundeStichr = tblAbkuerzung.Fields("Nr").Value
        End If
        DbKonToTbl(tblTurnierrunden, Str(ArtRundeStichr), "Art_Runde")
        If DbXUpdate(tblTurnierrunden) = 0 Then

        End If

    End Sub

	Public Sub WertungFestschreiben(ByRef iweiterVon As Object, ByRef iweiterBis As Object, ByRef ArtNaechsteRunde As Object, ByRef KZ_Redance As Object, ByRef RedanceTeilnehmerSchreiben As Object, ByRef i As Object, ByRef rundenart As Object, ByRef PlatzKorrektur As Object, ByRef Platz As Object, ByRef gleich As Object, ByRef PaareGeschlagen As Object, ByRef AnzPaareKlasse As Object, ByRef VorPunkte As Object, ByRef PlatzBis As Object, ByRef j As Object, ByRef PunkteMethode As Object, ByRef Punkte As Object, ByRef DisziplinAbk As Object)
		
        ' Resets the tie-break flag, then writes couples 1 to PaareWeiter as advanced.
        Aktuell.Stichrunde = 0
		
		iweiterVon = 1
		iweiterBis = Aktuell.PaareWeiter
		Call WeitergekommeneSchreiben(iweiterVon, iweiterBis, RedanceTeilnehmerSchreiben, ArtNaechsteRunde, KZ_Redance, i)
		
		' Unless the next round is a redance or type "K", the remaining couples are written as
		' eliminated.
		If ArtNaechsteRunde <> KZ_Redance And ArtNaechsteRunde <> "K" Then
            Call AusgeschiedeneSchreiben(rundenart, KZ_Redance, PlatzKorrektur, i, Platz, gleich, PaareGeschlagen, AnzPaareKlasse, VorPunkte, PlatzBis, j, PunkteMethode, Punkte, DisziplinAbk)
		Else
            ' RundenWeiter is held as text, converted to a number, lowered by one while couples
            ' PaareWeiter+1 to AnzFinalPaare are written as redance participants, then restored.
            ' The redance flag is cleared afterwards so later calls write normal advancements.
            Aktuell.RundenWeiter = CStr(CDbl(Aktuell.RundenWeiter) - 1)
			
			iweiterVon = Aktuell.PaareWeiter + 1
			iweiterBis = AnzFinalPaare
			RedanceTeilnehmerSchreiben = True
			Call WeitergekommeneSchreiben(iweiterVon, iweiterBis, RedanceTeilnehmerSchreiben, ArtNaechsteRunde, KZ_Redance, i)
			RedanceTeilnehmerSchreiben = False
            Aktuell.RundenWeiter = CStr(CDbl(Aktuell.RundenWeiter) + 1)
		End If
		
	End Sub
    ''' <summary>
    ''' Swaps two entries through element 0, so that slot must not hold a couple and is overwritten.
    ''' </summary>
    Public Sub markPaarTauschen(ByRef tabMarkWertung() As typeMarkWertung, ByRef von As Short, ByRef nach As Short)
        tabMarkWertung(0) = tabMarkWertung(von)
        tabMarkWertung(von) = tabMarkWertung(nach)
        tabMarkWertung(nach) = tabMarkWertung(0)
    End Sub
    ''' <summary>
    ''' Logs code 001, then reads, sorts and writes in that order. Any exception is shown, logged
    ''' with code 003 and skips the remaining steps. Code 002 is logged in both cases.
    ''' </summary>
    Public Sub MarkWertung()
        Dim msg As String

        msg = "MarkWertung-001 " & Str(Aktuell.Zeile) & "/" & Str(Aktuell.Runde)
        LogPerformanceWrite(msg, 101)

        Try
            Call WertungAusDbLesen()
            Call MarkWertungSortieren(tabMarkWertung)
            Call markErgebnisFestschreiben()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            msg = "MarkWertung-003 " & Str(Aktuell.Zeile) & "/" & Str(Aktuell.Runde) & " - " & ex.Message
            LogPerformanceWrite(msg, 101L)
        Finally

        End Try

        msg = "MarkWertung-002 " & Str(Aktuell.Zeile) & "/" & Str(Aktuell.Runde)
        LogPerformanceWrite(msg, 101L)
    End Sub
    Public Sub MarkWertungSortieren(ByRef tabMarkWertung() As typeMarkWertung)
        Dim Vertauscht As Short
        Dim i As Short
        Dim Stelle As String

        ' Bubble sort by AnzMarks in descending order over indices 1 to UBound. Passes repeat
        ' until one makes no swap, with -1 acting as True. Equal marks are never swapped, so ties
        ' keep their order.
        Vertauscht = -1
        Do Until Vertauscht = 0
            Vertauscht = 0

            For Paar = 1 To UBound(tabMarkWertung) - 1
                If tabMarkWertung(Paar).AnzMarks < tabMarkWertung(Paar + 1).AnzMarks Then
                    Call markPaarTauschen(tabMarkWertung, Paar, Paar + 1)
                    Vertauscht = -1
                End If
            Next Paar
        Loop

        ' Builds a '#'-separated log string walking from UBound-1 down to 1. For example, marks
        ' 7,5,2 at indices 1 to 3 with UBound 3 give "5#7#".
        For i = UBound(tabMarkWertung) - 1 To 1 Step -1
            Stelle = Stelle & Trim(tabMarkWertung(i).AnzMarks) & "#"
        Next

        Call LogfileSchreiben("ME", "markWertungSortieren", Stelle, "", Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, 0)

    End Sub
    ''' <summary>
    ''' Swaps every per-couple array between positions von and nach, using row 0 as scratch, so the
    ''' rows stay aligned for the couple's start number. Any new per-couple array must be swapped
    ''' here too.
    ''' </summary>
    Public Sub PaarTauschen(ByRef von As Short, ByRef nach As Short)
        Dim Tanz As Object
        Dim Zeile, i As Object
        Dim Paar As Short
        Dim Nr As Object
        Dim WRichter As Short

        Startnummer(0) = Startnummer(von)
        Startnummer(von) = Startnummer(nach)
        Startnummer(nach) = Startnummer(0)

        PlatzsummeGes(0) = PlatzsummeGes(von)
        PlatzsummeGes(von) = PlatzsummeGes(nach)
        PlatzsummeGes(nach) = PlatzsummeGes(0)

        Summestring(0) = Summestring(von)
        Summestring(von) = Summestring(nach)
        Summestring(nach) = Summestring(0)

        SummestringR10(0) = SummestringR10(von)
        SummestringR10(von) = SummestringR10(nach)
        SummestringR10(nach) = SummestringR10(0)

        SummestringR11(0) = SummestringR11(von)
        SummestringR11(von) = SummestringR11(nach)
        SummestringR11(nach) = SummestringR11(0)

        FertigGes(0) = FertigGes(von)
        FertigGes(von) = FertigGes(nach)
        FertigGes(nach) = FertigGes(0)

        For Tanz = 1 To AnzTaenze
            Platzstring(0, Tanz) = Platzstring(von, Tanz)
            Platzstring(von, Tanz) = Platzstring(nach, Tanz)
            Platzstring(nach, Tanz) = Platzstring(0, Tanz)

            PlatzTanz(0, Tanz) = PlatzTanz(von, Tanz)
            PlatzTanz(von, Tanz) = PlatzTanz(nach, Tanz)
            PlatzTanz(nach, Tanz) = PlatzTanz(0, Tanz)
        Next Tanz

        ' The second index of these arrays is a place column, so it runs up to AnzFinalPaare.
        For Zeile = 1 To AnzFinalPaare
            PlatzsummeAlleTaenze(0, Zeile) = PlatzsummeAlleTaenze(von, Zeile)
            PlatzsummeAlleTaenze(von, Zeile) = PlatzsummeAlleTaenze(nach, Zeile)
            PlatzsummeAlleTaenze(nach, Zeile) = PlatzsummeAlleTaenze(0, Zeile)

            PlatzanzahlAlleTaenze(0, Zeile) = PlatzanzahlAlleTaenze(von, Zeile)
            PlatzanzahlAlleTaenze(von, Zeile) = PlatzanzahlAlleTaenze(nach, Zeile)
            PlatzanzahlAlleTaenze(nach, Zeile) = PlatzanzahlAlleTaenze(0, Zeile)

            PlatzanzahlGes(0, Zeile) = PlatzanzahlGes(von, Zeile)
            PlatzanzahlGes(von, Zeile) = PlatzanzahlGes(nach, Zeile)
            PlatzanzahlGes(nach, Zeile) = PlatzanzahlGes(0, Zeile)
        Next Zeile

        For Tanz = 1 To AnzTaenze
            For WRichter = 1 To AnzWRichter
                PlatzWtg(0, Tanz, WRichter) = PlatzWtg(von, Tanz, WRichter)
                PlatzWtg(von, Tanz, WRichter) = PlatzWtg(nach, Tanz, WRichter)
                PlatzWtg(nach, Tanz, WRichter) = PlatzWtg(0, Tanz, WRichter)
            Next WRichter
        Next Tanz

        For Tanz = 1 To AnzTaenze
            For Paar = 1 To AnzFinalPaare
                Platzanzahl(0, Tanz, Paar) = Platzanzahl(von, Tanz, Paar)
                Platzanzahl(von, Tanz, Paar) = Platzanzahl(nach, Tanz, Paar)
                Platzanzahl(nach, Tanz, Paar) = Platzanzahl(0, Tanz, Paar)
            Next Paar
        Next Tanz

    End Sub
    ''  Ermittlung der Anzahl  Wertungen je Platzierung je Tanz
    ' der Platzierung 1 je Tanz, der Platzierung 2 je Tanz usw.

    Public Sub PlatzanzahlBilden()
        Dim Platz As Short

        ' ReDim resets all counters to zero, so PlatzWtg must already hold the judges' places for
        ' the current couples.
        ReDim Platzanzahl(AnzFinalPaare, AnzTaenze, AnzFinalPaare)
        ReDim Platzsumme(AnzFinalPaare, AnzTaenze, AnzFinalPaare)
        ReDim PlatzanzahlAlleTaenze(AnzFinalPaare, AnzFinalPaare)
        ReDim PlatzsummeAlleTaenze(AnzFinalPaare, AnzFinalPaare)
        ReDim Platzstring(AnzFinalPaare, AnzTaenze)

        ' Counts are cumulative. A judge's place p adds to every column Platz >= p. For example,
        ' place 2 with 5 couples adds 1 to the count and 2 to the sum in columns 2 to 5.
        For Paar = 1 To AnzFinalPaare         'Ausgang: Platzanzahl(Paar, Platz, Tanz))
            For Tanz = 1 To AnzTaenze
                For WRichter = 1 To AnzWRichter
                    For Platz = 1 To AnzFinalPaare
                        If PlatzWtg(Paar, Tanz, WRichter) <= Platz Then
                            Platzanzahl(Paar, Tanz, Platz) = Platzanzahl(Paar, Tanz, Platz) + 1
                            Platzsumme(Paar, Tanz, Platz) = Platzsumme(Paar, Tanz, Platz) + PlatzWtg(Paar, Tanz, WRichter)
                            PlatzanzahlAlleTaenze(Paar, Platz) = PlatzanzahlAlleTaenze(Paar, Platz) + 1
                            PlatzsummeAlleTaenze(Paar, Platz) = PlatzsummeAlleTaenze(Paar, Platz) + PlatzWtg(Paar, Tanz, WRichter)
                        End If
                    Next Platz
                Next WRichter
            Next Tanz
        Next Paar

        ' Majority is more than half the judges: 5 judges give 3, and 4 judges also give 3.
        Majoritaet = Int(AnzWRichter / 2) + 1

        For Paar = 1 To AnzFinalPaare         'Ausgang: Platzanzahl(Paar, Platz, Tanz))
            For Tanz = 1 To AnzTaenze
                For Platz = 1 To AnzFinalPaare
                    ' Each place column adds five characters: the count as 3 digits followed by
                    ' 100 minus the place sum as 2 digits, or "00000" without a majority. A higher
                    ' count, and for equal counts a lower sum, gives a larger value. For example,
                    ' count 3 with sum 5 gives "00395".
                    If Platzanzahl(Paar, Tanz, Platz) >= Majoritaet Then
                        Platzstring(Paar, Tanz) = Platzstring(Paar, Tanz) & VB6.Format(Platzanzahl(Paar, Tanz, Platz), "000") & VB6.Format((100 - Platzsumme(Paar, Tanz, Platz)), "00")
                    Else
                        Platzstring(Paar, Tanz) = Platzstring(Paar, Tanz) & "00000"
                    End If
                Next Platz
            Next Tanz
        Next Paar

    End Sub

End Module
