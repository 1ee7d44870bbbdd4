<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDoppelstartsErmitteln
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

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Public WithEvents StatusBar1 As AxComctlLib.AxStatusBar
	Public WithEvents Grid1 As AxMSGrid.AxGrid
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDoppelstartsErmitteln))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.StatusBar1 = New AxComctlLib.AxStatusBar
		Me.Grid1 = New AxMSGrid.AxGrid
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		CType(Me.StatusBar1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Text = "Doppelstarts ermitteln"
		Me.ClientSize = New System.Drawing.Size(312, 268)
		Me.Location = New System.Drawing.Point(4, 30)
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
		Me.Name = "frmDoppelstartsErmitteln"
		Dim StatusBar1_OcxState As System.Windows.Forms.AxHost.State = CType(resources.GetObject("StatusBar1.OcxState"), System.Windows.Forms.AxHost.State)
		Me.StatusBar1.OcxState = StatusBar1_OcxState
		Me.StatusBar1.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.StatusBar1.Size = New System.Drawing.Size(312, 17)
		Me.StatusBar1.Location = New System.Drawing.Point(0, 251)
		Me.StatusBar1.TabIndex = 1
		Me.StatusBar1.Name = "StatusBar1"
		Dim Grid1_OcxState As System.Windows.Forms.AxHost.State = CType(resources.GetObject("Grid1.OcxState"), System.Windows.Forms.AxHost.State)
		Me.Grid1.OcxState = Grid1_OcxState
		Me.Grid1.Size = New System.Drawing.Size(281, 201)
		Me.Grid1.Location = New System.Drawing.Point(16, 8)
		Me.Grid1.TabIndex = 0
		Me.Grid1.Name = "Grid1"
		Me.Controls.Add(StatusBar1)
		Me.Controls.Add(Grid1)
		CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.StatusBar1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region
End Class
