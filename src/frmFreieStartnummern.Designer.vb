<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFreieStartnummern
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
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Public WithEvents txtNr As System.Windows.Forms.TextBox
	Public WithEvents cmdStarten As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmFreieStartnummern))
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdAbbrechen = New System.Windows.Forms.Button
		Me.txtNr = New System.Windows.Forms.TextBox
		Me.cmdStarten = New System.Windows.Forms.Button
		Me.Label1 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Freie Startnummern ermitteln"
		Me.ClientSize = New System.Drawing.Size(264, 91)
		Me.Location = New System.Drawing.Point(47, 129)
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
		Me.Name = "frmFreieStartnummern"
		Me.cmdAbbrechen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdAbbrechen.Text = "&Abbrechen"
		Me.cmdAbbrechen.Size = New System.Drawing.Size(113, 25)
		Me.cmdAbbrechen.Location = New System.Drawing.Point(128, 48)
		Me.cmdAbbrechen.TabIndex = 3
		Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAbbrechen.CausesValidation = True
		Me.cmdAbbrechen.Enabled = True
		Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAbbrechen.TabStop = True
		Me.cmdAbbrechen.Name = "cmdAbbrechen"
		Me.txtNr.AutoSize = False
		Me.txtNr.Size = New System.Drawing.Size(129, 20)
		Me.txtNr.Location = New System.Drawing.Point(112, 16)
		Me.txtNr.TabIndex = 0
		Me.txtNr.AcceptsReturn = True
		Me.txtNr.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtNr.BackColor = System.Drawing.SystemColors.Window
		Me.txtNr.CausesValidation = True
		Me.txtNr.Enabled = True
		Me.txtNr.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNr.HideSelection = True
		Me.txtNr.ReadOnly = False
		Me.txtNr.MaxLength = 0
		Me.txtNr.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNr.MultiLine = False
		Me.txtNr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNr.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtNr.TabStop = True
		Me.txtNr.Visible = True
		Me.txtNr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtNr.Name = "txtNr"
		Me.cmdStarten.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdStarten.Text = "&Starten"
		Me.cmdStarten.Size = New System.Drawing.Size(97, 25)
		Me.cmdStarten.Location = New System.Drawing.Point(16, 48)
		Me.cmdStarten.TabIndex = 2
		Me.cmdStarten.BackColor = System.Drawing.SystemColors.Control
		Me.cmdStarten.CausesValidation = True
		Me.cmdStarten.Enabled = True
		Me.cmdStarten.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStarten.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStarten.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStarten.TabStop = True
		Me.cmdStarten.Name = "cmdStarten"
		Me.Label1.Text = "Turnier-Nr."
		Me.Label1.Size = New System.Drawing.Size(89, 17)
		Me.Label1.Location = New System.Drawing.Point(16, 16)
		Me.Label1.TabIndex = 1
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Enabled = True
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.UseMnemonic = True
		Me.Label1.Visible = True
		Me.Label1.AutoSize = False
		Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label1.Name = "Label1"
		Me.Controls.Add(cmdAbbrechen)
		Me.Controls.Add(txtNr)
		Me.Controls.Add(cmdStarten)
		Me.Controls.Add(Label1)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region
End Class
