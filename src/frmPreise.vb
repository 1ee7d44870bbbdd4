''' <summary>
''' Declares a Windows Forms window class, visible only within its assembly, that adds no members of
''' its own.
''' </summary>
Friend Class frmPreise
	Inherits System.Windows.Forms.Form
End Class
