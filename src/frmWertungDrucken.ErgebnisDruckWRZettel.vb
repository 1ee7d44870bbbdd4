' Builds the judges' score-sheet rows in turnier_ergebnisdruck for one round of one tournament
' class. It reads master data, class, round and dance data, deletes the round's old rows, and then
' walks Turnier_Rundeneinteilung. Contiguous rows that share a dance and a group are collected
' into a buffer of start numbers. For every judge in the requested range, each group then gets a
' row listing its start numbers, a second row filled with '.', and, in some cases, a third summary
' row. The rows are written either with pass-through SQL upserts (ODBC) or through a DAO dynaset
' with FindFirst, AddNew and Edit (DIREKT). The outcome is reported through xErfolgreich, and
' every exit after the recordsets are opened runs through the cleanup at DruckFertig.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmWertungDrucken
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on the tournament number in txtNr and the class row chosen in cboZeile. xWRvon and
    ''' xWRbis are clamped in place, so the caller sees the corrected judge range. The
    ''' Rundeneinteilung query is built only when xArt is empty. xErfolgreich is True only when the
    ''' reading loop ends normally.
    ''' </summary>
    Public Sub ErgebnisDruck_Tabelle_erstellen_WRZetteln(ByRef xWRvon As Integer, ByRef xWRbis As Integer, ByRef xRunde As Integer, ByRef xArt As String, ByVal xTanzVon As Integer, ByVal xTanzBis As Integer, ByRef xErfolgreich As Boolean)
        Dim Index As Integer
        Dim AnzPaarMax As Short
        Dim AnzPaarMaxRunden As Short
        Dim ResetPaar As Long, ResetTanz As Long
        Dim Tanz As Integer
        Dim AnzPaar As Integer
        Dim rsErgebnisse As DAO.Recordset
        Dim rsDruck As DAO.Recordset
        Dim StartNr As Integer
        Dim xTanz As Short
        Dim DsRunde As Short
        Dim mRunde As Integer
        Dim zPaar As Long
        Dim HeatNr As Integer
        Dim tmpErgdisplayFeld() As Integer
        Dim IndexWR As Short
        Dim fertig As Boolean
        Dim Entscheidart As Boolean
        Dim tmpWRName() As String
        Dim mNr, mZeile As Integer
        Dim WR_Nr2, AnzWR As Short
        Dim J As Integer
        Dim CheckStartnummer As Short
        Dim rsAbk As DAO.Recordset
        Dim sSQL As String
        Dim strAlter, strTurnierart, strDisziplin, strKlasse, strOrt, strDatum, strVeranstalter As String
        Dim sRundenart, sRundenartNaechsteRunde, BezRunde As String
        Dim MarksZuVergeben As Short
        Dim typTurnierstammdaten As New cTurnierstammdaten
        Dim typTurnierklasse As New cTurnierklassen
        Dim typPerson As New cEinzelperson
        Dim typTeilnehmer As New cTurnierteilnehmer
        Dim AlterNr, KlasseNr, DisziplinNr, TurnierartNr As Integer
        Dim Flaeche As Short
        Dim typWR As New cTurnierwertungsrichter
        Dim ErgFeldID As Integer
        Dim letzteAktion As Integer
        Dim hilfString As String
        hilfString = ""
        ' Slots 1 to 99 hold the start numbers of the group being collected, filled from slot 1
        ' onward.
        ReDim tmpErgdisplayFeld(99)


        On Error GoTo ErrorHandler
        ' mNr, mZeile and mRunde feed the FindFirst criteria of the DIREKT path.
        mNr = CInt(txtNr.Text)
        mZeile = VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
        mRunde = xRunde
        'Stammdaten sichern
        typTurnierstammdaten.Nr = CInt(txtNr.Text)
        typTurnierstammdaten.SeekNr()
        ' This language code is used for every abbreviation lookup and label text below.
        Sprache_Renamed = typTurnierstammdaten.SpracheAbk
        strOrt = typTurnierstammdaten.Ort
        strDatum = typTurnierstammdaten.Datum
        strVeranstalter = typTurnierstammdaten.Veranstalter

        'Turnierklasse sichern
        typTurnierklasse.Nr = CInt(txtNr.Text)
        typTurnierklasse.Zeile = VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
        typTurnierklasse.SeekNr()
        ' A Proc_Status of 1 from SeekNr is treated as a failed lookup. The method leaves before
        ' the cursor changes or any recordset is opened, so nothing needs cleaning up.
        If typTurnierklasse.Proc_Status = 1 Then
            Call DoMsg(31010, "Turnierklassen", Nothing)
            xErfolgreich = False
            Exit Sub
        End If
        ' Clamps the judge range to 1..AnzWR. If xWRbis ends below xWRvon, the judge loops below
        ' do not run.
        If xWRvon < 1 Then
            xWRvon = 1
        End If
        If xWRbis > typTurnierklasse.AnzWR Then
            xWRbis = typTurnierklasse.AnzWR
        End If

        ' The array is sized by the class's judge count and indexed by judge number, but only
        ' xWRvon..xWRbis are filled. The label has the form "letter - first name last name".
        ReDim tmpWRName(typTurnierklasse.AnzWR)
        For WR_Nr2 = CShort(xWRvon) To CShort(xWRbis)
            typWR.Nr = mNr
            typWR.Zeile = mZeile
            typWR.BuchstabeNr = WR_Nr2
            typWR.SeekNr()
            tmpWRName(WR_Nr2) = typWR.Buchstabe & " - " & typWR.Vorname & " " & typWR.Zuname
        Next WR_Nr2

        ' Groups are capped at this many start numbers, both when splitting in the inner loop
        ' (over 15) and in the reset step at the end of the outer loop.
        IndexWR = 15
        ' Example: with judges 1 to 7, Int(7/10)=0, and (0+2)*10 gives 20. With 23 judges,
        ' Int(2.3)=2, giving 40.
        AnzPaarMax = CShort((Int((xWRbis - xWRvon + 1) / 10) + 2) * 10)
        AnzPaarMaxRunden = CShort(AnzPaarMax * typTurnierklasse.MaxRunde)
        AnzWR = CShort(xWRbis - xWRvon + 1)
        'Pfeilchen auf Sanduhr schalten
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'Abkürzung-recordset öffnen
        rsAbk = DbXOpenRecordset(dbDRANOVAN, "Abkuerzung", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Abkuerzung_Index", 0, Nothing) 'öffnen Abkuerzungen Datenbank

        'Daten aus Masken
        TRU.Nr = CInt(txtNr.Text)
        TRU.Zeile = VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
        TRU.Runde = xRunde
        ' Loads the round record. Its scoring type and evaluation type are copied into the shared
        ' Wertung object, and its round label and marks count go into the sheet fields.
        TRU.SeekNr()
        Wertung.Wertungsart = TRU.Wertungsart
        Wertung.Auswertungsart = TRU.Auswertungsart
        sRundenart = TRU.Rundenart
        sRundenartNaechsteRunde = TRU.RundenartNaechsteRunde
        MarksZuVergeben = TRU.MarksZuVergeben
        BezRunde = TRU.BezRunde
        AlterNr = typTurnierklasse.AlterNr
        KlasseNr = typTurnierklasse.KlasseNr
        DisziplinNr = typTurnierklasse.DisziplinNr
        TurnierartNr = typTurnierklasse.TurnierartNr
        Flaeche = CShort(typTurnierklasse.Flaeche)
        ' A zero area aborts without a message. The cursor and rsAbk were already set up by this
        ' point, so they are reset and closed here rather than at DruckFertig.
        If Flaeche = 0 Then  'FlächeNr kann null sein
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Call DbXCloseRecordset(rsAbk)
            xErfolgreich = False
            Exit Sub
        End If
        ' Turns the class's age, class, discipline and tournament-type numbers into texts from the
        ' abbreviation table in the current language.
        strAlter = AbkErmitteln(rsAbk, AlterNr, "TEXT", Sprache_Renamed, "")
        strKlasse = AbkErmitteln(rsAbk, KlasseNr, "TEXT", Sprache_Renamed, "")
        strDisziplin = AbkErmitteln(rsAbk, DisziplinNr, "TEXT", Sprache_Renamed, "")
        strTurnierart = AbkErmitteln(rsAbk, TurnierartNr, "TEXT", Sprache_Renamed, "")


        'Einzeltänze einlesen
        TaenzeErmitteln(AlterNr, KlasseNr, DisziplinNr, TurnierartNr, Taenze, AnzTaenze, Sprache_Renamed, "", CInt(txtNr.Text), VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), xRunde)
        ' Makes the evaluation type visible to other code through module state.
        modWertungsart = Wertung.Auswertungsart

        ' A class long text containing "Formation" or "Kür" sets Entscheidart. InStr compares
        ' case-sensitively here. The flag decides the Paar_29 value ('1' or '0'), the hint text
        ' and the summary label.
        If InStr(typTurnierklasse.KlasseLangtext, "Formation") > 0 Then
            Entscheidart = True
        End If
        If InStr(typTurnierklasse.KlasseLangtext, "Kür") > 0 Then
            Entscheidart = True
        End If
        ' hilfString is built only for evaluation type "M"; for other types it stays empty and
        ' Feld_01 is written empty. The Tanzschule test in case "M" searches the abbreviation text
        ' strTurnierart, while case "A" searches typTurnierklasse.Turnierart.
        If Wertung.Auswertungsart = "M" Then
            Select Case Wertung.Wertungsart
                Case "M"
                    If Entscheidart = True Then
                        If InStr(strTurnierart, "Tanzschule") > 0 Then
                            hilfString = "Bitte vergeben Sie pro Wertungskriterium maximal 10 Punkte!"
                        Else
                            hilfString = lblText("marksvergeben1", Sprache_Renamed) & Trim(Str(TRU.MarksZuVergeben)) & " " & lblText("marks", Sprache_Renamed)
                        End If
                    Else
                        hilfString = lblText("marksvergeben1", Sprache_Renamed) & Trim(Str(MarksZuVergeben)) & lblText("marksvergeben2", Sprache_Renamed)
                    End If
                Case "A"
                    If Entscheidart = True And InStr(typTurnierklasse.Turnierart, "Tanzschule") > 0 Then
                        hilfString = "Bitte vergeben Sie pro Wertungskriterium maximal 10 Punkte!"
                    Else
                        hilfString = "Bitte vergeben Sie pro Paar und pro Tanz die Wertung für die Sichtungsrunde (1/3/5/...)!"
                    End If
                Case Else
                    hilfString = "Bitte vergeben Sie " & Trim(Str(TRU.MarksZuVergeben)) & " Marks pro Tanz!"
            End Select
        End If




        'Kinder löschen
        sSQL = "DELETE * FROM turnier_ergebnisdruck WHERE Nr = " & CStr(mNr) & "  AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & "  AND Runde = " & xRunde & ";"
        letzteAktion = DbXExecute(dbDRANOVAN, sSQL, 0, 0, Nothing)

        sSQL = "SELECT * FROM turnier_ergebnisdruck WHERE Nr = " & CStr(mNr) & "  AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & "  AND Runde = " & xRunde
        ' Opened after the delete, so the DIREKT path searches a dynaset holding only this round's
        ' fresh rows.
        rsDruck = DbXOpenRecordset(dbDRANOVAN, sSQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)

        'Daten für rsGruppenergenisse aufbauen
        Select Case xArt
            Case ""
                ' Sorting by dance, heat and order keeps rows with the same dance and heat next to
                ' each other, which the grouping loop depends on.
                sSQL = "SELECT Nr, Zeile, Runde, Startnummer, Tanz, Reihenfolge, Heat FROM Turnier_Rundeneinteilung WHERE Nr = " & Trim(Str(CDbl(txtNr.Text))) & " AND Zeile = " & Trim(Str(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex))) & " AND Runde = " & Trim(Str(xRunde)) & "  AND Tanz >= " & Trim(CStr(xTanzVon)) & " AND Tanz <= " & Trim(CStr(xTanzBis)) & " ORDER BY Tanz, Heat, Reihenfolge;"
            Case Else
        End Select
        rsErgebnisse = DbXOpenRecordset(dbDRANOVAN, sSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
        ' MoveFirst raises a DAO error when the selection is empty. That error goes to
        ' ErrorHandler, which reports failure.
        rsErgebnisse.MoveFirst()
        'Steuerungsvariablen initialisieren
        CheckStartnummer = 1
        fertig = False
        Dim veypa As Boolean = False
        HeatNr = 1

        Do While rsErgebnisse.EOF = False And fertig = False

            'Unwichtige Daten lesen
            DbDsToKon(rsErgebnisse, StartNr, "Startnummer")
            DbDsToKon(rsErgebnisse, xTanz, "Tanz")
            DbDsToKon(rsErgebnisse, DsRunde, "Runde")
            DbDsToKon(rsErgebnisse, zPaar, "Heat")

            ' The status bar shows the dance and heat of the current row as "dance/heat".
            stbMeldung01Text01.Text = Str(xTanz) & "/" & Str(zPaar)
            stbMeldung01.Refresh()

            ' Both values start at 0, so the first row seeds them with its own dance and heat.
            If ResetTanz = 0 Then ResetTanz = xTanz
            If ResetPaar = 0 Then ResetPaar = zPaar

            ' A new dance starts a new buffer, restarts group numbering at 1 and permanently
            ' switches to the dance-based Tanz key.
            If ResetTanz <> xTanz Then
                CheckStartnummer = 1
                veypa = True
                HeatNr = 1
            End If
            If ResetPaar <> zPaar Then
                CheckStartnummer = 1
            End If
            ResetTanz = xTanz
            ' With the checkbox cleared, the Heat column is overridden by the counter HeatNr, and
            ' groups are formed by counting up to 15. With it set, the table's heat value is the
            ' group key.
            If Not chkEinzeltaenze.Checked Then
                ResetPaar = HeatNr
                zPaar = HeatNr
            Else
                ResetPaar = zPaar
            End If

            ' While a group is still open, collection is skipped and the rows below are written
            ' again from the buffer and AnzPaar kept from the last group.
            If CheckStartnummer = 1 Then
                ' Clears every slot so no start number from the previous group remains past the
                ' new AnzPaar.
                For Index = 1 To 99 : tmpErgdisplayFeld(Index) = 0 : Next Index

                ' Re-reads the row already read by the outer loop, so the first row of the group
                ' is stored too. Rows are taken while dance and group key stay equal.
                Do While rsErgebnisse.EOF = False And ResetPaar = zPaar And ResetTanz = xTanz
                    DbDsToKon(rsErgebnisse, StartNr, "Startnummer")
                    DbDsToKon(rsErgebnisse, xTanz, "Tanz")
                    DbDsToKon(rsErgebnisse, DsRunde, "Runde")
                    DbDsToKon(rsErgebnisse, zPaar, "Heat")
                    If Not chkEinzeltaenze.Checked Then
                        ' In counted mode, the 16th row raises HeatNr so that its key no longer
                        ' matches, which ends the group. Example: 20 starters in one dance give
                        ' group 1 with rows 1 to 15 and group 2 with rows 16 to 20.
                        If CheckStartnummer > 15 Then
                            zPaar = HeatNr + 1
                            HeatNr = HeatNr + 1
                        Else
                            zPaar = HeatNr
                        End If
                    End If

                    ' Only matching rows are stored and passed. A row that does not match stays
                    ' current and starts the next outer pass.
                    If ResetPaar = zPaar And ResetTanz = xTanz Then
                        'Startnummer aufnehmen
                        tmpErgdisplayFeld(CheckStartnummer) = StartNr
                        CheckStartnummer = CheckStartnummer + 1
                        rsErgebnisse.MoveNext()
                    End If
                Loop
                ' Reaching the end stops the outer loop after this group's rows are written.
                If rsErgebnisse.EOF = True Then
                    fertig = True
                End If
                AnzPaar = CheckStartnummer - 1
                ' An empty group aborts with a message. It jumps to DruckFertig, so rows already
                ' written for earlier groups stay in the table.
                If AnzPaar = 0 Then
                    MessageBox.Show("Anzahl Paare/Heat = 0 - keine 'Einzelwertungszettel' bei zu vielen Paaren?" & vbCrLf & "Bitte 'Tänze einzeln' ankreuzen!" & vbCrLf & "Der Ausdruck der WR-Zetteln wurde abgebrochen!")
                    xErfolgreich = False
                    GoTo DruckFertig
                End If
            End If

            ' For every judge, writes the group's start-number row, a placeholder row and possibly
            ' a summary row.
            For WR_Nr2 = CShort(xWRvon) To CShort(xWRbis)
                ' Example: group 2 gives ErgFeldID 10, stored as "010" in Paar_30.
                ErgFeldID = ResetPaar * 5
                ' The key is dance*100 + group*5 once a dance change has been seen or when dances
                ' are printed singly, and 100 + group*5 otherwise. Example: dance 3, group 2 gives
                ' 310; in counted mode before any dance change, group 2 gives 110.
                If veypa = True Then
                    Tanz = CInt(ResetTanz * 100 + ResetPaar * 5)
                Else
                    If chkEinzeltaenze.Checked Then
                        Tanz = CInt(ResetTanz * 100 + ResetPaar * 5)
                    Else
                        Tanz = CInt(100 + ResetPaar * 5)
                    End If
                End If

                'Einträge für den Tanz in die Tabelle schreiben
                Select Case Aktuell.DbAnbindungArt
                    ' Builds one MySQL INSERT ... SET statement sent as pass-through. `Alter` is
                    ' quoted in backticks because ALTER is a reserved word there.
                    Case "ODBC"
                        sSQL = "INSERT INTO turnier_ergebnisdruck SET Nr = " & DbVarToTbl(txtNr, "LONG") & ", " & "    Zeile = " & DbVarToTbl(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "LONG") & ", " & "    Runde = " & DbVarToTbl(DsRunde, "LONG") & ", " & "    Wertungsrichter_Name = " & DbVarToTbl(tmpWRName(WR_Nr2), "TEXT") & ", " & "    Tanz = " & DbVarToTbl(Tanz, "LONG") & ", " & "    `Alter` = " & DbVarToTbl(strAlter, "TEXT") & ", " & "    Turnierart = " & DbVarToTbl(strTurnierart, "TEXT") & ", " & "    Disziplin = " & DbVarToTbl(strDisziplin, "TEXT") & ", " & "    Klasse = " & DbVarToTbl(strKlasse, "TEXT") & ", " & "    Ort = " & DbVarToTbl(strOrt, "TEXT") & ", " & "    Datum = " & DbVarToTbl(strDatum, "TEXT") & ", " & "    Veranstalter = " & DbVarToTbl(strVeranstalter, "TEXT") & ", " & "    Bez_Runde = " & DbVarToTbl(BezRunde, "TEXT") & ", "
                        ' Column names come from the slot number in two digits. Example: slot 7
                        ' writes Paar_07.
                        For Index = 1 To AnzPaar
                            sSQL += "    Paar_" & VB6.Format(Index, "00") & " = " & DbVarToTbl(tmpErgdisplayFeld(Index), "TEXT") & ", "
                        Next Index

                        sSQL += "    Wertungsrichter = " & DbVarToTbl(WR_Nr2, "LONG") & ", " & "    Tanz_Name = " & DbVarToTbl(Taenze(ResetTanz).Text, "TEXT") & ", "
                        If Entscheidart = True Then
                            sSQL = sSQL & "     Paar_29 = '1', "
                        Else
                            sSQL = sSQL & "     Paar_29 = '0', "
                        End If
                        ' Feld_02 holds the dance number in two digits. Example: dance 3 gives
                        ' "03".
                        sSQL += "     Paar_30 = " & DbVarToTbl(ErgFeldID.ToString("000"), "TEXT") & ", " & "     Feld_01 = " & DbVarToTbl(hilfString, "TEXT") & ", " & "     Feld_02 = " & DbVarToTbl(ResetTanz.ToString("00"), "TEXT") & " "

                        'UPDATE-Teil
                        sSQL = sSQL & "ON DUPLICATE KEY UPDATE "

                        For Index = 1 To AnzPaar
                            ' Commas go only between assignments, so the UPDATE list ends without
                            ' a trailing comma.
                            If Index > 1 Then sSQL = sSQL & ", "
                            sSQL += "    Paar_" & VB6.Format(Index, "00") & " = " & DbVarToTbl(tmpErgdisplayFeld(Index), "TEXT")
                        Next Index
                        sSQL = sSQL & ";"
                        Call DbXExecute(dbDRANOVAN, sSQL, DAO.RecordsetOptionEnum.dbSQLPassThrough, 0, Nothing)
                    ' Does the same as the ODBC branch through the dynaset. It looks the row up by
                    ' tournament, class row, round, judge and Tanz key, adds a complete row when
                    ' none is found, and otherwise edits only the Paar columns.
                    Case "DIREKT"
                        Dim sSuch As String
                        'Leerzeichen setzen bei Startabgang
                        sSuch = "Nr = " & CStr(mNr) & " AND Zeile = " & CStr(mZeile) & " AND Runde = " & CStr(mRunde) & " AND Wertungsrichter = " & CStr(WR_Nr2) & " AND Tanz = " & CStr(Tanz)
                        rsDruck.FindFirst(sSuch)
                        If rsDruck.NoMatch Then
                            Call DbXAddNew(rsDruck)
                            Call DbKonToTbl(rsDruck, txtNr.Text, "Nr")
                            Call DbKonToTbl(rsDruck, VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "Zeile")
                            Call DbKonToTbl(rsDruck, DsRunde, "Runde")
                            Call DbKonToTbl(rsDruck, tmpWRName(WR_Nr2), "Wertungsrichter_Name")
                            Call DbKonToTbl(rsDruck, Tanz, "Tanz")
                            Call DbKonToTbl(rsDruck, strAlter, "Alter")
                            Call DbKonToTbl(rsDruck, strTurnierart, "Turnierart")
                            Call DbKonToTbl(rsDruck, strDisziplin, "Disziplin")
                            Call DbKonToTbl(rsDruck, strKlasse, "Klasse")
                            Call DbKonToTbl(rsDruck, strOrt, "Ort")
                            Call DbKonToTbl(rsDruck, strDatum, "Datum")
                            Call DbKonToTbl(rsDruck, strVeranstalter, "Veranstalter")
                            Call DbKonToTbl(rsDruck, BezRunde, "Bez_Runde")

                            For Index = 1 To AnzPaar
                                Call DbKonToTbl(rsDruck, tmpErgdisplayFeld(Index), "Paar_" & VB6.Format(Index, "00"))
                            Next Index

                            Call DbKonToTbl(rsDruck, WR_Nr2, "Wertungsrichter")
                            Call DbKonToTbl(rsDruck, Taenze(ResetTanz).Text, "Tanz_Name")

                            'Entscheidung ja oder nein einsetzen
                            If Entscheidart = True Then
                                Call DbKonToTbl(rsDruck, "1", "Paar_29")
                            Else
                                Call DbKonToTbl(rsDruck, "0", "Paar_29")
                            End If

                            Call DbKonToTbl(rsDruck, ErgFeldID.ToString("000"), "Paar_30")
                            Call DbKonToTbl(rsDruck, hilfString, "Feld_01")

                            Call DbKonToTbl(rsDruck, ResetTanz.ToString("00"), "Feld_02")

                            Call DbXUpdate(rsDruck)

                        Else
                            Call DbXEdit(rsDruck)

                            For Index = 1 To AnzPaar
                                Call DbKonToTbl(rsDruck, tmpErgdisplayFeld(Index), "Paar_" & VB6.Format(Index, "00"))
                            Next Index


                            Call DbXUpdate(rsDruck)
                        End If
                End Select

                stbMeldung01Text01.Text = Str(ResetTanz) & "/" & Str(ResetPaar) & "/"
                stbMeldung01.Refresh()

                ' The placeholder row's key is the dance-based key plus 1 whatever veypa or the
                ' checkbox say. Example: dance 2, group 1 gives 206, even when the first row used
                ' 105.
                Tanz = CInt(ResetTanz * 100 + ResetPaar * 5 + 1)

                'Einträge für den Tanz in die Tabelle schreiben
                Select Case Aktuell.DbAnbindungArt
                    Case "DIREKT"
                        Dim sSuch As String
                        'Leerzeichen setzen bei Startabgang
                        sSuch = "Nr = " & CStr(mNr) & " AND Zeile = " & CStr(mZeile) & " AND Runde = " & CStr(mRunde) & " AND Wertungsrichter = " & CStr(WR_Nr2) & " AND Tanz = " & CStr(Tanz)
                        rsDruck.FindFirst(sSuch)
                        If rsDruck.NoMatch Then
                            Call DbXAddNew(rsDruck)
                            Call DbKonToTbl(rsDruck, txtNr.Text, "Nr")
                            Call DbKonToTbl(rsDruck, VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "Zeile")
                            Call DbKonToTbl(rsDruck, DsRunde, "Runde")
                            Call DbKonToTbl(rsDruck, tmpWRName(WR_Nr2), "Wertungsrichter_Name")
                            Call DbKonToTbl(rsDruck, Tanz, "Tanz")
                            Call DbKonToTbl(rsDruck, strAlter, "Alter")
                            Call DbKonToTbl(rsDruck, strTurnierart, "Turnierart")
                            Call DbKonToTbl(rsDruck, strDisziplin, "Disziplin")
                            Call DbKonToTbl(rsDruck, strKlasse, "Klasse")
                            Call DbKonToTbl(rsDruck, strOrt, "Ort")
                            Call DbKonToTbl(rsDruck, strDatum, "Datum")
                            Call DbKonToTbl(rsDruck, strVeranstalter, "Veranstalter")
                            Call DbKonToTbl(rsDruck, BezRunde, "Bez_Runde")

                            ' Each slot used by the group gets '.' instead of a start number.
                            For Index = 1 To AnzPaar
                                Call DbKonToTbl(rsDruck, ".", "Paar_" & VB6.Format(Index, "00"))
                            Next Index

                            Call DbKonToTbl(rsDruck, WR_Nr2, "Wertungsrichter")
                            Call DbKonToTbl(rsDruck, Taenze(ResetTanz).Text, "Tanz_Name")

                            If Entscheidart = True Then
                                Call DbKonToTbl(rsDruck, "1", "Paar_29")
                            Else
                                Call DbKonToTbl(rsDruck, "0", "Paar_29")
                            End If

                            Call DbKonToTbl(rsDruck, ErgFeldID.ToString("000"), "Paar_30")
                            Call DbKonToTbl(rsDruck, hilfString, "Feld_01")
                            Call DbKonToTbl(rsDruck, ResetTanz.ToString("00"), "Feld_02")
                            Call DbXUpdate(rsDruck)
                        Else
                            Call DbXEdit(rsDruck)

                            For Index = 1 To AnzPaar
                                Call DbKonToTbl(rsDruck, ".", "Paar_" & VB6.Format(Index, "00"))
                            Next Index

                            Call DbXUpdate(rsDruck)
                        End If
                    Case "ODBC"
                        ' The ODBC form of the placeholder row. On a duplicate key, only its Paar
                        ' columns are reset to '.'.
                        sSQL = "INSERT INTO turnier_ergebnisdruck SET Nr = " & DbVarToTbl(txtNr, "LONG") & ", " & "    Zeile = " & DbVarToTbl(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "LONG") & ", " & "    Runde = " & DbVarToTbl(DsRunde, "LONG") & ", " & "    Wertungsrichter_Name = " & DbVarToTbl(tmpWRName(WR_Nr2), "TEXT") & ", " & "    Tanz = " & DbVarToTbl(Tanz, "LONG") & ", " & "    `Alter` = " & DbVarToTbl(strAlter, "TEXT") & ", " & "    Turnierart = " & DbVarToTbl(strTurnierart, "TEXT") & ", " & "    Disziplin = " & DbVarToTbl(strDisziplin, "TEXT") & ", " & "    Klasse = " & DbVarToTbl(strKlasse, "TEXT") & ", " & "    Ort = " & DbVarToTbl(strOrt, "TEXT") & ", " & "    Datum = " & DbVarToTbl(strDatum, "TEXT") & ", " & "    Veranstalter = " & DbVarToTbl(strVeranstalter, "TEXT") & ", " & "    Bez_Runde = " & DbVarToTbl(BezRunde, "TEXT") & ", "
                        For Index = 1 To AnzPaar
                            sSQL = sSQL & "    Paar_" & VB6.Format(Index, "00") & " = '.', "
                        Next Index
                        sSQL += "    Wertungsrichter = " & DbVarToTbl(WR_Nr2, "LONG") & ", " & "    Tanz_Name = " & DbVarToTbl(Taenze(ResetTanz).Text, "TEXT") & ", "
                        If Entscheidart = True Then
                            sSQL = sSQL & "     Paar_29 = '1', "
                        Else
                            sSQL = sSQL & "     Paar_29 = '0', "
                        End If
                        sSQL += "     Paar_30 = " & DbVarToTbl(ErgFeldID.ToString("000"), "TEXT") & ", " & "     Feld_01 = " & DbVarToTbl(hilfString, "TEXT") & ", " & "     Feld_02 = " & DbVarToTbl(ResetTanz.ToString("00"), "TEXT") & " "

                        'UPDATE-Teil
                        sSQL = sSQL & "ON DUPLICATE KEY UPDATE "

                        For Index = 1 To AnzPaar
                            If Index > 1 Then sSQL = sSQL & ", "
                            sSQL = sSQL & "    Paar_" & VB6.Format(Index, "00") & " = '.'"
                        Next Index

                        Call DbXExecute(dbDRANOVAN, sSQL, DAO.RecordsetOptionEnum.dbSQLPassThrough, 0, Nothing)
                End Select

                stbMeldung01Text01.Text = Str(ResetTanz) & "/" & Str(ResetPaar) & "-"
                stbMeldung01.Refresh()

                ' A third row is written only with the checkbox cleared and before the first
                ' change of dance.
                If chkEinzeltaenze.Checked = True Then
                Else
                    'Leerzeichen setzen bei Neuloesen/Nulllösungen
                    If veypa = False Then
                        ' Example: group 1 gives 1106. Feld_02 is set to "11" rather than the
                        ' dance number.
                        Tanz = CInt(1100 + ResetPaar * 5 + 1)

                        'Einträge für den Tanz in die Tabelle schreiben
                        Select Case Aktuell.DbAnbindungArt
                            Case "DIREKT"
                                Dim sSuch As String
                                'Leerzeichen setzen bei Startabgang
                                sSuch = "Nr = " & CStr(mNr) & " AND Zeile = " & CStr(mZeile) & " AND Runde = " & CStr(mRunde) & " AND Wertungsrichter = " & CStr(WR_Nr2) & " AND Tanz = " & CStr(Tanz)
                                rsDruck.FindFirst(sSuch)
                                ' A summary row is added only when missing. An existing one is
                                ' left unchanged, which matches INSERT IGNORE on the ODBC side.
                                If rsDruck.NoMatch Then
                                    Call DbXAddNew(rsDruck)
                                    Call DbKonToTbl(rsDruck, txtNr.Text, "Nr")
                                    Call DbKonToTbl(rsDruck, VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "Zeile")
                                    Call DbKonToTbl(rsDruck, DsRunde, "Runde")
                                    Call DbKonToTbl(rsDruck, tmpWRName(WR_Nr2), "Wertungsrichter_Name")
                                    Call DbKonToTbl(rsDruck, Tanz, "Tanz")
                                    Call DbKonToTbl(rsDruck, strAlter, "Alter")
                                    Call DbKonToTbl(rsDruck, strTurnierart, "Turnierart")
                                    Call DbKonToTbl(rsDruck, strDisziplin, "Disziplin")
                                    Call DbKonToTbl(rsDruck, strKlasse, "Klasse")
                                    Call DbKonToTbl(rsDruck, strOrt, "Ort")
                                    Call DbKonToTbl(rsDruck, strDatum, "Datum")
                                    Call DbKonToTbl(rsDruck, strVeranstalter, "Veranstalter")
                                    Call DbKonToTbl(rsDruck, BezRunde, "Bez_Runde")


                                    For Index = 1 To AnzPaar
                                        Call DbKonToTbl(rsDruck, ".", "Paar_" & VB6.Format(Index, "00"))
                                    Next Index


                                    Call DbKonToTbl(rsDruck, WR_Nr2, "Wertungsrichter")
                                    ' The label is "Mark/Place" or "Summe" under evaluation type
                                    ' "M", depending on Entscheidart, and empty for other types.
                                    If Wertung.Auswertungsart = "M" Then
                                        If Entscheidart = True Then
                                            Call DbKonToTbl(rsDruck, "Mark/Place", "Tanz_Name")
                                        Else
                                            Call DbKonToTbl(rsDruck, "Summe", "Tanz_Name")
                                        End If
                                    Else
                                        Call DbKonToTbl(rsDruck, "", "Tanz_Name")
                                    End If

                                    If Entscheidart = True Then
                                        Call DbKonToTbl(rsDruck, "1", "Paar_29")
                                    Else
                                        Call DbKonToTbl(rsDruck, "0", "Paar_29")
                                    End If

                                    Call DbKonToTbl(rsDruck, ErgFeldID.ToString("000"), "Paar_30")
                                    Call DbKonToTbl(rsDruck, hilfString, "Feld_01")
                                    Call DbKonToTbl(rsDruck, "11", "Feld_02")

                                    Call DbXUpdate(rsDruck)

                                    Call DbXUpdate(rsDruck)
                                End If


                            Case "ODBC"
                                sSQL = "INSERT IGNORE INTO turnier_ergebnisdruck SET Nr = " & DbVarToTbl(txtNr, "LONG") & ", " & "    Zeile = " & DbVarToTbl(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "LONG") & ", " & "    Runde = " & DbVarToTbl(DsRunde, "LONG") & ", " & "    Wertungsrichter_Name = " & DbVarToTbl(tmpWRName(WR_Nr2), "TEXT") & ", " & "    Tanz = " & DbVarToTbl(Tanz, "LONG") & ", " & "    `Alter` = " & DbVarToTbl(strAlter, "TEXT") & ", " & "    Turnierart = " & DbVarToTbl(strTurnierart, "TEXT") & ", " & "    Disziplin = " & DbVarToTbl(strDisziplin, "TEXT") & ", " & "    Klasse = " & DbVarToTbl(strKlasse, "TEXT") & ", " & "    Ort = " & DbVarToTbl(strOrt, "TEXT") & ", " & "    Datum = " & DbVarToTbl(strDatum, "TEXT") & ", " & "    Veranstalter = " & DbVarToTbl(strVeranstalter, "TEXT") & ", " & "    Bez_Runde = " & DbVarToTbl(BezRunde, "TEXT") & ", "
                                For Index = 1 To AnzPaar
                                    sSQL = sSQL & "    Paar_" & VB6.Format(Index, "00") & " = '.', "
                                Next Index
                                sSQL += "    Wertungsrichter = " & DbVarToTbl(WR_Nr2, "LONG") & ", "
                                If Wertung.Auswertungsart = "M" Then
                                    If Entscheidart = True Then
                                        sSQL = sSQL & "Tanz_Name = 'Mark/Place', "
                                    Else
                                        sSQL = sSQL & "Tanz_Name = 'Summe', "
                                    End If
                                Else
                                    sSQL = sSQL & "Tanz_Name = '', "
                                End If
                                If Entscheidart = True Then
                                    sSQL = sSQL & "     Paar_29 = '1', "
                                Else
                                    sSQL = sSQL & "     Paar_29 = '0', "
                                End If
                                sSQL += "     Paar_30 = " & DbVarToTbl(ErgFeldID.ToString("000"), "TEXT") & ", " & "     Feld_01 = " & DbVarToTbl(hilfString, "TEXT") & ", " & "     Feld_02 = '11';"

                                Call DbXExecute(dbDRANOVAN, sSQL, DAO.RecordsetOptionEnum.dbSQLPassThrough, 0, Nothing)
                        End Select

                        ' The trailing "/", "-" and "\" in the status text show which of the three
                        ' rows was last written.
                        stbMeldung01Text01.Text = Str(ResetTanz) & "/" & Str(ResetPaar) & "\"
                        stbMeldung01.Refresh()
                    End If
                End If
            Next WR_Nr2


            ' Moves past the slot after the group. After a full counted group of 15, this goes
            ' beyond IndexWR, and the buffer is restarted with J counting these wraps.
            CheckStartnummer = CheckStartnummer + 1

            'Reset-Routine Paare
            If CheckStartnummer > IndexWR Then
                CheckStartnummer = 1
                J = J + 1
            End If

            stbMeldung01Text01.Text = Str(xTanz) & "/" & Str(zPaar)
            stbMeldung01.Refresh()


        Loop


        'Anenden
        xErfolgreich = True
' The shared exit for success, the empty-group abort and the error handler. Recordsets are closed
' only if they were opened, and the cursor is reset.
DruckFertig:
        If Not rsErgebnisse Is Nothing Then Call DbXCloseRecordset(rsErgebnisse)
        'Pfeilchen zurück schalten
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        If Not rsAbk Is Nothing Then Call DbXCloseRecordset(rsAbk)

        ' Closes rsDruck, pauses, opens the whole table on its index and closes it again after a
        ' second pause. No data is read in this step.
        Call DbXCloseRecordset(rsDruck)
        HWS.Sleep(300)
        rsDruck = DbXOpenRecordset(dbDRANOVAN, "turnier_ergebnisdruck", DAO.RecordsetTypeEnum.dbOpenTable, Me, "turnier_ergebnisdruck_Idx", 0, Nothing)
        HWS.Sleep(100)
        Call DbXCloseRecordset(rsDruck)
        Exit Sub

ErrorHandler:
        Select Case Err.Number
            Case 3020 ' Versuchen Sie noch einmal.
                Resume Next

        End Select
        ' Every error other than 3020 shows its text, reports failure through xErfolgreich and
        ' then jumps to DruckFertig for the cleanup.
        xErfolgreich = False
        MsgBox(ErrorToString())
        Resume DruckFertig
        Resume
    End Sub
End Class
