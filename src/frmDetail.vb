Option Strict Off
Option Explicit On
Partial Friend Class frmDetail
	Inherits System.Windows.Forms.Form
End Class
