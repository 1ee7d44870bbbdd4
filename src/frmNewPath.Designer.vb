<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmNewPath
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
	Public WithEvents txtPfad As System.Windows.Forms.TextBox
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Public WithEvents cmdAnlegen As System.Windows.Forms.Button
	Public WithEvents cmdAendern As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents lblMeldung As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmNewPath))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.txtPfad = New System.Windows.Forms.TextBox
		Me.cmdAbbrechen = New System.Windows.Forms.Button
		Me.cmdAnlegen = New System.Windows.Forms.Button
		Me.cmdAendern = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.lblMeldung = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Pfad ändern/anlegen"
		Me.ClientSize = New System.Drawing.Size(321, 178)
		Me.Location = New System.Drawing.Point(5, 136)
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
		Me.Name = "frmNewPath"
		Me.txtPfad.AutoSize = False
		Me.txtPfad.Size = New System.Drawing.Size(297, 20)
		Me.txtPfad.Location = New System.Drawing.Point(16, 80)
		Me.txtPfad.TabIndex = 4
		Me.txtPfad.AcceptsReturn = True
		Me.txtPfad.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtPfad.BackColor = System.Drawing.SystemColors.Window
		Me.txtPfad.CausesValidation = True
		Me.txtPfad.Enabled = True
		Me.txtPfad.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPfad.HideSelection = True
		Me.txtPfad.ReadOnly = False
		Me.txtPfad.MaxLength = 0
		Me.txtPfad.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPfad.Multiline = False
		Me.txtPfad.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPfad.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtPfad.TabStop = True
		Me.txtPfad.Visible = True
		Me.txtPfad.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtPfad.Name = "txtPfad"
		Me.cmdAbbrechen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdAbbrechen.Text = "&Abbrechen"
		Me.cmdAbbrechen.Size = New System.Drawing.Size(121, 25)
		Me.cmdAbbrechen.Location = New System.Drawing.Point(192, 144)
		Me.cmdAbbrechen.TabIndex = 3
		Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAbbrechen.CausesValidation = True
		Me.cmdAbbrechen.Enabled = True
		Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAbbrechen.TabStop = True
		Me.cmdAbbrechen.Name = "cmdAbbrechen"
		Me.cmdAnlegen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdAnlegen.Text = "A&nlegen"
		Me.cmdAnlegen.Size = New System.Drawing.Size(121, 25)
		Me.cmdAnlegen.Location = New System.Drawing.Point(192, 112)
		Me.cmdAnlegen.TabIndex = 2
		Me.cmdAnlegen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAnlegen.CausesValidation = True
		Me.cmdAnlegen.Enabled = True
		Me.cmdAnlegen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAnlegen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAnlegen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAnlegen.TabStop = True
		Me.cmdAnlegen.Name = "cmdAnlegen"
		Me.cmdAendern.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdAendern.Text = "Än&dern"
		Me.cmdAendern.Size = New System.Drawing.Size(137, 25)
		Me.cmdAendern.Location = New System.Drawing.Point(16, 144)
		Me.cmdAendern.TabIndex = 1
		Me.cmdAendern.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAendern.CausesValidation = True
		Me.cmdAendern.Enabled = True
		Me.cmdAendern.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAendern.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAendern.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAendern.TabStop = True
		Me.cmdAendern.Name = "cmdAendern"
		Me.cmdOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdOK.Text = "&O.K."
		Me.cmdOK.Size = New System.Drawing.Size(137, 25)
		Me.cmdOK.Location = New System.Drawing.Point(16, 112)
		Me.cmdOK.TabIndex = 0
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.CausesValidation = True
		Me.cmdOK.Enabled = True
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.TabStop = True
		Me.cmdOK.Name = "cmdOK"
		Me.lblMeldung.Size = New System.Drawing.Size(289, 57)
		Me.lblMeldung.Location = New System.Drawing.Point(16, 8)
		Me.lblMeldung.TabIndex = 5
		Me.lblMeldung.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblMeldung.BackColor = System.Drawing.SystemColors.Control
		Me.lblMeldung.Enabled = True
		Me.lblMeldung.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMeldung.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMeldung.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMeldung.UseMnemonic = True
		Me.lblMeldung.Visible = True
		Me.lblMeldung.AutoSize = False
		Me.lblMeldung.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblMeldung.Name = "lblMeldung"
		Me.Controls.Add(txtPfad)
		Me.Controls.Add(cmdAbbrechen)
		Me.Controls.Add(cmdAnlegen)
		Me.Controls.Add(cmdAendern)
		Me.Controls.Add(cmdOK)
		Me.Controls.Add(lblMeldung)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
