Option Strict Off
Option Explicit On
Partial Class frmSeriennummer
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
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Public WithEvents cmdSpeichern As System.Windows.Forms.Button
	Public WithEvents txtKey As System.Windows.Forms.TextBox
    Public WithEvents txtSeriennummer As System.Windows.Forms.TextBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.cmdAbbrechen = New System.Windows.Forms.Button
Me.cmdSpeichern = New System.Windows.Forms.Button
Me.txtKey = New System.Windows.Forms.TextBox
Me.txtSeriennummer = New System.Windows.Forms.TextBox
Me.Label3 = New System.Windows.Forms.Label
Me.Label2 = New System.Windows.Forms.Label
Me.Label1 = New System.Windows.Forms.Label
Me.SuspendLayout()
'
'cmdAbbrechen
'
Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdAbbrechen.Location = New System.Drawing.Point(176, 96)
Me.cmdAbbrechen.Name = "cmdAbbrechen"
Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdAbbrechen.Size = New System.Drawing.Size(113, 25)
Me.cmdAbbrechen.TabIndex = 5
Me.cmdAbbrechen.Text = "&abbrechen"
Me.cmdAbbrechen.UseVisualStyleBackColor = False
'
'cmdSpeichern
'
Me.cmdSpeichern.BackColor = System.Drawing.SystemColors.Control
Me.cmdSpeichern.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdSpeichern.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdSpeichern.Location = New System.Drawing.Point(8, 96)
Me.cmdSpeichern.Name = "cmdSpeichern"
Me.cmdSpeichern.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdSpeichern.Size = New System.Drawing.Size(113, 25)
Me.cmdSpeichern.TabIndex = 4
Me.cmdSpeichern.Text = "&speichern"
Me.cmdSpeichern.UseVisualStyleBackColor = False
'
'txtKey
'
Me.txtKey.AcceptsReturn = True
Me.txtKey.BackColor = System.Drawing.SystemColors.Window
Me.txtKey.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtKey.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtKey.Location = New System.Drawing.Point(96, 64)
Me.txtKey.MaxLength = 0
Me.txtKey.Name = "txtKey"
Me.txtKey.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtKey.Size = New System.Drawing.Size(193, 19)
Me.txtKey.TabIndex = 2
'
'txtSeriennummer
'
Me.txtSeriennummer.AcceptsReturn = True
Me.txtSeriennummer.BackColor = System.Drawing.SystemColors.Window
Me.txtSeriennummer.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtSeriennummer.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtSeriennummer.Location = New System.Drawing.Point(96, 32)
Me.txtSeriennummer.MaxLength = 0
Me.txtSeriennummer.Name = "txtSeriennummer"
Me.txtSeriennummer.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtSeriennummer.Size = New System.Drawing.Size(193, 19)
Me.txtSeriennummer.TabIndex = 0
'
'Label3
'
Me.Label3.BackColor = System.Drawing.SystemColors.Control
Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label3.Location = New System.Drawing.Point(8, 8)
Me.Label3.Name = "Label3"
Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label3.Size = New System.Drawing.Size(281, 17)
Me.Label3.TabIndex = 6
Me.Label3.Text = "Geben Sie bitten die Seriennummer und den Keycode ein:"
'
'Label2
'
Me.Label2.BackColor = System.Drawing.SystemColors.Control
Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label2.Location = New System.Drawing.Point(8, 64)
Me.Label2.Name = "Label2"
Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label2.Size = New System.Drawing.Size(81, 17)
Me.Label2.TabIndex = 3
Me.Label2.Text = "Keycode:"
Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'Label1
'
Me.Label1.BackColor = System.Drawing.SystemColors.Control
Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label1.Location = New System.Drawing.Point(8, 32)
Me.Label1.Name = "Label1"
Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label1.Size = New System.Drawing.Size(81, 17)
Me.Label1.TabIndex = 1
Me.Label1.Text = "Seriennummer:"
Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'frmSeriennummer
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.SystemColors.Control
Me.ClientSize = New System.Drawing.Size(299, 136)
Me.Controls.Add(Me.cmdAbbrechen)
Me.Controls.Add(Me.cmdSpeichern)
Me.Controls.Add(Me.txtKey)
Me.Controls.Add(Me.txtSeriennummer)
Me.Controls.Add(Me.Label3)
Me.Controls.Add(Me.Label2)
Me.Controls.Add(Me.Label1)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.Location = New System.Drawing.Point(4, 23)
Me.Name = "frmSeriennummer"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Text = "Seriennummer"
Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
