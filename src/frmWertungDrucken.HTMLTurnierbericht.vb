' Writes an HTML competition report for the tournament number in txtNr and the class row chosen in
' cboZeile, or for every row of that tournament when the chosen item data is -1. It reads the
' master data, the judges and the abbreviation tables first, then opens the output file and walks
' Turnier_Klassen row by row. For each row it writes a heading, the ranked couple list grouped by
' round and, in single-row mode only, a statistics table per round. The form-wide setting
' hHTMLOutput switches between the plain table layout and the "IDSF" layout, while xArt picks the
' file name and the columns. For xArt "IDSF" it also writes a frameset index page and a menu page
' that link the report to its sibling result files.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports DAO
Partial Friend Class frmWertungDrucken
	Inherits System.Windows.Forms.Form
	
	
	''' <summary>
	''' Returns the full path of the report file; xArt "IN", "IDSF" or "TB" selects the file name,
	''' the name columns, and whether only final-round couples are listed.
	''' </summary>
	Public Function HTML_Turnierbericht(ByRef xArt As String) As String
		
		Dim strUeberschrift, strDateiname As String
		Dim intZeile As Integer, intZeileindex As Short
		Dim hDatei As Short
		Dim hOffsetNennungsDb As Integer
		Dim strTS As String
		Dim tblKlassenzeilentexte As DAO.Recordset
		Dim strZeilentext, strSQL2 As String
		Dim lngNr As Integer
		Dim intZeile1, intRunde1 As Integer
		Dim intRundeVorher As Integer
		Dim lngPaar As Integer
		Dim lngChairmanNr As Long
		Dim intZeileparam As Integer
		Dim dblNr As Integer
		Dim Tabelle(,) As String
		Dim strAnmerkung, strAnmerkung1 As String
		Dim intZeilenReferenz As Integer
		Dim dblR, dblC As Integer
		Dim strSQL As String
		Dim intSpalte As Integer
		Dim tblRundenanzahl As DAO.Recordset
		Dim tblAbkürzungen, tblPerson As DAO.Recordset
		Dim strFilenumZeile, strIndex, strDiziplin, strKlasse, strAlter, strTurnierart, strRundenbez As String
		Dim strFilenum, strFinaleDatei As String
		Dim strZeile As String
		Dim strZusatztext As String
		Dim strLandTS, strMenuFile As String
		Dim strVeranstalter, strOrganisator, strTurnierleiter, strBeisitzer1, strBeisitzer2, strWDRG, strWDRC As String
		Dim intAnzWRPanels As Short
		Dim intAlter, intKlasse, intDiszipin, intTurnierart, intZusammenMit As Integer
		Dim intFlaeche As Short
		Dim intLK As Integer
		Dim cstammdaten As New cTurnierstammdaten
		Dim cklassen As New cTurnierklassen
		Dim cklassenzeile As cTurnierklassen
		Dim crunden As New cTurnierrunden
		Dim cteilnehmer As cTurnierteilnehmer
		Dim cwertungsrichter As New cTurnierwertungsrichter
		Dim cperson As New cEinzelperson
		Dim crangliste As DAO.Recordset
		
		'----- Aktuelle Ausgabedatei generieren und öffnen -----
		'-------------------------------------------------------
		cteilnehmer = New cTurnierteilnehmer
		
		cklassenzeile = New cTurnierklassen
		' Rows 1 to 10 of Tabelle hold one round each, and row 0 is never printed; column 0 is the
		' label, 1 the couples danced, 2 the couples set, 3 the round kind.
		ReDim Tabelle(10, 4)
		
		'----- Offset Nennungs- und Abrechungsdatenbank lesen -----
		'----------------------------------------------------------
		hOffsetNennungsDb = CInt(PrivIniLesen("OffsetNennungsDb", "0", ""))
		
		
		'----- Nummer im Stammdaten-Cursor suchen -----
		'----------------------------------------------
		cstammdaten.Nr = Aktuell.Nr
		cstammdaten.SeekNr()
		' The language code drives every Sprache.lblText lookup and the DE/EN branches below; any
		' other code takes the German-style branch.
		Sprache_Renamed = cstammdaten.SpracheAbk
		
		'----- Bei Bedarf Titeldaten holen -----
		strLandTS = cstammdaten.Ort
		strZeile = cstammdaten.Veranstaltungsort
		
		' strZusatztext (the date) and strLandTS (the place) are later printed on the IDSF menu
		' page.
		strZusatztext = cstammdaten.Datum
		strVeranstalter = cstammdaten.Veranstalter
		
		strTS = cstammdaten.Bezeichnung
		
		strOrganisator = cstammdaten.Organisator
		strTurnierleiter = cstammdaten.Turnierleiter
		strBeisitzer1 = cstammdaten.Beisitzer1
		strBeisitzer2 = cstammdaten.Beisitzer2
		strWDRG = cstammdaten.Support
		intAnzWRPanels = cstammdaten.AnzWRPanels
		
		'----- Wertungsrichteranzahl lesen -----
		cklassen.Nr = CInt(txtNr.Text)
		' Positions cklassen on the selected row; its AnzWR, ChairmanNr and AnzPaareGestartet are
		' read from here, and the object is also handed to HTML_Wertungsrichter.
		cklassen.Zeile = VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
		cklassen.SeekNr()
		
		AnzWRichter = cklassen.AnzWR
		'----- Nummer im Wertungsrichter-Cursor suchen -----
		'---------------------------------------------------
		lngChairmanNr = cklassen.ChairmanNr
		' The chairman is looked up with Zeile 0 and with the class row's ChairmanNr placed in the
		' Flaeche key field before SeekNrChairman.
		cwertungsrichter.Nr = CInt(txtNr.Text)
		cwertungsrichter.Zeile = 0
		cwertungsrichter.Flaeche = lngChairmanNr
		cwertungsrichter.BuchstabeNr = 1
		cwertungsrichter.SeekNrChairman()
		strWDRC = cwertungsrichter.GesNameBundeslandEN
		
		
		'----- Abkürzungs-Cursor öffnen -----
		strSQL = "SELECT * FROM Abkuerzung ORDER BY nr;"
		' Both snapshots stay open for the whole run and are closed only after the report file is
		' closed; AbkErmitteln uses tblAbkürzungen to turn code numbers into text.
		tblAbkürzungen = DbXOpenRecordset(dbDRANOVAN, strSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
		
		'----- Einzelpersonen-Cursor öffnen -----
		strSQL = "SELECT * FROM Einzelperson ORDER BY nr;"
		tblPerson = DbXOpenRecordset(dbDRANOVAN, strSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
		
		'----- Alle Klassenzeilen, Runden, Paare und Wertungen lesen -----
		'---------------------------------------------------------------
		If VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) <> -1 Then
			' A selected row 7 gives the suffix "_07"; in all-rows mode the suffix is empty, so
			' one file covers the whole tournament.
			strFilenumZeile = "_" & VB6.Format(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "00")
		Else
			strFilenumZeile = ""
		End If
		
		'----- HTML am Bildschrim in Datei schreiben -----
		Select Case xArt
			Case "IN"
				' With event 12 and offset 100 this gives DRANOVAN_0112_07_TB.HTM in the data
				' directory.
				strDateiname = PrivIniLesen("DataDir", "%AppPath", "") & "DRANOVAN_" & VB6.Format(CDbl(txtNr.Text) + hOffsetNennungsDb, "0000") & strFilenumZeile & "_TB.HTM"
			' The IDSF name is kept in strFinaleDatei because the frameset and the menu page
			' written at the end link to it.
			Case "IDSF"
				strDateiname = PrivIniLesen("DataDir", "%AppPath", "") & "DRANOVAN_" & VB6.Format(CDbl(txtNr.Text) + hOffsetNennungsDb, "0000") & strFilenumZeile & "_TB_FINALE.HTM"
				strFinaleDatei = strDateiname
			Case "TB"
				' The "TB" name never carries the row suffix, so every run for the same tournament
				' writes the same file.
				strDateiname = PrivIniLesen("DataDir", "%AppPath", "") & "DRANOVAN_" & VB6.Format(CDbl(txtNr.Text) + hOffsetNennungsDb, "0000") & "_TB_TAL.HTM"
		End Select
		
		' The function result is set as soon as the file is opened, so callers get this path even
		' though an IDSF run writes two more files afterwards.
		hDatei = SeqFileOpen(strDateiname, "OUTPUT", "WRITE")
		HTML_Turnierbericht = strDateiname
		
		'----- HTML-Datei generieren -----
		Call SeqFileWrite(hDatei, ConvertANSItoHTML("<html><head>"))
		Call SeqFileWrite(hDatei, ConvertANSItoHTML("<title>" & Sprache.lblText("turnierbericht", Sprache_Renamed) & "</title>"))
		HTML_Stylesheet(hDatei, "PROP")
		HMTL_MetaDaten(hDatei)
		Call SeqFileWrite(hDatei, ConvertANSItoHTML("</head>"))
		' Page header and event block come before the judges block; the class loop below appends
		' to the same open handle.
		HTML_Header(hDatei, "turnierbericht", 80)
		
		'----- Veranstaltungs- und Wertungsrichterdaten in die HTML-Datei schreiben -----
		HTML_Veranstaltungsdaten(hDatei, CLng(txtNr.Text), VB6.GetItemData(cboZeile, cboZeile.SelectedIndex))
		
		HTML_Wertungsrichter((CInt(txtNr.Text)), (VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)), hDatei, cklassen, 80)
		
		Call SeqFileWrite(hDatei, ConvertANSItoHTML("<p>"))
		
		'----- Klassendaten-Cursor öffnen -----
		'--------------------------------------
		strSQL = "SELECT * FROM Turnier_Klassen ORDER BY Nr, Zeile;"
		' The cursor spans all tournaments, ordered by Nr and Zeile, so after FindFirst the loop
		' can just MoveNext until the tournament number changes or the row passes the limit.
		tblTurnierklassen = DbXOpenRecordset(dbDRANOVAN, strSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
		
		'----- Nummer im Klassendaten-Cursor suchen -----
		'------------------------------------------------
		If VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) <> -1 Then
			' Single-row mode: the limit equals the selected row, so the loop stops at the first
			' record with a higher Zeile.
			tblTurnierklassen.FindFirst("Nr = " & CInt(txtNr.Text) & " AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex))
			intZeileparam = VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
		Else
			' All-rows mode: start at the tournament's first row and use 8999 as the upper row
			' limit.
			tblTurnierklassen.FindFirst("Nr = " & CInt(txtNr.Text) & " AND Zeile >= 0")
			intZeileparam = 8999
		End If
		
		If tblTurnierklassen.NoMatch Then GoTo EndSub
		
		'----- Nummern und Keys im Cursor Klassendaten lesen -----
		'----- Nummer anderer gelesener Dateien entsprechend setzen -----
		DbTblToKon(tblTurnierklassen, dblNr, "Nr")
		' Nr and Zeile are copied out of the cursor because the Do While condition tests these
		' copies, not the recordset.
		DbTblToKon(tblTurnierklassen, intZeile, "Zeile")
		
		'----- Für jeden Treffer: -----
		Do While dblNr = CDbl(txtNr.Text) And intZeile <= intZeileparam
			'--- Nummern und Keys in Cursor Turnier_Klassen lesen ---
			DbTblToKon(tblTurnierklassen, intAlter, "Alter")
			DbTblToKon(tblTurnierklassen, intKlasse, "Klasse")
			DbTblToKon(tblTurnierklassen, intDiszipin, "Disziplin")
			DbTblToKon(tblTurnierklassen, intTurnierart, "Turnierart")
			DbTblToKon(tblTurnierklassen, intFlaeche, "Flaeche")
			DbTblToKon(tblTurnierklassen, intZusammenMit, "ZusammenMit")
			
			'--- Abkürzungen ermitteln ---
			strAlter = AbkErmitteln(tblAbkürzungen, intAlter, "TEXT", "", "")
			strKlasse = AbkErmitteln(tblAbkürzungen, intKlasse, "TEXT", "", "")
			strDiziplin = AbkErmitteln(tblAbkürzungen, intDiszipin, "TEXT", "", "")
			strTurnierart = AbkErmitteln(tblAbkürzungen, intTurnierart, "TEXT", "", "")
			
			'Zeilen- und Runden-Überschrift
			Call SeqFileWrite(hDatei, ConvertANSItoHTML("<table width=""100%"">"))
			Call SeqFileWrite(hDatei, ConvertANSItoHTML("<tr>"))
			
			cklassenzeile.Nr = CInt(txtNr.Text)
			cklassenzeile.Zeile = intZeile
			cklassenzeile.SeekNr()
			
			' With AnzPaareGestartet 24 and AnzPaareImFinale 6 this yields " - 24 <started label>
			' / 6 <final label>" in a smaller font.
			strZeilentext = "<font size=-1>" & " - " & Trim(cklassenzeile.AnzPaareGestartet) & " " & Sprache.lblText("paaregestartet", Sprache_Renamed) & " / " & Trim(cklassenzeile.AnzPaareImFinale) & " " & Sprache.lblText("imfinale", Sprache_Renamed) & "</font>"
			
			strUeberschrift = strTurnierart & " / " & strDiziplin & " / " & strAlter & " / " & strKlasse
			' The panel number is shown only when the event has more than one panel and this row
			' has a nonzero Flaeche.
			If intAnzWRPanels > 1 And intFlaeche <> 0 Then strUeberschrift = strUeberschrift & "<font size=-1>&nbsp;&nbsp;(Panel " & Trim(intFlaeche) & ")"
			
			' A ZusammenMit other than -1 marks a merged class and Flaeche 0 a class that did not
			' take place; only a class that ran gets the couple counts.
			If intZusammenMit <> -1 Then
				strUeberschrift = strUeberschrift & " - " & Sprache.lblText("klassezusammengelegt", Sprache_Renamed)
			ElseIf intFlaeche = 0 Then 
				strUeberschrift = strUeberschrift & " - " & Sprache.lblText("klassenichtstattgefunden", Sprache_Renamed)
			Else
				strUeberschrift = strUeberschrift & " " & strZeilentext
			End If
			
			' In the IDSF layout the heading cell is left out, so the row table opened above stays
			' without content until the IDSF table follows.
			Select Case hHTMLOutput
				Case "IDSF"
					
				Case Else
					Call SeqFileWrite(hDatei, ConvertANSItoHTML("<td align=""left""><b>" & strUeberschrift & "</b>"))
			End Select
			
			strSQL2 = "SELECT * FROM Turnier_Teilnehmer WHERE Nr = " & CInt(txtNr.Text) & " AND Zeile = " & intZeile & " ORDER BY Platz, Paar;"
			' Sorting by Platz then Paar fixes the listing order; only Paar is read from this
			' recordset, all other couple data comes from cteilnehmer.SeekNr.
			crangliste = DbXOpenRecordset(dbDRANOVAN, strSQL2, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
			
			' The "Details" link to the row's _WM_ page appears only in all-rows mode and only for
			' a row that ran and has participants.
			If crangliste.RecordCount > 0 And intFlaeche <> 0 Then
				If VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) = -1 Then
					strUeberschrift = "<a href=""DRANOVAN_" & VB6.Format(CDbl(txtNr.Text) + hOffsetNennungsDb, "0000") & "_WM_" & VB6.Format(intZeile, "00") & ".HTM"">Details</a>"
				Else
					strUeberschrift = "&nbsp;"
				End If
			Else
				strUeberschrift = "&nbsp;"
			End If
			
			Select Case hHTMLOutput
				Case "IDSF"
					Call SeqFileWrite(hDatei, ConvertANSItoHTML("<TABLE BORDER='0' ALIGN=CENTER CELLPADDING='1' CELLSPACING='1' WIDTH='80%' STYLE='font-size: 8pt'>"))
					' In the IDSF layout the caption depends on xArt: "Result of the Final" for
					' the IDSF report, "List of couples" otherwise.
					Select Case xArt
						Case "IDSF"
							Call SeqFileWrite(hDatei, ConvertANSItoHTML("<TR BGCOLOR='#CC00CC'><TD COLSPAN='4' ALIGN=CENTER STYLE='font-size: 10pt; color: #FFFFDD'><B>Result of the Final</B></TD></TR>"))
						Case Else
							Call SeqFileWrite(hDatei, ConvertANSItoHTML("<TR BGCOLOR='#CC00CC'><TD COLSPAN='4' ALIGN=CENTER STYLE='font-size: 10pt; color: #FFFFDD'><B>List of couples</B></TD></TR>"))
					End Select
				Case Else
					Call SeqFileWrite(hDatei, ConvertANSItoHTML("<td align=""right"">" & strUeberschrift))
					Call SeqFileWrite(hDatei, ConvertANSItoHTML("</tr></table>"))
			End Select
			
			' Rows with Flaeche 0 get no column header and no couple list; the table is still
			' closed after the recordset is released.
			If intFlaeche <> 0 Then
				Select Case hHTMLOutput
					Case "IDSF"
						Call SeqFileWrite(hDatei, ConvertANSItoHTML("<TR BGCOLOR='#DDDDFF'><TD ALIGN=CENTER WIDTH='8%'><B>Place<TD WIDTH='8%' align=center><B>Number<TD WIDTH='59%'><B>Couple<TD WIDTH='25%'><B>Country</TD></TR>"))
					Case Else
						Call SeqFileWrite(hDatei, ConvertANSItoHTML("<table border=""1"" width=""100%"">"))
						Call SeqFileWrite(hDatei, ConvertANSItoHTML("<tr bgcolor=""#C0C0C0""><td align=""right"" width=""7%"">Pl."))
						Call SeqFileWrite(hDatei, ConvertANSItoHTML("<td align=""right"" width=""5%"">Nr.&nbsp;"))
						' Column widths per xArt: "TB" narrows the name column to make room for
						' the Startbuch and Aufstieg columns.
						Select Case xArt
							Case "IN", "IDSF"
								Call SeqFileWrite(hDatei, ConvertANSItoHTML("<td width='88%'>&nbsp;&nbsp;Name</tr>"))
							Case "TB"
								Call SeqFileWrite(hDatei, ConvertANSItoHTML("<td width='83%'>&nbsp;&nbsp;Name</tr>"))
								Call SeqFileWrite(hDatei, ConvertANSItoHTML("<td width='5%' align='center'>StB.</tr>"))
								Call SeqFileWrite(hDatei, ConvertANSItoHTML("<td width='5%' align='center'>Aufst.</tr>"))
							Case Else
								Call SeqFileWrite(hDatei, ConvertANSItoHTML("<td width='88%'>&nbsp;&nbsp;Name</tr>"))
						End Select
				End Select
				' Zero forces a round separator before the first couple written.
				intRundeVorher = 0
				'Startlistendaten schreiben
				Do While Not crangliste.EOF
					' Keeps the form responsive while long rankings are written.
					System.Windows.Forms.Application.DoEvents()
					DbTblToKon(crangliste, lngPaar, "Paar")
					cteilnehmer.Nr = CInt(txtNr.Text)
					cteilnehmer.Zeile = intZeile
					cteilnehmer.Paar = lngPaar
					cteilnehmer.SeekNr()
					
					' An IDSF report lists only couples whose round equals the row's MaxRunde,
					' that is, the finalists; every other xArt lists all couples.
					If xArt <> "IDSF" Or cteilnehmer.Runde = cklassenzeile.MaxRunde Then
						'----- Runden-separator schreiben -----
						If intRundeVorher <> cteilnehmer.Runde Or intRundeVorher = 0 Then
							Select Case xArt
								' The colspan used for the separator: 4 for "IN"/"IDSF", 5 for
								' "TB" (matching its five header columns), 3 otherwise.
								Case "IN", "IDSF" : intZeileindex = 4
								Case "TB" : intZeileindex = 5
								Case Else : intZeileindex = 3
							End Select
							Select Case hHTMLOutput
								Case "IDSF"
								Case Else
									Call SeqFileWrite(hDatei, ConvertANSItoHTML("<tr>"))
									Call SeqFileWrite(hDatei, ConvertANSItoHTML("<td align=""right"" width=""100%"" colspan=" & intZeileindex & ">"))
							End Select
							' Looks up the round record so its custom name, if any, can be printed
							' instead of the numbered default.
							crunden.Nr = CInt(txtNr.Text)
							crunden.Zeile = intZeile
							crunden.Runde = cteilnehmer.Runde
							crunden.SeekNr()
							Select Case hHTMLOutput
								Case "IDSF" : Call SeqFileWrite(hDatei, ConvertANSItoHTML("<TR BGCOLOR='#CC00CC'><TD COLSPAN='" & Trim(intZeileindex) & "'><IMG src='' width=1></TD></TR>"))
								Case Else
									Select Case Sprache_Renamed
										' With an empty BezRunde, round 2 is printed as "2. Runde"
										' in German or "2. round" in English.
										Case "DE" : If crunden.BezRunde = "" Then Call SeqFileWrite(hDatei, ConvertANSItoHTML(CStr(cteilnehmer.Runde) & ". Runde")) Else Call SeqFileWrite(hDatei, ConvertANSItoHTML(crunden.BezRunde))
										Case "EN" : If crunden.BezRunde = "" Then Call SeqFileWrite(hDatei, ConvertANSItoHTML(CStr(cteilnehmer.Runde) & ". round")) Else Call SeqFileWrite(hDatei, ConvertANSItoHTML(crunden.BezRunde))
										Case Else : If crunden.BezRunde = "" Then Call SeqFileWrite(hDatei, ConvertANSItoHTML(CStr(cteilnehmer.Runde) & ". Runde")) Else Call SeqFileWrite(hDatei, ConvertANSItoHTML(crunden.BezRunde))
									End Select
									Call SeqFileWrite(hDatei, ConvertANSItoHTML("</tr>"))
							End Select
						End If '(intRundeVorher <> cteilnehmer.Runde Or intRundeVorher = 0)
						'----- Paar schreiben -----
						Select Case hHTMLOutput
							Case "IDSF"
								Call SeqFileWrite(hDatei, ConvertANSItoHTML("<TR><TD ALIGN=CENTER BGCOLOR='#DDDDFF'>"))
								Call SeqFileWrite(hDatei, ConvertANSItoHTML("<b>" & cteilnehmer.PlatzVon & "."))
								' A shared place is printed as a range, e.g. PlatzVon 5 and
								' PlatzBis 8 give "5. - 8."; PlatzBis 0 or equal to PlatzVon gives
								' just "5.".
								If cteilnehmer.PlatzBis <> 0 And cteilnehmer.PlatzBis <> cteilnehmer.PlatzVon Then Call SeqFileWrite(hDatei, ConvertANSItoHTML(" - " & cteilnehmer.PlatzBis & "."))
								Call SeqFileWrite(hDatei, ConvertANSItoHTML("</b>"))
								Call SeqFileWrite(hDatei, ConvertANSItoHTML("<TD align=center>"))
								Call SeqFileWrite(hDatei, ConvertANSItoHTML("&nbsp;" & cteilnehmer.Paar))
								Call SeqFileWrite(hDatei, ConvertANSItoHTML("<TD>"))
								Call SeqFileWrite(hDatei, ConvertANSItoHTML("&nbsp;&nbsp;" & cteilnehmer.NamePaar))
								Call SeqFileWrite(hDatei, ConvertANSItoHTML("<td>" & cteilnehmer.BundeslandEN))
								Call SeqFileWrite(hDatei, ConvertANSItoHTML("</td></tr>"))
							Case Else
								Call SeqFileWrite(hDatei, ConvertANSItoHTML("<tr>"))
								Call SeqFileWrite(hDatei, ConvertANSItoHTML("<td align=""right"" width=""5%"">"))
								Call SeqFileWrite(hDatei, ConvertANSItoHTML(CStr(cteilnehmer.PlatzVon) & "."))
								If cteilnehmer.PlatzBis <> 0 And cteilnehmer.PlatzBis <> cteilnehmer.PlatzVon Then Call SeqFileWrite(hDatei, ConvertANSItoHTML(" - " & cteilnehmer.PlatzBis & "."))
								Call SeqFileWrite(hDatei, ConvertANSItoHTML("<td align=""right"" width=""5%"">"))
								Call SeqFileWrite(hDatei, ConvertANSItoHTML(Trim(Str(lngPaar)) & "&nbsp;"))
								Select Case xArt
									Case "IN", "IDSF"
										Call SeqFileWrite(hDatei, ConvertANSItoHTML("<td width='90%'>"))
										' The excused marker is written before the couple's name.
										If cteilnehmer.entschuldigt Then Call SeqFileWrite(hDatei, ConvertANSItoHTML("&nbsp;&nbsp;*** entschuldigt ***"))
										Call SeqFileWrite(hDatei, ConvertANSItoHTML("&nbsp;&nbsp;" & cteilnehmer.NamePaarKlub))
										Select Case Sprache_Renamed
											' German output uses Bundesland, English uses
											' BundeslandEN; any other language falls back to the
											' German field.
											Case "DE" : Call SeqFileWrite(hDatei, ConvertANSItoHTML(" (" & cteilnehmer.Bundesland & ")"))
											Case "EN" : Call SeqFileWrite(hDatei, ConvertANSItoHTML(" (" & cteilnehmer.BundeslandEN & ")"))
											Case Else : Call SeqFileWrite(hDatei, ConvertANSItoHTML(" (" & cteilnehmer.Bundesland & ")"))
										End Select
									Case "TB"
										Call SeqFileWrite(hDatei, ConvertANSItoHTML("<td width='85%'>"))
										If cteilnehmer.entschuldigt Then Call SeqFileWrite(hDatei, ConvertANSItoHTML("&nbsp;&nbsp;*** entschuldigt ***"))
										Call SeqFileWrite(hDatei, ConvertANSItoHTML("&nbsp;&nbsp;" & cteilnehmer.NamePaarKlub))
										Call SeqFileWrite(hDatei, ConvertANSItoHTML(" (" & cteilnehmer.Bundesland & ")"))
										' An empty Startbuch value still writes a cell with a
										' non-breaking space, so the row keeps its five columns.
										If cteilnehmer.StartbuchStr = "" Then
											Call SeqFileWrite(hDatei, ConvertANSItoHTML("<td width='5%' align='center'>&nbsp;"))
										Else
											Call SeqFileWrite(hDatei, ConvertANSItoHTML("<td width='5%' align='center'>" & cteilnehmer.StartbuchStr))
										End If
										' Aufstieg "N" or empty counts as no promotion and shows a
										' blank cell; any other value is printed as is.
										If cteilnehmer.Aufstieg = "N" Or cteilnehmer.Aufstieg = "" Then
											Call SeqFileWrite(hDatei, ConvertANSItoHTML("<td width='5%' align='center'>&nbsp;"))
										Else
											Call SeqFileWrite(hDatei, ConvertANSItoHTML("<td width='5%' align='center'>" & cteilnehmer.Aufstieg))
										End If
										
									Case Else
										Call SeqFileWrite(hDatei, ConvertANSItoHTML("<td width='90%'>"))
								End Select
								Call SeqFileWrite(hDatei, ConvertANSItoHTML("</tr>"))
						End Select
					End If '(xArt <> "IDSF" Or cteilnehmer.Runde = cklassenzeile.MaxRunde)
					' Updated for every couple, also those skipped in IDSF mode, so the separator
					' test follows the full ranking order.
					intRundeVorher = cteilnehmer.Runde
					crangliste.MoveNext()
				Loop
			End If   'Ende If intFlaeche <> 0 Then
			' The ranking recordset is opened and closed once per class row.
			DbXCloseRecordset(crangliste)
			Select Case hHTMLOutput
				Case "IDSF"
					' The closing separator reuses intZeileindex from the last round separator
					' written for this or an earlier row.
					Call SeqFileWrite(hDatei, ConvertANSItoHTML("<TR BGCOLOR='#CC00CC'><TD COLSPAN='" & intZeileindex & "'><IMG src='' width=1></TD></TR>"))
					Call SeqFileWrite(hDatei, ConvertANSItoHTML("</TABLE>&nbsp;<BR>"))
				Case Else
					Call SeqFileWrite(hDatei, ConvertANSItoHTML("</table>"))
					Call SeqFileWrite(hDatei, ConvertANSItoHTML("<p>"))
			End Select
			
			'----- Rundenbezeichnungs- und Statistik-Cursor öffnen -----
			'-----------------------------------------------------------
			If VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) <> -1 Then
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<TABLE BORDER='0' ALIGN=CENTER CELLPADDING='1' CELLSPACING='1' WIDTH='80%' STYLE='font-size: 8pt'>"))
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<TR BGCOLOR='#CC00CC'><TD COLSPAN=10 ALIGN=CENTER STYLE='font-size: 10pt; color: #FFFFDD'><B>Statistics</B></TD></TR>"))
				strSQL = "SELECT * FROM Turnier_Runden WHERE Nr = " & CInt(txtNr.Text) & "  AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & " ORDER BY Nr, Zeile, Runde;"
				tblRundenanzahl = DbXOpenRecordset(dbDRANOVAN, strSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
				
				'----- Rundenbezeichnungen und Statistik auf Stack schreiben -----
				'-----------------------------------------------------------------
				Do While Not tblRundenanzahl.EOF
					DbTblToKon(tblRundenanzahl, lngNr, "Nr")
					DbTblToKon(tblRundenanzahl, intZeile1, "Zeile")
					DbTblToKon(tblRundenanzahl, intRunde1, "Runde")
					'----- Nummer und Index prüfen -----
					crunden.Nr = lngNr
					crunden.Zeile = intZeile1
					crunden.Runde = intRunde1
					crunden.SeekNr()
					
					Tabelle(intRunde1, 3) = crunden.Rundenart
					' Each round links to its own result page, e.g. Nr 12, offset 100, row 7,
					' round 3 give DRANOVAN_0112_WE_07_03.HTM.
					strFilenum = "DRANOVAN_" & VB6.Format(lngNr + hOffsetNennungsDb, "0000") & "_WE_" & VB6.Format(intZeile1, "00") & "_" & VB6.Format(intRunde1, "00") & ".HTM"
					'----- Rundenbezeichnung in die Tabelle schreiben -----
					Select Case Sprache_Renamed
						Case "DE"
							If crunden.BezRunde <> "" Then
								Tabelle(intRunde1, 0) = crunden.BezRunde
								strRundenbez = crunden.BezRunde
							Else
								Tabelle(intRunde1, 0) = Trim(intRunde1) & ". " & Sprache.lblText("runde", Sprache_Renamed)
								strRundenbez = crunden.RundenartBezeichnung
							End If
						Case "EN"
							If crunden.BezRunde <> "" Then
								Tabelle(intRunde1, 0) = crunden.BezRunde
								strRundenbez = crunden.BezRunde
							Else
								Tabelle(intRunde1, 0) = Trim(intRunde1) & ". " & Sprache.lblText("runde", Sprache_Renamed)
								strRundenbez = crunden.RundenartBezeichnung
							End If
						Case Else
							If crunden.BezRunde <> "" Then
								Tabelle(intRunde1, 0) = crunden.BezRunde
								strRundenbez = crunden.BezRunde
							Else
								Tabelle(intRunde1, 0) = Trim(intRunde1) & ". " & Sprache.lblText("runde", Sprache_Renamed)
								strRundenbez = crunden.RundenartBezeichnung
							End If
					End Select
					
					'----- Statistik-Daten in die Tabelle schreiben -----
					Select Case hHTMLOutput
						Case "IDSF"
							Tabelle(intRunde1, 0) = Tabelle(intRunde1, 0)
						Case Else
							' Outside the IDSF layout the round label becomes a link to that
							' round's result page.
							Tabelle(intRunde1, 0) = "<a href=""" & strFilenum & """>" & Tabelle(intRunde1, 0) & "</a>"
					End Select
					Tabelle(intRunde1, 1) = CStr(crunden.AnzPaareRunde)
					' For a round of kind "H" the set column is started minus danced minus set,
					' e.g. 24 started, 12 danced, 4 set gives 8.
					If Tabelle(intRunde1, 3) = "H" Then Tabelle(intRunde1, 2) = CStr(cklassen.AnzPaareGestartet - crunden.AnzPaareRunde - crunden.AnzPaareGesetzt)
					' A round's "set in this round" count is stored in the previous row, or two
					' rows back when the previous round is of kind "H"; round 1 stores its own
					' count first, and round 2 may overwrite it. Round 2 after an "H" round 1
					' writes to row 0, which is never printed.
					If intRunde1 > 1 Then
						If Tabelle(intRunde1 - 1, 3) = "H" Then
							Tabelle(intRunde1 - 2, 2) = CStr(crunden.AnzPaareGesetztInDieserRunde)
						Else
							Tabelle(intRunde1 - 1, 2) = CStr(crunden.AnzPaareGesetztInDieserRunde)
						End If
					Else
						Tabelle(intRunde1, 2) = CStr(crunden.AnzPaareGesetztInDieserRunde)
					End If
					tblRundenanzahl.MoveNext()
				Loop
				DbXCloseRecordset(tblRundenanzahl)
				
				'----- Statistik-Vorspann in die HTML-Datei schreiben -----
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<TR BGCOLOR='#DDDDFF'><TD WIDTH='28%'>&nbsp;"))
				' Always ten columns; rows without a round stay unset and print as empty cells.
				For intSpalte = 1 To 10
					Call SeqFileWrite(hDatei, ConvertANSItoHTML("<TD ALIGN=CENTER WIDTH='8%'><B>" & Tabelle(intSpalte, 0)))
				Next
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("</TD></TR>"))
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<TR BGCOLOR='#CC00CC'><TD COLSPAN=10><IMG src='' width=1></TD></TR>"))
				
				'----- Statistik-Daten in die HTML-Datei schreiben -----
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<TR><TD ALIGN=RIGHT BGCOLOR='#DDDDFF'><B>No. of couples danced"))
				For intSpalte = 1 To 10
					Call SeqFileWrite(hDatei, ConvertANSItoHTML("<TD ALIGN=CENTER WIDTH='8%'><B>" & Tabelle(intSpalte, 1)))
				Next
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("</TD></TR>"))
				
				' Column 2 holds either the "H" formula result or a count moved back from the
				' following round.
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<TR><TD ALIGN=RIGHT BGCOLOR='#DDDDFF'><B>No. of couples set"))
				For intSpalte = 1 To 10
					Call SeqFileWrite(hDatei, ConvertANSItoHTML("<TD ALIGN=CENTER WIDTH='8%'><B>" & Tabelle(intSpalte, 2)))
				Next
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("</TD></TR>"))
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<TR BGCOLOR='#CC00CC'><TD COLSPAN=10><IMG src='' width=1></TD></TR>"))
				
			End If   'Ende cboZeile.ItemData(cboZeile.ListIndex) <> -1
			' Advances and re-reads the key copies that the loop condition tests.
			tblTurnierklassen.MoveNext()
			DbTblToKon(tblTurnierklassen, dblNr, "Nr")
			DbTblToKon(tblTurnierklassen, intZeile, "Zeile")
			
		Loop
' Reached after the last class row, or directly when no class row matched.
EndSub: 
		DbXCloseRecordset(tblTurnierklassen)
		
		Select Case hHTMLOutput
			
			Case "IDSF"
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("</TABLE>"))
			Case Else
		End Select
		
		
		HTML_Copyright(CInt(txtNr.Text), hDatei)
		'----- Autoren, Copyright und Versionsnummer in die HTML-Datei schreiben -----
		Call SeqFileClose(hDatei)
		DbXCloseRecordset(tblAbkürzungen)
		DbXCloseRecordset(tblPerson)
		
		Select Case xArt
			Case "IDSF"
				'Toc-datei für IDSF machen
				strMenuFile = "DRANOVAN_" & VB6.Format(CDbl(txtNr.Text) + hOffsetNennungsDb, "0000") & "_" & VB6.Format(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "00") & "_MENU.HTM"
				strDateiname = PrivIniLesen("DataDir", "%AppPath", "") & "DRANOVAN_" & VB6.Format(CDbl(txtNr.Text) + hOffsetNennungsDb, "0000") & "_" & VB6.Format(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "00") & "_INDEX.HTM"
				hDatei = SeqFileOpen(strDateiname, "OUTPUT", "WRITE")
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<html>"))
				
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<head>"))
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<title>DRANOVAN Competition Results</title>"))
				HMTL_MetaDaten(hDatei)
				
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("</head>"))
				
				' A 120-pixel menu frame on the left and the report frame named "results", which
				' all menu links target.
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<frameset cols='120,*' frameborder='0' framespacing='0' border='0' marginwidth='0' marginheight='0'>"))
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("   <frame name='menu' src='" & strMenuFile & "' marginwidth='10' marginheight='10' scrolling='no'>"))
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("   <frame name='results' src='" & ExtractFileName(strFinaleDatei) & ".HTM' marginwidth='10' marginheight='10' scrolling='yes'>"))
				
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("   <noframes>"))
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("      <body>"))
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("      </body>"))
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("   </noframes>"))
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("</frameset>"))
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("</html>"))
				Call SeqFileClose(hDatei)
				
				'Index-vertikal-Datei machen
				strDateiname = PrivIniLesen("DataDir", "%AppPath", "") & strMenuFile
				hDatei = SeqFileOpen(strDateiname, "OUTPUT", "WRITE")
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<html>"))
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<head>"))
				HTML_Stylesheet(hDatei, "PROP")
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<title>DRANOVAN Competition Results</title>"))
				HMTL_MetaDaten(hDatei)
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("</head>"))
				
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<BODY BGCOLOR='#FFFFDD'><DIV STYLE='font-family: Arial; font-size: 8pt; color: #000000'>"))
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<DIV STYLE='font-size: 10pt; color: #CC00CC'>"))
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<b>"))
				Select Case Sprache_Renamed
					' Header texts come from cklassen, which must still be positioned on the
					' selected row.
					Case "DE" : Call SeqFileWrite(hDatei, ConvertANSItoHTML(cklassen.TurnierartLangtext & "<br>" & cklassen.DisziplinLangtext & "<br>" & cklassen.AlterLangtext))
					Case "EN" : Call SeqFileWrite(hDatei, ConvertANSItoHTML(cklassen.TurnierartLangtextEN & "<br>" & cklassen.DisziplinLangtextEN & "<br>" & cklassen.AlterLangtextEN))
					Case Else : Call SeqFileWrite(hDatei, ConvertANSItoHTML(cklassen.TurnierartLangtext & "<br>" & cklassen.DisziplinLangtext & "<br>" & cklassen.AlterLangtext))
				End Select
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<br>" & strZusatztext))
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<br>" & strLandTS))
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("</b>"))
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<p>"))
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<DIV ALIGN='CENTER'><HR SIZE=1>"))
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<a href='" & ExtractFileName(strFinaleDatei) & ".HTM' target='results'>Competition Report</a>"))
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<br><hr size=1>"))
				'Cp-List (DRANOVAN_Tnrrr_TB.HTM)
				strDateiname = "DRANOVAN_" & VB6.Format(CDbl(txtNr.Text) + hOffsetNennungsDb, "0000") & "_" & VB6.Format(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "00") & "_TB.HTM"
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<a href='" & strDateiname & "' target='results'>Competition Listing</a>"))
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<br><hr size=1>"))
				
				'Tabellen-Einzel-Datei
				'Tnrrr_Wnn_MM.HTM
				strDateiname = "DRANOVAN_" & VB6.Format(CDbl(txtNr.Text) + hOffsetNennungsDb, "0000") & "_WE_" & VB6.Format(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "00") & "_00.HTM"
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<a href='" & strDateiname & "' target='results'>Table of result</a>"))
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<br><hr size=1>"))
				'WRG-Einzel-Datei
				'Tnrrr_WGnn.HTM
				strDateiname = "DRANOVAN_" & VB6.Format(CDbl(txtNr.Text) + hOffsetNennungsDb, "0000") & "_WG_" & VB6.Format(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "00") & ".HTM"
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<a href='" & strDateiname & "' target='results'>Ranking Report</a>"))
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<br><hr size=1>"))
				
				'höchste Runde
				cklassen.Nr = CInt(txtNr.Text)
				cklassen.Zeile = VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
				cklassen.SeekNr()
				
				' With MaxRunde 4 the final-round report link ends in "_04.HTM"; the skating
				' report below uses the same round number with _WS_.
				strDateiname = "DRANOVAN_" & VB6.Format(CDbl(txtNr.Text) + hOffsetNennungsDb, "0000") & "_WE_" & VB6.Format(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "00") & "_" & VB6.Format(cklassen.MaxRunde, "00") & ".HTM"
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<a href='" & strDateiname & "' target='results'>Report of Final Round</a>"))
				
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<br><hr size=1>"))
				strDateiname = "DRANOVAN_" & VB6.Format(CDbl(txtNr.Text) + hOffsetNennungsDb, "0000") & "_WS_" & VB6.Format(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "00") & "_" & VB6.Format(cklassen.MaxRunde, "00") & ".HTM"
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<a href='" & strDateiname & "' target='results'>Skating report</a>"))
				
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<br><hr size=1>"))
				' Leads one directory up to the index page there.
				strDateiname = ".." & "/INDEX.HTM"
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<a href='" & strDateiname & "' target='results'>Index</a>"))
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("<br><hr size=1></div>&nbsp;</div>"))
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("</body>"))
				Call SeqFileWrite(hDatei, ConvertANSItoHTML("</html>"))
				Call SeqFileClose(hDatei)
		End Select
	End Function
End Class
