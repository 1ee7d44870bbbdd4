' Shows tournaments as a tree and runs tournament, class and round actions from its context menus.
' TreeTurnierlisteLaden builds a root node and one node per tournament in a configured number
' range, and adds class rows and rounds only under the tournament whose number is passed in. Each
' node's Tag holds its numbers as four-digit fields. MouseUp and the menu Opening handlers split
' the selected node's Tag into hTreeNr, hTreeZeile and hTreeRunde, and the Click handlers read
' those fields. So a menu action works on the node that was selected when the menu opened; the
' handlers open dialogs, set globals, switch the current round through AktuelleRundeSchreiben, and
' several rebuild the tree afterwards.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Windows.Forms
Imports System.ComponentModel
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmTreeTurniere
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Tag fields of the last selected node, kept as strings. ExtractTag and the Opening handlers
	''' fill them, and every menu handler reads them through CInt or Val; Val gives 0 for
	''' non-numeric text, while CInt raises an error.
	''' </summary>
	Private hTreeNr As String
	Private hTreeZeile As String
	Private hTreeRunde As String
	
	''' <summary>
	''' Copy of Aktuell taken before a dialog switches the current round; the import handler writes
	''' these values back after its dialog closes.
	''' </summary>
	Private hAktuellNrAlt As Integer
	Private hAktuellZeileAlt As Integer
	Private hAktuellRundeAlt As Integer
	Private hAktuellStreamAlt As Integer
	
	''' <summary>
	''' With xArt 1 the query covers the configured number range under an "Alle Turniere" root. With
	''' xArt 2 it covers only tournament xNr. In both cases, class and round nodes are created only
	''' for rows whose Nr equals a non-zero xNr.
	''' </summary>
	Public Sub TreeTurnierlisteLaden(ByRef xNr As Integer, ByRef xArt As Short)
		'+++VERSION+++
		'++ 8.1.0.0
		'+++ENDE+++
		
		Dim rsT As DAO.Recordset
		Dim rsZ As DAO.Recordset
		Dim rsR As DAO.Recordset
		Dim TurnierStammdaten As cTurnierstammdaten
		Dim TurnierZeilen As cTurnierklassen
		Dim TurnierRunden As cTurnierrunden
		
		Dim vTurnierNode As System.Windows.Forms.TreeNode
		Dim vKlasseNode As System.Windows.Forms.TreeNode
		Dim vRundenNode As System.Windows.Forms.TreeNode
		
		Dim nodx As System.Windows.Forms.TreeNode
		Dim nody As System.Windows.Forms.TreeNode
		Dim nodz As System.Windows.Forms.TreeNode
		
		Dim vTurnierDatum As String
		Dim vTurnierName As String
		Dim vKlasseBez As String
		Dim vRundeBez As String
		
		Dim Zeilennummer As Integer
		Dim Nummer As Integer
		Dim Runde As Integer
		Dim jjj As String
		Dim kkk As String
		Dim Von As Integer
		Dim Bis As Integer
		Dim hKlasseZeile As Integer
		Dim hZeilenZeile As Integer
		Dim hZeilenRunde As String
		Dim hZeilenBez As String
		Dim hVonString As String
		
		Dim xxxx As Integer
		
		TurnierStammdaten = New cTurnierstammdaten
		TurnierZeilen = New cTurnierklassen
		TurnierRunden = New cTurnierrunden
		
		On Error GoTo TTLFehler
		
		tvwTurnierliste.Nodes.Clear()
		' Range comes from the private ini with defaults 0 and 9999. If Von is above Bis the range
		' narrows to one number; for example, Von 120 and Bis 50 make both 120.
		Von = PrivIniLesen("TreeNrVon", CStr(0), "")
		Bis = PrivIniLesen("TreeNrBis", CStr(9999), "")
		If Von > Bis Then
			Bis = Von
		End If
		
		'Tabellenstring ermitteln
		hVonString = "_AlleTurniere"
		
		' The right joins keep tournaments without classes and classes without rounds, so Zeile
		' and Runde can be empty. The sort by Nr, Zeile, Runde is what the group-change checks in
		' the loop depend on.
		Select Case xArt
			Case 1
				jjj = "SELECT Turnier_Runden.Runde," &
				"              Turnier_Klassen.Zeile," &
				"              Turnier_Stammdaten.Nr, Turnier_Stammdaten.Datum " &
				"FROM Turnier_Runden RIGHT JOIN (Turnier_Klassen RIGHT JOIN Turnier_Stammdaten " &
				"   ON Turnier_Klassen.Nr = Turnier_Stammdaten.Nr) " &
				"   ON (Turnier_Runden.Nr = Turnier_Klassen.Nr)" &
				"   AND (Turnier_Runden.Zeile = Turnier_Klassen.Zeile) " &
				"WHERE Turnier_Stammdaten.Nr >= " & Von & "  " & " AND Turnier_Stammdaten.Nr <= " & Bis &
				" ORDER BY Turnier_Stammdaten.Nr, Turnier_Klassen.Zeile, Turnier_Runden.Runde;"
			Case 2
				jjj = "SELECT Turnier_Runden.Runde," &
				"              Turnier_Klassen.Zeile," &
				"              Turnier_Stammdaten.Nr, Turnier_Stammdaten.Datum " &
				"FROM Turnier_Runden RIGHT JOIN (Turnier_Klassen RIGHT JOIN Turnier_Stammdaten " &
				"   ON Turnier_Klassen.Nr = Turnier_Stammdaten.Nr) " &
				"   ON (Turnier_Runden.Nr = Turnier_Klassen.Nr)" &
				"   AND (Turnier_Runden.Zeile = Turnier_Klassen.Zeile) " &
				"WHERE Turnier_Stammdaten.Nr = " & xNr &
				" ORDER BY Turnier_Stammdaten.Nr, Turnier_Klassen.Zeile, Turnier_Runden.Runde;"
			Case Else
				MsgBox("Ungültiger Parameter [xArt] in TreeTurniereLaden!")
		End Select
		
		rsT = DbXOpenRecordset(dbDRANOVAN, jjj, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
		
		' The root is added before the empty-result exit, so an empty range still shows the root
		' node alone.
		If xArt = 1 Then
			nodx = tvwTurnierliste.Nodes.Add("Alle Turniere")
			nodx.ContextMenuStrip = mnuRoot
		End If
		
		If rsT.RecordCount = 0 Then
			Exit Sub
		End If
		rsT.MoveFirst()
		
		' hKlasseZeile tracks the last tournament number seen and hZeilenZeile the last class row;
		' a change in either starts a new node.
		hKlasseZeile = 0
		hZeilenZeile = 0
		
		Do While Not rsT.EOF
			'Daten Verjünglichen
			DbTblToKon(rsT, nummer, "Nr")
			DbTblToKon(rsT, zeilennummer, "Zeile")
			DbTblToKon(rsT, Runde, "Runde")
			' Tag strings for Nr 12, Zeile 3, Runde 2 are "_0012" for the tournament node,
			' "_0012_0003" for the class node and "_0012_0003_0002" for the round node.
			jjj = VB6.Format(nummer, "0000")
			kkk = VB6.Format(zeilennummer, "0000")
			hVonString = "_" & jjj
			hZeilenBez = "_" & jjj & "_" & kkk
			hZeilenRunde = "_" & jjj & "_" & kkk & "_" & VB6.Format(Runde, "0000")
			
			'''Datensatz Datum und Bezeichnung
			TurnierStammdaten.Nr = nummer
			' Label format is "Datum / Bezeichnung (Nr)", read from the record that SeekNr
			' positions for this number.
			TurnierStammdaten.SeekNr()
			vTurnierDatum = TurnierStammdaten.Datum
			vTurnierName = TurnierStammdaten.Bezeichnung
			vTurnierName = vTurnierDatum & " / " & vTurnierName & " (" & Trim(CStr(nummer)) & ")"
			'''Datensatz Alles
			If nummer = xNr And xNr <> 0 Then
				'Zeilendatei holen
				TurnierZeilen.Nr = nummer
				TurnierZeilen.Zeile = zeilennummer
				TurnierZeilen.SeekNr()
				' Class and round labels are built only for the selected tournament. For class row
				' 3 the label is "Alter Disziplin Klasse (3)", and round 2 gives "2. Runde".
				vKlasseBez = TurnierZeilen.Alter & " " & TurnierZeilen.Disziplin & " " & TurnierZeilen.Klasse & " (" & Trim(CStr(zeilennummer)) & ")"
				'Rundenbezeichnung
				vRundeBez = Trim(CStr(Runde)) & ". Runde"
			End If
			' Records with tournament number 0 add no node.
			If nummer <> 0 Then
				' When the tournament changes, the first class node of the selected tournament is
				' added here. hZeilenZeile is then set to that row, so the row-change test below
				' does not add it a second time.
				If nummer <> hKlasseZeile Then
					If xArt = 1 Then
						vTurnierNode = nodx.Nodes.Add(vTurnierName)
						vTurnierNode.ContextMenuStrip = mnuTurnier
						vTurnierNode.Tag = hVonString
					End If
					hKlasseZeile = nummer
					If nummer = xNr And xNr <> 0 Then
						vKlasseNode = vTurnierNode.Nodes.Add(vKlasseBez)
						vKlasseNode.ContextMenuStrip = mnuZeile
						vKlasseNode.Tag = hZeilenBez
					End If
					hZeilenZeile = zeilennummer
				End If
				' A later class row of the same tournament opens a new class node. Row 0 opens
				' none, so rounds stay under the previous class node.
				If zeilennummer <> hZeilenZeile And zeilennummer <> 0 Then
					If nummer = xNr And xNr <> 0 Then
						vKlasseNode = vTurnierNode.Nodes.Add(vKlasseBez)
						vKlasseNode.ContextMenuStrip = mnuZeile
						vKlasseNode.Tag = hZeilenBez
					End If
					hZeilenZeile = zeilennummer
				End If
				' Each record of the selected tournament adds one round node under the class node
				' created last.
				If nummer = xNr And xNr <> 0 Then
					vRundenNode = vKlasseNode.Nodes.Add(vRundeBez)
					vRundenNode.ContextMenuStrip = mnuRunde
					vRundenNode.Tag = hZeilenRunde
				End If
			End If
			
			rsT.MoveNext()
		Loop 
		
		' Expands the tree down to the last class node added. When no class node was created,
		' error 91 is raised and the handler resumes past it.
		vKlasseNode.EnsureVisible()
		
		Exit Sub
TTLFehler: 
		' Errors 91 and 35602 resume silently. Any other error shows a message and also resumes at
		' the next statement, so the loop carries on with the following record.
		Select Case Err.Number
			Case 91 '[Error 91] - Objektvariable oder With-Blockvariable nicht festgelegt
				Resume Next
			Case 35602 '[Error 35602] - Von ActivateKeyboardLayout außerhalb eines Fensters aufgerufen
				Resume Next
		End Select
		MsgBox("[TreeTurnierlisteLaden - Fehler01] - " & ErrorToString())
		Resume Next
	End Sub
	
	
	Private Sub frmTreeTurniere_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		'+++VERSION+++
		'++ 8.1.0.0
		'+++ENDE+++
		
		FensterPosLesen(Me, Nothing, Nothing)
		
		' Builds the full tree with the current tournament expanded, after the stored window
		' position is applied.
		Call TreeTurnierlisteLaden(Aktuell.Nr, 1)
		
	End Sub

	
	Private Sub frmTreeTurniere_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		FensterPosSchreiben(Me, Nothing)
	End Sub

	
	''' <summary>
	''' A Nothing tag leaves the three fields unchanged. Fields 2, 3 and 4 of the tag, split on the
	''' delimiter Chr(85), become number, row and round.
	''' </summary>
	Public Sub ExtractTag(ByVal xTag As Object)
		
		If IsNothing(xTag) Then
			Exit Sub
		End If
		
		hTreeNr = ExtractFldFromStr(xTag, 2, Chr(85))
		hTreeZeile = ExtractFldFromStr(xTag, 3, Chr(85))
		hTreeRunde = ExtractFldFromStr(xTag, 4, Chr(85))
		
	End Sub
	
	Private Sub tvwTurniere_MouseUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxComctlLib.ITreeViewEvents_MouseUpEvent)
	End Sub
	
	Private Sub mnuCheckIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCheckIn.Click
		'+++VERSION+++
		'++ 8.1.0.0
		'+++ENDE+++
		
		Dim HeatCheckIn As frmCheckIn
		HeatCheckIn = New frmCheckIn
		
		' Check-in parameters travel through globals. A NullReferenceException from the dialog is
		' swallowed.
		glbCheckInWinState = 9999
		glbCheckInZeile = CInt(hTreeZeile)
		
		Try
			Call HeatCheckIn.ShowDialog()
			HeatCheckIn.Dispose()
		Catch ex As NullReferenceException
		End Try
		
	End Sub
	
	Private Sub mnuDefaultZeile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDefaultZeile.Click
		' Makes the selected class row current in its tournament, starting at round 1 and stream
		' 1.
		Call AktuelleRundeSchreiben(Val(hTreeNr), Val(hTreeZeile), 1, 1)
	End Sub
	
	Private Sub mnuDruckenZeile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDruckenZeile.Click
		'+++VERSION+++
		'++ 8.1.0.0
		'+++ENDE+++
		
		Dim xDrucken As frmWertungDrucken
		
		' Printing parameters travel through globals. Round 0 is passed for a whole class, and the
		' tournament print below also passes row 1.
		glbDruckenNr = CInt(hTreeNr)
		glbDruckenZeile = CInt(hTreeZeile)
		glbDruckenRunde = 0
		
		xDrucken = New frmWertungDrucken
		Call xDrucken.ShowDialog()
		xDrucken.Dispose()
		
	End Sub
	
	''' <summary>
	''' Toggles Flaeche between 0 and 1 and saves it; any non-zero stored value becomes 0. The check
	''' mark follows the new value, and mnuZeile_Opening sets it from the stored value again.
	''' </summary>
	Private Sub mnuKlasseFindetStatt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKlasseFindetStatt.Click
		Dim xTurnierklasse As cTurnierklassen
		xTurnierklasse = New cTurnierklassen
		xTurnierklasse.Nr = CInt(hTreeNr)
		xTurnierklasse.Zeile = CInt(hTreeZeile)
		xTurnierklasse.SeekNr()
		If xTurnierklasse.Flaeche = 0 Then
			xTurnierklasse.Flaeche = 1
			mnuKlasseFindetStatt.Checked = True
		Else
			xTurnierklasse.Flaeche = 0
			mnuKlasseFindetStatt.Checked = False
		End If
		xTurnierklasse.Save()
	End Sub
	
	Private Sub mnuKlasseZusammengelegt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKlasseZusammengelegt.Click
		'+++VERSION+++
		'++ 8.1.0.0
		'+++ENDE+++
		
		Dim Turnierklassenfrm As frmTurnierklassen
		
		Turnierklassenfrm = New frmTurnierklassen
		' openNr and openZeile must be set before ShowDialog so that the dialog opens on this
		' class.
		Turnierklassenfrm.openNr = CInt(hTreeNr)
		Turnierklassenfrm.openZeile = CInt(hTreeZeile)
		
		Call Turnierklassenfrm.ShowDialog()
		Turnierklassenfrm.Dispose()
		
	End Sub
	
	Private Sub mnuStammdaten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStammdaten.Click
		'+++VERSION+++
		'++ 8.1.0.0
		'+++ENDE+++
		
		Dim Turnierstammdatenfrm As frmTurnierstammdaten
		
		' Takes no node fields. mnuZeile_Opening enables this entry only when the selected
		' tournament is the current one.
		Turnierstammdatenfrm = New frmTurnierstammdaten
		
		Call Turnierstammdatenfrm.ShowDialog()
		Turnierstammdatenfrm.Dispose()
		
	End Sub
	
	Private Sub mnuDefaultTurnier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDefaultTurnier.Click
		Call AktuelleRundeSchreiben(Val(hTreeNr), 1, 1, 1)
	End Sub
	
	
	Private Sub tvwTurnierliste_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvwTurnierliste.DoubleClick
		' Uses the fields from the MouseUp that came before. Only a node whose row field equals
		' the three-character marker tested here is treated as tournament level: it becomes
		' current and the tree is rebuilt around it. Root and class nodes do nothing.
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		If hTreeNr = "AlleTurniere" Then
		ElseIf hTreeZeile = Chr(92) & Chr(92) & Chr(92) Then 'also Turnierebene
			Call AktuelleRundeSchreiben(Val(hTreeNr), 1, 1, 1)
			
			Call TreeTurnierlisteLaden(CInt(Val(hTreeNr)), 1)
			
		ElseIf hTreeRunde = Chr(92) & Chr(92) & Chr(92) Then 'also Zeilenebene
		End If
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	
	Private Sub tvwTurnierliste_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvwTurnierliste.MouseUp
		Try
			' With no node selected the NullReferenceException is swallowed, and the fields keep
			' their previous values.
			ExtractTag(tvwTurnierliste.SelectedNode.Tag)
		Catch ex As NullReferenceException
		End Try
	End Sub
	
	Private Sub tvwTurnierliste_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvwTurnierliste.MouseDown
		' A right-click selects the node under the pointer, so the Opening handlers read that
		' node. A click on empty space keeps the previous selection.
		If e.Button = MouseButtons.Right Then
			Dim vNode As System.Windows.Forms.TreeNode = tvwTurnierliste.GetNodeAt(e.X, e.Y)
			If Not IsNothing(vNode) Then
				tvwTurnierliste.SelectedNode = vNode
			End If
		End If
	End Sub
	
	''' <summary>
	''' Makes the selected round current, on stream 1.
	''' </summary>
	Private Sub mnuDefaultRunde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDefaultRunde.Click
		Call AktuelleRundeSchreiben(Val(hTreeNr), Val(hTreeZeile), Val(hTreeRunde), 1)
	End Sub
	
	Private Sub mnuNeuKlasse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNeuKlasse.Click
		'+++VERSION+++
		'++ 8.1.0.0
		'+++ENDE+++
		
		Dim Turnierklassenfrm As frmTurnierklassen
		
		Turnierklassenfrm = New frmTurnierklassen
		' Tag "NEU" opens the dialog for a new class. The tree is then rebuilt around Aktuell.Nr,
		' not around the selected node.
		Turnierklassenfrm.Tag = "NEU"
		
		Call Turnierklassenfrm.ShowDialog()
		Turnierklassenfrm.Dispose()
		Call TreeTurnierlisteLaden(Aktuell.Nr, 1)
		
	End Sub
	
	Private Sub mnuNeuTurnier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNeuTurnier.Click
		'+++VERSION+++
		'++ 8.1.0.0
		'+++ENDE+++
		
		Dim Turnierstammdatenfrm As frmTurnierstammdaten
		
		Turnierstammdatenfrm = New frmTurnierstammdaten
		Turnierstammdatenfrm.Tag = "NEU"
		
		Call Turnierstammdatenfrm.ShowDialog()
		Turnierstammdatenfrm.Dispose()
		Call TreeTurnierlisteLaden(Aktuell.Nr, 1)
		
	End Sub
	
	Private Sub mnuDruckenRunde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDruckenRunde.Click
		'+++VERSION+++
		'++ 8.1.0.0
		'+++ENDE+++
		
		Dim xDrucken As frmWertungDrucken
		
		glbDruckenNr = CInt(hTreeNr)
		glbDruckenZeile = CInt(hTreeZeile)
		glbDruckenRunde = CInt(hTreeRunde)
		
		xDrucken = New frmWertungDrucken
		Call xDrucken.ShowDialog()
		xDrucken.Dispose()
		
	End Sub
	
	Private Sub mnuDruckenTurnier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDruckenTurnier.Click
		'+++VERSION+++
		'++ 8.1.0.0
		'+++ENDE+++
		
		Dim xDrucken As frmWertungDrucken
		
		glbDruckenNr = CInt(hTreeNr)
		glbDruckenZeile = 1
		glbDruckenRunde = 0
		
		xDrucken = New frmWertungDrucken
		Call xDrucken.ShowDialog()
		xDrucken.Dispose()
		
	End Sub
	
	Private Sub mnuImportTeilnehmer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportTeilnehmer.Click
		'+++VERSION+++
		'++ 8.1.0.0
		'+++ENDE+++
		
		Dim HeatsImportieren As frmImport
		
		' The current tournament, row, round and stream are saved, the dialog runs with the
		' selected tournament at row 1 and round 1, and the saved values are written back
		' afterwards.
		hAktuellNrAlt = Aktuell.Nr
		hAktuellZeileAlt = Aktuell.Zeile
		hAktuellRundeAlt = Aktuell.Runde
		hAktuellStreamAlt = Aktuell.Stream
		
		Call AktuelleRundeSchreiben(CInt(Val(hTreeNr)), 1, 1, 1)
		
		HeatsImportieren = New frmImport
		Call HeatsImportieren.ShowDialog()
		HeatsImportieren.Dispose()
		
		'Alte Glb setzen
		Call AktuelleRundeSchreiben(hAktuellNrAlt, CShort(hAktuellZeileAlt), CShort(hAktuellRundeAlt), CShort(hAktuellStreamAlt))
		
	End Sub
	
	Private Sub mnuKlasseLoeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKlasseLoeschen.Click
		Dim xLoeschen As frmTurnierklassen
		xLoeschen = New frmTurnierklassen
		xLoeschen.openNr = CInt(hTreeNr)
		xLoeschen.openZeile = CInt(hTreeZeile)
		
		' The delete runs on openNr and openZeile once Load has opened that class, before the
		' dialog is shown, so both must be set first.
		AddHandler xLoeschen.Load, Sub() xLoeschen.cmdLoeschen_Click(Nothing, New EventArgs())
		
		Call xLoeschen.ShowDialog()
		xLoeschen.Dispose()
		' Rebuilds around the current tournament, so the deleted class node disappears from the
		' tree.
		Call TreeTurnierlisteLaden(Aktuell.Nr, 1)
		
	End Sub
	
	Private Sub mnuKlasseStammdaten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKlasseStammdaten.Click
		'+++VERSION+++
		'++ 8.1.0.0
		'+++ENDE+++
		
		Dim Turnierklassenfrm As frmTurnierklassen
		
		Turnierklassenfrm = New frmTurnierklassen
		Turnierklassenfrm.openNr = CInt(hTreeNr)
		Turnierklassenfrm.openZeile = CInt(hTreeZeile)
		
		Call Turnierklassenfrm.ShowDialog()
		Turnierklassenfrm.Dispose()
		' Rebuilds around the tournament just edited rather than Aktuell.Nr, so that it stays
		' expanded.
		Call TreeTurnierlisteLaden(CInt(Val(hTreeNr)), 1)
		
	End Sub
	
	Private Sub mnuKopierenTurnier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKopierenTurnier.Click
		'+++VERSION+++
		'++ 8.1.0.0
		'+++ENDE+++
		
		Dim xfrm As frmToolDatenKopieren
		
		xfrm = New frmToolDatenKopieren
		' Row and round 0 are passed because only a tournament is given.
		xfrm.openNr = CInt(hTreeNr)
		xfrm.openZeile = 0
		xfrm.openRunde = 0
		
		Call xfrm.ShowDialog()
		xfrm.Dispose()
		
	End Sub
	
	Private Sub mnuNennungen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNennungen.Click
		'+++VERSION+++
		'++ 8.1.0.0
		'+++ENDE+++
		
		Dim Nennungenfrm As frmNennungen
		
		Nennungenfrm = New frmNennungen
		
		' The globals are cleared to 0 after the dialog closes.
		glbNennungenNr = CInt(hTreeNr)
		glbNennungenZeile = CInt(hTreeZeile)
		
		Call Nennungenfrm.ShowDialog()
		Nennungenfrm.Dispose()
		
		glbNennungenNr = 0
		glbNennungenZeile = 0
		
	End Sub
	
	Private Sub mnuNennungenSortieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNennungenSortieren.Click
		'+++VERSION+++
		'++ 8.1.0.0
		'+++ENDE+++
		
		Dim frmPaare As frmPaareSortieren
		
		frmPaare = New frmPaareSortieren
		frmPaare.openNr = CInt(hTreeNr)
		frmPaare.openZeile = CInt(hTreeZeile)
		
		Call frmPaare.ShowDialog()
		frmPaare.Dispose()
		
	End Sub
	
	Private Sub mnuRundeneinteilung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRundeneinteilung.Click
		'+++VERSION+++
		'++ 8.1.0.0
		'+++ENDE+++
		
		Dim xHeatsErstellen As frmHeatErstellen
		
		xHeatsErstellen = New frmHeatErstellen
		xHeatsErstellen.openNr = CInt(hTreeNr)
		xHeatsErstellen.openZeile = CInt(hTreeZeile)
		' CInt on the round field raises an error when the field is not numeric, unlike the Val
		' conversions elsewhere.
		xHeatsErstellen.openRunde = CInt(hTreeRunde)
		Call xHeatsErstellen.ShowDialog()
		xHeatsErstellen.Dispose()
		
	End Sub
	
	Private Sub mnuWertungErfassen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWertungErfassen.Click
		'+++VERSION+++
		'++ 8.1.0.0
		'+++ENDE+++
		
		Dim xWertung As frmWertung
		
		' Switches the current tournament, row and round to the selected node, on stream 1. Error
		' 364 resumes at the next statement; any other error shows a message and ends the handler.
		On Error GoTo ERRHandler
		hAktuellNrAlt = Aktuell.Nr
		hAktuellZeileAlt = Aktuell.Zeile
		hAktuellRundeAlt = Aktuell.Runde
		hAktuellStreamAlt = Aktuell.Stream
		
		Call AktuelleRundeSchreiben(CInt(Val(hTreeNr)), CShort(Val(hTreeZeile)), CShort(Val(hTreeRunde)), 1)
		
		xWertung = New frmWertung
		Call xWertung.ShowDialog()
		xWertung.Dispose()
		Exit Sub
		
ERRHandler: 
		Select Case Err.Number
			Case 364
				Resume Next
		End Select
		MsgBox("[mnuWertungErfassen - Fehler01] - " & ErrorToString())
	End Sub
	
	Private Sub mnuWertungsrichter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWertungsrichter.Click
		'+++VERSION+++
		'++ 8.1.0.0
		'+++ENDE+++
		
		Dim xWertungsrichter As frmTurnierWertungsrichter
		
		xWertungsrichter = New frmTurnierWertungsrichter
		
		' The judges dialog receives the tournament number through a global.
		glbWRTurnierNr = CInt(hTreeNr)
		
		Call xWertungsrichter.ShowDialog()
		xWertungsrichter.Dispose()
		
	End Sub
	
	''' <summary>
	''' mnuZeile, mnuRunde and mnuRoot share this handler. It refreshes the fields from the selected
	''' node, and any error, such as no selection, jumps to an empty handler while the menu still
	''' opens. The class record is looked up only when both number and row are non-zero.
	''' </summary>
	Private Sub mnuZeile_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuZeile.Opening, mnuRunde.Opening, mnuRoot.Opening
		Dim t As cTurnierklassen
		t = New cTurnierklassen
		
		Dim vStringTurnierklasse As String
		On Error GoTo ERRHandler_mnuZeile_Opening
		If Not IsNothing(tvwTurnierliste.SelectedNode.Tag) Then
			hTreeNr = ExtractFldFromStr(tvwTurnierliste.SelectedNode.Tag.ToString, 2, Chr(85))
			hTreeZeile = ExtractFldFromStr(tvwTurnierliste.SelectedNode.Tag.ToString, 3, Chr(85))
			hTreeRunde = ExtractFldFromStr(tvwTurnierliste.SelectedNode.Tag.ToString, 4, Chr(85))
		Else 
			Exit Sub
		End If
		If Val(hTreeNr) <> 0 And Val(hTreeZeile) <> 0 Then
			t.Nr = Val(hTreeNr)
			t.Zeile = Val(hTreeZeile)
			t.SeekNr()
		End If
		If t.Flaeche = 0 Then
			mnuKlasseFindetStatt.Checked = False
		Else
			mnuKlasseFindetStatt.Checked = True
		End If
		' ZusammenMit -1 clears the merged check; any other value sets it.
		If t.ZusammenMit = -1 Then
			mnuKlasseZusammengelegt.Checked = False
		Else
			mnuKlasseZusammengelegt.Checked = True
		End If
		' The three default checks narrow step by step: tournament, then tournament and row, then
		' tournament, row and round must all match Aktuell.
		If Val(hTreeNr) = Aktuell.Nr Then
			mnuDefaultTurnier.Checked = True
		Else
			mnuDefaultTurnier.Checked = False
		End If
		If Val(hTreeNr) = Aktuell.Nr And Val(hTreeZeile) = Aktuell.Zeile Then
			mnuDefaultZeile.Checked = True
		Else
			mnuDefaultZeile.Checked = False
		End If
		If Val(hTreeNr) = Aktuell.Nr And Val(hTreeZeile) = Aktuell.Zeile And Val(hTreeRunde) = Aktuell.Runde Then
			mnuDefaultRunde.Checked = True
		Else
			mnuDefaultRunde.Checked = False
		End If
		
		' Only tournament-level nodes change Enabled. The six tournament entries are enabled only
		' when the selected tournament is the current one, and every other level leaves them as
		' they were set last time.
		If hTreeNr = Chr(92) & Chr(92) & Chr(92) Or hTreeNr = "AlleTurniere" Then
		ElseIf hTreeZeile = Chr(92) & Chr(92) & Chr(92) Then 'also Turnierebene
			If Val(hTreeNr) <> Aktuell.Nr Then
				mnuStammdaten.Enabled = False
				mnuWertungsrichter.Enabled = False
				mnuDruckenTurnier.Enabled = False
				mnuImportTeilnehmer.Enabled = False
				mnuKopierenTurnier.Enabled = False
				mnuNeuKlasse.Enabled = False
			Else
				mnuStammdaten.Enabled = True
				mnuWertungsrichter.Enabled = True
				mnuDruckenTurnier.Enabled = True
				mnuImportTeilnehmer.Enabled = True
				mnuKopierenTurnier.Enabled = True
				mnuNeuKlasse.Enabled = True
			End If
		ElseIf hTreeRunde = Chr(92) & Chr(92) & Chr(92) Then 'also Zeilenebene
			If Val(hTreeNr) <> Aktuell.Nr Or Val(hTreeZeile) <> Aktuell.Zeile Then
			End If
		Else
			
		End If
		
		Exit Sub
ERRHandler_mnuZeile_Opening: 
		
	End Sub
	
	Private Sub cmdAktualisieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
	End Sub
	
	''' <summary>
	''' Refreshes the fields and the default-tournament check for tournament nodes; it leaves the
	''' Enabled states as they are.
	''' </summary>
	Private Sub mnuTurnier_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuTurnier.Opening
		'+++VERSION+++
		'++ 8.1.0.0
		'+++ENDE+++
		
		Dim vStringTurnierklasse As String
		' Unlike the handler above, this one has no error handler, so a missing selection is
		' checked here.
		If Not IsNothing(tvwTurnierliste.SelectedNode) AndAlso Not IsNothing(tvwTurnierliste.SelectedNode.Tag) Then
			hTreeNr = ExtractFldFromStr(tvwTurnierliste.SelectedNode.Tag.ToString, 2, Chr(85))
			hTreeZeile = ExtractFldFromStr(tvwTurnierliste.SelectedNode.Tag.ToString, 3, Chr(85))
			hTreeRunde = ExtractFldFromStr(tvwTurnierliste.SelectedNode.Tag.ToString, 4, Chr(85))
		Else 
			Exit Sub
		End If
		
		If Val(hTreeNr) = Aktuell.Nr Then
			mnuDefaultTurnier.Checked = True
		Else
			mnuDefaultTurnier.Checked = False
		End If
		
	End Sub
End Class
