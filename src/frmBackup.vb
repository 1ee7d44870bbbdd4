Option Strict Off
Option Explicit On
Friend Class frmBackup
	Inherits System.Windows.Forms.Form
	
	
	Private Sub cmdKopieren_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdKopieren.Click
        Dim retvalue As Short
        ' Copies DRANOVAN.MDB from the network folder H:\DRANOVAN to the local folder C:\DRANOVAN.
        retvalue = Copy.CopyFile("H:\DRANOVAN", "C:\DRANOVAN", "DRANOVAN.MDB", "DRANOVAN.MDB")
    End Sub
End Class
