' A form whose button lists, in its label, every couple found for the number, row and round held
' in Aktuell, one "pair - name" line each; loading it restores the window position.
Option Strict Off
Option Explicit On

Friend Class frmAblaufanzeige
	Inherits System.Windows.Forms.Form

	Dim rsTurnierabfolge As DAO.Recordset
	Dim hStream As Integer

	Private Sub cmdTeilnehmer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTeilnehmer.Click
		Dim objTTeilnehmer As New cTurnierteilnehmer

		objTTeilnehmer.Nr = Aktuell.Nr
		objTTeilnehmer.Zeile = Aktuell.Zeile
		objTTeilnehmer.Runde = Aktuell.Runde
		' FindFirst has to run before FindNext, because it starts the search and fills Paar and
		' NamePaar.
		objTTeilnehmer.FindFirst()
		Me.lblAnzeige.Text = ""
		' Status 99 means no record was found, so for a round with no couples the label stays
		' empty.
		If objTTeilnehmer.Status <> 99 Then
			Me.lblAnzeige.Text = CStr(objTTeilnehmer.Paar) & " - " & objTTeilnehmer.NamePaar
			' The loop stops at the first FindNext that returns Status 99, and the inner check
			' keeps that failed lookup from adding a line.
			Do While objTTeilnehmer.Status <> 99
				objTTeilnehmer.FindNext()
				If objTTeilnehmer.Status <> 99 Then
					Me.lblAnzeige.Text = Me.lblAnzeige.Text & vbCrLf & CStr(objTTeilnehmer.Paar) & " - " & objTTeilnehmer.NamePaar
				End If
			Loop
		End If
	End Sub

	Private Sub frmAblaufanzeige_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        hStream = 1
        FensterPosLesen(Me, Nothing, Nothing)
    End Sub

End Class
