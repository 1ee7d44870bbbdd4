<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStichrundeNotwendig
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
	Public WithEvents optStichrunde As System.Windows.Forms.RadioButton
	Public WithEvents optAllePaare As System.Windows.Forms.RadioButton
	Public WithEvents optKeinPaar As System.Windows.Forms.RadioButton
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents _chkTanz_0 As System.Windows.Forms.CheckBox
	Public WithEvents _chkTanz_4 As System.Windows.Forms.CheckBox
	Public WithEvents _chkTanz_3 As System.Windows.Forms.CheckBox
	Public WithEvents _chkTanz_2 As System.Windows.Forms.CheckBox
	Public WithEvents _chkTanz_1 As System.Windows.Forms.CheckBox
	Public WithEvents txtAnzTaenze As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents fraTaenze As System.Windows.Forms.GroupBox
	Public WithEvents lblText1 As System.Windows.Forms.Label
	Public WithEvents chkTanz As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtAnzHeats = New System.Windows.Forms.TextBox()
        Me.optStichrunde = New System.Windows.Forms.RadioButton()
        Me.optAllePaare = New System.Windows.Forms.RadioButton()
        Me.optKeinPaar = New System.Windows.Forms.RadioButton()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.fraTaenze = New System.Windows.Forms.GroupBox()
        Me._chkTanz_0 = New System.Windows.Forms.CheckBox()
        Me._chkTanz_4 = New System.Windows.Forms.CheckBox()
        Me._chkTanz_3 = New System.Windows.Forms.CheckBox()
        Me._chkTanz_2 = New System.Windows.Forms.CheckBox()
        Me._chkTanz_1 = New System.Windows.Forms.CheckBox()
        Me.txtAnzTaenze = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblText1 = New System.Windows.Forms.Label()
        Me.chkTanz = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.gridPaare = New System.Windows.Forms.DataGridView()
        Me.lblMarksNaechsteRunde = New System.Windows.Forms.Label()
        Me.txtMarksNaechsteRunde = New System.Windows.Forms.TextBox()
        Me.cmdMarksAendern = New System.Windows.Forms.Button()
        Me.txtPaareNaechsteRunde = New System.Windows.Forms.TextBox()
        Me.gridUebersicht = New System.Windows.Forms.DataGridView()
        Me.cmdCheckIn = New System.Windows.Forms.Button()
        Me.cmdCheckInAbschliessen = New System.Windows.Forms.Button()
        Me.cmdRundenAktualisieren = New System.Windows.Forms.Button()
        Me.cmdDefaultdatenSetzen = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdHeateinteilungLogikSpeichern = New System.Windows.Forms.Button()
        Me.txtHeateinteilungLogik = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.optZusatzrunde = New System.Windows.Forms.RadioButton()
        Me.lblStartnummer = New System.Windows.Forms.Label()
        Me.txtStartnummer = New System.Windows.Forms.TextBox()
        Me.cmdPaarSuchen = New System.Windows.Forms.Button()
        Me.lblNameNation = New System.Windows.Forms.Label()
        Me.lblPlatzRundeStern = New System.Windows.Forms.Label()
        Me.fraTaenze.SuspendLayout()
        CType(Me.chkTanz, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridPaare, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridUebersicht, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtAnzHeats
        '
        Me.txtAnzHeats.Location = New System.Drawing.Point(18, 99)
        Me.txtAnzHeats.Name = "txtAnzHeats"
        Me.txtAnzHeats.Size = New System.Drawing.Size(50, 20)
        Me.txtAnzHeats.TabIndex = 20
        Me.txtAnzHeats.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtAnzHeats, "Anz. vorgegebene Heats")
        '
        'optStichrunde
        '
        Me.optStichrunde.BackColor = System.Drawing.SystemColors.Control
        Me.optStichrunde.Cursor = System.Windows.Forms.Cursors.Default
        Me.optStichrunde.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optStichrunde.Location = New System.Drawing.Point(16, 120)
        Me.optStichrunde.Name = "optStichrunde"
        Me.optStichrunde.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optStichrunde.Size = New System.Drawing.Size(161, 25)
        Me.optStichrunde.TabIndex = 5
        Me.optStichrunde.TabStop = True
        Me.optStichrunde.Text = "Stichrunde notwendig"
        Me.optStichrunde.UseVisualStyleBackColor = False
        '
        'optAllePaare
        '
        Me.optAllePaare.BackColor = System.Drawing.SystemColors.Control
        Me.optAllePaare.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAllePaare.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAllePaare.Location = New System.Drawing.Point(16, 96)
        Me.optAllePaare.Name = "optAllePaare"
        Me.optAllePaare.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAllePaare.Size = New System.Drawing.Size(202, 17)
        Me.optAllePaare.TabIndex = 4
        Me.optAllePaare.TabStop = True
        Me.optAllePaare.Text = "alle (markierten) Paare steigen auf"
        Me.optAllePaare.UseVisualStyleBackColor = False
        '
        'optKeinPaar
        '
        Me.optKeinPaar.BackColor = System.Drawing.SystemColors.Control
        Me.optKeinPaar.Cursor = System.Windows.Forms.Cursors.Default
        Me.optKeinPaar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optKeinPaar.Location = New System.Drawing.Point(16, 64)
        Me.optKeinPaar.Name = "optKeinPaar"
        Me.optKeinPaar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optKeinPaar.Size = New System.Drawing.Size(161, 25)
        Me.optKeinPaar.TabIndex = 3
        Me.optKeinPaar.TabStop = True
        Me.optKeinPaar.Text = "kein Paar steigt auf"
        Me.optKeinPaar.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(16, 189)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(202, 25)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "&fertig / Ergebnis festschreiben"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'fraTaenze
        '
        Me.fraTaenze.BackColor = System.Drawing.SystemColors.Control
        Me.fraTaenze.Controls.Add(Me._chkTanz_0)
        Me.fraTaenze.Controls.Add(Me._chkTanz_4)
        Me.fraTaenze.Controls.Add(Me._chkTanz_3)
        Me.fraTaenze.Controls.Add(Me._chkTanz_2)
        Me.fraTaenze.Controls.Add(Me._chkTanz_1)
        Me.fraTaenze.Controls.Add(Me.txtAnzTaenze)
        Me.fraTaenze.Controls.Add(Me.Label1)
        Me.fraTaenze.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTaenze.Location = New System.Drawing.Point(388, 8)
        Me.fraTaenze.Name = "fraTaenze"
        Me.fraTaenze.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraTaenze.Size = New System.Drawing.Size(161, 177)
        Me.fraTaenze.TabIndex = 8
        Me.fraTaenze.TabStop = False
        Me.fraTaenze.Text = "Tänze"
        '
        '_chkTanz_0
        '
        Me._chkTanz_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkTanz_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTanz_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTanz.SetIndex(Me._chkTanz_0, CType(0, Short))
        Me._chkTanz_0.Location = New System.Drawing.Point(16, 32)
        Me._chkTanz_0.Name = "_chkTanz_0"
        Me._chkTanz_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTanz_0.Size = New System.Drawing.Size(137, 17)
        Me._chkTanz_0.TabIndex = 9
        Me._chkTanz_0.UseVisualStyleBackColor = False
        '
        '_chkTanz_4
        '
        Me._chkTanz_4.BackColor = System.Drawing.SystemColors.Control
        Me._chkTanz_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTanz_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTanz.SetIndex(Me._chkTanz_4, CType(4, Short))
        Me._chkTanz_4.Location = New System.Drawing.Point(16, 128)
        Me._chkTanz_4.Name = "_chkTanz_4"
        Me._chkTanz_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTanz_4.Size = New System.Drawing.Size(137, 17)
        Me._chkTanz_4.TabIndex = 13
        Me._chkTanz_4.UseVisualStyleBackColor = False
        '
        '_chkTanz_3
        '
        Me._chkTanz_3.BackColor = System.Drawing.SystemColors.Control
        Me._chkTanz_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTanz_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTanz.SetIndex(Me._chkTanz_3, CType(3, Short))
        Me._chkTanz_3.Location = New System.Drawing.Point(16, 104)
        Me._chkTanz_3.Name = "_chkTanz_3"
        Me._chkTanz_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTanz_3.Size = New System.Drawing.Size(137, 17)
        Me._chkTanz_3.TabIndex = 12
        Me._chkTanz_3.UseVisualStyleBackColor = False
        '
        '_chkTanz_2
        '
        Me._chkTanz_2.BackColor = System.Drawing.SystemColors.Control
        Me._chkTanz_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTanz_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTanz.SetIndex(Me._chkTanz_2, CType(2, Short))
        Me._chkTanz_2.Location = New System.Drawing.Point(16, 80)
        Me._chkTanz_2.Name = "_chkTanz_2"
        Me._chkTanz_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTanz_2.Size = New System.Drawing.Size(137, 17)
        Me._chkTanz_2.TabIndex = 11
        Me._chkTanz_2.UseVisualStyleBackColor = False
        '
        '_chkTanz_1
        '
        Me._chkTanz_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkTanz_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTanz_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTanz.SetIndex(Me._chkTanz_1, CType(1, Short))
        Me._chkTanz_1.Location = New System.Drawing.Point(16, 56)
        Me._chkTanz_1.Name = "_chkTanz_1"
        Me._chkTanz_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTanz_1.Size = New System.Drawing.Size(137, 17)
        Me._chkTanz_1.TabIndex = 10
        Me._chkTanz_1.UseVisualStyleBackColor = False
        '
        'txtAnzTaenze
        '
        Me.txtAnzTaenze.AcceptsReturn = True
        Me.txtAnzTaenze.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnzTaenze.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAnzTaenze.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAnzTaenze.Enabled = False
        Me.txtAnzTaenze.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAnzTaenze.Location = New System.Drawing.Point(104, 152)
        Me.txtAnzTaenze.MaxLength = 0
        Me.txtAnzTaenze.Name = "txtAnzTaenze"
        Me.txtAnzTaenze.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAnzTaenze.Size = New System.Drawing.Size(41, 13)
        Me.txtAnzTaenze.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 152)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(73, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Anz. Tänze"
        '
        'lblText1
        '
        Me.lblText1.BackColor = System.Drawing.SystemColors.Control
        Me.lblText1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblText1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblText1.Location = New System.Drawing.Point(16, 8)
        Me.lblText1.Name = "lblText1"
        Me.lblText1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblText1.Size = New System.Drawing.Size(353, 49)
        Me.lblText1.TabIndex = 6
        '
        'gridPaare
        '
        Me.gridPaare.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridPaare.Location = New System.Drawing.Point(16, 298)
        Me.gridPaare.Name = "gridPaare"
        Me.gridPaare.ReadOnly = True
        Me.gridPaare.Size = New System.Drawing.Size(533, 213)
        Me.gridPaare.TabIndex = 9
        '
        'lblMarksNaechsteRunde
        '
        Me.lblMarksNaechsteRunde.AutoSize = True
        Me.lblMarksNaechsteRunde.Location = New System.Drawing.Point(26, 14)
        Me.lblMarksNaechsteRunde.Name = "lblMarksNaechsteRunde"
        Me.lblMarksNaechsteRunde.Size = New System.Drawing.Size(75, 13)
        Me.lblMarksNaechsteRunde.TabIndex = 10
        Me.lblMarksNaechsteRunde.Text = "Marks / Paare"
        '
        'txtMarksNaechsteRunde
        '
        Me.txtMarksNaechsteRunde.Location = New System.Drawing.Point(18, 41)
        Me.txtMarksNaechsteRunde.Name = "txtMarksNaechsteRunde"
        Me.txtMarksNaechsteRunde.Size = New System.Drawing.Size(50, 20)
        Me.txtMarksNaechsteRunde.TabIndex = 11
        '
        'cmdMarksAendern
        '
        Me.cmdMarksAendern.Location = New System.Drawing.Point(18, 135)
        Me.cmdMarksAendern.Name = "cmdMarksAendern"
        Me.cmdMarksAendern.Size = New System.Drawing.Size(123, 28)
        Me.cmdMarksAendern.TabIndex = 12
        Me.cmdMarksAendern.Text = "Marks/Paare ändern"
        Me.cmdMarksAendern.UseVisualStyleBackColor = True
        '
        'txtPaareNaechsteRunde
        '
        Me.txtPaareNaechsteRunde.Location = New System.Drawing.Point(91, 42)
        Me.txtPaareNaechsteRunde.Name = "txtPaareNaechsteRunde"
        Me.txtPaareNaechsteRunde.Size = New System.Drawing.Size(50, 20)
        Me.txtPaareNaechsteRunde.TabIndex = 13
        '
        'gridUebersicht
        '
        Me.gridUebersicht.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridUebersicht.Location = New System.Drawing.Point(560, 201)
        Me.gridUebersicht.Name = "gridUebersicht"
        Me.gridUebersicht.ReadOnly = True
        Me.gridUebersicht.Size = New System.Drawing.Size(305, 213)
        Me.gridUebersicht.TabIndex = 15
        '
        'cmdCheckIn
        '
        Me.cmdCheckIn.Location = New System.Drawing.Point(560, 155)
        Me.cmdCheckIn.Name = "cmdCheckIn"
        Me.cmdCheckIn.Size = New System.Drawing.Size(131, 30)
        Me.cmdCheckIn.TabIndex = 16
        Me.cmdCheckIn.Text = "Check In"
        Me.cmdCheckIn.UseVisualStyleBackColor = True
        '
        'cmdCheckInAbschliessen
        '
        Me.cmdCheckInAbschliessen.Location = New System.Drawing.Point(727, 154)
        Me.cmdCheckInAbschliessen.Name = "cmdCheckInAbschliessen"
        Me.cmdCheckInAbschliessen.Size = New System.Drawing.Size(136, 32)
        Me.cmdCheckInAbschliessen.TabIndex = 17
        Me.cmdCheckInAbschliessen.Text = "Check In abschliessen"
        Me.cmdCheckInAbschliessen.UseVisualStyleBackColor = True
        '
        'cmdRundenAktualisieren
        '
        Me.cmdRundenAktualisieren.Location = New System.Drawing.Point(563, 117)
        Me.cmdRundenAktualisieren.Name = "cmdRundenAktualisieren"
        Me.cmdRundenAktualisieren.Size = New System.Drawing.Size(127, 27)
        Me.cmdRundenAktualisieren.TabIndex = 18
        Me.cmdRundenAktualisieren.Text = "Runden aktualisieren"
        Me.cmdRundenAktualisieren.UseVisualStyleBackColor = True
        '
        'cmdDefaultdatenSetzen
        '
        Me.cmdDefaultdatenSetzen.Location = New System.Drawing.Point(727, 119)
        Me.cmdDefaultdatenSetzen.Name = "cmdDefaultdatenSetzen"
        Me.cmdDefaultdatenSetzen.Size = New System.Drawing.Size(136, 27)
        Me.cmdDefaultdatenSetzen.TabIndex = 19
        Me.cmdDefaultdatenSetzen.Text = "Defaultdaten setzen"
        Me.cmdDefaultdatenSetzen.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(26, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Anz. vorgeg. Heats"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdHeateinteilungLogikSpeichern)
        Me.GroupBox1.Controls.Add(Me.txtHeateinteilungLogik)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtAnzHeats)
        Me.GroupBox1.Controls.Add(Me.txtPaareNaechsteRunde)
        Me.GroupBox1.Controls.Add(Me.cmdMarksAendern)
        Me.GroupBox1.Controls.Add(Me.txtMarksNaechsteRunde)
        Me.GroupBox1.Controls.Add(Me.lblMarksNaechsteRunde)
        Me.GroupBox1.Location = New System.Drawing.Point(226, 55)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(156, 237)
        Me.GroupBox1.TabIndex = 23
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "nächste Runde"
        '
        'cmdHeateinteilungLogikSpeichern
        '
        Me.cmdHeateinteilungLogikSpeichern.Location = New System.Drawing.Point(73, 194)
        Me.cmdHeateinteilungLogikSpeichern.Name = "cmdHeateinteilungLogikSpeichern"
        Me.cmdHeateinteilungLogikSpeichern.Size = New System.Drawing.Size(67, 28)
        Me.cmdHeateinteilungLogikSpeichern.TabIndex = 26
        Me.cmdHeateinteilungLogikSpeichern.Text = "HE ändern"
        Me.cmdHeateinteilungLogikSpeichern.UseVisualStyleBackColor = True
        '
        'txtHeateinteilungLogik
        '
        Me.txtHeateinteilungLogik.Location = New System.Drawing.Point(22, 193)
        Me.txtHeateinteilungLogik.Name = "txtHeateinteilungLogik"
        Me.txtHeateinteilungLogik.Size = New System.Drawing.Size(45, 20)
        Me.txtHeateinteilungLogik.TabIndex = 25
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(22, 170)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(102, 13)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "Heateinteilungslogik"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(77, 99)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 13)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "0 = keine Vorg."
        '
        'optZusatzrunde
        '
        Me.optZusatzrunde.BackColor = System.Drawing.SystemColors.Control
        Me.optZusatzrunde.Cursor = System.Windows.Forms.Cursors.Default
        Me.optZusatzrunde.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optZusatzrunde.Location = New System.Drawing.Point(16, 148)
        Me.optZusatzrunde.Name = "optZusatzrunde"
        Me.optZusatzrunde.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optZusatzrunde.Size = New System.Drawing.Size(161, 25)
        Me.optZusatzrunde.TabIndex = 24
        Me.optZusatzrunde.TabStop = True
        Me.optZusatzrunde.Text = "Zusatzrunde einfügen"
        Me.optZusatzrunde.UseVisualStyleBackColor = False
        '
        'lblStartnummer
        '
        Me.lblStartnummer.AutoSize = True
        Me.lblStartnummer.Location = New System.Drawing.Point(564, 21)
        Me.lblStartnummer.Name = "lblStartnummer"
        Me.lblStartnummer.Size = New System.Drawing.Size(69, 13)
        Me.lblStartnummer.TabIndex = 25
        Me.lblStartnummer.Text = "Startnummer:"
        '
        'txtStartnummer
        '
        Me.txtStartnummer.Location = New System.Drawing.Point(651, 22)
        Me.txtStartnummer.Name = "txtStartnummer"
        Me.txtStartnummer.Size = New System.Drawing.Size(102, 20)
        Me.txtStartnummer.TabIndex = 26
        '
        'cmdPaarSuchen
        '
        Me.cmdPaarSuchen.Location = New System.Drawing.Point(773, 22)
        Me.cmdPaarSuchen.Name = "cmdPaarSuchen"
        Me.cmdPaarSuchen.Size = New System.Drawing.Size(90, 27)
        Me.cmdPaarSuchen.TabIndex = 27
        Me.cmdPaarSuchen.Text = "Paar suchen"
        Me.cmdPaarSuchen.UseVisualStyleBackColor = True
        '
        'lblNameNation
        '
        Me.lblNameNation.AutoSize = True
        Me.lblNameNation.Location = New System.Drawing.Point(569, 57)
        Me.lblNameNation.Name = "lblNameNation"
        Me.lblNameNation.Size = New System.Drawing.Size(16, 13)
        Me.lblNameNation.TabIndex = 28
        Me.lblNameNation.Text = "..."
        '
        'lblPlatzRundeStern
        '
        Me.lblPlatzRundeStern.AutoSize = True
        Me.lblPlatzRundeStern.Location = New System.Drawing.Point(568, 81)
        Me.lblPlatzRundeStern.Name = "lblPlatzRundeStern"
        Me.lblPlatzRundeStern.Size = New System.Drawing.Size(16, 13)
        Me.lblPlatzRundeStern.TabIndex = 29
        Me.lblPlatzRundeStern.Text = "..."
        '
        'frmStichrundeNotwendig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(875, 555)
        Me.Controls.Add(Me.lblPlatzRundeStern)
        Me.Controls.Add(Me.lblNameNation)
        Me.Controls.Add(Me.cmdPaarSuchen)
        Me.Controls.Add(Me.txtStartnummer)
        Me.Controls.Add(Me.lblStartnummer)
        Me.Controls.Add(Me.optZusatzrunde)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdDefaultdatenSetzen)
        Me.Controls.Add(Me.cmdRundenAktualisieren)
        Me.Controls.Add(Me.cmdCheckInAbschliessen)
        Me.Controls.Add(Me.cmdCheckIn)
        Me.Controls.Add(Me.gridUebersicht)
        Me.Controls.Add(Me.gridPaare)
        Me.Controls.Add(Me.optStichrunde)
        Me.Controls.Add(Me.optAllePaare)
        Me.Controls.Add(Me.optKeinPaar)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.fraTaenze)
        Me.Controls.Add(Me.lblText1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Location = New System.Drawing.Point(136, 113)
        Me.Name = "frmStichrundeNotwendig"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Platzgleichheit entscheiden"
        Me.fraTaenze.ResumeLayout(False)
        Me.fraTaenze.PerformLayout()
        CType(Me.chkTanz, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridPaare, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridUebersicht, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gridPaare As System.Windows.Forms.DataGridView
    Friend WithEvents lblMarksNaechsteRunde As System.Windows.Forms.Label
    Friend WithEvents txtMarksNaechsteRunde As System.Windows.Forms.TextBox
    Friend WithEvents cmdMarksAendern As System.Windows.Forms.Button
    Friend WithEvents txtPaareNaechsteRunde As System.Windows.Forms.TextBox
    Friend WithEvents gridUebersicht As System.Windows.Forms.DataGridView
    Friend WithEvents cmdCheckIn As System.Windows.Forms.Button
    Friend WithEvents cmdCheckInAbschliessen As System.Windows.Forms.Button
    Friend WithEvents cmdRundenAktualisieren As System.Windows.Forms.Button
    Friend WithEvents cmdDefaultdatenSetzen As System.Windows.Forms.Button
    Friend WithEvents txtAnzHeats As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents optZusatzrunde As System.Windows.Forms.RadioButton
    Friend WithEvents txtHeateinteilungLogik As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdHeateinteilungLogikSpeichern As System.Windows.Forms.Button
    Friend WithEvents lblStartnummer As System.Windows.Forms.Label
    Friend WithEvents txtStartnummer As System.Windows.Forms.TextBox
    Friend WithEvents cmdPaarSuchen As System.Windows.Forms.Button
    Friend WithEvents lblNameNation As System.Windows.Forms.Label
    Friend WithEvents lblPlatzRundeStern As System.Windows.Forms.Label
#End Region
End Class
