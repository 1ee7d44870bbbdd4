<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmToolDatenKopieren
	Inherits System.Windows.Forms.Form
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
    Public WithEvents chkAblaufplan As System.Windows.Forms.CheckBox
    Public WithEvents chkTurnierteilnehmer As System.Windows.Forms.CheckBox
    Public WithEvents chkRundenStammdaten As System.Windows.Forms.CheckBox
    Public WithEvents chkKlassenStammdaten As System.Windows.Forms.CheckBox
    Public WithEvents chkTurnierStammdaten As System.Windows.Forms.CheckBox
    Public WithEvents cmdKopieren As System.Windows.Forms.Button
    Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Public WithEvents txtNrNeu As System.Windows.Forms.TextBox
    Public WithEvents txtNrAlt As System.Windows.Forms.TextBox
    Public WithEvents txtRunde As System.Windows.Forms.TextBox
    Public WithEvents cboZeile As System.Windows.Forms.ComboBox
    Public WithEvents lblAnzAblaufplan As System.Windows.Forms.Label
    Public WithEvents lblAnzTurnierteilnehmer As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents lblAnzKlassenSD As System.Windows.Forms.Label
    Public WithEvents lblAnzRundenSD As System.Windows.Forms.Label
    Public WithEvents lblAnzTurnierSD As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkTurnierArchivieren As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkAblaufplan = New System.Windows.Forms.CheckBox
        Me.chkTurnierteilnehmer = New System.Windows.Forms.CheckBox
        Me.chkRundenStammdaten = New System.Windows.Forms.CheckBox
        Me.chkKlassenStammdaten = New System.Windows.Forms.CheckBox
        Me.chkTurnierStammdaten = New System.Windows.Forms.CheckBox
        Me.cmdKopieren = New System.Windows.Forms.Button
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.txtNrNeu = New System.Windows.Forms.TextBox
        Me.txtNrAlt = New System.Windows.Forms.TextBox
        Me.txtRunde = New System.Windows.Forms.TextBox
        Me.cboZeile = New System.Windows.Forms.ComboBox
        Me.lblAnzAblaufplan = New System.Windows.Forms.Label
        Me.lblAnzTurnierteilnehmer = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblAnzKlassenSD = New System.Windows.Forms.Label
        Me.lblAnzRundenSD = New System.Windows.Forms.Label
        Me.lblAnzTurnierSD = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkTurnierArchivieren = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'chkAblaufplan
        '
        Me.chkAblaufplan.BackColor = System.Drawing.SystemColors.Control
        Me.chkAblaufplan.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAblaufplan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAblaufplan.Location = New System.Drawing.Point(280, 128)
        Me.chkAblaufplan.Name = "chkAblaufplan"
        Me.chkAblaufplan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAblaufplan.Size = New System.Drawing.Size(137, 17)
        Me.chkAblaufplan.TabIndex = 8
        Me.chkAblaufplan.Text = "Ablaufplan"
        Me.chkAblaufplan.UseVisualStyleBackColor = False
        '
        'chkTurnierteilnehmer
        '
        Me.chkTurnierteilnehmer.BackColor = System.Drawing.SystemColors.Control
        Me.chkTurnierteilnehmer.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTurnierteilnehmer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTurnierteilnehmer.Location = New System.Drawing.Point(280, 104)
        Me.chkTurnierteilnehmer.Name = "chkTurnierteilnehmer"
        Me.chkTurnierteilnehmer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTurnierteilnehmer.Size = New System.Drawing.Size(137, 17)
        Me.chkTurnierteilnehmer.TabIndex = 7
        Me.chkTurnierteilnehmer.Text = "Turnierteilnehmer"
        Me.chkTurnierteilnehmer.UseVisualStyleBackColor = False
        '
        'chkRundenStammdaten
        '
        Me.chkRundenStammdaten.BackColor = System.Drawing.SystemColors.Control
        Me.chkRundenStammdaten.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRundenStammdaten.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRundenStammdaten.Location = New System.Drawing.Point(280, 80)
        Me.chkRundenStammdaten.Name = "chkRundenStammdaten"
        Me.chkRundenStammdaten.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRundenStammdaten.Size = New System.Drawing.Size(137, 17)
        Me.chkRundenStammdaten.TabIndex = 6
        Me.chkRundenStammdaten.Text = "Runden-Stammdaten"
        Me.chkRundenStammdaten.UseVisualStyleBackColor = False
        '
        'chkKlassenStammdaten
        '
        Me.chkKlassenStammdaten.BackColor = System.Drawing.SystemColors.Control
        Me.chkKlassenStammdaten.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkKlassenStammdaten.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKlassenStammdaten.Location = New System.Drawing.Point(280, 56)
        Me.chkKlassenStammdaten.Name = "chkKlassenStammdaten"
        Me.chkKlassenStammdaten.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkKlassenStammdaten.Size = New System.Drawing.Size(137, 17)
        Me.chkKlassenStammdaten.TabIndex = 5
        Me.chkKlassenStammdaten.Text = "Klassen-Stammdaten"
        Me.chkKlassenStammdaten.UseVisualStyleBackColor = False
        '
        'chkTurnierStammdaten
        '
        Me.chkTurnierStammdaten.BackColor = System.Drawing.SystemColors.Control
        Me.chkTurnierStammdaten.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTurnierStammdaten.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTurnierStammdaten.Location = New System.Drawing.Point(280, 32)
        Me.chkTurnierStammdaten.Name = "chkTurnierStammdaten"
        Me.chkTurnierStammdaten.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTurnierStammdaten.Size = New System.Drawing.Size(137, 17)
        Me.chkTurnierStammdaten.TabIndex = 4
        Me.chkTurnierStammdaten.Text = "Turnier-Stammdaten"
        Me.chkTurnierStammdaten.UseVisualStyleBackColor = False
        '
        'cmdKopieren
        '
        Me.cmdKopieren.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKopieren.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKopieren.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKopieren.Location = New System.Drawing.Point(12, 209)
        Me.cmdKopieren.Name = "cmdKopieren"
        Me.cmdKopieren.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKopieren.Size = New System.Drawing.Size(137, 25)
        Me.cmdKopieren.TabIndex = 9
        Me.cmdKopieren.Text = "&Kopieren"
        Me.cmdKopieren.UseVisualStyleBackColor = False
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAbbrechen.Location = New System.Drawing.Point(191, 209)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAbbrechen.Size = New System.Drawing.Size(113, 25)
        Me.cmdAbbrechen.TabIndex = 10
        Me.cmdAbbrechen.Text = "&Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = False
        '
        'txtNrNeu
        '
        Me.txtNrNeu.AcceptsReturn = True
        Me.txtNrNeu.BackColor = System.Drawing.SystemColors.Window
        Me.txtNrNeu.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNrNeu.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNrNeu.Location = New System.Drawing.Point(112, 32)
        Me.txtNrNeu.MaxLength = 0
        Me.txtNrNeu.Name = "txtNrNeu"
        Me.txtNrNeu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNrNeu.Size = New System.Drawing.Size(145, 20)
        Me.txtNrNeu.TabIndex = 1
        '
        'txtNrAlt
        '
        Me.txtNrAlt.AcceptsReturn = True
        Me.txtNrAlt.BackColor = System.Drawing.SystemColors.Window
        Me.txtNrAlt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNrAlt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNrAlt.Location = New System.Drawing.Point(112, 8)
        Me.txtNrAlt.MaxLength = 0
        Me.txtNrAlt.Name = "txtNrAlt"
        Me.txtNrAlt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNrAlt.Size = New System.Drawing.Size(145, 20)
        Me.txtNrAlt.TabIndex = 0
        '
        'txtRunde
        '
        Me.txtRunde.AcceptsReturn = True
        Me.txtRunde.BackColor = System.Drawing.SystemColors.Window
        Me.txtRunde.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRunde.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRunde.Location = New System.Drawing.Point(112, 80)
        Me.txtRunde.MaxLength = 0
        Me.txtRunde.Name = "txtRunde"
        Me.txtRunde.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRunde.Size = New System.Drawing.Size(145, 20)
        Me.txtRunde.TabIndex = 3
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
        Me.cboZeile.Size = New System.Drawing.Size(145, 21)
        Me.cboZeile.TabIndex = 2
        '
        'lblAnzAblaufplan
        '
        Me.lblAnzAblaufplan.BackColor = System.Drawing.SystemColors.Control
        Me.lblAnzAblaufplan.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAnzAblaufplan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnzAblaufplan.Location = New System.Drawing.Point(424, 128)
        Me.lblAnzAblaufplan.Name = "lblAnzAblaufplan"
        Me.lblAnzAblaufplan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAnzAblaufplan.Size = New System.Drawing.Size(41, 17)
        Me.lblAnzAblaufplan.TabIndex = 20
        Me.lblAnzAblaufplan.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAnzTurnierteilnehmer
        '
        Me.lblAnzTurnierteilnehmer.BackColor = System.Drawing.SystemColors.Control
        Me.lblAnzTurnierteilnehmer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAnzTurnierteilnehmer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnzTurnierteilnehmer.Location = New System.Drawing.Point(424, 104)
        Me.lblAnzTurnierteilnehmer.Name = "lblAnzTurnierteilnehmer"
        Me.lblAnzTurnierteilnehmer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAnzTurnierteilnehmer.Size = New System.Drawing.Size(41, 17)
        Me.lblAnzTurnierteilnehmer.TabIndex = 19
        Me.lblAnzTurnierteilnehmer.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(416, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(57, 17)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Anz. Sätze"
        '
        'lblAnzKlassenSD
        '
        Me.lblAnzKlassenSD.BackColor = System.Drawing.SystemColors.Control
        Me.lblAnzKlassenSD.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAnzKlassenSD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnzKlassenSD.Location = New System.Drawing.Point(424, 56)
        Me.lblAnzKlassenSD.Name = "lblAnzKlassenSD"
        Me.lblAnzKlassenSD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAnzKlassenSD.Size = New System.Drawing.Size(41, 17)
        Me.lblAnzKlassenSD.TabIndex = 17
        Me.lblAnzKlassenSD.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAnzRundenSD
        '
        Me.lblAnzRundenSD.BackColor = System.Drawing.SystemColors.Control
        Me.lblAnzRundenSD.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAnzRundenSD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnzRundenSD.Location = New System.Drawing.Point(424, 80)
        Me.lblAnzRundenSD.Name = "lblAnzRundenSD"
        Me.lblAnzRundenSD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAnzRundenSD.Size = New System.Drawing.Size(41, 17)
        Me.lblAnzRundenSD.TabIndex = 16
        Me.lblAnzRundenSD.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAnzTurnierSD
        '
        Me.lblAnzTurnierSD.BackColor = System.Drawing.SystemColors.Control
        Me.lblAnzTurnierSD.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAnzTurnierSD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnzTurnierSD.Location = New System.Drawing.Point(424, 32)
        Me.lblAnzTurnierSD.Name = "lblAnzTurnierSD"
        Me.lblAnzTurnierSD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAnzTurnierSD.Size = New System.Drawing.Size(41, 17)
        Me.lblAnzTurnierSD.TabIndex = 15
        Me.lblAnzTurnierSD.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(97, 17)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Turnier-Nr. neu:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(32, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(73, 17)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Turnier-Nr. alt:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(40, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(65, 17)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Zeile:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(97, 17)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Runde:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkTurnierArchivieren
        '
        Me.chkTurnierArchivieren.AutoSize = True
        Me.chkTurnierArchivieren.Location = New System.Drawing.Point(15, 171)
        Me.chkTurnierArchivieren.Name = "chkTurnierArchivieren"
        Me.chkTurnierArchivieren.Size = New System.Drawing.Size(165, 17)
        Me.chkTurnierArchivieren.TabIndex = 21
        Me.chkTurnierArchivieren.Text = "aktuelles Turnier archivieren?"
        Me.chkTurnierArchivieren.UseVisualStyleBackColor = True
        '
        'frmToolDatenKopieren
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(477, 263)
        Me.Controls.Add(Me.chkTurnierArchivieren)
        Me.Controls.Add(Me.chkAblaufplan)
        Me.Controls.Add(Me.chkTurnierteilnehmer)
        Me.Controls.Add(Me.chkRundenStammdaten)
        Me.Controls.Add(Me.chkKlassenStammdaten)
        Me.Controls.Add(Me.chkTurnierStammdaten)
        Me.Controls.Add(Me.cmdKopieren)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.txtNrNeu)
        Me.Controls.Add(Me.txtNrAlt)
        Me.Controls.Add(Me.txtRunde)
        Me.Controls.Add(Me.cboZeile)
        Me.Controls.Add(Me.lblAnzAblaufplan)
        Me.Controls.Add(Me.lblAnzTurnierteilnehmer)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblAnzKlassenSD)
        Me.Controls.Add(Me.lblAnzRundenSD)
        Me.Controls.Add(Me.lblAnzTurnierSD)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 30)
        Me.Name = "frmToolDatenKopieren"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Daten kopieren"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
