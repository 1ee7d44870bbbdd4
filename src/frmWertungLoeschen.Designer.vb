<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmWertungLoeschen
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
	Public WithEvents txtNr As System.Windows.Forms.TextBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents txtZeile As System.Windows.Forms.TextBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents txtRunde As System.Windows.Forms.TextBox
	Public WithEvents cmdLoeschen As System.Windows.Forms.Button
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Public WithEvents lblMeldung As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.Label1 = New System.Windows.Forms.Label
		Me.txtNr = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.txtZeile = New System.Windows.Forms.TextBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.txtRunde = New System.Windows.Forms.TextBox
		Me.cmdLoeschen = New System.Windows.Forms.Button
		Me.cmdAbbrechen = New System.Windows.Forms.Button
		Me.lblMeldung = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.Text = "Wertungen löschen (Testdaten)"
		Me.ClientSize = New System.Drawing.Size(344, 200)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.Name = "frmWertungLoeschen"
		Me.Label1.Text = "Turnier-Nr."
		Me.Label1.Location = New System.Drawing.Point(16, 20)
		Me.Label1.Size = New System.Drawing.Size(100, 17)
		Me.Label1.TabIndex = 0
		Me.Label1.Name = "Label1"
		Me.txtNr.Location = New System.Drawing.Point(128, 16)
		Me.txtNr.Size = New System.Drawing.Size(65, 20)
		Me.txtNr.TabIndex = 1
		Me.txtNr.Name = "txtNr"
		Me.Label2.Text = "Zeile"
		Me.Label2.Location = New System.Drawing.Point(16, 48)
		Me.Label2.Size = New System.Drawing.Size(100, 17)
		Me.Label2.TabIndex = 2
		Me.Label2.Name = "Label2"
		Me.txtZeile.Location = New System.Drawing.Point(128, 44)
		Me.txtZeile.Size = New System.Drawing.Size(65, 20)
		Me.txtZeile.TabIndex = 3
		Me.txtZeile.Name = "txtZeile"
		Me.Label3.Text = "Runde"
		Me.Label3.Location = New System.Drawing.Point(16, 76)
		Me.Label3.Size = New System.Drawing.Size(100, 17)
		Me.Label3.TabIndex = 4
		Me.Label3.Name = "Label3"
		Me.txtRunde.Location = New System.Drawing.Point(128, 72)
		Me.txtRunde.Size = New System.Drawing.Size(65, 20)
		Me.txtRunde.TabIndex = 5
		Me.txtRunde.Name = "txtRunde"
		Me.cmdLoeschen.Text = "&Löschen"
		Me.cmdLoeschen.Location = New System.Drawing.Point(16, 112)
		Me.cmdLoeschen.Size = New System.Drawing.Size(113, 25)
		Me.cmdLoeschen.TabIndex = 6
		Me.cmdLoeschen.Name = "cmdLoeschen"
		Me.cmdAbbrechen.Text = "&Abbrechen"
		Me.cmdAbbrechen.Location = New System.Drawing.Point(144, 112)
		Me.cmdAbbrechen.Size = New System.Drawing.Size(113, 25)
		Me.cmdAbbrechen.TabIndex = 7
		Me.cmdAbbrechen.Name = "cmdAbbrechen"
		Me.lblMeldung.Text = ""
		Me.lblMeldung.Location = New System.Drawing.Point(16, 148)
		Me.lblMeldung.Size = New System.Drawing.Size(312, 40)
		Me.lblMeldung.TabIndex = 8
		Me.lblMeldung.Name = "lblMeldung"
		Me.Controls.Add(Label1)
		Me.Controls.Add(txtNr)
		Me.Controls.Add(Label2)
		Me.Controls.Add(txtZeile)
		Me.Controls.Add(Label3)
		Me.Controls.Add(txtRunde)
		Me.Controls.Add(cmdLoeschen)
		Me.Controls.Add(cmdAbbrechen)
		Me.Controls.Add(lblMeldung)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region
End Class
