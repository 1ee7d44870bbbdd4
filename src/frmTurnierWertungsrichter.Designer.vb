<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTurnierWertungsrichter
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
	Public WithEvents cmdEinzelperson As System.Windows.Forms.Button
	Public WithEvents txtFlaeche As System.Windows.Forms.TextBox
	Public WithEvents txtBuchstabe As System.Windows.Forms.TextBox
	Public WithEvents txtNr As System.Windows.Forms.TextBox
	Public WithEvents txtWRNr As System.Windows.Forms.TextBox
	Public WithEvents cboName As System.Windows.Forms.ComboBox
	Public WithEvents cmdLast As System.Windows.Forms.Button
	Public WithEvents cmdFirst As System.Windows.Forms.Button
	Public WithEvents cmdPrev As System.Windows.Forms.Button
	Public WithEvents cmdNext As System.Windows.Forms.Button
	Public WithEvents cmdNeu As System.Windows.Forms.Button
	Public WithEvents cmdListeDrucken As System.Windows.Forms.Button
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Public WithEvents cmdBrowse As System.Windows.Forms.Button
	Public WithEvents cmdLoeschen As System.Windows.Forms.Button
	Public WithEvents cmdSpeichern As System.Windows.Forms.Button
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label0 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container()
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.Label4 = New System.Windows.Forms.Label
Me.cmdEinzelperson = New System.Windows.Forms.Button
Me.txtFlaeche = New System.Windows.Forms.TextBox
Me.txtBuchstabe = New System.Windows.Forms.TextBox
Me.txtNr = New System.Windows.Forms.TextBox
Me.txtWRNr = New System.Windows.Forms.TextBox
Me.cboName = New System.Windows.Forms.ComboBox
Me.cmdLast = New System.Windows.Forms.Button
Me.cmdFirst = New System.Windows.Forms.Button
Me.cmdPrev = New System.Windows.Forms.Button
Me.cmdNext = New System.Windows.Forms.Button
Me.cmdNeu = New System.Windows.Forms.Button
Me.cmdListeDrucken = New System.Windows.Forms.Button
Me.cmdAbbrechen = New System.Windows.Forms.Button
Me.cmdBrowse = New System.Windows.Forms.Button
Me.cmdLoeschen = New System.Windows.Forms.Button
Me.cmdSpeichern = New System.Windows.Forms.Button
Me.Label1 = New System.Windows.Forms.Label
Me.Label0 = New System.Windows.Forms.Label
Me.Label2 = New System.Windows.Forms.Label
Me.Label3 = New System.Windows.Forms.Label
Me.cboPDAHWKennungGenerisch = New System.Windows.Forms.ComboBox()
Me.cboPDAHWKennungSpezifisch = New System.Windows.Forms.ComboBox()
Me.Label5 = New System.Windows.Forms.Label()
Me.Label6 = New System.Windows.Forms.Label()
Me.Label7 = New System.Windows.Forms.Label()
Me.cboSprache = New System.Windows.Forms.ComboBox()
Me.stbMeldung = New System.Windows.Forms.StatusStrip()
Me.stbMeldung01 = New System.Windows.Forms.ToolStripStatusLabel()
Me.cboArt = New System.Windows.Forms.ComboBox()
Me.Label8 = New System.Windows.Forms.Label()
Me.stbMeldung.SuspendLayout()
Me.SuspendLayout()
'
'Label4
'
Me.Label4.BackColor = System.Drawing.SystemColors.Control
Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label4.Location = New System.Drawing.Point(9, 32)
Me.Label4.Name = "Label4"
Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label4.Size = New System.Drawing.Size(66, 19)
Me.Label4.TabIndex = 20
Me.Label4.Text = "WR-Panel:"
Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
Me.ToolTip1.SetToolTip(Me.Label4, "Auf welcher Fläche wertet dieser WR - Standard = 1")
'
'cmdEinzelperson
'
Me.cmdEinzelperson.BackColor = System.Drawing.SystemColors.Control
Me.cmdEinzelperson.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdEinzelperson.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdEinzelperson.Location = New System.Drawing.Point(279, 80)
Me.cmdEinzelperson.Name = "cmdEinzelperson"
Me.cmdEinzelperson.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdEinzelperson.Size = New System.Drawing.Size(97, 25)
Me.cmdEinzelperson.TabIndex = 4
Me.cmdEinzelperson.Text = "Einzelperson"
Me.cmdEinzelperson.UseVisualStyleBackColor = False
'
'txtFlaeche
'
Me.txtFlaeche.AcceptsReturn = True
Me.txtFlaeche.BackColor = System.Drawing.SystemColors.Window
Me.txtFlaeche.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtFlaeche.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtFlaeche.Location = New System.Drawing.Point(95, 32)
Me.txtFlaeche.MaxLength = 64
Me.txtFlaeche.Name = "txtFlaeche"
Me.txtFlaeche.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtFlaeche.Size = New System.Drawing.Size(34, 17)
Me.txtFlaeche.TabIndex = 1
'
'txtBuchstabe
'
Me.txtBuchstabe.AcceptsReturn = True
Me.txtBuchstabe.BackColor = System.Drawing.SystemColors.Window
Me.txtBuchstabe.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtBuchstabe.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtBuchstabe.Location = New System.Drawing.Point(239, 56)
Me.txtBuchstabe.MaxLength = 0
Me.txtBuchstabe.Name = "txtBuchstabe"
Me.txtBuchstabe.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtBuchstabe.Size = New System.Drawing.Size(25, 17)
Me.txtBuchstabe.TabIndex = 19
'
'txtNr
'
Me.txtNr.AcceptsReturn = True
Me.txtNr.BackColor = System.Drawing.SystemColors.Window
Me.txtNr.BorderStyle = System.Windows.Forms.BorderStyle.None
Me.txtNr.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtNr.Enabled = False
Me.txtNr.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtNr.Location = New System.Drawing.Point(95, 8)
Me.txtNr.MaxLength = 64
Me.txtNr.Name = "txtNr"
Me.txtNr.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtNr.Size = New System.Drawing.Size(34, 10)
Me.txtNr.TabIndex = 14
'
'txtWRNr
'
Me.txtWRNr.AcceptsReturn = True
Me.txtWRNr.BackColor = System.Drawing.SystemColors.Window
Me.txtWRNr.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtWRNr.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtWRNr.Location = New System.Drawing.Point(95, 56)
Me.txtWRNr.MaxLength = 64
Me.txtWRNr.Name = "txtWRNr"
Me.txtWRNr.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtWRNr.Size = New System.Drawing.Size(34, 17)
Me.txtWRNr.TabIndex = 2
'
'cboName
'
Me.cboName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
Me.cboName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
Me.cboName.BackColor = System.Drawing.SystemColors.Window
Me.cboName.Cursor = System.Windows.Forms.Cursors.Default
Me.cboName.ForeColor = System.Drawing.SystemColors.WindowText
Me.cboName.Location = New System.Drawing.Point(95, 80)
Me.cboName.Name = "cboName"
Me.cboName.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cboName.Size = New System.Drawing.Size(178, 18)
Me.cboName.Sorted = True
Me.cboName.TabIndex = 3
'
'cmdLast
'
Me.cmdLast.BackColor = System.Drawing.SystemColors.Control
Me.cmdLast.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdLast.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdLast.Location = New System.Drawing.Point(359, 271)
Me.cmdLast.Name = "cmdLast"
Me.cmdLast.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdLast.Size = New System.Drawing.Size(25, 25)
Me.cmdLast.TabIndex = 12
Me.cmdLast.Text = ">&>"
Me.cmdLast.UseVisualStyleBackColor = False
'
'cmdFirst
'
Me.cmdFirst.BackColor = System.Drawing.SystemColors.Control
Me.cmdFirst.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdFirst.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdFirst.Location = New System.Drawing.Point(151, 271)
Me.cmdFirst.Name = "cmdFirst"
Me.cmdFirst.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdFirst.Size = New System.Drawing.Size(25, 25)
Me.cmdFirst.TabIndex = 10
Me.cmdFirst.Text = "&<<"
Me.cmdFirst.UseVisualStyleBackColor = False
'
'cmdPrev
'
Me.cmdPrev.BackColor = System.Drawing.SystemColors.Control
Me.cmdPrev.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdPrev.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdPrev.Location = New System.Drawing.Point(175, 271)
Me.cmdPrev.Name = "cmdPrev"
Me.cmdPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdPrev.Size = New System.Drawing.Size(89, 25)
Me.cmdPrev.TabIndex = 11
Me.cmdPrev.Text = "&vorheriger Satz"
Me.cmdPrev.UseVisualStyleBackColor = False
'
'cmdNext
'
Me.cmdNext.BackColor = System.Drawing.SystemColors.Control
Me.cmdNext.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdNext.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdNext.Location = New System.Drawing.Point(271, 271)
Me.cmdNext.Name = "cmdNext"
Me.cmdNext.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdNext.Size = New System.Drawing.Size(89, 25)
Me.cmdNext.TabIndex = 13
Me.cmdNext.Text = "&folgender Satz"
Me.cmdNext.UseVisualStyleBackColor = False
'
'cmdNeu
'
Me.cmdNeu.BackColor = System.Drawing.SystemColors.Control
Me.cmdNeu.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdNeu.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdNeu.Location = New System.Drawing.Point(31, 239)
Me.cmdNeu.Name = "cmdNeu"
Me.cmdNeu.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdNeu.Size = New System.Drawing.Size(113, 25)
Me.cmdNeu.TabIndex = 7
Me.cmdNeu.Text = "&Neuer Satz"
Me.cmdNeu.UseVisualStyleBackColor = False
'
'cmdListeDrucken
'
Me.cmdListeDrucken.BackColor = System.Drawing.SystemColors.Control
Me.cmdListeDrucken.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdListeDrucken.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdListeDrucken.Location = New System.Drawing.Point(151, 239)
Me.cmdListeDrucken.Name = "cmdListeDrucken"
Me.cmdListeDrucken.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdListeDrucken.Size = New System.Drawing.Size(113, 25)
Me.cmdListeDrucken.TabIndex = 8
Me.cmdListeDrucken.Text = "Liste &drucken"
Me.cmdListeDrucken.UseVisualStyleBackColor = False
'
'cmdAbbrechen
'
Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdAbbrechen.Location = New System.Drawing.Point(271, 239)
Me.cmdAbbrechen.Name = "cmdAbbrechen"
Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdAbbrechen.Size = New System.Drawing.Size(113, 25)
Me.cmdAbbrechen.TabIndex = 9
Me.cmdAbbrechen.Text = "&Abbrechen"
Me.cmdAbbrechen.UseVisualStyleBackColor = False
'
'cmdBrowse
'
Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdBrowse.Location = New System.Drawing.Point(271, 207)
Me.cmdBrowse.Name = "cmdBrowse"
Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdBrowse.Size = New System.Drawing.Size(113, 25)
Me.cmdBrowse.TabIndex = 6
Me.cmdBrowse.Text = "&Browse"
Me.cmdBrowse.UseVisualStyleBackColor = False
'
'cmdLoeschen
'
Me.cmdLoeschen.BackColor = System.Drawing.SystemColors.Control
Me.cmdLoeschen.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdLoeschen.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdLoeschen.Location = New System.Drawing.Point(151, 207)
Me.cmdLoeschen.Name = "cmdLoeschen"
Me.cmdLoeschen.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdLoeschen.Size = New System.Drawing.Size(113, 25)
Me.cmdLoeschen.TabIndex = 5
Me.cmdLoeschen.Text = "&Löschen"
Me.cmdLoeschen.UseVisualStyleBackColor = False
'
'cmdSpeichern
'
Me.cmdSpeichern.BackColor = System.Drawing.SystemColors.Control
Me.cmdSpeichern.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdSpeichern.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdSpeichern.Location = New System.Drawing.Point(31, 207)
Me.cmdSpeichern.Name = "cmdSpeichern"
Me.cmdSpeichern.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdSpeichern.Size = New System.Drawing.Size(113, 25)
Me.cmdSpeichern.TabIndex = 4
Me.cmdSpeichern.Text = "&Speichern"
Me.cmdSpeichern.UseVisualStyleBackColor = False
'
'Label1
'
Me.Label1.BackColor = System.Drawing.SystemColors.Control
Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label1.Location = New System.Drawing.Point(135, 56)
Me.Label1.Name = "Label1"
Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label1.Size = New System.Drawing.Size(81, 17)
Me.Label1.TabIndex = 18
Me.Label1.Text = "Buchstabe:"
Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'Label0
'
Me.Label0.BackColor = System.Drawing.SystemColors.Control
Me.Label0.Cursor = System.Windows.Forms.Cursors.Default
Me.Label0.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label0.Location = New System.Drawing.Point(8, 8)
Me.Label0.Name = "Label0"
Me.Label0.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label0.Size = New System.Drawing.Size(67, 20)
Me.Label0.TabIndex = 0
Me.Label0.Text = "Nr:"
Me.Label0.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'Label2
'
Me.Label2.BackColor = System.Drawing.SystemColors.Control
Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label2.Location = New System.Drawing.Point(9, 56)
Me.Label2.Name = "Label2"
Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label2.Size = New System.Drawing.Size(66, 19)
Me.Label2.TabIndex = 15
Me.Label2.Text = "WR-Nr.:"
Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'Label3
'
Me.Label3.BackColor = System.Drawing.SystemColors.Control
Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label3.Location = New System.Drawing.Point(9, 80)
Me.Label3.Name = "Label3"
Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label3.Size = New System.Drawing.Size(66, 19)
Me.Label3.TabIndex = 16
Me.Label3.Text = "Name:"
Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'cboPDAHWKennungGenerisch
'
Me.cboPDAHWKennungGenerisch.FormattingEnabled = True
Me.cboPDAHWKennungGenerisch.Location = New System.Drawing.Point(95, 103)
Me.cboPDAHWKennungGenerisch.Name = "cboPDAHWKennungGenerisch"
Me.cboPDAHWKennungGenerisch.Size = New System.Drawing.Size(176, 18)
Me.cboPDAHWKennungGenerisch.Sorted = True
Me.cboPDAHWKennungGenerisch.TabIndex = 5
'
'cboPDAHWKennungSpezifisch
'
Me.cboPDAHWKennungSpezifisch.FormattingEnabled = True
Me.cboPDAHWKennungSpezifisch.Location = New System.Drawing.Point(98, 126)
Me.cboPDAHWKennungSpezifisch.Name = "cboPDAHWKennungSpezifisch"
Me.cboPDAHWKennungSpezifisch.Size = New System.Drawing.Size(174, 18)
Me.cboPDAHWKennungSpezifisch.Sorted = True
Me.cboPDAHWKennungSpezifisch.TabIndex = 6
'
'Label5
'
Me.Label5.AutoSize = True
Me.Label5.Location = New System.Drawing.Point(13, 101)
Me.Label5.Name = "Label5"
Me.Label5.Size = New System.Drawing.Size(62, 10)
Me.Label5.TabIndex = 24
Me.Label5.Text = "PDA generisch:"
Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'Label6
'
Me.Label6.AutoSize = True
Me.Label6.Location = New System.Drawing.Point(12, 129)
Me.Label6.Name = "Label6"
Me.Label6.Size = New System.Drawing.Size(63, 10)
Me.Label6.TabIndex = 25
Me.Label6.Text = "PDA spezifisch:"
Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'Label7
'
Me.Label7.AutoSize = True
Me.Label7.Location = New System.Drawing.Point(37, 153)
Me.Label7.Name = "Label7"
Me.Label7.Size = New System.Drawing.Size(38, 10)
Me.Label7.TabIndex = 27
Me.Label7.Text = "Sprache:"
Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'cboSprache
'
Me.cboSprache.FormattingEnabled = True
Me.cboSprache.Location = New System.Drawing.Point(95, 150)
Me.cboSprache.Name = "cboSprache"
Me.cboSprache.Size = New System.Drawing.Size(174, 18)
Me.cboSprache.Sorted = True
Me.cboSprache.TabIndex = 7
'
'stbMeldung
'
Me.stbMeldung.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stbMeldung01})
Me.stbMeldung.Location = New System.Drawing.Point(0, 328)
Me.stbMeldung.Name = "stbMeldung"
Me.stbMeldung.Size = New System.Drawing.Size(433, 22)
Me.stbMeldung.TabIndex = 28
Me.stbMeldung.Text = "StatusStrip1"
'
'stbMeldung01
'
Me.stbMeldung01.Name = "stbMeldung01"
Me.stbMeldung01.Size = New System.Drawing.Size(19, 17)
Me.stbMeldung01.Text = "..."
'
'cboArt
'
Me.cboArt.FormattingEnabled = True
Me.cboArt.Items.AddRange(New Object() {"CM", "WR"})
Me.cboArt.Location = New System.Drawing.Point(95, 174)
Me.cboArt.Name = "cboArt"
Me.cboArt.Size = New System.Drawing.Size(174, 18)
Me.cboArt.Sorted = True
Me.cboArt.TabIndex = 29
'
'Label8
'
Me.Label8.AutoSize = True
Me.Label8.Location = New System.Drawing.Point(23, 177)
Me.Label8.Name = "Label8"
Me.Label8.Size = New System.Drawing.Size(52, 10)
Me.Label8.TabIndex = 30
Me.Label8.Text = "Funkt.-Type:"
Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'frmTurnierWertungsrichter
'
Me.AcceptButton = Me.cmdSpeichern
Me.AutoScaleDimensions = New System.Drawing.SizeF(5.0!, 10.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.SystemColors.Control
Me.ClientSize = New System.Drawing.Size(433, 350)
Me.Controls.Add(Me.Label8)
Me.Controls.Add(Me.cboArt)
Me.Controls.Add(Me.stbMeldung)
Me.Controls.Add(Me.Label7)
Me.Controls.Add(Me.cboSprache)
Me.Controls.Add(Me.Label6)
Me.Controls.Add(Me.Label5)
Me.Controls.Add(Me.cboPDAHWKennungSpezifisch)
Me.Controls.Add(Me.cboPDAHWKennungGenerisch)
Me.Controls.Add(Me.cmdEinzelperson)
Me.Controls.Add(Me.txtFlaeche)
Me.Controls.Add(Me.txtBuchstabe)
Me.Controls.Add(Me.txtNr)
Me.Controls.Add(Me.txtWRNr)
Me.Controls.Add(Me.cboName)
Me.Controls.Add(Me.cmdLast)
Me.Controls.Add(Me.cmdFirst)
Me.Controls.Add(Me.cmdPrev)
Me.Controls.Add(Me.cmdNext)
Me.Controls.Add(Me.cmdNeu)
Me.Controls.Add(Me.cmdListeDrucken)
Me.Controls.Add(Me.cmdAbbrechen)
Me.Controls.Add(Me.cmdBrowse)
Me.Controls.Add(Me.cmdLoeschen)
Me.Controls.Add(Me.cmdSpeichern)
Me.Controls.Add(Me.Label4)
Me.Controls.Add(Me.Label1)
Me.Controls.Add(Me.Label0)
Me.Controls.Add(Me.Label2)
Me.Controls.Add(Me.Label3)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.ForeColor = System.Drawing.SystemColors.WindowText
Me.Location = New System.Drawing.Point(66, 149)
Me.Name = "frmTurnierWertungsrichter"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.ShowInTaskbar = False
Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
Me.Text = "Wertungsrichter"
Me.stbMeldung.ResumeLayout(False)
Me.stbMeldung.PerformLayout()
Me.ResumeLayout(False)
Me.PerformLayout()

End Sub
	Friend WithEvents cboPDAHWKennungGenerisch As System.Windows.Forms.ComboBox
	Friend WithEvents cboPDAHWKennungSpezifisch As System.Windows.Forms.ComboBox
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents cboSprache As System.Windows.Forms.ComboBox
    Friend WithEvents stbMeldung As System.Windows.Forms.StatusStrip
    Friend WithEvents stbMeldung01 As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents cboArt As System.Windows.Forms.ComboBox
	Friend WithEvents Label8 As System.Windows.Forms.Label
#End Region 
End Class
