<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSonderzustand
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
	Public WithEvents cmdRetrieve As System.Windows.Forms.Button
	Public WithEvents cboZeile As System.Windows.Forms.ComboBox
	Public WithEvents txtNr As System.Windows.Forms.TextBox
	Public WithEvents cmdSpeichernBeenden As System.Windows.Forms.Button
	Public WithEvents cmdStart As System.Windows.Forms.Button
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdRetrieve = New System.Windows.Forms.Button
        Me.cboZeile = New System.Windows.Forms.ComboBox
        Me.txtNr = New System.Windows.Forms.TextBox
        Me.cmdSpeichernBeenden = New System.Windows.Forms.Button
        Me.cmdStart = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.DBGrid1 = New System.Windows.Forms.DataGridView
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        CType(Me.DBGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdRetrieve
        '
        Me.cmdRetrieve.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRetrieve.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRetrieve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRetrieve.Location = New System.Drawing.Point(224, 280)
        Me.cmdRetrieve.Name = "cmdRetrieve"
        Me.cmdRetrieve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRetrieve.Size = New System.Drawing.Size(145, 25)
        Me.cmdRetrieve.TabIndex = 7
        Me.cmdRetrieve.Text = "&Retrieve"
        Me.cmdRetrieve.UseVisualStyleBackColor = False
        '
        'cboZeile
        '
        Me.cboZeile.BackColor = System.Drawing.SystemColors.Window
        Me.cboZeile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboZeile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZeile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboZeile.Location = New System.Drawing.Point(96, 32)
        Me.cboZeile.Name = "cboZeile"
        Me.cboZeile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboZeile.Size = New System.Drawing.Size(129, 21)
        Me.cboZeile.TabIndex = 4
        '
        'txtNr
        '
        Me.txtNr.AcceptsReturn = True
        Me.txtNr.BackColor = System.Drawing.SystemColors.Window
        Me.txtNr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNr.Location = New System.Drawing.Point(96, 8)
        Me.txtNr.MaxLength = 0
        Me.txtNr.Name = "txtNr"
        Me.txtNr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNr.Size = New System.Drawing.Size(129, 20)
        Me.txtNr.TabIndex = 3
        '
        'cmdSpeichernBeenden
        '
        Me.cmdSpeichernBeenden.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpeichernBeenden.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSpeichernBeenden.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSpeichernBeenden.Location = New System.Drawing.Point(416, 280)
        Me.cmdSpeichernBeenden.Name = "cmdSpeichernBeenden"
        Me.cmdSpeichernBeenden.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSpeichernBeenden.Size = New System.Drawing.Size(161, 25)
        Me.cmdSpeichernBeenden.TabIndex = 2
        Me.cmdSpeichernBeenden.Text = "&speichern + beenden"
        Me.cmdSpeichernBeenden.UseVisualStyleBackColor = False
        '
        'cmdStart
        '
        Me.cmdStart.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStart.Location = New System.Drawing.Point(8, 280)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStart.Size = New System.Drawing.Size(161, 25)
        Me.cmdStart.TabIndex = 1
        Me.cmdStart.Text = "&Start Plätze verschieben"
        Me.cmdStart.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(0, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(89, 17)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Klasse:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(0, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(89, 17)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Turnier-Nr."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DBGrid1
        '
        Me.DBGrid1.AllowUserToAddRows = False
        Me.DBGrid1.AllowUserToDeleteRows = False
        Me.DBGrid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DBGrid1.Location = New System.Drawing.Point(12, 69)
        Me.DBGrid1.Margin = New System.Windows.Forms.Padding(0)
        Me.DBGrid1.Name = "DBGrid1"
        Me.DBGrid1.Size = New System.Drawing.Size(960, 205)
        Me.DBGrid1.TabIndex = 11
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAbbrechen.Location = New System.Drawing.Point(811, 283)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAbbrechen.Size = New System.Drawing.Size(161, 25)
        Me.cmdAbbrechen.TabIndex = 12
        Me.cmdAbbrechen.Text = "&abbrechen (ohne speichern)"
        Me.cmdAbbrechen.UseVisualStyleBackColor = False
        '
        'frmSonderzustand
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(993, 320)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.DBGrid1)
        Me.Controls.Add(Me.cmdRetrieve)
        Me.Controls.Add(Me.cboZeile)
        Me.Controls.Add(Me.txtNr)
        Me.Controls.Add(Me.cmdSpeichernBeenden)
        Me.Controls.Add(Me.cmdStart)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(61, 82)
        Me.Name = "frmSonderzustand"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Sonderzustand erfassen"
        CType(Me.DBGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DBGrid1 As System.Windows.Forms.DataGridView
    Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
#End Region 
End Class
