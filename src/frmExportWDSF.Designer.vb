<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmExportWDSF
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
	Public WithEvents cboZeile As System.Windows.Forms.ComboBox
	Public WithEvents cmdTeilnehmer As System.Windows.Forms.Button
	Public WithEvents cmdErgebnis As System.Windows.Forms.Button
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents cboStatus As System.Windows.Forms.ComboBox
	Public WithEvents cmdStatus As System.Windows.Forms.Button
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Public WithEvents lblMeldung As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.Label1 = New System.Windows.Forms.Label
		Me.cboZeile = New System.Windows.Forms.ComboBox
		Me.cmdTeilnehmer = New System.Windows.Forms.Button
		Me.cmdErgebnis = New System.Windows.Forms.Button
		Me.Label2 = New System.Windows.Forms.Label
		Me.cboStatus = New System.Windows.Forms.ComboBox
		Me.cmdStatus = New System.Windows.Forms.Button
		Me.cmdAbbrechen = New System.Windows.Forms.Button
		Me.lblMeldung = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.Text = "Daten exportieren - WDSF"
		Me.ClientSize = New System.Drawing.Size(440, 240)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.Name = "frmExportWDSF"
		Me.Label1.Text = "Klasse"
		Me.Label1.Location = New System.Drawing.Point(16, 20)
		Me.Label1.Size = New System.Drawing.Size(80, 17)
		Me.Label1.TabIndex = 0
		Me.Label1.Name = "Label1"
		Me.cboZeile.Location = New System.Drawing.Point(104, 16)
		Me.cboZeile.Size = New System.Drawing.Size(320, 21)
		Me.cboZeile.TabIndex = 1
		Me.cboZeile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboZeile.Name = "cboZeile"
		Me.cmdTeilnehmer.Text = "&Teilnehmer übertragen"
		Me.cmdTeilnehmer.Location = New System.Drawing.Point(16, 52)
		Me.cmdTeilnehmer.Size = New System.Drawing.Size(200, 25)
		Me.cmdTeilnehmer.TabIndex = 2
		Me.cmdTeilnehmer.Name = "cmdTeilnehmer"
		Me.cmdErgebnis.Text = "&Ergebnis übertragen"
		Me.cmdErgebnis.Location = New System.Drawing.Point(224, 52)
		Me.cmdErgebnis.Size = New System.Drawing.Size(200, 25)
		Me.cmdErgebnis.TabIndex = 3
		Me.cmdErgebnis.Name = "cmdErgebnis"
		Me.Label2.Text = "Status"
		Me.Label2.Location = New System.Drawing.Point(16, 96)
		Me.Label2.Size = New System.Drawing.Size(80, 17)
		Me.Label2.TabIndex = 4
		Me.Label2.Name = "Label2"
		Me.cboStatus.Location = New System.Drawing.Point(104, 92)
		Me.cboStatus.Size = New System.Drawing.Size(200, 21)
		Me.cboStatus.TabIndex = 5
		Me.cboStatus.Name = "cboStatus"
		Me.cmdStatus.Text = "&Status setzen"
		Me.cmdStatus.Location = New System.Drawing.Point(312, 90)
		Me.cmdStatus.Size = New System.Drawing.Size(112, 25)
		Me.cmdStatus.TabIndex = 6
		Me.cmdStatus.Name = "cmdStatus"
		Me.cmdAbbrechen.Text = "&Abbrechen"
		Me.cmdAbbrechen.Location = New System.Drawing.Point(312, 128)
		Me.cmdAbbrechen.Size = New System.Drawing.Size(112, 25)
		Me.cmdAbbrechen.TabIndex = 7
		Me.cmdAbbrechen.Name = "cmdAbbrechen"
		Me.lblMeldung.Text = ""
		Me.lblMeldung.Location = New System.Drawing.Point(16, 168)
		Me.lblMeldung.Size = New System.Drawing.Size(408, 60)
		Me.lblMeldung.TabIndex = 8
		Me.lblMeldung.Name = "lblMeldung"
		Me.Controls.Add(Label1)
		Me.Controls.Add(cboZeile)
		Me.Controls.Add(cmdTeilnehmer)
		Me.Controls.Add(cmdErgebnis)
		Me.Controls.Add(Label2)
		Me.Controls.Add(cboStatus)
		Me.Controls.Add(cmdStatus)
		Me.Controls.Add(cmdAbbrechen)
		Me.Controls.Add(lblMeldung)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region
End Class
