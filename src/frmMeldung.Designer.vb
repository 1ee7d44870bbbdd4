<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMeldung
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
	Public WithEvents lblMeldung As System.Windows.Forms.Label
	Public WithEvents cmdOK As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.lblMeldung = New System.Windows.Forms.Label
		Me.cmdOK = New System.Windows.Forms.Button
		Me.SuspendLayout()
		Me.Text = "Meldung"
		Me.ClientSize = New System.Drawing.Size(400, 120)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.AcceptButton = Me.cmdOK
		Me.Name = "frmMeldung"
		Me.lblMeldung.Location = New System.Drawing.Point(12, 12)
		Me.lblMeldung.Size = New System.Drawing.Size(376, 56)
		Me.lblMeldung.Text = ""
		Me.lblMeldung.Name = "lblMeldung"
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.Location = New System.Drawing.Point(160, 80)
		Me.cmdOK.Size = New System.Drawing.Size(81, 25)
		Me.cmdOK.TabIndex = 0
		Me.cmdOK.Name = "cmdOK"
		Me.Controls.Add(lblMeldung)
		Me.Controls.Add(cmdOK)
		Me.ResumeLayout(False)
	End Sub
#End Region
End Class
