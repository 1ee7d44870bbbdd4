<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmBrowseDaten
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
	Public WithEvents cmdMarkieren As System.Windows.Forms.Button
	Public WithEvents cmdRefresh As System.Windows.Forms.Button
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Public WithEvents cmdStart As System.Windows.Forms.Button
	Public WithEvents txtSuchbegriff As System.Windows.Forms.TextBox
	Public WithEvents grdAuswahl As AxMSGrid.AxGrid
	Public WithEvents lblFormMode As System.Windows.Forms.Label
	Public WithEvents lblAnzahl As System.Windows.Forms.Label
	Public WithEvents lblTextAuswahl As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmBrowseDaten))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdMarkieren = New System.Windows.Forms.Button
		Me.cmdRefresh = New System.Windows.Forms.Button
		Me.cmdAbbrechen = New System.Windows.Forms.Button
		Me.cmdStart = New System.Windows.Forms.Button
		Me.txtSuchbegriff = New System.Windows.Forms.TextBox
		Me.grdAuswahl = New AxMSGrid.AxGrid
		Me.lblFormMode = New System.Windows.Forms.Label
		Me.lblAnzahl = New System.Windows.Forms.Label
		Me.lblTextAuswahl = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		CType(Me.grdAuswahl, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Browse (...)"
		Me.ClientSize = New System.Drawing.Size(463, 393)
		Me.Location = New System.Drawing.Point(72, 127)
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
		Me.Name = "frmBrowseDaten"
		Me.cmdMarkieren.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdMarkieren.Text = "&Markieren"
		Me.cmdMarkieren.Size = New System.Drawing.Size(121, 25)
		Me.cmdMarkieren.Location = New System.Drawing.Point(288, 64)
		Me.cmdMarkieren.TabIndex = 7
		Me.cmdMarkieren.BackColor = System.Drawing.SystemColors.Control
		Me.cmdMarkieren.CausesValidation = True
		Me.cmdMarkieren.Enabled = True
		Me.cmdMarkieren.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdMarkieren.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMarkieren.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMarkieren.TabStop = True
		Me.cmdMarkieren.Name = "cmdMarkieren"
		Me.cmdRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdRefresh.Text = "&Refresh"
		Me.cmdRefresh.Size = New System.Drawing.Size(33, 17)
		Me.cmdRefresh.Location = New System.Drawing.Point(392, 88)
		Me.cmdRefresh.TabIndex = 4
		Me.cmdRefresh.Visible = False
		Me.cmdRefresh.BackColor = System.Drawing.SystemColors.Control
		Me.cmdRefresh.CausesValidation = True
		Me.cmdRefresh.Enabled = True
		Me.cmdRefresh.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdRefresh.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdRefresh.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdRefresh.TabStop = True
		Me.cmdRefresh.Name = "cmdRefresh"
		Me.cmdAbbrechen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdAbbrechen.Text = "&Abbrechen"
		Me.cmdAbbrechen.Size = New System.Drawing.Size(113, 25)
		Me.cmdAbbrechen.Location = New System.Drawing.Point(152, 64)
		Me.cmdAbbrechen.TabIndex = 2
		Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAbbrechen.CausesValidation = True
		Me.cmdAbbrechen.Enabled = True
		Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAbbrechen.TabStop = True
		Me.cmdAbbrechen.Name = "cmdAbbrechen"
		Me.cmdStart.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdStart.Text = "Suche &beginnen"
		Me.AcceptButton = Me.cmdStart
		Me.cmdStart.Size = New System.Drawing.Size(105, 25)
		Me.cmdStart.Location = New System.Drawing.Point(24, 64)
		Me.cmdStart.TabIndex = 1
		Me.cmdStart.BackColor = System.Drawing.SystemColors.Control
		Me.cmdStart.CausesValidation = True
		Me.cmdStart.Enabled = True
		Me.cmdStart.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStart.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStart.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStart.TabStop = True
		Me.cmdStart.Name = "cmdStart"
		Me.txtSuchbegriff.AutoSize = False
		Me.txtSuchbegriff.Size = New System.Drawing.Size(177, 20)
		Me.txtSuchbegriff.Location = New System.Drawing.Point(88, 24)
		Me.txtSuchbegriff.TabIndex = 0
		Me.txtSuchbegriff.AcceptsReturn = True
		Me.txtSuchbegriff.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtSuchbegriff.BackColor = System.Drawing.SystemColors.Window
		Me.txtSuchbegriff.CausesValidation = True
		Me.txtSuchbegriff.Enabled = True
		Me.txtSuchbegriff.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSuchbegriff.HideSelection = True
		Me.txtSuchbegriff.ReadOnly = False
		Me.txtSuchbegriff.MaxLength = 0
		Me.txtSuchbegriff.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSuchbegriff.MultiLine = False
		Me.txtSuchbegriff.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSuchbegriff.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtSuchbegriff.TabStop = True
		Me.txtSuchbegriff.Visible = True
		Me.txtSuchbegriff.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtSuchbegriff.Name = "txtSuchbegriff"
		Me.grdAuswahl.OcxState = CType(resources.GetObject("grdAuswahl.OcxState"), System.Windows.Forms.AxHost.State)
		Me.grdAuswahl.Size = New System.Drawing.Size(417, 241)
		Me.grdAuswahl.Location = New System.Drawing.Point(16, 112)
		Me.grdAuswahl.TabIndex = 8
		Me.grdAuswahl.Name = "grdAuswahl"
		Me.lblFormMode.BackColor = System.Drawing.SystemColors.Window
		Me.lblFormMode.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblFormMode.Size = New System.Drawing.Size(9, 9)
		Me.lblFormMode.Location = New System.Drawing.Point(416, 384)
		Me.lblFormMode.TabIndex = 6
		Me.lblFormMode.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblFormMode.Enabled = True
		Me.lblFormMode.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFormMode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFormMode.UseMnemonic = True
		Me.lblFormMode.Visible = True
		Me.lblFormMode.AutoSize = False
		Me.lblFormMode.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblFormMode.Name = "lblFormMode"
		Me.lblAnzahl.Size = New System.Drawing.Size(129, 17)
		Me.lblAnzahl.Location = New System.Drawing.Point(288, 24)
		Me.lblAnzahl.TabIndex = 5
		Me.lblAnzahl.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblAnzahl.BackColor = System.Drawing.SystemColors.Control
		Me.lblAnzahl.Enabled = True
		Me.lblAnzahl.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAnzahl.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAnzahl.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAnzahl.UseMnemonic = True
		Me.lblAnzahl.Visible = True
		Me.lblAnzahl.AutoSize = False
		Me.lblAnzahl.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblAnzahl.Name = "lblAnzahl"
		Me.lblTextAuswahl.Text = "Zuname:"
		Me.lblTextAuswahl.Size = New System.Drawing.Size(57, 17)
		Me.lblTextAuswahl.Location = New System.Drawing.Point(24, 24)
		Me.lblTextAuswahl.TabIndex = 3
		Me.lblTextAuswahl.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblTextAuswahl.BackColor = System.Drawing.SystemColors.Control
		Me.lblTextAuswahl.Enabled = True
		Me.lblTextAuswahl.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTextAuswahl.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTextAuswahl.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTextAuswahl.UseMnemonic = True
		Me.lblTextAuswahl.Visible = True
		Me.lblTextAuswahl.AutoSize = False
		Me.lblTextAuswahl.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblTextAuswahl.Name = "lblTextAuswahl"
		Me.Controls.Add(cmdMarkieren)
		Me.Controls.Add(cmdRefresh)
		Me.Controls.Add(cmdAbbrechen)
		Me.Controls.Add(cmdStart)
		Me.Controls.Add(txtSuchbegriff)
		Me.Controls.Add(grdAuswahl)
		Me.Controls.Add(lblFormMode)
		Me.Controls.Add(lblAnzahl)
		Me.Controls.Add(lblTextAuswahl)
		CType(Me.grdAuswahl, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
