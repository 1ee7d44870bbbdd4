Option Strict Off
Option Explicit On


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmAufstiegspunkte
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
	Public WithEvents cboAlter As System.Windows.Forms.ComboBox
	Public WithEvents cboKlasse As System.Windows.Forms.ComboBox
	Public WithEvents cboDisziplin As System.Windows.Forms.ComboBox
	Public WithEvents txtPunkte As System.Windows.Forms.TextBox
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
	Public WithEvents Label0 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents lblMeldungen01 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAufstiegspunkte))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cboAlter = New System.Windows.Forms.ComboBox
		Me.cboKlasse = New System.Windows.Forms.ComboBox
		Me.cboDisziplin = New System.Windows.Forms.ComboBox
		Me.txtPunkte = New System.Windows.Forms.TextBox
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
		Me.Label0 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.lblMeldungen01 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Aufstiegspunkte"
		Me.ClientSize = New System.Drawing.Size(377, 245)
		Me.Location = New System.Drawing.Point(60, 86)
		Me.Font = New System.Drawing.Font("Arial", 6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
		Me.Name = "frmAufstiegspunkte"
		Me.cboAlter.Size = New System.Drawing.Size(233, 21)
		Me.cboAlter.Location = New System.Drawing.Point(80, 7)
		Me.cboAlter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboAlter.TabIndex = 0
		Me.cboAlter.BackColor = System.Drawing.SystemColors.Window
		Me.cboAlter.CausesValidation = True
		Me.cboAlter.Enabled = True
		Me.cboAlter.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboAlter.IntegralHeight = True
		Me.cboAlter.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboAlter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboAlter.Sorted = False
		Me.cboAlter.TabStop = True
		Me.cboAlter.Visible = True
		Me.cboAlter.Name = "cboAlter"
		Me.cboKlasse.Size = New System.Drawing.Size(233, 21)
		Me.cboKlasse.Location = New System.Drawing.Point(80, 31)
		Me.cboKlasse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboKlasse.TabIndex = 1
		Me.cboKlasse.BackColor = System.Drawing.SystemColors.Window
		Me.cboKlasse.CausesValidation = True
		Me.cboKlasse.Enabled = True
		Me.cboKlasse.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboKlasse.IntegralHeight = True
		Me.cboKlasse.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboKlasse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboKlasse.Sorted = False
		Me.cboKlasse.TabStop = True
		Me.cboKlasse.Visible = True
		Me.cboKlasse.Name = "cboKlasse"
		Me.cboDisziplin.Size = New System.Drawing.Size(233, 21)
		Me.cboDisziplin.Location = New System.Drawing.Point(80, 56)
		Me.cboDisziplin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboDisziplin.TabIndex = 12
		Me.cboDisziplin.BackColor = System.Drawing.SystemColors.Window
		Me.cboDisziplin.CausesValidation = True
		Me.cboDisziplin.Enabled = True
		Me.cboDisziplin.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDisziplin.IntegralHeight = True
		Me.cboDisziplin.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDisziplin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboDisziplin.Sorted = False
		Me.cboDisziplin.TabStop = True
		Me.cboDisziplin.Visible = True
		Me.cboDisziplin.Name = "cboDisziplin"
		Me.txtPunkte.AutoSize = False
		Me.txtPunkte.Size = New System.Drawing.Size(49, 19)
		Me.txtPunkte.Location = New System.Drawing.Point(80, 79)
		Me.txtPunkte.MaxLength = 64
		Me.txtPunkte.TabIndex = 3
		Me.txtPunkte.AcceptsReturn = True
		Me.txtPunkte.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtPunkte.BackColor = System.Drawing.SystemColors.Window
		Me.txtPunkte.CausesValidation = True
		Me.txtPunkte.Enabled = True
		Me.txtPunkte.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPunkte.HideSelection = True
		Me.txtPunkte.ReadOnly = False
		Me.txtPunkte.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPunkte.MultiLine = False
		Me.txtPunkte.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPunkte.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtPunkte.TabStop = True
		Me.txtPunkte.Visible = True
		Me.txtPunkte.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtPunkte.Name = "txtPunkte"
		Me.cmdLast.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdLast.Text = ">&>"
		Me.cmdLast.Size = New System.Drawing.Size(25, 25)
		Me.cmdLast.Location = New System.Drawing.Point(338, 184)
		Me.cmdLast.TabIndex = 13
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
		Me.cmdFirst.Location = New System.Drawing.Point(130, 184)
		Me.cmdFirst.TabIndex = 9
		Me.cmdFirst.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFirst.CausesValidation = True
		Me.cmdFirst.Enabled = True
		Me.cmdFirst.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFirst.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFirst.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFirst.TabStop = True
		Me.cmdFirst.Name = "cmdFirst"
		Me.cmdPrev.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdPrev.Text = "&vorheriger Satz"
		Me.cmdPrev.Size = New System.Drawing.Size(89, 25)
		Me.cmdPrev.Location = New System.Drawing.Point(154, 184)
		Me.cmdPrev.TabIndex = 11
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
		Me.cmdNext.Location = New System.Drawing.Point(250, 184)
		Me.cmdNext.TabIndex = 10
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
		Me.cmdNeu.Location = New System.Drawing.Point(10, 152)
		Me.cmdNeu.TabIndex = 14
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
		Me.cmdListeDrucken.Location = New System.Drawing.Point(130, 152)
		Me.cmdListeDrucken.TabIndex = 5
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
		Me.cmdAbbrechen.Location = New System.Drawing.Point(250, 152)
		Me.cmdAbbrechen.TabIndex = 15
		Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAbbrechen.CausesValidation = True
		Me.cmdAbbrechen.Enabled = True
		Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAbbrechen.TabStop = True
		Me.cmdAbbrechen.Name = "cmdAbbrechen"
		Me.cmdBrowse.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdBrowse.Text = "&Browse"
		Me.cmdBrowse.Size = New System.Drawing.Size(113, 25)
		Me.cmdBrowse.Location = New System.Drawing.Point(250, 120)
		Me.cmdBrowse.TabIndex = 16
		Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBrowse.CausesValidation = True
		Me.cmdBrowse.Enabled = True
		Me.cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdBrowse.TabStop = True
		Me.cmdBrowse.Name = "cmdBrowse"
		Me.cmdLoeschen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdLoeschen.Text = "&Löschen"
		Me.cmdLoeschen.Size = New System.Drawing.Size(113, 25)
		Me.cmdLoeschen.Location = New System.Drawing.Point(130, 120)
		Me.cmdLoeschen.TabIndex = 17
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
		Me.cmdSpeichern.Location = New System.Drawing.Point(10, 120)
		Me.cmdSpeichern.TabIndex = 18
		Me.cmdSpeichern.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSpeichern.CausesValidation = True
		Me.cmdSpeichern.Enabled = True
		Me.cmdSpeichern.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSpeichern.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSpeichern.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSpeichern.TabStop = True
		Me.cmdSpeichern.Name = "cmdSpeichern"
		Me.Label0.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label0.Text = "Alter:"
		Me.Label0.Size = New System.Drawing.Size(67, 19)
		Me.Label0.Location = New System.Drawing.Point(8, 7)
		Me.Label0.TabIndex = 7
		Me.Label0.BackColor = System.Drawing.SystemColors.Control
		Me.Label0.Enabled = True
		Me.Label0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label0.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label0.UseMnemonic = True
		Me.Label0.Visible = True
		Me.Label0.AutoSize = False
		Me.Label0.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label0.Name = "Label0"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label1.Text = "Klasse:"
		Me.Label1.Size = New System.Drawing.Size(67, 19)
		Me.Label1.Location = New System.Drawing.Point(8, 31)
		Me.Label1.TabIndex = 2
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
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label2.Text = "Disziplin:"
		Me.Label2.Size = New System.Drawing.Size(67, 19)
		Me.Label2.Location = New System.Drawing.Point(8, 55)
		Me.Label2.TabIndex = 4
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
		Me.Label3.Text = "Punkte:"
		Me.Label3.Size = New System.Drawing.Size(67, 19)
		Me.Label3.Location = New System.Drawing.Point(8, 79)
		Me.Label3.TabIndex = 6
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
		Me.lblMeldungen01.Size = New System.Drawing.Size(353, 25)
		Me.lblMeldungen01.Location = New System.Drawing.Point(8, 216)
		Me.lblMeldungen01.TabIndex = 8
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
		Me.Controls.Add(cboAlter)
		Me.Controls.Add(cboKlasse)
		Me.Controls.Add(cboDisziplin)
		Me.Controls.Add(txtPunkte)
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
		Me.Controls.Add(Label0)
		Me.Controls.Add(Label1)
		Me.Controls.Add(Label2)
		Me.Controls.Add(Label3)
		Me.Controls.Add(lblMeldungen01)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
