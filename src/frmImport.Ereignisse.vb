Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

''' <summary>
''' The steps of frmImport: 1. file import through the field mapping of module Import, 2. mapping
''' (zuordnen), 3. start numbers, 4. Import_Teilnehmer into Turnier_Teilnehmer of tournament Nr,
''' 6. judges; the form's own load and close.
''' </summary>
Partial Friend Class frmImport
	Inherits System.Windows.Forms.Form

	Private Sub frmImport_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		FensterPosLesen(Me, Nothing, Nothing)
		' Steps 3 and 4 read the target tournament from txtNr, so the user can change it away from
		' Aktuell.Nr.
		txtNr.Text = CStr(Aktuell.Nr)
		cmdNeuAnlegen.Visible = False
		' The import kinds cmdTurnierImportieren_Click tells apart by ItemData.
		cboGartaFenImportArt.Items.Clear()
		cboGartaFenImportArt.Items.Add(New VB6.ListBoxItem("Turnierimport", 1))
		cboGartaFenImportArt.Items.Add(New VB6.ListBoxItem("neue Turniernummer", 2))
		cboGartaFenImportArt.Items.Add(New VB6.ListBoxItem("Vollständiger Programmimport", 3))
		cboGartaFenImportArt.SelectedIndex = 0
		' The interface (Interface_Stammdaten.Name) the file import of step 1 reads by.
		ImportDB = "ÖTSV-Nennungen"
	End Sub

	Private Sub frmImport_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		FensterPosSchreiben(Me, Nothing)
	End Sub

	''' <summary>
	''' Handles both a double-click on txtDateiname and a click on txtPfad. The path box receives
	''' the folder of the chosen file.
	''' </summary>
	Private Sub txtDateiname_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles txtDateiname.DoubleClick, txtPfad.Click
		cdDateinameOpen.Filter = "Alle Dateien (*.*)|*.*|Comma Delimited(*.CSV)|*.CSV"
		' FilterIndex starts at 1, so 1 selects "Alle Dateien"; the schedule picker below uses 2,
		' the CSV filter.
		cdDateinameOpen.FilterIndex = 1
		cdDateinameOpen.FileName = txtDateiname.Text
		cdDateinameOpen.ShowDialog()
		txtDateiname.Text = cdDateinameOpen.FileName
		txtPfad.Text = ExtractPfad(cdDateinameOpen.FileName)
	End Sub

	Private Sub txtWRImportierenDateiname_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles txtWRImportierenDateiname.DoubleClick
		' Double-clicking the name box acts like the button next to it.
		cmdWRImportierenDateiname.PerformClick()
	End Sub

	Private Sub txtAblaufImportierenDateiname_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles txtAblaufImportierenDateiname.DoubleClick
		cdDateinameOpen.Filter = "Alle Dateien (*.*)|*.*|Comma Delimited(*.CSV)|*.CSV"
		cdDateinameOpen.FilterIndex = 2
		cdDateinameOpen.FileName = txtAblaufImportierenDateiname.Text
		cdDateinameOpen.ShowDialog()
		txtAblaufImportierenDateiname.Text = cdDateinameOpen.FileName
	End Sub

	''' <summary>
	''' The older schedule import: the same file layout as the AOC import, the block named B (left,
	''' from column 1) or E (right, 17 columns further) in txtAblaufimportOffset.
	''' </summary>
	Private Sub cmdAblaufImportierenDatei_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAblaufImportierenDatei.Click, cmdAblaufImportieren.Click
		' Translates the block letter into the area letter the AOC import works with; any other
		' input leaves the area empty. The file name is then copied over and the AOC button is
		' clicked, so the import itself runs there.
		Select Case UCase(Trim(txtAblaufimportOffset.Text))
			Case "B"
				txtAblaufImportierenAOCFlaeche.Text = "E"
			Case "E"
				txtAblaufImportierenAOCFlaeche.Text = "W"
			Case Else
				txtAblaufImportierenAOCFlaeche.Text = ""
		End Select
		txtAblaufImportierenAOC.Text = txtAblaufImportierenDateiname.Text
		cmdAblaufImportierenAOC.PerformClick()
	End Sub

	Private Sub grdQuelle_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grdQuelle.ClickEvent
		' Setting Col first makes Text read column 0 of the current row, which holds the name.
		grdQuelle.Col = 0
		stbMeldung.Text = grdQuelle.Text
	End Sub

	Private Sub grdZiel_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grdZiel.ClickEvent
		grdZiel.Col = 0
		' Shows the pending mapping as source --> target; the grdQuelle text comes from whichever
		' column was last selected there.
		stbMeldung.Text = grdQuelle.Text & " --> " & grdZiel.Text
	End Sub

	Private Sub grdQuelle_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grdQuelle.DblClick
		cmdZuordnen.PerformClick()
	End Sub

	''' <summary>
	''' Step 2: gives the rows of the name chosen in grdQuelle the number in the hidden column of
	''' the row chosen in grdZiel, for the mapping on screen (hZuordnung), and takes the name off
	''' the list.
	''' </summary>
	Private Sub cmdZuordnen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdZuordnen.Click
		Dim qdZuordnen As Object
		Dim sQuelle, sZiel, strText As String
		Dim i As Integer

		' The source name is read from column 0 and the target number from hidden column 1.
		' grdZiel is then reset to column 0, so the final status text shows the visible name. If
		' either value is blank, nothing is changed.
		grdQuelle.Col = 0
		sQuelle = grdQuelle.Text
		grdZiel.Col = 1
		sZiel = grdZiel.Text
		grdZiel.Col = 0
		If Trim(sQuelle) = "" Or Trim(sZiel) = "" Then Exit Sub

		' hZuordnung chooses which column receives the number and which source text selects the
		' rows; any other mode leaves without a change.
		Select Case hZuordnung
			Case "KLASSEN"
				qdZuordnen = dbDRANOVAN.CreateQueryDef("", "UPDATE Import_Teilnehmer SET Startklasse_Nr = pZiel WHERE Startklasse = pQuelle;")
			Case "KLUBS"
				qdZuordnen = dbDRANOVAN.CreateQueryDef("", "UPDATE Import_Teilnehmer SET Klub_Nr = pZiel WHERE Klub_Name = pQuelle;")
			Case "BUNDESLAENDER"
				qdZuordnen = dbDRANOVAN.CreateQueryDef("", "UPDATE Import_Teilnehmer SET Bundesland_Nr = pZiel WHERE Bundesland_Abk = pQuelle;")
			Case "PAARSCHLUESSEL"
				' grdQuelle shows "Zuname, Vorname (Klub)"; the key goes to the person of that name
				' who has none yet.
				qdZuordnen = dbDRANOVAN.CreateQueryDef("", "UPDATE Einzelperson SET GARTAFENNr = pZiel WHERE Zuname = pZuname AND Vorname = pVorname AND (GARTAFENNr = 0 OR GARTAFENNr IS NULL);")
				' Field 1 becomes the surname. From field 2, the part before "(" becomes the first
				' name, so the club in brackets is dropped.
				qdZuordnen.Parameters("pZuname").Value = Trim(ExtractFldFromStr(sQuelle, 1, "C"))
				qdZuordnen.Parameters("pVorname").Value = Trim(ExtractFldFromStr(ExtractFldFromStr(sQuelle, 2, "C"), 1, "("))
			Case Else
				Exit Sub
		End Select
		' Val makes a non-numeric target 0.
		qdZuordnen.Parameters("pZiel").Value = CInt(Val(sZiel))
		' The PAARSCHLUESSEL query has no pQuelle; its name parameters were set above.
		If hZuordnung <> "PAARSCHLUESSEL" Then qdZuordnen.Parameters("pQuelle").Value = sQuelle
		qdZuordnen.Execute()
		qdZuordnen.Close()
		stbMeldung.Text = sQuelle & " --> " & grdZiel.Text

		' The mapped name leaves the list, as with "neu anlegen".
		For i = grdQuelle.Row + 1 To grdQuelle.Rows - 1
			grdQuelle.Row = i
			strText = grdQuelle.Text
			grdQuelle.Row = i - 1
			grdQuelle.Text = strText
		Next i
		If grdQuelle.Rows > 1 Then
			grdQuelle.Rows = grdQuelle.Rows - 1
		Else
			grdQuelle.Text = ""
		End If
	End Sub

	''' <summary>
	''' Step 3: entries without a start number get the next numbers of the tournament Nr, after the
	''' highest one in Import_Teilnehmer and Turnier_Teilnehmer, by class and name.
	''' </summary>
	Private Sub cmdStartnummernVergeben_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStartnummernVergeben.Click
		Dim qd As Object
		Dim rsImport As DAO.Recordset
		Dim nStartnummer, nMax, nAnz As Integer

		' New numbers start after the larger of the highest Paar already in tournament Nr and the
		' highest Startnummer in Import_Teilnehmer, so they clash with neither. Example: Paar max
		' 120 and Startnummer max 95 give 121, 122, and so on.
		qd = dbDRANOVAN.CreateQueryDef("", "SELECT MAX(Paar) AS MaxPaar FROM Turnier_Teilnehmer WHERE Nr = pNr;")
		qd.Parameters("pNr").Value = CInt(Val(txtNr.Text))
		rsImport = qd.OpenRecordset(DAO.RecordsetTypeEnum.dbOpenSnapshot)
		DbTblToKon(rsImport, nMax, "MaxPaar")
		DbXCloseRecordset(rsImport)
		qd.Close()
		rsImport = DbXOpenRecordset(dbDRANOVAN, "SELECT MAX(Startnummer) AS MaxNr FROM Import_Teilnehmer;", DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
		DbTblToKon(rsImport, nStartnummer, "MaxNr")
		DbXCloseRecordset(rsImport)
		If nStartnummer > nMax Then nMax = nStartnummer

		' Sorting by class and then by the man's name gives each class a consecutive block of
		' numbers.
		rsImport = DbXOpenRecordset(dbDRANOVAN, "SELECT Nr FROM Import_Teilnehmer WHERE Startnummer = 0 OR Startnummer IS NULL ORDER BY Startklasse_Nr, Herr_Zuname, Herr_Vorname;", DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
		qd = dbDRANOVAN.CreateQueryDef("", "UPDATE Import_Teilnehmer SET Startnummer = pStartnummer WHERE Nr = pNr;")
		nAnz = 0
		Do Until rsImport.EOF
			nMax = nMax + 1
			nAnz = nAnz + 1
			' nStartnummer is reused here to hold the row key Nr, not a start number.
			DbTblToKon(rsImport, nStartnummer, "Nr")
			qd.Parameters("pStartnummer").Value = nMax
			qd.Parameters("pNr").Value = nStartnummer
			qd.Execute()
			rsImport.MoveNext()
		Loop
		DbXCloseRecordset(rsImport)
		qd.Close()
		stbMeldung.Text = nAnz & " Startnummern vergeben"
	End Sub

	''' <summary>
	''' Step 4: each Import_Teilnehmer row with a class becomes a couple of tournament Nr (Zeile =
	''' Startklasse_Nr, Paar = Startnummer); a dancer not yet in Einzelperson is added.
	''' </summary>
	Private Sub cmdStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStart.Click
		Dim rsImport As DAO.Recordset
		Dim TN As cTurnierteilnehmer
		Dim nNr, nZeile, nPaar, nKlub, nBundesland, nAnz, nOhneKlasse As Integer
		Dim bWert As Boolean
		Dim dWert As Double
		Dim sWert As String

		nNr = CInt(Val(txtNr.Text))
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		' Every Import_Teilnehmer row is read, not only the rows of one class.
		rsImport = DbXOpenRecordset(dbDRANOVAN, "SELECT * FROM Import_Teilnehmer ORDER BY Startklasse_Nr, Startnummer;", DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
		Do Until rsImport.EOF
			DbTblToKon(rsImport, nZeile, "Startklasse_Nr")
			DbTblToKon(rsImport, nPaar, "Startnummer")
			' Rows lacking a class or start number are counted, not imported; the message then
			' points to steps 2 and 3.
			If nZeile <= 0 Or nPaar <= 0 Then
				nOhneKlasse = nOhneKlasse + 1
			Else
				DbTblToKon(rsImport, nKlub, "Klub_Nr")
				DbTblToKon(rsImport, nBundesland, "Bundesland_Nr")
				TN = New cTurnierteilnehmer
				TN.Nr = nNr
				TN.Zeile = nZeile
				TN.Paar = nPaar
				TN.KlubNr = nKlub
				TN.BundeslandNr = nBundesland
				' ImportPerson returns -1 when the surname is missing, so an entry with one dancer
				' gets -1 for the other.
				TN.HerrNr = ImportPerson(rsImport, "Herr", "M", nKlub, nBundesland)
				TN.DameNr = ImportPerson(rsImport, "Dame", "W", nKlub, nBundesland)
				DbTblToKon(rsImport, bWert, "eingecheckt")
				TN.CheckedIn = bWert
				DbTblToKon(rsImport, bWert, "nenngeld_bezahlt")
				TN.NenngeldBezahltImport = bWert
				DbTblToKon(rsImport, dWert, "nenngeld_betrag")
				TN.NenngeldBetragImport = dWert
				' The imported fee is stored both as the import value and as the fee itself.
				TN.NenngeldBetrag = dWert
				DbTblToKon(rsImport, sWert, "fremdkey_nennungsdb")
				TN.FremdkeyNennungsDB = sWert
				TN.Save()
				nAnz = nAnz + 1
			End If
			rsImport.MoveNext()
		Loop
		DbXCloseRecordset(rsImport)
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		stbMeldung.Text = nAnz & " Paare in Turnier " & nNr & " importiert"
		If nOhneKlasse > 0 Then stbMeldung.Text = stbMeldung.Text & ", " & nOhneKlasse & " ohne Klasse/Startnummer (-> 2. und 3.)"
	End Sub

	''' <summary>
	''' The Einzelperson Nr of the man or lady (xPrefix "Herr"/"Dame") of the import row: found by
	''' name and sex, else added. Names are capitalised unless chkGrossKleinNo is ticked. -1 without
	''' a surname.
	''' </summary>
	Private Function ImportPerson(ByVal rsImport As DAO.Recordset, ByVal xPrefix As String, ByVal xGeschlecht As String, ByVal xKlub As Integer, ByVal xBundesland As Integer) As Integer
		Dim EP As New cEinzelperson
		Dim sZuname, sVorname, sGebDatum, sMIN As String

		DbTblToKon(rsImport, sZuname, xPrefix & "_Zuname")
		DbTblToKon(rsImport, sVorname, xPrefix & "_Vorname")
		DbTblToKon(rsImport, sGebDatum, xPrefix & "_GebDatum")
		DbTblToKon(rsImport, sMIN, xPrefix & "_wdsf_min")
		sZuname = Trim(sZuname)
		sVorname = Trim(sVorname)
		' Returns -1 before any lookup when there is no surname.
		If sZuname = "" Then Return -1
		' Case is converted before the search, so the lookup and a new record use the same
		' spelling.
		If chkGrossKleinNo.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			sZuname = StrConvToUpperLowerCase(sZuname)
			sVorname = StrConvToUpperLowerCase(sVorname)
		End If

		EP.Zuname = sZuname
		EP.Vorname = sVorname
		EP.Geschlecht = xGeschlecht
		EP.SeekZunameVornameGeschlecht()
		' Proc_Status 0 means found. The existing Nr is returned and club, birth date and MIN are
		' not updated.
		If EP.Proc_Status = 0 Then Return EP.Nr

		' A new person is saved with Nr -1, and the caller gets EP.Nr as it stands after Save.
		EP.Nr = -1
		EP.Zuname = sZuname
		EP.Vorname = sVorname
		EP.Geschlecht = xGeschlecht
		EP.Status = ""
		EP.KlubNr = xKlub
		EP.BundeslandNr = xBundesland
		EP.NationNr = -1
		EP.tanztmitNr = -1
		EP.GebDatum = sGebDatum
		EP.WDSFMIN = sMIN
		EP.Save()
		Return EP.Nr
	End Function

	''' <summary>
	''' Step 1: reads the file txtDateiname record by record into the target table of the interface
	''' ImportDB, each field as its Interface_Feld row says (module Import, typeIF_Feld).
	''' </summary>
	Private Sub cmdDateiImportieren_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDateiImportieren.Click
		Dim qd As Object
		Dim rsIF, rsZiel, rsNorm As DAO.Recordset
		Dim IF_Feld() As typeIF_Feld
		Dim nFelder, nType, i, nAnz As Integer
		Dim sRecord, sWert, sText As String
		Dim bBeginn As Boolean

		stbMeldung.Text = ""
		If Not Copy.FileExists(txtDateiname.Text) Then
			MsgBox("Die Datei " & txtDateiname.Text & " konnte nicht gefunden werden!")
			Exit Sub
		End If

		' Loads the field definitions of interface ImportDB in Zeile order into IF_Feld. The same
		' interface row joins every field, so nType holds that interface's Type.
		qd = dbDRANOVAN.CreateQueryDef("", "SELECT Interface_Stammdaten.Type, Interface_Feld.* FROM Interface_Stammdaten INNER JOIN Interface_Feld ON Interface_Stammdaten.Nr = Interface_Feld.Nr WHERE Interface_Stammdaten.Name = pName ORDER BY Interface_Feld.Zeile;")
		qd.Parameters("pName").Value = ImportDB
		rsIF = qd.OpenRecordset(DAO.RecordsetTypeEnum.dbOpenSnapshot)
		nFelder = 0
		ReDim IF_Feld(0)
		Do Until rsIF.EOF
			' ReDim Preserve grows the array by one per definition while keeping earlier entries.
			ReDim Preserve IF_Feld(nFelder)
			DbTblToKon(rsIF, nType, "Type")
			With IF_Feld(nFelder)
				DbTblToKon(rsIF, sText, "Quell_Feld") : .Quell_Feld = sText
				DbTblToKon(rsIF, .Quell_Start, "Quell_Start")
				DbTblToKon(rsIF, .Quell_Laenge, "Quell_Laenge")
				DbTblToKon(rsIF, sText, "Quell_Inhalt") : .Quell_Inhalt = sText
				DbTblToKon(rsIF, sText, "Ziel_Tabelle") : .Ziel_Tabelle = sText
				DbTblToKon(rsIF, sText, "Ziel_Feld") : .Ziel_Feld = sText
				DbTblToKon(rsIF, sText, "Normalisieren") : .Normalisieren = sText
				DbTblToKon(rsIF, sText, "Norm_Tabelle") : .Norm_Tabelle = sText
				DbTblToKon(rsIF, sText, "Norm_Feld") : .Norm_Feld = sText
				DbTblToKon(rsIF, sText, "Norm_Key") : .Norm_Key = sText
				DbTblToKon(rsIF, sText, "Beginn_Bedingung") : .Beginn_Bedingung = sText
				DbTblToKon(rsIF, sText, "Ende_Bedingung") : .Ende_Bedingung = sText
			End With
			nFelder = nFelder + 1
			rsIF.MoveNext()
		Loop
		DbXCloseRecordset(rsIF)
		qd.Close()
		If nFelder = 0 Then
			MsgBox("Keine Felder für die Schnittstelle " & ImportDB & " (Interface_Feld)!")
			Exit Sub
		End If

		' Target table and begin/end conditions come from the first definition only, so all fields
		' go into that one table.
		rsZiel = DbXOpenRecordset(dbDRANOVAN, Trim(CStr(IF_Feld(0).Ziel_Tabelle)), DAO.RecordsetTypeEnum.dbOpenTable, Me, Nothing, 0, Nothing)
		ImportDatei = SeqFileOpen(txtDateiname.Text, "INPUT", "READ")
		ImportEnde = False
		' Without a begin condition the records are read from the first one on.
		bBeginn = (Trim(CStr(IF_Feld(0).Beginn_Bedingung)) = "")
		nAnz = 0
		' ImportDatei and ImportEnde are not locals; the loop stops at end of file or once the end
		' condition has been met.
		Do Until EOF(ImportDatei) Or ImportEnde
			sRecord = SeqFileNextRecord(ImportDatei, "")
			' Neither the line that meets the begin condition nor the line that meets the end
			' condition is imported; blank lines are skipped too.
			If Not bBeginn Then
				bBeginn = (InStr(sRecord, Trim(CStr(IF_Feld(0).Beginn_Bedingung))) > 0)
			ElseIf Trim(CStr(IF_Feld(0).Ende_Bedingung)) <> "" And InStr(sRecord, Trim(CStr(IF_Feld(0).Ende_Bedingung))) > 0 Then
				ImportEnde = True
			ElseIf Trim(sRecord) <> "" Then
				DbXAddNew(rsZiel)
				For i = 0 To nFelder - 1
					With IF_Feld(i)
						' A fixed Quell_Inhalt replaces anything read from the file.
						If Trim(CStr(.Quell_Inhalt)) <> "" Then
							sWert = Trim(CStr(.Quell_Inhalt))
						ElseIf nType = 1 Then
							' type 1: fixed columns; otherwise fields separated by ';'
							sWert = Trim(Mid(sRecord, .Quell_Start, .Quell_Laenge))
						Else
							sWert = Trim(ExtractFldFromStr(sRecord, .Quell_Start, "T"))
							' The marker "\\\" counts as an empty field.
							If sWert = "\\\" Then sWert = ""
						End If
						' With Normalisieren "J", the value is replaced by Norm_Key from the row
						' of Norm_Tabelle whose Norm_Feld equals it. With no match, the original
						' text is kept.
						If UCase(CStr(.Normalisieren)) = "J" And sWert <> "" Then
							qd = dbDRANOVAN.CreateQueryDef("", "SELECT " & Trim(CStr(.Norm_Key)) & " AS NormKey FROM " & Trim(CStr(.Norm_Tabelle)) & " WHERE " & Trim(CStr(.Norm_Feld)) & " = pWert;")
							qd.Parameters("pWert").Value = sWert
							rsNorm = qd.OpenRecordset(DAO.RecordsetTypeEnum.dbOpenSnapshot)
							If rsNorm.RecordCount > 0 Then DbTblToKon(rsNorm, sWert, "NormKey")
							DbXCloseRecordset(rsNorm)
							qd.Close()
						End If
						' Empty values are not written, so the column keeps whatever the new
						' record already holds.
						If sWert <> "" Then DbKonToTbl(rsZiel, sWert, Trim(CStr(.Ziel_Feld)))
					End With
				Next i
				DbXUpdate(rsZiel)
				nAnz = nAnz + 1
			End If
		Loop
		SeqFileClose(ImportDatei)
		DbXCloseRecordset(rsZiel)
		stbMeldung.Text = nAnz & " Datensätze aus " & txtDateiname.Text & " importiert -> mit (2) verarbeiten -> mit (4) importieren"
	End Sub

	''' <summary>
	''' Step 6: judges of the current tournament from a file "Buchstabe;Zuname;Vorname[;Fläche]",
	''' each as Turnier_Wertungsrichter (Zeile 0) of the Einzelperson of that name.
	''' </summary>
	Private Sub cmdWRImportieren_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdWRImportieren.Click
		Dim iFile As Short
		Dim sRecord, sBuchstabe, sZuname, sVorname As String
		Dim nFlaeche, nAnz As Integer
		Dim EP As cEinzelperson
		Dim qd As Object

		stbMeldung.Text = ""
		If Not Copy.FileExists(txtWRImportierenDateiname.Text) Then
			MsgBox("Die Datei " & txtWRImportierenDateiname.Text & " konnte nicht gefunden werden!")
			Exit Sub
		End If
		' One delete query is prepared once and reused with new parameters for each judge.
		qd = dbDRANOVAN.CreateQueryDef("", "DELETE FROM Turnier_Wertungsrichter WHERE Nr = pNr AND Zeile = 0 AND Flaeche = pFlaeche AND Buchstabe = pBuchstabe;")
		iFile = SeqFileOpen(txtWRImportierenDateiname.Text, "INPUT", "READ")
		Do Until EOF(iFile)
			sRecord = SeqFileNextRecord(iFile, "")
			sBuchstabe = UCase(Trim(ExtractFldFromStr(sRecord, 1, "T")))
			sZuname = Trim(ExtractFldFromStr(sRecord, 2, "T"))
			sVorname = Trim(ExtractFldFromStr(sRecord, 3, "T"))
			nFlaeche = Val(ExtractFldFromStr(sRecord, 4, "T"))
			' A missing or zero area field means area 1.
			If nFlaeche = 0 Then nFlaeche = 1
			' Header and blank lines have no single letter in field 1.
			If Len(sBuchstabe) = 1 And sBuchstabe >= "A" And sBuchstabe <= "Z" And sZuname <> "\\\" Then
				EP = New cEinzelperson
				EP.Zuname = sZuname
				EP.Vorname = If(sVorname = "\\\", "", sVorname)
				' The search is by name only, without sex. A person not found is added with -1 for
				' club, state, nation and partner.
				EP.SeekZunameVorname()
				If EP.Proc_Status <> 0 Then
					EP.Nr = -1
					EP.Zuname = sZuname
					EP.Vorname = If(sVorname = "\\\", "", sVorname)
					EP.Geschlecht = ""
					EP.Status = ""
					EP.KlubNr = -1
					EP.BundeslandNr = -1
					EP.NationNr = -1
					EP.tanztmitNr = -1
					EP.Save()
				End If
				qd.Parameters("pNr").Value = Aktuell.Nr
				qd.Parameters("pFlaeche").Value = nFlaeche
				' The letter becomes a number: A gives 1, C gives 3.
				qd.Parameters("pBuchstabe").Value = Asc(sBuchstabe) - Asc("A") + 1
				' A judge already at this letter and area is deleted first, so importing the same
				' file again replaces the entry instead of doubling it.
				qd.Execute()
				WertungsrichterAnlegen(Aktuell.Nr, nFlaeche, Asc(sBuchstabe) - Asc("A") + 1, EP.Nr)
				nAnz = nAnz + 1
			End If
		Loop
		SeqFileClose(iFile)
		qd.Close()
		stbMeldung.Text = nAnz & " Wertungsrichter importiert"
	End Sub

	''' <summary>
	''' Adds one judge row with Zeile 0 and Art 'WR'; the Name column receives the person's
	''' Einzelperson Nr.
	''' </summary>
	Private Sub WertungsrichterAnlegen(ByVal xNr As Integer, ByVal xFlaeche As Integer, ByVal xBuchstabe As Integer, ByVal xPersonNr As Integer)
		Dim qd As Object
		qd = dbDRANOVAN.CreateQueryDef("", "INSERT INTO Turnier_Wertungsrichter (Nr, Zeile, Flaeche, Buchstabe, Name, Art) VALUES (pNr, 0, pFlaeche, pBuchstabe, pName, 'WR');")
		qd.Parameters("pNr").Value = xNr
		qd.Parameters("pFlaeche").Value = xFlaeche
		qd.Parameters("pBuchstabe").Value = xBuchstabe
		qd.Parameters("pName").Value = xPersonNr
		qd.Execute()
		qd.Close()
	End Sub

End Class
