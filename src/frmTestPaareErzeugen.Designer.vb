Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmTestPaareErzeugen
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
	Public WithEvents chkLaufendSchreiben As System.Windows.Forms.CheckBox
	Public WithEvents cboZeile As System.Windows.Forms.ComboBox
	Public WithEvents txtRunde As System.Windows.Forms.TextBox
	Public WithEvents cmdWertungErzeugen As System.Windows.Forms.Button
	Public WithEvents cmdRuecksetzen As System.Windows.Forms.Button
	Public WithEvents cmdStart As System.Windows.Forms.Button
	Public WithEvents txtAnzPaare As System.Windows.Forms.TextBox
	Public WithEvents txtNr As System.Windows.Forms.TextBox
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmTestPaareErzeugen))
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.chkLaufendSchreiben = New System.Windows.Forms.CheckBox()
        Me.cboZeile = New System.Windows.Forms.ComboBox()
        Me.txtRunde = New System.Windows.Forms.TextBox()
        Me.cmdWertungErzeugen = New System.Windows.Forms.Button()
        Me.cmdRuecksetzen = New System.Windows.Forms.Button()
        Me.cmdStart = New System.Windows.Forms.Button()
        Me.txtAnzPaare = New System.Windows.Forms.TextBox()
        Me.txtNr = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        '
        'frmTestPaareErzeugen
        '
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Paare für Test erzeugen"
        Me.ClientSize = New System.Drawing.Size(290, 295)
        Me.Location = New System.Drawing.Point(78, 183)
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
        Me.Name = "frmTestPaareErzeugen"
        '
        'chkLaufendSchreiben
        '
        Me.chkLaufendSchreiben.Text = "laufend schreiben?"
        Me.chkLaufendSchreiben.Size = New System.Drawing.Size(137, 17)
        Me.chkLaufendSchreiben.Location = New System.Drawing.Point(144, 176)
        Me.chkLaufendSchreiben.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.chkLaufendSchreiben, "schreibt die Wertungen immer wieder, sodaß die Wertungstabelle gesperrt wird!")
        Me.chkLaufendSchreiben.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkLaufendSchreiben.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.chkLaufendSchreiben.BackColor = System.Drawing.SystemColors.Control
        Me.chkLaufendSchreiben.CausesValidation = True
        Me.chkLaufendSchreiben.Enabled = True
        Me.chkLaufendSchreiben.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLaufendSchreiben.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLaufendSchreiben.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLaufendSchreiben.Appearance = System.Windows.Forms.Appearance.Normal
        Me.chkLaufendSchreiben.TabStop = True
        Me.chkLaufendSchreiben.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me.chkLaufendSchreiben.Visible = True
        Me.chkLaufendSchreiben.Name = "chkLaufendSchreiben"
        '
        'cboZeile
        '
        Me.cboZeile.Size = New System.Drawing.Size(145, 21)
        Me.cboZeile.Location = New System.Drawing.Point(120, 40)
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
        '
        'txtRunde
        '
        Me.txtRunde.AutoSize = False
        Me.txtRunde.Size = New System.Drawing.Size(145, 19)
        Me.txtRunde.Location = New System.Drawing.Point(120, 64)
        Me.txtRunde.TabIndex = 2
        Me.txtRunde.AcceptsReturn = True
        Me.txtRunde.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtRunde.BackColor = System.Drawing.SystemColors.Window
        Me.txtRunde.CausesValidation = True
        Me.txtRunde.Enabled = True
        Me.txtRunde.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRunde.HideSelection = True
        Me.txtRunde.ReadOnly = False
        Me.txtRunde.Maxlength = 0
        Me.txtRunde.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRunde.MultiLine = False
        Me.txtRunde.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRunde.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtRunde.TabStop = True
        Me.txtRunde.Visible = True
        Me.txtRunde.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtRunde.Name = "txtRunde"
        '
        'cmdWertungErzeugen
        '
        Me.cmdWertungErzeugen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdWertungErzeugen.Text = "&Wertung erzeugen"
        Me.cmdWertungErzeugen.Size = New System.Drawing.Size(113, 25)
        Me.cmdWertungErzeugen.Location = New System.Drawing.Point(16, 168)
        Me.cmdWertungErzeugen.TabIndex = 6
        Me.cmdWertungErzeugen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdWertungErzeugen.CausesValidation = True
        Me.cmdWertungErzeugen.Enabled = True
        Me.cmdWertungErzeugen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdWertungErzeugen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdWertungErzeugen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdWertungErzeugen.TabStop = True
        Me.cmdWertungErzeugen.Name = "cmdWertungErzeugen"
        '
        'cmdRuecksetzen
        '
        Me.cmdRuecksetzen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdRuecksetzen.Text = "Paare &rücksetzen"
        Me.cmdRuecksetzen.Size = New System.Drawing.Size(121, 25)
        Me.cmdRuecksetzen.Location = New System.Drawing.Point(144, 128)
        Me.cmdRuecksetzen.TabIndex = 5
        Me.cmdRuecksetzen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRuecksetzen.CausesValidation = True
        Me.cmdRuecksetzen.Enabled = True
        Me.cmdRuecksetzen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRuecksetzen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRuecksetzen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRuecksetzen.TabStop = True
        Me.cmdRuecksetzen.Name = "cmdRuecksetzen"
        '
        'cmdStart
        '
        Me.cmdStart.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdStart.Text = "Paare &erzeugen"
        Me.cmdStart.Size = New System.Drawing.Size(105, 25)
        Me.cmdStart.Location = New System.Drawing.Point(16, 128)
        Me.cmdStart.TabIndex = 4
        Me.cmdStart.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStart.CausesValidation = True
        Me.cmdStart.Enabled = True
        Me.cmdStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStart.TabStop = True
        Me.cmdStart.Name = "cmdStart"
        '
        'txtAnzPaare
        '
        Me.txtAnzPaare.AutoSize = False
        Me.txtAnzPaare.Size = New System.Drawing.Size(145, 20)
        Me.txtAnzPaare.Location = New System.Drawing.Point(120, 88)
        Me.txtAnzPaare.TabIndex = 3
        Me.txtAnzPaare.AcceptsReturn = True
        Me.txtAnzPaare.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtAnzPaare.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnzPaare.CausesValidation = True
        Me.txtAnzPaare.Enabled = True
        Me.txtAnzPaare.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAnzPaare.HideSelection = True
        Me.txtAnzPaare.ReadOnly = False
        Me.txtAnzPaare.Maxlength = 0
        Me.txtAnzPaare.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAnzPaare.MultiLine = False
        Me.txtAnzPaare.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAnzPaare.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtAnzPaare.TabStop = True
        Me.txtAnzPaare.Visible = True
        Me.txtAnzPaare.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtAnzPaare.Name = "txtAnzPaare"
        '
        'txtNr
        '
        Me.txtNr.AutoSize = False
        Me.txtNr.Size = New System.Drawing.Size(145, 20)
        Me.txtNr.Location = New System.Drawing.Point(120, 16)
        Me.txtNr.TabIndex = 0
        Me.txtNr.AcceptsReturn = True
        Me.txtNr.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtNr.BackColor = System.Drawing.SystemColors.Window
        Me.txtNr.CausesValidation = True
        Me.txtNr.Enabled = True
        Me.txtNr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNr.HideSelection = True
        Me.txtNr.ReadOnly = False
        Me.txtNr.Maxlength = 0
        Me.txtNr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNr.MultiLine = False
        Me.txtNr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNr.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtNr.TabStop = True
        Me.txtNr.Visible = True
        Me.txtNr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtNr.Name = "txtNr"
        '
        'Label4
        '
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label4.Text = "Runde:"
        Me.Label4.Size = New System.Drawing.Size(97, 17)
        Me.Label4.Location = New System.Drawing.Point(16, 64)
        Me.Label4.TabIndex = 11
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
        '
        'Label3
        '
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label3.Text = "Anz. gew. Paare:"
        Me.Label3.Size = New System.Drawing.Size(105, 17)
        Me.Label3.Location = New System.Drawing.Point(8, 88)
        Me.Label3.TabIndex = 10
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
        '
        'Label2
        '
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label2.Text = "Zeile:"
        Me.Label2.Size = New System.Drawing.Size(65, 17)
        Me.Label2.Location = New System.Drawing.Point(48, 40)
        Me.Label2.TabIndex = 9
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
        '
        'Label1
        '
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label1.Text = "Turnier-Nr.:"
        Me.Label1.Size = New System.Drawing.Size(73, 17)
        Me.Label1.Location = New System.Drawing.Point(40, 16)
        Me.Label1.TabIndex = 8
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
        '
        'frmTestPaareErzeugen
        '
        Me.Controls.Add(chkLaufendSchreiben)
        Me.Controls.Add(cboZeile)
        Me.Controls.Add(txtRunde)
        Me.Controls.Add(cmdWertungErzeugen)
        Me.Controls.Add(cmdRuecksetzen)
        Me.Controls.Add(cmdStart)
        Me.Controls.Add(txtAnzPaare)
        Me.Controls.Add(txtNr)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Label1)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region 
End Class
