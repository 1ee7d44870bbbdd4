<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBackup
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdKopieren As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmBackup))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdKopieren = New System.Windows.Forms.Button
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Backup"
		Me.ClientSize = New System.Drawing.Size(491, 268)
		Me.Location = New System.Drawing.Point(73, 99)
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ShowInTaskbar = False
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
		Me.ControlBox = True
		Me.Enabled = True
		Me.KeyPreview = False
		Me.MaximizeBox = True
		Me.MinimizeBox = True
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpButton = False
		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		Me.Name = "frmBackup"
		Me.cmdKopieren.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdKopieren.Text = "&Kopieren"
		Me.cmdKopieren.Size = New System.Drawing.Size(97, 25)
		Me.cmdKopieren.Location = New System.Drawing.Point(48, 192)
		Me.cmdKopieren.TabIndex = 0
		Me.cmdKopieren.BackColor = System.Drawing.SystemColors.Control
		Me.cmdKopieren.CausesValidation = True
		Me.cmdKopieren.Enabled = True
		Me.cmdKopieren.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdKopieren.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdKopieren.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdKopieren.TabStop = True
		Me.cmdKopieren.Name = "cmdKopieren"
		Me.Controls.Add(cmdKopieren)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
