<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChairman
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents stbMeldung As System.Windows.Forms.StatusStrip
	Friend WithEvents stbMeldung01 As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Friend WithEvents txtChairmanPIN1 As System.Windows.Forms.TextBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents txtChairmanPIN2 As System.Windows.Forms.TextBox
	Friend WithEvents cmdSpeichernPIN As System.Windows.Forms.Button
	Friend WithEvents cboChairman As System.Windows.Forms.ComboBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.stbMeldung = New System.Windows.Forms.StatusStrip
		Me.stbMeldung01 = New System.Windows.Forms.ToolStripStatusLabel
		Me.cmdAbbrechen = New System.Windows.Forms.Button
		Me.txtChairmanPIN1 = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.txtChairmanPIN2 = New System.Windows.Forms.TextBox
		Me.cmdSpeichernPIN = New System.Windows.Forms.Button
		Me.cboChairman = New System.Windows.Forms.ComboBox
		Me.stbMeldung.SuspendLayout()
		Me.SuspendLayout()
		'
		'stbMeldung
		'
		Me.stbMeldung.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stbMeldung01})
		Me.stbMeldung.Location = New System.Drawing.Point(0, 251)
		Me.stbMeldung.Name = "stbMeldung"
		Me.stbMeldung.Size = New System.Drawing.Size(254, 22)
		Me.stbMeldung.TabIndex = 3
		Me.stbMeldung.Text = "StatusStrip1"
		'
		'stbMeldung01
		'
		Me.stbMeldung01.Name = "stbMeldung01"
		Me.stbMeldung01.Size = New System.Drawing.Size(19, 17)
		Me.stbMeldung01.Text = "..."
		'
		'cmdAbbrechen
		'
		Me.cmdAbbrechen.Location = New System.Drawing.Point(83, 202)
		Me.cmdAbbrechen.Name = "cmdAbbrechen"
		Me.cmdAbbrechen.Size = New System.Drawing.Size(160, 26)
		Me.cmdAbbrechen.TabIndex = 5
		Me.cmdAbbrechen.Text = "Abbrechen"
		Me.cmdAbbrechen.UseVisualStyleBackColor = True
		'
		'txtChairmanPIN1
		'
		Me.txtChairmanPIN1.Location = New System.Drawing.Point(143, 50)
		Me.txtChairmanPIN1.Name = "txtChairmanPIN1"
		Me.txtChairmanPIN1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.txtChairmanPIN1.Size = New System.Drawing.Size(100, 20)
		Me.txtChairmanPIN1.TabIndex = 6
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(12, 53)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(72, 13)
		Me.Label1.TabIndex = 7
		Me.Label1.Text = "Chairman-PIN"
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(12, 79)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(101, 13)
		Me.Label2.TabIndex = 9
		Me.Label2.Text = "Chairman-PIN Wdh."
		'
		'txtChairmanPIN2
		'
		Me.txtChairmanPIN2.Location = New System.Drawing.Point(143, 76)
		Me.txtChairmanPIN2.Name = "txtChairmanPIN2"
		Me.txtChairmanPIN2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.txtChairmanPIN2.Size = New System.Drawing.Size(100, 20)
		Me.txtChairmanPIN2.TabIndex = 8
		'
		'cmdSpeichernPIN
		'
		Me.cmdSpeichernPIN.Location = New System.Drawing.Point(15, 110)
		Me.cmdSpeichernPIN.Name = "cmdSpeichernPIN"
		Me.cmdSpeichernPIN.Size = New System.Drawing.Size(228, 23)
		Me.cmdSpeichernPIN.TabIndex = 10
		Me.cmdSpeichernPIN.Text = "Speichern PIN"
		Me.cmdSpeichernPIN.UseVisualStyleBackColor = True
		'
		'cboChairman
		'
		Me.cboChairman.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboChairman.FormattingEnabled = True
		Me.cboChairman.Location = New System.Drawing.Point(15, 22)
		Me.cboChairman.Name = "cboChairman"
		Me.cboChairman.Size = New System.Drawing.Size(228, 21)
		Me.cboChairman.Sorted = True
		Me.cboChairman.TabIndex = 1
		'
		'frmChairman
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(254, 273)
		Me.Controls.Add(Me.cboChairman)
		Me.Controls.Add(Me.cmdSpeichernPIN)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.txtChairmanPIN2)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.txtChairmanPIN1)
		Me.Controls.Add(Me.cmdAbbrechen)
		Me.Controls.Add(Me.stbMeldung)
		Me.Name = "frmChairman"
		Me.Text = "Chairman"
		Me.stbMeldung.ResumeLayout(False)
		Me.stbMeldung.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
