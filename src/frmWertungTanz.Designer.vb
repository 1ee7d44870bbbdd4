<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmWertungTanz
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		IsInitializing = True
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		IsInitializing = False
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
	Public WithEvents chkRundeneinteilung As System.Windows.Forms.CheckBox
	Public WithEvents chkEinsWeiter As System.Windows.Forms.CheckBox
	Public WithEvents chkEinstellig As System.Windows.Forms.CheckBox
	Public WithEvents stbMeldung As AxComctlLib.AxStatusBar
	Public WithEvents Text1 As System.Windows.Forms.TextBox
	Public WithEvents txtAnzPaare As System.Windows.Forms.TextBox
	Public WithEvents cmdWertungenAddieren As System.Windows.Forms.Button
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Public WithEvents cmdPrev As System.Windows.Forms.Button
	Public WithEvents cmdNext As System.Windows.Forms.Button
	Public WithEvents txtTanz As System.Windows.Forms.TextBox
	Public WithEvents cmdMaskeLoeschen As System.Windows.Forms.Button
	Public WithEvents cmdSpeichern As System.Windows.Forms.Button
	Public WithEvents txtStartnummer As System.Windows.Forms.TextBox
	Public WithEvents txtRunde As System.Windows.Forms.TextBox
	Public WithEvents txtStartklasse As System.Windows.Forms.TextBox
	Public WithEvents txtTurnier As System.Windows.Forms.TextBox
	Public WithEvents lblAnzPaare As System.Windows.Forms.Label
	Public WithEvents lblMeldung01 As System.Windows.Forms.Label
	Public WithEvents lblTanz As System.Windows.Forms.Label
	Public WithEvents lblStartnummer As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWertungTanz))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkEinsWeiter = New System.Windows.Forms.CheckBox
        Me.chkEinstellig = New System.Windows.Forms.CheckBox
        Me.chkRundeneinteilung = New System.Windows.Forms.CheckBox
        Me.stbMeldung = New AxComctlLib.AxStatusBar
        Me.Text1 = New System.Windows.Forms.TextBox
        Me.txtAnzPaare = New System.Windows.Forms.TextBox
        Me.cmdWertungenAddieren = New System.Windows.Forms.Button
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.cmdPrev = New System.Windows.Forms.Button
        Me.cmdNext = New System.Windows.Forms.Button
        Me.txtTanz = New System.Windows.Forms.TextBox
        Me.cmdMaskeLoeschen = New System.Windows.Forms.Button
        Me.cmdSpeichern = New System.Windows.Forms.Button
        Me.txtStartnummer = New System.Windows.Forms.TextBox
        Me.txtRunde = New System.Windows.Forms.TextBox
        Me.txtStartklasse = New System.Windows.Forms.TextBox
        Me.txtTurnier = New System.Windows.Forms.TextBox
        Me.lblAnzPaare = New System.Windows.Forms.Label
        Me.lblMeldung01 = New System.Windows.Forms.Label
        Me.lblTanz = New System.Windows.Forms.Label
        Me.lblStartnummer = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Grid1 = New System.Windows.Forms.DataGridView
        Me.txtTanzNr = New System.Windows.Forms.TextBox
        Me.lblLastAccess = New System.Windows.Forms.Label
        CType(Me.stbMeldung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkEinsWeiter
        '
        Me.chkEinsWeiter.BackColor = System.Drawing.SystemColors.Control
        Me.chkEinsWeiter.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEinsWeiter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEinsWeiter.Location = New System.Drawing.Point(144, 176)
        Me.chkEinsWeiter.Name = "chkEinsWeiter"
        Me.chkEinsWeiter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEinsWeiter.Size = New System.Drawing.Size(185, 17)
        Me.chkEinsWeiter.TabIndex = 21
        Me.chkEinsWeiter.Text = "Eingabe automatisch weiter"
        Me.ToolTip1.SetToolTip(Me.chkEinsWeiter, "Bei der Wertungseingabe automatisch ein Feld weiterspringen")
        Me.chkEinsWeiter.UseVisualStyleBackColor = False
        Me.chkEinsWeiter.Visible = False
        '
        'chkEinstellig
        '
        Me.chkEinstellig.BackColor = System.Drawing.SystemColors.Control
        Me.chkEinstellig.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEinstellig.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEinstellig.Location = New System.Drawing.Point(144, 160)
        Me.chkEinstellig.Name = "chkEinstellig"
        Me.chkEinstellig.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEinstellig.Size = New System.Drawing.Size(185, 17)
        Me.chkEinstellig.TabIndex = 20
        Me.chkEinstellig.Text = "Eingabe immer einstellig"
        Me.ToolTip1.SetToolTip(Me.chkEinstellig, "Wenn Eingabe immer einstellig springt der Cursors sofort zum nächsten Feld")
        Me.chkEinstellig.UseVisualStyleBackColor = False
        '
        'chkRundeneinteilung
        '
        Me.chkRundeneinteilung.BackColor = System.Drawing.SystemColors.Control
        Me.chkRundeneinteilung.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRundeneinteilung.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRundeneinteilung.Location = New System.Drawing.Point(336, 160)
        Me.chkRundeneinteilung.Name = "chkRundeneinteilung"
        Me.chkRundeneinteilung.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRundeneinteilung.Size = New System.Drawing.Size(161, 17)
        Me.chkRundeneinteilung.TabIndex = 22
        Me.chkRundeneinteilung.Text = "Eing. lt. Rundeneint."
        Me.chkRundeneinteilung.UseVisualStyleBackColor = False
        '
        'stbMeldung
        '
        Me.stbMeldung.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.stbMeldung.Location = New System.Drawing.Point(0, 415)
        Me.stbMeldung.Name = "stbMeldung"
        Me.stbMeldung.OcxState = CType(resources.GetObject("stbMeldung.OcxState"), System.Windows.Forms.AxHost.State)
        Me.stbMeldung.Size = New System.Drawing.Size(504, 17)
        Me.stbMeldung.TabIndex = 19
        '
        'Text1
        '
        Me.Text1.AcceptsReturn = True
        Me.Text1.BackColor = System.Drawing.SystemColors.Window
        Me.Text1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text1.Location = New System.Drawing.Point(400, 64)
        Me.Text1.MaxLength = 0
        Me.Text1.Name = "Text1"
        Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text1.Size = New System.Drawing.Size(81, 13)
        Me.Text1.TabIndex = 18
        Me.Text1.Visible = False
        '
        'txtAnzPaare
        '
        Me.txtAnzPaare.AcceptsReturn = True
        Me.txtAnzPaare.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnzPaare.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAnzPaare.Enabled = False
        Me.txtAnzPaare.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAnzPaare.Location = New System.Drawing.Point(456, 16)
        Me.txtAnzPaare.MaxLength = 0
        Me.txtAnzPaare.Name = "txtAnzPaare"
        Me.txtAnzPaare.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAnzPaare.Size = New System.Drawing.Size(41, 20)
        Me.txtAnzPaare.TabIndex = 16
        '
        'cmdWertungenAddieren
        '
        Me.cmdWertungenAddieren.BackColor = System.Drawing.SystemColors.Control
        Me.cmdWertungenAddieren.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdWertungenAddieren.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdWertungenAddieren.Location = New System.Drawing.Point(384, 96)
        Me.cmdWertungenAddieren.Name = "cmdWertungenAddieren"
        Me.cmdWertungenAddieren.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdWertungenAddieren.Size = New System.Drawing.Size(113, 25)
        Me.cmdWertungenAddieren.TabIndex = 13
        Me.cmdWertungenAddieren.Text = "&Wertungen addieren"
        Me.cmdWertungenAddieren.UseVisualStyleBackColor = False
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAbbrechen.Location = New System.Drawing.Point(272, 96)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAbbrechen.Size = New System.Drawing.Size(105, 25)
        Me.cmdAbbrechen.TabIndex = 12
        Me.cmdAbbrechen.Text = "&Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = False
        '
        'cmdPrev
        '
        Me.cmdPrev.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrev.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrev.Location = New System.Drawing.Point(144, 128)
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrev.Size = New System.Drawing.Size(121, 25)
        Me.cmdPrev.TabIndex = 11
        Me.cmdPrev.Text = "vorherige ..."
        Me.cmdPrev.UseVisualStyleBackColor = False
        '
        'cmdNext
        '
        Me.cmdNext.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNext.Location = New System.Drawing.Point(272, 128)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNext.Size = New System.Drawing.Size(105, 25)
        Me.cmdNext.TabIndex = 10
        Me.cmdNext.Text = "nächst ..."
        Me.cmdNext.UseVisualStyleBackColor = False
        '
        'txtTanz
        '
        Me.txtTanz.AcceptsReturn = True
        Me.txtTanz.BackColor = System.Drawing.SystemColors.Window
        Me.txtTanz.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTanz.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTanz.Location = New System.Drawing.Point(208, 64)
        Me.txtTanz.MaxLength = 0
        Me.txtTanz.Name = "txtTanz"
        Me.txtTanz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTanz.Size = New System.Drawing.Size(129, 20)
        Me.txtTanz.TabIndex = 9
        '
        'cmdMaskeLoeschen
        '
        Me.cmdMaskeLoeschen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMaskeLoeschen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMaskeLoeschen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMaskeLoeschen.Location = New System.Drawing.Point(144, 96)
        Me.cmdMaskeLoeschen.Name = "cmdMaskeLoeschen"
        Me.cmdMaskeLoeschen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMaskeLoeschen.Size = New System.Drawing.Size(121, 25)
        Me.cmdMaskeLoeschen.TabIndex = 2
        Me.cmdMaskeLoeschen.Text = "Maske &löschen"
        Me.cmdMaskeLoeschen.UseVisualStyleBackColor = False
        '
        'cmdSpeichern
        '
        Me.cmdSpeichern.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpeichern.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSpeichern.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSpeichern.Location = New System.Drawing.Point(16, 96)
        Me.cmdSpeichern.Name = "cmdSpeichern"
        Me.cmdSpeichern.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSpeichern.Size = New System.Drawing.Size(121, 25)
        Me.cmdSpeichern.TabIndex = 7
        Me.cmdSpeichern.Text = "&Speichern"
        Me.cmdSpeichern.UseVisualStyleBackColor = False
        '
        'txtStartnummer
        '
        Me.txtStartnummer.AcceptsReturn = True
        Me.txtStartnummer.BackColor = System.Drawing.SystemColors.Window
        Me.txtStartnummer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStartnummer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStartnummer.Location = New System.Drawing.Point(208, 40)
        Me.txtStartnummer.MaxLength = 0
        Me.txtStartnummer.Name = "txtStartnummer"
        Me.txtStartnummer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStartnummer.Size = New System.Drawing.Size(41, 20)
        Me.txtStartnummer.TabIndex = 6
        '
        'txtRunde
        '
        Me.txtRunde.AcceptsReturn = True
        Me.txtRunde.BackColor = System.Drawing.SystemColors.Window
        Me.txtRunde.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRunde.Enabled = False
        Me.txtRunde.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRunde.Location = New System.Drawing.Point(304, 16)
        Me.txtRunde.MaxLength = 0
        Me.txtRunde.Name = "txtRunde"
        Me.txtRunde.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRunde.Size = New System.Drawing.Size(41, 20)
        Me.txtRunde.TabIndex = 4
        '
        'txtStartklasse
        '
        Me.txtStartklasse.AcceptsReturn = True
        Me.txtStartklasse.BackColor = System.Drawing.SystemColors.Window
        Me.txtStartklasse.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStartklasse.Enabled = False
        Me.txtStartklasse.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStartklasse.Location = New System.Drawing.Point(256, 16)
        Me.txtStartklasse.MaxLength = 0
        Me.txtStartklasse.Name = "txtStartklasse"
        Me.txtStartklasse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStartklasse.Size = New System.Drawing.Size(41, 20)
        Me.txtStartklasse.TabIndex = 3
        '
        'txtTurnier
        '
        Me.txtTurnier.AcceptsReturn = True
        Me.txtTurnier.BackColor = System.Drawing.SystemColors.Window
        Me.txtTurnier.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTurnier.Enabled = False
        Me.txtTurnier.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTurnier.Location = New System.Drawing.Point(208, 16)
        Me.txtTurnier.MaxLength = 0
        Me.txtTurnier.Name = "txtTurnier"
        Me.txtTurnier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTurnier.Size = New System.Drawing.Size(41, 20)
        Me.txtTurnier.TabIndex = 1
        '
        'lblAnzPaare
        '
        Me.lblAnzPaare.BackColor = System.Drawing.SystemColors.Control
        Me.lblAnzPaare.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAnzPaare.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnzPaare.Location = New System.Drawing.Point(368, 16)
        Me.lblAnzPaare.Name = "lblAnzPaare"
        Me.lblAnzPaare.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAnzPaare.Size = New System.Drawing.Size(81, 17)
        Me.lblAnzPaare.TabIndex = 15
        Me.lblAnzPaare.Text = "Anz. Paare:"
        Me.lblAnzPaare.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMeldung01
        '
        Me.lblMeldung01.BackColor = System.Drawing.SystemColors.Control
        Me.lblMeldung01.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMeldung01.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMeldung01.Location = New System.Drawing.Point(376, 40)
        Me.lblMeldung01.Name = "lblMeldung01"
        Me.lblMeldung01.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMeldung01.Size = New System.Drawing.Size(121, 17)
        Me.lblMeldung01.TabIndex = 14
        Me.lblMeldung01.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTanz
        '
        Me.lblTanz.BackColor = System.Drawing.SystemColors.Control
        Me.lblTanz.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTanz.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTanz.Location = New System.Drawing.Point(16, 64)
        Me.lblTanz.Name = "lblTanz"
        Me.lblTanz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTanz.Size = New System.Drawing.Size(185, 17)
        Me.lblTanz.TabIndex = 8
        Me.lblTanz.Text = "Tanz:"
        Me.lblTanz.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblStartnummer
        '
        Me.lblStartnummer.BackColor = System.Drawing.SystemColors.Control
        Me.lblStartnummer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStartnummer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStartnummer.Location = New System.Drawing.Point(16, 40)
        Me.lblStartnummer.Name = "lblStartnummer"
        Me.lblStartnummer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStartnummer.Size = New System.Drawing.Size(185, 17)
        Me.lblStartnummer.TabIndex = 5
        Me.lblStartnummer.Text = "Startnummer:"
        Me.lblStartnummer.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(185, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Turnier / Startkl. / Runde:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Grid1
        '
        Me.Grid1.AllowUserToAddRows = False
        Me.Grid1.AllowUserToDeleteRows = False
        Me.Grid1.AllowUserToResizeColumns = False
        Me.Grid1.AllowUserToResizeRows = False
        Me.Grid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid1.Location = New System.Drawing.Point(19, 199)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.Size = New System.Drawing.Size(473, 210)
        Me.Grid1.TabIndex = 28
        '
        'txtTanzNr
        '
        Me.txtTanzNr.AcceptsReturn = True
        Me.txtTanzNr.BackColor = System.Drawing.SystemColors.Window
        Me.txtTanzNr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTanzNr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTanzNr.Location = New System.Drawing.Point(343, 64)
        Me.txtTanzNr.MaxLength = 0
        Me.txtTanzNr.Name = "txtTanzNr"
        Me.txtTanzNr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTanzNr.Size = New System.Drawing.Size(32, 20)
        Me.txtTanzNr.TabIndex = 29
        Me.txtTanzNr.Visible = False
        '
        'lblLastAccess
        '
        Me.lblLastAccess.AutoSize = True
        Me.lblLastAccess.Location = New System.Drawing.Point(458, 43)
        Me.lblLastAccess.Name = "lblLastAccess"
        Me.lblLastAccess.Size = New System.Drawing.Size(24, 13)
        Me.lblLastAccess.TabIndex = 30
        Me.lblLastAccess.Text = "n/a"
        '
        'frmWertungTanz
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(504, 432)
        Me.Controls.Add(Me.lblLastAccess)
        Me.Controls.Add(Me.txtTanzNr)
        Me.Controls.Add(Me.Grid1)
        Me.Controls.Add(Me.chkRundeneinteilung)
        Me.Controls.Add(Me.chkEinsWeiter)
        Me.Controls.Add(Me.chkEinstellig)
        Me.Controls.Add(Me.stbMeldung)
        Me.Controls.Add(Me.Text1)
        Me.Controls.Add(Me.txtAnzPaare)
        Me.Controls.Add(Me.cmdWertungenAddieren)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdPrev)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.txtTanz)
        Me.Controls.Add(Me.cmdMaskeLoeschen)
        Me.Controls.Add(Me.cmdSpeichern)
        Me.Controls.Add(Me.txtStartnummer)
        Me.Controls.Add(Me.txtRunde)
        Me.Controls.Add(Me.txtStartklasse)
        Me.Controls.Add(Me.txtTurnier)
        Me.Controls.Add(Me.lblAnzPaare)
        Me.Controls.Add(Me.lblMeldung01)
        Me.Controls.Add(Me.lblTanz)
        Me.Controls.Add(Me.lblStartnummer)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(73, 34)
        Me.Name = "frmWertungTanz"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Einzelwertungen pro Tanz"
        CType(Me.stbMeldung, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Grid1 As System.Windows.Forms.DataGridView
    Public WithEvents txtTanzNr As System.Windows.Forms.TextBox
    Friend WithEvents lblLastAccess As System.Windows.Forms.Label
#End Region 

End Class
