Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmAbout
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
    Public WithEvents cmdSysInfo As System.Windows.Forms.Button
    Public WithEvents OK As System.Windows.Forms.Button
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Picture1 As System.Windows.Forms.PictureBox
    Public WithEvents lblSeriennummer As System.Windows.Forms.Label
    Public WithEvents ProgAutor As System.Windows.Forms.Label
    Public WithEvents ProgVersion As System.Windows.Forms.Label
    Public WithEvents ProgName As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAbout))
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSysInfo = New System.Windows.Forms.Button()
        Me.OK = New System.Windows.Forms.Button()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.Picture1 = New System.Windows.Forms.PictureBox()
        Me.lblSeriennummer = New System.Windows.Forms.Label()
        Me.ProgAutor = New System.Windows.Forms.Label()
        Me.ProgVersion = New System.Windows.Forms.Label()
        Me.ProgName = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        '
        'frmAbout
        '
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Text = "Info über ..."
        Me.ClientSize = New System.Drawing.Size(463, 195)
        Me.Location = New System.Drawing.Point(140, 113)
        Me.ControlBox = False
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ShowInTaskbar = False
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Enabled = True
        Me.KeyPreview = False
        Me.MaximizeBox = True
        Me.MinimizeBox = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "frmAbout"
        '
        'cmdSysInfo
        '
        Me.cmdSysInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdSysInfo.Text = "&Systeminformation"
        Me.cmdSysInfo.Size = New System.Drawing.Size(161, 25)
        Me.cmdSysInfo.Location = New System.Drawing.Point(16, 160)
        Me.cmdSysInfo.TabIndex = 6
        Me.cmdSysInfo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSysInfo.CausesValidation = True
        Me.cmdSysInfo.Enabled = True
        Me.cmdSysInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSysInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSysInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSysInfo.TabStop = True
        Me.cmdSysInfo.Name = "cmdSysInfo"
        '
        'OK
        '
        Me.OK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.OK.Text = "OK"
        Me.AcceptButton = Me.OK
        Me.OK.Size = New System.Drawing.Size(161, 25)
        Me.OK.Location = New System.Drawing.Point(288, 160)
        Me.OK.TabIndex = 3
        Me.OK.BackColor = System.Drawing.SystemColors.Control
        Me.OK.CausesValidation = True
        Me.OK.Enabled = True
        Me.OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OK.TabStop = True
        Me.OK.Name = "OK"
        '
        'Frame1
        '
        Me.Frame1.Size = New System.Drawing.Size(433, 8)
        Me.Frame1.Location = New System.Drawing.Point(16, 144)
        Me.Frame1.TabIndex = 4
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Enabled = True
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Visible = True
        Me.Frame1.Name = "Frame1"
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.Window
        Me.Picture1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Picture1.Size = New System.Drawing.Size(34, 34)
        Me.Picture1.Location = New System.Drawing.Point(48, 32)
        Me.Picture1.Image = CType(resources.GetObject("Picture1.Image"), System.Drawing.Image)
        Me.Picture1.TabIndex = 5
        Me.Picture1.Dock = System.Windows.Forms.DockStyle.None
        Me.Picture1.CausesValidation = True
        Me.Picture1.Enabled = True
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.TabStop = True
        Me.Picture1.Visible = True
        Me.Picture1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Picture1.Name = "Picture1"
        '
        'lblSeriennummer
        '
        Me.lblSeriennummer.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblSeriennummer.Text = "Seriennummer ...."
        Me.lblSeriennummer.Size = New System.Drawing.Size(300, 17)
        Me.lblSeriennummer.Location = New System.Drawing.Point(136, 112)
        Me.lblSeriennummer.TabIndex = 7
        Me.lblSeriennummer.BackColor = System.Drawing.SystemColors.Control
        Me.lblSeriennummer.Enabled = True
        Me.lblSeriennummer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSeriennummer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSeriennummer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSeriennummer.UseMnemonic = True
        Me.lblSeriennummer.Visible = True
        Me.lblSeriennummer.AutoSize = False
        Me.lblSeriennummer.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblSeriennummer.Name = "lblSeriennummer"
        '
        'ProgAutor
        '
        Me.ProgAutor.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ProgAutor.Text = "Label3"
        Me.ProgAutor.Size = New System.Drawing.Size(300, 17)
        Me.ProgAutor.Location = New System.Drawing.Point(134, 80)
        Me.ProgAutor.TabIndex = 2
        Me.ProgAutor.BackColor = System.Drawing.SystemColors.Control
        Me.ProgAutor.Enabled = True
        Me.ProgAutor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProgAutor.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProgAutor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProgAutor.UseMnemonic = True
        Me.ProgAutor.Visible = True
        Me.ProgAutor.AutoSize = False
        Me.ProgAutor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ProgAutor.Name = "ProgAutor"
        '
        'ProgVersion
        '
        Me.ProgVersion.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ProgVersion.Text = "Label2"
        Me.ProgVersion.Size = New System.Drawing.Size(300, 17)
        Me.ProgVersion.Location = New System.Drawing.Point(134, 40)
        Me.ProgVersion.TabIndex = 1
        Me.ProgVersion.BackColor = System.Drawing.SystemColors.Control
        Me.ProgVersion.Enabled = True
        Me.ProgVersion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProgVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProgVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProgVersion.UseMnemonic = True
        Me.ProgVersion.Visible = True
        Me.ProgVersion.AutoSize = False
        Me.ProgVersion.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ProgVersion.Name = "ProgVersion"
        '
        'ProgName
        '
        Me.ProgName.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ProgName.Text = "Label1"
        Me.ProgName.Size = New System.Drawing.Size(300, 17)
        Me.ProgName.Location = New System.Drawing.Point(134, 16)
        Me.ProgName.TabIndex = 0
        Me.ProgName.BackColor = System.Drawing.SystemColors.Control
        Me.ProgName.Enabled = True
        Me.ProgName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProgName.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProgName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProgName.UseMnemonic = True
        Me.ProgName.Visible = True
        Me.ProgName.AutoSize = False
        Me.ProgName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ProgName.Name = "ProgName"
        Me.Controls.Add(cmdSysInfo)
        Me.Controls.Add(OK)
        Me.Controls.Add(Frame1)
        Me.Controls.Add(Picture1)
        Me.Controls.Add(lblSeriennummer)
        Me.Controls.Add(ProgAutor)
        Me.Controls.Add(ProgVersion)
        Me.Controls.Add(ProgName)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region 
End Class
