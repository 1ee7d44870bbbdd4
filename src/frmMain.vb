Option Strict Off
Option Explicit On

''' <summary>
''' Form with a single text box, txtNr, and no event handlers.
''' </summary>
Friend Class frmMain
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
#End Region 
End Class
