<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAnzeigetafelSteuerung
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
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents cboFormular As System.Windows.Forms.ComboBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents txtInhalt As System.Windows.Forms.TextBox
	Public WithEvents cmdAnzeigen As System.Windows.Forms.Button
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Public WithEvents lblMeldung As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.Label1 = New System.Windows.Forms.Label
		Me.cboFormular = New System.Windows.Forms.ComboBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.txtInhalt = New System.Windows.Forms.TextBox
		Me.cmdAnzeigen = New System.Windows.Forms.Button
		Me.cmdAbbrechen = New System.Windows.Forms.Button
		Me.lblMeldung = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.Text = "Remoteanzeige steuern"
		Me.ClientSize = New System.Drawing.Size(440, 320)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.Name = "frmAnzeigetafelSteuerung"
		Me.Label1.Text = "Anzeige"
		Me.Label1.Location = New System.Drawing.Point(16, 20)
		Me.Label1.Size = New System.Drawing.Size(80, 17)
		Me.Label1.TabIndex = 0
		Me.Label1.Name = "Label1"
		Me.cboFormular.Location = New System.Drawing.Point(104, 16)
		Me.cboFormular.Size = New System.Drawing.Size(200, 21)
		Me.cboFormular.TabIndex = 1
		Me.cboFormular.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboFormular.Name = "cboFormular"
		Me.Label2.Text = "Inhalt (Schlüssel=Text je Zeile)"
		Me.Label2.Location = New System.Drawing.Point(16, 48)
		Me.Label2.Size = New System.Drawing.Size(300, 17)
		Me.Label2.TabIndex = 2
		Me.Label2.Name = "Label2"
		Me.txtInhalt.Location = New System.Drawing.Point(16, 68)
		Me.txtInhalt.Size = New System.Drawing.Size(408, 180)
		Me.txtInhalt.TabIndex = 3
		Me.txtInhalt.Multiline = True
		Me.txtInhalt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtInhalt.AcceptsReturn = True
		Me.txtInhalt.Name = "txtInhalt"
		Me.cmdAnzeigen.Text = "&Anzeigen"
		Me.cmdAnzeigen.Location = New System.Drawing.Point(16, 260)
		Me.cmdAnzeigen.Size = New System.Drawing.Size(113, 25)
		Me.cmdAnzeigen.TabIndex = 4
		Me.cmdAnzeigen.Name = "cmdAnzeigen"
		Me.cmdAbbrechen.Text = "&Abbrechen"
		Me.cmdAbbrechen.Location = New System.Drawing.Point(144, 260)
		Me.cmdAbbrechen.Size = New System.Drawing.Size(113, 25)
		Me.cmdAbbrechen.TabIndex = 5
		Me.cmdAbbrechen.Name = "cmdAbbrechen"
		Me.lblMeldung.Text = ""
		Me.lblMeldung.Location = New System.Drawing.Point(16, 292)
		Me.lblMeldung.Size = New System.Drawing.Size(408, 20)
		Me.lblMeldung.TabIndex = 6
		Me.lblMeldung.Name = "lblMeldung"
		Me.Controls.Add(Label1)
		Me.Controls.Add(cboFormular)
		Me.Controls.Add(Label2)
		Me.Controls.Add(txtInhalt)
		Me.Controls.Add(cmdAnzeigen)
		Me.Controls.Add(cmdAbbrechen)
		Me.Controls.Add(lblMeldung)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region
End Class
