<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmTurnierPreiseBasis
  Inherits System.Windows.Forms.Form

  <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
    If Disposing Then
      If Not components Is Nothing Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(Disposing)
  End Sub

  Private components As System.ComponentModel.IContainer
  Public ToolTip1 As System.Windows.Forms.ToolTip
  Public WithEvents txtPlatz As System.Windows.Forms.TextBox
	Public WithEvents txtNr As System.Windows.Forms.TextBox
  Public WithEvents cboType As System.Windows.Forms.ComboBox
	Public WithEvents txtText As System.Windows.Forms.TextBox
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
  Public WithEvents Label3 As System.Windows.Forms.Label
  Public WithEvents Label1 As System.Windows.Forms.Label
  Public WithEvents Label2 As System.Windows.Forms.Label
  Public WithEvents lblMeldungen01 As System.Windows.Forms.Label

	'''<summary>
	'''Required method for Designer support - do not modify
	'''the contents of this method with the code editor.
	'''</summary>
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmTurnierPreiseBasis))
    Me.components = New System.ComponentModel.Container
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
    Me.txtPlatz = New System.Windows.Forms.TextBox
    Me.txtNr = New System.Windows.Forms.TextBox
    Me.cboType = New System.Windows.Forms.ComboBox
    Me.txtText = New System.Windows.Forms.TextBox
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
    Me.Label3 = New System.Windows.Forms.Label
    Me.Label1 = New System.Windows.Forms.Label
    Me.Label2 = New System.Windows.Forms.Label
    Me.lblMeldungen01 = New System.Windows.Forms.Label
    Me.SuspendLayout()
    '
    'ToolTip1
    '
    Me.ToolTip1.Active = True
    '
    'txtPlatz
    '
    Me.txtPlatz.AutoSize = False
    Me.txtPlatz.Size = New System.Drawing.Size(33, 18)
    Me.txtPlatz.Location = New System.Drawing.Point(56, 32)
    Me.txtPlatz.TabIndex = 1
    Me.txtPlatz.AcceptsReturn = True
    Me.txtPlatz.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
    Me.txtPlatz.BackColor = System.Drawing.SystemColors.Window
    Me.txtPlatz.CausesValidation = True
    Me.txtPlatz.Enabled = True
    Me.txtPlatz.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtPlatz.HideSelection = True
    Me.txtPlatz.ReadOnly = False
    Me.txtPlatz.Maxlength = 0
    Me.txtPlatz.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtPlatz.MultiLine = False
    Me.txtPlatz.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtPlatz.ScrollBars = System.Windows.Forms.ScrollBars.None
    Me.txtPlatz.TabStop = True
    Me.txtPlatz.Visible = True
    Me.txtPlatz.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.txtPlatz.Name = "txtPlatz"
    '
    'txtNr
    '
    Me.txtNr.AutoSize = False
    Me.txtNr.Enabled = False
    Me.txtNr.Size = New System.Drawing.Size(34, 20)
    Me.txtNr.Location = New System.Drawing.Point(328, 32)
    Me.txtNr.Maxlength = 64
    Me.txtNr.TabIndex = 13
    Me.txtNr.AcceptsReturn = True
    Me.txtNr.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
    Me.txtNr.BackColor = System.Drawing.SystemColors.Window
    Me.txtNr.CausesValidation = True
    Me.txtNr.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtNr.HideSelection = True
    Me.txtNr.ReadOnly = False
    Me.txtNr.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtNr.MultiLine = False
    Me.txtNr.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtNr.ScrollBars = System.Windows.Forms.ScrollBars.None
    Me.txtNr.TabStop = True
    Me.txtNr.Visible = True
    Me.txtNr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.txtNr.Name = "txtNr"
    '
    'cboType
    '
    Me.cboType.Size = New System.Drawing.Size(306, 20)
    Me.cboType.Location = New System.Drawing.Point(56, 7)
    Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboType.TabIndex = 0
    Me.cboType.BackColor = System.Drawing.SystemColors.Window
    Me.cboType.CausesValidation = True
    Me.cboType.Enabled = True
    Me.cboType.ForeColor = System.Drawing.SystemColors.WindowText
    Me.cboType.IntegralHeight = True
    Me.cboType.Cursor = System.Windows.Forms.Cursors.Default
    Me.cboType.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cboType.Sorted = False
    Me.cboType.TabStop = True
    Me.cboType.Visible = True
    Me.cboType.Name = "cboType"
    '
    'txtText
    '
    Me.txtText.AutoSize = False
    Me.txtText.Size = New System.Drawing.Size(306, 20)
    Me.txtText.Location = New System.Drawing.Point(56, 56)
    Me.txtText.Maxlength = 64
    Me.txtText.TabIndex = 2
    Me.txtText.AcceptsReturn = True
    Me.txtText.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
    Me.txtText.BackColor = System.Drawing.SystemColors.Window
    Me.txtText.CausesValidation = True
    Me.txtText.Enabled = True
    Me.txtText.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtText.HideSelection = True
    Me.txtText.ReadOnly = False
    Me.txtText.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtText.MultiLine = False
    Me.txtText.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtText.ScrollBars = System.Windows.Forms.ScrollBars.None
    Me.txtText.TabStop = True
    Me.txtText.Visible = True
    Me.txtText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.txtText.Name = "txtText"
    '
    'cmdLast
    '
    Me.cmdLast.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.cmdLast.Text = ">&>"
    Me.cmdLast.Size = New System.Drawing.Size(25, 25)
    Me.cmdLast.Location = New System.Drawing.Point(339, 152)
    Me.cmdLast.TabIndex = 12
    Me.cmdLast.BackColor = System.Drawing.SystemColors.Control
    Me.cmdLast.CausesValidation = True
    Me.cmdLast.Enabled = True
    Me.cmdLast.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdLast.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdLast.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdLast.TabStop = True
    Me.cmdLast.Name = "cmdLast"
    '
    'cmdFirst
    '
    Me.cmdFirst.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.cmdFirst.Text = "&<<"
    Me.cmdFirst.Size = New System.Drawing.Size(25, 25)
    Me.cmdFirst.Location = New System.Drawing.Point(131, 152)
    Me.cmdFirst.TabIndex = 9
    Me.cmdFirst.BackColor = System.Drawing.SystemColors.Control
    Me.cmdFirst.CausesValidation = True
    Me.cmdFirst.Enabled = True
    Me.cmdFirst.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdFirst.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdFirst.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdFirst.TabStop = True
    Me.cmdFirst.Name = "cmdFirst"
    '
    'cmdPrev
    '
    Me.cmdPrev.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.cmdPrev.Text = "&vorheriger Satz"
    Me.cmdPrev.Size = New System.Drawing.Size(89, 25)
    Me.cmdPrev.Location = New System.Drawing.Point(155, 152)
    Me.cmdPrev.TabIndex = 10
    Me.cmdPrev.BackColor = System.Drawing.SystemColors.Control
    Me.cmdPrev.CausesValidation = True
    Me.cmdPrev.Enabled = True
    Me.cmdPrev.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdPrev.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdPrev.TabStop = True
    Me.cmdPrev.Name = "cmdPrev"
    '
    'cmdNext
    '
    Me.cmdNext.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.cmdNext.Text = "&folgender Satz"
    Me.cmdNext.Size = New System.Drawing.Size(89, 25)
    Me.cmdNext.Location = New System.Drawing.Point(248, 152)
    Me.cmdNext.TabIndex = 11
    Me.cmdNext.BackColor = System.Drawing.SystemColors.Control
    Me.cmdNext.CausesValidation = True
    Me.cmdNext.Enabled = True
    Me.cmdNext.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdNext.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdNext.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdNext.TabStop = True
    Me.cmdNext.Name = "cmdNext"
    '
    'cmdNeu
    '
    Me.cmdNeu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.cmdNeu.Text = "&Neuer Satz"
    Me.cmdNeu.Size = New System.Drawing.Size(113, 25)
    Me.cmdNeu.Location = New System.Drawing.Point(11, 120)
    Me.cmdNeu.TabIndex = 6
    Me.cmdNeu.BackColor = System.Drawing.SystemColors.Control
    Me.cmdNeu.CausesValidation = True
    Me.cmdNeu.Enabled = True
    Me.cmdNeu.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdNeu.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdNeu.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdNeu.TabStop = True
    Me.cmdNeu.Name = "cmdNeu"
    '
    'cmdListeDrucken
    '
    Me.cmdListeDrucken.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.cmdListeDrucken.Text = "Liste &drucken"
    Me.cmdListeDrucken.Size = New System.Drawing.Size(113, 25)
    Me.cmdListeDrucken.Location = New System.Drawing.Point(131, 120)
    Me.cmdListeDrucken.TabIndex = 7
    Me.cmdListeDrucken.BackColor = System.Drawing.SystemColors.Control
    Me.cmdListeDrucken.CausesValidation = True
    Me.cmdListeDrucken.Enabled = True
    Me.cmdListeDrucken.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdListeDrucken.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdListeDrucken.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdListeDrucken.TabStop = True
    Me.cmdListeDrucken.Name = "cmdListeDrucken"
    '
    'cmdAbbrechen
    '
    Me.cmdAbbrechen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.cmdAbbrechen.Text = "&Abbrechen"
    Me.cmdAbbrechen.Size = New System.Drawing.Size(113, 25)
    Me.cmdAbbrechen.Location = New System.Drawing.Point(251, 120)
    Me.cmdAbbrechen.TabIndex = 8
    Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
    Me.cmdAbbrechen.CausesValidation = True
    Me.cmdAbbrechen.Enabled = True
    Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdAbbrechen.TabStop = True
    Me.cmdAbbrechen.Name = "cmdAbbrechen"
    '
    'cmdBrowse
    '
    Me.cmdBrowse.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.cmdBrowse.Text = "&Browse"
    Me.cmdBrowse.Size = New System.Drawing.Size(113, 25)
    Me.cmdBrowse.Location = New System.Drawing.Point(251, 88)
    Me.cmdBrowse.TabIndex = 5
    Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
    Me.cmdBrowse.CausesValidation = True
    Me.cmdBrowse.Enabled = True
    Me.cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdBrowse.TabStop = True
    Me.cmdBrowse.Name = "cmdBrowse"
    '
    'cmdLoeschen
    '
    Me.cmdLoeschen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.cmdLoeschen.Text = "&Löschen"
    Me.cmdLoeschen.Size = New System.Drawing.Size(113, 25)
    Me.cmdLoeschen.Location = New System.Drawing.Point(131, 88)
    Me.cmdLoeschen.TabIndex = 4
    Me.cmdLoeschen.BackColor = System.Drawing.SystemColors.Control
    Me.cmdLoeschen.CausesValidation = True
    Me.cmdLoeschen.Enabled = True
    Me.cmdLoeschen.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdLoeschen.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdLoeschen.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdLoeschen.TabStop = True
    Me.cmdLoeschen.Name = "cmdLoeschen"
    '
    'cmdSpeichern
    '
    Me.cmdSpeichern.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.cmdSpeichern.Text = "&Speichern"
    Me.AcceptButton = Me.cmdSpeichern
    Me.cmdSpeichern.Size = New System.Drawing.Size(113, 25)
    Me.cmdSpeichern.Location = New System.Drawing.Point(11, 88)
    Me.cmdSpeichern.TabIndex = 3
    Me.cmdSpeichern.BackColor = System.Drawing.SystemColors.Control
    Me.cmdSpeichern.CausesValidation = True
    Me.cmdSpeichern.Enabled = True
    Me.cmdSpeichern.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdSpeichern.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdSpeichern.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdSpeichern.TabStop = True
    Me.cmdSpeichern.Name = "cmdSpeichern"
    '
    'Label3
    '
    Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
    Me.Label3.Text = "Platz:"
    Me.Label3.Size = New System.Drawing.Size(41, 17)
    Me.Label3.Location = New System.Drawing.Point(8, 32)
    Me.Label3.TabIndex = 17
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
    'Label1
    '
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
    Me.Label1.Text = "Type:"
    Me.Label1.Size = New System.Drawing.Size(43, 20)
    Me.Label1.Location = New System.Drawing.Point(8, 5)
    Me.Label1.TabIndex = 14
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
    'Label2
    '
    Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
    Me.Label2.Text = "Text:"
    Me.Label2.Size = New System.Drawing.Size(43, 20)
    Me.Label2.Location = New System.Drawing.Point(8, 53)
    Me.Label2.TabIndex = 15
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
    'lblMeldungen01
    '
    Me.lblMeldungen01.Size = New System.Drawing.Size(353, 25)
    Me.lblMeldungen01.Location = New System.Drawing.Point(8, 184)
    Me.lblMeldungen01.TabIndex = 16
    Me.lblMeldungen01.TextAlign = System.Drawing.ContentAlignment.TopLeft
    Me.lblMeldungen01.BackColor = System.Drawing.SystemColors.Control
    Me.lblMeldungen01.Enabled = True
    Me.lblMeldungen01.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblMeldungen01.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblMeldungen01.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblMeldungen01.UseMnemonic = True
    Me.lblMeldungen01.Visible = True
    Me.lblMeldungen01.AutoSize = False
    Me.lblMeldungen01.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.lblMeldungen01.Name = "lblMeldungen01"
    '
    'frmTurnierPreiseBasis
    '
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.Text = "Preise - Basisinformation"
    Me.ClientSize = New System.Drawing.Size(377, 211)
    Me.Location = New System.Drawing.Point(66, 149)
    Me.Font = New System.Drawing.Font("Arial", 7.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
    Me.Name = "frmTurnierPreiseBasis"
    Me.Controls.Add(txtPlatz)
    Me.Controls.Add(txtNr)
    Me.Controls.Add(cboType)
    Me.Controls.Add(txtText)
    Me.Controls.Add(cmdLast)
    Me.Controls.Add(cmdFirst)
    Me.Controls.Add(cmdPrev)
    Me.Controls.Add(cmdNext)
    Me.Controls.Add(cmdNeu)
    Me.Controls.Add(cmdListeDrucken)
    Me.Controls.Add(cmdAbbrechen)
    Me.Controls.Add(cmdBrowse)
    Me.Controls.Add(cmdLoeschen)
    Me.Controls.Add(cmdSpeichern)
    Me.Controls.Add(Label3)
    Me.Controls.Add(Label1)
    Me.Controls.Add(Label2)
    Me.Controls.Add(lblMeldungen01)
    Me.ResumeLayout(False)
    Me.PerformLayout()
  End Sub

End Class
