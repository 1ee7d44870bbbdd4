' Provides a single-record editor for the Punkte_Logik table: one DAO table recordset is opened on
' load and the text boxes show its current record. Every navigation button first runs the save
' handler and only then moves, so the record on screen is written back before another one is
' loaded. NeuerSatz is shared by all handlers and tells the save step whether the current record
' came from AddNew or needs Edit. The recordset lives from the Load handler until FormClosed.
Option Strict Off
Option Explicit On
Friend Class frmPunkteLogik
	Inherits System.Windows.Forms.Form
	Private ds As DAO.Recordset 
	Private tblPunkte_Logik As DAO.Recordset
	Private tblHelp As DAO.Recordset
	''' <summary>
	''' Nonzero (True, stored as -1) while the current record was started by AddNew and has not been
	''' updated yet; reset to 0 after every save, move or discard.
	''' </summary>
	Dim NeuerSatz As Short
	Dim Antwort As Short
	Dim X As Short
	
	Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
		' Closes without calling the save handler, so unsaved text box changes and a pending
		' AddNew are not written.
		Me.Close()
	End Sub
	
	Private Sub cmdFirst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFirst.Click
		cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
		
		tblPunkte_Logik.MoveFirst()
		
		Call TblPunkte_LogikToVar()
		NeuerSatz = 0
	End Sub
	
	Private Sub cmdLast_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLast.Click
		cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
		
		tblPunkte_Logik.MoveLast()
		
		Call TblPunkte_LogikToVar()
		NeuerSatz = 0
	End Sub
	
	Private Sub cmdListeDrucken_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdListeDrucken.Click
		
		
	End Sub
	
	Private Sub cmdLoeschen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoeschen.Click
		On Error GoTo L0
		
		Antwort = DoMsg(31003, "", Nothing)
		If Antwort = 6 Then
			
			If NeuerSatz Then
				' A record started with AddNew is not stored yet; moving to another record discards it.
				NeuerSatz = 0
				If tblPunkte_Logik.RecordCount > 0 Then tblPunkte_Logik.MoveFirst()
			Else
				tblPunkte_Logik.Delete()
				If tblPunkte_Logik.RecordCount > 0 Then
					' If the deleted record was the last one, MoveNext lands on EOF and the loop
					' steps back once onto the new last record.
					tblPunkte_Logik.MoveNext()
					
					While tblPunkte_Logik.EOF
						tblPunkte_Logik.MovePrevious()
					End While
				End If
			End If
			' An empty table goes straight into a new record, as on load.
			If tblPunkte_Logik.RecordCount = 0 Then
				Call cmdNeu_Click(cmdNeu, New System.EventArgs())
				Exit Sub
			End If
		Else
			X = DoMsg(31009, "", Nothing)
		End If
		Call TblPunkte_LogikToVar()
		
		Exit Sub
L0: 
		' Only error 3200 shows a message; any other error leaves the sub silently with the screen
		' unchanged.
		Select Case Err.Number
			Case 3200
				X = DoMsg(31025, "", Nothing)
		End Select
	End Sub
	
	Private Sub cmdNeu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNeu.Click
		On Error GoTo L0
		
		tblPunkte_Logik.AddNew()
		
		Call CtlLeersetzen(tblPunkte_Logik, txtMaxPunkte, "MaxPunkte")
		Call CtlLeersetzen(tblPunkte_Logik, txtMaxPlatz, "MaxPlatz")
		Call CtlLeersetzen(tblPunkte_Logik, txtMaxPlatz2, "MaxPlatz02")
		Call CtlLeersetzen(tblPunkte_Logik, txtGleichheit, "Gleichheit")
		Call CtlLeersetzen(tblPunkte_Logik, txtPunkteProPaar, "PunkteProPaar")
		Call CtlLeersetzen(tblPunkte_Logik, txtPunkteProPaar2, "PunkteProPaar02")
		Call CtlLeersetzen(tblPunkte_Logik, txtLetzter, "Letzter")
		Call CtlLeersetzen(tblPunkte_Logik, txtBezeichnung, "Bezeichnung")
		
		' Set only after the fields are cleared, so a later save takes the AddNew path and skips
		' Edit.
		NeuerSatz = True
		' The key field gets focus because VarToTblPunkte_Logik does not write Nr.
		txtNr.Focus()
		Exit Sub
L0: 
		Select Case Err.Number
			' Error 5 skips the failing statement. Any other error is shown and the sub is left.
			Case 5
				Resume Next
		End Select
		MsgBox(Err.Description)
	End Sub
	
	Private Sub cmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click
		cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
		
		tblPunkte_Logik.MoveNext()
		
		' Moving past the last record leaves the cursor on EOF with no current record, so it is
		' put back on the last one before the fields are read.
		If tblPunkte_Logik.EOF Then
			X = DoMsg(31007, "", Nothing)
			tblPunkte_Logik.MoveLast()
		End If
		Call TblPunkte_LogikToVar()
		NeuerSatz = 0
	End Sub
	
	Private Sub cmdPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrev.Click
		cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
		
		tblPunkte_Logik.MovePrevious()
		' Same guard at the start of the table: BOF is followed by MoveFirst.
		If tblPunkte_Logik.BOF Then
			X = DoMsg(31007, "", Nothing)
			tblPunkte_Logik.MoveFirst()
		End If
		Call TblPunkte_LogikToVar()
		NeuerSatz = 0
	End Sub
	
	Private Sub cmdSpeichern_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSpeichern.Click
		' DAO needs Edit or AddNew before Update; a new record already had AddNew, so Edit runs
		' only for existing ones.
		If NeuerSatz = 0 Then tblPunkte_Logik.Edit()
		Call VarToTblPunkte_Logik()
		Call DbXUpdate(tblPunkte_Logik)
		' After Update on an added record, DAO makes the record that was current before AddNew
		' current again; this bookmark move makes the new record current instead.
		If NeuerSatz Then tblPunkte_Logik.Move(0, tblPunkte_Logik.LastModified)
		NeuerSatz = 0
	End Sub
	
	Private Function CodeSuchen(ByRef xName As String) As Short
		Dim strFind As String
		' Single quotes in the entry are doubled to keep the literal intact, e.g. A'B gives [Nr]
		' LIKE 'A''B'; because LIKE is used, wildcard characters in the entry act as patterns.
		strFind = "[" & xName & "] LIKE '" & Replace(txtNr.Text, "'", "''") & "'"
		ds.FindFirst(strFind) 
		If Not ds.NoMatch Then
			X = DoMsg(31018, "Punkte_Logik", Nothing)
			' Returns True (-1) after showing the message when a match exists, otherwise 0.
			CodeSuchen = True
			Exit Function
		End If
		CodeSuchen = 0
	End Function
	
	Private Sub frmPunkteLogik_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Call FensterPosLesen(Me, Nothing, Nothing)
		
		ToolTip1.SetToolTip(txtBezeichnung, "Bezeichnung für dieses Punktesystem")
		ToolTip1.SetToolTip(txtGleichheit, "Bei Gleichheit wird <1> die höhere Punkteanzahl, <2> die niedrigere Punkteanzahl vergeben")
		ToolTip1.SetToolTip(txtLetzter, "Wieviele Punkte erhält der Letzte")
		ToolTip1.SetToolTip(txtMaxPlatz, "Für welchen Platz werden maximal Punkte vergeben")
		ToolTip1.SetToolTip(txtMaxPunkte, "Maximale Anzahl an möglichen Punkte (z. B. Österreich: 20)")
		ToolTip1.SetToolTip(txtPunkteProPaar, "Wieviele Punkte gibt es pro Paar")
		
		
		tblPunkte_Logik = DbXOpenRecordset(dbDRANOVAN, "Punkte_Logik", DAO.RecordsetTypeEnum.dbOpenTable, Me, "", 0, Nothing)
		
		' An empty table opens straight on a new record so the fields always have a record to
		' write to.
		If tblPunkte_Logik.RecordCount = 0 Then
			
			Call cmdNeu_Click(cmdNeu, New System.EventArgs())
			
		Else
			' When xDatenuebergabe is empty the first record is shown; otherwise the form opens on
			' a new record.
			If xDatenuebergabe = "" Then
				
				
				tblPunkte_Logik.MoveFirst()
				Call TblPunkte_LogikToVar()
				NeuerSatz = 0
				
			Else
				
				Call cmdNeu_Click(cmdNeu, New System.EventArgs())
				
				
			End If
		End If
	End Sub
	
	
	Private Sub frmPunkteLogik_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		tblPunkte_Logik.Close()
		Call FensterPosSchreiben(Me, Nothing)
	End Sub
	
	Private Sub TblPunkte_LogikToVar()
		' Nr is only read here; the write-back in VarToTblPunkte_Logik covers the other eight
		' fields.
		Call DbTblToCtl(tblPunkte_Logik, txtNr.Text, "Nr")
		
		Call DbTblToCtl(tblPunkte_Logik, txtMaxPunkte.Text, "MaxPunkte")
		Call DbTblToCtl(tblPunkte_Logik, txtMaxPlatz.Text, "MaxPlatz")
		Call DbTblToCtl(tblPunkte_Logik, txtMaxPlatz2.Text, "MaxPlatz02")
		Call DbTblToCtl(tblPunkte_Logik, txtGleichheit.Text, "Gleichheit")
		Call DbTblToCtl(tblPunkte_Logik, txtPunkteProPaar.Text, "PunkteProPaar")
		Call DbTblToCtl(tblPunkte_Logik, txtPunkteProPaar2.Text, "PunkteProPaar02")
		Call DbTblToCtl(tblPunkte_Logik, txtLetzter.Text, "Letzter")
		Call DbTblToCtl(tblPunkte_Logik, txtBezeichnung.Text, "Bezeichnung")
	End Sub
	
	Private Sub VarToTblPunkte_Logik()
		Call DbCtlToTbl(tblPunkte_Logik, txtMaxPunkte.Text, "MaxPunkte")
		Call DbCtlToTbl(tblPunkte_Logik, txtMaxPlatz.Text, "MaxPlatz")
		Call DbCtlToTbl(tblPunkte_Logik, txtMaxPlatz2.Text, "MaxPlatz02")
		Call DbCtlToTbl(tblPunkte_Logik, txtGleichheit.Text, "Gleichheit")
		Call DbCtlToTbl(tblPunkte_Logik, txtPunkteProPaar.Text, "PunkteProPaar")
		Call DbCtlToTbl(tblPunkte_Logik, txtPunkteProPaar2.Text, "PunkteProPaar02")
		Call DbCtlToTbl(tblPunkte_Logik, txtLetzter.Text, "Letzter")
		Call DbCtlToTbl(tblPunkte_Logik, txtBezeichnung.Text, "Bezeichnung")
	End Sub
End Class
