Option Strict Off
Option Explicit On

''' <summary>
''' Hinweis-Dialog (z.B. doppelte Wertung in frmWertung): der Aufrufer setzt lblMeldung.Text und
''' ruft ShowDialog; "&OK" schließt.
''' </summary>
Friend Class frmMeldung
	Inherits System.Windows.Forms.Form

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Me.Close()
	End Sub
End Class
