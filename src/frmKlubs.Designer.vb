Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmKlubs
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		KLUB = New cKlub
		InitializeComponent()
	End Sub
	'Windows Form overrides dispose to clean up the component list.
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
	Public WithEvents txtVorname As System.Windows.Forms.TextBox
	Public WithEvents cboBundesland As System.Windows.Forms.ComboBox
	Public WithEvents txtTrigger As System.Windows.Forms.TextBox
	Public WithEvents txtNr As System.Windows.Forms.TextBox
	Public WithEvents txtName As System.Windows.Forms.TextBox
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
	Public WithEvents lblBundesland As System.Windows.Forms.Label
	Public WithEvents Label0 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lblMeldung01 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmKlubs))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.txtVorname = New System.Windows.Forms.TextBox
		Me.cboBundesland = New System.Windows.Forms.ComboBox
		Me.txtTrigger = New System.Windows.Forms.TextBox
		Me.txtNr = New System.Windows.Forms.TextBox
		Me.txtName = New System.Windows.Forms.TextBox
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
		Me.lblBundesland = New System.Windows.Forms.Label
		Me.Label0 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.lblMeldung01 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Klubs"
		Me.ClientSize = New System.Drawing.Size(375, 252)
		Me.Location = New System.Drawing.Point(66, 148)
		Me.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
		Me.Name = "frmKlubs"
		Me.txtVorname.AutoSize = False
		Me.txtVorname.Size = New System.Drawing.Size(273, 20)
		Me.txtVorname.Location = New System.Drawing.Point(88, 40)
		Me.txtVorname.TabIndex = 1
		Me.ToolTip1.SetToolTip(Me.txtVorname, "TSK, TSC, UTSK, ...")
		Me.txtVorname.AcceptsReturn = True
		Me.txtVorname.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtVorname.BackColor = System.Drawing.SystemColors.Window
		Me.txtVorname.CausesValidation = True
		Me.txtVorname.Enabled = True
		Me.txtVorname.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVorname.HideSelection = True
		Me.txtVorname.ReadOnly = False
		Me.txtVorname.Maxlength = 0
		Me.txtVorname.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVorname.MultiLine = False
		Me.txtVorname.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVorname.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtVorname.TabStop = True
		Me.txtVorname.Visible = True
		Me.txtVorname.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtVorname.Name = "txtVorname"
		Me.cboBundesland.Size = New System.Drawing.Size(273, 21)
		Me.cboBundesland.Location = New System.Drawing.Point(88, 88)
		Me.cboBundesland.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboBundesland.TabIndex = 3
		Me.cboBundesland.BackColor = System.Drawing.SystemColors.Window
		Me.cboBundesland.CausesValidation = True
		Me.cboBundesland.Enabled = True
		Me.cboBundesland.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboBundesland.IntegralHeight = True
		Me.cboBundesland.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboBundesland.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboBundesland.Sorted = False
		Me.cboBundesland.TabStop = True
		Me.cboBundesland.Visible = True
		Me.cboBundesland.Name = "cboBundesland"
		Me.txtTrigger.AutoSize = False
		Me.txtTrigger.Enabled = False
		Me.txtTrigger.Size = New System.Drawing.Size(49, 19)
		Me.txtTrigger.Location = New System.Drawing.Point(312, 8)
		Me.txtTrigger.TabIndex = 17
		Me.txtTrigger.AcceptsReturn = True
		Me.txtTrigger.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtTrigger.BackColor = System.Drawing.SystemColors.Window
		Me.txtTrigger.CausesValidation = True
		Me.txtTrigger.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTrigger.HideSelection = True
		Me.txtTrigger.ReadOnly = False
		Me.txtTrigger.Maxlength = 0
		Me.txtTrigger.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTrigger.MultiLine = False
		Me.txtTrigger.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTrigger.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtTrigger.TabStop = True
		Me.txtTrigger.Visible = True
		Me.txtTrigger.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtTrigger.Name = "txtTrigger"
		Me.txtNr.AutoSize = False
		Me.txtNr.Enabled = False
		Me.txtNr.Size = New System.Drawing.Size(34, 20)
		Me.txtNr.Location = New System.Drawing.Point(88, 16)
		Me.txtNr.Maxlength = 64
		Me.txtNr.TabIndex = 0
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
		Me.txtNr.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtNr.Name = "txtNr"
		Me.txtName.AutoSize = False
		Me.txtName.Size = New System.Drawing.Size(273, 20)
		Me.txtName.Location = New System.Drawing.Point(88, 62)
		Me.txtName.Maxlength = 64
		Me.txtName.TabIndex = 2
		Me.txtName.AcceptsReturn = True
		Me.txtName.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtName.BackColor = System.Drawing.SystemColors.Window
		Me.txtName.CausesValidation = True
		Me.txtName.Enabled = True
		Me.txtName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtName.HideSelection = True
		Me.txtName.ReadOnly = False
		Me.txtName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtName.MultiLine = False
		Me.txtName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtName.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtName.TabStop = True
		Me.txtName.Visible = True
		Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtName.Name = "txtName"
		Me.cmdLast.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdLast.Text = ">&>"
		Me.cmdLast.Size = New System.Drawing.Size(25, 25)
		Me.cmdLast.Location = New System.Drawing.Point(339, 192)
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
		Me.cmdFirst.Location = New System.Drawing.Point(131, 192)
		Me.cmdFirst.TabIndex = 10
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
		Me.cmdPrev.Location = New System.Drawing.Point(155, 192)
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
		Me.cmdNext.Location = New System.Drawing.Point(251, 192)
		Me.cmdNext.TabIndex = 12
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
		Me.cmdNeu.Location = New System.Drawing.Point(11, 160)
		Me.cmdNeu.TabIndex = 7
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
		Me.cmdListeDrucken.Location = New System.Drawing.Point(131, 160)
		Me.cmdListeDrucken.TabIndex = 8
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
		Me.cmdAbbrechen.Location = New System.Drawing.Point(251, 160)
		Me.cmdAbbrechen.TabIndex = 9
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
		Me.cmdBrowse.Location = New System.Drawing.Point(251, 128)
		Me.cmdBrowse.TabIndex = 6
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
		Me.cmdLoeschen.Location = New System.Drawing.Point(131, 128)
		Me.cmdLoeschen.TabIndex = 5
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
		Me.cmdSpeichern.Location = New System.Drawing.Point(11, 128)
		Me.cmdSpeichern.TabIndex = 4
		Me.cmdSpeichern.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSpeichern.CausesValidation = True
		Me.cmdSpeichern.Enabled = True
		Me.cmdSpeichern.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSpeichern.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSpeichern.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSpeichern.TabStop = True
		Me.cmdSpeichern.Name = "cmdSpeichern"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label3.Text = "Klubzusatz:"
		Me.Label3.Size = New System.Drawing.Size(73, 17)
		Me.Label3.Location = New System.Drawing.Point(8, 40)
		Me.Label3.TabIndex = 19
		Me.ToolTip1.SetToolTip(Me.Label3, "TSK, TSC, UTSK, ...")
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
		Me.lblBundesland.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblBundesland.Text = "Bundesland:"
		Me.lblBundesland.Size = New System.Drawing.Size(81, 17)
		Me.lblBundesland.Location = New System.Drawing.Point(0, 88)
		Me.lblBundesland.TabIndex = 18
		Me.lblBundesland.BackColor = System.Drawing.SystemColors.Control
		Me.lblBundesland.Enabled = True
		Me.lblBundesland.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBundesland.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBundesland.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBundesland.UseMnemonic = True
		Me.lblBundesland.Visible = True
		Me.lblBundesland.AutoSize = False
		Me.lblBundesland.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblBundesland.Name = "lblBundesland"
		Me.Label0.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label0.Text = "Nr:"
		Me.Label0.Size = New System.Drawing.Size(83, 20)
		Me.Label0.Location = New System.Drawing.Point(0, 16)
		Me.Label0.TabIndex = 15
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
		Me.Label1.Text = "Name:"
		Me.Label1.Size = New System.Drawing.Size(58, 19)
		Me.Label1.Location = New System.Drawing.Point(24, 64)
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
		Me.lblMeldung01.Size = New System.Drawing.Size(337, 17)
		Me.lblMeldung01.Location = New System.Drawing.Point(8, 224)
		Me.lblMeldung01.TabIndex = 16
		Me.lblMeldung01.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblMeldung01.BackColor = System.Drawing.SystemColors.Control
		Me.lblMeldung01.Enabled = True
		Me.lblMeldung01.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMeldung01.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMeldung01.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMeldung01.UseMnemonic = True
		Me.lblMeldung01.Visible = True
		Me.lblMeldung01.AutoSize = False
		Me.lblMeldung01.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblMeldung01.Name = "lblMeldung01"
		Me.Controls.Add(txtVorname)
		Me.Controls.Add(cboBundesland)
		Me.Controls.Add(txtTrigger)
		Me.Controls.Add(txtNr)
		Me.Controls.Add(txtName)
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
		Me.Controls.Add(lblBundesland)
		Me.Controls.Add(Label0)
		Me.Controls.Add(Label1)
		Me.Controls.Add(lblMeldung01)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
