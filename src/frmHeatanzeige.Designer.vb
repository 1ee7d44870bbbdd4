<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHeatanzeige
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
	Public WithEvents _imgLogos01_0 As System.Windows.Forms.PictureBox
	Public WithEvents lblText4 As System.Windows.Forms.Label
	Public WithEvents lblText3 As System.Windows.Forms.Label
	Public WithEvents lblText2 As System.Windows.Forms.Label
	Public WithEvents lblText1 As System.Windows.Forms.Label
	Public WithEvents imgLogos01 As Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me._imgLogos01_0 = New System.Windows.Forms.PictureBox
		Me.lblText4 = New System.Windows.Forms.Label
		Me.lblText3 = New System.Windows.Forms.Label
		Me.lblText2 = New System.Windows.Forms.Label
		Me.lblText1 = New System.Windows.Forms.Label
		Me.imgLogos01 = New Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray(components)
		CType(Me._imgLogos01_0, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgLogos01, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'_imgLogos01_0
		'
		Me._imgLogos01_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.imgLogos01.SetIndex(Me._imgLogos01_0, CType(0, Short))
		Me._imgLogos01_0.Location = New System.Drawing.Point(16, 8)
		Me._imgLogos01_0.Name = "_imgLogos01_0"
		Me._imgLogos01_0.Size = New System.Drawing.Size(65, 49)
		Me._imgLogos01_0.TabIndex = 0
		Me._imgLogos01_0.TabStop = False
		'
		'lblText4
		'
		Me.lblText4.BackColor = System.Drawing.SystemColors.Window
		Me.lblText4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblText4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblText4.Location = New System.Drawing.Point(56, 360)
		Me.lblText4.Name = "lblText4"
		Me.lblText4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblText4.Size = New System.Drawing.Size(577, 48)
		Me.lblText4.TabIndex = 3
		'
		'lblText3
		'
		Me.lblText3.BackColor = System.Drawing.SystemColors.Window
		Me.lblText3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblText3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblText3.Location = New System.Drawing.Point(56, 300)
		Me.lblText3.Name = "lblText3"
		Me.lblText3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblText3.Size = New System.Drawing.Size(577, 48)
		Me.lblText3.TabIndex = 2
		'
		'lblText2
		'
		Me.lblText2.BackColor = System.Drawing.SystemColors.Window
		Me.lblText2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblText2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblText2.Location = New System.Drawing.Point(56, 128)
		Me.lblText2.Name = "lblText2"
		Me.lblText2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblText2.Size = New System.Drawing.Size(577, 170)
		Me.lblText2.TabIndex = 1
		'
		'lblText1
		'
		Me.lblText1.BackColor = System.Drawing.SystemColors.Window
		Me.lblText1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblText1.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblText1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblText1.Location = New System.Drawing.Point(56, 88)
		Me.lblText1.Name = "lblText1"
		Me.lblText1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblText1.Size = New System.Drawing.Size(577, 33)
		Me.lblText1.TabIndex = 0
		'
		'frmHeatanzeige
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Window
		Me.ClientSize = New System.Drawing.Size(683, 541)
		Me.ControlBox = False
		Me.Controls.Add(Me._imgLogos01_0)
		Me.Controls.Add(Me.lblText4)
		Me.Controls.Add(Me.lblText3)
		Me.Controls.Add(Me.lblText2)
		Me.Controls.Add(Me.lblText1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
		Me.KeyPreview = True
		Me.Name = "frmHeatanzeige"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		CType(Me._imgLogos01_0, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgLogos01, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
