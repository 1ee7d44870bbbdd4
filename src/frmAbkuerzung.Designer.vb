<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAbkuerzung
#Region "Windows-Formularbita Generated Code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows-Formularbita.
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
	'Required by the Windows-Formularbita
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtTextEN As System.Windows.Forms.TextBox
	Public WithEvents txtTrigger As System.Windows.Forms.TextBox
	Public WithEvents cmdLast As System.Windows.Forms.Button
	Public WithEvents cmdFirst As System.Windows.Forms.Button
	Public WithEvents txtArt As System.Windows.Forms.TextBox
	Public WithEvents txtAbk As System.Windows.Forms.TextBox
	Public WithEvents cmdPrev As System.Windows.Forms.Button
	Public WithEvents cmdNext As System.Windows.Forms.Button
	Public WithEvents txtNr As System.Windows.Forms.TextBox
	Public WithEvents cmdNeu As System.Windows.Forms.Button
	Public WithEvents cmdListeDrucken As System.Windows.Forms.Button
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Public WithEvents cmdSuchen As System.Windows.Forms.Button
	Public WithEvents cmdLoeschen As System.Windows.Forms.Button
	Public WithEvents cmdSpeichern As System.Windows.Forms.Button
	Public WithEvents txtText As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents GRmeldung As System.Windows.Forms.Label
	Public WithEvents lblText As System.Windows.Forms.Label
	Public WithEvents lblAbkuerzung As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.txtTextEN = New System.Windows.Forms.TextBox
		Me.txtText = New System.Windows.Forms.TextBox
		Me.txtTrigger = New System.Windows.Forms.TextBox
		Me.cmdLast = New System.Windows.Forms.Button
		Me.cmdFirst = New System.Windows.Forms.Button
		Me.txtArt = New System.Windows.Forms.TextBox
		Me.txtAbk = New System.Windows.Forms.TextBox
		Me.cmdPrev = New System.Windows.Forms.Button
		Me.cmdNext = New System.Windows.Forms.Button
		Me.txtNr = New System.Windows.Forms.TextBox
		Me.cmdNeu = New System.Windows.Forms.Button
		Me.cmdListeDrucken = New System.Windows.Forms.Button
		Me.cmdAbbrechen = New System.Windows.Forms.Button
		Me.cmdSuchen = New System.Windows.Forms.Button
		Me.cmdLoeschen = New System.Windows.Forms.Button
		Me.cmdSpeichern = New System.Windows.Forms.Button
		Me.Label1 = New System.Windows.Forms.Label
		Me.GRmeldung = New System.Windows.Forms.Label
		Me.lblText = New System.Windows.Forms.Label
		Me.lblAbkuerzung = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.txtTextEN.AcceptsReturn = True
		Me.txtTextEN.BackColor = System.Drawing.SystemColors.Window
		Me.txtTextEN.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTextEN.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTextEN.Location = New System.Drawing.Point(104, 64)
		Me.txtTextEN.MaxLength = 0
		Me.txtTextEN.Name = "txtTextEN"
		Me.txtTextEN.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTextEN.Size = New System.Drawing.Size(257, 20)
		Me.txtTextEN.TabIndex = 3
		Me.ToolTip1.SetToolTip(Me.txtTextEN, "Langtext auf Englisch")
		Me.txtText.AcceptsReturn = True
		Me.txtText.BackColor = System.Drawing.SystemColors.Window
		Me.txtText.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtText.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtText.Location = New System.Drawing.Point(104, 40)
		Me.txtText.MaxLength = 0
		Me.txtText.Name = "txtText"
		Me.txtText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtText.Size = New System.Drawing.Size(257, 20)
		Me.txtText.TabIndex = 2
		Me.ToolTip1.SetToolTip(Me.txtText, "Langtext auf Deutsch")
		Me.txtTrigger.AcceptsReturn = True
		Me.txtTrigger.BackColor = System.Drawing.SystemColors.Window
		Me.txtTrigger.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtTrigger.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTrigger.Enabled = False
		Me.txtTrigger.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTrigger.Location = New System.Drawing.Point(288, 16)
		Me.txtTrigger.MaxLength = 0
		Me.txtTrigger.Name = "txtTrigger"
		Me.txtTrigger.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTrigger.Size = New System.Drawing.Size(33, 13)
		Me.txtTrigger.TabIndex = 18
		Me.cmdLast.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLast.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLast.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLast.Location = New System.Drawing.Point(336, 160)
		Me.cmdLast.Name = "cmdLast"
		Me.cmdLast.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLast.Size = New System.Drawing.Size(25, 25)
		Me.cmdLast.TabIndex = 13
		Me.cmdLast.Text = ">&>"
		Me.cmdLast.UseVisualStyleBackColor = False
		Me.cmdFirst.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFirst.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFirst.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFirst.Location = New System.Drawing.Point(128, 160)
		Me.cmdFirst.Name = "cmdFirst"
		Me.cmdFirst.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFirst.Size = New System.Drawing.Size(25, 25)
		Me.cmdFirst.TabIndex = 10
		Me.cmdFirst.Text = "&<<"
		Me.cmdFirst.UseVisualStyleBackColor = False
		Me.txtArt.AcceptsReturn = True
		Me.txtArt.BackColor = System.Drawing.SystemColors.Window
		Me.txtArt.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtArt.Enabled = False
		Me.txtArt.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArt.Location = New System.Drawing.Point(328, 16)
		Me.txtArt.MaxLength = 0
		Me.txtArt.Name = "txtArt"
		Me.txtArt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtArt.Size = New System.Drawing.Size(33, 20)
		Me.txtArt.TabIndex = 17
		Me.txtArt.Visible = False
		Me.txtAbk.AcceptsReturn = True
		Me.txtAbk.BackColor = System.Drawing.SystemColors.Window
		Me.txtAbk.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAbk.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAbk.Location = New System.Drawing.Point(104, 16)
		Me.txtAbk.MaxLength = 0
		Me.txtAbk.Name = "txtAbk"
		Me.txtAbk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAbk.Size = New System.Drawing.Size(65, 20)
		Me.txtAbk.TabIndex = 1
		Me.cmdPrev.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPrev.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPrev.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPrev.Location = New System.Drawing.Point(152, 160)
		Me.cmdPrev.Name = "cmdPrev"
		Me.cmdPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPrev.Size = New System.Drawing.Size(89, 25)
		Me.cmdPrev.TabIndex = 11
		Me.cmdPrev.Text = "&vorheriger Satz"
		Me.cmdPrev.UseVisualStyleBackColor = False
		Me.cmdNext.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNext.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNext.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNext.Location = New System.Drawing.Point(248, 160)
		Me.cmdNext.Name = "cmdNext"
		Me.cmdNext.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNext.Size = New System.Drawing.Size(89, 25)
		Me.cmdNext.TabIndex = 12
		Me.cmdNext.Text = "&Folgender Satz"
		Me.cmdNext.UseVisualStyleBackColor = False
		Me.txtNr.AcceptsReturn = True
		Me.txtNr.BackColor = System.Drawing.SystemColors.Window
		Me.txtNr.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNr.Enabled = False
		Me.txtNr.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNr.Location = New System.Drawing.Point(240, 16)
		Me.txtNr.MaxLength = 0
		Me.txtNr.Name = "txtNr"
		Me.txtNr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNr.Size = New System.Drawing.Size(41, 20)
		Me.txtNr.TabIndex = 16
		Me.txtNr.Visible = False
		Me.cmdNeu.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNeu.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNeu.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNeu.Location = New System.Drawing.Point(8, 128)
		Me.cmdNeu.Name = "cmdNeu"
		Me.cmdNeu.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNeu.Size = New System.Drawing.Size(113, 25)
		Me.cmdNeu.TabIndex = 7
		Me.cmdNeu.Text = "&Neuer Satz"
		Me.cmdNeu.UseVisualStyleBackColor = False
		Me.cmdListeDrucken.BackColor = System.Drawing.SystemColors.Control
		Me.cmdListeDrucken.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdListeDrucken.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdListeDrucken.Location = New System.Drawing.Point(128, 128)
		Me.cmdListeDrucken.Name = "cmdListeDrucken"
		Me.cmdListeDrucken.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdListeDrucken.Size = New System.Drawing.Size(113, 25)
		Me.cmdListeDrucken.TabIndex = 8
		Me.cmdListeDrucken.Text = "Liste &drucken"
		Me.cmdListeDrucken.UseVisualStyleBackColor = False
		Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAbbrechen.Location = New System.Drawing.Point(248, 128)
		Me.cmdAbbrechen.Name = "cmdAbbrechen"
		Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAbbrechen.Size = New System.Drawing.Size(113, 25)
		Me.cmdAbbrechen.TabIndex = 9
		Me.cmdAbbrechen.Text = "&Abbrechen"
		Me.cmdAbbrechen.UseVisualStyleBackColor = False
		Me.cmdSuchen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSuchen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSuchen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSuchen.Location = New System.Drawing.Point(248, 96)
		Me.cmdSuchen.Name = "cmdSuchen"
		Me.cmdSuchen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSuchen.Size = New System.Drawing.Size(113, 25)
		Me.cmdSuchen.TabIndex = 6
		Me.cmdSuchen.Text = "&Browse"
		Me.cmdSuchen.UseVisualStyleBackColor = False
		Me.cmdLoeschen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLoeschen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLoeschen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLoeschen.Location = New System.Drawing.Point(128, 96)
		Me.cmdLoeschen.Name = "cmdLoeschen"
		Me.cmdLoeschen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLoeschen.Size = New System.Drawing.Size(113, 25)
		Me.cmdLoeschen.TabIndex = 5
		Me.cmdLoeschen.Text = "&Löschen"
		Me.cmdLoeschen.UseVisualStyleBackColor = False
		Me.cmdSpeichern.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSpeichern.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSpeichern.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSpeichern.Location = New System.Drawing.Point(8, 96)
		Me.cmdSpeichern.Name = "cmdSpeichern"
		Me.cmdSpeichern.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSpeichern.Size = New System.Drawing.Size(113, 25)
		Me.cmdSpeichern.TabIndex = 4
		Me.cmdSpeichern.Text = "&Speichern"
		Me.cmdSpeichern.UseVisualStyleBackColor = False
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(16, 64)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(73, 17)
		Me.Label1.TabIndex = 19
		Me.Label1.Text = "Langtext (EN)"
		Me.GRmeldung.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.GRmeldung.Cursor = System.Windows.Forms.Cursors.Default
		Me.GRmeldung.ForeColor = System.Drawing.SystemColors.WindowText
		Me.GRmeldung.Location = New System.Drawing.Point(0, 192)
		Me.GRmeldung.Name = "GRmeldung"
		Me.GRmeldung.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GRmeldung.Size = New System.Drawing.Size(369, 17)
		Me.GRmeldung.TabIndex = 15
		Me.lblText.BackColor = System.Drawing.SystemColors.Control
		Me.lblText.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblText.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblText.Location = New System.Drawing.Point(16, 40)
		Me.lblText.Name = "lblText"
		Me.lblText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblText.Size = New System.Drawing.Size(73, 17)
		Me.lblText.TabIndex = 14
		Me.lblText.Text = "Langtext (DE)"
		Me.lblAbkuerzung.BackColor = System.Drawing.SystemColors.Control
		Me.lblAbkuerzung.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAbkuerzung.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAbkuerzung.Location = New System.Drawing.Point(16, 16)
		Me.lblAbkuerzung.Name = "lblAbkuerzung"
		Me.lblAbkuerzung.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAbkuerzung.Size = New System.Drawing.Size(81, 25)
		Me.lblAbkuerzung.TabIndex = 0
		Me.lblAbkuerzung.Text = "Abkürzung"
		Me.AcceptButton = Me.cmdSpeichern
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(369, 207)
		Me.Controls.Add(Me.txtTextEN)
		Me.Controls.Add(Me.txtTrigger)
		Me.Controls.Add(Me.cmdLast)
		Me.Controls.Add(Me.cmdFirst)
		Me.Controls.Add(Me.txtArt)
		Me.Controls.Add(Me.txtAbk)
		Me.Controls.Add(Me.cmdPrev)
		Me.Controls.Add(Me.cmdNext)
		Me.Controls.Add(Me.txtNr)
		Me.Controls.Add(Me.cmdNeu)
		Me.Controls.Add(Me.cmdListeDrucken)
		Me.Controls.Add(Me.cmdAbbrechen)
		Me.Controls.Add(Me.cmdSuchen)
		Me.Controls.Add(Me.cmdLoeschen)
		Me.Controls.Add(Me.cmdSpeichern)
		Me.Controls.Add(Me.txtText)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.GRmeldung)
		Me.Controls.Add(Me.lblText)
		Me.Controls.Add(Me.lblAbkuerzung)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(68, 149)
		Me.Name = "frmAbkuerzung"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "..."
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
