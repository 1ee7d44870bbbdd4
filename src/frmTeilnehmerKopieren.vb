' Copies tournament entrants from one class row (Nr, Zeile) of Turnier_Teilnehmer into another,
' either one couple or the whole class. The load handler fills the source combo from a snapshot of
' the current tournament's classes. The text handlers refill the source and target combos and copy
' source values into the target fields. The copy handler reads each source row and skips it if the
' target row already holds that start number or that couple. Otherwise it appends a new record
' that keeps most columns, resets results and carries the point and start counts forward.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Friend Class frmTeilnehmerKopieren
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Snapshot of the current tournament's class rows, opened on load and closed when the form
	''' closes; both combos are filled from it, so later Nr filters only narrow within these rows.
	''' </summary>
	Private tblTurnierklassen As DAO.Recordset
	Private dsTurnierteilnehmer As DAO.Recordset

	''' <summary>
	''' With an empty source start number the whole class is copied without the promotion question,
	''' so Kopieren stays False and every couple's counts are carried forward; with a number, only
	''' that couple is copied.
	''' </summary>
	Private Sub cboKopieren_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboKopieren.Click
		Dim Anrede As Object
		Dim Paar As Long, Paar_Neu As Long
		Dim AnzStarts_notw As Integer, AnzStarts_vor As Integer
		Dim Herr As Long, Dame As Long
		Dim Punkte As Integer, PunkteVor As Integer
		Dim Punkte_notw As Integer
		Dim PunkteLa As Integer
		Dim PunkteNotwLa As Integer, PunkteVorLa As Integer
		Dim AnzStartsNotwLa As Integer, AnzStartsVorLa As Integer
		Dim KlasseVor As String
		Dim KlasseVorLa As String
		Dim KlasseNeu As String
		Dim KlasseNeuLa As String
		Dim dsTurnierteilnehmer_neu As DAO.Recordset
		Dim dsTurnierteilnehmer_alt As DAO.Recordset
		Dim dsTurnierteilnehmer_DoppelCheck As DAO.Recordset
		Dim Sql As String
		Dim Klasse As cTurnierklassen
		Klasse = New cTurnierklassen
		Dim Zustand As Long
		Dim Kopieren As Boolean
		
		Paar = 0
		Paar_Neu = 0
		Kopieren = False
		
		' Kept open across the loop so each accepted source row is appended to it.
		dsTurnierteilnehmer_neu = DbXOpenRecordset(dbDRANOVAN, "Turnier_Teilnehmer", DAO.RecordsetTypeEnum.dbOpenDynaset, Me, Nothing, 0, Nothing)
		' A target number would give every copied couple the same start number, so it is cleared
		' before a whole-class copy.
		If Trim(txtPaar.Text) = "" And Trim(txtPaarNeu.Text) <> "" Then
			MessageBox.Show("Zielstartnummer muss leer sein, wenn ganze Klasse kopiert wird!")
			txtPaarNeu.Text = ""
		End If
		If Trim(txtPaar.Text) = "" Then
			Sql = "SELECT * FROM Turnier_Teilnehmer WHERE Nr = " & Val(txtNr.Text) & " AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & " ORDER BY Paar;"
		Else
			Zustand = MessageBox.Show("Ist das Paar aufgestiegen (= JA) oder tanzt es nur in dieser Klasse mit, verbleibt aber in seiner alten Startklasse (= NEIN)?", "DRANOVAN - Kopieren", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
			' Yes marks the couple as promoted; for such a couple with punkte_notw above 0 the
			' carried counts are reset below.
			If Zustand = MsgBoxResult.Yes Then
				Kopieren = True
			Else
				Kopieren = False
			End If
			Sql = "SELECT * FROM Turnier_Teilnehmer WHERE Nr = " & Val(txtNr.Text) & " AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & "  AND Paar = " & Val(Trim(txtPaar.Text)) & ";"
		End If
		dsTurnierteilnehmer_alt = DbXOpenRecordset(dbDRANOVAN, Sql, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
		' For a single couple with no target number, the next free number in the target row is
		' written into the field so the loop uses it.
		If Trim(txtPaar.Text) <> "" And Trim(txtPaarNeu.Text) = "" Then
			Klasse.Nr = txtNr.Text
			Klasse.Zeile = VB6.GetItemData(cboZeileNeu, cboZeileNeu.SelectedIndex)
			Klasse.SeekNr()
			Klasse.GetNaechsteFreieStartnummer()
			txtPaarNeu.Text = Klasse.NaechsteFreieStartnummer
		End If
		Do While Not dsTurnierteilnehmer_alt.EOF
			' The source columns are copied into locals because the carried-forward values below
			' are computed from them.
			DbTblToKon(dsTurnierteilnehmer_alt, Paar, "Paar")
			DbTblToKon(dsTurnierteilnehmer_alt, Herr, "Herr")
			DbTblToKon(dsTurnierteilnehmer_alt, Dame, "Dame")
			DbTblToKon(dsTurnierteilnehmer_alt, Punkte, "Punkte")
			DbTblToKon(dsTurnierteilnehmer_alt, PunkteLa, "punkte_la")
			DbTblToKon(dsTurnierteilnehmer_alt, KlasseVor, "klasse_vor")
			DbTblToKon(dsTurnierteilnehmer_alt, PunkteVor, "PunkteVor")
			DbTblToKon(dsTurnierteilnehmer_alt, Punkte_notw, "punkte_notw")
			DbTblToKon(dsTurnierteilnehmer_alt, AnzStarts_vor, "anz_starts_vor")
			DbTblToKon(dsTurnierteilnehmer_alt, AnzStarts_notw, "anz_starts_notw")
			DbTblToKon(dsTurnierteilnehmer_alt, KlasseNeu, "klasse_neu")
			DbTblToKon(dsTurnierteilnehmer_alt, KlasseVorLa, "klasse_vor_la")
			DbTblToKon(dsTurnierteilnehmer_alt, PunkteVorLa, "punkte_vor_la")
			DbTblToKon(dsTurnierteilnehmer_alt, PunkteNotwLa, "punkte_notw_la")
			DbTblToKon(dsTurnierteilnehmer_alt, AnzStartsVorLa, "anz_starts_vor_la")
			DbTblToKon(dsTurnierteilnehmer_alt, AnzStartsNotwLa, "anz_starts_notw_la")
			DbTblToKon(dsTurnierteilnehmer_alt, KlasseNeuLa, "klasse_neu_la")
			' In whole-class mode this field is empty, so each couple keeps its source number.
			If Trim(txtPaarNeu.Text) <> "" Then
				Paar = Trim(txtPaarNeu.Text)
			End If
			' The start number must be free in the target row; since the source number is copied
			' into the target field by default, copying into the same row is rejected here.
			Sql = "SELECT * FROM Turnier_Teilnehmer WHERE Nr = " & Val(txtNrNeu.Text) & " AND Zeile = " & VB6.GetItemData(cboZeileNeu, cboZeileNeu.SelectedIndex) & "  AND Paar = " & Paar & ";"
			dsTurnierteilnehmer_DoppelCheck = DbXOpenRecordset(dbDRANOVAN, Sql, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, Nothing, 0, Nothing)
			If dsTurnierteilnehmer_DoppelCheck.RecordCount = 0 Then 'Doppelte Startnummer in der Turnierzeile?
				DbXCloseRecordset(dsTurnierteilnehmer_DoppelCheck)
				Sql = "SELECT * FROM Turnier_Teilnehmer WHERE Nr = " & Val(txtNrNeu.Text) & " AND Zeile = " & VB6.GetItemData(cboZeileNeu, cboZeileNeu.SelectedIndex) & "  AND Herr = " & Herr & " AND Dame = " & Dame & ";"
				dsTurnierteilnehmer_DoppelCheck = DbXOpenRecordset(dbDRANOVAN, Sql, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, Nothing, 0, Nothing)
				' Paar_Neu is only shown in the 'Paar existiert bereits' message.
				DbTblToKon(dsTurnierteilnehmer_DoppelCheck, Paar_Neu, "Paar")
				If dsTurnierteilnehmer_DoppelCheck.RecordCount = 0 Then 'Paar ist noch nicht gestartet, also auch nicht in einer anderen Nummer? Ausser Aufstieg
					DbXAddNew(dsTurnierteilnehmer_neu)
					Dim feld As DAO.Field
					' Walks every source column; columns not named in the Select keep their source
					' value through Case Else.
					For Each feld In dsTurnierteilnehmer_alt.Fields
						' Anrede is cleared before each read, then holds the source value unless a
						' case below replaces it.
						Anrede = System.DBNull.Value
						DbTblToKon(dsTurnierteilnehmer_alt, Anrede, (feld.Name))
						Select Case LCase(feld.Name)
							Case "nr"
								Anrede = txtNrNeu.Text
							Case "zeile"
								Anrede = VB6.GetItemData(cboZeileNeu, cboZeileNeu.SelectedIndex)
							Case "paar"
								Anrede = Paar
							' The new entry starts without results: places and points 0, round 1,
							' no promotion.
							Case "platz", "platzbis", "punkte", "punkte_la"
								Anrede = 0
							Case "runde"
								Anrede = 1
							Case "aufstieg", "aufstieg_la"
								Anrede = "N"
							Case "sonderzustand"
								Anrede = ""
							Case "klasse_vor"
								Anrede = KlasseVor
							Case "punktevor"
								' Example: PunkteVor 10 and Punkte 4 give 14; a couple confirmed
								' as promoted with punkte_notw above 0 starts at 0 instead.
								If Kopieren = True And Punkte_notw > 0 Then
									Anrede = 0
								Else
									Anrede = PunkteVor + Punkte
								End If
							Case "punkte_notw"
								Anrede = Punkte_notw
							Case "anz_starts_vor"
								' Counts this start, so 3 becomes 4, unless reset to 0 under the
								' same promotion condition.
								If Kopieren = True And Punkte_notw > 0 Then
									Anrede = 0
								Else
									Anrede = AnzStarts_vor + 1
								End If
							Case "anz_starts_notw"
								Anrede = AnzStarts_notw
							Case "klasse_neu"
								' Under the same promotion condition X is written instead of the
								' source klasse_neu.
								If Kopieren = True And Punkte_notw > 0 Then
									Anrede = "X"
								Else
									Anrede = KlasseNeu
								End If
							Case "klasse_vor_la"
								Anrede = KlasseVorLa
							Case "punkte_vor_la"
								' The _la columns follow the same rules, keyed on punkte_notw_la
								' instead of punkte_notw.
								If Kopieren = True And PunkteNotwLa > 0 Then
									Anrede = 0
								Else
									Anrede = PunkteVorLa + PunkteLa
								End If
							Case "punkte_notw_la"
								Anrede = PunkteNotwLa
							Case "anz_starts_vor_la"
								If Kopieren = True And PunkteNotwLa > 0 Then
									Anrede = 0
								Else
									Anrede = AnzStartsVorLa + 1
								End If
							Case "anz_starts_notw_la"
								Anrede = AnzStartsNotwLa
							Case "klasse_neu_la"
								If Kopieren = True And PunkteNotwLa > 0 Then
									Anrede = "X"
								Else
									Anrede = KlasseNeuLa
								End If
							Case Else
						End Select
						DbKonToTbl(dsTurnierteilnehmer_neu, Anrede, (feld.Name))
						Debug.Print("    " & feld.Name)
					Next feld
					' Saves the appended record only after every column has been written.
					DbXUpdate(dsTurnierteilnehmer_neu)
				Else
					MessageBox.Show("Paar existiert bereits: " & Paar_Neu & " / " & Paar)
				End If
			Else
				MessageBox.Show("Startnummer existiert bereits: " & Paar)
			End If
			' Closes whichever duplicate-check recordset is open at this point, on every branch.
			DbXCloseRecordset(dsTurnierteilnehmer_DoppelCheck)
			dsTurnierteilnehmer_alt.MoveNext()
		Loop 
		DbXCloseRecordset(dsTurnierteilnehmer_alt)
		DbXCloseRecordset(dsTurnierteilnehmer_neu)
	End Sub
	
	Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
		Me.Close()
	End Sub
	
	Private Sub cmdDrucken_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDrucken.Click
		frmWertungDrucken.ShowDialog()
	End Sub
	
	Private Sub cmdRundeneinteilung_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRundeneinteilung.Click
		frmHeatErstellen.ShowDialog()
	End Sub
	
	''' <summary>
	''' Restores the window position, loads the current tournament's classes and selects the stored
	''' source row.
	''' </summary>
	Private Sub frmTeilnehmerKopieren_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim tmpText As Short
		Dim Index As Short
		Dim Sql As String
		
		FensterPosLesen(Me, Nothing, Nothing)
		
		' Dieses Recordset hat die Daten für das Turnierteilnehmer-Datenbankfeld
        Sql = "SELECT DISTINCTROW Turnier_Klassen.Nr, Turnier_Klassen.Zeile, AbkAlter.Abk AS AbkAlterAbk, AbkKlasse.Text AS AbkKlasseText, AbkDisziplin.Abk AS AbkDisziplinAbk FROM (((Turnier_Klassen LEFT JOIN Abkuerzung AS AbkAlter ON Turnier_Klassen.Alter = AbkAlter.Nr) LEFT JOIN Abkuerzung AS AbkKlasse ON Turnier_Klassen.Klasse = AbkKlasse.Nr) LEFT JOIN Abkuerzung AS AbkTurnierart ON Turnier_Klassen.Turnierart = AbkTurnierart.Nr) LEFT JOIN Abkuerzung AS AbkDisziplin ON Turnier_Klassen.Disziplin = AbkDisziplin.Nr WHERE Turnier_Klassen.Nr = " & Aktuell.Nr & " ORDER BY Turnier_Klassen.Zeile;"
		tblTurnierklassen = DbXOpenRecordset(dbDRANOVAN, Sql, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
		
		txtNr.Text = PrivIniLesen("Nr", "", "")
		DbTableToCombo(tblTurnierklassen, cboZeile, "Zeile;AbkAlterAbk;AbkKlasseText;AbkDisziplinAbk", "Zeile", "", "")
		'  dieser Wert ist die Zeile, also der Schlüssel im Datenbankfeld
		tmpText = PrivIniLesen("Zeile", "1", "")
		For Index = 0 To cboZeile.Items.Count - 1
			If VB6.GetItemData(cboZeile, Index) = tmpText Then
				cboZeile.SelectedIndex = Index
				Exit For
			End If
		Next Index
	End Sub
	
	''' <summary>
	''' Saves the window position and closes the class snapshot opened on load.
	''' </summary>
	Private Sub frmTeilnehmerKopieren_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		
		FensterPosSchreiben(Me, Nothing)
		DbXCloseRecordset(tblTurnierklassen)
	End Sub
	
	Private Sub txtNr_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNr.TextChanged
		' Rebuilds the source class list for the typed tournament number; empty text counts as 0
		' here.
		DbTableToCombo(tblTurnierklassen, cboZeile, "Zeile", "Zeile", "", "Nr=" & Trim(Str(Val(txtNr.Text))))
	End Sub
	
	Private Sub txtNr_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNr.Leave
		' Writing txtNrNeu triggers its TextChanged handler, which refills the target combo for
		' that number.
		txtNrNeu.Text = txtNr.Text
	End Sub
	
	Private Sub txtNrNeu_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNrNeu.TextChanged
		DbTableToCombo(tblTurnierklassen, cboZeileNeu, "Zeile;AbkAlterAbk;AbkKlasseText;AbkDisziplinAbk", "Zeile", "", "Nr=" & Trim(Str(Val(txtNrNeu.Text))))
	End Sub
	
	Private Sub txtPaar_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPaar.Leave
		' By default the target number equals the source number; clearing it lets the copy pick
		' the next free number.
		txtPaarNeu.Text = txtPaar.Text
	End Sub
End Class
