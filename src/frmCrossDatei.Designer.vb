Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmCrossDatei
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
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdDetailNeu As System.Windows.Forms.Button
    Public WithEvents cmdLoeschen As System.Windows.Forms.Button
    Public WithEvents cboDetail As System.Windows.Forms.ComboBox
    Public WithEvents cmdNeu As System.Windows.Forms.Button
    Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Public WithEvents cmdSpeichern As System.Windows.Forms.Button
    Public WithEvents grdDetail As AxMSGrid.AxGrid
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmCrossDatei))
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdDetailNeu = New System.Windows.Forms.Button
        Me.cmdLoeschen = New System.Windows.Forms.Button
        Me.cboDetail = New System.Windows.Forms.ComboBox
        Me.cmdNeu = New System.Windows.Forms.Button
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.cmdSpeichern = New System.Windows.Forms.Button
        Me.grdDetail = New AxMSGrid.AxGrid
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'frmCrossDatei
        '
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "CrossDatei"
        Me.ClientSize = New System.Drawing.Size(428, 414)
        Me.Location = New System.Drawing.Point(58, 103)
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
        Me.Name = "frmCrossDatei"
        Me.cmdOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdOK.Text = "&O.K."
        Me.cmdOK.Size = New System.Drawing.Size(105, 25)
        Me.cmdOK.Location = New System.Drawing.Point(32, 320)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.CausesValidation = True
        Me.cmdOK.Enabled = True
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.TabStop = True
        Me.cmdOK.Name = "cmdOK"
        Me.cmdDetailNeu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdDetailNeu.Text = "N&eu"
        Me.cmdDetailNeu.Size = New System.Drawing.Size(41, 21)
        Me.cmdDetailNeu.Location = New System.Drawing.Point(368, 208)
        Me.cmdDetailNeu.TabIndex = 5
        Me.cmdDetailNeu.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDetailNeu.CausesValidation = True
        Me.cmdDetailNeu.Enabled = True
        Me.cmdDetailNeu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDetailNeu.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDetailNeu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDetailNeu.TabStop = True
        Me.cmdDetailNeu.Name = "cmdDetailNeu"
        Me.cmdLoeschen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdLoeschen.Text = "&Löschen"
        Me.cmdLoeschen.Size = New System.Drawing.Size(105, 25)
        Me.cmdLoeschen.Location = New System.Drawing.Point(32, 280)
        Me.cmdLoeschen.TabIndex = 4
        Me.cmdLoeschen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLoeschen.CausesValidation = True
        Me.cmdLoeschen.Enabled = True
        Me.cmdLoeschen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoeschen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLoeschen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLoeschen.TabStop = True
        Me.cmdLoeschen.Name = "cmdLoeschen"
        Me.cboDetail.Size = New System.Drawing.Size(329, 21)
        Me.cboDetail.Location = New System.Drawing.Point(32, 208)
        Me.cboDetail.Sorted = True
        Me.cboDetail.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDetail.TabIndex = 3
        Me.cboDetail.BackColor = System.Drawing.SystemColors.Window
        Me.cboDetail.CausesValidation = True
        Me.cboDetail.Enabled = True
        Me.cboDetail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDetail.IntegralHeight = True
        Me.cboDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDetail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDetail.TabStop = True
        Me.cboDetail.Visible = True
        Me.cboDetail.Name = "cboDetail"
        Me.cmdNeu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdNeu.Text = "&Neu"
        Me.cmdNeu.Size = New System.Drawing.Size(113, 25)
        Me.cmdNeu.Location = New System.Drawing.Point(152, 240)
        Me.cmdNeu.TabIndex = 2
        Me.cmdNeu.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNeu.CausesValidation = True
        Me.cmdNeu.Enabled = True
        Me.cmdNeu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNeu.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNeu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNeu.TabStop = True
        Me.cmdNeu.Name = "cmdNeu"
        Me.cmdAbbrechen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdAbbrechen.Text = "&Abbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(97, 25)
        Me.cmdAbbrechen.Location = New System.Drawing.Point(288, 280)
        Me.cmdAbbrechen.TabIndex = 1
        Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAbbrechen.CausesValidation = True
        Me.cmdAbbrechen.Enabled = True
        Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAbbrechen.TabStop = True
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdSpeichern.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdSpeichern.Text = "&Speichern"
        Me.cmdSpeichern.Size = New System.Drawing.Size(105, 25)
        Me.cmdSpeichern.Location = New System.Drawing.Point(32, 240)
        Me.cmdSpeichern.TabIndex = 0
        Me.cmdSpeichern.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpeichern.CausesValidation = True
        Me.cmdSpeichern.Enabled = True
        Me.cmdSpeichern.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSpeichern.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSpeichern.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSpeichern.TabStop = True
        Me.cmdSpeichern.Name = "cmdSpeichern"
        Me.grdDetail.OcxState = CType(resources.GetObject("grdDetail.OcxState"), System.Windows.Forms.AxHost.State)
        Me.grdDetail.Size = New System.Drawing.Size(385, 169)
        Me.grdDetail.Location = New System.Drawing.Point(24, 24)
        Me.grdDetail.TabIndex = 7
        Me.grdDetail.Name = "grdDetail"
        Me.Controls.Add(cmdOK)
        Me.Controls.Add(cmdDetailNeu)
        Me.Controls.Add(cmdLoeschen)
        Me.Controls.Add(cboDetail)
        Me.Controls.Add(cmdNeu)
        Me.Controls.Add(cmdAbbrechen)
        Me.Controls.Add(cmdSpeichern)
        Me.Controls.Add(grdDetail)
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
