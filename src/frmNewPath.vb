Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmNewPath
	Inherits System.Windows.Forms.Form
	
	Dim npDatei As String
	''' <summary>
	''' 0 = O.K., 1 = path created, 2 = change, 3 = cancel.
	''' </summary>
	Dim npErgebnis As Short
	
	Public Sub NewPath(ByRef xDatei As String, ByRef Ergebnis As Short)
		' npDatei must be set before ShowDialog, because Load builds the message and the default
		' path from it.
		npDatei = xDatei
		npErgebnis = Ergebnis
		Me.ShowDialog()
		' Ergebnis receives the result of the button pressed (left as passed in when no button
		' set one); it becomes 2 when npDatei no longer equals xDatei, and xDatei takes the new name.
		Ergebnis = npErgebnis
		If npDatei <> xDatei Then
			Ergebnis = 2
			xDatei = npDatei
		End If
	End Sub
	
	Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
		npErgebnis = 3
		Me.Close()
	End Sub
	
	Private Sub cmdAendern_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAendern.Click
		npErgebnis = 2
		npDatei = txtPfad.Text & ExtractFileNameWithExt(npDatei)
	End Sub
	
	Private Sub cmdAnlegen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAnlegen.Click
		Dim PfadName As String
        On Error GoTo PfadAnlegenErrorHandling
        ' Only one trailing backslash is removed before MkDir.
        If VB.Right(txtPfad.Text, 1) = "\" Then
            PfadName = VB.Left(txtPfad.Text, Len(txtPfad.Text) - 1)
        Else
            PfadName = txtPfad.Text
        End If
		MkDir((PfadName))
		npErgebnis = 1
		Me.Close()
		Exit Sub
		
PfadAnlegenErrorHandling: 
		Select Case Err.Number
			' Error 75 resumes at the next statement, so an existing path sets 1 and closes; any
			' other error is shown and the form stays open.
			Case 75 'Pfad existiert bereits'
				Resume Next
			Case Else
				MsgBox(Err.Description)
				Exit Sub
		End Select
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		npErgebnis = 0
	End Sub
	
	Private Sub frmNewPath_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		FensterPosLesen(Me, Nothing, Nothing)
		txtPfad.Text = ExtractPfad(npDatei)
		lblMeldung.Text = "Der Dateiname" & Chr(13) & Chr(10) & npDatei & Chr(13) & Chr(10)
		lblMeldung.Text = lblMeldung.Text & "enthält einen ungültigen Pfad. "
		lblMeldung.Text = lblMeldung.Text & "Sie können den Pfad" & Chr(13) & Chr(10) & "entweder [Anlegen] oder [Ändern]."
		lblMeldung.Refresh()
	End Sub
	
	Private Sub frmNewPath_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		FensterPosSchreiben(Me, Nothing)
	End Sub
End Class
