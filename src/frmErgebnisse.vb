' Edits tournament results one record at a time. The records live in the DAO table "Ergebnisse",
' and the lookup recordsets opened at load fill the combo boxes. Each navigation button first
' saves the controls into the table, then moves the cursor and copies the record back into the
' controls. NeuerSatz tells the save step whether to add a new record or edit the current one. The
' class combo is refilled for the selected tournament whenever a record is shown and whenever the
' combo is entered.
Option Strict Off
Option Explicit On
Partial Friend Class frmErgebnisse
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Dynaset that ErgebnisseSuchen searches; it is opened only in the delete handler and reopened
	''' on each delete.
	''' </summary>
	Private dsErgebnisse As DAO.Recordset
	Private tblErgebnisse As DAO.Recordset
	Private tblPersonen As DAO.Recordset
	Private rsKlubs As DAO.Recordset
	Private tblAbkuerzung As DAO.Recordset
	Private tblTurniere As DAO.Recordset
	Private tblKlassen As DAO.Recordset
	
	''' <summary>
	''' -1 while the controls hold a new, unsaved record, and 0 while they show the current table
	''' record; any nonzero value counts as True.
	''' </summary>
	Private NeuerSatz As Short
	
	
	
	Private Sub cboKlasse_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboKlasse.Enter
		' Lists only the classes of the selected tournament, using the number stored as item data
		' of that entry; Trim drops the leading space that Str adds to positive numbers.
		DbTableToCombo(tblKlassen, cboKlasse, "Nr;Zeile", "Klasse", "", "Nr=" & Trim(Str(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboTurnier, cboTurnier.SelectedIndex))))
	End Sub
	
	Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
		Me.Close()
	End Sub
	
	Private Sub cmdFirst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFirst.Click
		' Saving first means every move writes the controls into the table, even if nothing was
		' changed.
		cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
		tblErgebnisse.MoveFirst()
		TblErgebnisseToVar()
		NeuerSatz = 0
	End Sub
	
	Private Sub cmdLast_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLast.Click
		cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
		tblErgebnisse.MoveLast()
		TblErgebnisseToVar()
		NeuerSatz = 0
	End Sub
	
	Private Sub cmdListeDrucken_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdListeDrucken.Click
		
	End Sub
	
	Private Sub cmdLoeschen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoeschen.Click
		
		If Not dsErgebnisse Is Nothing Then dsErgebnisse.Close()
		dsErgebnisse = dbDRANOVAN.CreateDynaset("Ergebnisse")
		
		' Message 31003 asks for confirmation; on No, message 31009 is shown and the record stays.
		Antwort = DoMsg(31003, "", Nothing)
		If Antwort = System.Windows.Forms.DialogResult.Yes Then
			tblErgebnisse.Delete()
			' After Delete there is no current record, so the cursor is moved; if the deleted
			' record was the last one, the loop steps back from EOF to the new last record.
			tblErgebnisse.MoveNext()
			Do Until tblErgebnisse.EOF = False Or tblErgebnisse.BOF
				tblErgebnisse.MovePrevious()
			Loop 
			' Both flags set means the table is now empty, so the form switches to entering a new
			' record.
			If tblErgebnisse.BOF And tblErgebnisse.EOF Then
				cmdNeu_Click(cmdNeu, New System.EventArgs())
				Exit Sub
			End If
		Else
			X = DoMsg(31009, "", Nothing)
		End If
		TblErgebnisseToVar()
	End Sub
	
	Private Sub cmdNeu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNeu.Click
		' Tournament and class are not cleared, so a new result keeps the ones last shown.
		CtlLeersetzen(tblErgebnisse, cboHerr, "Herr")
		CtlLeersetzen(tblErgebnisse, cboDame, "Dame")
		CtlLeersetzen(tblErgebnisse, cboKlub, "Klub")
		CtlLeersetzen(tblErgebnisse, cboLand, "Land")
		CtlLeersetzen(tblErgebnisse, txtPlatz, "Platz")
		CtlLeersetzen(tblErgebnisse, txtGesPaare, "Paare_Ges")
		CtlLeersetzen(tblErgebnisse, txtPunkte, "Punkte")
		NeuerSatz = -1
	End Sub
	
	Private Sub cmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click
		cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
		tblErgebnisse.MoveNext()
		' Moving past the last record sets EOF; message 31007 is shown and the cursor returns to
		' the last record. cmdPrev does the same at BOF.
		If tblErgebnisse.EOF Then
			X = DoMsg(31007, "", Nothing)
			tblErgebnisse.MoveLast()
		End If
		
		TblErgebnisseToVar()
		NeuerSatz = 0
	End Sub
	
	Private Sub cmdPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrev.Click
		cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
		tblErgebnisse.MovePrevious()
		
		If tblErgebnisse.BOF Then
			X = DoMsg(31007, "", Nothing)
			tblErgebnisse.MoveFirst()
		End If
		
		TblErgebnisseToVar()
		NeuerSatz = 0
		
	End Sub
	
	''' <summary>
	''' cmdNeu only clears the controls, so a new record is started here; otherwise the current
	''' record is edited.
	''' </summary>
	Private Sub cmdSpeichern_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		If NeuerSatz Then
			DbXAddNew(tblErgebnisse)
		Else
			DbXEdit(tblErgebnisse)
		End If
		VarToTblErgebnisse()
		DbXUpdate(tblErgebnisse)
		' After AddNew and Update the cursor is back on the record current before AddNew; moving
		' to LastModified makes the new record current.
		If NeuerSatz Then tblErgebnisse.Move(0, tblErgebnisse.LastModified)
		NeuerSatz = 0
	End Sub
	
	Private Sub ErgebnisseSuchen(ByRef xName As String)
		Dim xSuchStr As String
		
		' Single quotes in txtNr are doubled so they don't end the string literal; the text may
		' hold LIKE wildcards.
		xSuchStr = "[" & xName & "] LIKE '" & Replace(txtNr.Text, "'", "''") & "'"
		
		dsErgebnisse.FindFirst(xSuchStr)
		
		' Shows the dialog once for each matching record, passing its Nr through xDatenuebergabe.
		While Not dsErgebnisse.NoMatch
			xDatenuebergabe = Str(dsErgebnisse.Fields("Nr").Value)
			ShowDialog()
			dsErgebnisse.FindNext(xSuchStr)
		End While
		
	End Sub
	
	Private Sub frmErgebnisse_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Me.Text = "Ergebnisse"
		
		' Table-type recordsets are editable and are used for the results and lookups; the club
		' query opens as a read-only snapshot.
		tblErgebnisse = DbXOpenRecordset(dbDRANOVAN, "Ergebnisse", CType(DAO.RecordsetTypeEnum.dbOpenTable, Object), Me, "", 0, Nothing)
		
		tblPersonen = DbXOpenRecordset(dbDRANOVAN, "Einzelperson", CType(DAO.RecordsetTypeEnum.dbOpenTable, Object), Me, "", 0, Nothing)
		
		rsKlubs = DbXOpenRecordset(dbDRANOVAN, "qKlubs", CType(DAO.RecordsetTypeEnum.dbOpenSnapshot, Object), Me, "", 0, Nothing)
		
		tblAbkuerzung = DbXOpenRecordset(dbDRANOVAN, "Abkuerzung", CType(DAO.RecordsetTypeEnum.dbOpenTable, Object), Me, "", 0, Nothing)
		
		tblTurniere = DbXOpenRecordset(dbDRANOVAN, "Turnier_Stammdaten", CType(DAO.RecordsetTypeEnum.dbOpenTable, Object), Me, "", 0, Nothing)
		
		tblKlassen = DbXOpenRecordset(dbDRANOVAN, "Turnier_Klassen", CType(DAO.RecordsetTypeEnum.dbOpenTable, Object), Me, "", 0, Nothing)
		
		DbTableToCombo(tblTurniere, cboTurnier, "Datum;Ort", "Nr", "", "")
		' Men and women fill separate combos through the Geschlecht filter; the club and country
		' combos get an extra "[kein]" entry.
		DbTableToCombo(tblPersonen, cboHerr, "Zuname;Vorname", "Nr", "", "Geschlecht=M")
		DbTableToCombo(tblPersonen, cboDame, "Zuname;Vorname", "Nr", "", "Geschlecht=W")
		DbTableToCombo(rsKlubs, cboKlub, "Zuname", "Nr", "[kein]", "")
		DbTableToCombo(tblAbkuerzung, cboLand, "Text", "Nr", "[kein]", "Art=NA")
		
		' An empty table opens the form ready for a new record instead of moving to a first record
		' that does not exist.
		If tblErgebnisse.RecordCount = 0 Then
			cmdNeu_Click(cmdNeu, New System.EventArgs())
		Else
			tblErgebnisse.MoveFirst()
			TblErgebnisseToVar()
			NeuerSatz = 0
		End If
	End Sub
	
	Private Sub frmErgebnisse_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		On Error GoTo L0
		
		tblErgebnisse.Close()
		dsErgebnisse.Close()
		tblPersonen.Close()
		rsKlubs.Close()
		tblAbkuerzung.Close()
		tblTurniere.Close()
		tblKlassen.Close()
		
		Exit Sub
L0: 
		' Error 91 comes from closing a recordset that was never opened, such as dsErgebnisse when
		' nothing was deleted, and closing goes on. Any other error ends the program.
		Select Case Err.Number
			Case 91
				Resume Next
		End Select
		End
	End Sub
	
	Private Sub TblErgebnisseToVar()
		' The tournament must be set before the class combo is refilled, so the class value is
		' looked up in that tournament's list.
		DbTblToCtl(tblErgebnisse, cboTurnier, "Turnier")
		DbTableToCombo(tblKlassen, cboKlasse, "Nr;Zeile", "Klasse", "", "Nr=" & Trim(Str(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboTurnier, cboTurnier.SelectedIndex))))
		DbTblToCtl(tblErgebnisse, cboKlasse, "Klasse")
		
		' Nr is shown here but VarToTblErgebnisse never writes it back.
		DbTblToCtl(tblErgebnisse, txtNr, "Nr")
		DbTblToCtl(tblErgebnisse, txtPlatz, "Platz")
		DbTblToCtl(tblErgebnisse, txtGesPaare, "Paare_ges")
		DbTblToCtl(tblErgebnisse, txtPunkte, "Punkte")
		
		DbTblToCtl(tblErgebnisse, cboHerr, "Herr")
		DbTblToCtl(tblErgebnisse, cboDame, "Dame")
		DbTblToCtl(tblErgebnisse, cboKlub, "Klub")
		DbTblToCtl(tblErgebnisse, cboLand, "Land")
	End Sub
	
	Private Sub txtGesPaare_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGesPaare.Enter
		txtMeldung01.Text = "Gesamtanzahl Paare in dieser Klasse"
	End Sub
	
	Private Sub txtGesPaare_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGesPaare.Leave
		txtMeldung01.Text = ""
	End Sub
	
	Private Sub txtPlatz_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPlatz.Enter
		txtMeldung01.Text = "Plazierung"
	End Sub
	
	Private Sub txtPlatz_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPlatz.Leave
		txtMeldung01.Text = ""
	End Sub
	
	Private Sub txtPunkte_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPunkte.Enter
		If txtPunkte.Text = "" Then
			' Suggests points only when the box is empty, as total pairs minus place: 12 pairs and
			' place 3 give 9. Val turns empty or non-numeric text into 0.
			txtPunkte.Text = Val(txtGesPaare.Text) - Val(txtPlatz.Text)
		End If
		txtMeldung01.Text = "anrechenbare Punkte"
	End Sub
	
	Private Sub VarToTblErgebnisse()
		DbCtlToTbl(tblErgebnisse, cboTurnier, "Turnier")
		DbCtlToTbl(tblErgebnisse, cboKlasse, "Klasse")
		DbCtlToTbl(tblErgebnisse, txtPlatz, "Platz")
		DbCtlToTbl(tblErgebnisse, txtGesPaare, "Paare_ges")
		DbCtlToTbl(tblErgebnisse, txtPunkte, "Punkte")
		
		DbCtlToTbl(tblErgebnisse, cboHerr, "Herr")
		DbCtlToTbl(tblErgebnisse, cboDame, "Dame")
		DbCtlToTbl(tblErgebnisse, cboKlub, "Klub")
		DbCtlToTbl(tblErgebnisse, cboLand, "Land")
	End Sub
End Class
