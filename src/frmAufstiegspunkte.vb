' Edits a table of rows, one at a time, where each row pairs age group, class and discipline
' selections with a points value. Load opens the main table and fills the three combo boxes from
' an abbreviation table, one kind per box. TblAufstiegspunkteToVar and VarToTblAufstiegspunkte
' copy the four fields between the current record and the controls. Every navigation button first
' saves the shown record through cmdSpeichern_Click, then moves and redisplays. NeuerSatz, shared
' by all handlers, marks whether the current record came from AddNew, which decides how saving
' proceeds.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Friend Class frmAufstiegspunkte
	Inherits System.Windows.Forms.Form
	Dim ds As DAO.Recordset
	Dim tblAufstiegspunkte As DAO.Recordset
	Private tblHelp As DAO.Recordset
	''' <summary>
	''' Nonzero while the current record was begun with AddNew; cmdNeu sets it to True, which is -1
	''' in a Short, and every save or navigation resets it to 0.
	''' </summary>
	Dim NeuerSatz As Short
	Dim Antwort As Short
	Dim X As Short
	
	Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
		Me.Close()
	End Sub
	
	Private Sub cmdFirst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFirst.Click
		cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
		tblAufstiegspunkte.MoveFirst()
		TblAufstiegspunkteToVar()
		NeuerSatz = 0
	End Sub
	
	Private Sub cmdLast_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLast.Click
		cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
		tblAufstiegspunkte.MoveLast()
		TblAufstiegspunkteToVar()
		NeuerSatz = 0
	End Sub
	
	Private Sub cmdListeDrucken_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdListeDrucken.Click
	End Sub
	
	Private Sub cmdLoeschen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoeschen.Click
		On Error GoTo L0
		' Only a reply of 6 deletes; any other reply shows a further message and redisplays the
		' unchanged record.
		Antwort = DoMsg(31003)
		If Antwort = 6 Then
			tblAufstiegspunkte.Delete()
			' After Delete there is no valid current record, so step forward; passing the end
			' steps back to the last row. With both BOF and EOF the table is empty, so a blank new
			' record is begun instead.
			tblAufstiegspunkte.MoveNext()
			Do While tblAufstiegspunkte.EOF And Not tblAufstiegspunkte.BOF
				tblAufstiegspunkte.MovePrevious()
			Loop 
			If tblAufstiegspunkte.BOF And tblAufstiegspunkte.EOF Then
				cmdNeu_Click(cmdNeu, New System.EventArgs())
				Exit Sub
			End If
		Else
			X = DoMsg(31009)
		End If
		TblAufstiegspunkteToVar()
		Exit Sub
L0: 
		' Error 3200 shows its own message; any other error shows the error description.
		If Err.Number = 3200 Then
			X = DoMsg(31025)
			Exit Sub
		End If
		MsgBox(Err.Description)
	End Sub
	
	Private Sub cmdNeu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNeu.Click
		On Error GoTo L0
		' AddNew starts a buffered row that is written only when cmdSpeichern_Click runs
		' DbXUpdate; each control is then blanked for its field.
		tblAufstiegspunkte.AddNew()
		CtlLeersetzen(tblAufstiegspunkte, cboAlter, "AlterNr")
		CtlLeersetzen(tblAufstiegspunkte, cboKlasse, "Klasse")
		CtlLeersetzen(tblAufstiegspunkte, cboDisziplin, "Disziplin")
		CtlLeersetzen(tblAufstiegspunkte, txtPunkte, "Punkte")
		NeuerSatz = True
		cboAlter.Focus()
		Exit Sub
L0: 
		' Error 5 skips the failing statement; any other error shows the error description and
		' ends the procedure.
		Select Case Err.Number
			Case 5
				Resume Next
		End Select
		MsgBox(Err.Description)
	End Sub
	
	Private Sub cmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click
		cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
		tblAufstiegspunkte.MoveNext()
		' Past the end, show a message and return to the last row, so repeated clicks never leave
		' the cursor at EOF.
		If tblAufstiegspunkte.EOF Then
			X = DoMsg(31007, "", Nothing)
			tblAufstiegspunkte.MoveLast()
		End If
		TblAufstiegspunkteToVar()
		NeuerSatz = 0
	End Sub
	
	Private Sub cmdPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrev.Click
		cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
		tblAufstiegspunkte.MovePrevious()
		' Before the first row, show a message and return to the first row.
		If tblAufstiegspunkte.BOF Then
			X = DoMsg(31007, "", Nothing)
			tblAufstiegspunkte.MoveFirst()
		End If
		TblAufstiegspunkteToVar()
		NeuerSatz = 0
	End Sub
	
	Private Sub cmdSpeichern_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSpeichern.Click
		' An existing record must enter edit mode before its fields change; an added one is
		' already in AddNew mode.
		If NeuerSatz = 0 Then tblAufstiegspunkte.Edit()
		VarToTblAufstiegspunkte()
		DbXUpdate(tblAufstiegspunkte)
		' After an added row is updated, DAO keeps the cursor where it was before AddNew, so
		' moving to the LastModified bookmark makes the new row current.
		If NeuerSatz Then tblAufstiegspunkte.Move(0, tblAufstiegspunkte.LastModified)
		NeuerSatz = 0
	End Sub
	
	Private Sub frmAufstiegspunkte_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		FensterPosLesen(Me, Nothing, Nothing)
		tblAufstiegspunkte = DbXOpenRecordset(dbDRANOVAN, "Aufstiegspunkte", DAO.RecordsetTypeEnum.dbOpenTable, Me, "", 0, Nothing)
		tblHelp = DbXOpenRecordset(dbDRANOVAN, "Abkuerzung", DAO.RecordsetTypeEnum.dbOpenTable, Me, "", 0, Nothing)
		' Each combo lists Text keyed by Nr for one Art value, plus a [kein] entry; the helper
		' recordset is closed once all three are filled.
		DbTableToCombo(tblHelp, cboAlter, "Text", "Nr", "[kein]", "Art=AK")
		DbTableToCombo(tblHelp, cboKlasse, "Text", "Nr", "[kein]", "Art=K")
		DbTableToCombo(tblHelp, cboDisziplin, "Text", "Nr", "[kein]", "Art=D")
		tblHelp.Close()
		' An empty table, or a non-empty HWS.xDatenuebergabe, opens the form on a blank new
		' record; otherwise the first row is shown.
		If tblAufstiegspunkte.RecordCount = 0 Then
			cmdNeu_Click(cmdNeu, New System.EventArgs())
		Else
			If HWS.xDatenuebergabe = "" Then
				tblAufstiegspunkte.MoveFirst()
				TblAufstiegspunkteToVar()
				NeuerSatz = 0
			Else
				cmdNeu_Click(cmdNeu, New System.EventArgs())
			End If
		End If
	End Sub
	
	Private Sub frmAufstiegspunkte_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' Closes the main recordset and stores the window position for the next opening.
		tblAufstiegspunkte.Close()
		FensterPosSchreiben(Me, Nothing)
	End Sub
	
	''' <summary>
	''' Field names must match those used in cmdNeu_Click and VarToTblAufstiegspunkte, so the same
	''' four columns are cleared, shown and saved.
	''' </summary>
	Private Sub TblAufstiegspunkteToVar()
		DbTblToCtl(tblAufstiegspunkte, cboAlter, "AlterNr")
		DbTblToCtl(tblAufstiegspunkte, cboKlasse, "Klasse")
		DbTblToCtl(tblAufstiegspunkte, cboDisziplin, "Disziplin")
		DbTblToCtl(tblAufstiegspunkte, txtPunkte, "Punkte")
	End Sub
	
	Private Sub VarToTblAufstiegspunkte()
		DbCtlToTbl(tblAufstiegspunkte, cboAlter, "AlterNr")
		DbCtlToTbl(tblAufstiegspunkte, cboKlasse, "Klasse")
		DbCtlToTbl(tblAufstiegspunkte, cboDisziplin, "Disziplin")
		DbCtlToTbl(tblAufstiegspunkte, txtPunkte, "Punkte")
	End Sub
End Class
