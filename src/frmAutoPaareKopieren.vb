' Lists the couples of one or more source rows of a tournament, lets the user tick some, and
' copies their Turnier_Teilnehmer records into a target row. Load reads the tournament number from
' the private ini and builds the row filter from the fields of glbAutoPaareKopierenZeile. It fills
' the grid and stores each couple's source row in the zero-width column 5, which the copy handler
' reads back. Grid clicks toggle the "x" marker in column 4. The copy handler copies the marked
' rows into the row named in field 2 of frmTurnierabfolge.txtParam.
Option Strict Off
Option Explicit On
Imports DAO
Friend Class frmAutoPaareKopieren
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Resize exits while this is set.
	''' </summary>
	Dim IsInitializing As Boolean
	
	Dim Alter As Integer
	Dim strAlter As String
	Dim Klasse As Integer
	Dim strKlasse As String
	Dim Disziplin As Integer
	Dim strDisziplin As String
	Dim Turnierart As Integer
	Dim strTurnierart As String
	Dim RArtNr As Integer
	Dim Rundenart As String
	Dim Flaeche As Short
	Dim ArtAuswertung As Integer
	
	
	''' <summary>
	''' Tournament number used as Nr in every query. Load overwrites it per record, then restores it
	''' from the ini.
	''' </summary>
	Dim hNr As Integer
	Dim hNrOrig As Integer
	Dim hZeileOrig As Integer
	Dim hZeileKopierenVon As Integer
	''' <summary>
	''' SQL fragment of source rows joined by " OR Zeile = ", placed inside "(Zeile = ...)" in
	''' Load's query.
	''' </summary>
	Dim hZeileKopierenVonStr As String
	Dim hZeileKopierenAuf As Integer
	Dim rcProc As Integer
	
	''' <summary>
	''' Form and grid sizes from the last layout. Resize scales the grid by the ratio against these
	''' and then replaces them.
	''' </summary>
	Dim hFormWeiteAlt As Integer
	Dim hFormHoeheAlt As Integer
	Dim hGridWeiteAlt As Integer
	Dim hGridHoeheAlt As Integer
	
	Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
		Me.Close()
	End Sub
	Private Sub cmdKopieren_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKopieren.Click
		Dim iStarts_notw_la As Integer
		Dim iStarts_vor_la As Integer
		Dim iPunkte_notw_la As Integer
		Dim iPunkte_vor_la As Integer
		Dim sKlasse_vor_la As String
		Dim sKlasse_neu_la As String
		
		Dim rsTmp As Recordset
		Dim rs As Recordset
		Dim fld As Field
		
		Dim vRueck As Object
		Dim sSQL As String
		Dim iPaar As Integer
		Dim iVorhanden As Boolean
		Dim iPunkte As Integer
		Dim iStarts_notw As Integer
		Dim iStarts_vor As Integer
		Dim iPunkte_notw As Integer
		Dim iPunkte_vor As Integer
		Dim sKlasse_vor As String
		Dim sKlasse_neu As String
		Dim iZeile As Integer
		Dim iSpalte As Short
		Dim lAntwort As Long
		
		' The same query is opened twice: the dynaset rsTmp is the source to read, and the
		' table-type rs receives the new records.
		sSQL = "SELECT * FROM Turnier_Teilnehmer WHERE Nr = " & CStr(hNr) & ";"
		rsTmp = DbXOpenRecordset(dbDRANOVAN, sSQL, RecordsetTypeEnum.dbOpenDynaset, Me, Nothing, 0, Nothing)
		sSQL = "SELECT * FROM Turnier_Teilnehmer WHERE Nr = " & CStr(hNr) & ";"
		rs = DbXOpenRecordset(dbDRANOVAN, sSQL, RecordsetTypeEnum.dbOpenTable, Me, Nothing, 0, Nothing)
		hZeileKopierenAuf = CInt(ExtractFldFromStr(My.Forms.frmTurnierabfolge.txtParam.Text, 2, "T"))
		' Row 0 is the header.
		For iZeile = 1 To Me.grdPaare.Rows - 1
			Me.grdPaare.Row = iZeile
			Me.grdPaare.Col = 4
			' The marker is replaced before copying, so pressing the button again skips this row.
			If Me.grdPaare.Text = "x" Then
				Me.grdPaare.Text = "kopiert"
				Me.grdPaare.Col = 1
				iPaar = CInt(Me.grdPaare.Text)
				' Yes (promoted) sets iVorhanden. No is the default button.
				lAntwort = MessageBox.Show("Ist das Paar " & Trim(CStr(iPaar)) & " aufgestiegen (= JA) oder tanzt es nur in dieser Klasse mit, verbleibt aber in seiner alten Startklasse (= NEIN)?", "DRANOVAN - Kopieren", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
				If lAntwort = DialogResult.Yes Then
					iVorhanden = True
				Else
					iVorhanden = False
				End If
				' A couple already present in the target row is not copied; its row turns red and
				' is marked "Fehler".
				rs.FindFirst("Nr = " & CStr(hNr) & " AND Zeile = " & CStr(hZeileKopierenAuf) & " AND Paar = " & CStr(iPaar))
				If rs.NoMatch Then
					rs.AddNew()
				Else
					MsgBox("Paar existiert bereits")
					For iSpalte = 0 To CShort(Me.grdPaare.Cols - 1)
						Me.grdPaare.Col = iSpalte
						Me.grdPaare.CellBackColor = System.Drawing.Color.Red
						If iSpalte = 4 Then
							Me.grdPaare.Text = "Fehler"
						End If
					Next 
					Continue For
				End If
				' Hidden column 5 holds the source row that Load stored for this couple.
				Me.grdPaare.Col = 5
				hZeileKopierenVon = CInt(Me.grdPaare.Text)
				rsTmp.FindFirst("Nr = " & CStr(hNr) & " AND Zeile = " & CStr(hZeileKopierenVon) & " AND Paar = " & CStr(iPaar))
				If rsTmp.NoMatch Then
					MsgBox("Nicht gefunden")
				Else
					' Counters are read before the field loop, so the promotion decisions below
					' can use them whatever order the fields come in.
					Call DbTblToKon(rsTmp, iPunkte, "Punkte")
					Call DbTblToKon(rsTmp, sKlasse_vor, "klasse_vor")
					Call DbTblToKon(rsTmp, iPunkte_vor, "PunkteVor")
					Call DbTblToKon(rsTmp, iPunkte_notw, "punkte_notw")
					Call DbTblToKon(rsTmp, iStarts_vor, "anz_starts_vor")
					Call DbTblToKon(rsTmp, iStarts_notw, "anz_starts_notw")
					Call DbTblToKon(rsTmp, sKlasse_neu, "klasse_neu")
					
					Call DbTblToKon(rsTmp, sKlasse_vor_la, "klasse_vor_la")
					Call DbTblToKon(rsTmp, iPunkte_vor_la, "punkte_vor_la")
					Call DbTblToKon(rsTmp, iPunkte_notw_la, "punkte_notw_la")
					Call DbTblToKon(rsTmp, iStarts_vor_la, "anz_starts_vor_la")
					Call DbTblToKon(rsTmp, iStarts_notw_la, "anz_starts_notw_la")
					Call DbTblToKon(rsTmp, sKlasse_neu_la, "klasse_neu_la")
					
					' Every source field is written to the new record. Fields without a case keep
					' the source value; the cases below replace identity, results and carry-over
					' counters.
					For Each fld In rsTmp.Fields
						vRueck = System.DBNull.Value
						Call DbTblToKon(rsTmp, vRueck, (fld.Name))
						Select Case LCase(fld.Name)
							Case "nr"
								vRueck = hNr
							Case "zeile"
								vRueck = hZeileKopierenAuf
							Case "paar"
								vRueck = iPaar
							' Placement and points of the new entry start empty: zero placement
							' and points, round 1, no promotion flags.
							Case "platz", "platzbis", "punkte", "punkte_la"
								vRueck = 0
							Case "runde"
								vRueck = 1
							Case "aufstieg"
								vRueck = "N"
							Case "aufstieg_la"
								vRueck = "N"
							Case "sonderzustand"
								vRueck = ""
							Case "klasse_vor"
								vRueck = sKlasse_vor
							Case "punktevor"
								' Promoted with a points target (punkte_notw > 0) resets the
								' carry-over: PunkteVor 0, starts 0, klasse_neu "X". Otherwise the
								' values accumulate, e.g. PunkteVor 12 and Punkte 3 give 15, and 4
								' prior starts give 5.
								If (iVorhanden And (iPunkte_notw > 0)) Then
									vRueck = 0
								Else
									vRueck = iPunkte_vor + iPunkte
								End If
							Case "punkte_notw"
								vRueck = iPunkte_notw
							Case "anz_starts_vor"
								If (iVorhanden And (iPunkte_notw > 0)) Then
									vRueck = 0
								Else
									vRueck = iStarts_vor + 1
								End If
							Case "anz_starts_notw"
								vRueck = iStarts_notw
							Case "klasse_neu"
								If (iVorhanden And (iPunkte_notw > 0)) Then
									vRueck = "X"
								Else
									vRueck = sKlasse_neu
								End If
								
							Case "klasse_vor_la"
								vRueck = sKlasse_vor_la
							Case "punkte_vor_la"
								' The _la counters follow the same rule but are gated by their own
								' target punkte_notw_la, and still add this row's Punkte.
								If (iVorhanden And (iPunkte_notw_la > 0)) Then
									vRueck = 0
								Else
									vRueck = iPunkte_vor_la + iPunkte
								End If
							Case "punkte_notw_la"
								vRueck = iPunkte_notw_la
							Case "anz_starts_vor_la"
								If (iVorhanden And (iPunkte_notw_la > 0)) Then
									vRueck = 0
								Else
									vRueck = iStarts_vor_la + 1
								End If
							Case "anz_starts_notw_la"
								vRueck = iStarts_notw_la
							Case "klasse_neu_la"
								If (iVorhanden And (iPunkte_notw_la > 0)) Then
									vRueck = "X"
								Else
									vRueck = sKlasse_neu_la
								End If
								
							Case Else
						End Select
						
						Call DbKonToTbl(rs, vRueck, (fld.Name))
						Debug.Print("    " & fld.Name)
					Next fld
					' On a false result both recordsets are closed and the loop stops, so later
					' marked rows keep their "x".
					rcProc = DbXUpdate(rs)
					If Not rcProc Then
						Call DbXCloseRecordset(rsTmp)
						Call DbXCloseRecordset(rs)
						Exit Sub
					End If
				End If
			End If
		Next iZeile
		Call DbXCloseRecordset(rsTmp)
		Call DbXCloseRecordset(rs)
	End Sub
	Private Sub frmAutoPaareKopieren_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim Paar As Integer
		Dim Platz As Integer
		Dim iZaehler As Short
		Dim rsTmp As Recordset
		Dim sSQL As String
		Dim oTurnierteilnehmer As New cTurnierteilnehmer
		
		' Baselines are taken before FensterPosLesen. Resize exits only while hFormWeiteAlt is 0,
		' so any resize after this point has sizes to scale from.
		hFormWeiteAlt = Me.Width
		hFormHoeheAlt = Me.Height
		hGridWeiteAlt = Me.grdPaare.Width
		hGridHoeheAlt = Me.grdPaare.Height
		
		Call FensterPosLesen(Me, Nothing, Nothing)
		
		hNr = CInt(PrivIniLesen("Nr", "", ""))
		
		' If field 2 is already the "\\\" end marker, the whole string is used as a single row.
		' Otherwise fields are joined until the marker: fields 3 and 5 give "(Zeile = 3 OR Zeile =
		' 5)".
		If (ExtractFldFromStr(glbAutoPaareKopierenZeile, 2, "T") <> "\\\") Then
			iZaehler = 1
			Do While ExtractFldFromStr(glbAutoPaareKopierenZeile, iZaehler, "T") <> "\\\"
				If iZaehler = 1 Then
					hZeileKopierenVonStr = ExtractFldFromStr(glbAutoPaareKopierenZeile, iZaehler, "T")
				Else
					hZeileKopierenVonStr = hZeileKopierenVonStr & " OR Zeile = " & ExtractFldFromStr(glbAutoPaareKopierenZeile, iZaehler, "T")
				End If
				iZaehler = iZaehler + 1
			Loop
		Else
			hZeileKopierenVonStr = glbAutoPaareKopierenZeile
		End If
		
		sSQL = "SELECT * FROM Turnier_Teilnehmer " & " WHERE Nr = " & CStr(hNr) & " AND (Zeile = " & hZeileKopierenVonStr & ") ORDER BY Nr, Zeile, Platz, Paar;"
		rsTmp = DbXOpenRecordset(dbDRANOVAN, sSQL, RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
		' The caption is taken from the first source row.
		Me.Text = TurnierklasseBezeichnung(hNr, CInt(ExtractFldFromStr(glbAutoPaareKopierenZeile, 1, "T")), "A")
		
		With Me.grdPaare
			.FixedCols = 1
			.FixedRows = 1
			' Column widths scale with the font size. Column 5 gets width 0, which hides the
			' source row.
			Call GridHeaderSetup(Me.grdPaare, 0, "Pl.", CStr(0), CShort(Me.grdPaare.Font.SizeInPoints * 50), System.Drawing.Color.WhiteSmoke)
			Call GridHeaderSetup(Me.grdPaare, 1, "Nr.", CStr(0), CShort(Me.grdPaare.Font.SizeInPoints * 50), System.Drawing.Color.WhiteSmoke)
			Call GridHeaderSetup(Me.grdPaare, 2, "Paar", CStr(0), CShort(Me.grdPaare.Font.SizeInPoints * 400), System.Drawing.Color.WhiteSmoke)
			Call GridHeaderSetup(Me.grdPaare, 3, "Klub", CStr(0), CShort(Me.grdPaare.Font.SizeInPoints * 400), System.Drawing.Color.WhiteSmoke)
			Call GridHeaderSetup(Me.grdPaare, 4, "tanzt mit", CStr(0), CShort(Me.grdPaare.Font.SizeInPoints * 80), System.Drawing.Color.WhiteSmoke)
			Call GridHeaderSetup(Me.grdPaare, 5, "", CStr(0), CShort(0), System.Drawing.Color.WhiteSmoke)
			' Only the header row is kept before filling.
			.Rows = 1
		End With
		With rsTmp
			If Not .EOF Then .MoveFirst()
			Do While Not .EOF
				Me.grdPaare.Rows = Me.grdPaare.Rows + 1
				Me.grdPaare.Row = Me.grdPaare.Rows - 1
				Me.grdPaare.BackColor = System.Drawing.Color.White
				' These reads overwrite the form fields hNr and hZeileKopierenVon with each
				' record's values.
				Call DbTblToKon(rsTmp, hNr, "Nr")
				Call DbTblToKon(rsTmp, hZeileKopierenVon, "Zeile")
				Call DbTblToKon(rsTmp, Paar, "Paar")
				Call DbTblToKon(rsTmp, Platz, "Platz")
				Me.grdPaare.Col = 0
				Me.grdPaare.Text = CStr(Platz)
				Me.grdPaare.Col = 1
				Me.grdPaare.Text = CStr(Paar)
				oTurnierteilnehmer.Nr = hNr
				oTurnierteilnehmer.Zeile = hZeileKopierenVon
				oTurnierteilnehmer.Paar = Paar
				' Loads the couple's name and club by Nr, Zeile and Paar for columns 2 and 3.
				oTurnierteilnehmer.SeekNr()
				Me.grdPaare.Col = 2
				Me.grdPaare.Text = oTurnierteilnehmer.NamePaarZunameZuerst
				Me.grdPaare.Col = 3
				Me.grdPaare.Text = oTurnierteilnehmer.Klub
				Me.grdPaare.Col = 5
				Me.grdPaare.Text = CStr(hZeileKopierenVon)
				.MoveNext()
				If Not .EOF Then
					Call DbTblToKon(rsTmp, hNr, "Nr")
					Call DbTblToKon(rsTmp, hZeileKopierenVon, "Zeile")
				End If
			Loop 
		End With
		
		Call DbXCloseRecordset(rsTmp)
		
		' Restores hNr after the loop overwrote it with record values.
		hNr = CInt(PrivIniLesen("Nr", "", ""))
	End Sub
	Private Sub frmAutoPaareKopieren_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		Dim sKorW As Short
		Dim sKorH As Short
		If IsInitializing Then Exit Sub
		If Me.WindowState = FormWindowState.Minimized Then Exit Sub
		If hFormWeiteAlt = 0 Then Exit Sub
		
		' The margins are the parts of the form outside the grid. Example: form 1000 and grid 800
		' give margin 200; widening the form to 1200 makes the grid 800 × 1000 / 800 = 1000.
		sKorW = CShort(hFormWeiteAlt - hGridWeiteAlt)
		sKorH = CShort(hFormHoeheAlt - hGridHoeheAlt)
		
		Me.grdPaare.Width = CInt(Me.grdPaare.Width * (Me.Width - sKorW) / (hFormWeiteAlt - sKorW))
		' If the form is shorter than the vertical margin, the grid height goes back to its
		' baseline instead of being scaled to a negative size.
		If sKorH > Me.Height Then
			Me.grdPaare.Height = hGridHoeheAlt
		Else
			Me.grdPaare.Height = CInt(Me.grdPaare.Height * (Me.Height - sKorH) / (hFormHoeheAlt - sKorH))
		End If
		
		hFormWeiteAlt = Me.Width
		hFormHoeheAlt = Me.Height
		hGridWeiteAlt = Me.grdPaare.Width
		hGridHoeheAlt = Me.grdPaare.Height
		
		' Both buttons are kept 40 units above the form's bottom edge.
		Me.cmdKopieren.Top = Me.Height - Me.cmdKopieren.Height - 40
		Me.cmdAbbrechen.Top = Me.Height - Me.cmdAbbrechen.Height - 40
		
		glbCheckInWinState = 1
	End Sub
	Private Sub frmAutoPaareKopieren_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' Stores the window position that Load restores with FensterPosLesen.
		Call FensterPosSchreiben(Me, Nothing)
	End Sub
	Private Sub grdPaare_ClickEvent(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles grdPaare.ClickEvent
		Dim iSpalte As Short
		
		Dim oTurnierteilnehmer As New cTurnierteilnehmer
		Dim oTurnierklasse As New cTurnierklassen
		
		With Me.grdPaare
			Select Case .Col
				' Only column 4 toggles. A blank cell gets "x" and a lime row. Any other text,
				' including "kopiert" or "Fehler", is cleared and the row turns white, so the row
				' can be marked again.
				Case 4
					If Trim(.Text) = "" Then
						.CellAlignment = CShort(4)
						.Text = "x"
						For iSpalte = 0 To CShort(Me.grdPaare.Cols - 1)
							Me.grdPaare.Col = iSpalte
							Me.grdPaare.CellBackColor = System.Drawing.Color.Lime
						Next 
					Else
						.Text = ""
						For iSpalte = 0 To CShort(Me.grdPaare.Cols - 1)
							Me.grdPaare.Col = iSpalte
							Me.grdPaare.CellBackColor = System.Drawing.Color.White
						Next 
					End If
			End Select
		End With
	End Sub
End Class
