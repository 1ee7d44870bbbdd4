<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAblaufautomatisation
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
	Public WithEvents grdStatus As AxMSGrid.AxGrid
	Public WithEvents stbMeldungen01 As AxComctlLib.AxStatusBar
    Public WithEvents cmdStart As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAblaufautomatisation))
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grdStatus = New AxMSGrid.AxGrid
        Me.stbMeldungen01 = New AxComctlLib.AxStatusBar
        Me.cmdStart = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        CType(Me.grdStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbMeldungen01, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Text = "Ablaufautomatisation"
        Me.ClientSize = New System.Drawing.Size(312, 218)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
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
        Me.ShowInTaskbar = True
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "frmAblaufautomatisation"
        '
        'grdStatus
        '
        Me.grdStatus.OcxState = CType(resources.GetObject("grdStatus.OcxState"), System.Windows.Forms.AxHost.State)
        Me.grdStatus.Size = New System.Drawing.Size(289, 153)
        Me.grdStatus.Location = New System.Drawing.Point(8, 8)
        Me.grdStatus.TabIndex = 2
        Me.grdStatus.Name = "grdStatus"
        '
        'stbMeldungen01
        '
        Me.stbMeldungen01.OcxState = CType(resources.GetObject("stbMeldungen01.OcxState"), System.Windows.Forms.AxHost.State)
        Me.stbMeldungen01.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.stbMeldungen01.Size = New System.Drawing.Size(312, 18)
        Me.stbMeldungen01.Location = New System.Drawing.Point(0, 200)
        Me.stbMeldungen01.TabIndex = 1
        Me.stbMeldungen01.Name = "stbMeldungen01"
        '
        'cmdStart
        '
        Me.cmdStart.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdStart.Text = "&Start"
        Me.cmdStart.Size = New System.Drawing.Size(97, 25)
        Me.cmdStart.Location = New System.Drawing.Point(8, 168)
        Me.cmdStart.TabIndex = 0
        Me.cmdStart.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStart.CausesValidation = True
        Me.cmdStart.Enabled = True
        Me.cmdStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStart.TabStop = True
        Me.cmdStart.Name = "cmdStart"
        Me.Controls.Add(grdStatus)
        Me.Controls.Add(stbMeldungen01)
        Me.Controls.Add(cmdStart)
        CType(Me.stbMeldungen01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region 
End Class
