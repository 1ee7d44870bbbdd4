<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmTurnierkalender
#Region "Windows Form Designer generated code"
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
	Public WithEvents txtNr As System.Windows.Forms.TextBox
	Public WithEvents cboTurnierveranstalter As System.Windows.Forms.ComboBox
	Public WithEvents txtPLZ As System.Windows.Forms.TextBox
	Public WithEvents cboTurnierort As System.Windows.Forms.ComboBox
	Public WithEvents txtKlassen As System.Windows.Forms.TextBox
	Public WithEvents cmdLast As System.Windows.Forms.Button
	Public WithEvents cmdFirst As System.Windows.Forms.Button
	Public WithEvents cmdBrowse As System.Windows.Forms.Button
	Public WithEvents txtDatum As System.Windows.Forms.TextBox
	Public WithEvents cmdPrev As System.Windows.Forms.Button
	Public WithEvents cmdNext As System.Windows.Forms.Button
	Public WithEvents cmdNeu As System.Windows.Forms.Button
	Public WithEvents cmdListeDrucken As System.Windows.Forms.Button
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Public WithEvents cmdLoeschen As System.Windows.Forms.Button
	Public WithEvents cmdSpeichern As System.Windows.Forms.Button
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmTurnierkalender))
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.txtNr = New System.Windows.Forms.TextBox
		Me.cboTurnierveranstalter = New System.Windows.Forms.ComboBox
		Me.txtPLZ = New System.Windows.Forms.TextBox
		Me.cboTurnierort = New System.Windows.Forms.ComboBox
		Me.txtKlassen = New System.Windows.Forms.TextBox
		Me.cmdLast = New System.Windows.Forms.Button
		Me.cmdFirst = New System.Windows.Forms.Button
		Me.cmdBrowse = New System.Windows.Forms.Button
		Me.txtDatum = New System.Windows.Forms.TextBox
		Me.cmdPrev = New System.Windows.Forms.Button
		Me.cmdNext = New System.Windows.Forms.Button
		Me.cmdNeu = New System.Windows.Forms.Button
		Me.cmdListeDrucken = New System.Windows.Forms.Button
		Me.cmdAbbrechen = New System.Windows.Forms.Button
		Me.cmdLoeschen = New System.Windows.Forms.Button
		Me.cmdSpeichern = New System.Windows.Forms.Button
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Turnierkalender"
		Me.ClientSize = New System.Drawing.Size(392, 296)
		Me.Location = New System.Drawing.Point(108, 138)
		Me.Font = New System.Drawing.Font("Times New Roman", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
		Me.Name = "frmTurnierkalender"
		Me.txtNr.AutoSize = False
		Me.txtNr.Enabled = False
		Me.txtNr.Size = New System.Drawing.Size(65, 18)
		Me.txtNr.Location = New System.Drawing.Point(256, 0)
		Me.txtNr.TabIndex = 20
		Me.txtNr.AcceptsReturn = True
		Me.txtNr.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtNr.BackColor = System.Drawing.SystemColors.Window
		Me.txtNr.CausesValidation = True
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
		Me.cboTurnierveranstalter.Size = New System.Drawing.Size(233, 20)
		Me.cboTurnierveranstalter.Location = New System.Drawing.Point(152, 72)
		Me.cboTurnierveranstalter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboTurnierveranstalter.TabIndex = 7
		Me.cboTurnierveranstalter.BackColor = System.Drawing.SystemColors.Window
		Me.cboTurnierveranstalter.CausesValidation = True
		Me.cboTurnierveranstalter.Enabled = True
		Me.cboTurnierveranstalter.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboTurnierveranstalter.IntegralHeight = True
		Me.cboTurnierveranstalter.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboTurnierveranstalter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboTurnierveranstalter.Sorted = False
		Me.cboTurnierveranstalter.TabStop = True
		Me.cboTurnierveranstalter.Visible = True
		Me.cboTurnierveranstalter.Name = "cboTurnierveranstalter"
		Me.txtPLZ.AutoSize = False
		Me.txtPLZ.Size = New System.Drawing.Size(73, 18)
		Me.txtPLZ.Location = New System.Drawing.Point(152, 0)
		Me.txtPLZ.TabIndex = 1
		Me.txtPLZ.AcceptsReturn = True
		Me.txtPLZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtPLZ.BackColor = System.Drawing.SystemColors.Window
		Me.txtPLZ.CausesValidation = True
		Me.txtPLZ.Enabled = True
		Me.txtPLZ.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPLZ.HideSelection = True
		Me.txtPLZ.ReadOnly = False
		Me.txtPLZ.Maxlength = 0
		Me.txtPLZ.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPLZ.MultiLine = False
		Me.txtPLZ.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPLZ.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtPLZ.TabStop = True
		Me.txtPLZ.Visible = True
		Me.txtPLZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtPLZ.Name = "txtPLZ"
		Me.cboTurnierort.Size = New System.Drawing.Size(233, 20)
		Me.cboTurnierort.Location = New System.Drawing.Point(152, 24)
		Me.cboTurnierort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboTurnierort.TabIndex = 3
		Me.cboTurnierort.BackColor = System.Drawing.SystemColors.Window
		Me.cboTurnierort.CausesValidation = True
		Me.cboTurnierort.Enabled = True
		Me.cboTurnierort.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboTurnierort.IntegralHeight = True
		Me.cboTurnierort.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboTurnierort.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboTurnierort.Sorted = False
		Me.cboTurnierort.TabStop = True
		Me.cboTurnierort.Visible = True
		Me.cboTurnierort.Name = "cboTurnierort"
		Me.txtKlassen.AutoSize = False
		Me.txtKlassen.Size = New System.Drawing.Size(233, 65)
		Me.txtKlassen.Location = New System.Drawing.Point(152, 96)
		Me.txtKlassen.MultiLine = True
		Me.txtKlassen.TabIndex = 9
		Me.txtKlassen.AcceptsReturn = True
		Me.txtKlassen.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtKlassen.BackColor = System.Drawing.SystemColors.Window
		Me.txtKlassen.CausesValidation = True
		Me.txtKlassen.Enabled = True
		Me.txtKlassen.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtKlassen.HideSelection = True
		Me.txtKlassen.ReadOnly = False
		Me.txtKlassen.Maxlength = 0
		Me.txtKlassen.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtKlassen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtKlassen.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtKlassen.TabStop = True
		Me.txtKlassen.Visible = True
		Me.txtKlassen.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtKlassen.Name = "txtKlassen"
		Me.cmdLast.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdLast.Text = ">&>"
		Me.cmdLast.Size = New System.Drawing.Size(25, 25)
		Me.cmdLast.Location = New System.Drawing.Point(344, 240)
		Me.cmdLast.TabIndex = 19
		Me.cmdLast.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLast.CausesValidation = True
		Me.cmdLast.Enabled = True
		Me.cmdLast.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLast.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLast.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLast.TabStop = True
		Me.cmdLast.Name = "cmdLast"
		Me.cmdFirst.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdFirst.Text = "&<<"
		Me.cmdFirst.Size = New System.Drawing.Size(25, 25)
		Me.cmdFirst.Location = New System.Drawing.Point(136, 240)
		Me.cmdFirst.TabIndex = 18
		Me.cmdFirst.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFirst.CausesValidation = True
		Me.cmdFirst.Enabled = True
		Me.cmdFirst.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFirst.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFirst.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFirst.TabStop = True
		Me.cmdFirst.Name = "cmdFirst"
		Me.cmdBrowse.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdBrowse.Text = "&Browse"
		Me.cmdBrowse.Size = New System.Drawing.Size(113, 25)
		Me.cmdBrowse.Location = New System.Drawing.Point(256, 208)
		Me.cmdBrowse.TabIndex = 15
		Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBrowse.CausesValidation = True
		Me.cmdBrowse.Enabled = True
		Me.cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdBrowse.TabStop = True
		Me.cmdBrowse.Name = "cmdBrowse"
		Me.txtDatum.AutoSize = False
		Me.txtDatum.Size = New System.Drawing.Size(161, 20)
		Me.txtDatum.Location = New System.Drawing.Point(152, 48)
		Me.txtDatum.TabIndex = 5
		Me.txtDatum.AcceptsReturn = True
		Me.txtDatum.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtDatum.BackColor = System.Drawing.SystemColors.Window
		Me.txtDatum.CausesValidation = True
		Me.txtDatum.Enabled = True
		Me.txtDatum.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDatum.HideSelection = True
		Me.txtDatum.ReadOnly = False
		Me.txtDatum.Maxlength = 0
		Me.txtDatum.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDatum.MultiLine = False
		Me.txtDatum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDatum.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtDatum.TabStop = True
		Me.txtDatum.Visible = True
		Me.txtDatum.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtDatum.Name = "txtDatum"
		Me.cmdPrev.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdPrev.Text = "&vorheriger Satz"
		Me.cmdPrev.Size = New System.Drawing.Size(89, 25)
		Me.cmdPrev.Location = New System.Drawing.Point(160, 240)
		Me.cmdPrev.TabIndex = 16
		Me.cmdPrev.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPrev.CausesValidation = True
		Me.cmdPrev.Enabled = True
		Me.cmdPrev.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPrev.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPrev.TabStop = True
		Me.cmdPrev.Name = "cmdPrev"
		Me.cmdNext.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdNext.Text = "&folgender Satz"
		Me.cmdNext.Size = New System.Drawing.Size(89, 25)
		Me.cmdNext.Location = New System.Drawing.Point(256, 240)
		Me.cmdNext.TabIndex = 17
		Me.cmdNext.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNext.CausesValidation = True
		Me.cmdNext.Enabled = True
		Me.cmdNext.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNext.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNext.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNext.TabStop = True
		Me.cmdNext.Name = "cmdNext"
		Me.cmdNeu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdNeu.Text = "&Neuer Satz"
		Me.cmdNeu.Size = New System.Drawing.Size(113, 25)
		Me.cmdNeu.Location = New System.Drawing.Point(16, 208)
		Me.cmdNeu.TabIndex = 13
		Me.cmdNeu.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNeu.CausesValidation = True
		Me.cmdNeu.Enabled = True
		Me.cmdNeu.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNeu.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNeu.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNeu.TabStop = True
		Me.cmdNeu.Name = "cmdNeu"
		Me.cmdListeDrucken.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdListeDrucken.Text = "Liste &drucken"
		Me.cmdListeDrucken.Size = New System.Drawing.Size(113, 25)
		Me.cmdListeDrucken.Location = New System.Drawing.Point(136, 208)
		Me.cmdListeDrucken.TabIndex = 14
		Me.cmdListeDrucken.BackColor = System.Drawing.SystemColors.Control
		Me.cmdListeDrucken.CausesValidation = True
		Me.cmdListeDrucken.Enabled = True
		Me.cmdListeDrucken.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdListeDrucken.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdListeDrucken.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdListeDrucken.TabStop = True
		Me.cmdListeDrucken.Name = "cmdListeDrucken"
		Me.cmdAbbrechen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdAbbrechen.Text = "&Abbrechen"
		Me.cmdAbbrechen.Size = New System.Drawing.Size(113, 25)
		Me.cmdAbbrechen.Location = New System.Drawing.Point(256, 176)
		Me.cmdAbbrechen.TabIndex = 12
		Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAbbrechen.CausesValidation = True
		Me.cmdAbbrechen.Enabled = True
		Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAbbrechen.TabStop = True
		Me.cmdAbbrechen.Name = "cmdAbbrechen"
		Me.cmdLoeschen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdLoeschen.Text = "&Löschen"
		Me.cmdLoeschen.Size = New System.Drawing.Size(113, 25)
		Me.cmdLoeschen.Location = New System.Drawing.Point(136, 176)
		Me.cmdLoeschen.TabIndex = 11
		Me.cmdLoeschen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLoeschen.CausesValidation = True
		Me.cmdLoeschen.Enabled = True
		Me.cmdLoeschen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLoeschen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLoeschen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLoeschen.TabStop = True
		Me.cmdLoeschen.Name = "cmdLoeschen"
		Me.cmdSpeichern.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdSpeichern.Text = "&Speichern"
		Me.AcceptButton = Me.cmdSpeichern
		Me.cmdSpeichern.Size = New System.Drawing.Size(113, 25)
		Me.cmdSpeichern.Location = New System.Drawing.Point(16, 176)
		Me.cmdSpeichern.TabIndex = 10
		Me.cmdSpeichern.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSpeichern.CausesValidation = True
		Me.cmdSpeichern.Enabled = True
		Me.cmdSpeichern.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSpeichern.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSpeichern.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSpeichern.TabStop = True
		Me.cmdSpeichern.Name = "cmdSpeichern"
		Me.Label5.Text = "Turnierklassen:"
		Me.Label5.Size = New System.Drawing.Size(81, 25)
		Me.Label5.Location = New System.Drawing.Point(16, 96)
		Me.Label5.TabIndex = 8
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
		Me.Label4.Text = "Turnierveranstalter:"
		Me.Label4.Size = New System.Drawing.Size(105, 17)
		Me.Label4.Location = New System.Drawing.Point(16, 72)
		Me.Label4.TabIndex = 6
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopLeft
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
		Me.Label3.Text = "Turnierort:"
		Me.Label3.Size = New System.Drawing.Size(73, 17)
		Me.Label3.Location = New System.Drawing.Point(16, 24)
		Me.Label3.TabIndex = 2
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopLeft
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
		Me.Label2.Text = "PLZ:"
		Me.Label2.Size = New System.Drawing.Size(49, 17)
		Me.Label2.Location = New System.Drawing.Point(16, 0)
		Me.Label2.TabIndex = 0
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopLeft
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
		Me.Label1.Text = "Datum"
		Me.Label1.Size = New System.Drawing.Size(65, 17)
		Me.Label1.Location = New System.Drawing.Point(16, 48)
		Me.Label1.TabIndex = 4
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopLeft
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
		Me.Controls.Add(txtNr)
		Me.Controls.Add(cboTurnierveranstalter)
		Me.Controls.Add(txtPLZ)
		Me.Controls.Add(cboTurnierort)
		Me.Controls.Add(txtKlassen)
		Me.Controls.Add(cmdLast)
		Me.Controls.Add(cmdFirst)
		Me.Controls.Add(cmdBrowse)
		Me.Controls.Add(txtDatum)
		Me.Controls.Add(cmdPrev)
		Me.Controls.Add(cmdNext)
		Me.Controls.Add(cmdNeu)
		Me.Controls.Add(cmdListeDrucken)
		Me.Controls.Add(cmdAbbrechen)
		Me.Controls.Add(cmdLoeschen)
		Me.Controls.Add(cmdSpeichern)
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
