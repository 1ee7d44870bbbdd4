<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmKlassenstart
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
	Public WithEvents txtRunde As System.Windows.Forms.TextBox
	Public WithEvents cboZeile As System.Windows.Forms.ComboBox
	Public WithEvents cmdStarten As System.Windows.Forms.Button
	Public WithEvents lblAnzWertungenGeloescht As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmKlassenstart))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdAbbrechen = New System.Windows.Forms.Button
		Me.txtNr = New System.Windows.Forms.TextBox
		Me.txtRunde = New System.Windows.Forms.TextBox
		Me.cboZeile = New System.Windows.Forms.ComboBox
		Me.cmdStarten = New System.Windows.Forms.Button
		Me.lblAnzWertungenGeloescht = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		ToolTip1.Active = True
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Klasse starten (force)"
		Me.ClientSize = New System.Drawing.Size(264, 240)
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
		Me.Name = "frmKlassenstart"
		Me.cmdAbbrechen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdAbbrechen.Text = "&Abbrechen"
		Me.cmdAbbrechen.Size = New System.Drawing.Size(113, 25)
		Me.cmdAbbrechen.Location = New System.Drawing.Point(136, 160)
		Me.cmdAbbrechen.TabIndex = 7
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
		Me.txtNr.Multiline = False
		Me.txtNr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNr.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtNr.TabStop = True
		Me.txtNr.Visible = True
		Me.txtNr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtNr.Name = "txtNr"
		Me.txtRunde.AutoSize = False
		Me.txtRunde.Size = New System.Drawing.Size(129, 20)
		Me.txtRunde.Location = New System.Drawing.Point(112, 96)
		Me.txtRunde.TabIndex = 4
		Me.txtRunde.AcceptsReturn = True
		Me.txtRunde.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtRunde.BackColor = System.Drawing.SystemColors.Window
		Me.txtRunde.CausesValidation = True
		Me.txtRunde.Enabled = True
		Me.txtRunde.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRunde.HideSelection = True
		Me.txtRunde.ReadOnly = False
		Me.txtRunde.MaxLength = 0
		Me.txtRunde.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRunde.Multiline = False
		Me.txtRunde.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRunde.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtRunde.TabStop = True
		Me.txtRunde.Visible = True
		Me.txtRunde.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtRunde.Name = "txtRunde"
		Me.cboZeile.Size = New System.Drawing.Size(129, 21)
		Me.cboZeile.Location = New System.Drawing.Point(112, 56)
		Me.cboZeile.Sorted = True
		Me.cboZeile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboZeile.TabIndex = 1
		Me.cboZeile.BackColor = System.Drawing.SystemColors.Window
		Me.cboZeile.CausesValidation = True
		Me.cboZeile.Enabled = True
		Me.cboZeile.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboZeile.IntegralHeight = True
		Me.cboZeile.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboZeile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboZeile.TabStop = True
		Me.cboZeile.Visible = True
		Me.cboZeile.Name = "cboZeile"
		Me.cmdStarten.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdStarten.Text = "&Starten"
		Me.cmdStarten.Size = New System.Drawing.Size(97, 25)
		Me.cmdStarten.Location = New System.Drawing.Point(16, 160)
		Me.cmdStarten.TabIndex = 6
		Me.cmdStarten.BackColor = System.Drawing.SystemColors.Control
		Me.cmdStarten.CausesValidation = True
		Me.cmdStarten.Enabled = True
		Me.cmdStarten.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStarten.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStarten.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStarten.TabStop = True
		Me.cmdStarten.Name = "cmdStarten"
		Me.lblAnzWertungenGeloescht.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblAnzWertungenGeloescht.Size = New System.Drawing.Size(25, 25)
		Me.lblAnzWertungenGeloescht.Location = New System.Drawing.Point(216, 128)
		Me.lblAnzWertungenGeloescht.TabIndex = 8
		Me.lblAnzWertungenGeloescht.BackColor = System.Drawing.SystemColors.Control
		Me.lblAnzWertungenGeloescht.Enabled = True
		Me.lblAnzWertungenGeloescht.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAnzWertungenGeloescht.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAnzWertungenGeloescht.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAnzWertungenGeloescht.UseMnemonic = True
		Me.lblAnzWertungenGeloescht.Visible = True
		Me.lblAnzWertungenGeloescht.AutoSize = False
		Me.lblAnzWertungenGeloescht.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblAnzWertungenGeloescht.Name = "lblAnzWertungenGeloescht"
		Me.Label1.Text = "Turnier-Nr."
		Me.Label1.Size = New System.Drawing.Size(89, 17)
		Me.Label1.Location = New System.Drawing.Point(16, 16)
		Me.Label1.TabIndex = 5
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
		Me.Label2.Text = "Zeile"
		Me.Label2.Size = New System.Drawing.Size(89, 17)
		Me.Label2.Location = New System.Drawing.Point(16, 56)
		Me.Label2.TabIndex = 3
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Enabled = True
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.UseMnemonic = True
		Me.Label2.Visible = True
		Me.Label2.AutoSize = False
		Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label2.Name = "Label2"
		Me.Label3.Text = "gew. Runde"
		Me.Label3.Size = New System.Drawing.Size(81, 17)
		Me.Label3.Location = New System.Drawing.Point(16, 96)
		Me.Label3.TabIndex = 2
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Enabled = True
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.UseMnemonic = True
		Me.Label3.Visible = True
		Me.Label3.AutoSize = False
		Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label3.Name = "Label3"
		Me.Controls.Add(cmdAbbrechen)
		Me.Controls.Add(txtNr)
		Me.Controls.Add(txtRunde)
		Me.Controls.Add(cboZeile)
		Me.Controls.Add(cmdStarten)
		Me.Controls.Add(lblAnzWertungenGeloescht)
		Me.Controls.Add(Label1)
		Me.Controls.Add(Label2)
		Me.Controls.Add(Label3)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
