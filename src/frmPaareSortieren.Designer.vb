<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmPaareSortieren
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
	Public WithEvents cmdSortieren As System.Windows.Forms.Button
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Public WithEvents lblMeldung As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.cmdSortieren = New System.Windows.Forms.Button
		Me.cmdAbbrechen = New System.Windows.Forms.Button
		Me.lblMeldung = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.Text = "Paare sortieren"
		Me.ClientSize = New System.Drawing.Size(312, 120)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.Name = "frmPaareSortieren"
		Me.cmdSortieren.Text = "&Sortieren"
		Me.cmdSortieren.Location = New System.Drawing.Point(24, 24)
		Me.cmdSortieren.Size = New System.Drawing.Size(113, 25)
		Me.cmdSortieren.TabIndex = 0
		Me.cmdSortieren.Name = "cmdSortieren"
		Me.cmdAbbrechen.Text = "&Abbrechen"
		Me.cmdAbbrechen.Location = New System.Drawing.Point(160, 24)
		Me.cmdAbbrechen.Size = New System.Drawing.Size(113, 25)
		Me.cmdAbbrechen.TabIndex = 1
		Me.cmdAbbrechen.Name = "cmdAbbrechen"
		Me.lblMeldung.Text = ""
		Me.lblMeldung.Location = New System.Drawing.Point(24, 72)
		Me.lblMeldung.Size = New System.Drawing.Size(264, 33)
		Me.lblMeldung.TabIndex = 2
		Me.lblMeldung.Name = "lblMeldung"
		Me.Controls.Add(cmdSortieren)
		Me.Controls.Add(cmdAbbrechen)
		Me.Controls.Add(lblMeldung)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region
End Class
