' Writes the placings and, when a points method is set, the points and promotion results for the
' couples in tabMarkWertung from the caller's index i up to AnzFinalPaare (the couples leaving the
' competition here). Couples are grouped by equal AnzMarks, and every member of a group shares the
' group's starting place Platz. PlatzBis comes from stepping j forward while CheckPaarGleich
' holds. Each couple's record is loaded into the shared TTN object by Nr, Zeile and Startnummer,
' then filled and saved, and scored disciplines also run an UPDATE on the couple's earlier-points
' columns. All parameters are ByRef, so the caller sees i, Platz, PlatzBis, j, PaareGeschlagen and
' Punkte as the last couple left them.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module Wertung

    '''''
    '''' Die Ausgeschiedenen schreiben (auch die hinter dem Trennstrich)
    '''''
    Sub AusgeschiedeneSchreiben(ByRef Rundenart As Object, ByRef KZ_Redance As Object, ByRef PlatzKorrektur As Object, ByRef i As Object, ByRef Platz As Object, ByRef gleich As Object, ByRef PaareGeschlagen As Object, ByRef AnzPaareKlasse As Object, ByRef VorPunkte As Object, ByRef PlatzBis As Object, ByRef j As Object, ByRef PunkteMethode As Object, ByRef Punkte As Object, ByRef DisziplinAbk As Object)
        Dim sAufstieg As String
        Dim sAufstiegLa As String
        Dim sSQL As String
        Dim AnzahlPaare As Long
        Dim aReturn As Long
        ' Loads the round record for the current Nr, Zeile and Runde; it is used below only for
        ' its count of seeded couples.
        Dim TRn As New cTurnierrunden
        TRn.Nr = Aktuell.Nr
        TRn.Zeile = Aktuell.Zeile
        TRn.Runde = Aktuell.Runde
        TRn.SeekNr()
        ' Anzahl Paare zählen
        Kriterium = "SELECT * FROM Turnier_Teilnehmer WHERE Nr = " & Aktuell.Nr & " AND Zeile = " & CStr(Aktuell.Zeile) & ";"
        ' Counts every participant row of the current Nr and Zeile; MoveLast is needed because a
        ' DAO dynaset reports the full RecordCount only after the last row has been reached.
        dsTemp = DbXOpenRecordset(dbDRANOVAN, Kriterium, DAO.RecordsetTypeEnum.dbOpenDynaset, DBNull.Value, "", 0, Nothing)
        dsTemp.MoveLast()
        AnzahlPaare = dsTemp.RecordCount
        DbXCloseRecordset(dsTemp)

        ' Bei Finalrunde der neustart Reddance-Hnds. den Platz bis nicht korrigieren
        If (Rundenart = KZ_Redance) Or (Rundenart = "K") Then '###25.09.13
            PlatzKorrektur = AnzahlPaare - AnzFinalPaare
        Else
            PlatzKorrektur = 0 + TRn.AnzGesetztePaareInklAktRunde
        End If

        ' Each pass handles one group of equal AnzMarks. Because i is never reset, the loop, once
        ' entered, ends with i = AnzFinalPaare + 1.
        Do While i <= AnzFinalPaare
            Platz = i + PlatzKorrektur
            gleich = True

            ' Covers every entry but the last. An entry whose successor has a different AnzMarks
            ' is still written with the group's Platz, and only then does the group end. Example:
            ' with AnzMarks 5,5,3,2 at indices 1 to 4 and offset 6, indices 1 and 2 get place 7,
            ' index 3 gets place 9, and index 4 is left to the block below, which gives it place
            ' 10.
            Do While i < AnzFinalPaare And gleich = True
                If tabMarkWertung(i).AnzMarks <> tabMarkWertung(i + 1).AnzMarks Then
                    gleich = False
                End If
                TTN.Nr = Aktuell.Nr
                TTN.Zeile = Aktuell.Zeile
                TTN.Paar = tabMarkWertung(i).Startnummer
                TTN.SeekNr()
                ' A record with Proc_Status 1 is left unchanged; only message 31010 is shown with
                ' the index.
                If TTN.Proc_Status = 1 Then
                    X = DoMsg(31010, "Paar: " & Str(i), Nothing)
                Else
                    TTN.PlatzVon = Platz
                    ' PaareGeschlagen starts as the number of class couples placed behind Platz;
                    ' for example, 12 couples and place 7 give 5.
                    PaareGeschlagen = AnzPaareKlasse - Platz
                    j = i
                    ' Each time CheckPaarGleich returns true, j moves one index on and
                    ' PaareGeschlagen drops by one. One step from j = 1 with offset 6 therefore
                    ' gives PlatzBis 8 and 4 beaten couples.
                    Do While CheckPaarGleich(PaareGeschlagen, j, AnzFinalPaare)
                        j = j + 1
                        PaareGeschlagen = PaareGeschlagen - 1
                    Loop
                    PlatzBis = j + PlatzKorrektur
                    TTN.PlatzBis = PlatzBis
                    ' With PunkteMethode -1, or with a discipline not listed below, the couple
                    ' gets zero points and n/a for both promotion results.
                    If PunkteMethode <> -1 Then
                        Select Case DisziplinAbk
                            Case "STA"
                                ' Uses the non-La fields, takes Punkte and sAufstieg as this
                                ' call's results, and clears the La results.
                                Call PunkteErrechnen(PunkteMethode, Platz, AnzPaareKlasse, PaareGeschlagen, TTN.PunkteNotw, TTN.PunkteVor, Punkte, sAufstieg, TTN.AnzStartsVor, TTN.AnzStartsNotw, TTN.KlasseNeu)
                                TTN.Punkte = Punkte
                                TTN.Aufstieg = sAufstieg
                                TTN.PunkteLa = 0 : TTN.AufstiegLa = ""
                                ' Adds this result to the earlier starts and points of the same
                                ' couple (matched on Herr and Dame) in every row of this Nr,
                                ' whatever its Zeile. Only rows that have no points yet and have
                                ' punkte_notw > 0 are changed.
                                sSQL = "UPDATE turnier_teilnehmer SET AnzStartsVor = AnzStartsVor + 1, " & _
                                      "    PunkteVor = PunkteVor + " & Punkte & " " & _
                                      "WHERE Punkte = 0 " & _
                                      "  AND punkte_notw > 0 " & _
                                      "  AND Nr = " & Aktuell.Nr & _
                                      "  AND Herr = " & TTN.HerrNr & _
                                      "  AND Dame = " & TTN.DameNr & _
                                      ";"
                                DbXExecute(dbDRANOVAN, sSQL, 2, 64, "AusgeschiedeneSchreiben.001")
                            Case "LA"
                                ' The same as STA but with the La fields; the non-La results are
                                ' cleared.
                                Call PunkteErrechnen(PunkteMethode, Platz, AnzPaareKlasse, PaareGeschlagen, TTN.PunkteNotwLa, TTN.PunkteVorLa, Punkte, sAufstieg, TTN.AnzStartsVorLa, TTN.AnzStartsNotwLa, TTN.KlasseNeuLa)
                                TTN.Punkte = 0 : TTN.PunkteLa = Punkte
                                TTN.Aufstieg = "" : TTN.AufstiegLa = sAufstieg
                                sSQL = "UPDATE turnier_teilnehmer SET anz_starts_vor_la = anz_starts_vor_la + 1, " & _
                                      "    punkte_vor_la = punkte_vor_la + " & Punkte & " " & _
                                      "WHERE Punkte = 0 " & _
                                      "  AND punkte_notw_la > 0 " & _
                                      "  AND Nr = " & Aktuell.Nr & _
                                      "  AND Herr = " & TTN.HerrNr & _
                                      "  AND Dame = " & TTN.DameNr & _
                                      ";"
                                DbXExecute(dbDRANOVAN, sSQL, 2, 64, "AusgeschiedeneSchreiben.002")
                            Case "KO", "KOMBI"
                                ' Both point sets use the same place and beaten count. The two
                                ' calls share Punkte, so the value stored in both fields and used
                                ' in both UPDATEs is the one the second call leaves.
                                Call PunkteErrechnen(PunkteMethode, Platz, AnzPaareKlasse, PaareGeschlagen, TTN.PunkteNotw, TTN.PunkteVor, Punkte, sAufstieg, TTN.AnzStartsVor, TTN.AnzStartsNotw, TTN.KlasseNeu)
                                Call PunkteErrechnen(PunkteMethode, Platz, AnzPaareKlasse, PaareGeschlagen, TTN.PunkteNotwLa, TTN.PunkteVorLa, Punkte, sAufstiegLa, TTN.AnzStartsVorLa, TTN.AnzStartsNotwLa, TTN.KlasseNeuLa)
                                TTN.Punkte = Punkte : TTN.Aufstieg = sAufstieg : TTN.PunkteLa = Punkte : TTN.AufstiegLa = sAufstiegLa
                                ' Runs the non-La update and then the La update, both with the
                                ' same Punkte.
                                sSQL = "UPDATE turnier_teilnehmer SET AnzStartsVor = AnzStartsVor + 1, " & _
                                      "    PunkteVor = PunkteVor + " & Punkte & " " & _
                                      "WHERE Punkte = 0 " & _
                                      "  AND punkte_notw > 0 " & _
                                      "  AND Nr = " & Aktuell.Nr & _
                                      "  AND Herr = " & TTN.HerrNr & _
                                      "  AND Dame = " & TTN.DameNr & _
                                      ";"
                                DbXExecute(dbDRANOVAN, sSQL, 2, 64, "AusgeschiedeneSchreiben.003")
                                sSQL = "UPDATE turnier_teilnehmer SET anz_starts_vor_la = anz_starts_vor_la + 1, " & _
                                      "    punkte_vor_la = punkte_vor_la + " & Punkte & " " & _
                                      "WHERE Punkte = 0 " & _
                                      "  AND punkte_notw_la > 0 " & _
                                      "  AND Nr = " & Aktuell.Nr & _
                                      "  AND Herr = " & TTN.HerrNr & _
                                      "  AND Dame = " & TTN.DameNr & _
                                      ";"
                                DbXExecute(dbDRANOVAN, sSQL, 2, 64, "AusgeschiedeneSchreiben.004")
                            Case Else
                                TTN.Punkte = 0 : TTN.PunkteLa = 0 : TTN.Aufstieg = "n/a" : TTN.AufstiegLa = "n/a"
                        End Select
                    Else
                        TTN.Punkte = 0 : TTN.PunkteLa = 0 : TTN.Aufstieg = "n/a" : TTN.AufstiegLa = "n/a"
                    End If
                    ' Writes the filled TTN record back; a record skipped because of its
                    ' Proc_Status is never saved.
                    TTN.Save()
                End If
                ' The While test stops at AnzFinalPaare, which leaves the last entry to the block
                ' below.
                i = i + 1
            Loop

            ' The last entry has no successor to compare with, so it is handled here, after its
            ' group loop. This block runs once, because i then passes AnzFinalPaare.
            If i = AnzFinalPaare Then
                ' If the entry ties with the previous one, it keeps the group's Platz; otherwise
                ' it gets its own place, i + PlatzKorrektur.
                If tabMarkWertung(i).AnzMarks <> tabMarkWertung(i - 1).AnzMarks Then '### 29.02.08
                    Platz = i + PlatzKorrektur
                End If
                ' From here on, the per-couple writing above is repeated for this last entry.
                TTN.Nr = Aktuell.Nr
                TTN.Zeile = Aktuell.Zeile
                TTN.Paar = tabMarkWertung(i).Startnummer
                TTN.SeekNr()
                If TTN.Proc_Status = 1 Then
                    X = DoMsg(31010, "Paar: " & Str(i), Nothing)
                Else
                    TTN.PlatzVon = Platz
                    PaareGeschlagen = AnzPaareKlasse - Platz
                    j = i
                    Do While CheckPaarGleich(PaareGeschlagen, j, AnzFinalPaare)
                        j = j + 1
                        PaareGeschlagen = PaareGeschlagen - 1
                    Loop
                    PlatzBis = j + PlatzKorrektur
                    TTN.PlatzBis = PlatzBis
                    If PunkteMethode <> -1 Then
                        Select Case DisziplinAbk
                            Case "STA"
                                Call PunkteErrechnen(PunkteMethode, Platz, AnzPaareKlasse, PaareGeschlagen, TTN.PunkteNotw, TTN.PunkteVor, Punkte, sAufstieg, TTN.AnzStartsVor, TTN.AnzStartsNotw, TTN.KlasseNeu)
                                TTN.Punkte = Punkte
                                TTN.Aufstieg = sAufstieg
                                TTN.PunkteLa = 0 : TTN.AufstiegLa = ""
                                sSQL = "UPDATE turnier_teilnehmer SET AnzStartsVor = AnzStartsVor + 1, " & _
                                      "    PunkteVor = PunkteVor + " & Punkte & " " & _
                                      "WHERE Punkte = 0 " & _
                                      "  AND punkte_notw > 0 " & _
                                      "  AND Nr = " & Aktuell.Nr & _
                                      "  AND Herr = " & TTN.HerrNr & _
                                      "  AND Dame = " & TTN.DameNr & _
                                      ";"
                                DbXExecute(dbDRANOVAN, sSQL, 2, 64, "AusgeschiedeneSchreiben.003")
                            Case "LA"
                                ' The same La handling as above, with the non-La fields cleared.
                                Call PunkteErrechnen(PunkteMethode, Platz, AnzPaareKlasse, PaareGeschlagen, TTN.PunkteNotwLa, TTN.PunkteVorLa, Punkte, sAufstieg, TTN.AnzStartsVorLa, TTN.AnzStartsNotwLa, TTN.KlasseNeuLa)
                                TTN.PunkteLa = Punkte
                                TTN.AufstiegLa = sAufstieg
                                TTN.Punkte = 0
                                TTN.Aufstieg = ""
                                sSQL = "UPDATE turnier_teilnehmer SET anz_starts_vor_la = anz_starts_vor_la + 1, " & _
                                      "    punkte_vor_la = punkte_vor_la + " & Punkte & " " & _
                                      "WHERE Punkte = 0 " & _
                                      "  AND punkte_notw_la > 0 " & _
                                      "  AND Nr = " & Aktuell.Nr & _
                                      "  AND Herr = " & TTN.HerrNr & _
                                      "  AND Dame = " & TTN.DameNr & _
                                      ";"
                                DbXExecute(dbDRANOVAN, sSQL, 2, 64, "AusgeschiedeneSchreiben.004")

                            Case "KO", "KOMBI"
                                ' As above, the two calls share Punkte, so both fields receive the
                                ' second call's value.
                                Call PunkteErrechnen(PunkteMethode, Platz, AnzPaareKlasse, PaareGeschlagen, TTN.PunkteNotw, TTN.PunkteVor, Punkte, sAufstieg, TTN.AnzStartsVor, TTN.AnzStartsNotw, TTN.KlasseNeu)
                                Call PunkteErrechnen(PunkteMethode, Platz, AnzPaareKlasse, PaareGeschlagen, TTN.PunkteNotwLa, TTN.PunkteVorLa, Punkte, sAufstiegLa, TTN.AnzStartsVorLa, TTN.AnzStartsNotwLa, TTN.KlasseNeuLa)
                                TTN.Punkte = Punkte
                                TTN.PunkteLa = Punkte
                                TTN.Aufstieg = sAufstieg
                                TTN.AufstiegLa = sAufstiegLa
                                sSQL = "UPDATE turnier_teilnehmer SET AnzStartsVor = AnzStartsVor + 1, " & _
                                      "    PunkteVor = PunkteVor + " & Punkte & " " & _
                                      "WHERE Punkte = 0 " & _
                                      "  AND punkte_notw > 0 " & _
                                      "  AND Nr = " & Aktuell.Nr & _
                                      "  AND Herr = " & TTN.HerrNr & _
                                      "  AND Dame = " & TTN.DameNr & _
                                      ";"
                                DbXExecute(dbDRANOVAN, sSQL, 2, 64, "AusgeschiedeneSchreiben.003")
                                sSQL = "UPDATE turnier_teilnehmer SET anz_starts_vor_la = anz_starts_vor_la + 1, " & _
                                      "    punkte_vor_la = punkte_vor_la + " & Punkte & " " & _
                                      "WHERE Punkte = 0 " & _
                                      "  AND punkte_notw_la > 0 " & _
                                      "  AND Nr = " & Aktuell.Nr & _
                                      "  AND Herr = " & TTN.HerrNr & _
                                      "  AND Dame = " & TTN.DameNr & _
                                      ";"
                                DbXExecute(dbDRANOVAN, sSQL, 2, 64, "AusgeschiedeneSchreiben.004")
                            Case Else
                                TTN.Punkte = 0 : TTN.PunkteLa = 0 : TTN.Aufstieg = "n/a" : TTN.AufstiegLa = "n/a"
                        End Select
                    Else
                        TTN.Punkte = 0 : TTN.PunkteLa = 0 : TTN.Aufstieg = "n/a" : TTN.AufstiegLa = "n/a"
                    End If
                    TTN.Save()
                End If


                ' Raising i past AnzFinalPaare makes the outer loop end.
                i = i + 1
            End If
        Loop
    End Sub

End Module
