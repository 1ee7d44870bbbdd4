<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmKommunikation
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
	'Für den Windows Form-Designer erforderlich
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtPort As System.Windows.Forms.TextBox
	Public WithEvents Timer1 As System.Windows.Forms.Timer
	Public WithEvents txtSend As System.Windows.Forms.TextBox
	Public WithEvents txtChat As System.Windows.Forms.TextBox
	Public WithEvents cmdJoin As System.Windows.Forms.Button
	Public WithEvents cmdHost As System.Windows.Forms.Button
	Public WithEvents txtIP As System.Windows.Forms.TextBox
	Public WithEvents Winsock As AxMSWinsockLib.AxWinsock
	Public WithEvents Winsock1 As AxMSWinsockLib.AxWinsock
	'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich
	'Sie kann mit dem Windows Form-Designer modifiziert werden.
	'Die Prozedur nicht mit dem Code-Editor modifizieren.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmKommunikation))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.txtPort = New System.Windows.Forms.TextBox
		Me.Timer1 = New System.Windows.Forms.Timer(components)
		Me.txtSend = New System.Windows.Forms.TextBox
		Me.txtChat = New System.Windows.Forms.TextBox
		Me.cmdJoin = New System.Windows.Forms.Button
		Me.cmdHost = New System.Windows.Forms.Button
		Me.txtIP = New System.Windows.Forms.TextBox
		Me.Winsock = New AxMSWinsockLib.AxWinsock
		Me.Winsock1 = New AxMSWinsockLib.AxWinsock
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		CType(Me.Winsock, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Winsock1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Text = "Tic tac toe"
		Me.ClientSize = New System.Drawing.Size(257, 307)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ControlBox = True
		Me.Enabled = True
		Me.KeyPreview = False
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = True
		Me.HelpButton = False
		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		Me.Name = "frmKommunikation"
		Me.txtPort.AutoSize = False
		Me.txtPort.Size = New System.Drawing.Size(89, 19)
		Me.txtPort.Location = New System.Drawing.Point(112, 184)
		Me.txtPort.TabIndex = 5
		Me.txtPort.AcceptsReturn = True
		Me.txtPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtPort.BackColor = System.Drawing.SystemColors.Window
		Me.txtPort.CausesValidation = True
		Me.txtPort.Enabled = True
		Me.txtPort.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPort.HideSelection = True
		Me.txtPort.ReadOnly = False
		Me.txtPort.MaxLength = 0
		Me.txtPort.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPort.MultiLine = False
		Me.txtPort.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPort.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtPort.TabStop = True
		Me.txtPort.Visible = True
		Me.txtPort.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtPort.Name = "txtPort"
		Me.Timer1.Enabled = False
		Me.Timer1.Interval = 1
		Me.txtSend.AutoSize = False
		Me.txtSend.Size = New System.Drawing.Size(241, 19)
		Me.txtSend.Location = New System.Drawing.Point(8, 280)
		Me.txtSend.MaxLength = 75
		Me.txtSend.TabIndex = 4
		Me.txtSend.AcceptsReturn = True
		Me.txtSend.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtSend.BackColor = System.Drawing.SystemColors.Window
		Me.txtSend.CausesValidation = True
		Me.txtSend.Enabled = True
		Me.txtSend.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSend.HideSelection = True
		Me.txtSend.ReadOnly = False
		Me.txtSend.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSend.MultiLine = False
		Me.txtSend.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSend.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtSend.TabStop = True
		Me.txtSend.Visible = True
		Me.txtSend.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtSend.Name = "txtSend"
		Me.txtChat.AutoSize = False
		Me.txtChat.Size = New System.Drawing.Size(241, 73)
		Me.txtChat.Location = New System.Drawing.Point(8, 8)
		Me.txtChat.ReadOnly = True
		Me.txtChat.MultiLine = True
		Me.txtChat.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtChat.TabIndex = 3
		Me.txtChat.AcceptsReturn = True
		Me.txtChat.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtChat.BackColor = System.Drawing.SystemColors.Window
		Me.txtChat.CausesValidation = True
		Me.txtChat.Enabled = True
		Me.txtChat.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtChat.HideSelection = True
		Me.txtChat.MaxLength = 0
		Me.txtChat.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtChat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtChat.TabStop = True
		Me.txtChat.Visible = True
		Me.txtChat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtChat.Name = "txtChat"
		Me.cmdJoin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdJoin.Text = "Join"
		Me.cmdJoin.Size = New System.Drawing.Size(89, 25)
		Me.cmdJoin.Location = New System.Drawing.Point(8, 160)
		Me.cmdJoin.TabIndex = 2
		Me.cmdJoin.BackColor = System.Drawing.SystemColors.Control
		Me.cmdJoin.CausesValidation = True
		Me.cmdJoin.Enabled = True
		Me.cmdJoin.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdJoin.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdJoin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdJoin.TabStop = True
		Me.cmdJoin.Name = "cmdJoin"
		Me.cmdHost.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdHost.Text = "Host"
		Me.cmdHost.Size = New System.Drawing.Size(89, 25)
		Me.cmdHost.Location = New System.Drawing.Point(8, 136)
		Me.cmdHost.TabIndex = 1
		Me.cmdHost.BackColor = System.Drawing.SystemColors.Control
		Me.cmdHost.CausesValidation = True
		Me.cmdHost.Enabled = True
		Me.cmdHost.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdHost.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdHost.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdHost.TabStop = True
		Me.cmdHost.Name = "cmdHost"
		Me.txtIP.AutoSize = False
		Me.txtIP.Size = New System.Drawing.Size(89, 19)
		Me.txtIP.Location = New System.Drawing.Point(8, 184)
		Me.txtIP.TabIndex = 0
		Me.txtIP.Text = "127.0.0.1"
		Me.txtIP.AcceptsReturn = True
		Me.txtIP.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtIP.BackColor = System.Drawing.SystemColors.Window
		Me.txtIP.CausesValidation = True
		Me.txtIP.Enabled = True
		Me.txtIP.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIP.HideSelection = True
		Me.txtIP.ReadOnly = False
		Me.txtIP.MaxLength = 0
		Me.txtIP.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIP.MultiLine = False
		Me.txtIP.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIP.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtIP.TabStop = True
		Me.txtIP.Visible = True
		Me.txtIP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtIP.Name = "txtIP"
		Me.Winsock.OcxState = CType(resources.GetObject("Winsock.OcxState"), System.Windows.Forms.AxHost.State)
		Me.Winsock.Location = New System.Drawing.Point(184, 128)
		Me.Winsock.Name = "Winsock"
		Me.Winsock1.OcxState = CType(resources.GetObject("Winsock1.OcxState"), System.Windows.Forms.AxHost.State)
		Me.Winsock1.Location = New System.Drawing.Point(216, 128)
		Me.Winsock1.Name = "Winsock1"
		Me.Controls.Add(txtPort)
		Me.Controls.Add(txtSend)
		Me.Controls.Add(txtChat)
		Me.Controls.Add(cmdJoin)
		Me.Controls.Add(cmdHost)
		Me.Controls.Add(txtIP)
		Me.Controls.Add(Winsock)
		Me.Controls.Add(Winsock1)
		CType(Me.Winsock1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Winsock, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
