<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDiashow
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
	Public WithEvents cmdStart As System.Windows.Forms.Button
	Public WithEvents txtIntervall As System.Windows.Forms.TextBox
	Public WithEvents Timer1 As System.Windows.Forms.Timer
	Public WithEvents lblIntervall As System.Windows.Forms.Label
	Public WithEvents _imgLogos01_0 As System.Windows.Forms.PictureBox
	Public WithEvents imgLogos01 As Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDiashow))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdStart = New System.Windows.Forms.Button()
        Me.txtIntervall = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(components)
        Me.lblIntervall = New System.Windows.Forms.Label()
        Me._imgLogos01_0 = New System.Windows.Forms.PictureBox()
        Me.imgLogos01 = New Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray(components)
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        CType(Me.imgLogos01, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'frmDiashow
        '
        Me.ControlBox = False
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.ClientSize = New System.Drawing.Size(659, 554)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Enabled = True
        Me.MaximizeBox = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpButton = False
        Me.Name = "frmDiashow"
        '
        'cmdStart
        '
        Me.cmdStart.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdStart.Text = "Start"
        Me.cmdStart.Size = New System.Drawing.Size(129, 33)
        Me.cmdStart.Location = New System.Drawing.Point(320, 16)
        Me.cmdStart.TabIndex = 2
        Me.cmdStart.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStart.CausesValidation = True
        Me.cmdStart.Enabled = True
        Me.cmdStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStart.TabStop = True
        Me.cmdStart.Name = "cmdStart"
        '
        'txtIntervall
        '
        Me.txtIntervall.AutoSize = False
        Me.txtIntervall.Size = New System.Drawing.Size(73, 25)
        Me.txtIntervall.Location = New System.Drawing.Point(208, 16)
        Me.txtIntervall.TabIndex = 0
        Me.txtIntervall.AcceptsReturn = True
        Me.txtIntervall.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtIntervall.BackColor = System.Drawing.SystemColors.Window
        Me.txtIntervall.CausesValidation = True
        Me.txtIntervall.Enabled = True
        Me.txtIntervall.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIntervall.HideSelection = True
        Me.txtIntervall.ReadOnly = False
        Me.txtIntervall.MaxLength = 0
        Me.txtIntervall.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIntervall.MultiLine = False
        Me.txtIntervall.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIntervall.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtIntervall.TabStop = True
        Me.txtIntervall.Visible = True
        Me.txtIntervall.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtIntervall.Name = "txtIntervall"
        '
        'Timer1
        '
        Me.Timer1.Enabled = False
        Me.Timer1.Interval = 100
        '
        'lblIntervall
        '
        Me.lblIntervall.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblIntervall.Text = "Intervall in Sekunden:"
        Me.lblIntervall.Size = New System.Drawing.Size(137, 25)
        Me.lblIntervall.Location = New System.Drawing.Point(64, 16)
        Me.lblIntervall.TabIndex = 1
        Me.lblIntervall.BackColor = System.Drawing.SystemColors.Control
        Me.lblIntervall.Enabled = True
        Me.lblIntervall.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIntervall.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIntervall.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIntervall.UseMnemonic = True
        Me.lblIntervall.Visible = True
        Me.lblIntervall.AutoSize = False
        Me.lblIntervall.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblIntervall.Name = "lblIntervall"
        '
        '_imgLogos01_0
        '
        Me._imgLogos01_0.Size = New System.Drawing.Size(161, 193)
        Me._imgLogos01_0.Location = New System.Drawing.Point(80, 112)
        Me._imgLogos01_0.Enabled = True
        Me._imgLogos01_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._imgLogos01_0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Normal
        Me._imgLogos01_0.Visible = True
        Me._imgLogos01_0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._imgLogos01_0.Name = "_imgLogos01_0"
        '
        'frmDiashow
        '
        Me.Controls.Add(cmdStart)
        Me.Controls.Add(txtIntervall)
        Me.Controls.Add(lblIntervall)
        Me.Controls.Add(_imgLogos01_0)
        Me.imgLogos01.SetIndex(_imgLogos01_0, CType(0, Short))
        CType(Me.imgLogos01, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region
End Class
