<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStartnummernlisteBefuellen
#Region "Windows Form-Designer generierter Code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
    End Sub
    'Die Form überschreibt den Löschvorgang der Basisklasse, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer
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
    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich
    'Kann verändert werden in Windows Form-Designer.
    'Nicht mit dem Code-Editor bearbeiten.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.txtNr = New System.Windows.Forms.TextBox
        Me.txtRunde = New System.Windows.Forms.TextBox
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.cboZeile = New System.Windows.Forms.ComboBox
        Me.cmdStarten = New System.Windows.Forms.Button
        Me.lblAnzWertungenGeloescht = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.stbMeldung = New System.Windows.Forms.StatusStrip()
        Me.stbmText01 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.txtAnzReserve = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtLeereNummern = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.stbMeldung.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAbbrechen.Location = New System.Drawing.Point(146, 216)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAbbrechen.Size = New System.Drawing.Size(113, 25)
        Me.cmdAbbrechen.TabIndex = 19
        Me.cmdAbbrechen.Text = "&Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = False
        '
        'txtNr
        '
        Me.txtNr.AcceptsReturn = True
        Me.txtNr.BackColor = System.Drawing.SystemColors.Window
        Me.txtNr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNr.Location = New System.Drawing.Point(218, 32)
        Me.txtNr.MaxLength = 0
        Me.txtNr.Name = "txtNr"
        Me.txtNr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNr.Size = New System.Drawing.Size(129, 20)
        Me.txtNr.TabIndex = 11
        '
        'txtRunde
        '
        Me.txtRunde.AcceptsReturn = True
        Me.txtRunde.BackColor = System.Drawing.SystemColors.Window
        Me.txtRunde.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRunde.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRunde.Location = New System.Drawing.Point(218, 85)
        Me.txtRunde.MaxLength = 0
        Me.txtRunde.Name = "txtRunde"
        Me.txtRunde.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRunde.Size = New System.Drawing.Size(129, 20)
        Me.txtRunde.TabIndex = 15
        '
        'cmdBrowse
        '
        Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowse.Location = New System.Drawing.Point(146, 176)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowse.Size = New System.Drawing.Size(113, 25)
        Me.cmdBrowse.TabIndex = 18
        Me.cmdBrowse.Text = "&Browse"
        Me.cmdBrowse.UseVisualStyleBackColor = False
        '
        'cboZeile
        '
        Me.cboZeile.BackColor = System.Drawing.SystemColors.Window
        Me.cboZeile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboZeile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZeile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboZeile.Location = New System.Drawing.Point(218, 58)
        Me.cboZeile.Name = "cboZeile"
        Me.cboZeile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboZeile.Size = New System.Drawing.Size(129, 21)
        Me.cboZeile.TabIndex = 12
        '
        'cmdStarten
        '
        Me.cmdStarten.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStarten.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStarten.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStarten.Location = New System.Drawing.Point(34, 176)
        Me.cmdStarten.Name = "cmdStarten"
        Me.cmdStarten.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStarten.Size = New System.Drawing.Size(97, 25)
        Me.cmdStarten.TabIndex = 17
        Me.cmdStarten.Text = "&Starten"
        Me.cmdStarten.UseVisualStyleBackColor = False
        '
        'lblAnzWertungenGeloescht
        '
        Me.lblAnzWertungenGeloescht.BackColor = System.Drawing.SystemColors.Control
        Me.lblAnzWertungenGeloescht.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAnzWertungenGeloescht.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnzWertungenGeloescht.Location = New System.Drawing.Point(322, 144)
        Me.lblAnzWertungenGeloescht.Name = "lblAnzWertungenGeloescht"
        Me.lblAnzWertungenGeloescht.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAnzWertungenGeloescht.Size = New System.Drawing.Size(25, 25)
        Me.lblAnzWertungenGeloescht.TabIndex = 21
        Me.lblAnzWertungenGeloescht.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(34, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(89, 17)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Turnier-Nr."
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(34, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(89, 17)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Zeile"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(34, 85)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(81, 17)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "gew. Runde"
        '
        'stbMeldung
        '
        Me.stbMeldung.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stbmText01})
        Me.stbMeldung.Location = New System.Drawing.Point(0, 251)
        Me.stbMeldung.Name = "stbMeldung"
        Me.stbMeldung.Size = New System.Drawing.Size(431, 22)
        Me.stbMeldung.TabIndex = 22
        Me.stbMeldung.Text = "StatusStrip1"
        '
        'stbmText01
        '
        Me.stbmText01.Name = "stbmText01"
        Me.stbmText01.Size = New System.Drawing.Size(0, 17)
        '
        'txtAnzReserve
        '
        Me.txtAnzReserve.AcceptsReturn = True
        Me.txtAnzReserve.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnzReserve.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAnzReserve.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAnzReserve.Location = New System.Drawing.Point(218, 111)
        Me.txtAnzReserve.MaxLength = 0
        Me.txtAnzReserve.Name = "txtAnzReserve"
        Me.txtAnzReserve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAnzReserve.Size = New System.Drawing.Size(129, 20)
        Me.txtAnzReserve.TabIndex = 24
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(34, 111)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(178, 20)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "Anz. Reservenummern pro Klasse:"
        '
        'txtLeereNummern
        '
        Me.txtLeereNummern.AcceptsReturn = True
        Me.txtLeereNummern.BackColor = System.Drawing.SystemColors.Window
        Me.txtLeereNummern.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLeereNummern.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLeereNummern.Location = New System.Drawing.Point(218, 137)
        Me.txtLeereNummern.MaxLength = 0
        Me.txtLeereNummern.Name = "txtLeereNummern"
        Me.txtLeereNummern.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLeereNummern.Size = New System.Drawing.Size(129, 20)
        Me.txtLeereNummern.TabIndex = 26
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(34, 137)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(178, 20)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Anz. leere Nummern am Ende:"
        '
        'frmStartnummernlisteBefuellen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(431, 273)
        Me.Controls.Add(Me.txtLeereNummern)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtAnzReserve)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.stbMeldung)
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
        Me.Name = "frmStartnummernlisteBefuellen"
        Me.Text = "Startnummernliste befüllen"
        Me.stbMeldung.ResumeLayout(False)
        Me.stbMeldung.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents stbMeldung As System.Windows.Forms.StatusStrip
    Friend WithEvents stbmText01 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents txtAnzReserve As System.Windows.Forms.TextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents txtLeereNummern As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
#End Region 
End Class
