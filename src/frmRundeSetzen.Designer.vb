<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRundeSetzen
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
	Public WithEvents chkWertungenLoeschen As System.Windows.Forms.CheckBox
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Public WithEvents txtNr As System.Windows.Forms.TextBox
	Public WithEvents txtRunde As System.Windows.Forms.TextBox
	Public WithEvents cmdBrowse As System.Windows.Forms.Button
	Public WithEvents cboZeile As System.Windows.Forms.ComboBox
	Public WithEvents cmdStarten As System.Windows.Forms.Button
	Public WithEvents lblAnzWertungenGeloescht As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.chkWertungenLoeschen = New System.Windows.Forms.CheckBox()
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.txtNr = New System.Windows.Forms.TextBox()
        Me.txtRunde = New System.Windows.Forms.TextBox()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.cboZeile = New System.Windows.Forms.ComboBox()
        Me.cmdStarten = New System.Windows.Forms.Button()
        Me.lblAnzWertungenGeloescht = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'chkWertungenLoeschen
        '
        Me.chkWertungenLoeschen.BackColor = System.Drawing.SystemColors.Control
        Me.chkWertungenLoeschen.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWertungenLoeschen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkWertungenLoeschen.Location = New System.Drawing.Point(16, 128)
        Me.chkWertungenLoeschen.Name = "chkWertungenLoeschen"
        Me.chkWertungenLoeschen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWertungenLoeschen.Size = New System.Drawing.Size(185, 25)
        Me.chkWertungenLoeschen.TabIndex = 9
        Me.chkWertungenLoeschen.Text = "Wertungen löschen?"
        Me.chkWertungenLoeschen.UseVisualStyleBackColor = False
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAbbrechen.Location = New System.Drawing.Point(128, 200)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAbbrechen.Size = New System.Drawing.Size(113, 25)
        Me.cmdAbbrechen.TabIndex = 8
        Me.cmdAbbrechen.Text = "&Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = False
        '
        'txtNr
        '
        Me.txtNr.AcceptsReturn = True
        Me.txtNr.BackColor = System.Drawing.SystemColors.Window
        Me.txtNr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNr.Location = New System.Drawing.Point(112, 16)
        Me.txtNr.MaxLength = 0
        Me.txtNr.Name = "txtNr"
        Me.txtNr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNr.Size = New System.Drawing.Size(129, 20)
        Me.txtNr.TabIndex = 0
        '
        'txtRunde
        '
        Me.txtRunde.AcceptsReturn = True
        Me.txtRunde.BackColor = System.Drawing.SystemColors.Window
        Me.txtRunde.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRunde.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRunde.Location = New System.Drawing.Point(112, 96)
        Me.txtRunde.MaxLength = 0
        Me.txtRunde.Name = "txtRunde"
        Me.txtRunde.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRunde.Size = New System.Drawing.Size(129, 20)
        Me.txtRunde.TabIndex = 4
        '
        'cmdBrowse
        '
        Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowse.Location = New System.Drawing.Point(128, 160)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowse.Size = New System.Drawing.Size(113, 25)
        Me.cmdBrowse.TabIndex = 7
        Me.cmdBrowse.Text = "&Browse"
        Me.cmdBrowse.UseVisualStyleBackColor = False
        '
        'cboZeile
        '
        Me.cboZeile.BackColor = System.Drawing.SystemColors.Window
        Me.cboZeile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboZeile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZeile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboZeile.Location = New System.Drawing.Point(112, 56)
        Me.cboZeile.Name = "cboZeile"
        Me.cboZeile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboZeile.Size = New System.Drawing.Size(129, 21)
        Me.cboZeile.Sorted = True
        Me.cboZeile.TabIndex = 1
        '
        'cmdStarten
        '
        Me.cmdStarten.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStarten.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStarten.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStarten.Location = New System.Drawing.Point(16, 160)
        Me.cmdStarten.Name = "cmdStarten"
        Me.cmdStarten.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStarten.Size = New System.Drawing.Size(97, 25)
        Me.cmdStarten.TabIndex = 6
        Me.cmdStarten.Text = "&Starten"
        Me.cmdStarten.UseVisualStyleBackColor = False
        '
        'lblAnzWertungenGeloescht
        '
        Me.lblAnzWertungenGeloescht.BackColor = System.Drawing.SystemColors.Control
        Me.lblAnzWertungenGeloescht.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAnzWertungenGeloescht.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnzWertungenGeloescht.Location = New System.Drawing.Point(216, 128)
        Me.lblAnzWertungenGeloescht.Name = "lblAnzWertungenGeloescht"
        Me.lblAnzWertungenGeloescht.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAnzWertungenGeloescht.Size = New System.Drawing.Size(25, 25)
        Me.lblAnzWertungenGeloescht.TabIndex = 10
        Me.lblAnzWertungenGeloescht.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(89, 17)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Turnier-Nr."
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(89, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Zeile"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(16, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(81, 17)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "gew. Runde"
        '
        'frmRundeSetzen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(264, 240)
        Me.Controls.Add(Me.chkWertungenLoeschen)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.txtNr)
        Me.Controls.Add(Me.txtRunde)
        Me.Controls.Add(Me.cmdBrowse)
        Me.Controls.Add(Me.cboZeile)
        Me.Controls.Add(Me.cmdStarten)
        Me.Controls.Add(Me.lblAnzWertungenGeloescht)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Location = New System.Drawing.Point(47, 129)
        Me.Name = "frmRundeSetzen"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Runde setzen"
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
