<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmDate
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
	Public WithEvents Image1 As System.Windows.Forms.PictureBox
	Public WithEvents _lblDay_36 As System.Windows.Forms.Label
	Public WithEvents _lblDay_35 As System.Windows.Forms.Label
	Public WithEvents _lblDay_34 As System.Windows.Forms.Label
	Public WithEvents _lblDay_33 As System.Windows.Forms.Label
	Public WithEvents _lblDay_32 As System.Windows.Forms.Label
	Public WithEvents _lblDay_31 As System.Windows.Forms.Label
	Public WithEvents _lblDay_30 As System.Windows.Forms.Label
	Public WithEvents _lblDay_29 As System.Windows.Forms.Label
	Public WithEvents _lblDay_28 As System.Windows.Forms.Label
	Public WithEvents _lblDay_27 As System.Windows.Forms.Label
	Public WithEvents _lblDay_26 As System.Windows.Forms.Label
	Public WithEvents _lblDay_25 As System.Windows.Forms.Label
	Public WithEvents _lblDay_24 As System.Windows.Forms.Label
	Public WithEvents _lblDay_23 As System.Windows.Forms.Label
	Public WithEvents _lblDay_22 As System.Windows.Forms.Label
	Public WithEvents _lblDay_21 As System.Windows.Forms.Label
	Public WithEvents _lblDay_20 As System.Windows.Forms.Label
	Public WithEvents _lblDay_19 As System.Windows.Forms.Label
	Public WithEvents _lblDay_18 As System.Windows.Forms.Label
	Public WithEvents _lblDay_17 As System.Windows.Forms.Label
	Public WithEvents _lblDay_16 As System.Windows.Forms.Label
	Public WithEvents _lblDay_15 As System.Windows.Forms.Label
	Public WithEvents _lblDay_14 As System.Windows.Forms.Label
	Public WithEvents _lblDay_13 As System.Windows.Forms.Label
	Public WithEvents _lblDay_12 As System.Windows.Forms.Label
	Public WithEvents _lblDay_11 As System.Windows.Forms.Label
	Public WithEvents _lblDay_10 As System.Windows.Forms.Label
	Public WithEvents _lblDay_9 As System.Windows.Forms.Label
	Public WithEvents _lblDay_8 As System.Windows.Forms.Label
	Public WithEvents _lblDay_7 As System.Windows.Forms.Label
	Public WithEvents _lblDay_6 As System.Windows.Forms.Label
	Public WithEvents _lblDay_5 As System.Windows.Forms.Label
	Public WithEvents _lblDay_4 As System.Windows.Forms.Label
	Public WithEvents _lblDay_3 As System.Windows.Forms.Label
	Public WithEvents _lblDay_2 As System.Windows.Forms.Label
	Public WithEvents _lblDay_1 As System.Windows.Forms.Label
	Public WithEvents _lblDay_0 As System.Windows.Forms.Label
	Public WithEvents _lbl_6 As System.Windows.Forms.Label
	Public WithEvents _lbl_5 As System.Windows.Forms.Label
	Public WithEvents _lbl_4 As System.Windows.Forms.Label
	Public WithEvents _lbl_3 As System.Windows.Forms.Label
	Public WithEvents _lbl_2 As System.Windows.Forms.Label
	Public WithEvents _lbl_1 As System.Windows.Forms.Label
	Public WithEvents _lbl_0 As System.Windows.Forms.Label
	Public WithEvents _Line1_0 As System.Windows.Forms.Label
	Public WithEvents _Line1_1 As System.Windows.Forms.Label
	Public WithEvents Line1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lbl As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblDay As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDate))
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Image1 = New System.Windows.Forms.PictureBox
		Me._lblDay_36 = New System.Windows.Forms.Label
		Me._lblDay_35 = New System.Windows.Forms.Label
		Me._lblDay_34 = New System.Windows.Forms.Label
		Me._lblDay_33 = New System.Windows.Forms.Label
		Me._lblDay_32 = New System.Windows.Forms.Label
		Me._lblDay_31 = New System.Windows.Forms.Label
		Me._lblDay_30 = New System.Windows.Forms.Label
		Me._lblDay_29 = New System.Windows.Forms.Label
		Me._lblDay_28 = New System.Windows.Forms.Label
		Me._lblDay_27 = New System.Windows.Forms.Label
		Me._lblDay_26 = New System.Windows.Forms.Label
		Me._lblDay_25 = New System.Windows.Forms.Label
		Me._lblDay_24 = New System.Windows.Forms.Label
		Me._lblDay_23 = New System.Windows.Forms.Label
		Me._lblDay_22 = New System.Windows.Forms.Label
		Me._lblDay_21 = New System.Windows.Forms.Label
		Me._lblDay_20 = New System.Windows.Forms.Label
		Me._lblDay_19 = New System.Windows.Forms.Label
		Me._lblDay_18 = New System.Windows.Forms.Label
		Me._lblDay_17 = New System.Windows.Forms.Label
		Me._lblDay_16 = New System.Windows.Forms.Label
		Me._lblDay_15 = New System.Windows.Forms.Label
		Me._lblDay_14 = New System.Windows.Forms.Label
		Me._lblDay_13 = New System.Windows.Forms.Label
		Me._lblDay_12 = New System.Windows.Forms.Label
		Me._lblDay_11 = New System.Windows.Forms.Label
		Me._lblDay_10 = New System.Windows.Forms.Label
		Me._lblDay_9 = New System.Windows.Forms.Label
		Me._lblDay_8 = New System.Windows.Forms.Label
		Me._lblDay_7 = New System.Windows.Forms.Label
		Me._lblDay_6 = New System.Windows.Forms.Label
		Me._lblDay_5 = New System.Windows.Forms.Label
		Me._lblDay_4 = New System.Windows.Forms.Label
		Me._lblDay_3 = New System.Windows.Forms.Label
		Me._lblDay_2 = New System.Windows.Forms.Label
		Me._lblDay_1 = New System.Windows.Forms.Label
		Me._lblDay_0 = New System.Windows.Forms.Label
		Me._lbl_6 = New System.Windows.Forms.Label
		Me._lbl_5 = New System.Windows.Forms.Label
		Me._lbl_4 = New System.Windows.Forms.Label
		Me._lbl_3 = New System.Windows.Forms.Label
		Me._lbl_2 = New System.Windows.Forms.Label
		Me._lbl_1 = New System.Windows.Forms.Label
		Me._lbl_0 = New System.Windows.Forms.Label
		Me._Line1_0 = New System.Windows.Forms.Label
		Me._Line1_1 = New System.Windows.Forms.Label
		Me.Line1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.lbl = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.lblDay = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		CType(Me.Line1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lbl, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblDay, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.BackColor = System.Drawing.Color.FromARGB(192, 192, 192)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Text = "Datumsauswahl"
		Me.ClientSize = New System.Drawing.Size(233, 149)
		Me.Location = New System.Drawing.Point(162, 225)
		Me.ControlBox = False
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ShowInTaskbar = False
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Enabled = True
		Me.KeyPreview = False
		Me.MaximizeBox = True
		Me.MinimizeBox = True
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpButton = False
		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		Me.Name = "frmDate"
		Me.Image1.Size = New System.Drawing.Size(215, 17)
		Me.Image1.Location = New System.Drawing.Point(6, 4)
		Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
		Me.Image1.Enabled = True
		Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Image1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Normal
		Me.Image1.Visible = True
		Me.Image1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Image1.Name = "Image1"
		Me._lblDay_36.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_36.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_36.Text = "1"
		Me._lblDay_36.ForeColor = System.Drawing.Color.Black
		Me._lblDay_36.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_36.Location = New System.Drawing.Point(38, 128)
		Me._lblDay_36.TabIndex = 37
		Me._lblDay_36.Enabled = True
		Me._lblDay_36.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_36.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_36.UseMnemonic = True
		Me._lblDay_36.Visible = True
		Me._lblDay_36.AutoSize = False
		Me._lblDay_36.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_36.Name = "_lblDay_36"
		Me._lblDay_35.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_35.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_35.Text = "1"
		Me._lblDay_35.ForeColor = System.Drawing.Color.Black
		Me._lblDay_35.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_35.Location = New System.Drawing.Point(8, 128)
		Me._lblDay_35.TabIndex = 38
		Me._lblDay_35.Enabled = True
		Me._lblDay_35.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_35.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_35.UseMnemonic = True
		Me._lblDay_35.Visible = True
		Me._lblDay_35.AutoSize = False
		Me._lblDay_35.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_35.Name = "_lblDay_35"
		Me._lblDay_34.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_34.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_34.Text = "1"
		Me._lblDay_34.ForeColor = System.Drawing.Color.Red
		Me._lblDay_34.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_34.Location = New System.Drawing.Point(188, 112)
		Me._lblDay_34.TabIndex = 39
		Me._lblDay_34.Enabled = True
		Me._lblDay_34.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_34.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_34.UseMnemonic = True
		Me._lblDay_34.Visible = True
		Me._lblDay_34.AutoSize = False
		Me._lblDay_34.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_34.Name = "_lblDay_34"
		Me._lblDay_33.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_33.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_33.Text = "1"
		Me._lblDay_33.ForeColor = System.Drawing.Color.Black
		Me._lblDay_33.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_33.Location = New System.Drawing.Point(158, 112)
		Me._lblDay_33.TabIndex = 40
		Me._lblDay_33.Enabled = True
		Me._lblDay_33.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_33.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_33.UseMnemonic = True
		Me._lblDay_33.Visible = True
		Me._lblDay_33.AutoSize = False
		Me._lblDay_33.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_33.Name = "_lblDay_33"
		Me._lblDay_32.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_32.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_32.Text = "1"
		Me._lblDay_32.ForeColor = System.Drawing.Color.Black
		Me._lblDay_32.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_32.Location = New System.Drawing.Point(128, 112)
		Me._lblDay_32.TabIndex = 41
		Me._lblDay_32.Enabled = True
		Me._lblDay_32.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_32.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_32.UseMnemonic = True
		Me._lblDay_32.Visible = True
		Me._lblDay_32.AutoSize = False
		Me._lblDay_32.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_32.Name = "_lblDay_32"
		Me._lblDay_31.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_31.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_31.Text = "1"
		Me._lblDay_31.ForeColor = System.Drawing.Color.Black
		Me._lblDay_31.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_31.Location = New System.Drawing.Point(98, 112)
		Me._lblDay_31.TabIndex = 43
		Me._lblDay_31.Enabled = True
		Me._lblDay_31.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_31.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_31.UseMnemonic = True
		Me._lblDay_31.Visible = True
		Me._lblDay_31.AutoSize = False
		Me._lblDay_31.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_31.Name = "_lblDay_31"
		Me._lblDay_30.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_30.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_30.Text = "1"
		Me._lblDay_30.ForeColor = System.Drawing.Color.Black
		Me._lblDay_30.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_30.Location = New System.Drawing.Point(68, 112)
		Me._lblDay_30.TabIndex = 42
		Me._lblDay_30.Enabled = True
		Me._lblDay_30.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_30.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_30.UseMnemonic = True
		Me._lblDay_30.Visible = True
		Me._lblDay_30.AutoSize = False
		Me._lblDay_30.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_30.Name = "_lblDay_30"
		Me._lblDay_29.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_29.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_29.Text = "1"
		Me._lblDay_29.ForeColor = System.Drawing.Color.Black
		Me._lblDay_29.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_29.Location = New System.Drawing.Point(38, 112)
		Me._lblDay_29.TabIndex = 36
		Me._lblDay_29.Enabled = True
		Me._lblDay_29.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_29.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_29.UseMnemonic = True
		Me._lblDay_29.Visible = True
		Me._lblDay_29.AutoSize = False
		Me._lblDay_29.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_29.Name = "_lblDay_29"
		Me._lblDay_28.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_28.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_28.Text = "1"
		Me._lblDay_28.ForeColor = System.Drawing.Color.Black
		Me._lblDay_28.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_28.Location = New System.Drawing.Point(8, 112)
		Me._lblDay_28.TabIndex = 35
		Me._lblDay_28.Enabled = True
		Me._lblDay_28.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_28.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_28.UseMnemonic = True
		Me._lblDay_28.Visible = True
		Me._lblDay_28.AutoSize = False
		Me._lblDay_28.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_28.Name = "_lblDay_28"
		Me._lblDay_27.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_27.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_27.Text = "1"
		Me._lblDay_27.ForeColor = System.Drawing.Color.Red
		Me._lblDay_27.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_27.Location = New System.Drawing.Point(188, 96)
		Me._lblDay_27.TabIndex = 34
		Me._lblDay_27.Enabled = True
		Me._lblDay_27.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_27.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_27.UseMnemonic = True
		Me._lblDay_27.Visible = True
		Me._lblDay_27.AutoSize = False
		Me._lblDay_27.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_27.Name = "_lblDay_27"
		Me._lblDay_26.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_26.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_26.Text = "1"
		Me._lblDay_26.ForeColor = System.Drawing.Color.Black
		Me._lblDay_26.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_26.Location = New System.Drawing.Point(158, 96)
		Me._lblDay_26.TabIndex = 33
		Me._lblDay_26.Enabled = True
		Me._lblDay_26.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_26.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_26.UseMnemonic = True
		Me._lblDay_26.Visible = True
		Me._lblDay_26.AutoSize = False
		Me._lblDay_26.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_26.Name = "_lblDay_26"
		Me._lblDay_25.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_25.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_25.Text = "1"
		Me._lblDay_25.ForeColor = System.Drawing.Color.Black
		Me._lblDay_25.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_25.Location = New System.Drawing.Point(128, 96)
		Me._lblDay_25.TabIndex = 32
		Me._lblDay_25.Enabled = True
		Me._lblDay_25.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_25.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_25.UseMnemonic = True
		Me._lblDay_25.Visible = True
		Me._lblDay_25.AutoSize = False
		Me._lblDay_25.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_25.Name = "_lblDay_25"
		Me._lblDay_24.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_24.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_24.Text = "1"
		Me._lblDay_24.ForeColor = System.Drawing.Color.Black
		Me._lblDay_24.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_24.Location = New System.Drawing.Point(98, 96)
		Me._lblDay_24.TabIndex = 31
		Me._lblDay_24.Enabled = True
		Me._lblDay_24.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_24.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_24.UseMnemonic = True
		Me._lblDay_24.Visible = True
		Me._lblDay_24.AutoSize = False
		Me._lblDay_24.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_24.Name = "_lblDay_24"
		Me._lblDay_23.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_23.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_23.Text = "1"
		Me._lblDay_23.ForeColor = System.Drawing.Color.Black
		Me._lblDay_23.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_23.Location = New System.Drawing.Point(68, 96)
		Me._lblDay_23.TabIndex = 30
		Me._lblDay_23.Enabled = True
		Me._lblDay_23.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_23.UseMnemonic = True
		Me._lblDay_23.Visible = True
		Me._lblDay_23.AutoSize = False
		Me._lblDay_23.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_23.Name = "_lblDay_23"
		Me._lblDay_22.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_22.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_22.Text = "1"
		Me._lblDay_22.ForeColor = System.Drawing.Color.Black
		Me._lblDay_22.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_22.Location = New System.Drawing.Point(38, 96)
		Me._lblDay_22.TabIndex = 29
		Me._lblDay_22.Enabled = True
		Me._lblDay_22.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_22.UseMnemonic = True
		Me._lblDay_22.Visible = True
		Me._lblDay_22.AutoSize = False
		Me._lblDay_22.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_22.Name = "_lblDay_22"
		Me._lblDay_21.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_21.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_21.Text = "1"
		Me._lblDay_21.ForeColor = System.Drawing.Color.Black
		Me._lblDay_21.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_21.Location = New System.Drawing.Point(8, 96)
		Me._lblDay_21.TabIndex = 28
		Me._lblDay_21.Enabled = True
		Me._lblDay_21.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_21.UseMnemonic = True
		Me._lblDay_21.Visible = True
		Me._lblDay_21.AutoSize = False
		Me._lblDay_21.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_21.Name = "_lblDay_21"
		Me._lblDay_20.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_20.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_20.Text = "1"
		Me._lblDay_20.ForeColor = System.Drawing.Color.Red
		Me._lblDay_20.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_20.Location = New System.Drawing.Point(188, 80)
		Me._lblDay_20.TabIndex = 27
		Me._lblDay_20.Enabled = True
		Me._lblDay_20.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_20.UseMnemonic = True
		Me._lblDay_20.Visible = True
		Me._lblDay_20.AutoSize = False
		Me._lblDay_20.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_20.Name = "_lblDay_20"
		Me._lblDay_19.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_19.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_19.Text = "1"
		Me._lblDay_19.ForeColor = System.Drawing.Color.Black
		Me._lblDay_19.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_19.Location = New System.Drawing.Point(158, 80)
		Me._lblDay_19.TabIndex = 26
		Me._lblDay_19.Enabled = True
		Me._lblDay_19.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_19.UseMnemonic = True
		Me._lblDay_19.Visible = True
		Me._lblDay_19.AutoSize = False
		Me._lblDay_19.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_19.Name = "_lblDay_19"
		Me._lblDay_18.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_18.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_18.Text = "1"
		Me._lblDay_18.ForeColor = System.Drawing.Color.Black
		Me._lblDay_18.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_18.Location = New System.Drawing.Point(128, 80)
		Me._lblDay_18.TabIndex = 25
		Me._lblDay_18.Enabled = True
		Me._lblDay_18.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_18.UseMnemonic = True
		Me._lblDay_18.Visible = True
		Me._lblDay_18.AutoSize = False
		Me._lblDay_18.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_18.Name = "_lblDay_18"
		Me._lblDay_17.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_17.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_17.Text = "1"
		Me._lblDay_17.ForeColor = System.Drawing.Color.Black
		Me._lblDay_17.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_17.Location = New System.Drawing.Point(98, 80)
		Me._lblDay_17.TabIndex = 24
		Me._lblDay_17.Enabled = True
		Me._lblDay_17.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_17.UseMnemonic = True
		Me._lblDay_17.Visible = True
		Me._lblDay_17.AutoSize = False
		Me._lblDay_17.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_17.Name = "_lblDay_17"
		Me._lblDay_16.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_16.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_16.Text = "1"
		Me._lblDay_16.ForeColor = System.Drawing.Color.Black
		Me._lblDay_16.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_16.Location = New System.Drawing.Point(68, 80)
		Me._lblDay_16.TabIndex = 23
		Me._lblDay_16.Enabled = True
		Me._lblDay_16.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_16.UseMnemonic = True
		Me._lblDay_16.Visible = True
		Me._lblDay_16.AutoSize = False
		Me._lblDay_16.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_16.Name = "_lblDay_16"
		Me._lblDay_15.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_15.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_15.Text = "1"
		Me._lblDay_15.ForeColor = System.Drawing.Color.Black
		Me._lblDay_15.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_15.Location = New System.Drawing.Point(38, 80)
		Me._lblDay_15.TabIndex = 22
		Me._lblDay_15.Enabled = True
		Me._lblDay_15.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_15.UseMnemonic = True
		Me._lblDay_15.Visible = True
		Me._lblDay_15.AutoSize = False
		Me._lblDay_15.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_15.Name = "_lblDay_15"
		Me._lblDay_14.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_14.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_14.Text = "1"
		Me._lblDay_14.ForeColor = System.Drawing.Color.Black
		Me._lblDay_14.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_14.Location = New System.Drawing.Point(8, 80)
		Me._lblDay_14.TabIndex = 21
		Me._lblDay_14.Enabled = True
		Me._lblDay_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_14.UseMnemonic = True
		Me._lblDay_14.Visible = True
		Me._lblDay_14.AutoSize = False
		Me._lblDay_14.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_14.Name = "_lblDay_14"
		Me._lblDay_13.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_13.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_13.Text = "1"
		Me._lblDay_13.ForeColor = System.Drawing.Color.Red
		Me._lblDay_13.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_13.Location = New System.Drawing.Point(188, 64)
		Me._lblDay_13.TabIndex = 20
		Me._lblDay_13.Enabled = True
		Me._lblDay_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_13.UseMnemonic = True
		Me._lblDay_13.Visible = True
		Me._lblDay_13.AutoSize = False
		Me._lblDay_13.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_13.Name = "_lblDay_13"
		Me._lblDay_12.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_12.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_12.Text = "1"
		Me._lblDay_12.ForeColor = System.Drawing.Color.Black
		Me._lblDay_12.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_12.Location = New System.Drawing.Point(158, 64)
		Me._lblDay_12.TabIndex = 19
		Me._lblDay_12.Enabled = True
		Me._lblDay_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_12.UseMnemonic = True
		Me._lblDay_12.Visible = True
		Me._lblDay_12.AutoSize = False
		Me._lblDay_12.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_12.Name = "_lblDay_12"
		Me._lblDay_11.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_11.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_11.Text = "1"
		Me._lblDay_11.ForeColor = System.Drawing.Color.Black
		Me._lblDay_11.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_11.Location = New System.Drawing.Point(128, 64)
		Me._lblDay_11.TabIndex = 18
		Me._lblDay_11.Enabled = True
		Me._lblDay_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_11.UseMnemonic = True
		Me._lblDay_11.Visible = True
		Me._lblDay_11.AutoSize = False
		Me._lblDay_11.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_11.Name = "_lblDay_11"
		Me._lblDay_10.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_10.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_10.Text = "1"
		Me._lblDay_10.ForeColor = System.Drawing.Color.Black
		Me._lblDay_10.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_10.Location = New System.Drawing.Point(98, 64)
		Me._lblDay_10.TabIndex = 17
		Me._lblDay_10.Enabled = True
		Me._lblDay_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_10.UseMnemonic = True
		Me._lblDay_10.Visible = True
		Me._lblDay_10.AutoSize = False
		Me._lblDay_10.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_10.Name = "_lblDay_10"
		Me._lblDay_9.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_9.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_9.Text = "1"
		Me._lblDay_9.ForeColor = System.Drawing.Color.Black
		Me._lblDay_9.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_9.Location = New System.Drawing.Point(68, 64)
		Me._lblDay_9.TabIndex = 16
		Me._lblDay_9.Enabled = True
		Me._lblDay_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_9.UseMnemonic = True
		Me._lblDay_9.Visible = True
		Me._lblDay_9.AutoSize = False
		Me._lblDay_9.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_9.Name = "_lblDay_9"
		Me._lblDay_8.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_8.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_8.Text = "1"
		Me._lblDay_8.ForeColor = System.Drawing.Color.Black
		Me._lblDay_8.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_8.Location = New System.Drawing.Point(38, 64)
		Me._lblDay_8.TabIndex = 15
		Me._lblDay_8.Enabled = True
		Me._lblDay_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_8.UseMnemonic = True
		Me._lblDay_8.Visible = True
		Me._lblDay_8.AutoSize = False
		Me._lblDay_8.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_8.Name = "_lblDay_8"
		Me._lblDay_7.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_7.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_7.Text = "1"
		Me._lblDay_7.ForeColor = System.Drawing.Color.Black
		Me._lblDay_7.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_7.Location = New System.Drawing.Point(8, 64)
		Me._lblDay_7.TabIndex = 14
		Me._lblDay_7.Enabled = True
		Me._lblDay_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_7.UseMnemonic = True
		Me._lblDay_7.Visible = True
		Me._lblDay_7.AutoSize = False
		Me._lblDay_7.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_7.Name = "_lblDay_7"
		Me._lblDay_6.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_6.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_6.Text = "1"
		Me._lblDay_6.ForeColor = System.Drawing.Color.Red
		Me._lblDay_6.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_6.Location = New System.Drawing.Point(188, 48)
		Me._lblDay_6.TabIndex = 13
		Me._lblDay_6.Enabled = True
		Me._lblDay_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_6.UseMnemonic = True
		Me._lblDay_6.Visible = True
		Me._lblDay_6.AutoSize = False
		Me._lblDay_6.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_6.Name = "_lblDay_6"
		Me._lblDay_5.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_5.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_5.Text = "1"
		Me._lblDay_5.ForeColor = System.Drawing.Color.Black
		Me._lblDay_5.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_5.Location = New System.Drawing.Point(158, 48)
		Me._lblDay_5.TabIndex = 12
		Me._lblDay_5.Enabled = True
		Me._lblDay_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_5.UseMnemonic = True
		Me._lblDay_5.Visible = True
		Me._lblDay_5.AutoSize = False
		Me._lblDay_5.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_5.Name = "_lblDay_5"
		Me._lblDay_4.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_4.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_4.Text = "1"
		Me._lblDay_4.ForeColor = System.Drawing.Color.Black
		Me._lblDay_4.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_4.Location = New System.Drawing.Point(128, 48)
		Me._lblDay_4.TabIndex = 11
		Me._lblDay_4.Enabled = True
		Me._lblDay_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_4.UseMnemonic = True
		Me._lblDay_4.Visible = True
		Me._lblDay_4.AutoSize = False
		Me._lblDay_4.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_4.Name = "_lblDay_4"
		Me._lblDay_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_3.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_3.Text = "1"
		Me._lblDay_3.ForeColor = System.Drawing.Color.Black
		Me._lblDay_3.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_3.Location = New System.Drawing.Point(98, 48)
		Me._lblDay_3.TabIndex = 10
		Me._lblDay_3.Enabled = True
		Me._lblDay_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_3.UseMnemonic = True
		Me._lblDay_3.Visible = True
		Me._lblDay_3.AutoSize = False
		Me._lblDay_3.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_3.Name = "_lblDay_3"
		Me._lblDay_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_2.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_2.Text = "1"
		Me._lblDay_2.ForeColor = System.Drawing.Color.Black
		Me._lblDay_2.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_2.Location = New System.Drawing.Point(68, 48)
		Me._lblDay_2.TabIndex = 9
		Me._lblDay_2.Enabled = True
		Me._lblDay_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_2.UseMnemonic = True
		Me._lblDay_2.Visible = True
		Me._lblDay_2.AutoSize = False
		Me._lblDay_2.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_2.Name = "_lblDay_2"
		Me._lblDay_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_1.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_1.Text = "1"
		Me._lblDay_1.ForeColor = System.Drawing.Color.Black
		Me._lblDay_1.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_1.Location = New System.Drawing.Point(38, 48)
		Me._lblDay_1.TabIndex = 8
		Me._lblDay_1.Enabled = True
		Me._lblDay_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_1.UseMnemonic = True
		Me._lblDay_1.Visible = True
		Me._lblDay_1.AutoSize = False
		Me._lblDay_1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_1.Name = "_lblDay_1"
		Me._lblDay_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDay_0.BackColor = System.Drawing.Color.Transparent
		Me._lblDay_0.Text = "1"
		Me._lblDay_0.ForeColor = System.Drawing.Color.Black
		Me._lblDay_0.Size = New System.Drawing.Size(31, 16)
		Me._lblDay_0.Location = New System.Drawing.Point(8, 48)
		Me._lblDay_0.TabIndex = 7
		Me._lblDay_0.Enabled = True
		Me._lblDay_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDay_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDay_0.UseMnemonic = True
		Me._lblDay_0.Visible = True
		Me._lblDay_0.AutoSize = False
		Me._lblDay_0.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblDay_0.Name = "_lblDay_0"
		Me._lbl_6.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lbl_6.BackColor = System.Drawing.Color.Transparent
		Me._lbl_6.Text = "Sa."
		Me._lbl_6.ForeColor = System.Drawing.Color.Black
		Me._lbl_6.Size = New System.Drawing.Size(32, 15)
		Me._lbl_6.Location = New System.Drawing.Point(156, 26)
		Me._lbl_6.TabIndex = 0
		Me._lbl_6.Enabled = True
		Me._lbl_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_6.UseMnemonic = True
		Me._lbl_6.Visible = True
		Me._lbl_6.AutoSize = False
		Me._lbl_6.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lbl_6.Name = "_lbl_6"
		Me._lbl_5.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lbl_5.BackColor = System.Drawing.Color.Transparent
		Me._lbl_5.Text = "Fr."
		Me._lbl_5.ForeColor = System.Drawing.Color.Black
		Me._lbl_5.Size = New System.Drawing.Size(32, 15)
		Me._lbl_5.Location = New System.Drawing.Point(126, 26)
		Me._lbl_5.TabIndex = 3
		Me._lbl_5.Enabled = True
		Me._lbl_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_5.UseMnemonic = True
		Me._lbl_5.Visible = True
		Me._lbl_5.AutoSize = False
		Me._lbl_5.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lbl_5.Name = "_lbl_5"
		Me._lbl_4.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lbl_4.BackColor = System.Drawing.Color.Transparent
		Me._lbl_4.Text = "Do."
		Me._lbl_4.ForeColor = System.Drawing.Color.Black
		Me._lbl_4.Size = New System.Drawing.Size(32, 15)
		Me._lbl_4.Location = New System.Drawing.Point(98, 26)
		Me._lbl_4.TabIndex = 6
		Me._lbl_4.Enabled = True
		Me._lbl_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_4.UseMnemonic = True
		Me._lbl_4.Visible = True
		Me._lbl_4.AutoSize = False
		Me._lbl_4.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lbl_4.Name = "_lbl_4"
		Me._lbl_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lbl_3.BackColor = System.Drawing.Color.Transparent
		Me._lbl_3.Text = "Mi."
		Me._lbl_3.ForeColor = System.Drawing.Color.Black
		Me._lbl_3.Size = New System.Drawing.Size(32, 15)
		Me._lbl_3.Location = New System.Drawing.Point(68, 26)
		Me._lbl_3.TabIndex = 5
		Me._lbl_3.Enabled = True
		Me._lbl_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_3.UseMnemonic = True
		Me._lbl_3.Visible = True
		Me._lbl_3.AutoSize = False
		Me._lbl_3.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lbl_3.Name = "_lbl_3"
		Me._lbl_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lbl_2.BackColor = System.Drawing.Color.Transparent
		Me._lbl_2.Text = "Di."
		Me._lbl_2.ForeColor = System.Drawing.Color.Black
		Me._lbl_2.Size = New System.Drawing.Size(32, 15)
		Me._lbl_2.Location = New System.Drawing.Point(38, 26)
		Me._lbl_2.TabIndex = 4
		Me._lbl_2.Enabled = True
		Me._lbl_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_2.UseMnemonic = True
		Me._lbl_2.Visible = True
		Me._lbl_2.AutoSize = False
		Me._lbl_2.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lbl_2.Name = "_lbl_2"
		Me._lbl_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lbl_1.BackColor = System.Drawing.Color.Transparent
		Me._lbl_1.Text = "Mo."
		Me._lbl_1.ForeColor = System.Drawing.Color.Black
		Me._lbl_1.Size = New System.Drawing.Size(32, 15)
		Me._lbl_1.Location = New System.Drawing.Point(8, 26)
		Me._lbl_1.TabIndex = 2
		Me._lbl_1.Enabled = True
		Me._lbl_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_1.UseMnemonic = True
		Me._lbl_1.Visible = True
		Me._lbl_1.AutoSize = False
		Me._lbl_1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lbl_1.Name = "_lbl_1"
		Me._lbl_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lbl_0.BackColor = System.Drawing.Color.Transparent
		Me._lbl_0.Text = "So."
		Me._lbl_0.ForeColor = System.Drawing.Color.Red
		Me._lbl_0.Size = New System.Drawing.Size(32, 15)
		Me._lbl_0.Location = New System.Drawing.Point(184, 26)
		Me._lbl_0.TabIndex = 1
		Me._lbl_0.Enabled = True
		Me._lbl_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_0.UseMnemonic = True
		Me._lbl_0.Visible = True
		Me._lbl_0.AutoSize = False
		Me._lbl_0.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lbl_0.Name = "_lbl_0"
		Me._Line1_0.BackColor = System.Drawing.Color.FromARGB(128, 128, 128)
		Me._Line1_0.Visible = True
		Me._Line1_0.Location = New System.Drawing.Point(0, 43)
		Me._Line1_0.Size = New System.Drawing.Size(232, 1)
		Me._Line1_0.Name = "_Line1_0"
		Me._Line1_1.BackColor = System.Drawing.Color.White
		Me._Line1_1.Visible = True
		Me._Line1_1.Location = New System.Drawing.Point(0, 44)
		Me._Line1_1.Size = New System.Drawing.Size(234, 1)
		Me._Line1_1.Name = "_Line1_1"
		Me.Controls.Add(Image1)
		Me.Controls.Add(_lblDay_36)
		Me.Controls.Add(_lblDay_35)
		Me.Controls.Add(_lblDay_34)
		Me.Controls.Add(_lblDay_33)
		Me.Controls.Add(_lblDay_32)
		Me.Controls.Add(_lblDay_31)
		Me.Controls.Add(_lblDay_30)
		Me.Controls.Add(_lblDay_29)
		Me.Controls.Add(_lblDay_28)
		Me.Controls.Add(_lblDay_27)
		Me.Controls.Add(_lblDay_26)
		Me.Controls.Add(_lblDay_25)
		Me.Controls.Add(_lblDay_24)
		Me.Controls.Add(_lblDay_23)
		Me.Controls.Add(_lblDay_22)
		Me.Controls.Add(_lblDay_21)
		Me.Controls.Add(_lblDay_20)
		Me.Controls.Add(_lblDay_19)
		Me.Controls.Add(_lblDay_18)
		Me.Controls.Add(_lblDay_17)
		Me.Controls.Add(_lblDay_16)
		Me.Controls.Add(_lblDay_15)
		Me.Controls.Add(_lblDay_14)
		Me.Controls.Add(_lblDay_13)
		Me.Controls.Add(_lblDay_12)
		Me.Controls.Add(_lblDay_11)
		Me.Controls.Add(_lblDay_10)
		Me.Controls.Add(_lblDay_9)
		Me.Controls.Add(_lblDay_8)
		Me.Controls.Add(_lblDay_7)
		Me.Controls.Add(_lblDay_6)
		Me.Controls.Add(_lblDay_5)
		Me.Controls.Add(_lblDay_4)
		Me.Controls.Add(_lblDay_3)
		Me.Controls.Add(_lblDay_2)
		Me.Controls.Add(_lblDay_1)
		Me.Controls.Add(_lblDay_0)
		Me.Controls.Add(_lbl_6)
		Me.Controls.Add(_lbl_5)
		Me.Controls.Add(_lbl_4)
		Me.Controls.Add(_lbl_3)
		Me.Controls.Add(_lbl_2)
		Me.Controls.Add(_lbl_1)
		Me.Controls.Add(_lbl_0)
		Me.Controls.Add(_Line1_0)
		Me.Controls.Add(_Line1_1)
		Me.Line1.SetIndex(_Line1_0, CType(0, Short))
		Me.Line1.SetIndex(_Line1_1, CType(1, Short))
		Me.lbl.SetIndex(_lbl_6, CType(6, Short))
		Me.lbl.SetIndex(_lbl_5, CType(5, Short))
		Me.lbl.SetIndex(_lbl_4, CType(4, Short))
		Me.lbl.SetIndex(_lbl_3, CType(3, Short))
		Me.lbl.SetIndex(_lbl_2, CType(2, Short))
		Me.lbl.SetIndex(_lbl_1, CType(1, Short))
		Me.lbl.SetIndex(_lbl_0, CType(0, Short))
		Me.lblDay.SetIndex(_lblDay_36, CType(36, Short))
		Me.lblDay.SetIndex(_lblDay_35, CType(35, Short))
		Me.lblDay.SetIndex(_lblDay_34, CType(34, Short))
		Me.lblDay.SetIndex(_lblDay_33, CType(33, Short))
		Me.lblDay.SetIndex(_lblDay_32, CType(32, Short))
		Me.lblDay.SetIndex(_lblDay_31, CType(31, Short))
		Me.lblDay.SetIndex(_lblDay_30, CType(30, Short))
		Me.lblDay.SetIndex(_lblDay_29, CType(29, Short))
		Me.lblDay.SetIndex(_lblDay_28, CType(28, Short))
		Me.lblDay.SetIndex(_lblDay_27, CType(27, Short))
		Me.lblDay.SetIndex(_lblDay_26, CType(26, Short))
		Me.lblDay.SetIndex(_lblDay_25, CType(25, Short))
		Me.lblDay.SetIndex(_lblDay_24, CType(24, Short))
		Me.lblDay.SetIndex(_lblDay_23, CType(23, Short))
		Me.lblDay.SetIndex(_lblDay_22, CType(22, Short))
		Me.lblDay.SetIndex(_lblDay_21, CType(21, Short))
		Me.lblDay.SetIndex(_lblDay_20, CType(20, Short))
		Me.lblDay.SetIndex(_lblDay_19, CType(19, Short))
		Me.lblDay.SetIndex(_lblDay_18, CType(18, Short))
		Me.lblDay.SetIndex(_lblDay_17, CType(17, Short))
		Me.lblDay.SetIndex(_lblDay_16, CType(16, Short))
		Me.lblDay.SetIndex(_lblDay_15, CType(15, Short))
		Me.lblDay.SetIndex(_lblDay_14, CType(14, Short))
		Me.lblDay.SetIndex(_lblDay_13, CType(13, Short))
		Me.lblDay.SetIndex(_lblDay_12, CType(12, Short))
		Me.lblDay.SetIndex(_lblDay_11, CType(11, Short))
		Me.lblDay.SetIndex(_lblDay_10, CType(10, Short))
		Me.lblDay.SetIndex(_lblDay_9, CType(9, Short))
		Me.lblDay.SetIndex(_lblDay_8, CType(8, Short))
		Me.lblDay.SetIndex(_lblDay_7, CType(7, Short))
		Me.lblDay.SetIndex(_lblDay_6, CType(6, Short))
		Me.lblDay.SetIndex(_lblDay_5, CType(5, Short))
		Me.lblDay.SetIndex(_lblDay_4, CType(4, Short))
		Me.lblDay.SetIndex(_lblDay_3, CType(3, Short))
		Me.lblDay.SetIndex(_lblDay_2, CType(2, Short))
		Me.lblDay.SetIndex(_lblDay_1, CType(1, Short))
		Me.lblDay.SetIndex(_lblDay_0, CType(0, Short))
		CType(Me.lblDay, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lbl, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Line1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
