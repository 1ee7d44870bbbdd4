<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmWRSortieren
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
	Public WithEvents StatusBar1 As AxComctlLib.AxStatusBar
	Public WithEvents cmdSortieren As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmWRSortieren))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.StatusBar1 = New AxComctlLib.AxStatusBar
		Me.cmdSortieren = New System.Windows.Forms.Button
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		CType(Me.StatusBar1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Text = "Wertungsrichter sortieren"
		Me.ClientSize = New System.Drawing.Size(312, 213)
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
		Me.Name = "frmWRSortieren"
		Me.StatusBar1.OcxState = CType(resources.GetObject("StatusBar1.OcxState"), System.Windows.Forms.AxHost.State)
		Me.StatusBar1.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.StatusBar1.Size = New System.Drawing.Size(312, 17)
		Me.StatusBar1.Location = New System.Drawing.Point(0, 196)
		Me.StatusBar1.TabIndex = 1
		Me.StatusBar1.Name = "StatusBar1"
		Me.cmdSortieren.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdSortieren.Text = "&Sortieren"
		Me.cmdSortieren.Size = New System.Drawing.Size(113, 25)
		Me.cmdSortieren.Location = New System.Drawing.Point(24, 32)
		Me.cmdSortieren.TabIndex = 0
		Me.cmdSortieren.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSortieren.CausesValidation = True
		Me.cmdSortieren.Enabled = True
		Me.cmdSortieren.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSortieren.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSortieren.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSortieren.TabStop = True
		Me.cmdSortieren.Name = "cmdSortieren"
		Me.Controls.Add(StatusBar1)
		Me.Controls.Add(cmdSortieren)
		CType(Me.StatusBar1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
