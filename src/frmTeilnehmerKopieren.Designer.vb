<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTeilnehmerKopieren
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
	Public WithEvents cmdRundeneinteilung As System.Windows.Forms.Button
	Public WithEvents cmdDrucken As System.Windows.Forms.Button
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Public WithEvents cboKopieren As System.Windows.Forms.Button
	Public WithEvents txtPaarNeu As System.Windows.Forms.TextBox
	Public WithEvents cboZeileNeu As System.Windows.Forms.ComboBox
	Public WithEvents txtNrNeu As System.Windows.Forms.TextBox
	Public WithEvents txtPaar As System.Windows.Forms.TextBox
	Public WithEvents cboZeile As System.Windows.Forms.ComboBox
	Public WithEvents txtNr As System.Windows.Forms.TextBox
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmTeilnehmerKopieren))
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdRundeneinteilung = New System.Windows.Forms.Button
        Me.cmdDrucken = New System.Windows.Forms.Button
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.cboKopieren = New System.Windows.Forms.Button
        Me.txtPaarNeu = New System.Windows.Forms.TextBox
        Me.cboZeileNeu = New System.Windows.Forms.ComboBox
        Me.txtNrNeu = New System.Windows.Forms.TextBox
        Me.txtPaar = New System.Windows.Forms.TextBox
        Me.cboZeile = New System.Windows.Forms.ComboBox
        Me.txtNr = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        Me.ToolTip1.Active = True
        Me.Text = "Paar kopieren"
        Me.ClientSize = New System.Drawing.Size(369, 220)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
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
        Me.Name = "frmTeilnehmerKopieren"
        Me.cmdRundeneinteilung.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdRundeneinteilung.Text = "&Rundeneinteilung"
        Me.cmdRundeneinteilung.Size = New System.Drawing.Size(105, 25)
        Me.cmdRundeneinteilung.Location = New System.Drawing.Point(256, 184)
        Me.cmdRundeneinteilung.TabIndex = 11
        Me.cmdRundeneinteilung.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRundeneinteilung.CausesValidation = True
        Me.cmdRundeneinteilung.Enabled = True
        Me.cmdRundeneinteilung.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRundeneinteilung.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRundeneinteilung.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRundeneinteilung.TabStop = True
        Me.cmdRundeneinteilung.Name = "cmdRundeneinteilung"
        Me.cmdDrucken.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdDrucken.Text = "&Drucken"
        Me.cmdDrucken.Size = New System.Drawing.Size(113, 25)
        Me.cmdDrucken.Location = New System.Drawing.Point(8, 184)
        Me.cmdDrucken.TabIndex = 8
        Me.cmdDrucken.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDrucken.CausesValidation = True
        Me.cmdDrucken.Enabled = True
        Me.cmdDrucken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDrucken.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDrucken.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDrucken.TabStop = True
        Me.cmdDrucken.Name = "cmdDrucken"
        Me.cmdAbbrechen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdAbbrechen.Text = "&Abbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(105, 25)
        Me.cmdAbbrechen.Location = New System.Drawing.Point(256, 152)
        Me.cmdAbbrechen.TabIndex = 7
        Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAbbrechen.CausesValidation = True
        Me.cmdAbbrechen.Enabled = True
        Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAbbrechen.TabStop = True
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cboKopieren.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cboKopieren.Text = "&Kopieren"
        Me.cboKopieren.Size = New System.Drawing.Size(113, 25)
        Me.cboKopieren.Location = New System.Drawing.Point(8, 152)
        Me.cboKopieren.TabIndex = 6
        Me.cboKopieren.BackColor = System.Drawing.SystemColors.Control
        Me.cboKopieren.CausesValidation = True
        Me.cboKopieren.Enabled = True
        Me.cboKopieren.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboKopieren.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboKopieren.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboKopieren.TabStop = True
        Me.cboKopieren.Name = "cboKopieren"
        Me.txtPaarNeu.AutoSize = False
        Me.txtPaarNeu.Size = New System.Drawing.Size(134, 19)
        Me.txtPaarNeu.Location = New System.Drawing.Point(232, 96)
        Me.txtPaarNeu.TabIndex = 5
        Me.txtPaarNeu.AcceptsReturn = True
        Me.txtPaarNeu.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtPaarNeu.BackColor = System.Drawing.SystemColors.Window
        Me.txtPaarNeu.CausesValidation = True
        Me.txtPaarNeu.Enabled = True
        Me.txtPaarNeu.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPaarNeu.HideSelection = True
        Me.txtPaarNeu.ReadOnly = False
        Me.txtPaarNeu.MaxLength = 0
        Me.txtPaarNeu.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPaarNeu.Multiline = False
        Me.txtPaarNeu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPaarNeu.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtPaarNeu.TabStop = True
        Me.txtPaarNeu.Visible = True
        Me.txtPaarNeu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtPaarNeu.Name = "txtPaarNeu"
        Me.cboZeileNeu.Size = New System.Drawing.Size(134, 21)
        Me.cboZeileNeu.Location = New System.Drawing.Point(232, 72)
        Me.cboZeileNeu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZeileNeu.TabIndex = 4
        Me.cboZeileNeu.BackColor = System.Drawing.SystemColors.Window
        Me.cboZeileNeu.CausesValidation = True
        Me.cboZeileNeu.Enabled = True
        Me.cboZeileNeu.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboZeileNeu.IntegralHeight = True
        Me.cboZeileNeu.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboZeileNeu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboZeileNeu.Sorted = False
        Me.cboZeileNeu.TabStop = True
        Me.cboZeileNeu.Visible = True
        Me.cboZeileNeu.Name = "cboZeileNeu"
        Me.txtNrNeu.AutoSize = False
        Me.txtNrNeu.Size = New System.Drawing.Size(134, 19)
        Me.txtNrNeu.Location = New System.Drawing.Point(232, 48)
        Me.txtNrNeu.TabIndex = 3
        Me.txtNrNeu.AcceptsReturn = True
        Me.txtNrNeu.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtNrNeu.BackColor = System.Drawing.SystemColors.Window
        Me.txtNrNeu.CausesValidation = True
        Me.txtNrNeu.Enabled = True
        Me.txtNrNeu.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNrNeu.HideSelection = True
        Me.txtNrNeu.ReadOnly = False
        Me.txtNrNeu.MaxLength = 0
        Me.txtNrNeu.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNrNeu.Multiline = False
        Me.txtNrNeu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNrNeu.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtNrNeu.TabStop = True
        Me.txtNrNeu.Visible = True
        Me.txtNrNeu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtNrNeu.Name = "txtNrNeu"
        Me.txtPaar.AutoSize = False
        Me.txtPaar.Size = New System.Drawing.Size(134, 19)
        Me.txtPaar.Location = New System.Drawing.Point(88, 96)
        Me.txtPaar.TabIndex = 2
        Me.txtPaar.AcceptsReturn = True
        Me.txtPaar.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtPaar.BackColor = System.Drawing.SystemColors.Window
        Me.txtPaar.CausesValidation = True
        Me.txtPaar.Enabled = True
        Me.txtPaar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPaar.HideSelection = True
        Me.txtPaar.ReadOnly = False
        Me.txtPaar.MaxLength = 0
        Me.txtPaar.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPaar.Multiline = False
        Me.txtPaar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPaar.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtPaar.TabStop = True
        Me.txtPaar.Visible = True
        Me.txtPaar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtPaar.Name = "txtPaar"
        Me.cboZeile.Size = New System.Drawing.Size(134, 21)
        Me.cboZeile.Location = New System.Drawing.Point(88, 72)
        Me.cboZeile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZeile.TabIndex = 1
        Me.cboZeile.BackColor = System.Drawing.SystemColors.Window
        Me.cboZeile.CausesValidation = True
        Me.cboZeile.Enabled = True
        Me.cboZeile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboZeile.IntegralHeight = True
        Me.cboZeile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboZeile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboZeile.Sorted = False
        Me.cboZeile.TabStop = True
        Me.cboZeile.Visible = True
        Me.cboZeile.Name = "cboZeile"
        Me.txtNr.AutoSize = False
        Me.txtNr.Size = New System.Drawing.Size(134, 19)
        Me.txtNr.Location = New System.Drawing.Point(88, 48)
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
        Me.Label6.Text = "(leer für nächste freie Startnummer)"
        Me.Label6.Size = New System.Drawing.Size(129, 25)
        Me.Label6.Location = New System.Drawing.Point(232, 120)
        Me.Label6.TabIndex = 15
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Enabled = True
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.UseMnemonic = True
        Me.Label6.Visible = True
        Me.Label6.AutoSize = False
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label6.Name = "Label6"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label5.Text = "Klasse:"
        Me.Label5.Size = New System.Drawing.Size(57, 17)
        Me.Label5.Location = New System.Drawing.Point(16, 72)
        Me.Label5.TabIndex = 14
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Enabled = True
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.UseMnemonic = True
        Me.Label5.Visible = True
        Me.Label5.AutoSize = False
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label5.Name = "Label5"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label4.Text = "Startnummer:"
        Me.Label4.Size = New System.Drawing.Size(73, 17)
        Me.Label4.Location = New System.Drawing.Point(0, 96)
        Me.Label4.TabIndex = 13
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Enabled = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.UseMnemonic = True
        Me.Label4.Visible = True
        Me.Label4.AutoSize = False
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label4.Name = "Label4"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label3.Text = "Turnier:"
        Me.Label3.Size = New System.Drawing.Size(57, 17)
        Me.Label3.Location = New System.Drawing.Point(16, 48)
        Me.Label3.TabIndex = 12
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
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label2.Text = "neu"
        Me.Label2.Size = New System.Drawing.Size(134, 17)
        Me.Label2.Location = New System.Drawing.Point(232, 16)
        Me.Label2.TabIndex = 10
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
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label1.Text = "alt"
        Me.Label1.Size = New System.Drawing.Size(134, 17)
        Me.Label1.Location = New System.Drawing.Point(88, 16)
        Me.Label1.TabIndex = 9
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
        Me.Controls.Add(cmdRundeneinteilung)
        Me.Controls.Add(cmdDrucken)
        Me.Controls.Add(cmdAbbrechen)
        Me.Controls.Add(cboKopieren)
        Me.Controls.Add(txtPaarNeu)
        Me.Controls.Add(cboZeileNeu)
        Me.Controls.Add(txtNrNeu)
        Me.Controls.Add(txtPaar)
        Me.Controls.Add(cboZeile)
        Me.Controls.Add(txtNr)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Label1)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region
End Class
