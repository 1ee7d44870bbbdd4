<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmDebug
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents lblMeldungen As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.lblMeldungen = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.Text = "Debug"
		Me.ClientSize = New System.Drawing.Size(480, 360)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
		Me.ShowInTaskbar = False
		Me.Name = "frmDebug"
		Me.lblMeldungen.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lblMeldungen.BackColor = System.Drawing.SystemColors.Window
		Me.lblMeldungen.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblMeldungen.Font = New System.Drawing.Font("Courier New", 8.25!)
		Me.lblMeldungen.Text = ""
		Me.lblMeldungen.Name = "lblMeldungen"
		Me.Controls.Add(lblMeldungen)
		Me.ResumeLayout(False)
	End Sub
#End Region
End Class
