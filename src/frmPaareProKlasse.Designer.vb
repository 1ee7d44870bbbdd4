<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmPaareProKlasse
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
	Public WithEvents txtZeile As System.Windows.Forms.TextBox
	Public WithEvents txtRunde As System.Windows.Forms.TextBox
	Public WithEvents txtAnzahlPaare As System.Windows.Forms.TextBox
	Public WithEvents txtNr As System.Windows.Forms.TextBox
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Public WithEvents cmdSpeichern As System.Windows.Forms.Button
	Public WithEvents cmdErmitteln As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPaareProKlasse))
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtZeile = New System.Windows.Forms.TextBox()
        Me.txtRunde = New System.Windows.Forms.TextBox()
        Me.txtAnzahlPaare = New System.Windows.Forms.TextBox()
        Me.txtNr = New System.Windows.Forms.TextBox()
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.cmdSpeichern = New System.Windows.Forms.Button()
        Me.cmdErmitteln = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.ToolTip1.Active = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Paare pro Klasse"
        Me.ClientSize = New System.Drawing.Size(491, 268)
        Me.Location = New System.Drawing.Point(73, 93)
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
        Me.Name = "frmPaareProKlasse"
        Me.txtZeile.AutoSize = False
        Me.txtZeile.Size = New System.Drawing.Size(97, 19)
        Me.txtZeile.Location = New System.Drawing.Point(112, 56)
        Me.txtZeile.TabIndex = 6
        Me.txtZeile.AcceptsReturn = True
        Me.txtZeile.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtZeile.BackColor = System.Drawing.SystemColors.Window
        Me.txtZeile.CausesValidation = True
        Me.txtZeile.Enabled = True
        Me.txtZeile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZeile.HideSelection = True
        Me.txtZeile.ReadOnly = False
        Me.txtZeile.MaxLength = 0
        Me.txtZeile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZeile.MultiLine = False
        Me.txtZeile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZeile.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtZeile.TabStop = True
        Me.txtZeile.Visible = True
        Me.txtZeile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtZeile.Name = "txtZeile"
        Me.txtRunde.AutoSize = False
        Me.txtRunde.Size = New System.Drawing.Size(97, 19)
        Me.txtRunde.Location = New System.Drawing.Point(112, 80)
        Me.txtRunde.TabIndex = 5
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
        Me.txtRunde.MultiLine = False
        Me.txtRunde.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRunde.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtRunde.TabStop = True
        Me.txtRunde.Visible = True
        Me.txtRunde.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtRunde.Name = "txtRunde"
        Me.txtAnzahlPaare.AutoSize = False
        Me.txtAnzahlPaare.Size = New System.Drawing.Size(97, 19)
        Me.txtAnzahlPaare.Location = New System.Drawing.Point(112, 112)
        Me.txtAnzahlPaare.TabIndex = 4
        Me.txtAnzahlPaare.AcceptsReturn = True
        Me.txtAnzahlPaare.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtAnzahlPaare.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnzahlPaare.CausesValidation = True
        Me.txtAnzahlPaare.Enabled = True
        Me.txtAnzahlPaare.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAnzahlPaare.HideSelection = True
        Me.txtAnzahlPaare.ReadOnly = False
        Me.txtAnzahlPaare.MaxLength = 0
        Me.txtAnzahlPaare.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAnzahlPaare.MultiLine = False
        Me.txtAnzahlPaare.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAnzahlPaare.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtAnzahlPaare.TabStop = True
        Me.txtAnzahlPaare.Visible = True
        Me.txtAnzahlPaare.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtAnzahlPaare.Name = "txtAnzahlPaare"
        Me.txtNr.AutoSize = False
        Me.txtNr.Size = New System.Drawing.Size(97, 19)
        Me.txtNr.Location = New System.Drawing.Point(112, 32)
        Me.txtNr.TabIndex = 3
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
        Me.cmdAbbrechen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdAbbrechen.Text = "&abbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(97, 25)
        Me.cmdAbbrechen.Location = New System.Drawing.Point(136, 216)
        Me.cmdAbbrechen.TabIndex = 2
        Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAbbrechen.CausesValidation = True
        Me.cmdAbbrechen.Enabled = True
        Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAbbrechen.TabStop = True
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdSpeichern.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdSpeichern.Text = "&speichern"
        Me.cmdSpeichern.Size = New System.Drawing.Size(97, 25)
        Me.cmdSpeichern.Location = New System.Drawing.Point(136, 184)
        Me.cmdSpeichern.TabIndex = 1
        Me.cmdSpeichern.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpeichern.CausesValidation = True
        Me.cmdSpeichern.Enabled = True
        Me.cmdSpeichern.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSpeichern.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSpeichern.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSpeichern.TabStop = True
        Me.cmdSpeichern.Name = "cmdSpeichern"
        Me.cmdErmitteln.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdErmitteln.Text = "&ermitteln"
        Me.cmdErmitteln.Size = New System.Drawing.Size(97, 25)
        Me.cmdErmitteln.Location = New System.Drawing.Point(24, 184)
        Me.cmdErmitteln.TabIndex = 0
        Me.cmdErmitteln.BackColor = System.Drawing.SystemColors.Control
        Me.cmdErmitteln.CausesValidation = True
        Me.cmdErmitteln.Enabled = True
        Me.cmdErmitteln.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdErmitteln.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdErmitteln.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdErmitteln.TabStop = True
        Me.cmdErmitteln.Name = "cmdErmitteln"
        Me.Controls.Add(txtZeile)
        Me.Controls.Add(txtRunde)
        Me.Controls.Add(txtAnzahlPaare)
        Me.Controls.Add(txtNr)
        Me.Controls.Add(cmdAbbrechen)
        Me.Controls.Add(cmdSpeichern)
        Me.Controls.Add(cmdErmitteln)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region
End Class
