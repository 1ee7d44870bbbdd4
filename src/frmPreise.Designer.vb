Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmPreise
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
	Public WithEvents cmdErstellen As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPreise))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdErstellen = New System.Windows.Forms.Button()
		Me.SuspendLayout()
		'
		'ToolTip1
		'
		Me.ToolTip1.Active = True
		'
		'frmPreise
		'
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Preise"
		Me.ClientSize = New System.Drawing.Size(385, 302)
		Me.Location = New System.Drawing.Point(61, 82)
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
		Me.Name = "frmPreise"
		'
		'cmdErstellen
		'
		Me.cmdErstellen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdErstellen.Text = "Preise &erstellen"
		Me.cmdErstellen.Size = New System.Drawing.Size(161, 25)
		Me.cmdErstellen.Location = New System.Drawing.Point(184, 96)
		Me.cmdErstellen.TabIndex = 0
		Me.cmdErstellen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdErstellen.CausesValidation = True
		Me.cmdErstellen.Enabled = True
		Me.cmdErstellen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdErstellen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdErstellen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdErstellen.TabStop = True
		Me.cmdErstellen.Name = "cmdErstellen"
		Me.Controls.Add(cmdErstellen)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
