' Loading this form only runs DoppelstartsErmitteln for the current tournament number Aktuell.Nr;
' nothing else happens here.
Option Strict Off
Option Explicit On

Imports DAO

Friend Class frmDoppelstartsErmitteln
	Inherits System.Windows.Forms.Form

    Private Sub frmDoppelstartsErmitteln_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim rs As Recordset, sSort As String
        Call DoppelstartsErmitteln(Aktuell.Nr)
    End Sub
End Class
