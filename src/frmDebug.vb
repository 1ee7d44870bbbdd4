Option Strict Off
Option Explicit On

''' <summary>
''' Debugfenster (Entwicklung > 1): lblMeldungen zeigt die Meldungen, die das Programm hineinschreibt;
''' Logging.WriteDebug sperrt das Fenster über Tag = "LOCKED".
''' </summary>
Friend Class frmDebug
	Inherits System.Windows.Forms.Form

	Private Sub frmDebug_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Me.Tag = ""
		FensterPosLesen(Me, Nothing, Nothing)
	End Sub

	Private Sub frmDebug_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		FensterPosSchreiben(Me, Nothing)
	End Sub
End Class
