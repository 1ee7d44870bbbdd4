<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTurnierstammdaten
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
	Public WithEvents txtNenngeldMax As System.Windows.Forms.TextBox
	Public WithEvents chkNenngeld As System.Windows.Forms.CheckBox
	Public WithEvents cboSprache As System.Windows.Forms.ComboBox
	Public WithEvents txtAnzStreams As System.Windows.Forms.TextBox
	Public WithEvents txtAnzFlaechen As System.Windows.Forms.TextBox
	Public WithEvents chkPublizieren As System.Windows.Forms.CheckBox
	Public WithEvents cmdPreisbasis As System.Windows.Forms.Button
	Public WithEvents cmdWertungsrichter As System.Windows.Forms.Button
	Public WithEvents cmdLast As System.Windows.Forms.Button
	Public WithEvents cmdFirst As System.Windows.Forms.Button
	Public WithEvents txtAnzKlassen As System.Windows.Forms.TextBox
	Public WithEvents cmdTurnierklasssen As System.Windows.Forms.Button
	Public WithEvents txtNr As System.Windows.Forms.TextBox
	Public WithEvents txtAnzWRichter As System.Windows.Forms.TextBox
	Public WithEvents txtTurnierleiter As System.Windows.Forms.TextBox
	Public WithEvents txtOrganisator As System.Windows.Forms.TextBox
	Public WithEvents txtVeranstaltungsort As System.Windows.Forms.TextBox
	Public WithEvents txtBeisitzer2 As System.Windows.Forms.TextBox
	Public WithEvents txtBeisitzer1 As System.Windows.Forms.TextBox
	Public WithEvents txtBezeichnung As System.Windows.Forms.TextBox
	Public WithEvents txtVeranstalter As System.Windows.Forms.TextBox
	Public WithEvents cmdBrowse As System.Windows.Forms.Button
	Public WithEvents txtDatum As System.Windows.Forms.TextBox
	Public WithEvents cmdPrev As System.Windows.Forms.Button
	Public WithEvents cmdNext As System.Windows.Forms.Button
	Public WithEvents cmdNeu As System.Windows.Forms.Button
	Public WithEvents cmdListeDrucken As System.Windows.Forms.Button
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Public WithEvents cmdLoeschen As System.Windows.Forms.Button
	Public WithEvents cmdSpeichern As System.Windows.Forms.Button
	Public WithEvents txtOrt As System.Windows.Forms.TextBox
	Public WithEvents stbMeldung As AxComctlLib.AxStatusBar
	Public WithEvents lblNenngeldMax As System.Windows.Forms.Label
	Public WithEvents lblSprache As System.Windows.Forms.Label
	Public WithEvents lblAnzStreams As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label13 As System.Windows.Forms.Label
	Public WithEvents Veranstaltungsort As System.Windows.Forms.Label
	Public WithEvents Label12 As System.Windows.Forms.Label
	Public WithEvents Label11 As System.Windows.Forms.Label
	Public WithEvents Label10 As System.Windows.Forms.Label
	Public WithEvents Label9 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpDatum As System.Windows.Forms.DateTimePicker
    Public WithEvents txtChairman As System.Windows.Forms.TextBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents txtAuswertung As System.Windows.Forms.TextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTurnierstammdaten))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNenngeldMax = New System.Windows.Forms.TextBox
        Me.txtAnzStreams = New System.Windows.Forms.TextBox
        Me.txtAnzFlaechen = New System.Windows.Forms.TextBox
        Me.txtAnzWRichter = New System.Windows.Forms.TextBox
        Me.chkNenngeld = New System.Windows.Forms.CheckBox
        Me.cboSprache = New System.Windows.Forms.ComboBox
        Me.chkPublizieren = New System.Windows.Forms.CheckBox
        Me.cmdPreisbasis = New System.Windows.Forms.Button
        Me.cmdWertungsrichter = New System.Windows.Forms.Button
        Me.cmdLast = New System.Windows.Forms.Button
        Me.cmdFirst = New System.Windows.Forms.Button
        Me.txtAnzKlassen = New System.Windows.Forms.TextBox
        Me.cmdTurnierklasssen = New System.Windows.Forms.Button
        Me.txtNr = New System.Windows.Forms.TextBox
        Me.txtTurnierleiter = New System.Windows.Forms.TextBox
        Me.txtOrganisator = New System.Windows.Forms.TextBox
        Me.txtVeranstaltungsort = New System.Windows.Forms.TextBox
        Me.txtBeisitzer2 = New System.Windows.Forms.TextBox
        Me.txtBeisitzer1 = New System.Windows.Forms.TextBox
        Me.txtBezeichnung = New System.Windows.Forms.TextBox
        Me.txtVeranstalter = New System.Windows.Forms.TextBox
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.txtDatum = New System.Windows.Forms.TextBox
        Me.cmdPrev = New System.Windows.Forms.Button
        Me.cmdNext = New System.Windows.Forms.Button
        Me.cmdNeu = New System.Windows.Forms.Button
        Me.cmdListeDrucken = New System.Windows.Forms.Button
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.cmdLoeschen = New System.Windows.Forms.Button
        Me.cmdSpeichern = New System.Windows.Forms.Button
        Me.txtOrt = New System.Windows.Forms.TextBox
        Me.stbMeldung = New AxComctlLib.AxStatusBar
        Me.lblNenngeldMax = New System.Windows.Forms.Label
        Me.lblSprache = New System.Windows.Forms.Label
        Me.lblAnzStreams = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Veranstaltungsort = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtpDatum = New System.Windows.Forms.DateTimePicker
        Me.txtChairman = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtAuswertung = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        CType(Me.stbMeldung, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtNenngeldMax
        '
        Me.txtNenngeldMax.AcceptsReturn = True
        Me.txtNenngeldMax.BackColor = System.Drawing.SystemColors.Window
        Me.txtNenngeldMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNenngeldMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNenngeldMax.Location = New System.Drawing.Point(152, 202)
        Me.txtNenngeldMax.MaxLength = 0
        Me.txtNenngeldMax.Name = "txtNenngeldMax"
        Me.txtNenngeldMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNenngeldMax.Size = New System.Drawing.Size(161, 19)
        Me.txtNenngeldMax.TabIndex = 46
        Me.ToolTip1.SetToolTip(Me.txtNenngeldMax, "Maximales Gesamtnenngeld bei Start in mehreren Klassen")
        '
        'txtAnzStreams
        '
        Me.txtAnzStreams.AcceptsReturn = True
        Me.txtAnzStreams.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnzStreams.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAnzStreams.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAnzStreams.Location = New System.Drawing.Point(152, 152)
        Me.txtAnzStreams.MaxLength = 0
        Me.txtAnzStreams.Name = "txtAnzStreams"
        Me.txtAnzStreams.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAnzStreams.Size = New System.Drawing.Size(33, 19)
        Me.txtAnzStreams.TabIndex = 41
        Me.ToolTip1.SetToolTip(Me.txtAnzStreams, "eigentl.: Anz. der parallelen Veranstaltungen (= Flächen)")
        '
        'txtAnzFlaechen
        '
        Me.txtAnzFlaechen.AcceptsReturn = True
        Me.txtAnzFlaechen.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnzFlaechen.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAnzFlaechen.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAnzFlaechen.Location = New System.Drawing.Point(152, 128)
        Me.txtAnzFlaechen.MaxLength = 0
        Me.txtAnzFlaechen.Name = "txtAnzFlaechen"
        Me.txtAnzFlaechen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAnzFlaechen.Size = New System.Drawing.Size(33, 19)
        Me.txtAnzFlaechen.TabIndex = 39
        Me.ToolTip1.SetToolTip(Me.txtAnzFlaechen, "eigentl.: Anz. Wertungsrichterpanels")
        '
        'txtAnzWRichter
        '
        Me.txtAnzWRichter.AcceptsReturn = True
        Me.txtAnzWRichter.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnzWRichter.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAnzWRichter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAnzWRichter.Location = New System.Drawing.Point(152, 80)
        Me.txtAnzWRichter.MaxLength = 0
        Me.txtAnzWRichter.Name = "txtAnzWRichter"
        Me.txtAnzWRichter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAnzWRichter.Size = New System.Drawing.Size(33, 19)
        Me.txtAnzWRichter.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtAnzWRichter, "Standardanzahl Wertungsrichter - nur als Default für Klassenstemmdaten")
        '
        'chkNenngeld
        '
        Me.chkNenngeld.BackColor = System.Drawing.SystemColors.Control
        Me.chkNenngeld.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNenngeld.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNenngeld.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNenngeld.Location = New System.Drawing.Point(16, 176)
        Me.chkNenngeld.Name = "chkNenngeld"
        Me.chkNenngeld.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNenngeld.Size = New System.Drawing.Size(153, 20)
        Me.chkNenngeld.TabIndex = 45
        Me.chkNenngeld.Text = "Nenngeld?"
        Me.chkNenngeld.UseVisualStyleBackColor = False
        '
        'cboSprache
        '
        Me.cboSprache.BackColor = System.Drawing.SystemColors.Window
        Me.cboSprache.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSprache.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSprache.Location = New System.Drawing.Point(424, 198)
        Me.cboSprache.Name = "cboSprache"
        Me.cboSprache.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSprache.Size = New System.Drawing.Size(105, 20)
        Me.cboSprache.TabIndex = 43
        '
        'chkPublizieren
        '
        Me.chkPublizieren.BackColor = System.Drawing.SystemColors.Control
        Me.chkPublizieren.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPublizieren.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPublizieren.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPublizieren.Location = New System.Drawing.Point(330, 174)
        Me.chkPublizieren.Name = "chkPublizieren"
        Me.chkPublizieren.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPublizieren.Size = New System.Drawing.Size(105, 22)
        Me.chkPublizieren.TabIndex = 38
        Me.chkPublizieren.Text = "publizieren?"
        Me.chkPublizieren.UseVisualStyleBackColor = False
        '
        'cmdPreisbasis
        '
        Me.cmdPreisbasis.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPreisbasis.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPreisbasis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPreisbasis.Location = New System.Drawing.Point(493, 297)
        Me.cmdPreisbasis.Name = "cmdPreisbasis"
        Me.cmdPreisbasis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPreisbasis.Size = New System.Drawing.Size(113, 25)
        Me.cmdPreisbasis.TabIndex = 36
        Me.cmdPreisbasis.Text = "&Preise"
        Me.cmdPreisbasis.UseVisualStyleBackColor = False
        '
        'cmdWertungsrichter
        '
        Me.cmdWertungsrichter.BackColor = System.Drawing.SystemColors.Control
        Me.cmdWertungsrichter.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdWertungsrichter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdWertungsrichter.Location = New System.Drawing.Point(381, 265)
        Me.cmdWertungsrichter.Name = "cmdWertungsrichter"
        Me.cmdWertungsrichter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdWertungsrichter.Size = New System.Drawing.Size(105, 25)
        Me.cmdWertungsrichter.TabIndex = 34
        Me.cmdWertungsrichter.Text = "&Wertungsrichter"
        Me.cmdWertungsrichter.UseVisualStyleBackColor = False
        '
        'cmdLast
        '
        Me.cmdLast.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLast.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLast.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLast.Location = New System.Drawing.Point(341, 297)
        Me.cmdLast.Name = "cmdLast"
        Me.cmdLast.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLast.Size = New System.Drawing.Size(25, 25)
        Me.cmdLast.TabIndex = 32
        Me.cmdLast.Text = ">&>"
        Me.cmdLast.UseVisualStyleBackColor = False
        '
        'cmdFirst
        '
        Me.cmdFirst.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFirst.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFirst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFirst.Location = New System.Drawing.Point(133, 297)
        Me.cmdFirst.Name = "cmdFirst"
        Me.cmdFirst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFirst.Size = New System.Drawing.Size(25, 25)
        Me.cmdFirst.TabIndex = 31
        Me.cmdFirst.Text = "&<<"
        Me.cmdFirst.UseVisualStyleBackColor = False
        '
        'txtAnzKlassen
        '
        Me.txtAnzKlassen.AcceptsReturn = True
        Me.txtAnzKlassen.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnzKlassen.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAnzKlassen.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAnzKlassen.Enabled = False
        Me.txtAnzKlassen.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAnzKlassen.Location = New System.Drawing.Point(573, 241)
        Me.txtAnzKlassen.MaxLength = 0
        Me.txtAnzKlassen.Name = "txtAnzKlassen"
        Me.txtAnzKlassen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAnzKlassen.Size = New System.Drawing.Size(41, 12)
        Me.txtAnzKlassen.TabIndex = 30
        '
        'cmdTurnierklasssen
        '
        Me.cmdTurnierklasssen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTurnierklasssen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTurnierklasssen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTurnierklasssen.Location = New System.Drawing.Point(381, 297)
        Me.cmdTurnierklasssen.Name = "cmdTurnierklasssen"
        Me.cmdTurnierklasssen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTurnierklasssen.Size = New System.Drawing.Size(105, 25)
        Me.cmdTurnierklasssen.TabIndex = 19
        Me.cmdTurnierklasssen.Text = "&Klassen"
        Me.cmdTurnierklasssen.UseVisualStyleBackColor = False
        '
        'txtNr
        '
        Me.txtNr.AcceptsReturn = True
        Me.txtNr.BackColor = System.Drawing.SystemColors.Window
        Me.txtNr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNr.Enabled = False
        Me.txtNr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNr.Location = New System.Drawing.Point(13, 297)
        Me.txtNr.MaxLength = 0
        Me.txtNr.Name = "txtNr"
        Me.txtNr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNr.Size = New System.Drawing.Size(49, 12)
        Me.txtNr.TabIndex = 23
        '
        'txtTurnierleiter
        '
        Me.txtTurnierleiter.AcceptsReturn = True
        Me.txtTurnierleiter.BackColor = System.Drawing.SystemColors.Window
        Me.txtTurnierleiter.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTurnierleiter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTurnierleiter.Location = New System.Drawing.Point(152, 56)
        Me.txtTurnierleiter.MaxLength = 0
        Me.txtTurnierleiter.Name = "txtTurnierleiter"
        Me.txtTurnierleiter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTurnierleiter.Size = New System.Drawing.Size(161, 19)
        Me.txtTurnierleiter.TabIndex = 3
        '
        'txtOrganisator
        '
        Me.txtOrganisator.AcceptsReturn = True
        Me.txtOrganisator.BackColor = System.Drawing.SystemColors.Window
        Me.txtOrganisator.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOrganisator.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOrganisator.Location = New System.Drawing.Point(424, 104)
        Me.txtOrganisator.MaxLength = 0
        Me.txtOrganisator.Name = "txtOrganisator"
        Me.txtOrganisator.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOrganisator.Size = New System.Drawing.Size(193, 19)
        Me.txtOrganisator.TabIndex = 10
        '
        'txtVeranstaltungsort
        '
        Me.txtVeranstaltungsort.AcceptsReturn = True
        Me.txtVeranstaltungsort.BackColor = System.Drawing.SystemColors.Window
        Me.txtVeranstaltungsort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVeranstaltungsort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVeranstaltungsort.Location = New System.Drawing.Point(152, 104)
        Me.txtVeranstaltungsort.MaxLength = 0
        Me.txtVeranstaltungsort.Name = "txtVeranstaltungsort"
        Me.txtVeranstaltungsort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVeranstaltungsort.Size = New System.Drawing.Size(161, 19)
        Me.txtVeranstaltungsort.TabIndex = 5
        '
        'txtBeisitzer2
        '
        Me.txtBeisitzer2.AcceptsReturn = True
        Me.txtBeisitzer2.BackColor = System.Drawing.SystemColors.Window
        Me.txtBeisitzer2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBeisitzer2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBeisitzer2.Location = New System.Drawing.Point(424, 80)
        Me.txtBeisitzer2.MaxLength = 0
        Me.txtBeisitzer2.Name = "txtBeisitzer2"
        Me.txtBeisitzer2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBeisitzer2.Size = New System.Drawing.Size(193, 19)
        Me.txtBeisitzer2.TabIndex = 9
        '
        'txtBeisitzer1
        '
        Me.txtBeisitzer1.AcceptsReturn = True
        Me.txtBeisitzer1.BackColor = System.Drawing.SystemColors.Window
        Me.txtBeisitzer1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBeisitzer1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBeisitzer1.Location = New System.Drawing.Point(424, 56)
        Me.txtBeisitzer1.MaxLength = 0
        Me.txtBeisitzer1.Name = "txtBeisitzer1"
        Me.txtBeisitzer1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBeisitzer1.Size = New System.Drawing.Size(193, 19)
        Me.txtBeisitzer1.TabIndex = 8
        '
        'txtBezeichnung
        '
        Me.txtBezeichnung.AcceptsReturn = True
        Me.txtBezeichnung.BackColor = System.Drawing.SystemColors.Window
        Me.txtBezeichnung.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBezeichnung.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBezeichnung.Location = New System.Drawing.Point(424, 32)
        Me.txtBezeichnung.MaxLength = 0
        Me.txtBezeichnung.Name = "txtBezeichnung"
        Me.txtBezeichnung.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBezeichnung.Size = New System.Drawing.Size(193, 19)
        Me.txtBezeichnung.TabIndex = 7
        '
        'txtVeranstalter
        '
        Me.txtVeranstalter.AcceptsReturn = True
        Me.txtVeranstalter.BackColor = System.Drawing.SystemColors.Window
        Me.txtVeranstalter.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVeranstalter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVeranstalter.Location = New System.Drawing.Point(424, 8)
        Me.txtVeranstalter.MaxLength = 0
        Me.txtVeranstalter.Name = "txtVeranstalter"
        Me.txtVeranstalter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVeranstalter.Size = New System.Drawing.Size(193, 19)
        Me.txtVeranstalter.TabIndex = 6
        '
        'cmdBrowse
        '
        Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowse.Location = New System.Drawing.Point(253, 265)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowse.Size = New System.Drawing.Size(113, 25)
        Me.cmdBrowse.TabIndex = 16
        Me.cmdBrowse.Text = "&Browse"
        Me.cmdBrowse.UseVisualStyleBackColor = False
        '
        'txtDatum
        '
        Me.txtDatum.AcceptsReturn = True
        Me.txtDatum.BackColor = System.Drawing.SystemColors.Window
        Me.txtDatum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDatum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDatum.Location = New System.Drawing.Point(152, 8)
        Me.txtDatum.MaxLength = 0
        Me.txtDatum.Name = "txtDatum"
        Me.txtDatum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDatum.Size = New System.Drawing.Size(161, 19)
        Me.txtDatum.TabIndex = 1
        '
        'cmdPrev
        '
        Me.cmdPrev.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrev.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrev.Location = New System.Drawing.Point(157, 297)
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrev.Size = New System.Drawing.Size(89, 25)
        Me.cmdPrev.TabIndex = 17
        Me.cmdPrev.Text = "&vorheriger Satz"
        Me.cmdPrev.UseVisualStyleBackColor = False
        '
        'cmdNext
        '
        Me.cmdNext.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNext.Location = New System.Drawing.Point(253, 297)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNext.Size = New System.Drawing.Size(89, 25)
        Me.cmdNext.TabIndex = 18
        Me.cmdNext.Text = "&folgender Satz"
        Me.cmdNext.UseVisualStyleBackColor = False
        '
        'cmdNeu
        '
        Me.cmdNeu.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNeu.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNeu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNeu.Location = New System.Drawing.Point(13, 265)
        Me.cmdNeu.Name = "cmdNeu"
        Me.cmdNeu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNeu.Size = New System.Drawing.Size(113, 25)
        Me.cmdNeu.TabIndex = 14
        Me.cmdNeu.Text = "&Neuer Satz"
        Me.cmdNeu.UseVisualStyleBackColor = False
        '
        'cmdListeDrucken
        '
        Me.cmdListeDrucken.BackColor = System.Drawing.SystemColors.Control
        Me.cmdListeDrucken.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdListeDrucken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdListeDrucken.Location = New System.Drawing.Point(133, 265)
        Me.cmdListeDrucken.Name = "cmdListeDrucken"
        Me.cmdListeDrucken.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdListeDrucken.Size = New System.Drawing.Size(113, 25)
        Me.cmdListeDrucken.TabIndex = 15
        Me.cmdListeDrucken.Text = "Liste &drucken"
        Me.cmdListeDrucken.UseVisualStyleBackColor = False
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAbbrechen.Location = New System.Drawing.Point(253, 233)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAbbrechen.Size = New System.Drawing.Size(113, 25)
        Me.cmdAbbrechen.TabIndex = 13
        Me.cmdAbbrechen.Text = "&Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = False
        '
        'cmdLoeschen
        '
        Me.cmdLoeschen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLoeschen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLoeschen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoeschen.Location = New System.Drawing.Point(133, 233)
        Me.cmdLoeschen.Name = "cmdLoeschen"
        Me.cmdLoeschen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLoeschen.Size = New System.Drawing.Size(113, 25)
        Me.cmdLoeschen.TabIndex = 12
        Me.cmdLoeschen.Text = "&Löschen"
        Me.cmdLoeschen.UseVisualStyleBackColor = False
        '
        'cmdSpeichern
        '
        Me.cmdSpeichern.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpeichern.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSpeichern.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSpeichern.Location = New System.Drawing.Point(13, 233)
        Me.cmdSpeichern.Name = "cmdSpeichern"
        Me.cmdSpeichern.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSpeichern.Size = New System.Drawing.Size(113, 25)
        Me.cmdSpeichern.TabIndex = 11
        Me.cmdSpeichern.Text = "&Speichern"
        Me.cmdSpeichern.UseVisualStyleBackColor = False
        '
        'txtOrt
        '
        Me.txtOrt.AcceptsReturn = True
        Me.txtOrt.BackColor = System.Drawing.SystemColors.Window
        Me.txtOrt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOrt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOrt.Location = New System.Drawing.Point(152, 32)
        Me.txtOrt.MaxLength = 0
        Me.txtOrt.Name = "txtOrt"
        Me.txtOrt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOrt.Size = New System.Drawing.Size(161, 19)
        Me.txtOrt.TabIndex = 2
        '
        'stbMeldung
        '
        Me.stbMeldung.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.stbMeldung.Location = New System.Drawing.Point(0, 352)
        Me.stbMeldung.Name = "stbMeldung"
        Me.stbMeldung.OcxState = CType(resources.GetObject("stbMeldung.OcxState"), System.Windows.Forms.AxHost.State)
        Me.stbMeldung.Size = New System.Drawing.Size(621, 17)
        Me.stbMeldung.TabIndex = 37
        '
        'lblNenngeldMax
        '
        Me.lblNenngeldMax.BackColor = System.Drawing.SystemColors.Control
        Me.lblNenngeldMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNenngeldMax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNenngeldMax.Location = New System.Drawing.Point(16, 205)
        Me.lblNenngeldMax.Name = "lblNenngeldMax"
        Me.lblNenngeldMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNenngeldMax.Size = New System.Drawing.Size(89, 17)
        Me.lblNenngeldMax.TabIndex = 47
        Me.lblNenngeldMax.Text = "max. Nenngeld"
        '
        'lblSprache
        '
        Me.lblSprache.BackColor = System.Drawing.SystemColors.Control
        Me.lblSprache.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSprache.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSprache.Location = New System.Drawing.Point(328, 198)
        Me.lblSprache.Name = "lblSprache"
        Me.lblSprache.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSprache.Size = New System.Drawing.Size(89, 17)
        Me.lblSprache.TabIndex = 44
        Me.lblSprache.Text = "Sprache"
        '
        'lblAnzStreams
        '
        Me.lblAnzStreams.BackColor = System.Drawing.SystemColors.Control
        Me.lblAnzStreams.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAnzStreams.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnzStreams.Location = New System.Drawing.Point(16, 152)
        Me.lblAnzStreams.Name = "lblAnzStreams"
        Me.lblAnzStreams.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAnzStreams.Size = New System.Drawing.Size(121, 17)
        Me.lblAnzStreams.TabIndex = 42
        Me.lblAnzStreams.Text = "Anz. Flächen"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(16, 128)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(121, 17)
        Me.Label6.TabIndex = 40
        Me.Label6.Text = "Anz. WR-Panels"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(453, 241)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(113, 17)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "Anzahl Klassen:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(328, 104)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(89, 17)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "Organisator"
        '
        'Veranstaltungsort
        '
        Me.Veranstaltungsort.BackColor = System.Drawing.SystemColors.Control
        Me.Veranstaltungsort.Cursor = System.Windows.Forms.Cursors.Default
        Me.Veranstaltungsort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Veranstaltungsort.Location = New System.Drawing.Point(16, 104)
        Me.Veranstaltungsort.Name = "Veranstaltungsort"
        Me.Veranstaltungsort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Veranstaltungsort.Size = New System.Drawing.Size(121, 17)
        Me.Veranstaltungsort.TabIndex = 29
        Me.Veranstaltungsort.Text = "Veranstaltungsort"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(328, 80)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(89, 17)
        Me.Label12.TabIndex = 28
        Me.Label12.Text = "Beisitzer 2"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(328, 56)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(89, 17)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "Beisitzer 1"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(16, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(105, 17)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "Turnierleiter"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(328, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(81, 17)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "Bezeichnung"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(16, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(121, 17)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Std. Anz. WR"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(328, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(81, 17)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Veranstalter"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(73, 17)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Ort"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(65, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Datum"
        '
        'dtpDatum
        '
        Me.dtpDatum.Location = New System.Drawing.Point(84, 8)
        Me.dtpDatum.Name = "dtpDatum"
        Me.dtpDatum.Size = New System.Drawing.Size(62, 19)
        Me.dtpDatum.TabIndex = 48
        '
        'txtChairman
        '
        Me.txtChairman.AcceptsReturn = True
        Me.txtChairman.BackColor = System.Drawing.SystemColors.Window
        Me.txtChairman.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtChairman.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtChairman.Location = New System.Drawing.Point(424, 129)
        Me.txtChairman.MaxLength = 0
        Me.txtChairman.Name = "txtChairman"
        Me.txtChairman.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtChairman.Size = New System.Drawing.Size(193, 19)
        Me.txtChairman.TabIndex = 49
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(328, 129)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(89, 17)
        Me.Label7.TabIndex = 50
        Me.Label7.Text = "Chairman"
        '
        'txtAuswertung
        '
        Me.txtAuswertung.AcceptsReturn = True
        Me.txtAuswertung.BackColor = System.Drawing.SystemColors.Window
        Me.txtAuswertung.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAuswertung.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAuswertung.Location = New System.Drawing.Point(424, 152)
        Me.txtAuswertung.MaxLength = 0
        Me.txtAuswertung.Name = "txtAuswertung"
        Me.txtAuswertung.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAuswertung.Size = New System.Drawing.Size(193, 19)
        Me.txtAuswertung.TabIndex = 51
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(328, 152)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(89, 17)
        Me.Label8.TabIndex = 52
        Me.Label8.Text = "Auswertung"
        '
        'frmTurnierstammdaten
        '
        Me.AcceptButton = Me.cmdSpeichern
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(621, 369)
        Me.Controls.Add(Me.txtAuswertung)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtChairman)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.dtpDatum)
        Me.Controls.Add(Me.txtNenngeldMax)
        Me.Controls.Add(Me.chkNenngeld)
        Me.Controls.Add(Me.cboSprache)
        Me.Controls.Add(Me.txtAnzStreams)
        Me.Controls.Add(Me.txtAnzFlaechen)
        Me.Controls.Add(Me.chkPublizieren)
        Me.Controls.Add(Me.cmdPreisbasis)
        Me.Controls.Add(Me.cmdWertungsrichter)
        Me.Controls.Add(Me.cmdLast)
        Me.Controls.Add(Me.cmdFirst)
        Me.Controls.Add(Me.txtAnzKlassen)
        Me.Controls.Add(Me.cmdTurnierklasssen)
        Me.Controls.Add(Me.txtNr)
        Me.Controls.Add(Me.txtAnzWRichter)
        Me.Controls.Add(Me.txtTurnierleiter)
        Me.Controls.Add(Me.txtOrganisator)
        Me.Controls.Add(Me.txtVeranstaltungsort)
        Me.Controls.Add(Me.txtBeisitzer2)
        Me.Controls.Add(Me.txtBeisitzer1)
        Me.Controls.Add(Me.txtBezeichnung)
        Me.Controls.Add(Me.txtVeranstalter)
        Me.Controls.Add(Me.cmdBrowse)
        Me.Controls.Add(Me.txtDatum)
        Me.Controls.Add(Me.cmdPrev)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdNeu)
        Me.Controls.Add(Me.cmdListeDrucken)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdLoeschen)
        Me.Controls.Add(Me.cmdSpeichern)
        Me.Controls.Add(Me.txtOrt)
        Me.Controls.Add(Me.stbMeldung)
        Me.Controls.Add(Me.lblNenngeldMax)
        Me.Controls.Add(Me.lblSprache)
        Me.Controls.Add(Me.lblAnzStreams)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Veranstaltungsort)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Times New Roman", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(12, 168)
        Me.Name = "frmTurnierstammdaten"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Turnierstammdaten"
        CType(Me.stbMeldung, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
