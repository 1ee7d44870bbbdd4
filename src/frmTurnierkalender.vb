''' <summary>
''' Edits tournament master records in the "Turnier_Stammdaten" table one record at a time, through
''' text boxes and combo boxes on a Windows form. Load opens the tournament, address and organizer
''' recordsets, fills the venue and organizer combos, and then either positions on a record or
''' starts a new one. Every navigation button first saves through cmdSpeichern_Click, then moves and
''' reloads the controls with TblTurnierstammdatenToVar. The shared NeuerSatz flag tells
''' VarToTblTurnierstammdaten whether the current record came from AddNew or needs Edit.
''' </summary>
Friend Class frmTurnierkalender
	Inherits System.Windows.Forms.Form
	Private dsTurnierstammdaten As DAO.Recordset
	Private tblTurnierstammdaten As DAO.Recordset
	Private tblAdresse As DAO.Recordset
	Private tblVeranstalter As DAO.Recordset
	''' <summary>
	''' Holds 0 for an existing record and True (stored as -1 in a Short) after cmdNeu_Click; it is
	''' reset to 0 after every save and move.
	''' </summary>
	Private NeuerSatz As Short
	''' <summary>
	''' While this is 0, any change to txtNr's text runs the lookup in txtNr_Leave at once,
	''' including a change made by loading a record; while the box has focus, the lookup waits until
	''' focus leaves.
	''' </summary>
	Private FocusFrmTurnierkalenderTxtNr As Short
	
	Private Sub cboTurnierort_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboTurnierort.Enter
        ' Restricts the venue list to addresses whose PLZ equals the numeric value of txtPLZ; for
        ' example, " 4711 " gives the filter "PLZ=4711", and text with no leading digits gives
        ' "PLZ=0".
        If Trim(txtPLZ.Text) <> "" Then
            DbTableToCombo(tblAdresse, cboTurnierort, "Name1", "Nr", "[kein]", "PLZ=" & Val(Trim(txtPLZ.Text)))
        Else
            DbTableToCombo(tblAdresse, cboTurnierort, "Name1", "Nr", "[kein]", "")
        End If
	End Sub
	
	Private Sub cboTurnierort_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboTurnierort.Leave
		Me.Refresh()
		txtKlassen.Refresh()
		cboTurnierveranstalter.Refresh()
	End Sub
	
	Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
		Me.Close()
	End Sub
	
	Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        frmBrowseDaten.ExecBrowseDaten("Turnier_Stammdaten", Me, dbDRANOVAN, "Nr;Datum;Ort", "Ort", "Nr;Datum;Ort", "Ort", 0)

    End Sub
	
	Private Sub cmdFirst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFirst.Click
		' Saves the shown record before moving, so unsaved edits are written and not lost.
		cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
		tblTurnierstammdaten.MoveFirst()
		TblTurnierstammdatenToVar()
		NeuerSatz = 0
	End Sub
	
	Private Sub cmdLast_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLast.Click
		cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
		tblTurnierstammdaten.MoveLast()
		TblTurnierstammdatenToVar()
		NeuerSatz = 0
	End Sub
	
	Private Sub cmdListeDrucken_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdListeDrucken.Click
	End Sub
	
	Private Sub cmdLoeschen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoeschen.Click
		dsTurnierstammdaten = dbDRANOVAN.CreateDynaset("Einzelperson")
        ' A return of 6 is the standard Yes answer of a message box.
        Antwort = DoMsg(31003, "", Nothing)
        If Antwort = 6 Then
            tblTurnierstammdaten.Delete()
            ' After Delete there is no current record; MoveNext goes to the following one, and if
            ' that passes the end, the loop steps back; deleting the last of three records ends on
            ' the new last record.
            tblTurnierstammdaten.MoveNext()
            Do Until Not tblTurnierstammdaten.EOF Or tblTurnierstammdaten.BOF
                tblTurnierstammdaten.MovePrevious()
            Loop
        Else
            X = DoMsg(31009, "", Nothing)
        End If
		dsTurnierstammdaten.Close()
		' An empty table starts a new record, so the form always has a current record.
		If tblTurnierstammdaten.RecordCount = 0 Then
			cmdNeu_Click(cmdNeu, New System.EventArgs())
		Else
			TblTurnierstammdatenToVar()
		End If
	End Sub
	
	Private Sub cmdNeu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNeu.Click
		' The new record stays pending until VarToTblTurnierstammdaten writes it with DbXUpdate.
		tblTurnierstammdaten.AddNew()
		CtlLeersetzen(tblTurnierstammdaten, txtDatum, "Datum")
		CtlLeersetzen(tblTurnierstammdaten, cboTurnierveranstalter, "Turnierveranstalter")
		CtlLeersetzen(tblTurnierstammdaten, cboTurnierort, "Turnierort")
		CtlLeersetzen(tblTurnierstammdaten, txtKlassen, "Klassen")
		NeuerSatz = True
		txtPLZ.Focus()
	End Sub
	
	Private Sub cmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click
		cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
		tblTurnierstammdaten.MoveNext()
		' Moving past the end sets EOF; MoveLast returns to a valid record before the controls are
		' reloaded.
		If tblTurnierstammdaten.EOF Then
            X = DoMsg(31007, "", Nothing)
			tblTurnierstammdaten.MoveLast()
		End If
		TblTurnierstammdatenToVar()
		NeuerSatz = 0
	End Sub
	
	Private Sub cmdPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrev.Click
		cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
		tblTurnierstammdaten.MovePrevious()
		' Same guard at the start: BOF is followed by MoveFirst.
		If tblTurnierstammdaten.BOF Then
            X = DoMsg(31007, "", Nothing)
			tblTurnierstammdaten.MoveFirst()
		End If
		TblTurnierstammdatenToVar()
		NeuerSatz = 0
	End Sub
	
	Private Sub cmdSpeichern_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSpeichern.Click
		VarToTblTurnierstammdaten()
		' Clearing the postcode makes the next entry into the venue combo list all addresses
		' again.
		txtPLZ.Text = ""
	End Sub
	
	Private Sub frmTurnierkalender_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		FensterPosLesen(Me, Nothing, Nothing)
		tblTurnierstammdaten = DbXOpenRecordset(dbDRANOVAN, "Turnier_Stammdaten", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Turnier_Stammdaten_Index", 0, Nothing)
		tblAdresse = DbXOpenRecordset(dbDRANOVAN, "Adresse", DAO.RecordsetTypeEnum.dbOpenTable, Me, "", 0, Nothing)
		DbTableToCombo(tblAdresse, cboTurnierort, "Name1", "Nr", "[kein]", "")
		tblVeranstalter = DbXOpenRecordset(dbDRANOVAN, "Veranstalter", DAO.RecordsetTypeEnum.dbOpenTable, Me, "", 0, Nothing)
		DbTableToCombo(tblVeranstalter, cboTurnierveranstalter, "Name", "Nr", "[kein]", "")
		' Organizers are needed only to fill their combo once; tblAdresse stays open because the
		' venue combo is refilled on every record load and on every entry into it.
		DbXCloseRecordset(tblVeranstalter)
		If tblTurnierstammdaten.RecordCount = 0 Then
			cmdNeu_Click(cmdNeu, New System.EventArgs())
		Else
			' A non-empty handover value opens the form on a fresh record and is then cleared;
			' otherwise the form shows the first record whose Nr is at least Aktuell.Nr.
			If xDatenuebergabe = "" Then
				tblTurnierstammdaten.FindFirst("Nr >=" & Aktuell.Nr)
				TblTurnierstammdatenToVar()
				NeuerSatz = 0
			Else
				cmdNeu_Click(cmdNeu, New System.EventArgs())
				xDatenuebergabe = ""
			End If
		End If
	End Sub
	
	Private Sub frmTurnierkalender_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' Closes the two recordsets still open and stores the window position.
		DbXCloseRecordset(tblTurnierstammdaten)
		DbXCloseRecordset(tblAdresse)
		FensterPosSchreiben(Me, Nothing)
	End Sub
	
	Private Sub TblTurnierstammdatenToVar()
		' Refills the venue list without a filter, so that a stored venue outside an earlier
		' postcode filter can still be shown.
		DbTableToCombo(tblAdresse, cboTurnierort, "Name1", "Nr", "[kein]", "")
		DbTblToCtl(tblTurnierstammdaten, txtNr, "Nr")
		DbTblToCtl(tblTurnierstammdaten, txtDatum, "Datum,DT")
		DbTblToCtl(tblTurnierstammdaten, txtKlassen, "Klassen")
		DbTblToCtl(tblTurnierstammdaten, cboTurnierort, "Turnierort")
		DbTblToCtl(tblTurnierstammdaten, cboTurnierveranstalter, "Turnierveranstalter")
	End Sub
	
	Private Sub txtNr_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNr.TextChanged
		If FocusFrmTurnierkalenderTxtNr = 0 Then
			txtNr_Leave(txtNr, New System.EventArgs())
		End If
	End Sub
	
	Private Sub txtNr_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNr.Enter
		' Any nonzero value, here -1, holds back the lookup in txtNr_TextChanged.
		FocusFrmTurnierkalenderTxtNr = True
	End Sub
	
	Private Sub txtNr_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNr.Leave
		FocusFrmTurnierkalenderTxtNr = 0
		If tblTurnierstammdaten.RecordCount > 0 Then
			' Val reads leading digits, so "12a" searches for 12; on no match a message appears
			' and the controls are still reloaded.
			tblTurnierstammdaten.FindFirst("Nr =" & Val(txtNr.Text))
			If tblTurnierstammdaten.NoMatch Then
                X = DoMsg(31011, "", Nothing)
			End If
			TblTurnierstammdatenToVar()
		End If
	End Sub
	
	Private Sub VarToTblTurnierstammdaten()
		' An existing record must enter edit mode before its fields are set; a new record is
		' already in AddNew mode.
		If NeuerSatz = 0 Then tblTurnierstammdaten.Edit()
		' A new tournament takes the next free number, as cTurnierstammdaten numbers them.
		If NeuerSatz = True Then
			Dim TSD As New cTurnierstammdaten
			TSD.GetNaechsteTSDNr()
			DbKonToTbl(tblTurnierstammdaten, TSD.Nr, "Nr")
		End If
		DbCtlToTbl(tblTurnierstammdaten, txtDatum, "Datum")
		DbCtlToTbl(tblTurnierstammdaten, txtKlassen, "Klassen")
		DbCtlToTbl(tblTurnierstammdaten, cboTurnierort, "Turnierort")
		DbCtlToTbl(tblTurnierstammdaten, cboTurnierveranstalter, "Turnierveranstalter")
		DbXUpdate(tblTurnierstammdaten)
		If NeuerSatz = True Then
			' Shows the number of the last record in the recordset's order, which is taken to be
			' the record just added.
			tblTurnierstammdaten.MoveLast()
			DbTblToCtl(tblTurnierstammdaten, txtNr, "Nr")
		Else
			' Returns to the edited record by its number after the update.
			tblTurnierstammdaten.FindFirst("Nr =" & Val(txtNr.Text))
			If tblTurnierstammdaten.NoMatch Then
                X = DoMsg(31011, "", Nothing)
			End If
		End If
		NeuerSatz = 0
	End Sub


End Class
