Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports stdole
Partial Friend Class frmWertungDrucken
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Fills turnier_ergebnisdruck with the summary printout of the round in txtRunde for the
	''' competition in txtNr and the Zeile selected in cboZeile. xStartnummer 0 covers all couples,
	''' any other value only that start number; xWRvon to xWRbis selects the judge columns.
	''' </summary>
	Sub ErgebnisDruck_Tabelle_erstellen_Zusammenfassung(ByRef xWRvon As Integer, ByRef xWRbis As Integer, ByVal xStartnummer As Integer)
		Dim strLastGruppe As String
        Dim iKla As Integer
        Dim strAlter As String
        Dim strKlasse As String
        Dim strDisziplin As String
        Dim strTurnierart As String
        Dim strAbteilung As String
        Dim strPlatz As String
        Dim Abk_Alter As Integer
		Dim Abk_Kla As Integer
		Dim Abk_Dis As Integer
		Dim Abk_Tur As Integer
		Dim Abk_Abtl As String
		'---- Ergebnisdruck erstellen
		Dim iKruz As Integer
		Dim tbaBrief As DAO.Recordset
		Dim tbaTanz As DAO.Recordset
		Dim tbaHerr As DAO.Recordset
		Dim iAlter As Integer
		Dim iKlasse As Integer
		Dim iDisziplin As Integer
		Dim tbaAlter As DAO.Recordset
		Dim tbaKla As DAO.Recordset
		Dim tbaDis As DAO.Recordset
		Dim tbaTur As DAO.Recordset
        Dim dblMarksInsgesamt As Double
		Dim strID As String
        Dim tbaStichrunde_Teilnehmer As DAO.Recordset
        Dim tbaDame As DAO.Recordset
		Dim tbaStichrunde As DAO.Recordset
		Dim tbaPlatz As DAO.Recordset
		Dim tbaWertungsrichter As DAO.Recordset
		Dim objTurnierstammdaten As New cTurnierstammdaten
		Dim clsKla As New cTurnierklassen
		Dim clsStTn As New cTurnierteilnehmer
        Dim objEinzelpersonHerr As New cEinzelperson
        Dim iDchLine As Integer
		Dim strPaar As String
		Dim strPaar_Dame As String
		Dim strForname As String
		Dim strSurname As String
		Dim strWRname As String
		Dim sSql As String
		Dim sTnSql As String
        Dim iPaar As Short
        Dim Startnummer_Max As Short
        Dim iRunde As Short
        Dim iMaxRunde As Integer
        Dim strNumWRichterLine As String
        Dim strZsfPlatz As String
		Dim ErgebnisProTanz As String
		Dim ErgebnisprotanzTmp As String
		Dim intWRichterSumme As Short
        Dim dblWRichterSumme As Double
        Dim TotalPlaetze As Double
        Dim Insert_Runde As Short
		Dim paarMax As Short
		Dim taenzeMax As Short
		Dim A_WRichter As Short
		Dim MarksUeberschreitung As Boolean
		Dim strPaare As String
		Dim intAnzPaare As Short
		Dim iMinPaar As Short
		Dim iMaxPaar As Short
		Dim iPaarX As Short
		Dim iTnzX As Short
		Dim strGruppe As String
		Dim intPaar As Short
		Dim strDurchgang As String
		Dim Max_Wertungsrichter As Short
        Dim Min_Wertungsrichter As Short
        Dim dblMarksWR As Double
        Dim AbteilungText As String
		Dim iFlaeche As Short
		Dim iMann As Integer
		Dim iFrau As Integer
		Dim iMa As Integer
		Dim iBuchstabe As Short
		Dim tbaErgebnisprotanz As DAO.Recordset
		Dim tbaErgebnisProTanz_Tmp As DAO.Recordset
		Dim tbaExternat As DAO.Recordset
		Dim objWertung As DAO.Recordset
		Dim objTn As DAO.Recordset
		Dim strSprache As String
		Dim objAbk As DAO.Recordset
		Dim objEinzelpers As DAO.Recordset
		Dim objteilnehmer_paar As DAO.Recordset
		Dim iKompass As Integer
		Dim SQLString As String
		Dim strKZ_Redance As String
		Dim strOrt As String
		Dim strDatum As String
		Dim strVeranstalter As String
		Dim Rundenart As String
		Dim RundenartNaechsteRunde As String
		Dim intMarksZuVergeben As Short
		Dim strBezeichnungRunde As String
		
        ' The wait cursor is set before any lookup. It is set back to the default in two cases:
        ' when the class has no floor, and after all rows are written.
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        strKZ_Redance = PrivIniLesen("KZ_Redance", "H", "")

        ' The competition record supplies the language code used for every localized label below.
        ' It also supplies the place, date and organizer that are copied into each couple's header
        ' row.
        objTurnierstammdaten.Nr = CInt(txtNr.Text)
        objTurnierstammdaten.SeekNr()
        Sprache_Renamed = objTurnierstammdaten.SpracheAbk
        strOrt = objTurnierstammdaten.Ort
        strDatum = objTurnierstammdaten.Datum
        strVeranstalter = objTurnierstammdaten.Veranstalter

        '---- Abkuerzungen ----

        objAbk = DbXOpenRecordset(dbDRANOVAN, "Abkuerzung", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Abkuerzung_Index", 0, Nothing)

        '---- Einzelperson ----

        objEinzelpers = DbXOpenRecordset(dbDRANOVAN, "Einzelperson", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Einzelperson_Index", 0, Nothing)

        '---- Stichrunde_Teilnehmer ----

        tbaStichrunde_Teilnehmer = DbXOpenRecordset(dbDRANOVAN, "Stichrunde_Teilnehmer", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Stichrunde_Teilnehmer_Index", 0, Nothing)

        ' The round record is keyed by competition, Zeile and round. Zeile is the item data of the
        ' entry selected in cboZeile, not its index. SeekNr must run after all three are set,
        ' because the fields read just below come from the record it finds.
        TRU.Nr = CInt(txtNr.Text)
		TRU.Zeile = VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
		TRU.Runde = CInt(txtRunde.Text)
        TRU.SeekNr()
		' Auswertungsart picks the branches below: M, A and S build rows, P only reports a
		' message.
		Wertung.Wertungsart = TRU.Wertungsart
		Wertung.Auswertungsart = TRU.Auswertungsart
		Rundenart = TRU.Rundenart
		RundenartNaechsteRunde = TRU.RundenartNaechsteRunde
		intMarksZuVergeben = TRU.MarksZuVergeben
		strBezeichnungRunde = TRU.BezRunde
        '---- Turnierklassen ----

        clsKla.Nr = CInt(txtNr.Text)
		clsKla.Zeile = VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
        ' SeekNr loads the class row for this competition and Zeile. Its judge count, maximum
        ' round, floor and age, class, discipline and type numbers drive everything that follows.
        clsKla.SeekNr()
		' When SeekNr sets Proc_Status 1, only a message is shown and no rows are written.
		If clsKla.Proc_Status = 1 Then
            Call DoMsg(31010, "Turnierklassen", Nothing)
		Else
            '---- Wertungstabelle aufbauen
            iMaxRunde = clsKla.MaxRunde
            ' iRunde starts as the printed round. Inside the summary loop it is overwritten with
            ' each couple's own Runde.
            iRunde = CShort(txtRunde.Text)
			' xWRvon and xWRbis are passed ByRef, so the caller also sees the range clamped to 1
			' to AnzWR.
			If xWRvon < 1 Then
				xWRvon = 1
			End If
			' Example of the clamp: a class with 5 judges called with xWRvon 0 and xWRbis 9 works
			' on judges 1 to 5.
			If xWRbis > clsKla.AnzWR Then
				xWRbis = clsKla.AnzWR
			End If
			taenzeMax = 15
			' With 7 judges Int(0.7) = 0 and (0 + 2) * 10 = 20; with 12 judges the result is 30.
			paarMax = (VB.Int((xWRbis - xWRvon + 1) / 10) + 2) * 10
			' modWertungsart keeps the evaluation kind at form level, so it is still available
			' after this method returns.
			modWertungsart = Wertung.Auswertungsart
			' The class attribute numbers are copied out so that the abbreviation lookups and
			' TaenzeErmitteln below can take them as arguments.
			Abk_Alter = clsKla.AlterNr
			Abk_Kla = clsKla.KlasseNr
			Abk_Dis = clsKla.DisziplinNr
			Abk_Tur = clsKla.TurnierartNr
			iFlaeche = clsKla.Flaeche
			' With no floor set, nothing is built and only the cursor is reset.
			If iFlaeche = 0 Then
                Cursor.Current = System.Windows.Forms.Cursors.Default
            Else
                ' Each AbkErmitteln call turns a class attribute number into its text from
                ' Abkuerzung. Here the language argument is empty, while
                ' ErgebnisDruck_Tabelle_erstellen passes Sprache_Renamed.
                strAlter = AbkErmitteln(objAbk, Abk_Alter, "TEXT", "", "")
				strKlasse = AbkErmitteln(objAbk, Abk_Kla, "TEXT", "", "")
				strDisziplin = AbkErmitteln(objAbk, Abk_Dis, "TEXT", "", "")
				strTurnierart = AbkErmitteln(objAbk, Abk_Tur, "TEXT", "", "")
                ' Here the competition, Zeile and round arguments are 0.
                ' ErgebnisDruck_Tabelle_erstellen passes xNr, xZeile and xRunde instead.
                TaenzeErmitteln(Abk_Alter, Abk_Kla, Abk_Dis, Abk_Tur, Taenze, AnzTaenze, Sprache_Renamed, "", 0, 0, 0)
				' Abkuerzung is not needed after these lookups; Taenze and AnzTaenze used by every
				' loop below come from TaenzeErmitteln.
				Call DbXCloseRecordset(objAbk)

                ' Stichrunde, redance and K rounds take their couples from stichrunde_teilnehmer
                ' matched on stichrunde. All other rounds take every couple of turnier_teilnehmer
                ' whose Runde is at least this round. The redance code comes from the private ini
                ' key KZ_Redance.
                If Rundenart <> "S" And Rundenart <> strKZ_Redance And Rundenart <> "K" Then
                    If xStartnummer = 0 Then
                        ' The filter is Runde >= this round. A couple whose Runde is 4 is
                        ' therefore also listed when round 2 is printed, because it reached round
                        ' 2 on its way.
                        sTnSql = "SELECT * FROM turnier_teilnehmer WHERE Nr = " & Trim(Str(CDbl(txtNr.Text))) & " AND Zeile = " & Trim(Str(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex))) & " AND Runde >= " & Trim(Str(CDbl(txtRunde.Text))) & ";"
                    Else
                        ' With a start number given, the same filter is narrowed by Paar. Startnr
                        ' then holds only entries for that couple.
                        sTnSql = "SELECT * FROM turnier_teilnehmer WHERE Nr = " & Trim(Str(CDbl(txtNr.Text))) & " AND Zeile = " & Trim(Str(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex))) & " AND Runde >= " & Trim(Str(CDbl(txtRunde.Text))) & " AND Paar = " & Trim(CStr(xStartnummer)) & ";"
                    End If
                    ' The couples are opened as a snapshot, a read-only copy, because they are
                    ' only read and never changed here.
                    objTn = DbXOpenRecordset(dbDRANOVAN, sTnSql, DAO.RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, Nothing, 0, Nothing)
                    ' iPaar counts from 1, so after the loop it stands one past the last filled
                    ' index.
                    iPaar = 1
                    Do While Not objTn.EOF

                        ' Startnr is filled from index 1 and index 0 stays unused; after the loop
                        ' AnzPaare is the count, 0 when no couple matches.
                        ReDim Preserve Startnr(iPaar)
                        ' DbDsToKon copies the Paar value of the current row into the new last
                        ' slot of Startnr.
                        Call DbDsToKon(objTn, Startnr(iPaar), "Paar")
                        iPaar = iPaar + 1
                        objTn.MoveNext()
                    Loop
                    Call DbXCloseRecordset(objTn)
                Else
                    If xStartnummer = 0 Then
                        ' For these round kinds the filter is stichrunde equal to this round, not
                        ' a lower bound. Only couples entered for exactly this round are taken.
                        sTnSql = "SELECT * FROM stichrunde_teilnehmer WHERE Nr = " & Trim(Str(CDbl(txtNr.Text))) & " AND Zeile = " & Trim(Str(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex))) & " AND stichrunde = " & Trim(Str(CDbl(txtRunde.Text))) & ";"
                    Else
                        sTnSql = "SELECT * FROM stichrunde_teilnehmer WHERE Nr = " & Trim(Str(CDbl(txtNr.Text))) & " AND Zeile = " & Trim(Str(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex))) & " AND stichrunde = " & Trim(Str(CDbl(txtRunde.Text))) & " AND startnummer = " & Trim(CStr(xStartnummer)) & ";"
                    End If
                    objTn = DbXOpenRecordset(dbDRANOVAN, sTnSql, DAO.RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, Nothing, 0, Nothing)
                    iPaar = 1
                    Do While Not objTn.EOF

                        ReDim Preserve Startnr(iPaar)
                        ' In stichrunde_teilnehmer the start number is held in the Startnummer
                        ' column rather than Paar.
                        Call DbDsToKon(objTn, Startnr(iPaar), "Startnummer")
                        iPaar = iPaar + 1
                        objTn.MoveNext()
                    Loop
                    Call DbXCloseRecordset(objTn)
                End If

                ' AnzPaare is kept at form level. It sizes tabWertung and bounds every couple loop
                ' below.
                AnzPaare = iPaar - 1

                '---- Ergebnisdruck löschen

                sSql = "DELETE * FROM turnier_ergebnisdruck WHERE Nr = " & CInt(txtNr.Text) & "  AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & "  AND Paar_30 = '" & Replace(txtRunde.Text, "'", "''") & "'"
                iKruz = DbXExecute(dbDRANOVAN, sSql, 0, 0, Nothing)

                '---- Zugriff für Ergebnisdruck ----

                tbaExternat = DbXOpenRecordset(dbDRANOVAN, "turnier_ergebnisdruck", DAO.RecordsetTypeEnum.dbOpenTable, Me, "turnier_ergebnisdruck_Idx", 0, Nothing)

                ' The second dimension of tabWertung is the larger of judge and dance count for M
                ' and A and the dance count for S and P; an unknown kind only shows a message.
                Select Case Wertung.Auswertungsart
                    Case "M", "A"
                        ' Example: with 5 couples, 7 judges and 5 dances the array becomes
                        ' tabWertung(5, 7). Index 0 exists in both dimensions but is not used for
                        ' couples.
                        ReDim tabWertung(AnzPaare, Math.Max(clsKla.AnzWR, AnzTaenze))
                    Case "S", "P"
                        ReDim tabWertung(AnzPaare, AnzTaenze)
                    Case Else
                        ' With an unknown kind tabWertung is not resized. The dance passes below
                        ' then only show the same message again.
                        Call DoMsg(31010, "WertungDrucken - Auswertungsart (" & Wertung.Auswertungsart & ")", Nothing)
                End Select

                ' This handle is closed once the dance passes are done. The same variable is
                ' opened again later for the per-floor judge query.
                tbaWertungsrichter = DbXOpenRecordset(dbDRANOVAN, "Turnier_Wertungsrichter", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Turnier_Wertungsrichter_Index", 0, Nothing)

                ' Pass 0 is the sum of marks and reads Mark; passes 1 to AnzTaenze read Platz_01,
                ' Platz_02 and so on.
                For iTanz = 0 To AnzTaenze

                    Select Case Wertung.Auswertungsart
                        Case "S", "M", "A"

                            ' Within one pass the couples run in Startnr order. One couple's rows
                            ' for different dances are therefore written in different passes and
                            ' come together only through the Tanz sort key.
                            For iPaar = 1 To AnzPaare

                                ' Each couple's header row is written once, in pass 1, not in pass
                                ' 0. Because pass 0 runs first, the marks-sum row is stored before
                                ' the header, and only the negative Tanz key puts the header in
                                ' front. With AnzTaenze 0 no header rows are written at all.
                                If iTanz = 1 Then
                                    tbaExternat.AddNew()
                                    ' Every row carries Nr, Zeile, Runde 0 and the round text in
                                    ' Paar_30. The delete at the start and the two UPDATE
                                    ' statements at the end find the rows by these keys.
                                    Call DbKonToTbl(tbaExternat, txtNr.Text, "Nr")
                                    Call DbKonToTbl(tbaExternat, VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "Zeile")
                                    Call DbKonToTbl(tbaExternat, 0, "Runde")
                                    Call DbKonToTbl(tbaExternat, txtRunde.Text, "Paar_30")
                                    Call DbKonToTbl(tbaExternat, Sprache.lblText("startnummer", Sprache_Renamed) & " -->", "Wertungsrichter_Name")
                                    ' Header row key is -200 + round * 20, e.g. round 3 gives
                                    ' -140, so header rows sort below every positive dance key.
                                    Call DbKonToTbl(tbaExternat, -200 + CDbl(txtRunde.Text) * 20, "Tanz")
                                    Call DbKonToTbl(tbaExternat, strAlter, "Alter")
                                    Call DbKonToTbl(tbaExternat, strTurnierart, "Turnierart")
                                    Call DbKonToTbl(tbaExternat, strDisziplin, "Disziplin")
                                    Call DbKonToTbl(tbaExternat, strKlasse, "Klasse")
                                    Call DbKonToTbl(tbaExternat, strOrt, "Ort")
                                    Call DbKonToTbl(tbaExternat, strDatum, "Datum")
                                    Call DbKonToTbl(tbaExternat, strVeranstalter, "Veranstalter")
                                    ' The couple's start number is stored in the Wertungsrichter
                                    ' column. In this printout that column holds no judge number;
                                    ' it groups all rows of one couple.
                                    Call DbKonToTbl(tbaExternat, Startnr(iPaar), "Wertungsrichter")
                                    Call DbKonToTbl(tbaExternat, strBezeichnungRunde, "Bez_Runde")
                                    Call DbXUpdate(tbaExternat)
                                End If

                                ' In round 1 only, a row with Tanz -1 labels judge columns 1 to
                                ' AnzWR with letters, 1 giving A and 2 giving B, regardless of the
                                ' xWRvon to xWRbis range.
                                If iTanz = 1 And CDbl(txtRunde.Text) = 1 Then
                                    tbaExternat.AddNew()
                                    Call DbKonToTbl(tbaExternat, txtNr.Text, "Nr")
                                    Call DbKonToTbl(tbaExternat, VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "Zeile")
                                    Call DbKonToTbl(tbaExternat, 0, "Runde")
                                    Call DbKonToTbl(tbaExternat, txtRunde.Text, "Paar_30")
                                    Call DbKonToTbl(tbaExternat, Startnr(iPaar), "Wertungsrichter")
                                    Call DbKonToTbl(tbaExternat, "", "Wertungsrichter_Name")
                                    Call DbKonToTbl(tbaExternat, -1, "Tanz")
                                    Call DbKonToTbl(tbaExternat, "", "Tanz_Name")
                                    ' Min_Wertungsrichter is only a counter here. The judge loop
                                    ' further down starts it again from xWRvon.
                                    For Min_Wertungsrichter = 1 To clsKla.AnzWR
                                        ' Example: judge 3 gets the letter C in Paar_03. The
                                        ' letter comes from Chr(3 + 64), and the column name uses
                                        ' the two-digit judge number.
                                        Call DbKonToTbl(tbaExternat, Chr(Min_Wertungsrichter + 64), "Paar_" & VB6.Format(Min_Wertungsrichter, "00"))
                                    Next
                                    Call DbXUpdate(tbaExternat)
                                End If

                                ' This is the data row for the current couple and pass. It stays
                                ' pending until the flag below decides whether DbXUpdate stores
                                ' it.
                                tbaExternat.AddNew()
                                Call DbKonToTbl(tbaExternat, txtNr.Text, "Nr")
                                Call DbKonToTbl(tbaExternat, VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "Zeile")
                                Call DbKonToTbl(tbaExternat, 0, "Runde")
                                Call DbKonToTbl(tbaExternat, txtRunde.Text, "Paar_30")
                                Call DbKonToTbl(tbaExternat, Startnr(iPaar), "Wertungsrichter")

                                '---- Summenzeile fuer jeden WR

                                If iTanz = 0 Then
                                    ' The pass 0 row is labelled with the localized marks-sum
                                    ' text. Every other pass uses the full name of its dance from
                                    ' Taenze.
                                    Call DbKonToTbl(tbaExternat, Sprache.lblText("summemarks", Sprache_Renamed), "Tanz_Name")
                                Else
                                    Call DbKonToTbl(tbaExternat, Taenze(iTanz).Text, "Tanz_Name")
                                End If
                                ' Sort key per round and dance is 15 * round + dance, e.g. round
                                ' 2, dance 3 gives 33; dance 0 is the marks sum row. Blocks of
                                ' different rounds stay apart while there are at most 14 dances.
                                Call DbKonToTbl(tbaExternat, 15 * CDbl(txtRunde.Text) + iTanz, "Tanz")
                                dblWRichterSumme = 0
                                ' intWRichterSumme is used only as a 0 or 1 flag. It starts at 0
                                ' for every couple and pass, so a row is saved only on the
                                ' strength of its own values.
                                intWRichterSumme = 0
                                For Min_Wertungsrichter = xWRvon To xWRbis
                                    ' One query runs per judge and couple in every pass. Example:
                                    ' with 7 judges and 20 couples that is 140 queries per pass,
                                    ' and with 5 dances 840 in total.
                                    sTnSql = "SELECT * FROM wertung WHERE Nr = " & CInt(txtNr.Text) & " AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & " AND Runde = " & CInt(txtRunde.Text) & " AND WRichter = " & Min_Wertungsrichter & " AND Startnummer = " & Startnr(iPaar) & ";"
                                    objWertung = DbXOpenRecordset(dbDRANOVAN, sTnSql, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "Skating_Index", 0, Nothing)
                                    ' A missing judge record puts the marker ???1 in that judge's
                                    ' column but does not by itself cause the row to be saved.
                                    If objWertung.RecordCount = 0 Then
                                        ErgebnisProTanz = "???1"
                                    Else
                                        ' For dance 0 any found wertung record marks the row as
                                        ' filled, even an empty Mark; for real dances only a
                                        ' non-empty placing does. Val turns an empty text into 0.
                                        If iTanz = 0 Then
                                            Call DbTblToKon(objWertung, ErgebnisProTanz, "Mark")
                                            dblWRichterSumme = dblWRichterSumme + Val(ErgebnisProTanz)
                                            intWRichterSumme = 1
                                        Else
                                            ' The placing column is chosen by the dance number:
                                            ' dance 3 reads Platz_03.
                                            Call DbTblToKon(objWertung, ErgebnisProTanz, "Platz_" & VB6.Format(iTanz, "00"))
                                            dblWRichterSumme = dblWRichterSumme + Val(ErgebnisProTanz)
                                            If ErgebnisProTanz <> "" Then
                                                intWRichterSumme = 1
                                            End If
                                        End If
                                    End If
                                    ' Each judge's value goes into that judge's own column. With
                                    ' xWRvon 3 and xWRbis 5, only Paar_03 to Paar_05 are filled
                                    ' and the lower columns stay empty.
                                    Call DbKonToTbl(tbaExternat, ErgebnisProTanz, "Paar_" & VB6.Format(Min_Wertungsrichter, "00"))
                                    Call DbXCloseRecordset(objWertung)
                                Next Min_Wertungsrichter

                                ' Placings per dance are shown only when more than one judge is
                                ' selected. They go into column AnzWR + 2, leaving AnzWR + 1
                                ' empty; with 5 judges that is Paar_07.
                                If xWRvon <> xWRbis Then
                                    sTnSql = "SELECT * FROM turnier_ergebnisprotanz WHERE Nr = " & CInt(txtNr.Text) & " AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & " AND Runde = " & CInt(txtRunde.Text) & " AND Startnummer = " & Startnr(iPaar) & ";"
                                    tbaErgebnisprotanz = DbXOpenRecordset(dbDRANOVAN, sTnSql, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "Skating_Index", 0, Nothing)
                                    ' Only for S does a missing placing show the ???2 marker. For
                                    ' M and A a missing placing leaves the cell empty.
                                    If tbaErgebnisprotanz.RecordCount = 0 Then
                                        If Wertung.Auswertungsart = "S" Then
                                            strPlatz = "???2"
                                        Else
                                            strPlatz = ""
                                        End If
                                    Else
                                        Call DbTblToKon(tbaErgebnisprotanz, strPlatz, "Plazierung")
                                    End If
                                    Call DbKonToTbl(tbaExternat, strPlatz, "Paar_" & VB6.Format(clsKla.AnzWR + 2, "00"))
                                    ' Missing or empty placings are stored as 0 in tabWertung, so
                                    ' they add nothing to the couple's total further down.
                                    If strPlatz = "???2" Or strPlatz = "" Then
                                        tabWertung(iPaar, iTanz) = 0
                                    Else
                                        ' A found placing also sets the flag. The row is then
                                        ' saved even when every judge column was empty.
                                        tabWertung(iPaar, iTanz) = strPlatz
                                        intWRichterSumme = 1
                                    End If
                                    Call DbXCloseRecordset(tbaErgebnisprotanz)
                                End If

                                ' A row is saved only if some value set the flag; otherwise the
                                ' pending AddNew is never updated and no row is written for this
                                ' couple and dance.
                                If intWRichterSumme = 1 Then
                                    Call DbXUpdate(tbaExternat)
                                End If

                            Next iPaar
                            tbaExternat.AddNew()

                        Case "P"
                            ' For P this message appears once per pass, AnzTaenze + 1 times.
                            Call DoMsg(31010, "WertungDrucken - Auswertungsart (" & Wertung.Auswertungsart & ")", Nothing)
                        Case Else
                            Call DoMsg(31010, "WertungDrucken - Auswertungsart (" & Wertung.Auswertungsart & ")", Nothing)
                    End Select

                Next iTanz
                Call DbXCloseRecordset(tbaWertungsrichter)

                '----------------------------------------------------------------------------------------------------
                If xStartnummer = 0 Then
                    ' Each couple is looked up in Startnr by its start number; that position also
                    ' indexes tabWertung. A couple missing from that list gets no summary.
                    sTnSql = "SELECT * FROM turnier_teilnehmer WHERE Nr = " & Trim(Str(CDbl(txtNr.Text))) & " AND Zeile = " & Trim(Str(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex))) & " AND Runde = " & Trim(Str(CDbl(txtRunde.Text))) & " ORDER BY Paar;"
                Else
                    sTnSql = "SELECT * FROM turnier_teilnehmer WHERE Nr = " & Trim(Str(CDbl(txtNr.Text))) & " AND Zeile = " & Trim(Str(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex))) & " AND Runde = " & Trim(Str(CDbl(txtRunde.Text))) & " AND Paar = " & Trim(CStr(xStartnummer)) & " ORDER BY Paar;"
                End If
                ' This second list has Runde equal to this round and is ordered by Paar. It is
                ' narrower than the first list, so couples whose Runde is a later round get no
                ' summary block in this printout.
                objTn = DbXOpenRecordset(dbDRANOVAN, sTnSql, DAO.RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, Nothing, 0, Nothing)
                Do While Not objTn.EOF

                    '---- Marks bzw. Platzierung ----

                    Call DbTblToKon(objTn, strPlatz, "Platz")
                    ' iRunde is replaced by the couple's Runde, which is later written to Paar_29.
                    Call DbTblToKon(objTn, iRunde, "Runde")
                    ' intPaar is the start number used to find the couple's position in Startnr.
                    Call DbTblToKon(objTn, intPaar, "Paar")
                    ' If no entry matches, the For loop ends with iPaarX at AnzPaare + 1. The test
                    ' below relies on that value to skip the couple.
                    For iPaarX = 1 To AnzPaare
                        If Startnr(iPaarX) = intPaar Then Exit For
                    Next iPaarX

                    Select Case Wertung.Auswertungsart
                        Case "S", "M", "A"
                            ' The summary block is also left out when only one judge is selected.
                            ' This matches the dance passes, which fill tabWertung only when more
                            ' than one judge is selected.
                            If xWRvon <> xWRbis And iPaarX <= AnzPaare Then
                                ' Every summary row carries the couple's start number in
                                ' Wertungsrichter, so the block is sorted together with that
                                ' couple's earlier rows.
                                tbaExternat.AddNew()
                                Call DbKonToTbl(tbaExternat, txtNr.Text, "Nr")
                                Call DbKonToTbl(tbaExternat, VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "Zeile")
                                Call DbKonToTbl(tbaExternat, 0, "Runde")
                                Call DbKonToTbl(tbaExternat, txtRunde.Text, "Paar_30")
                                Call DbKonToTbl(tbaExternat, Startnr(iPaarX), "Wertungsrichter")
                                ' Fixed keys order the summary block: 180 blank line, 181 heading,
                                ' 182 dance abbreviations, 195 placings with total, 201 blank
                                ' line, 202 judges heading, then each judge at 210 + letter
                                ' number.
                                Call DbKonToTbl(tbaExternat, 180, "Tanz")
                                Call DbXUpdate(tbaExternat)
                                tbaExternat.AddNew()
                                Call DbKonToTbl(tbaExternat, txtNr.Text, "Nr")
                                Call DbKonToTbl(tbaExternat, VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "Zeile")
                                Call DbKonToTbl(tbaExternat, 0, "Runde")
                                Call DbKonToTbl(tbaExternat, txtRunde.Text, "Paar_30")
                                Call DbKonToTbl(tbaExternat, Startnr(iPaarX), "Wertungsrichter")
                                Call DbKonToTbl(tbaExternat, 181, "Tanz")
                                Call DbKonToTbl(tbaExternat, Sprache.lblText("summenplazierungen", Sprache_Renamed), "Tanz_Name")
                                Call DbXUpdate(tbaExternat)

                                tbaExternat.AddNew()
                                Call DbKonToTbl(tbaExternat, txtNr.Text, "Nr")
                                Call DbKonToTbl(tbaExternat, VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "Zeile")
                                Call DbKonToTbl(tbaExternat, 0, "Runde")
                                Call DbKonToTbl(tbaExternat, txtRunde.Text, "Paar_30")
                                Call DbKonToTbl(tbaExternat, Startnr(iPaarX), "Wertungsrichter")
                                Call DbKonToTbl(tbaExternat, 182, "Tanz")
                                ' The dance abbreviations go into Paar_01 onward, one column per
                                ' dance. They line up with the placings in the next row.
                                For iTnzX = 1 To AnzTaenze
                                    Call DbKonToTbl(tbaExternat, Taenze(iTnzX).Abk, "Paar_" & VB6.Format(iTnzX, "00"))
                                Next
                                Call DbXUpdate(tbaExternat)

                                tbaExternat.AddNew()
                                Call DbKonToTbl(tbaExternat, txtNr.Text, "Nr")
                                Call DbKonToTbl(tbaExternat, VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "Zeile")
                                Call DbKonToTbl(tbaExternat, 0, "Runde")
                                Call DbKonToTbl(tbaExternat, txtRunde.Text, "Paar_30")
                                Call DbKonToTbl(tbaExternat, Startnr(iPaarX), "Wertungsrichter")
                                ' On the placings row, Tanz_Name shows the start number in front
                                ' of the values.
                                Call DbKonToTbl(tbaExternat, Startnr(iPaarX), "Tanz_Name")
                                Call DbKonToTbl(tbaExternat, 195, "Tanz")
                                dblWRichterSumme = 0
                                For iTnzX = 1 To AnzTaenze
                                    ' A missing placing is stored as 0 in tabWertung, so the sum
                                    ' counts only found placings. Example: placings 1, ???2 and 2
                                    ' over three dances give a total of 3 in Paar_05.
                                    Call DbKonToTbl(tbaExternat, tabWertung(iPaarX, iTnzX), "Paar_" & VB6.Format(iTnzX, "00"))
                                    dblWRichterSumme = dblWRichterSumme + tabWertung(iPaarX, iTnzX)
                                Next
                                ' The total of the per-dance placings goes into column AnzTaenze +
                                ' 2; with 5 dances placed 1, 2, 1, 3, 1, Paar_07 receives 8.
                                Call DbKonToTbl(tbaExternat, dblWRichterSumme, "Paar_" & VB6.Format(AnzTaenze + 2, "00"))
                                ' Platz must hold a number, because CDbl throws on an empty or
                                ' non-numeric value. Str puts a leading blank before positive
                                ' numbers, which Trim removes, so 3 becomes "3. " followed by the
                                ' localized word.
                                strZsfPlatz = Trim(Str(CDbl(strPlatz))) & ". " & Sprache.lblText("platz", Sprache_Renamed)
                                ' Feld_01 holds the place text and Feld_02, below, the names of
                                ' the couple.
                                Call DbKonToTbl(tbaExternat, strZsfPlatz, "Feld_01")
                                ' Herr and Dame hold person numbers. Both are resolved through the
                                ' same cEinzelperson object.
                                Call DbTblToKon(objTn, iMann, "Herr")
                                Call DbTblToKon(objTn, iFrau, "Dame")
                                objEinzelpersonHerr.Nr = iMann
                                objEinzelpersonHerr.SeekNr()
                                ' strPaar and strPaar_Dame are only set when the lookup succeeds.
                                ' After a failed lookup they keep the values they had before.
                                If objEinzelpersonHerr.Proc_Status = 1 Then
                                    Call DoMsg(31010, "Teilnehmer: " & Str(iMann), Nothing)
                                Else
                                    strForname = objEinzelpersonHerr.Vorname
                                    strSurname = objEinzelpersonHerr.Zuname
                                    strPaar = strForname & " " & strSurname
                                End If
                                objEinzelpersonHerr.Nr = iFrau
                                objEinzelpersonHerr.SeekNr()
                                If objEinzelpersonHerr.Proc_Status = 1 Then
                                    Call DoMsg(31010, "Teilnehmer: " & Str(iFrau), Nothing)
                                Else
                                    strForname = objEinzelpersonHerr.Vorname
                                    strSurname = objEinzelpersonHerr.Zuname
                                    strPaar_Dame = strForname & " " & strSurname
                                End If
                                ' The couple text has the form first name, surname, a slash, then
                                ' the second person's first name and surname, with Herr first.
                                strPaar = strPaar & " / " & strPaar_Dame
                                Call DbKonToTbl(tbaExternat, strPaar, "Feld_02")
                                Call DbXUpdate(tbaExternat)

                                ' An empty Tanz_Name makes the row at key 201 a blank line between
                                ' the placings and the judges heading.
                                tbaExternat.AddNew()
                                Call DbKonToTbl(tbaExternat, txtNr.Text, "Nr")
                                Call DbKonToTbl(tbaExternat, VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "Zeile")
                                Call DbKonToTbl(tbaExternat, 0, "Runde")
                                Call DbKonToTbl(tbaExternat, txtRunde.Text, "Paar_30")
                                Call DbKonToTbl(tbaExternat, Startnr(iPaarX), "Wertungsrichter")
                                Call DbKonToTbl(tbaExternat, "", "Tanz_Name")
                                Call DbKonToTbl(tbaExternat, 201, "Tanz")
                                Call DbXUpdate(tbaExternat)

                                tbaExternat.AddNew()
                                Call DbKonToTbl(tbaExternat, txtNr.Text, "Nr")
                                Call DbKonToTbl(tbaExternat, VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "Zeile")
                                Call DbKonToTbl(tbaExternat, 0, "Runde")
                                Call DbKonToTbl(tbaExternat, txtRunde.Text, "Paar_30")
                                Call DbKonToTbl(tbaExternat, Startnr(iPaarX), "Wertungsrichter")
                                Call DbKonToTbl(tbaExternat, Sprache.lblText("wertungsrichter", Sprache_Renamed), "Tanz_Name")
                                Call DbKonToTbl(tbaExternat, 202, "Tanz")
                                Call DbXUpdate(tbaExternat)

                                '----  W E R T U N G S R I C H T E R

                                SQLString = "SELECT * FROM Turnier_Wertungsrichter WHERE Nr = " & CInt(txtNr.Text) & " AND Flaeche = " & iFlaeche & " ORDER BY Buchstabe;"
                                ' All judges of the floor are listed, not only those in xWRvon to
                                ' xWRbis, ordered by letter.
                                tbaWertungsrichter = DbXOpenRecordset(dbDRANOVAN, SQLString, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
                                Do While Not tbaWertungsrichter.EOF

                                    ' Name holds a person number, not text. It is resolved through
                                    ' the same cEinzelperson object used for the couple.
                                    Call DbTblToKon(tbaWertungsrichter, iMa, "Name")
                                    Call DbTblToKon(tbaWertungsrichter, iBuchstabe, "Buchstabe")
                                    objEinzelpersonHerr.Nr = iMa
                                    objEinzelpersonHerr.SeekNr()
                                    ' Buchstabe 1 gives A and 2 gives B; the same number plus 210
                                    ' is the row's key, so judge A lands at 211.
                                    strWRname = Chr(iBuchstabe + 64) & "   " & objEinzelpersonHerr.GesNameBundesland
                                    ' Name and Buchstabe are already read, so advancing before the
                                    ' row is written keeps their values.
                                    tbaWertungsrichter.MoveNext()
                                    ' Each judge row is written for the current couple, so the
                                    ' full judge list repeats once in every couple's block.
                                    tbaExternat.AddNew()
                                    Call DbKonToTbl(tbaExternat, txtNr.Text, "Nr")
                                    Call DbKonToTbl(tbaExternat, VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "Zeile")
                                    Call DbKonToTbl(tbaExternat, 0, "Runde")
                                    Call DbKonToTbl(tbaExternat, txtRunde.Text, "Paar_30")
                                    Call DbKonToTbl(tbaExternat, 210 + iBuchstabe, "Tanz")
                                    Call DbKonToTbl(tbaExternat, Startnr(iPaarX), "Wertungsrichter")
                                    Call DbKonToTbl(tbaExternat, strWRname, "Tanz_Name")
                                    Call DbXUpdate(tbaExternat)
                                Loop
                                Call DbXCloseRecordset(tbaWertungsrichter)

                                '---- Platzierung u. WR-Namen eintragen

                                sSql = "UPDATE turnier_ergebnisdruck SET Paar_29 = " & iRunde & " WHERE Nr = " & CInt(txtNr.Text) & "   AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & "   AND Runde = 0   AND Wertungsrichter = " & Startnr(iPaarX) & ";"
                                dbDRANOVAN.Execute(sSql)
                                ' The filter matches the header row of this round (Tanz = -200 +
                                ' round * 20). Single quotes in the couple name are doubled for
                                ' the SQL literal.
                                sSql = "UPDATE turnier_ergebnisdruck SET Feld_01 = '" & Replace(strPaar, "'", "''") & " (" & Trim(Startnr(iPaarX)) & ")' WHERE Nr = " & CInt(txtNr.Text) & "   AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & "   AND Runde = 0   AND Wertungsrichter = " & Startnr(iPaarX) & "  AND Tanz = " & (-200 + CDbl(txtRunde.Text) * 20) & ";"
                                dbDRANOVAN.Execute(sSql)

                            End If
                        Case "P"
                    End Select

                    ' Couples not found in Startnr, and every couple when only one judge is
                    ' selected, reach this point without writing anything.
                    objTn.MoveNext()
                Loop
                Call DbXCloseRecordset(objTn)
                ' The couple and print recordsets are closed only on the branch that built rows.
                ' The Einzelperson and Stichrunde_Teilnehmer tables opened at the start are closed
                ' below, whichever branch ran.
                Call DbXCloseRecordset(tbaExternat)

                Cursor.Current = System.Windows.Forms.Cursors.Default
            End If
        End If
        ' These two closes run for every outcome, including a missing class row and a class
        ' without a floor.
        Call DbXCloseRecordset(objEinzelpers)
        Call DbXCloseRecordset(tbaStichrunde_Teilnehmer)

    End Sub

    ''' <summary>
    ''' Fills turnier_ergebnisdruck with the marks of round xRunde of class xNr/xZeile for judges
    ''' xWRvon to xWRbis, in groups of 15 couples. The keys follow
    ''' ErgebnisDruck_Tabelle_erstellen_GESAMT_Finale: Wertungsrichter = (round - 1) *
    ''' ReserveZeilen + (group - 1) * Zeilen + row offset, where offset 0 holds the start numbers,
    ''' 1 to AnzahlWR the judges, AnzahlWR + 3 the sum of marks, AnzahlWR + 6 the start numbers
    ''' again and AnzahlWR + 7 an empty row. A judge's Tanz 0 row holds his marks, and for xArt ""
    ''' each dance adds a row with Tanz = dance number. "GESAMT" writes Tanz 0 rows only, the only
    ''' ones the overall table reads. xWRvon and xWRbis are ByRef and come back clamped. A skating
    ''' round (xArt "") also gets its result table under Tanz 99 and 201, see the end.
    ''' </summary>
    Sub ErgebnisDruck_Tabelle_erstellen(ByRef xWRvon As Integer, ByRef xWRbis As Integer, ByVal xNr As Integer, ByVal xZeile As Integer, ByVal xRunde As Integer, ByVal xArt As String)
        Dim objTurnierstammdaten As New cTurnierstammdaten
        Dim clsKla As New cTurnierklassen
        Dim objWR As New cTurnierwertungsrichter
        Dim objWertung As New cTurnierwertung
        Dim objAbk As DAO.Recordset
        Dim objTn As DAO.Recordset
        Dim tbaExternat As DAO.Recordset
        Dim qdDelete As Object
        Dim strKZ_Redance As String
        Dim strKriterium As String
        Dim strFeld As String
        Dim strAlter, strKlasse, strDisziplin, strTurnierart As String
        Dim strOrt, strDatum, strVeranstalter, strBezeichnungRunde, Rundenart As String
        Dim WR_Name() As String
        Dim dblSumme() As Double
        Dim strWert As String
        ' ReservePaare is the number of couple columns in one block, Paar_01 to Paar_15. More
        ' couples continue in further groups.
        Dim ReservePaare As Integer = 15
        Dim ReserveZeilen, Zeilen, AnzahlWR As Integer
        Dim Gruppe, AnzGruppen, PaarVon, PaarBis As Integer
        Dim Zeile, WR, Tanz, TanzBis, iPaar As Integer
        Dim qd, qdProTanz, qdRegel As Object
        Dim rsProTanz, rsRegel As DAO.Recordset
        Dim objPaar As New cTurnierteilnehmer
        Dim dblPlaetze As Double
        Dim strR10, strR11 As String

        ' The wait cursor is set back to the default on every Exit Sub below and at the end.
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        strKZ_Redance = PrivIniLesen("KZ_Redance", "H", "")

        objTurnierstammdaten.Nr = xNr
        objTurnierstammdaten.SeekNr()
        Sprache_Renamed = objTurnierstammdaten.SpracheAbk
        strOrt = objTurnierstammdaten.Ort
        strDatum = objTurnierstammdaten.Datum
        strVeranstalter = objTurnierstammdaten.Veranstalter

        TRU.Nr = xNr
        TRU.Zeile = xZeile
        TRU.Runde = xRunde
        ' SeekNr must run after Nr, Zeile and Runde are set. The kind of marking, the round kind
        ' and the round label are read from the record it finds.
        TRU.SeekNr()
        Wertung.Wertungsart = TRU.Wertungsart
        Wertung.Auswertungsart = TRU.Auswertungsart
        ' The callers choose the report by modWertungsart after this call.
        modWertungsart = Wertung.Auswertungsart
        Rundenart = TRU.Rundenart
        strBezeichnungRunde = TRU.BezRunde

        clsKla.Nr = xNr
        clsKla.Zeile = xZeile
        clsKla.SeekNr()
        ' Unlike the summary method, a missing class row ends the sub at once, after a message and
        ' a cursor reset.
        If clsKla.Proc_Status = 1 Then
            Call DoMsg(31010, "Turnierklassen", Nothing)
            Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        ' Example: xWRvon 0 and xWRbis 99 on a class with 7 judges become 1 and 7, and the caller
        ' sees these values.
        If xWRvon < 1 Then xWRvon = 1
        If xWRbis > clsKla.AnzWR Then xWRbis = clsKla.AnzWR
        ' Without a floor the class is not held, and nothing is built.
        If clsKla.Flaeche = 0 Then
            Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        ' Only M, A and S continue. Any other kind ends the sub with a message, before any print
        ' row is deleted.
        Select Case Wertung.Auswertungsart
            Case "M", "A", "S"
            Case Else
                Call DoMsg(31010, "WertungDrucken - Auswertungsart (" & Wertung.Auswertungsart & ")", Nothing)
                Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
        End Select

        ' Abkuerzung is opened only for these four lookups and closed right after them.
        objAbk = DbXOpenRecordset(dbDRANOVAN, "Abkuerzung", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Abkuerzung_Index", 0, Nothing)
        strAlter = AbkErmitteln(objAbk, clsKla.AlterNr, "TEXT", Sprache_Renamed, "")
        strKlasse = AbkErmitteln(objAbk, clsKla.KlasseNr, "TEXT", Sprache_Renamed, "")
        strDisziplin = AbkErmitteln(objAbk, clsKla.DisziplinNr, "TEXT", Sprache_Renamed, "")
        strTurnierart = AbkErmitteln(objAbk, clsKla.TurnierartNr, "TEXT", Sprache_Renamed, "")
        Call DbXCloseRecordset(objAbk)
        ' TaenzeErmitteln fills Taenze and AnzTaenze. These decide TanzBis, the dance names of the
        ' judge rows and the columns of the result table.
        TaenzeErmitteln(clsKla.AlterNr, clsKla.KlasseNr, clsKla.DisziplinNr, clsKla.TurnierartNr, Taenze, AnzTaenze, Sprache_Renamed, "", xNr, xZeile, xRunde)

        ' Judge names, indexed by judge number.
        ReDim WR_Name(xWRbis)
        For WR = xWRvon To xWRbis
            objWR.Nr = xNr
            objWR.Zeile = xZeile
            objWR.Flaeche = clsKla.Flaeche
            objWR.BuchstabeNr = WR
            objWR.SeekNr()
            ' A judge with no record for this floor and letter is shown by his letter alone, for
            ' example C for judge 3.
            If objWR.Proc_Status = 1 Then
                WR_Name(WR) = Chr(WR + 64)
            Else
                WR_Name(WR) = Chr(WR + 64) & "   " & objWR.GesName
            End If
        Next WR

        ' The couples of the round: redance, tie-break and K rounds take theirs from
        ' Stichrunde_Teilnehmer, every other round all couples that reached it.
        If Rundenart <> "S" And Rundenart <> strKZ_Redance And Rundenart <> "K" Then
            objTn = DbXOpenRecordset(dbDRANOVAN, "Turnier_Teilnehmer", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Turnier_Teilnehmer_Index", 0, Nothing)
            strKriterium = "Nr = " & xNr & " AND Zeile = " & xZeile & " AND Runde >= " & xRunde
            ' strFeld names the start number column, which has a different name in the two tables.
            strFeld = "Paar"
        Else
            objTn = DbXOpenRecordset(dbDRANOVAN, "Stichrunde_Teilnehmer", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Stichrunde_Teilnehmer_Index", 0, Nothing)
            strKriterium = "Nr = " & xNr & " AND Zeile = " & xZeile & " AND Stichrunde = " & xRunde
            strFeld = "Startnummer"
        End If
        ' iPaar counts the matches. AnzPaare is therefore 0 when nothing matches, and otherwise
        ' Startnr(1) to Startnr(AnzPaare) hold the start numbers.
        iPaar = 0
        objTn.FindFirst(strKriterium)
        Do While Not objTn.NoMatch
            iPaar = iPaar + 1
            ReDim Preserve Startnr(iPaar)
            Call DbTblToKon(objTn, Startnr(iPaar), strFeld)
            objTn.FindNext(strKriterium)
        Loop
        Call DbXCloseRecordset(objTn)
        AnzPaare = iPaar

        ' The delete takes its values as parameters instead of joining them into the SQL text. It
        ' removes every row of this competition, Zeile and round, including the Tanz 99 and 201
        ' rows, before the round is rebuilt. Rows the summary writes have Runde 0 and are not
        ' touched unless round 0 is printed.
        qdDelete = dbDRANOVAN.CreateQueryDef("", "DELETE FROM turnier_ergebnisdruck WHERE Nr = pNr AND Zeile = pZeile AND Runde = pRunde;")
        qdDelete.Parameters("pNr").Value = xNr
        qdDelete.Parameters("pZeile").Value = xZeile
        qdDelete.Parameters("pRunde").Value = xRunde
        qdDelete.Execute()
        qdDelete.Close()
        ' The print table is opened only after the delete, so the new rows go into an emptied
        ' round.
        tbaExternat = DbXOpenRecordset(dbDRANOVAN, "turnier_ergebnisdruck", DAO.RecordsetTypeEnum.dbOpenTable, Me, "turnier_ergebnisdruck_Idx", 0, Nothing)

        AnzahlWR = xWRbis - xWRvon + 1
        ' Same block sizes as the finale: 7 judges give 20 rows per round, 12 judges 30.
        ReserveZeilen = (Int(AnzahlWR / 10) + 2) * 10
        ' Zeilen covers one block per round for all rounds of the class, so each group of couples
        ' starts after every round's block. Example: with 20 rows per round and MaxRunde 4, group
        ' 2 starts at 80.
        Zeilen = ReserveZeilen * clsKla.MaxRunde
        ' GESAMT writes only the Tanz 0 rows. Any other xArt writes Tanz 0 to AnzTaenze for each
        ' judge.
        If xArt = "GESAMT" Then TanzBis = 0 Else TanzBis = AnzTaenze
        ' Example: 31 couples give Int(30 / 15) + 1 = 3 groups. With no couples, Int(-1 / 15) is
        ' -1, so AnzGruppen is 0 and no block is written.
        AnzGruppen = Int((AnzPaare - 1) / ReservePaare) + 1
        For Gruppe = 1 To AnzGruppen
            PaarVon = (Gruppe - 1) * ReservePaare + 1
            ' Example: group 3 of 31 couples runs from 31, and its end of 45 is cut to 31.
            PaarBis = Gruppe * ReservePaare
            If PaarBis > AnzPaare Then PaarBis = AnzPaare
            ' dblSumme is indexed by the couple's position in Startnr and starts at zero for each
            ' group. The sum row can read it because it comes after all judge rows in the Zeile
            ' order.
            ReDim dblSumme(PaarBis)
            ' Rows AnzahlWR + 1, + 2, + 4 and + 5 match no Case and are not written. With 7
            ' judges, rows 8, 9, 11 and 12 are gaps in the key.
            For Zeile = 0 To AnzahlWR + 7
                ' WR maps row 1 to xWRvon, so with xWRvon 3 row 1 is judge 3. For the non-judge
                ' rows the value is not used.
                WR = xWRvon + Zeile - 1
                Select Case Zeile
                    Case 0, AnzahlWR + 3, AnzahlWR + 6, AnzahlWR + 7
                        ' These four rows share the header fields. The inner Select sets the label
                        ' and the couple columns of each.
                        tbaExternat.AddNew()
                        Call DbKonToTbl(tbaExternat, xNr, "Nr")
                        Call DbKonToTbl(tbaExternat, xZeile, "Zeile")
                        Call DbKonToTbl(tbaExternat, xRunde, "Runde")
                        ' Example: round 2, 7 judges, MaxRunde 4, group 1 and row 0 give 1 * 20 +
                        ' 0 * 80 + 0 = 20.
                        Call DbKonToTbl(tbaExternat, (xRunde - 1) * ReserveZeilen + (Gruppe - 1) * Zeilen + Zeile, "Wertungsrichter")
                        Call DbKonToTbl(tbaExternat, 0, "Tanz")
                        Call DbKonToTbl(tbaExternat, strAlter, "Alter")
                        Call DbKonToTbl(tbaExternat, strTurnierart, "Turnierart")
                        Call DbKonToTbl(tbaExternat, strDisziplin, "Disziplin")
                        Call DbKonToTbl(tbaExternat, strKlasse, "Klasse")
                        Call DbKonToTbl(tbaExternat, strOrt, "Ort")
                        Call DbKonToTbl(tbaExternat, strDatum, "Datum")
                        Call DbKonToTbl(tbaExternat, strVeranstalter, "Veranstalter")
                        Call DbKonToTbl(tbaExternat, strBezeichnungRunde, "Bez_Runde")
                        Select Case Zeile
                            Case 0, AnzahlWR + 6
                                ' Rows 0 and AnzahlWR + 6 both list the start numbers, once above
                                ' the judges and again below the sum row.
                                Call DbKonToTbl(tbaExternat, Sprache.lblText("startnummer", Sprache_Renamed) & " -->", "Wertungsrichter_Name")
                                For iPaar = PaarVon To PaarBis
                                    ' The couple columns restart at Paar_01 in every group: couple
                                    ' 16 is in Paar_01 of group 2.
                                    Call DbKonToTbl(tbaExternat, Startnr(iPaar), "Paar_" & VB6.Format(iPaar - PaarVon + 1, "00"))
                                Next iPaar
                            Case AnzahlWR + 3
                                Call DbKonToTbl(tbaExternat, Sprache.lblText("summemarks", Sprache_Renamed), "Wertungsrichter_Name")
                                For iPaar = PaarVon To PaarBis
                                    Call DbKonToTbl(tbaExternat, dblSumme(iPaar), "Paar_" & VB6.Format(iPaar - PaarVon + 1, "00"))
                                Next iPaar
                            Case Else
                                ' An empty name makes the row a separator line.
                                Call DbKonToTbl(tbaExternat, "", "Wertungsrichter_Name")
                        End Select
                        Call DbXUpdate(tbaExternat)
                    Case 1 To AnzahlWR
                        For Tanz = 0 To TanzBis
                            tbaExternat.AddNew()
                            Call DbKonToTbl(tbaExternat, xNr, "Nr")
                            Call DbKonToTbl(tbaExternat, xZeile, "Zeile")
                            Call DbKonToTbl(tbaExternat, xRunde, "Runde")
                            Call DbKonToTbl(tbaExternat, (xRunde - 1) * ReserveZeilen + (Gruppe - 1) * Zeilen + Zeile, "Wertungsrichter")
                            Call DbKonToTbl(tbaExternat, WR_Name(WR), "Wertungsrichter_Name")
                            ' The Tanz 0 row carries the judge's marks and leaves Tanz_Name empty.
                            ' Dance rows get the dance's full name.
                            Call DbKonToTbl(tbaExternat, Tanz, "Tanz")
                            If Tanz > 0 Then Call DbKonToTbl(tbaExternat, Taenze(Tanz).Text, "Tanz_Name")
                            Call DbKonToTbl(tbaExternat, strAlter, "Alter")
                            Call DbKonToTbl(tbaExternat, strTurnierart, "Turnierart")
                            Call DbKonToTbl(tbaExternat, strDisziplin, "Disziplin")
                            Call DbKonToTbl(tbaExternat, strKlasse, "Klasse")
                            Call DbKonToTbl(tbaExternat, strOrt, "Ort")
                            Call DbKonToTbl(tbaExternat, strDatum, "Datum")
                            Call DbKonToTbl(tbaExternat, strVeranstalter, "Veranstalter")
                            Call DbKonToTbl(tbaExternat, strBezeichnungRunde, "Bez_Runde")
                            For iPaar = PaarVon To PaarBis
                                objWertung.Nr = xNr
                                objWertung.Zeile = xZeile
                                objWertung.Runde = xRunde
                                objWertung.WRNr = WR
                                objWertung.Startnummer = Startnr(iPaar)
                                objWertung.Tanz = Tanz
                                ' Proc_Status is cleared before each lookup, so the test below
                                ' sees only the result of this SeekNrDirekt.
                                objWertung.Proc_Status = 0
                                objWertung.SeekNrDirekt()
                                ' A judge without a record for the couple is marked "???", as in
                                ' the finale table.
                                If objWertung.Proc_Status = 1 Then
                                    strWert = "???"
                                ElseIf Tanz = 0 Then
                                    strWert = objWertung.Mark
                                    ' Only Tanz 0 adds to dblSumme, so the sum row shows the total
                                    ' of marks. A missing record adds nothing.
                                    dblSumme(iPaar) = dblSumme(iPaar) + objWertung.Mark
                                Else
                                    ' For a dance row the judge's Wertung value is shown in place
                                    ' of the mark.
                                    strWert = objWertung.Wertung
                                End If
                                Call DbKonToTbl(tbaExternat, strWert, "Paar_" & VB6.Format(iPaar - PaarVon + 1, "00"))
                            Next iPaar
                            ' One row is saved per judge and dance. Example: with 7 judges and 5
                            ' dances, the judge part of a group has 42 rows for xArt "".
                            Call DbXUpdate(tbaExternat)
                        Next Tanz
                End Select
            Next Zeile
        Next Gruppe

        ' A skating round adds its result table, which HTML_Wertungen reads from Tanz 99: the
        ' caption (-1), the dances (0), per couple its place in each dance, the sum after an empty
        ' column and its place, as in the summary's row 195, and the closing row (9999). Each
        ' couple placed by rule 10 or 11 gets a text line (Tanz 201).
        If Wertung.Auswertungsart = "S" And xArt = "" Then
            ' Both queries are parameterised like the delete. The second one orders the rule
            ' records by start number.
            qdProTanz = dbDRANOVAN.CreateQueryDef("", "SELECT * FROM Turnier_ErgebnisProTanz WHERE Nr = pNr AND Zeile = pZeile AND Runde = pRunde;")
            qdRegel = dbDRANOVAN.CreateQueryDef("", "SELECT * FROM Turnier_ErgebnisR10R11 WHERE Nr = pNr AND Zeile = pZeile AND Runde = pRunde ORDER BY Startnummer;")
            ' Both query definitions take the same three parameters, so one loop over the pair
            ' sets them.
            For Each qd In {qdProTanz, qdRegel}
                qd.Parameters("pNr").Value = xNr
                qd.Parameters("pZeile").Value = xZeile
                qd.Parameters("pRunde").Value = xRunde
            Next qd
            ' The recordsets are opened only after the parameters are set. FindFirst and MoveNext
            ' then work on these read-only copies.
            rsProTanz = qdProTanz.OpenRecordset(DAO.RecordsetTypeEnum.dbOpenSnapshot)
            rsRegel = qdRegel.OpenRecordset(DAO.RecordsetTypeEnum.dbOpenSnapshot)
            ' With 12 couples the loop runs 15 times. Couple rows are keyed by start number, so
            ' they sort between the dance row at 0 and the closing row at 9999 as long as the
            ' start numbers lie in that range.
            For iPaar = -1 To AnzPaare + 1
                tbaExternat.AddNew()
                Call DbKonToTbl(tbaExternat, xNr, "Nr")
                Call DbKonToTbl(tbaExternat, xZeile, "Zeile")
                Call DbKonToTbl(tbaExternat, xRunde, "Runde")
                Call DbKonToTbl(tbaExternat, 99, "Tanz")
                Select Case iPaar
                    Case -1
                        Call DbKonToTbl(tbaExternat, -1, "Wertungsrichter")
                        Call DbKonToTbl(tbaExternat, Sprache.lblText("summenplazierungen", Sprache_Renamed), "Tanz_Name")
                    Case 0
                        Call DbKonToTbl(tbaExternat, 0, "Wertungsrichter")
                        For Tanz = 1 To AnzTaenze
                            Call DbKonToTbl(tbaExternat, Taenze(Tanz).Abk, "Paar_" & VB6.Format(Tanz, "00"))
                        Next Tanz
                    Case AnzPaare + 1
                        Call DbKonToTbl(tbaExternat, 9999, "Wertungsrichter")
                    Case Else
                        Call DbKonToTbl(tbaExternat, Startnr(iPaar), "Wertungsrichter")
                        dblPlaetze = 0
                        For Tanz = 1 To AnzTaenze
                            ' FindFirst searches the snapshot for this couple and dance. The first
                            ' match supplies the placing.
                            rsProTanz.FindFirst("Startnummer = " & Startnr(iPaar) & " AND Tanz = " & Tanz)
                            If rsProTanz.NoMatch Then
                                strWert = "???"
                            Else
                                Call DbTblToKon(rsProTanz, strWert, "Plazierung")
                                ' CDbl needs a numeric Plazierung. Example: placings 1, 2 and 1 in
                                ' three dances give 4 in Paar_05, after the empty Paar_04.
                                dblPlaetze = dblPlaetze + CDbl(strWert)
                            End If
                            Call DbKonToTbl(tbaExternat, strWert, "Paar_" & VB6.Format(Tanz, "00"))
                        Next Tanz
                        Call DbKonToTbl(tbaExternat, dblPlaetze, "Paar_" & VB6.Format(AnzTaenze + 2, "00"))
                        objPaar.Nr = xNr
                        objPaar.Zeile = xZeile
                        objPaar.Paar = Startnr(iPaar)
                        objPaar.SeekNr()
                        ' The place comes from the couple's PlatzVon. Str adds a leading blank
                        ' that Trim removes, so place 2 becomes "2. " followed by the localized
                        ' word.
                        Call DbKonToTbl(tbaExternat, Trim(Str(objPaar.PlatzVon)) & ". " & Sprache.lblText("platz", Sprache_Renamed), "Feld_01")
                        Call DbKonToTbl(tbaExternat, objPaar.NamePaar, "Feld_02")
                End Select
                Call DbXUpdate(tbaExternat)
            Next iPaar
            ' The evaluation stores "***" for a rule not applied.
            Do While Not rsRegel.EOF
                ' iPaar is reused here to hold the start number, because the couple loop no longer
                ' needs it.
                Call DbTblToKon(rsRegel, iPaar, "Startnummer")
                Call DbTblToKon(rsRegel, strR10, "R10")
                ' The R10R11 column is read into strR11. Rule 11 wins when that column holds a
                ' value other than empty or ***; otherwise rule 10 is reported if R10 holds such a
                ' value.
                Call DbTblToKon(rsRegel, strR11, "R10R11")
                If strR11 <> "" And strR11 <> "***" Then
                    strWert = Sprache.lblText("skatingr11", Sprache_Renamed)
                ElseIf strR10 <> "" And strR10 <> "***" Then
                    strWert = Sprache.lblText("skatingr10", Sprache_Renamed)
                Else
                    strWert = ""
                End If
                If strWert <> "" Then
                    tbaExternat.AddNew()
                    Call DbKonToTbl(tbaExternat, xNr, "Nr")
                    Call DbKonToTbl(tbaExternat, xZeile, "Zeile")
                    Call DbKonToTbl(tbaExternat, xRunde, "Runde")
                    ' The text row is keyed by the start number under Tanz 201. Its Tanz_Name is
                    ' the start number, a colon and the localized rule text, for example "112: "
                    ' followed by it.
                    Call DbKonToTbl(tbaExternat, iPaar, "Wertungsrichter")
                    Call DbKonToTbl(tbaExternat, 201, "Tanz")
                    Call DbKonToTbl(tbaExternat, iPaar & ": " & strWert, "Tanz_Name")
                    Call DbXUpdate(tbaExternat)
                End If
                rsRegel.MoveNext()
            Loop
            ' The recordsets are closed before the query definitions they came from.
            Call DbXCloseRecordset(rsProTanz)
            Call DbXCloseRecordset(rsRegel)
            qdProTanz.Close()
            qdRegel.Close()
        End If
        ' The print table is closed on the normal path after all rows, including any result table,
        ' are written.
        Call DbXCloseRecordset(tbaExternat)
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
End Class
