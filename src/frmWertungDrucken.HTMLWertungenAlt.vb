' Writes an HTML page of judges' scores for one tournament entry, row (Zeile) and round, all taken
' from the form's controls, and returns the path of the file it writes. The argument xArt picks
' the colours and the query, and the shared field modWertungsart picks how rows of
' turnier_ergebnisdruck are laid out. Data goes from a DAO recordset through DbTblToKon into local
' variables, which are written line by line with SeqFileWrite, most of them through
' ConvertANSItoHTML. The tournament record is looked up first, because it sets the language that
' every lblText call uses. After the score tables come a participant or note list, then
' HTML_Copyright, and finally the recordset and the file are closed.
Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmWertungDrucken
	Inherits System.Windows.Forms.Form
	
	
	''' <summary>
	''' xArt "" gives the detail page for the round in txtRunde, and "GESAMT" gives the Tanz = 0
	''' rows of every round of the row. Any other value sets no colours and builds no query.
	''' </summary>
	Function zzz_20060526_HTML_Wertungen(ByRef xArt As String) As String
		
		Dim mRecord As New cTurnierstammdaten
		
		Dim xFName As String
		Dim iFile As Short
		
		Dim idatRec As DAO.Recordset
		Dim SQL As String
		Dim sBez_Runde As String
		
		Dim lOffsetNr As Short
		Dim lOffsetNrS As Short
		
		
		Dim sZeile1Color As String
		Dim sZeile2Color As String
		Dim sDiscColor As String
		
		Dim sZeile1 As Boolean
		Dim sZeileJ1 As Boolean
		
		Dim sTitel As String
		Dim sRunde As String
		Dim sVeranstalter As String
		Dim sTurnierart As String
		Dim sOrt As String
		Dim sKlasse As String
		Dim sAlter As String
		Dim sDisziplin As String
		Dim sDatum As String
		Dim sSchiri As String
		Dim sName As String
		
		Dim lLfdNr As Short
		Dim lPaar As Integer
		Dim sPName As String
		
		Dim sKeineWertung As Boolean
		
		Dim lRunde As Integer
		Dim lTanz As Integer
		Dim sTanzName As String
		
		Dim lWRZ As Integer
		Dim sWRZName As String
		Dim sFiller As String
		Dim sFuss As String
		
		
		Dim lOffsetNennungsDb As Long
		' The offset is read from the ini file with a default of "0" and takes part only in
		' building the file name.
		lOffsetNennungsDb = PrivIniLesen("OffsetNennungsDb", "0", "")
		
		' For "" the shaded cells use #DDDDDD, which is the value that remains after both
		' assignments, and judge names are wrapped in <b>. For "GESAMT" shading is white and no
		' bold tags are added.
		Select Case xArt
			Case Is = ""
				sZeile1Color = "#000000"
				sZeile1Color = "#DDDDDD"
				sDiscColor = "#CCCCCC"
				sZeile2Color = "#CCCCCC"
				sFiller = "<b>"
				sFuss = "</b>"
			Case Is = "GESAMT"
				sZeile1Color = "#FFFFFF"
				sDiscColor = "#FFFFFF"
				sZeile2Color = "#CCCCCC"
				sFiller = ""
				sFuss = ""
			Case Else
				
		End Select
		' CInt fails on text that is not a number. SeekNr loads the tournament, and its language
		' code goes into Sprache_Renamed, which every later lblText call reads.
		mRecord.Nr = CInt(Me.txtNr.Text)
		mRecord.SeekNr()
		Sprache_Renamed = mRecord.SpracheAbk
		
		Call HTML_Wertungsdetails_Menu()
		
		'Datei öffnen
		xFName = PrivIniLesen("DataDir", "%AppPath", "") & "DRANOVAN_" & VB6.Format(CDbl(Me.txtNr.Text) + lOffsetNennungsDb, "0000") & "_WE_" & VB6.Format(VB6.GetItemData(Me.cboZeile, Me.cboZeile.SelectedIndex), "00") & "_" & VB6.Format(Me.txtRunde.Text, "00") & ".HTM"
		' The offset from the ini file changes only the file name. For example, Nr 12 with offset
		' 1000 gives "DRANOVAN_1012_...".
		iFile = SeqFileOpen(xFName, "OUTPUT", "WRITE")
		' The return value is set before any query runs, so the early exit below still returns the
		' path, and the file it names is left empty.
		zzz_20060526_HTML_Wertungen = xFName
		
		
		' The "S" layout sorts by Tanz before judge, because its loops below walk through sections
		' by Tanz. The other layouts sort by judge first. "M" and "A" keep Tanz <= 1000 here
		' because the Tanz >= 1000 rows are read later as the participant list.
		Select Case xArt
			Case Is = ""
				Select Case modWertungsart
					Case Is = "M", "A"
						SQL = "SELECT * FROM turnier_ergebnisdruck WHERE Nr = " & Val(Me.txtNr.Text) & " AND Zeile = " & VB6.GetItemData(Me.cboZeile, Me.cboZeile.SelectedIndex) & " AND Runde = " & Val(Me.txtRunde.Text) & " AND Tanz <= 1000  ORDER BY Nr, Zeile, Runde, Wertungsrichter, Tanz;"
					Case Is = "S"
						SQL = "SELECT * FROM turnier_ergebnisdruck WHERE Nr = " & Val(Me.txtNr.Text) & " AND Zeile = " & VB6.GetItemData(Me.cboZeile, Me.cboZeile.SelectedIndex) & " AND Runde = " & Val(Me.txtRunde.Text) & " ORDER BY Nr, Zeile, Runde, Tanz, Wertungsrichter;"
					Case Is = "P"
						SQL = "SELECT * FROM turnier_ergebnisdruck WHERE Nr = " & Val(Me.txtNr.Text) & " AND Zeile = " & VB6.GetItemData(Me.cboZeile, Me.cboZeile.SelectedIndex) & " AND Runde = " & Val(Me.txtRunde.Text) & " ORDER BY Nr, Zeile, Runde, Wertungsrichter, Tanz;"
					Case Else
						SQL = "SELECT * FROM turnier_ergebnisdruck WHERE Nr = " & Val(Me.txtNr.Text) & " AND Zeile = " & VB6.GetItemData(Me.cboZeile, Me.cboZeile.SelectedIndex) & " AND Runde = " & Val(Me.txtRunde.Text) & " ORDER BY Nr, Zeile, Runde, Wertungsrichter, Tanz;"
				End Select
			Case Is = "GESAMT"
				' GESAMT leaves out the Runde condition and keeps only Tanz = 0 rows, so one table
				' covers every round of the row.
				SQL = "SELECT * FROM turnier_ergebnisdruck WHERE Nr = " & Val(Me.txtNr.Text) & " AND Zeile = " & VB6.GetItemData(Me.cboZeile, Me.cboZeile.SelectedIndex) & " AND Tanz = 0  ORDER BY Nr, Zeile, Wertungsrichter, Tanz;"
			Case Else
				
		End Select
		' A dynaset is opened because the "S" branch later moves inside it with FindFirst.
		idatRec = DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
		
		'Noch irgendwelche Paare für diese Runde?
		If idatRec.RecordCount > 0 Then
			idatRec.MoveFirst()
		Else
			'Keine Paare --> nächste Runde
			Call DbXCloseRecordset(idatRec)
			' Only the file is closed here, and the name has already been returned to the caller.
			Call SeqFileClose(iFile)
			Exit Function
		End If
		
		' GESAMT forces the "M"/"A" layout. Because modWertungsart is a shared field, the change
		' remains after this call returns.
		If xArt = "GESAMT" Then modWertungsart = "M"
		
		' Heading fields are taken from the first record only, and later records are expected to
		' repeat them.
		If modWertungsart <> "" Then
			'Allgemeine Informationen extrahieren (Turnierart, Disziplin,...)
			Call DbTblToKon(idatRec, lRunde, "Runde")
			Call DbTblToKon(idatRec, sBez_Runde, "Bez_Runde")
			Call DbTblToKon(idatRec, sTurnierart, "Turnierart")
			Call DbTblToKon(idatRec, sDisziplin, "Disziplin")
			Call DbTblToKon(idatRec, sAlter, "Alter")
			Call DbTblToKon(idatRec, sKlasse, "Klasse")
			Call DbTblToKon(idatRec, sOrt, "Ort")
			Call DbTblToKon(idatRec, sDatum, "Datum")
			Call DbTblToKon(idatRec, sVeranstalter, "Veranstalter")
			If xArt = "GESAMT" Then
				sTitel = sTurnierart & " / " & sDisziplin & " / " & sAlter & " / " & sKlasse
			Else
				If sBez_Runde <> "" Then
					sTitel = sTurnierart & " / " & sDisziplin & " / " & sAlter & " / " & sKlasse & " / " & sBez_Runde
				Else
					' With no round name, a round number of 2 gives a title ending in "/ 2. "
					' followed by the localized word for round.
					sTitel = sTurnierart & " / " & sDisziplin & " / " & sAlter & " / " & sKlasse & " / " & Trim(CStr(lRunde)) & ". " & lblText("runde", Sprache_Renamed)
				End If
			End If
			' The place, date and organizer line is used both in the page title and under the
			' heading.
			sSchiri = sOrt & " / " & sDatum & " / " & sVeranstalter
		Else
			sTitel = ""
			sSchiri = ""
		End If
		
		Call SeqFileWrite(iFile, ConvertANSItoHTML("<html><head>"))
		Call HTML_Stylesheet(iFile, "PROP")
		Call SeqFileWrite(iFile, ConvertANSItoHTML("<title>"))
		Call SeqFileWrite(iFile, ConvertANSItoHTML(lblText("wertungsdetails", Sprache_Renamed) & " - " & sSchiri))
		Call SeqFileWrite(iFile, ConvertANSItoHTML("</title></head>"))
		
		Call SeqFileWrite(iFile, ConvertANSItoHTML("<center><H1>" & lblText("wertungsdetails", Sprache_Renamed) & "</H1></center>"))
		Call SeqFileWrite(iFile, ConvertANSItoHTML("<p>"))
		Call SeqFileWrite(iFile, ConvertANSItoHTML("<center>"))
		Call SeqFileWrite(iFile, ConvertANSItoHTML("<p>" & sTitel & "<br>"))
		Call SeqFileWrite(iFile, ConvertANSItoHTML(sSchiri & "</center>"))
		Call SeqFileWrite(iFile, ConvertANSItoHTML("<p>"))
		
		
		Select Case modWertungsart
			Case Is = "M", "A"
				Select Case xArt
					Case ""
						Call SeqFileWrite(iFile, ConvertANSItoHTML("<table width=100% cellspacing=0 border=0><tr>"))
					Case "GESAMT"
						Call SeqFileWrite(iFile, ConvertANSItoHTML("<table width=100% cellspacing=0 border=1><tr>"))
						Call SeqFileWrite(iFile, ConvertANSItoHTML("<td colspan=16 bgcolor='" & sZeile2Color & "'>" & sBez_Runde & "<tr>"))
					Case Else
						
				End Select
				
				' The first record is the header row: its judge name fills the first cell, and
				' Paar_01, Paar_02, … are written until the first empty one. If Paar_01 to Paar_03
				' are filled, three cells are written and lLfdNr ends at 4.
				Call DbTblToKon(idatRec, sWRZName, "Wertungsrichter_Name")
				Call SeqFileWrite(iFile, ConvertANSItoHTML("<td width='25%' align='left'>"))
				Call SeqFileWrite(iFile, ConvertANSItoHTML(sWRZName))
				lLfdNr = 1
				sZeile1 = False
				Call DbTblToKon(idatRec, sPName, "Paar_" & VB6.Format(lLfdNr, "00"))
				Do While sPName <> ""
					Call SeqFileWrite(iFile, ConvertANSItoHTML("<td width='5%' align='center'"))
					' The shading flag starts False, so the first pair cell is plain, the second
					' is shaded, and so on. The color attribute is added only when the name is not
					' empty.
					If sZeile1 = True Then
						If sPName <> "" Then
							Call SeqFileWrite(iFile, ConvertANSItoHTML(" bgcolor='" & sZeile1Color & "'"))
						End If
						sZeile1 = False
					Else
						sZeile1 = True
					End If
					Call SeqFileWrite(iFile, ConvertANSItoHTML(">"))
					Call SeqFileWrite(iFile, ConvertANSItoHTML(sPName))
					lLfdNr = lLfdNr + 1
					Call DbTblToKon(idatRec, sPName, "Paar_" & VB6.Format(lLfdNr, "00"))
				Loop 
				
				Call SeqFileWrite(iFile, ConvertANSItoHTML("</tr>"))
				
				'--- Dummy Paar für Gesamt? ---
				lOffsetNr = lLfdNr
				'--- Dummy Paar für Gesamt? ---
				idatRec.MoveNext()
				
				' Every later row writes lOffsetNr cells, which is one more than the header's
				' count; with three header pairs that is Paar_01 to Paar_04. The flags set per
				' record decide the shading.
				Do While Not idatRec.EOF
					Call DbTblToKon(idatRec, lWRZ, "Wertungsrichter")
					Call DbTblToKon(idatRec, sWRZName, "Wertungsrichter_Name")
					Call DbTblToKon(idatRec, sBez_Runde, "Bez_Runde")
					Call DbTblToKon(idatRec, lRunde, "Runde")
					' An empty judge name marks a separator record. With Tanz = 0 it becomes a
					' blank full-width row.
					If sWRZName = "" Then
						sKeineWertung = True
					Else
						sKeineWertung = False
					End If
					Call DbTblToKon(idatRec, lTanz, "Tanz")
					Call DbTblToKon(idatRec, sTanzName, "Tanz_Name")
					Call SeqFileWrite(iFile, ConvertANSItoHTML("<tr>"))
					If xArt = "GESAMT" Then
						' In GESAMT, the record whose judge name is the localized start-number
						' label plus " -->" begins a new round. A band holding the round name is
						' written before it, shaded when Tanz is 0.
						If sWRZName = lblText("startnummer", Sprache_Renamed) & " -->" And sBez_Runde <> "" Then
							If lTanz = 0 Then
								Call SeqFileWrite(iFile, ConvertANSItoHTML("<td colspan=16 bgcolor='" & sZeile2Color & "'>" & sBez_Runde & "<tr>"))
							Else
								Call SeqFileWrite(iFile, ConvertANSItoHTML("<td colspan=16>" & sBez_Runde & "<tr>"))
							End If
						End If
					End If
					' Tanz 0 records are judge rows: the name cell gets sDiscColor, and sZeileJ1
					' gives all their non-empty pair cells the same colour. Other records are
					' indented dance rows that alternate with sZeile1Color.
					If lTanz = 0 Then
						If sKeineWertung Then
							Call SeqFileWrite(iFile, ConvertANSItoHTML("<td colspan=16>&nbsp;<tr>"))
							sZeileJ1 = False
						Else
							Call SeqFileWrite(iFile, ConvertANSItoHTML("<td width='25%' bgcolor='" & sDiscColor & "'>" & sFiller & sWRZName & sFuss))
							sZeileJ1 = True
						End If
					Else
						sZeileJ1 = False
						Call SeqFileWrite(iFile, ConvertANSItoHTML("<td width='25%' align='left'"))
						If sZeile1 = True Then
							If sTanzName <> "" Then
								Call SeqFileWrite(iFile, ConvertANSItoHTML(" bgcolor='" & sZeile1Color & "'"))
							End If
							sZeile1 = False
						Else
							sZeile1 = True
						End If
						Call SeqFileWrite(iFile, ConvertANSItoHTML(">"))
						Call SeqFileWrite(iFile, ConvertANSItoHTML("&nbsp;&nbsp;&nbsp;&nbsp;"))
						Call SeqFileWrite(iFile, ConvertANSItoHTML(sTanzName))
					End If
					' The flag is reset so that the pair cells of each row begin plain, whatever
					' the name cell did.
					sZeile1 = False
					For lLfdNr = 1 To lOffsetNr
						Call DbTblToKon(idatRec, sPName, "Paar_" & VB6.Format(lLfdNr, "00"))
						Call SeqFileWrite(iFile, ConvertANSItoHTML("<td width='5%' align='center'"))
						If sZeileJ1 = True Then
							If sPName <> "" Then
								Call SeqFileWrite(iFile, ConvertANSItoHTML(" bgcolor='" & sDiscColor & "'"))
							End If
						Else
							If sZeile1 = True Then
								If sPName <> "" Then
									Call SeqFileWrite(iFile, ConvertANSItoHTML(" bgcolor='" & sZeile1Color & "'"))
								End If
								sZeile1 = False
							Else
								sZeile1 = True
							End If
						End If
						Call SeqFileWrite(iFile, ConvertANSItoHTML(">"))
						Call SeqFileWrite(iFile, ConvertANSItoHTML(sPName))
					Next 
					Call SeqFileWrite(iFile, ConvertANSItoHTML("</tr>"))
					' The reset keeps the shading of one row from carrying over into the next.
					sZeile1 = False
					idatRec.MoveNext()
				Loop 
				Call SeqFileWrite(iFile, ConvertANSItoHTML("</table>"))
				Call SeqFileWrite(iFile, ConvertANSItoHTML("<p>"))
				sZeile1 = False
			Case Is = "S"
				' The first record was used only for the heading fields and is skipped. Judge -1
				' opens a section titled by Tanz_Name, 9999 closes it, 0 writes an empty first
				' cell, and any other value writes the judge number followed by 17 fixed pair
				' columns.
				idatRec.MoveNext()
				Do While Not idatRec.EOF And lTanz < 99
					Call DbTblToKon(idatRec, lWRZ, "Wertungsrichter")
					Call DbTblToKon(idatRec, lTanz, "Tanz")
					Call DbTblToKon(idatRec, sTanzName, "Tanz_Name")
					If lWRZ = -1 Then
						Call SeqFileWrite(iFile, ConvertANSItoHTML(sFiller & sTanzName & sFuss))
						Call SeqFileWrite(iFile, ConvertANSItoHTML("<table cellspacing=0 border=0 width=""100%"">"))
						sZeile1 = True
					Else
						If lWRZ = 9999 Then
							Call SeqFileWrite(iFile, ConvertANSItoHTML("</table>"))
							Call SeqFileWrite(iFile, ConvertANSItoHTML("<p>"))
						Else
							Call SeqFileWrite(iFile, ConvertANSItoHTML("<tr>"))
							Call SeqFileWrite(iFile, ConvertANSItoHTML("<td width='10%' align='center'>"))
							If lWRZ = 0 Then
								Call SeqFileWrite(iFile, ConvertANSItoHTML("&nbsp;"))
							Else
								Call SeqFileWrite(iFile, ConvertANSItoHTML(Trim(CStr(lWRZ))))
							End If
							sZeile1 = True
							For lLfdNr = 1 To 17
								Call DbTblToKon(idatRec, sPName, "Paar_" & VB6.Format(lLfdNr, "00"))
								Call SeqFileWrite(iFile, ConvertANSItoHTML("<td width='5%' align='center'"))
								If sZeile1 = True Then
									If Trim(sPName) <> "" Then
										Call SeqFileWrite(iFile, ConvertANSItoHTML(" bgcolor='" & sZeile1Color & "'"))
									End If
									sZeile1 = False
								Else
									sZeile1 = True
								End If
								Call SeqFileWrite(iFile, ConvertANSItoHTML(">"))
								Call SeqFileWrite(iFile, ConvertANSItoHTML(sPName))
							Next 
							Call SeqFileWrite(iFile, ConvertANSItoHTML("</tr>"))
						End If
					End If
					idatRec.MoveNext()
					' Tanz is read again after the move, so that the loop condition tests the
					' record just reached.
					Call DbTblToKon(idatRec, lTanz, "Tanz")
				Loop 
				Call SeqFileWrite(iFile, ConvertANSItoHTML("</table>"))
				Call SeqFileWrite(iFile, ConvertANSItoHTML("<p>"))
				' This is a DAO find criterion, not a query. Within the rows already selected it
				' finds the first one with Tanz >= 99 and judge >= -1. The loop then runs until
				' Tanz reaches 201, because those rows are printed later as notes.
				SQL = "Nr >= " & Val(Me.txtNr.Text) & " AND Zeile >= " & VB6.GetItemData(Me.cboZeile, Me.cboZeile.SelectedIndex) & " AND Runde >= " & Val(Me.txtRunde.Text) & " AND Tanz >= 99 " & " AND Wertungsrichter >= -1 "
				idatRec.FindFirst(SQL)
				Do While Not idatRec.EOF And lTanz < 201
					Call DbTblToKon(idatRec, lWRZ, "Wertungsrichter")
					Call DbTblToKon(idatRec, lTanz, "Tanz")
					Call DbTblToKon(idatRec, sTanzName, "Tanz_Name")
					If lWRZ = -1 Then
						Call SeqFileWrite(iFile, ConvertANSItoHTML(sFiller & sTanzName & sFuss))
						Call SeqFileWrite(iFile, ConvertANSItoHTML("<table cellspacing=0 border=0 width=""100%"">"))
					Else
						If lWRZ = 9999 Then
							Call SeqFileWrite(iFile, ConvertANSItoHTML("</table>"))
							Call SeqFileWrite(iFile, ConvertANSItoHTML("<p>"))
						Else
							Call SeqFileWrite(iFile, ConvertANSItoHTML("<tr>"))
							Call SeqFileWrite(iFile, ConvertANSItoHTML("<td width=""5%"" align=""right"">"))
							If lWRZ = 0 Then
								Call SeqFileWrite(iFile, ConvertANSItoHTML("&nbsp;"))
							Else
								Call SeqFileWrite(iFile, ConvertANSItoHTML(Trim(CStr(lWRZ))))
							End If
							' A judge 0 record is the column header. It reads Paar_nn until one is
							' empty and writes that empty cell too, so with Paar_01 to Paar_05
							' filled it writes six cells and lLfdNr ends at 7, which makes
							' lOffsetNrS 8. Four blank cells then cover the two Feld columns and
							' the rest of the row.
							If lWRZ = 0 Then
								lLfdNr = 1
								sPName = "xxx"
								Do While sPName <> ""
									Call DbTblToKon(idatRec, sPName, "Paar_" & VB6.Format(lLfdNr, "00"))
									Call SeqFileWrite(iFile, ConvertANSItoHTML("<td width=""5%"" align=""right"">"))
									Call SeqFileWrite(iFile, ConvertANSItoHTML(sPName))
									lLfdNr = lLfdNr + 1
								Loop 
								lOffsetNrS = lLfdNr + 1
								For lLfdNr = 1 To 4
									Call SeqFileWrite(iFile, ConvertANSItoHTML("<td width=""5%"" align=""right"">"))
									Call SeqFileWrite(iFile, ConvertANSItoHTML("&nbsp;"))
								Next 
							Else
								' Data rows read Paar_01 up to lOffsetNrS - 1, which is 7 in the
								' example above. This count comes from the last judge 0 record
								' seen; before one has appeared lOffsetNrS is 0 and no pair cells
								' are written.
								For lLfdNr = 1 To lOffsetNrS - 1
									Call DbTblToKon(idatRec, sPName, "Paar_" & VB6.Format(lLfdNr, "00"))
									Call SeqFileWrite(iFile, ConvertANSItoHTML("<td width=""5%"" align=""right"">"))
									Call SeqFileWrite(iFile, ConvertANSItoHTML(sPName))
								Next 
								' Feld_01 and Feld_02 fill the last two columns of each data row.
								Call DbTblToKon(idatRec, sPName, "Feld_01")
								Call SeqFileWrite(iFile, ConvertANSItoHTML("<td width=""10%"" align=""right"">"))
								Call SeqFileWrite(iFile, ConvertANSItoHTML(sPName))
								Call DbTblToKon(idatRec, sPName, "Feld_02")
								Call SeqFileWrite(iFile, ConvertANSItoHTML("<td width=""30%"">"))
								Call SeqFileWrite(iFile, ConvertANSItoHTML(sPName))
								Call SeqFileWrite(iFile, ConvertANSItoHTML("</tr>"))
							End If
						End If
					End If
					
					idatRec.MoveNext()
					Call DbTblToKon(idatRec, lTanz, "Tanz")
				Loop 
			Case Is = "P"
				
			Case Else
				' Any other modWertungsart, including an empty one, writes only this fixed German
				' notice.
				Call SeqFileWrite(iFile, ConvertANSItoHTML("keine Wertungen gefunden!<p>"))
		End Select
		
		' The closing list is written only on single-round pages.
		If xArt <> "GESAMT" Then
			Select Case modWertungsart
				Case Is = "M", "A"
					SQL = "SELECT * FROM turnier_ergebnisdruck WHERE Nr = " & Val(Me.txtNr.Text) & " AND Zeile = " & VB6.GetItemData(Me.cboZeile, Me.cboZeile.SelectedIndex) & " AND Runde = " & Val(Me.txtRunde.Text) & " AND Tanz >= 1000  ORDER BY Nr, Zeile, Runde, Wertungsrichter, Tanz;"
					' The current recordset is closed before the variable is reassigned, so only
					' one is open at a time.
					Call DbXCloseRecordset(idatRec)
					idatRec = DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
					Call SeqFileWrite(iFile, ConvertANSItoHTML("<table>"))
					Call SeqFileWrite(iFile, ConvertANSItoHTML("<tr>"))
					' The participant lines are written without ConvertANSItoHTML, so the stored
					' text goes into the page unchanged.
					Call SeqFileWrite(iFile, "<td colspan=2>" & lblText("teilnehmer", Sprache_Renamed) & ":")
					Call SeqFileWrite(iFile, "</tr>")
					Do While Not idatRec.EOF
						' Each Tanz >= 1000 record gives one participant, with the start number in
						' Paar_30 and the name in Feld_01.
						Call DbTblToKon(idatRec, lPaar, "Paar_30")
						Call DbTblToKon(idatRec, sName, "Feld_01")
						Call SeqFileWrite(iFile, ConvertANSItoHTML("<tr>"))
						Call SeqFileWrite(iFile, "<td align=right>" & Trim(CStr(lPaar)))
						Call SeqFileWrite(iFile, "<td>" & sName)
						Call SeqFileWrite(iFile, "</tr>")
						idatRec.MoveNext()
					Loop 
					Call SeqFileWrite(iFile, ConvertANSItoHTML("<tr>"))
					Call SeqFileWrite(iFile, "<td colspan=2>&nbsp;<br>")
					Call SeqFileWrite(iFile, "</tr>")
					Call SeqFileWrite(iFile, "</table>")
				Case Is = "S", "P"
					' "S" and "P" list the Tanz_Name of each Tanz = 201 record as a line of notes.
					SQL = "SELECT * FROM turnier_ergebnisdruck WHERE Nr = " & Val(Me.txtNr.Text) & " AND Zeile = " & VB6.GetItemData(Me.cboZeile, Me.cboZeile.SelectedIndex) & " AND Runde = " & Val(Me.txtRunde.Text) & " AND Tanz = 201 " & " ORDER BY Nr, Zeile, Runde, Wertungsrichter, Tanz;"
					Call DbXCloseRecordset(idatRec)
					idatRec = DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
					Call SeqFileWrite(iFile, ConvertANSItoHTML("<table>"))
					Do While Not idatRec.EOF
						Call DbTblToKon(idatRec, sName, "Tanz_Name")
						Call SeqFileWrite(iFile, ConvertANSItoHTML("<tr>"))
						Call SeqFileWrite(iFile, "<td>" & sName)
						Call SeqFileWrite(iFile, "</tr>")
						idatRec.MoveNext()
					Loop 
					Call SeqFileWrite(iFile, ConvertANSItoHTML("<tr>"))
					Call SeqFileWrite(iFile, "<td>&nbsp;<br>")
					Call SeqFileWrite(iFile, "</tr>")
					Call SeqFileWrite(iFile, "</table>")
				Case Else
					
			End Select
		End If
		
		'Copyright
		Call HTML_Copyright(CInt(Me.txtNr.Text), iFile)
		
		
		' The recordset closed here is whichever one is current: the first one on GESAMT pages, or
		' the one reopened for the closing list.
		Call DbXCloseRecordset(idatRec)
		
		Call SeqFileClose(CShort(iFile))
		
	End Function
End Class
