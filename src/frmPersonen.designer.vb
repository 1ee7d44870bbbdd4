<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmPersonen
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
	Public WithEvents txtTrigger As System.Windows.Forms.TextBox
    Public WithEvents cmdPrev As System.Windows.Forms.Button
    Public WithEvents cmdLast As System.Windows.Forms.Button
    Public WithEvents cmdFirst As System.Windows.Forms.Button
	Public WithEvents cmdBrowse As System.Windows.Forms.Button
	Public WithEvents txtGeschlecht As System.Windows.Forms.TextBox
	Public WithEvents txtStatus As System.Windows.Forms.TextBox
	Public WithEvents cboNation As System.Windows.Forms.ComboBox
	Public WithEvents cbotanztmit As System.Windows.Forms.ComboBox
	Public WithEvents cboBundesland As System.Windows.Forms.ComboBox
	Public WithEvents cboKlub As System.Windows.Forms.ComboBox
	Public WithEvents txtZuname As System.Windows.Forms.TextBox
	Public WithEvents cmdNext As System.Windows.Forms.Button
	Public WithEvents txtNr As System.Windows.Forms.TextBox
	Public WithEvents cmdNeu As System.Windows.Forms.Button
	Public WithEvents cmdListeDrucken As System.Windows.Forms.Button
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Public WithEvents cmdLoeschen As System.Windows.Forms.Button
	Public WithEvents cmdSpeichern As System.Windows.Forms.Button
	Public WithEvents txtVorname As System.Windows.Forms.TextBox
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents GRmeldung As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtTrigger = New System.Windows.Forms.TextBox
        Me.cmdPrev = New System.Windows.Forms.Button
        Me.cmdLast = New System.Windows.Forms.Button
        Me.cmdFirst = New System.Windows.Forms.Button
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.txtGeschlecht = New System.Windows.Forms.TextBox
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.cboNation = New System.Windows.Forms.ComboBox
        Me.cbotanztmit = New System.Windows.Forms.ComboBox
        Me.cboBundesland = New System.Windows.Forms.ComboBox
        Me.cboKlub = New System.Windows.Forms.ComboBox
        Me.txtZuname = New System.Windows.Forms.TextBox
        Me.cmdNext = New System.Windows.Forms.Button
        Me.txtNr = New System.Windows.Forms.TextBox
        Me.cmdNeu = New System.Windows.Forms.Button
        Me.cmdListeDrucken = New System.Windows.Forms.Button
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.cmdLoeschen = New System.Windows.Forms.Button
        Me.cmdSpeichern = New System.Windows.Forms.Button
        Me.txtVorname = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.GRmeldung = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtWDSFMIN = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'txtTrigger
        '
        Me.txtTrigger.AcceptsReturn = True
        Me.txtTrigger.BackColor = System.Drawing.SystemColors.Window
        Me.txtTrigger.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTrigger.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTrigger.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTrigger.Location = New System.Drawing.Point(224, 184)
        Me.txtTrigger.MaxLength = 0
        Me.txtTrigger.Name = "txtTrigger"
        Me.txtTrigger.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTrigger.Size = New System.Drawing.Size(41, 12)
        Me.txtTrigger.TabIndex = 28
        '
        'cmdPrev
        '
        Me.cmdPrev.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrev.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrev.Location = New System.Drawing.Point(168, 300)
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrev.Size = New System.Drawing.Size(89, 25)
        Me.cmdPrev.TabIndex = 22
        Me.cmdPrev.Text = "&vorheriger Satz"
        Me.cmdPrev.UseVisualStyleBackColor = False
        '
        'cmdLast
        '
        Me.cmdLast.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLast.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLast.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLast.Location = New System.Drawing.Point(360, 300)
        Me.cmdLast.Name = "cmdLast"
        Me.cmdLast.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLast.Size = New System.Drawing.Size(25, 25)
        Me.cmdLast.TabIndex = 27
        Me.cmdLast.Text = ">&>"
        Me.cmdLast.UseVisualStyleBackColor = False
        '
        'cmdFirst
        '
        Me.cmdFirst.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFirst.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFirst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFirst.Location = New System.Drawing.Point(144, 300)
        Me.cmdFirst.Name = "cmdFirst"
        Me.cmdFirst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFirst.Size = New System.Drawing.Size(25, 25)
        Me.cmdFirst.TabIndex = 26
        Me.cmdFirst.Text = "&<<"
        Me.cmdFirst.UseVisualStyleBackColor = False
        '
        'cmdBrowse
        '
        Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowse.Location = New System.Drawing.Point(272, 268)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowse.Size = New System.Drawing.Size(113, 25)
        Me.cmdBrowse.TabIndex = 21
        Me.cmdBrowse.Text = "&Browse"
        Me.cmdBrowse.UseVisualStyleBackColor = False
        '
        'txtGeschlecht
        '
        Me.txtGeschlecht.AcceptsReturn = True
        Me.txtGeschlecht.BackColor = System.Drawing.SystemColors.Window
        Me.txtGeschlecht.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGeschlecht.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGeschlecht.Location = New System.Drawing.Point(152, 184)
        Me.txtGeschlecht.MaxLength = 0
        Me.txtGeschlecht.Name = "txtGeschlecht"
        Me.txtGeschlecht.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGeschlecht.Size = New System.Drawing.Size(49, 19)
        Me.txtGeschlecht.TabIndex = 15
        '
        'txtStatus
        '
        Me.txtStatus.AcceptsReturn = True
        Me.txtStatus.BackColor = System.Drawing.SystemColors.Window
        Me.txtStatus.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStatus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStatus.Location = New System.Drawing.Point(152, 160)
        Me.txtStatus.MaxLength = 0
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStatus.Size = New System.Drawing.Size(73, 19)
        Me.txtStatus.TabIndex = 13
        '
        'cboNation
        '
        Me.cboNation.BackColor = System.Drawing.SystemColors.Window
        Me.cboNation.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboNation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboNation.Location = New System.Drawing.Point(152, 136)
        Me.cboNation.Name = "cboNation"
        Me.cboNation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboNation.Size = New System.Drawing.Size(233, 20)
        Me.cboNation.TabIndex = 11
        '
        'cbotanztmit
        '
        Me.cbotanztmit.BackColor = System.Drawing.SystemColors.Window
        Me.cbotanztmit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbotanztmit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbotanztmit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbotanztmit.Location = New System.Drawing.Point(152, 112)
        Me.cbotanztmit.Name = "cbotanztmit"
        Me.cbotanztmit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbotanztmit.Size = New System.Drawing.Size(233, 20)
        Me.cbotanztmit.TabIndex = 9
        '
        'cboBundesland
        '
        Me.cboBundesland.BackColor = System.Drawing.SystemColors.Window
        Me.cboBundesland.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboBundesland.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBundesland.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboBundesland.Location = New System.Drawing.Point(152, 88)
        Me.cboBundesland.Name = "cboBundesland"
        Me.cboBundesland.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboBundesland.Size = New System.Drawing.Size(233, 20)
        Me.cboBundesland.TabIndex = 7
        '
        'cboKlub
        '
        Me.cboKlub.BackColor = System.Drawing.SystemColors.Window
        Me.cboKlub.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboKlub.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKlub.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboKlub.Location = New System.Drawing.Point(152, 64)
        Me.cboKlub.Name = "cboKlub"
        Me.cboKlub.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboKlub.Size = New System.Drawing.Size(233, 20)
        Me.cboKlub.TabIndex = 5
        '
        'txtZuname
        '
        Me.txtZuname.AcceptsReturn = True
        Me.txtZuname.BackColor = System.Drawing.SystemColors.Window
        Me.txtZuname.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZuname.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZuname.Location = New System.Drawing.Point(152, 16)
        Me.txtZuname.MaxLength = 0
        Me.txtZuname.Name = "txtZuname"
        Me.txtZuname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZuname.Size = New System.Drawing.Size(233, 19)
        Me.txtZuname.TabIndex = 1
        '
        'cmdNext
        '
        Me.cmdNext.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNext.Location = New System.Drawing.Point(272, 300)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNext.Size = New System.Drawing.Size(89, 25)
        Me.cmdNext.TabIndex = 23
        Me.cmdNext.Text = "&folgender Satz"
        Me.cmdNext.UseVisualStyleBackColor = False
        '
        'txtNr
        '
        Me.txtNr.AcceptsReturn = True
        Me.txtNr.BackColor = System.Drawing.SystemColors.Window
        Me.txtNr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNr.Enabled = False
        Me.txtNr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNr.Location = New System.Drawing.Point(248, 160)
        Me.txtNr.MaxLength = 0
        Me.txtNr.Name = "txtNr"
        Me.txtNr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNr.Size = New System.Drawing.Size(41, 19)
        Me.txtNr.TabIndex = 25
        '
        'cmdNeu
        '
        Me.cmdNeu.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNeu.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNeu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNeu.Location = New System.Drawing.Point(16, 268)
        Me.cmdNeu.Name = "cmdNeu"
        Me.cmdNeu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNeu.Size = New System.Drawing.Size(113, 25)
        Me.cmdNeu.TabIndex = 19
        Me.cmdNeu.Text = "&Neuer Satz"
        Me.cmdNeu.UseVisualStyleBackColor = False
        '
        'cmdListeDrucken
        '
        Me.cmdListeDrucken.BackColor = System.Drawing.SystemColors.Control
        Me.cmdListeDrucken.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdListeDrucken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdListeDrucken.Location = New System.Drawing.Point(144, 268)
        Me.cmdListeDrucken.Name = "cmdListeDrucken"
        Me.cmdListeDrucken.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdListeDrucken.Size = New System.Drawing.Size(113, 25)
        Me.cmdListeDrucken.TabIndex = 20
        Me.cmdListeDrucken.Text = "Liste &drucken"
        Me.cmdListeDrucken.UseVisualStyleBackColor = False
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAbbrechen.Location = New System.Drawing.Point(272, 236)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAbbrechen.Size = New System.Drawing.Size(113, 25)
        Me.cmdAbbrechen.TabIndex = 18
        Me.cmdAbbrechen.Text = "&Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = False
        '
        'cmdLoeschen
        '
        Me.cmdLoeschen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLoeschen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLoeschen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoeschen.Location = New System.Drawing.Point(144, 236)
        Me.cmdLoeschen.Name = "cmdLoeschen"
        Me.cmdLoeschen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLoeschen.Size = New System.Drawing.Size(113, 25)
        Me.cmdLoeschen.TabIndex = 17
        Me.cmdLoeschen.Text = "&Löschen"
        Me.cmdLoeschen.UseVisualStyleBackColor = False
        '
        'cmdSpeichern
        '
        Me.cmdSpeichern.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpeichern.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSpeichern.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSpeichern.Location = New System.Drawing.Point(16, 236)
        Me.cmdSpeichern.Name = "cmdSpeichern"
        Me.cmdSpeichern.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSpeichern.Size = New System.Drawing.Size(113, 25)
        Me.cmdSpeichern.TabIndex = 16
        Me.cmdSpeichern.Text = "&Speichern"
        Me.cmdSpeichern.UseVisualStyleBackColor = False
        '
        'txtVorname
        '
        Me.txtVorname.AcceptsReturn = True
        Me.txtVorname.BackColor = System.Drawing.SystemColors.Window
        Me.txtVorname.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVorname.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVorname.Location = New System.Drawing.Point(152, 40)
        Me.txtVorname.MaxLength = 0
        Me.txtVorname.Name = "txtVorname"
        Me.txtVorname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVorname.Size = New System.Drawing.Size(233, 19)
        Me.txtVorname.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(16, 184)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(129, 17)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "männl./weibl"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(16, 160)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(121, 17)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Status"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(16, 136)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(121, 17)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Nation"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(16, 112)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(129, 17)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "tanzt mit"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(16, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(121, 17)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Bundesland"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(16, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(121, 17)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Klub"
        '
        'GRmeldung
        '
        Me.GRmeldung.BackColor = System.Drawing.SystemColors.Control
        Me.GRmeldung.Cursor = System.Windows.Forms.Cursors.Default
        Me.GRmeldung.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GRmeldung.Location = New System.Drawing.Point(-1, 354)
        Me.GRmeldung.Name = "GRmeldung"
        Me.GRmeldung.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GRmeldung.Size = New System.Drawing.Size(398, 18)
        Me.GRmeldung.TabIndex = 24
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(121, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Vorname"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(121, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Zuname"
        '
        'txtWDSFMIN
        '
        Me.txtWDSFMIN.AcceptsReturn = True
        Me.txtWDSFMIN.BackColor = System.Drawing.SystemColors.Window
        Me.txtWDSFMIN.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWDSFMIN.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWDSFMIN.Location = New System.Drawing.Point(152, 209)
        Me.txtWDSFMIN.MaxLength = 0
        Me.txtWDSFMIN.Name = "txtWDSFMIN"
        Me.txtWDSFMIN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWDSFMIN.Size = New System.Drawing.Size(233, 19)
        Me.txtWDSFMIN.TabIndex = 30
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(16, 209)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(121, 17)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = "WDSF-MIN"
        '
        'frmPersonen
        '
        Me.AcceptButton = Me.cmdSpeichern
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(399, 370)
        Me.Controls.Add(Me.txtWDSFMIN)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtTrigger)
        Me.Controls.Add(Me.cmdPrev)
        Me.Controls.Add(Me.cmdLast)
        Me.Controls.Add(Me.cmdFirst)
        Me.Controls.Add(Me.cmdBrowse)
        Me.Controls.Add(Me.txtGeschlecht)
        Me.Controls.Add(Me.txtStatus)
        Me.Controls.Add(Me.cboNation)
        Me.Controls.Add(Me.cbotanztmit)
        Me.Controls.Add(Me.cboBundesland)
        Me.Controls.Add(Me.cboKlub)
        Me.Controls.Add(Me.txtZuname)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.txtNr)
        Me.Controls.Add(Me.cmdNeu)
        Me.Controls.Add(Me.cmdListeDrucken)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdLoeschen)
        Me.Controls.Add(Me.cmdSpeichern)
        Me.Controls.Add(Me.txtVorname)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GRmeldung)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 7.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Location = New System.Drawing.Point(78, 62)
        Me.Name = "frmPersonen"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Personen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents txtWDSFMIN As System.Windows.Forms.TextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
#End Region
End Class
