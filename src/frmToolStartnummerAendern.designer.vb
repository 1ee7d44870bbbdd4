<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmToolStartnummerAendern
#Region "Windows-Formularded-Generator "
	Public Sub New()
		MyBase.New()
		'Aufruf durch den Windows-Formulardesigner.
		InitializeComponent()
	End Sub
	'Das Formular überschreibt den Löschvorgang der Basisklasse, um Komponenten zu bereinigen.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Hinweis: Die folgende Prozedur ist für den Windows-Formulardesigner erforderlich.
	'Er kann mit dem Windows-Formulardesigner bearbeitet werden.
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents _txtStartnummerNeu_9 As System.Windows.Forms.TextBox
	Public WithEvents _txtStartnummerAlt_9 As System.Windows.Forms.TextBox
	Public WithEvents _txtStartnummerNeu_8 As System.Windows.Forms.TextBox
	Public WithEvents _txtStartnummerAlt_8 As System.Windows.Forms.TextBox
	Public WithEvents _txtStartnummerNeu_7 As System.Windows.Forms.TextBox
	Public WithEvents _txtStartnummerAlt_7 As System.Windows.Forms.TextBox
	Public WithEvents _txtStartnummerNeu_6 As System.Windows.Forms.TextBox
	Public WithEvents _txtStartnummerAlt_6 As System.Windows.Forms.TextBox
	Public WithEvents _txtStartnummerNeu_5 As System.Windows.Forms.TextBox
	Public WithEvents _txtStartnummerAlt_5 As System.Windows.Forms.TextBox
	Public WithEvents _txtStartnummerNeu_4 As System.Windows.Forms.TextBox
	Public WithEvents _txtStartnummerAlt_4 As System.Windows.Forms.TextBox
	Public WithEvents _txtStartnummerNeu_3 As System.Windows.Forms.TextBox
	Public WithEvents _txtStartnummerAlt_3 As System.Windows.Forms.TextBox
	Public WithEvents _txtStartnummerNeu_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtStartnummerAlt_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtStartnummerNeu_1 As System.Windows.Forms.TextBox
	Public WithEvents _txtStartnummerAlt_1 As System.Windows.Forms.TextBox
	Public WithEvents _txtStartnummerNeu_0 As System.Windows.Forms.TextBox
	Public WithEvents _txtStartnummerAlt_0 As System.Windows.Forms.TextBox
	Public WithEvents cboZeile As System.Windows.Forms.ComboBox
	Public WithEvents txtNr As System.Windows.Forms.TextBox
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Public WithEvents cmdDurchfuehren As System.Windows.Forms.Button
	Public WithEvents chkTurnierteilnehmer As System.Windows.Forms.CheckBox
	Public WithEvents _lblAnzTreffer_9 As System.Windows.Forms.Label
	Public WithEvents _lblAnzTreffer_8 As System.Windows.Forms.Label
	Public WithEvents _lblAnzTreffer_7 As System.Windows.Forms.Label
	Public WithEvents _lblAnzTreffer_6 As System.Windows.Forms.Label
	Public WithEvents _lblAnzTreffer_5 As System.Windows.Forms.Label
	Public WithEvents _lblAnzTreffer_4 As System.Windows.Forms.Label
	Public WithEvents _lblAnzTreffer_3 As System.Windows.Forms.Label
	Public WithEvents _lblAnzTreffer_2 As System.Windows.Forms.Label
	Public WithEvents _lblAnzTreffer_1 As System.Windows.Forms.Label
	Public WithEvents _lblAnzTreffer_0 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents lblAnzTurnierteilnehmer As System.Windows.Forms.Label
	Public WithEvents lblAnzTreffer As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents txtStartnummerAlt As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	Public WithEvents txtStartnummerNeu As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	'HINWEIS: Die folgende Prozedur ist für den Windows-Formulardesigner erforderlich.
	'Das Bearbeiten ist mit dem Windows-Formulardesigner möglich.
	'Das Bearbeiten ist nicht mit dem Code-Editor möglich.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmToolStartnummerAendern))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me._txtStartnummerNeu_9 = New System.Windows.Forms.TextBox
		Me._txtStartnummerAlt_9 = New System.Windows.Forms.TextBox
		Me._txtStartnummerNeu_8 = New System.Windows.Forms.TextBox
		Me._txtStartnummerAlt_8 = New System.Windows.Forms.TextBox
		Me._txtStartnummerNeu_7 = New System.Windows.Forms.TextBox
		Me._txtStartnummerAlt_7 = New System.Windows.Forms.TextBox
		Me._txtStartnummerNeu_6 = New System.Windows.Forms.TextBox
		Me._txtStartnummerAlt_6 = New System.Windows.Forms.TextBox
		Me._txtStartnummerNeu_5 = New System.Windows.Forms.TextBox
		Me._txtStartnummerAlt_5 = New System.Windows.Forms.TextBox
		Me._txtStartnummerNeu_4 = New System.Windows.Forms.TextBox
		Me._txtStartnummerAlt_4 = New System.Windows.Forms.TextBox
		Me._txtStartnummerNeu_3 = New System.Windows.Forms.TextBox
		Me._txtStartnummerAlt_3 = New System.Windows.Forms.TextBox
		Me._txtStartnummerNeu_2 = New System.Windows.Forms.TextBox
		Me._txtStartnummerAlt_2 = New System.Windows.Forms.TextBox
		Me._txtStartnummerNeu_1 = New System.Windows.Forms.TextBox
		Me._txtStartnummerAlt_1 = New System.Windows.Forms.TextBox
		Me._txtStartnummerNeu_0 = New System.Windows.Forms.TextBox
		Me._txtStartnummerAlt_0 = New System.Windows.Forms.TextBox
		Me.cboZeile = New System.Windows.Forms.ComboBox
		Me.txtNr = New System.Windows.Forms.TextBox
		Me.cmdAbbrechen = New System.Windows.Forms.Button
		Me.cmdDurchfuehren = New System.Windows.Forms.Button
		Me.chkTurnierteilnehmer = New System.Windows.Forms.CheckBox
		Me._lblAnzTreffer_9 = New System.Windows.Forms.Label
		Me._lblAnzTreffer_8 = New System.Windows.Forms.Label
		Me._lblAnzTreffer_7 = New System.Windows.Forms.Label
		Me._lblAnzTreffer_6 = New System.Windows.Forms.Label
		Me._lblAnzTreffer_5 = New System.Windows.Forms.Label
		Me._lblAnzTreffer_4 = New System.Windows.Forms.Label
		Me._lblAnzTreffer_3 = New System.Windows.Forms.Label
		Me._lblAnzTreffer_2 = New System.Windows.Forms.Label
		Me._lblAnzTreffer_1 = New System.Windows.Forms.Label
		Me._lblAnzTreffer_0 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.lblAnzTurnierteilnehmer = New System.Windows.Forms.Label
		Me.lblAnzTreffer = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.txtStartnummerAlt = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(components)
		Me.txtStartnummerNeu = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(components)
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		CType(Me.lblAnzTreffer, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtStartnummerAlt, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtStartnummerNeu, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Text = "Startnummer ändern"
		Me.ClientSize = New System.Drawing.Size(545, 261)
		Me.Location = New System.Drawing.Point(4, 30)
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
		Me.ShowInTaskbar = True
		Me.HelpButton = False
		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		Me.Name = "frmToolStartnummerAendern"
		Me._txtStartnummerNeu_9.AutoSize = False
		Me._txtStartnummerNeu_9.Size = New System.Drawing.Size(81, 19)
		Me._txtStartnummerNeu_9.Location = New System.Drawing.Point(376, 192)
		Me._txtStartnummerNeu_9.TabIndex = 28
		Me._txtStartnummerNeu_9.AcceptsReturn = True
		Me._txtStartnummerNeu_9.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me._txtStartnummerNeu_9.BackColor = System.Drawing.SystemColors.Window
		Me._txtStartnummerNeu_9.CausesValidation = True
		Me._txtStartnummerNeu_9.Enabled = True
		Me._txtStartnummerNeu_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtStartnummerNeu_9.HideSelection = True
		Me._txtStartnummerNeu_9.ReadOnly = False
		Me._txtStartnummerNeu_9.MaxLength = 0
		Me._txtStartnummerNeu_9.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStartnummerNeu_9.MultiLine = False
		Me._txtStartnummerNeu_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStartnummerNeu_9.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtStartnummerNeu_9.TabStop = True
		Me._txtStartnummerNeu_9.Visible = True
		Me._txtStartnummerNeu_9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtStartnummerNeu_9.Name = "_txtStartnummerNeu_9"
		Me._txtStartnummerAlt_9.AutoSize = False
		Me._txtStartnummerAlt_9.Size = New System.Drawing.Size(73, 19)
		Me._txtStartnummerAlt_9.Location = New System.Drawing.Point(288, 192)
		Me._txtStartnummerAlt_9.TabIndex = 27
		Me._txtStartnummerAlt_9.AcceptsReturn = True
		Me._txtStartnummerAlt_9.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me._txtStartnummerAlt_9.BackColor = System.Drawing.SystemColors.Window
		Me._txtStartnummerAlt_9.CausesValidation = True
		Me._txtStartnummerAlt_9.Enabled = True
		Me._txtStartnummerAlt_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtStartnummerAlt_9.HideSelection = True
		Me._txtStartnummerAlt_9.ReadOnly = False
		Me._txtStartnummerAlt_9.MaxLength = 0
		Me._txtStartnummerAlt_9.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStartnummerAlt_9.MultiLine = False
		Me._txtStartnummerAlt_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStartnummerAlt_9.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtStartnummerAlt_9.TabStop = True
		Me._txtStartnummerAlt_9.Visible = True
		Me._txtStartnummerAlt_9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtStartnummerAlt_9.Name = "_txtStartnummerAlt_9"
		Me._txtStartnummerNeu_8.AutoSize = False
		Me._txtStartnummerNeu_8.Size = New System.Drawing.Size(81, 19)
		Me._txtStartnummerNeu_8.Location = New System.Drawing.Point(376, 168)
		Me._txtStartnummerNeu_8.TabIndex = 26
		Me._txtStartnummerNeu_8.AcceptsReturn = True
		Me._txtStartnummerNeu_8.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me._txtStartnummerNeu_8.BackColor = System.Drawing.SystemColors.Window
		Me._txtStartnummerNeu_8.CausesValidation = True
		Me._txtStartnummerNeu_8.Enabled = True
		Me._txtStartnummerNeu_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtStartnummerNeu_8.HideSelection = True
		Me._txtStartnummerNeu_8.ReadOnly = False
		Me._txtStartnummerNeu_8.MaxLength = 0
		Me._txtStartnummerNeu_8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStartnummerNeu_8.MultiLine = False
		Me._txtStartnummerNeu_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStartnummerNeu_8.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtStartnummerNeu_8.TabStop = True
		Me._txtStartnummerNeu_8.Visible = True
		Me._txtStartnummerNeu_8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtStartnummerNeu_8.Name = "_txtStartnummerNeu_8"
		Me._txtStartnummerAlt_8.AutoSize = False
		Me._txtStartnummerAlt_8.Size = New System.Drawing.Size(73, 19)
		Me._txtStartnummerAlt_8.Location = New System.Drawing.Point(288, 168)
		Me._txtStartnummerAlt_8.TabIndex = 25
		Me._txtStartnummerAlt_8.AcceptsReturn = True
		Me._txtStartnummerAlt_8.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me._txtStartnummerAlt_8.BackColor = System.Drawing.SystemColors.Window
		Me._txtStartnummerAlt_8.CausesValidation = True
		Me._txtStartnummerAlt_8.Enabled = True
		Me._txtStartnummerAlt_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtStartnummerAlt_8.HideSelection = True
		Me._txtStartnummerAlt_8.ReadOnly = False
		Me._txtStartnummerAlt_8.MaxLength = 0
		Me._txtStartnummerAlt_8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStartnummerAlt_8.MultiLine = False
		Me._txtStartnummerAlt_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStartnummerAlt_8.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtStartnummerAlt_8.TabStop = True
		Me._txtStartnummerAlt_8.Visible = True
		Me._txtStartnummerAlt_8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtStartnummerAlt_8.Name = "_txtStartnummerAlt_8"
		Me._txtStartnummerNeu_7.AutoSize = False
		Me._txtStartnummerNeu_7.Size = New System.Drawing.Size(81, 19)
		Me._txtStartnummerNeu_7.Location = New System.Drawing.Point(376, 144)
		Me._txtStartnummerNeu_7.TabIndex = 24
		Me._txtStartnummerNeu_7.AcceptsReturn = True
		Me._txtStartnummerNeu_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me._txtStartnummerNeu_7.BackColor = System.Drawing.SystemColors.Window
		Me._txtStartnummerNeu_7.CausesValidation = True
		Me._txtStartnummerNeu_7.Enabled = True
		Me._txtStartnummerNeu_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtStartnummerNeu_7.HideSelection = True
		Me._txtStartnummerNeu_7.ReadOnly = False
		Me._txtStartnummerNeu_7.MaxLength = 0
		Me._txtStartnummerNeu_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStartnummerNeu_7.MultiLine = False
		Me._txtStartnummerNeu_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStartnummerNeu_7.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtStartnummerNeu_7.TabStop = True
		Me._txtStartnummerNeu_7.Visible = True
		Me._txtStartnummerNeu_7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtStartnummerNeu_7.Name = "_txtStartnummerNeu_7"
		Me._txtStartnummerAlt_7.AutoSize = False
		Me._txtStartnummerAlt_7.Size = New System.Drawing.Size(73, 19)
		Me._txtStartnummerAlt_7.Location = New System.Drawing.Point(288, 144)
		Me._txtStartnummerAlt_7.TabIndex = 23
		Me._txtStartnummerAlt_7.AcceptsReturn = True
		Me._txtStartnummerAlt_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me._txtStartnummerAlt_7.BackColor = System.Drawing.SystemColors.Window
		Me._txtStartnummerAlt_7.CausesValidation = True
		Me._txtStartnummerAlt_7.Enabled = True
		Me._txtStartnummerAlt_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtStartnummerAlt_7.HideSelection = True
		Me._txtStartnummerAlt_7.ReadOnly = False
		Me._txtStartnummerAlt_7.MaxLength = 0
		Me._txtStartnummerAlt_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStartnummerAlt_7.MultiLine = False
		Me._txtStartnummerAlt_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStartnummerAlt_7.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtStartnummerAlt_7.TabStop = True
		Me._txtStartnummerAlt_7.Visible = True
		Me._txtStartnummerAlt_7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtStartnummerAlt_7.Name = "_txtStartnummerAlt_7"
		Me._txtStartnummerNeu_6.AutoSize = False
		Me._txtStartnummerNeu_6.Size = New System.Drawing.Size(81, 19)
		Me._txtStartnummerNeu_6.Location = New System.Drawing.Point(376, 120)
		Me._txtStartnummerNeu_6.TabIndex = 22
		Me._txtStartnummerNeu_6.AcceptsReturn = True
		Me._txtStartnummerNeu_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me._txtStartnummerNeu_6.BackColor = System.Drawing.SystemColors.Window
		Me._txtStartnummerNeu_6.CausesValidation = True
		Me._txtStartnummerNeu_6.Enabled = True
		Me._txtStartnummerNeu_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtStartnummerNeu_6.HideSelection = True
		Me._txtStartnummerNeu_6.ReadOnly = False
		Me._txtStartnummerNeu_6.MaxLength = 0
		Me._txtStartnummerNeu_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStartnummerNeu_6.MultiLine = False
		Me._txtStartnummerNeu_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStartnummerNeu_6.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtStartnummerNeu_6.TabStop = True
		Me._txtStartnummerNeu_6.Visible = True
		Me._txtStartnummerNeu_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtStartnummerNeu_6.Name = "_txtStartnummerNeu_6"
		Me._txtStartnummerAlt_6.AutoSize = False
		Me._txtStartnummerAlt_6.Size = New System.Drawing.Size(73, 19)
		Me._txtStartnummerAlt_6.Location = New System.Drawing.Point(288, 120)
		Me._txtStartnummerAlt_6.TabIndex = 21
		Me._txtStartnummerAlt_6.AcceptsReturn = True
		Me._txtStartnummerAlt_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me._txtStartnummerAlt_6.BackColor = System.Drawing.SystemColors.Window
		Me._txtStartnummerAlt_6.CausesValidation = True
		Me._txtStartnummerAlt_6.Enabled = True
		Me._txtStartnummerAlt_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtStartnummerAlt_6.HideSelection = True
		Me._txtStartnummerAlt_6.ReadOnly = False
		Me._txtStartnummerAlt_6.MaxLength = 0
		Me._txtStartnummerAlt_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStartnummerAlt_6.MultiLine = False
		Me._txtStartnummerAlt_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStartnummerAlt_6.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtStartnummerAlt_6.TabStop = True
		Me._txtStartnummerAlt_6.Visible = True
		Me._txtStartnummerAlt_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtStartnummerAlt_6.Name = "_txtStartnummerAlt_6"
		Me._txtStartnummerNeu_5.AutoSize = False
		Me._txtStartnummerNeu_5.Size = New System.Drawing.Size(81, 19)
		Me._txtStartnummerNeu_5.Location = New System.Drawing.Point(376, 96)
		Me._txtStartnummerNeu_5.TabIndex = 20
		Me._txtStartnummerNeu_5.AcceptsReturn = True
		Me._txtStartnummerNeu_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me._txtStartnummerNeu_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtStartnummerNeu_5.CausesValidation = True
		Me._txtStartnummerNeu_5.Enabled = True
		Me._txtStartnummerNeu_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtStartnummerNeu_5.HideSelection = True
		Me._txtStartnummerNeu_5.ReadOnly = False
		Me._txtStartnummerNeu_5.MaxLength = 0
		Me._txtStartnummerNeu_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStartnummerNeu_5.MultiLine = False
		Me._txtStartnummerNeu_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStartnummerNeu_5.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtStartnummerNeu_5.TabStop = True
		Me._txtStartnummerNeu_5.Visible = True
		Me._txtStartnummerNeu_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtStartnummerNeu_5.Name = "_txtStartnummerNeu_5"
		Me._txtStartnummerAlt_5.AutoSize = False
		Me._txtStartnummerAlt_5.Size = New System.Drawing.Size(73, 19)
		Me._txtStartnummerAlt_5.Location = New System.Drawing.Point(288, 96)
		Me._txtStartnummerAlt_5.TabIndex = 19
		Me._txtStartnummerAlt_5.AcceptsReturn = True
		Me._txtStartnummerAlt_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me._txtStartnummerAlt_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtStartnummerAlt_5.CausesValidation = True
		Me._txtStartnummerAlt_5.Enabled = True
		Me._txtStartnummerAlt_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtStartnummerAlt_5.HideSelection = True
		Me._txtStartnummerAlt_5.ReadOnly = False
		Me._txtStartnummerAlt_5.MaxLength = 0
		Me._txtStartnummerAlt_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStartnummerAlt_5.MultiLine = False
		Me._txtStartnummerAlt_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStartnummerAlt_5.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtStartnummerAlt_5.TabStop = True
		Me._txtStartnummerAlt_5.Visible = True
		Me._txtStartnummerAlt_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtStartnummerAlt_5.Name = "_txtStartnummerAlt_5"
		Me._txtStartnummerNeu_4.AutoSize = False
		Me._txtStartnummerNeu_4.Size = New System.Drawing.Size(81, 19)
		Me._txtStartnummerNeu_4.Location = New System.Drawing.Point(112, 192)
		Me._txtStartnummerNeu_4.TabIndex = 18
		Me._txtStartnummerNeu_4.AcceptsReturn = True
		Me._txtStartnummerNeu_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me._txtStartnummerNeu_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtStartnummerNeu_4.CausesValidation = True
		Me._txtStartnummerNeu_4.Enabled = True
		Me._txtStartnummerNeu_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtStartnummerNeu_4.HideSelection = True
		Me._txtStartnummerNeu_4.ReadOnly = False
		Me._txtStartnummerNeu_4.MaxLength = 0
		Me._txtStartnummerNeu_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStartnummerNeu_4.MultiLine = False
		Me._txtStartnummerNeu_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStartnummerNeu_4.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtStartnummerNeu_4.TabStop = True
		Me._txtStartnummerNeu_4.Visible = True
		Me._txtStartnummerNeu_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtStartnummerNeu_4.Name = "_txtStartnummerNeu_4"
		Me._txtStartnummerAlt_4.AutoSize = False
		Me._txtStartnummerAlt_4.Size = New System.Drawing.Size(73, 19)
		Me._txtStartnummerAlt_4.Location = New System.Drawing.Point(24, 192)
		Me._txtStartnummerAlt_4.TabIndex = 17
		Me._txtStartnummerAlt_4.AcceptsReturn = True
		Me._txtStartnummerAlt_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me._txtStartnummerAlt_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtStartnummerAlt_4.CausesValidation = True
		Me._txtStartnummerAlt_4.Enabled = True
		Me._txtStartnummerAlt_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtStartnummerAlt_4.HideSelection = True
		Me._txtStartnummerAlt_4.ReadOnly = False
		Me._txtStartnummerAlt_4.MaxLength = 0
		Me._txtStartnummerAlt_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStartnummerAlt_4.MultiLine = False
		Me._txtStartnummerAlt_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStartnummerAlt_4.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtStartnummerAlt_4.TabStop = True
		Me._txtStartnummerAlt_4.Visible = True
		Me._txtStartnummerAlt_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtStartnummerAlt_4.Name = "_txtStartnummerAlt_4"
		Me._txtStartnummerNeu_3.AutoSize = False
		Me._txtStartnummerNeu_3.Size = New System.Drawing.Size(81, 19)
		Me._txtStartnummerNeu_3.Location = New System.Drawing.Point(112, 168)
		Me._txtStartnummerNeu_3.TabIndex = 16
		Me._txtStartnummerNeu_3.AcceptsReturn = True
		Me._txtStartnummerNeu_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me._txtStartnummerNeu_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtStartnummerNeu_3.CausesValidation = True
		Me._txtStartnummerNeu_3.Enabled = True
		Me._txtStartnummerNeu_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtStartnummerNeu_3.HideSelection = True
		Me._txtStartnummerNeu_3.ReadOnly = False
		Me._txtStartnummerNeu_3.MaxLength = 0
		Me._txtStartnummerNeu_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStartnummerNeu_3.MultiLine = False
		Me._txtStartnummerNeu_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStartnummerNeu_3.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtStartnummerNeu_3.TabStop = True
		Me._txtStartnummerNeu_3.Visible = True
		Me._txtStartnummerNeu_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtStartnummerNeu_3.Name = "_txtStartnummerNeu_3"
		Me._txtStartnummerAlt_3.AutoSize = False
		Me._txtStartnummerAlt_3.Size = New System.Drawing.Size(73, 19)
		Me._txtStartnummerAlt_3.Location = New System.Drawing.Point(24, 168)
		Me._txtStartnummerAlt_3.TabIndex = 15
		Me._txtStartnummerAlt_3.AcceptsReturn = True
		Me._txtStartnummerAlt_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me._txtStartnummerAlt_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtStartnummerAlt_3.CausesValidation = True
		Me._txtStartnummerAlt_3.Enabled = True
		Me._txtStartnummerAlt_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtStartnummerAlt_3.HideSelection = True
		Me._txtStartnummerAlt_3.ReadOnly = False
		Me._txtStartnummerAlt_3.MaxLength = 0
		Me._txtStartnummerAlt_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStartnummerAlt_3.MultiLine = False
		Me._txtStartnummerAlt_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStartnummerAlt_3.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtStartnummerAlt_3.TabStop = True
		Me._txtStartnummerAlt_3.Visible = True
		Me._txtStartnummerAlt_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtStartnummerAlt_3.Name = "_txtStartnummerAlt_3"
		Me._txtStartnummerNeu_2.AutoSize = False
		Me._txtStartnummerNeu_2.Size = New System.Drawing.Size(81, 19)
		Me._txtStartnummerNeu_2.Location = New System.Drawing.Point(112, 144)
		Me._txtStartnummerNeu_2.TabIndex = 14
		Me._txtStartnummerNeu_2.AcceptsReturn = True
		Me._txtStartnummerNeu_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me._txtStartnummerNeu_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtStartnummerNeu_2.CausesValidation = True
		Me._txtStartnummerNeu_2.Enabled = True
		Me._txtStartnummerNeu_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtStartnummerNeu_2.HideSelection = True
		Me._txtStartnummerNeu_2.ReadOnly = False
		Me._txtStartnummerNeu_2.MaxLength = 0
		Me._txtStartnummerNeu_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStartnummerNeu_2.MultiLine = False
		Me._txtStartnummerNeu_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStartnummerNeu_2.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtStartnummerNeu_2.TabStop = True
		Me._txtStartnummerNeu_2.Visible = True
		Me._txtStartnummerNeu_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtStartnummerNeu_2.Name = "_txtStartnummerNeu_2"
		Me._txtStartnummerAlt_2.AutoSize = False
		Me._txtStartnummerAlt_2.Size = New System.Drawing.Size(73, 19)
		Me._txtStartnummerAlt_2.Location = New System.Drawing.Point(24, 144)
		Me._txtStartnummerAlt_2.TabIndex = 13
		Me._txtStartnummerAlt_2.AcceptsReturn = True
		Me._txtStartnummerAlt_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me._txtStartnummerAlt_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtStartnummerAlt_2.CausesValidation = True
		Me._txtStartnummerAlt_2.Enabled = True
		Me._txtStartnummerAlt_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtStartnummerAlt_2.HideSelection = True
		Me._txtStartnummerAlt_2.ReadOnly = False
		Me._txtStartnummerAlt_2.MaxLength = 0
		Me._txtStartnummerAlt_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStartnummerAlt_2.MultiLine = False
		Me._txtStartnummerAlt_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStartnummerAlt_2.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtStartnummerAlt_2.TabStop = True
		Me._txtStartnummerAlt_2.Visible = True
		Me._txtStartnummerAlt_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtStartnummerAlt_2.Name = "_txtStartnummerAlt_2"
		Me._txtStartnummerNeu_1.AutoSize = False
		Me._txtStartnummerNeu_1.Size = New System.Drawing.Size(81, 19)
		Me._txtStartnummerNeu_1.Location = New System.Drawing.Point(112, 120)
		Me._txtStartnummerNeu_1.TabIndex = 12
		Me._txtStartnummerNeu_1.AcceptsReturn = True
		Me._txtStartnummerNeu_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me._txtStartnummerNeu_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtStartnummerNeu_1.CausesValidation = True
		Me._txtStartnummerNeu_1.Enabled = True
		Me._txtStartnummerNeu_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtStartnummerNeu_1.HideSelection = True
		Me._txtStartnummerNeu_1.ReadOnly = False
		Me._txtStartnummerNeu_1.MaxLength = 0
		Me._txtStartnummerNeu_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStartnummerNeu_1.MultiLine = False
		Me._txtStartnummerNeu_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStartnummerNeu_1.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtStartnummerNeu_1.TabStop = True
		Me._txtStartnummerNeu_1.Visible = True
		Me._txtStartnummerNeu_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtStartnummerNeu_1.Name = "_txtStartnummerNeu_1"
		Me._txtStartnummerAlt_1.AutoSize = False
		Me._txtStartnummerAlt_1.Size = New System.Drawing.Size(73, 19)
		Me._txtStartnummerAlt_1.Location = New System.Drawing.Point(24, 120)
		Me._txtStartnummerAlt_1.TabIndex = 11
		Me._txtStartnummerAlt_1.AcceptsReturn = True
		Me._txtStartnummerAlt_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me._txtStartnummerAlt_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtStartnummerAlt_1.CausesValidation = True
		Me._txtStartnummerAlt_1.Enabled = True
		Me._txtStartnummerAlt_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtStartnummerAlt_1.HideSelection = True
		Me._txtStartnummerAlt_1.ReadOnly = False
		Me._txtStartnummerAlt_1.MaxLength = 0
		Me._txtStartnummerAlt_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStartnummerAlt_1.MultiLine = False
		Me._txtStartnummerAlt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStartnummerAlt_1.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtStartnummerAlt_1.TabStop = True
		Me._txtStartnummerAlt_1.Visible = True
		Me._txtStartnummerAlt_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtStartnummerAlt_1.Name = "_txtStartnummerAlt_1"
		Me._txtStartnummerNeu_0.AutoSize = False
		Me._txtStartnummerNeu_0.Size = New System.Drawing.Size(81, 19)
		Me._txtStartnummerNeu_0.Location = New System.Drawing.Point(112, 96)
		Me._txtStartnummerNeu_0.TabIndex = 10
		Me._txtStartnummerNeu_0.AcceptsReturn = True
		Me._txtStartnummerNeu_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me._txtStartnummerNeu_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtStartnummerNeu_0.CausesValidation = True
		Me._txtStartnummerNeu_0.Enabled = True
		Me._txtStartnummerNeu_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtStartnummerNeu_0.HideSelection = True
		Me._txtStartnummerNeu_0.ReadOnly = False
		Me._txtStartnummerNeu_0.MaxLength = 0
		Me._txtStartnummerNeu_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStartnummerNeu_0.MultiLine = False
		Me._txtStartnummerNeu_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStartnummerNeu_0.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtStartnummerNeu_0.TabStop = True
		Me._txtStartnummerNeu_0.Visible = True
		Me._txtStartnummerNeu_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtStartnummerNeu_0.Name = "_txtStartnummerNeu_0"
		Me._txtStartnummerAlt_0.AutoSize = False
		Me._txtStartnummerAlt_0.Size = New System.Drawing.Size(73, 19)
		Me._txtStartnummerAlt_0.Location = New System.Drawing.Point(24, 96)
		Me._txtStartnummerAlt_0.TabIndex = 9
		Me._txtStartnummerAlt_0.AcceptsReturn = True
		Me._txtStartnummerAlt_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me._txtStartnummerAlt_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtStartnummerAlt_0.CausesValidation = True
		Me._txtStartnummerAlt_0.Enabled = True
		Me._txtStartnummerAlt_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtStartnummerAlt_0.HideSelection = True
		Me._txtStartnummerAlt_0.ReadOnly = False
		Me._txtStartnummerAlt_0.MaxLength = 0
		Me._txtStartnummerAlt_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtStartnummerAlt_0.MultiLine = False
		Me._txtStartnummerAlt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtStartnummerAlt_0.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtStartnummerAlt_0.TabStop = True
		Me._txtStartnummerAlt_0.Visible = True
		Me._txtStartnummerAlt_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtStartnummerAlt_0.Name = "_txtStartnummerAlt_0"
		Me.cboZeile.Size = New System.Drawing.Size(145, 21)
		Me.cboZeile.Location = New System.Drawing.Point(112, 40)
		Me.cboZeile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboZeile.TabIndex = 4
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
		Me.txtNr.Size = New System.Drawing.Size(145, 20)
		Me.txtNr.Location = New System.Drawing.Point(112, 16)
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
		Me.cmdAbbrechen.Text = "&Abbrechen"
		Me.cmdAbbrechen.Size = New System.Drawing.Size(113, 25)
		Me.cmdAbbrechen.Location = New System.Drawing.Point(200, 224)
		Me.cmdAbbrechen.TabIndex = 2
		Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAbbrechen.CausesValidation = True
		Me.cmdAbbrechen.Enabled = True
		Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAbbrechen.TabStop = True
		Me.cmdAbbrechen.Name = "cmdAbbrechen"
		Me.cmdDurchfuehren.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdDurchfuehren.Text = "&Durchführen"
		Me.cmdDurchfuehren.Size = New System.Drawing.Size(137, 25)
		Me.cmdDurchfuehren.Location = New System.Drawing.Point(24, 224)
		Me.cmdDurchfuehren.TabIndex = 1
		Me.cmdDurchfuehren.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDurchfuehren.CausesValidation = True
		Me.cmdDurchfuehren.Enabled = True
		Me.cmdDurchfuehren.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDurchfuehren.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDurchfuehren.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDurchfuehren.TabStop = True
		Me.cmdDurchfuehren.Name = "cmdDurchfuehren"
		Me.chkTurnierteilnehmer.Text = "Turnierteilnehmer"
		Me.chkTurnierteilnehmer.Size = New System.Drawing.Size(137, 17)
		Me.chkTurnierteilnehmer.Location = New System.Drawing.Point(264, 40)
		Me.chkTurnierteilnehmer.TabIndex = 0
		Me.chkTurnierteilnehmer.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.chkTurnierteilnehmer.FlatStyle = System.Windows.Forms.FlatStyle.Standard
		Me.chkTurnierteilnehmer.BackColor = System.Drawing.SystemColors.Control
		Me.chkTurnierteilnehmer.CausesValidation = True
		Me.chkTurnierteilnehmer.Enabled = True
		Me.chkTurnierteilnehmer.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkTurnierteilnehmer.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkTurnierteilnehmer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkTurnierteilnehmer.Appearance = System.Windows.Forms.Appearance.Normal
		Me.chkTurnierteilnehmer.TabStop = True
		Me.chkTurnierteilnehmer.CheckState = System.Windows.Forms.CheckState.Unchecked
		Me.chkTurnierteilnehmer.Visible = True
		Me.chkTurnierteilnehmer.Name = "chkTurnierteilnehmer"
		Me._lblAnzTreffer_9.Size = New System.Drawing.Size(41, 17)
		Me._lblAnzTreffer_9.Location = New System.Drawing.Point(464, 192)
		Me._lblAnzTreffer_9.TabIndex = 38
		Me._lblAnzTreffer_9.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblAnzTreffer_9.BackColor = System.Drawing.SystemColors.Control
		Me._lblAnzTreffer_9.Enabled = True
		Me._lblAnzTreffer_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblAnzTreffer_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAnzTreffer_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAnzTreffer_9.UseMnemonic = True
		Me._lblAnzTreffer_9.Visible = True
		Me._lblAnzTreffer_9.AutoSize = False
		Me._lblAnzTreffer_9.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblAnzTreffer_9.Name = "_lblAnzTreffer_9"
		Me._lblAnzTreffer_8.Size = New System.Drawing.Size(41, 17)
		Me._lblAnzTreffer_8.Location = New System.Drawing.Point(464, 168)
		Me._lblAnzTreffer_8.TabIndex = 37
		Me._lblAnzTreffer_8.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblAnzTreffer_8.BackColor = System.Drawing.SystemColors.Control
		Me._lblAnzTreffer_8.Enabled = True
		Me._lblAnzTreffer_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblAnzTreffer_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAnzTreffer_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAnzTreffer_8.UseMnemonic = True
		Me._lblAnzTreffer_8.Visible = True
		Me._lblAnzTreffer_8.AutoSize = False
		Me._lblAnzTreffer_8.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblAnzTreffer_8.Name = "_lblAnzTreffer_8"
		Me._lblAnzTreffer_7.Size = New System.Drawing.Size(41, 17)
		Me._lblAnzTreffer_7.Location = New System.Drawing.Point(464, 144)
		Me._lblAnzTreffer_7.TabIndex = 36
		Me._lblAnzTreffer_7.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblAnzTreffer_7.BackColor = System.Drawing.SystemColors.Control
		Me._lblAnzTreffer_7.Enabled = True
		Me._lblAnzTreffer_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblAnzTreffer_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAnzTreffer_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAnzTreffer_7.UseMnemonic = True
		Me._lblAnzTreffer_7.Visible = True
		Me._lblAnzTreffer_7.AutoSize = False
		Me._lblAnzTreffer_7.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblAnzTreffer_7.Name = "_lblAnzTreffer_7"
		Me._lblAnzTreffer_6.Size = New System.Drawing.Size(41, 17)
		Me._lblAnzTreffer_6.Location = New System.Drawing.Point(464, 120)
		Me._lblAnzTreffer_6.TabIndex = 35
		Me._lblAnzTreffer_6.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblAnzTreffer_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblAnzTreffer_6.Enabled = True
		Me._lblAnzTreffer_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblAnzTreffer_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAnzTreffer_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAnzTreffer_6.UseMnemonic = True
		Me._lblAnzTreffer_6.Visible = True
		Me._lblAnzTreffer_6.AutoSize = False
		Me._lblAnzTreffer_6.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblAnzTreffer_6.Name = "_lblAnzTreffer_6"
		Me._lblAnzTreffer_5.Size = New System.Drawing.Size(41, 17)
		Me._lblAnzTreffer_5.Location = New System.Drawing.Point(464, 96)
		Me._lblAnzTreffer_5.TabIndex = 34
		Me._lblAnzTreffer_5.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblAnzTreffer_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblAnzTreffer_5.Enabled = True
		Me._lblAnzTreffer_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblAnzTreffer_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAnzTreffer_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAnzTreffer_5.UseMnemonic = True
		Me._lblAnzTreffer_5.Visible = True
		Me._lblAnzTreffer_5.AutoSize = False
		Me._lblAnzTreffer_5.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblAnzTreffer_5.Name = "_lblAnzTreffer_5"
		Me._lblAnzTreffer_4.Size = New System.Drawing.Size(41, 17)
		Me._lblAnzTreffer_4.Location = New System.Drawing.Point(200, 192)
		Me._lblAnzTreffer_4.TabIndex = 33
		Me._lblAnzTreffer_4.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblAnzTreffer_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblAnzTreffer_4.Enabled = True
		Me._lblAnzTreffer_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblAnzTreffer_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAnzTreffer_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAnzTreffer_4.UseMnemonic = True
		Me._lblAnzTreffer_4.Visible = True
		Me._lblAnzTreffer_4.AutoSize = False
		Me._lblAnzTreffer_4.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblAnzTreffer_4.Name = "_lblAnzTreffer_4"
		Me._lblAnzTreffer_3.Size = New System.Drawing.Size(41, 17)
		Me._lblAnzTreffer_3.Location = New System.Drawing.Point(200, 168)
		Me._lblAnzTreffer_3.TabIndex = 32
		Me._lblAnzTreffer_3.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblAnzTreffer_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblAnzTreffer_3.Enabled = True
		Me._lblAnzTreffer_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblAnzTreffer_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAnzTreffer_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAnzTreffer_3.UseMnemonic = True
		Me._lblAnzTreffer_3.Visible = True
		Me._lblAnzTreffer_3.AutoSize = False
		Me._lblAnzTreffer_3.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblAnzTreffer_3.Name = "_lblAnzTreffer_3"
		Me._lblAnzTreffer_2.Size = New System.Drawing.Size(41, 17)
		Me._lblAnzTreffer_2.Location = New System.Drawing.Point(200, 144)
		Me._lblAnzTreffer_2.TabIndex = 31
		Me._lblAnzTreffer_2.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblAnzTreffer_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAnzTreffer_2.Enabled = True
		Me._lblAnzTreffer_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblAnzTreffer_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAnzTreffer_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAnzTreffer_2.UseMnemonic = True
		Me._lblAnzTreffer_2.Visible = True
		Me._lblAnzTreffer_2.AutoSize = False
		Me._lblAnzTreffer_2.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblAnzTreffer_2.Name = "_lblAnzTreffer_2"
		Me._lblAnzTreffer_1.Size = New System.Drawing.Size(41, 17)
		Me._lblAnzTreffer_1.Location = New System.Drawing.Point(200, 120)
		Me._lblAnzTreffer_1.TabIndex = 30
		Me._lblAnzTreffer_1.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblAnzTreffer_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAnzTreffer_1.Enabled = True
		Me._lblAnzTreffer_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblAnzTreffer_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAnzTreffer_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAnzTreffer_1.UseMnemonic = True
		Me._lblAnzTreffer_1.Visible = True
		Me._lblAnzTreffer_1.AutoSize = False
		Me._lblAnzTreffer_1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblAnzTreffer_1.Name = "_lblAnzTreffer_1"
		Me._lblAnzTreffer_0.Size = New System.Drawing.Size(41, 17)
		Me._lblAnzTreffer_0.Location = New System.Drawing.Point(200, 96)
		Me._lblAnzTreffer_0.TabIndex = 29
		Me._lblAnzTreffer_0.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblAnzTreffer_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAnzTreffer_0.Enabled = True
		Me._lblAnzTreffer_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblAnzTreffer_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAnzTreffer_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAnzTreffer_0.UseMnemonic = True
		Me._lblAnzTreffer_0.Visible = True
		Me._lblAnzTreffer_0.AutoSize = False
		Me._lblAnzTreffer_0.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblAnzTreffer_0.Name = "_lblAnzTreffer_0"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label2.Text = "Zeile:"
		Me.Label2.Size = New System.Drawing.Size(65, 17)
		Me.Label2.Location = New System.Drawing.Point(40, 40)
		Me.Label2.TabIndex = 8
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
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label3.Text = "Turnier-Nr.:"
		Me.Label3.Size = New System.Drawing.Size(97, 17)
		Me.Label3.Location = New System.Drawing.Point(8, 16)
		Me.Label3.TabIndex = 7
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
		Me.Label5.Text = "Anz. Sätze"
		Me.Label5.Size = New System.Drawing.Size(57, 17)
		Me.Label5.Location = New System.Drawing.Point(408, 16)
		Me.Label5.TabIndex = 6
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopLeft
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
		Me.lblAnzTurnierteilnehmer.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblAnzTurnierteilnehmer.Size = New System.Drawing.Size(41, 17)
		Me.lblAnzTurnierteilnehmer.Location = New System.Drawing.Point(408, 40)
		Me.lblAnzTurnierteilnehmer.TabIndex = 5
		Me.lblAnzTurnierteilnehmer.BackColor = System.Drawing.SystemColors.Control
		Me.lblAnzTurnierteilnehmer.Enabled = True
		Me.lblAnzTurnierteilnehmer.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAnzTurnierteilnehmer.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAnzTurnierteilnehmer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAnzTurnierteilnehmer.UseMnemonic = True
		Me.lblAnzTurnierteilnehmer.Visible = True
		Me.lblAnzTurnierteilnehmer.AutoSize = False
		Me.lblAnzTurnierteilnehmer.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblAnzTurnierteilnehmer.Name = "lblAnzTurnierteilnehmer"
		Me.Controls.Add(_txtStartnummerNeu_9)
		Me.Controls.Add(_txtStartnummerAlt_9)
		Me.Controls.Add(_txtStartnummerNeu_8)
		Me.Controls.Add(_txtStartnummerAlt_8)
		Me.Controls.Add(_txtStartnummerNeu_7)
		Me.Controls.Add(_txtStartnummerAlt_7)
		Me.Controls.Add(_txtStartnummerNeu_6)
		Me.Controls.Add(_txtStartnummerAlt_6)
		Me.Controls.Add(_txtStartnummerNeu_5)
		Me.Controls.Add(_txtStartnummerAlt_5)
		Me.Controls.Add(_txtStartnummerNeu_4)
		Me.Controls.Add(_txtStartnummerAlt_4)
		Me.Controls.Add(_txtStartnummerNeu_3)
		Me.Controls.Add(_txtStartnummerAlt_3)
		Me.Controls.Add(_txtStartnummerNeu_2)
		Me.Controls.Add(_txtStartnummerAlt_2)
		Me.Controls.Add(_txtStartnummerNeu_1)
		Me.Controls.Add(_txtStartnummerAlt_1)
		Me.Controls.Add(_txtStartnummerNeu_0)
		Me.Controls.Add(_txtStartnummerAlt_0)
		Me.Controls.Add(cboZeile)
		Me.Controls.Add(txtNr)
		Me.Controls.Add(cmdAbbrechen)
		Me.Controls.Add(cmdDurchfuehren)
		Me.Controls.Add(chkTurnierteilnehmer)
		Me.Controls.Add(_lblAnzTreffer_9)
		Me.Controls.Add(_lblAnzTreffer_8)
		Me.Controls.Add(_lblAnzTreffer_7)
		Me.Controls.Add(_lblAnzTreffer_6)
		Me.Controls.Add(_lblAnzTreffer_5)
		Me.Controls.Add(_lblAnzTreffer_4)
		Me.Controls.Add(_lblAnzTreffer_3)
		Me.Controls.Add(_lblAnzTreffer_2)
		Me.Controls.Add(_lblAnzTreffer_1)
		Me.Controls.Add(_lblAnzTreffer_0)
		Me.Controls.Add(Label2)
		Me.Controls.Add(Label3)
		Me.Controls.Add(Label5)
		Me.Controls.Add(lblAnzTurnierteilnehmer)
		Me.lblAnzTreffer.SetIndex(_lblAnzTreffer_9, CType(9, Short))
		Me.lblAnzTreffer.SetIndex(_lblAnzTreffer_8, CType(8, Short))
		Me.lblAnzTreffer.SetIndex(_lblAnzTreffer_7, CType(7, Short))
		Me.lblAnzTreffer.SetIndex(_lblAnzTreffer_6, CType(6, Short))
		Me.lblAnzTreffer.SetIndex(_lblAnzTreffer_5, CType(5, Short))
		Me.lblAnzTreffer.SetIndex(_lblAnzTreffer_4, CType(4, Short))
		Me.lblAnzTreffer.SetIndex(_lblAnzTreffer_3, CType(3, Short))
		Me.lblAnzTreffer.SetIndex(_lblAnzTreffer_2, CType(2, Short))
		Me.lblAnzTreffer.SetIndex(_lblAnzTreffer_1, CType(1, Short))
		Me.lblAnzTreffer.SetIndex(_lblAnzTreffer_0, CType(0, Short))
		Me.txtStartnummerAlt.SetIndex(_txtStartnummerAlt_9, CType(9, Short))
		Me.txtStartnummerAlt.SetIndex(_txtStartnummerAlt_8, CType(8, Short))
		Me.txtStartnummerAlt.SetIndex(_txtStartnummerAlt_7, CType(7, Short))
		Me.txtStartnummerAlt.SetIndex(_txtStartnummerAlt_6, CType(6, Short))
		Me.txtStartnummerAlt.SetIndex(_txtStartnummerAlt_5, CType(5, Short))
		Me.txtStartnummerAlt.SetIndex(_txtStartnummerAlt_4, CType(4, Short))
		Me.txtStartnummerAlt.SetIndex(_txtStartnummerAlt_3, CType(3, Short))
		Me.txtStartnummerAlt.SetIndex(_txtStartnummerAlt_2, CType(2, Short))
		Me.txtStartnummerAlt.SetIndex(_txtStartnummerAlt_1, CType(1, Short))
		Me.txtStartnummerAlt.SetIndex(_txtStartnummerAlt_0, CType(0, Short))
		Me.txtStartnummerNeu.SetIndex(_txtStartnummerNeu_9, CType(9, Short))
		Me.txtStartnummerNeu.SetIndex(_txtStartnummerNeu_8, CType(8, Short))
		Me.txtStartnummerNeu.SetIndex(_txtStartnummerNeu_7, CType(7, Short))
		Me.txtStartnummerNeu.SetIndex(_txtStartnummerNeu_6, CType(6, Short))
		Me.txtStartnummerNeu.SetIndex(_txtStartnummerNeu_5, CType(5, Short))
		Me.txtStartnummerNeu.SetIndex(_txtStartnummerNeu_4, CType(4, Short))
		Me.txtStartnummerNeu.SetIndex(_txtStartnummerNeu_3, CType(3, Short))
		Me.txtStartnummerNeu.SetIndex(_txtStartnummerNeu_2, CType(2, Short))
		Me.txtStartnummerNeu.SetIndex(_txtStartnummerNeu_1, CType(1, Short))
		Me.txtStartnummerNeu.SetIndex(_txtStartnummerNeu_0, CType(0, Short))
		CType(Me.txtStartnummerNeu, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtStartnummerAlt, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAnzTreffer, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
