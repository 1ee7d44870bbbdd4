Option Strict Off
Option Explicit On

Imports DAO
Imports Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmImport
	Inherits System.Windows.Forms.Form
	
	Private Sub cmdImportNennungsDB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImportNennungsDB.Click
		
		Dim dbNennung As DAO.Database
		Dim rsNennung1, rsNennung2, rsNennung3, rsNennung4 As DAO.Recordset
		Dim hSQL As String
		Dim i As Integer
		Dim iErg As Integer
		Dim nTurnierNummer, nTeilnehmerNummer, nOffset As Integer
		Dim nStartnummer As Integer
		Dim nStartklasse As Integer
		Dim sPaar_ID As String
		Dim iEingecheckt As Integer
		Dim nZahlungen_Neu As Integer
		Dim nZahlungen_Betrag As Double
		Dim sSterne As String
		Dim nDRANOVANNrOrig As Long
		Dim nDRANOVANZeileOrig As Long
		Dim sHerr_WDSF_MIN, sDame_WDSF_MIN As String
		Dim sHNachname, sHVorname, sDNachname, sDVorname As String
		Dim sGebDatH, sGebDatD, sNation, sNationStart, sNationPartner, sKlub, sKlubPartner As String
		Dim nLand, nLand_Partner As Integer
		Dim hFremdkey01 As String
		Dim hNrTNMAX As Integer
		
		' The offset returned here is added to whichever tournament number is searched in the
		' entry database. For example, with Aktuell.Nr 12 and an offset of 1000, the query matches
		' DRANOVANNr 1012.
		nOffset = PrivIniLesen("OffsetNennungsDb", "0", "")
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		stbMeldung.Text = ""
		' Running number that replaces a Startnummer of 1001 in the loop below. The first such
		' pair gets 2001, the next 2002, and so on.
		nTeilnehmerNummer = 2001
		
		
		' Counts the participants already stored for the current tournament. The count is read
		' into nLand, which is reused here only as a counter before it later holds looked-up
		' numbers.
		hSQL = "SELECT count(Zeile) AS AnzPaare FROM Turnier_Teilnehmer WHERE Nr = " & Aktuell.Nr & ";"
		rsNennung1 = DbXOpenRecordset(dbDRANOVAN, hSQL, RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
		DbTblToKon(rsNennung1, nLand, "AnzPaare")
		
		
		DbXCloseRecordset(rsNennung1)
		' When participants already exist, DoMsg asks the user. A reply of 7 aborts the import and
		' restores the cursor before leaving.
		If nLand > 0 Then
			'Fragen, ob diese Paare neu angelegt werden sollen
			iErg = DoMsg(31078, nLand, Nothing)
			If iErg = 7 Then
				DoMsg(31079, "Daten importieren", Nothing)
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
				Exit Sub
			End If
		End If
		
		' The staging table is emptied on every run, so Import_Teilnehmer holds only the pairs
		' loaded by this click.
		hSQL = "DELETE * FROM Import_Teilnehmer;"
		iErg = DbXExecute(dbDRANOVAN, hSQL, 0, 0, Nothing)
		
		rsNennung2 = DbXOpenRecordset(dbDRANOVAN, "Import_Teilnehmer", RecordsetTypeEnum.dbOpenTable, Me, Nothing, 0, Nothing)
		' The entry database is opened through the ODBC DSN Nennungen_MySQL with the read-only
		' flag set. It is only read here, and is closed after the loop.
		dbNennung = DAODBEngine_definst.OpenDatabase("Nennungen_MySQL", DriverPromptEnum.dbDriverCompleteRequired, True, "ODBC;DATABASE=nennungen;UID=<db-user>;PWD=<db-password>;DSN=Nennungen_MySQL")
		
		' A number typed in txtDRANOVANNrOrig selects tournaments by DRANOVANNrOrig plus offset. Otherwise
		' the current tournament's number plus offset is matched against DRANOVANNr.
		If Val(txtDRANOVANNrOrig.Text) <> 0 Then
			'Import nach Originalnummer (bzw. Name) des Turniers in DRANOVAN
			nTurnierNummer = Val(txtDRANOVANNrOrig.Text) + nOffset
			' The LEFT JOINs keep every entry row even when its tournament, pair or club is
			' missing, in which case those columns come back null. The ORDER BY fixes the sequence
			' in which staging rows are numbered.
			hSQL = "SELECT PT.Startnummer, T_Turniere.TurnierNr, PT.Paar_ID, PT.eingecheckt, PT.nenngeld_bezahlt, PT.nenngeld_betrag, PT.Sterne," _
				& " T_Paar.klub, T_Paar.klub_partner2, T_Paar.Nation, T_Paar.nation_start, T_Paar.nation_start_partner2," _
				& " klubs.bundesland, T_Paar.HNachname, T_Paar.HVorname, T_Paar.DNachname, T_Paar.DVorname, T_Paar.GebDatH, T_Paar.GebDatD, T_Paar.idsf_min_herr, T_Paar.idsf_min_dame," _
				& " klubs.fremdkey01," _
				& " T_Turniere.DRANOVANNrOrig, T_Turniere.DRANOVANZeileOrig" _
				& " FROM ((T_Paar_Turnier PT LEFT JOIN T_Turniere ON PT.Turniername = T_Turniere.Turnier) LEFT JOIN T_Paar ON PT.Paar_ID = T_Paar.Paar_ID) LEFT JOIN klubs ON T_Paar.klub = klubs.name" _
				& " WHERE (((T_Turniere.DRANOVANNrOrig)= " & Val(txtDRANOVANNrOrig.Text) + nOffset & "))" _
				& " ORDER BY PT.Turniername, T_Turniere.StartDat, T_Turniere.StartZeit, PT.Startnummer, T_Paar.HNachname;"
			
		Else
			'Import nach DRANOVAN-Nummer des Turniers in DRANOVAN
			nTurnierNummer = Aktuell.Nr + nOffset
			hSQL = "SELECT PT.Startnummer, T_Turniere.TurnierNr, PT.Paar_ID, PT.eingecheckt, PT.nenngeld_bezahlt, PT.nenngeld_betrag, PT.Sterne," _
				& " T_Paar.klub, T_Paar.klub_partner2, T_Paar.Nation, T_Paar.nation_start, T_Paar.nation_start_partner2," _
				& " klubs.bundesland, T_Paar.HNachname, T_Paar.HVorname, T_Paar.DNachname, T_Paar.DVorname, T_Paar.GebDatH, T_Paar.GebDatD, T_Paar.idsf_min_herr, T_Paar.idsf_min_dame," _
				& " klubs.fremdkey01," _
				& " T_Turniere.DRANOVANNrOrig, T_Turniere.DRANOVANZeileOrig" _
				& " FROM ((T_Paar_Turnier PT LEFT JOIN T_Turniere ON PT.Turniername = T_Turniere.Turnier) LEFT JOIN T_Paar ON PT.Paar_ID = T_Paar.Paar_ID) LEFT JOIN klubs ON T_Paar.klub = klubs.name" _
				& " WHERE (((T_Turniere.DRANOVANNr)= " & nTurnierNummer & "))" _
				& " ORDER BY PT.Turniername, T_Turniere.StartDat, T_Turniere.StartZeit, PT.Startnummer, T_Paar.HNachname;"
			
		End If
		
		' Source rows come from the entry database. Every lookup inside the loop runs against
		' dbDRANOVAN instead.
		rsNennung1 = DbXOpenRecordset(dbNennung, hSQL, RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
		
		i = 0
		Do Until rsNennung1.EOF
			i = i + 1
			' A new staging row is opened here. It is filled field by field and committed only by
			' DbXUpdate at the end of the iteration.
			DbXAddNew(rsNennung2)
			'Nummer bestimmen (Achtung: bei sehr großen Zahlen, Z.B. 9999999 zu Problemen mit dem Layout kommen ...
			hSQL = "SELECT MAX(Nr) + 1 AS NRMAX FROM Import_Teilnehmer;"
			rsNennung3 = DbXOpenRecordset(dbDRANOVAN, hSQL, RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, Nothing, 0, Nothing)
			If rsNennung3.RecordCount > 0 Then
				DbTblToKon(rsNennung3, hNrTNMAX, "NRMAX")
			Else
				hNrTNMAX = 9999
			End If
			DbKonToTbl(rsNennung2, hNrTNMAX, "Nr")
			
			DbXCloseRecordset(rsNennung3)
			
			hNrTNMAX = hNrTNMAX + 1
			
			
			DbTblToKon(rsNennung1, sHNachname, "HNachname")
			DbTblToKon(rsNennung1, sHVorname, "HVorname")
			DbTblToKon(rsNennung1, sGebDatH, "GebDatH")
			DbTblToKon(rsNennung1, sDNachname, "DNachname")
			DbTblToKon(rsNennung1, sDVorname, "DVorname")
			DbTblToKon(rsNennung1, sGebDatD, "GebDatD")
			DbTblToKon(rsNennung1, sNation, "Nation")
			DbTblToKon(rsNennung1, sNationStart, "nation_start")
			DbTblToKon(rsNennung1, sNationPartner, "nation_start_partner2")
			DbTblToKon(rsNennung1, sKlub, "klub")
			DbTblToKon(rsNennung1, sKlubPartner, "klub_partner2")
			
			DbTblToKon(rsNennung1, nStartnummer, "Startnummer")
			
			' A Startnummer of 1001 is not kept as is: it is replaced by the next running number
			' from nTeilnehmerNummer. Every other start number passes through unchanged.
			If nStartnummer = 1001 Then
				
				nStartnummer = nTeilnehmerNummer
				nTeilnehmerNummer = nTeilnehmerNummer + 1
				
			End If
			
			
			DbTblToKon(rsNennung1, nStartklasse, "TurnierNr")
			DbTblToKon(rsNennung1, hFremdkey01, "fremdkey01")
			DbTblToKon(rsNennung1, sPaar_ID, "Paar_ID")
			
			DbTblToKon(rsNennung1, iEingecheckt, "eingecheckt")
			DbTblToKon(rsNennung1, nZahlungen_Neu, "nenngeld_bezahlt")
			DbTblToKon(rsNennung1, nZahlungen_Betrag, "nenngeld_betrag")
			DbTblToKon(rsNennung1, sSterne, "Sterne")
			DbTblToKon(rsNennung1, nDRANOVANNrOrig, "DRANOVANNrOrig")
			DbTblToKon(rsNennung1, nDRANOVANZeileOrig, "DRANOVANZeileOrig")
			DbTblToKon(rsNennung1, sHerr_WDSF_MIN, "idsf_min_herr")
			DbTblToKon(rsNennung1, sDame_WDSF_MIN, "idsf_min_dame")
			
			
			' A partner from a different club is joined into one name. For example, "TSC A" and
			' "TSC B" become "TSC A - TSC B". An equal or empty partner club leaves sKlub
			' unchanged.
			If Trim(sKlubPartner) <> "" Then
				
				If Trim(sKlub) <> Trim(sKlubPartner) Then
					
					sKlub = Trim(sKlub) & " - " & Trim(sKlubPartner)
					
				End If
				
			End If
			
			
			' Nations are combined the same way as clubs, for example "GER" and "AUT" become "GER
			' - AUT".
			If Trim(sNationPartner) <> "" Then
				
				If Trim(sNationStart) <> Trim(sNationPartner) Then
					
					sNationStart = Trim(sNationStart) & " - " & Trim(sNationPartner)
					
				End If
				
			End If
			
			' The club is resolved to a Person Nr. When fremdkey01 is set, the match is on Code_6
			' using its numeric value; otherwise it is on Zuname equal to the possibly combined
			' club name, with quotes doubled. The result stays 0 when nothing matches.
			nLand = 0
			If hFremdkey01 <> "" Then
				hSQL = "SELECT Nr FROM Person WHERE Code_6 = " & Val(hFremdkey01) & ";"
				rsNennung4 = DbXOpenRecordset(dbDRANOVAN, hSQL, RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, Nothing, 0, Nothing)
				If rsNennung4.RecordCount > 0 Then
					DbTblToKon(rsNennung4, nLand, "Nr")
					DbKonToTbl(rsNennung2, nLand, "Klub_Nr")
				End If
				DbXCloseRecordset(rsNennung4)
			Else
				hSQL = "SELECT Nr FROM Person WHERE Zuname = '" & Replace(sKlub, "'", "''") & "';"
				rsNennung4 = DbXOpenRecordset(dbDRANOVAN, hSQL, RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, Nothing, 0, Nothing)
				If rsNennung4.RecordCount > 0 Then
					DbTblToKon(rsNennung4, nLand, "Nr")
					DbKonToTbl(rsNennung2, nLand, "Klub_Nr")
				End If
				DbXCloseRecordset(rsNennung4)
			End If
			' nLand_Partner keeps the club number so that nLand can be reused for the region
			' lookup. It is written again as klub_nr below.
			nLand_Partner = nLand
			Dim nBundesland As Integer
			nLand = 0
			' The starting nation wins over Nation when it is set. It is matched against either
			' the abbreviation or the full text of Abkuerzung rows of kind 'BL'. A combined value
			' such as "GER - AUT" is matched as a whole string.
			If sNationStart <> "" Then sNation = sNationStart
			hSQL = "SELECT Nr FROM Abkuerzung WHERE (Abk = '" & Replace(sNation, "'", "''") & "'" _
				& "    OR Text = '" & Replace(sNation, "'", "''") & "')" _
				& "   AND Art = 'BL';"
			rsNennung4 = DbXOpenRecordset(dbDRANOVAN, hSQL, RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, Nothing, 0, Nothing)
			If rsNennung4.RecordCount > 0 Then
				DbTblToKon(rsNennung4, nLand, "Nr")
				DbKonToTbl(rsNennung2, nLand, "Bundesland_Nr")
			End If
			nBundesland = nLand
			DbXCloseRecordset(rsNennung4)
			
			' Apostrophes are stripped from the four name fields before they are stored.
			sHVorname = ReplaceString(sHVorname, "'", "", 0)
			sHNachname = ReplaceString(sHNachname, "'", "", 0)
			sDVorname = ReplaceString(sDVorname, "'", "", 0)
			sDNachname = ReplaceString(sDNachname, "'", "", 0)
			
			DbKonToTbl(rsNennung2, nStartnummer, "Startnummer")
			DbKonToTbl(rsNennung2, sHVorname, "Herr_Vorname")
			DbKonToTbl(rsNennung2, sHNachname, "Herr_Zuname")
			DbKonToTbl(rsNennung2, sDVorname, "Dame_Vorname")
			DbKonToTbl(rsNennung2, sDNachname, "Dame_Zuname")
			DbKonToTbl(rsNennung2, sKlub, "Klub_Name")
			' TurnierNr is written both as Startklasse_Nr and as Startklasse. cmdKlassen later
			' lists rows whose Startklasse_Nr is 0 or null.
			DbKonToTbl(rsNennung2, nStartklasse, "Startklasse_Nr")
			' The nation text is stored as the region abbreviation even when the lookup above
			' found no number.
			DbKonToTbl(rsNennung2, sNation, "Bundesland_Abk")
			DbKonToTbl(rsNennung2, nStartklasse, "Startklasse")
			DbKonToTbl(rsNennung2, sGebDatH, "Herr_GebDatum")
			DbKonToTbl(rsNennung2, sGebDatD, "Dame_GebDatum")
			
			DbKonToTbl(rsNennung2, iEingecheckt, "eingecheckt")
			DbKonToTbl(rsNennung2, nZahlungen_Neu, "nenngeld_bezahlt")
			DbKonToTbl(rsNennung2, nZahlungen_Betrag, "nenngeld_betrag")
			DbKonToTbl(rsNennung2, sPaar_ID, "fremdkey_nennungsdb")
			
			DbKonToTbl(rsNennung2, sSterne, "sternchen")
			DbKonToTbl(rsNennung2, sHerr_WDSF_MIN, "herr_wdsf_min")
			DbKonToTbl(rsNennung2, sDame_WDSF_MIN, "dame_wdsf_min")
			
			DbKonToTbl(rsNennung2, nLand_Partner, "klub_nr")
			DbKonToTbl(rsNennung2, nBundesland, "bundesland_nr")
			
			DbXUpdate(rsNennung2)
			
			' The status strip is refreshed on every row so that progress stays visible during the
			' loop, which never yields to the message loop.
			stbMeldung.Text = "Bisher " & Trim(i) & " Paare aus Nennungs-Datenbank geladen ..."
			ssMeldung.Refresh()
			rsNennung1.MoveNext()
		Loop 
		
		' When i is 0, no source row matched the tournament number. The message then reports
		' nTurnierNummer, which already includes the offset.
		If i = 0 Then
			stbMeldung.Text = "Keine Paare in der Nennungs-Datenbank für das Turnier " & Trim(nTurnierNummer) & " gefunden !"
		Else
			stbMeldung.Text = Trim(i) & " Paare aus Nennungs-Datenbank geladen -> mit (2) verarbeiten -> mit (4) importieren"
		End If
		
		' Both recordsets are closed before the ODBC database they belong to.
		DbXCloseRecordset(rsNennung2)
		DbXCloseRecordset(rsNennung1)
		dbNennung.Close()
		
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		
	End Sub
	
	Private Sub cmdKlassen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKlassen.Click
		
		' rsAkt_Nennung3 lists staging classes without a number, and rsAkt_Nennung4 lists the
		' tournament's own classes.
		Dim rsAkt_Nennung3, rsAkt_Nennung4 As DAO.Recordset
		Dim hSQL, hStartklasse As String
		Dim nTurniernummer As Integer
		Dim i, nAnzahlKlassen, nZeile As Integer
		Dim oTurnierKlasse As New cTurnierklassen
		
		
		stbMeldung.Text = ""
		
		grdQuelle.Clear()
		grdZiel.Clear()
		
		' cmdKlassen sets hZuordnung to "KLASSEN" and hides cmdNeuAnlegen. cmdKlubs sets "KLUBS"
		' and shows it, so both fields follow whichever list was loaded last.
		hZuordnung = "KLASSEN"
		cmdNeuAnlegen.Visible = False
		
		' GROUP BY returns each unresolved Startklasse once, whatever the number of pairs that
		' share it.
		hSQL = "SELECT Startklasse From Import_Teilnehmer" _
			& " WHERE Startklasse_Nr = 0 OR Startklasse_Nr IS NULL" _
			& " GROUP BY Startklasse ORDER BY Startklasse;"
		rsAkt_Nennung3 = DbXOpenRecordset(dbDRANOVAN, hSQL, RecordsetTypeEnum.dbOpenSnapshot, Me)
		
		grdQuelle.set_ColWidth(0, PixelsToTwipsX(grdQuelle.Width - 5))
		
		nAnzahlKlassen = 0
		Do Until rsAkt_Nennung3.EOF
			DbTblToKon(rsAkt_Nennung3, hStartklasse, "Startklasse")
			nAnzahlKlassen = nAnzahlKlassen + 1
			' The grid grows by one row only when the count passes its current row count. Rows
			' left over after Clear are reused, so a shorter list keeps its earlier row count.
			If nAnzahlKlassen > grdQuelle.Rows Then grdQuelle.Rows = grdQuelle.Rows + 1
			grdQuelle.Col = 0
			grdQuelle.Row = nAnzahlKlassen - 1
			grdQuelle.Text = hStartklasse
			rsAkt_Nennung3.MoveNext()
		Loop 
		
		DbXCloseRecordset(rsAkt_Nennung3)
		
		hSQL = "SELECT *" _
			& " FROM Turnier_Klassen" _
			& " WHERE Nr = " & Aktuell.Nr & " ORDER BY Zeile;"
		
		rsAkt_Nennung4 = DbXOpenRecordset(dbDRANOVAN, hSQL, RecordsetTypeEnum.dbOpenSnapshot, Me)
		nTurniernummer = Aktuell.Nr
		
		
		' Column 1 is one twip wide and holds the class Zeile as a hidden key beside the visible
		' label in column 0.
		grdZiel.Cols = 2
		grdZiel.set_ColWidth(0, PixelsToTwipsX(grdZiel.Width - 20))
		grdZiel.set_ColWidth(1, 1)
		
		nAnzahlKlassen = 0
		Do Until rsAkt_Nennung4.EOF
			' Nr and Zeile are set before SeekNr so the class object is positioned on this
			' tournament class. The label itself is built by TurnierklasseBezeichnung from the
			' same two numbers.
			oTurnierKlasse.Nr = nTurniernummer
			DbTblToKon(rsAkt_Nennung4, nZeile, "Zeile")
			oTurnierKlasse.Zeile = nZeile
			oTurnierKlasse.SeekNr()
			hStartklasse = TurnierklasseBezeichnung(nTurniernummer, nZeile, "A")
			
			nAnzahlKlassen = nAnzahlKlassen + 1
			If nAnzahlKlassen > grdZiel.Rows Then grdZiel.Rows = grdZiel.Rows + 1
			grdZiel.Col = 0
			grdZiel.Row = nAnzahlKlassen - 1
			grdZiel.Text = hStartklasse
			grdZiel.Col = 1
			grdZiel.Text = nZeile
			
			rsAkt_Nennung4.MoveNext()
		Loop 
		
		DbXCloseRecordset(rsAkt_Nennung4)
		
	End Sub
	
	Private Sub cmdKlubs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKlubs.Click
		
		Dim rsAkt_Nennung1, rsAkt_Nennung2 As DAO.Recordset
		Dim hSQL, hZuname, hVorname, hKlubzuordnung As String
		Dim i, iZeile, nAnzahlKlubs, nNummer As Integer
		
		
		stbMeldung.Text = ""
		
		grdQuelle.Clear()
		grdZiel.Clear()
		
		hZuordnung = "KLUBS"
		cmdNeuAnlegen.Visible = True
		
		' This lists each staging club name once whose Klub_Nr was left 0 or null by the import,
		' that is, clubs the Code_6 or Zuname lookup did not find.
		hSQL = "SELECT Klub_Name From Import_Teilnehmer" _
			& " WHERE Klub_Nr = 0 OR Klub_Nr IS NULL" _
			& " GROUP BY Klub_Name ORDER BY Klub_Name;"
		rsAkt_Nennung1 = DbXOpenRecordset(dbDRANOVAN, hSQL, RecordsetTypeEnum.dbOpenSnapshot, Me)
		
		grdQuelle.set_ColWidth(0, PixelsToTwipsX(grdQuelle.Width - 5))
		
		nAnzahlKlubs = 0
		Do Until rsAkt_Nennung1.EOF
			DbTblToKon(rsAkt_Nennung1, hKlubzuordnung, "Klub_Name")
			nAnzahlKlubs = nAnzahlKlubs + 1
			If nAnzahlKlubs > grdQuelle.Rows Then grdQuelle.Rows = grdQuelle.Rows + 1
			grdQuelle.Col = 0
			grdQuelle.Row = nAnzahlKlubs - 1
			grdQuelle.Text = Trim(hKlubzuordnung)
			rsAkt_Nennung1.MoveNext()
		Loop 
		
		DbXCloseRecordset(rsAkt_Nennung1)
		
		' Candidate clubs are Person rows with Code_1 = 1 and a non-empty Zuname, in name order.
		hSQL = "SELECT Nr, Vorname, Zuname FROM Person WHERE Code_1 = 1 AND Zuname <> '' ORDER BY Zuname;"
		rsAkt_Nennung2 = DbXOpenRecordset(dbDRANOVAN, hSQL, RecordsetTypeEnum.dbOpenSnapshot, Me)
		iZeile = Aktuell.Nr
		
		' As in cmdKlassen, the narrow second column carries the Person Nr next to the displayed
		' name.
		grdZiel.Cols = 2
		grdZiel.set_ColWidth(0, PixelsToTwipsX(grdZiel.Width - 20))
		grdZiel.set_ColWidth(1, 1)
		
		nAnzahlKlubs = 0
		Do Until rsAkt_Nennung2.EOF
			DbTblToKon(rsAkt_Nennung2, nNummer, "Nr")
			DbTblToKon(rsAkt_Nennung2, hVorname, "Vorname")
			DbTblToKon(rsAkt_Nennung2, hZuname, "Zuname")
			
			nAnzahlKlubs = nAnzahlKlubs + 1
			If nAnzahlKlubs > grdZiel.Rows Then grdZiel.Rows = grdZiel.Rows + 1
			grdZiel.Col = 0
			grdZiel.Row = nAnzahlKlubs - 1
			grdZiel.CellAlignment = 1
			
			' The label is "Vorname Zuname" with outer blanks trimmed, so an empty Vorname leaves
			' just the Zuname.
			grdZiel.Text = Trim(Trim(Trim(hVorname) & " " & Trim(hZuname)))
			
			grdZiel.Col = 1
			grdZiel.Text = nNummer
			
			rsAkt_Nennung2.MoveNext()
		Loop 
		
		DbXCloseRecordset(rsAkt_Nennung2)
		
	End Sub
	
	
End Class
