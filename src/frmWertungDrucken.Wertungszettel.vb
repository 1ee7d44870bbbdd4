' Sets up the print form's controls for tournament, class, round, dance range, copy count and list
' choice, with Start as the Enter-key button.
Option Strict Off
Option Explicit On

Partial Friend Class frmWertungDrucken
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Declared WithEvents so Handles clauses can react to this Internet Explorer automation
    ''' object's events.
    ''' </summary>
    Private WithEvents ie As SHDocVw.InternetExplorer

#Region "Windows-Formular-Designer generierter Code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboZeile = New System.Windows.Forms.ComboBox
        Me.txtDestination = New System.Windows.Forms.TextBox
        Me.txtFertig = New System.Windows.Forms.TextBox
        Me.chkEinzeltaenze = New System.Windows.Forms.CheckBox
        Me.txtTanzVon = New System.Windows.Forms.TextBox
        Me.txtTanzBis = New System.Windows.Forms.TextBox
        Me.txtAnzAusdrucke = New System.Windows.Forms.TextBox
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.cboListen = New System.Windows.Forms.ComboBox
        Me.cmdStart = New System.Windows.Forms.Button
        Me.txtRunde = New System.Windows.Forms.TextBox
        Me.txtNr = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblTanzVon = New System.Windows.Forms.Label
        Me.lblTanzBis = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Printer = New System.Drawing.Printing.PrintDocument
        Me.PageSetup = New System.Windows.Forms.PageSetupDialog
        Me.stbMeldung01 = New System.Windows.Forms.StatusStrip
        Me.stbMeldung01Text01 = New System.Windows.Forms.ToolStripStatusLabel
        Me.chkSortierreihenfolge = New System.Windows.Forms.CheckBox
        Me.stbMeldung01.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboZeile
        '
        Me.cboZeile.BackColor = System.Drawing.SystemColors.Window
        Me.cboZeile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboZeile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZeile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboZeile.Location = New System.Drawing.Point(178, 16)
        Me.cboZeile.Name = "cboZeile"
        Me.cboZeile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboZeile.Size = New System.Drawing.Size(113, 21)
        Me.cboZeile.TabIndex = 1
        '
        'txtDestination
        '
        Me.txtDestination.AcceptsReturn = True
        Me.txtDestination.BackColor = System.Drawing.SystemColors.Window
        Me.txtDestination.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDestination.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDestination.Location = New System.Drawing.Point(56, 84)
        Me.txtDestination.MaxLength = 0
        Me.txtDestination.Name = "txtDestination"
        Me.txtDestination.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDestination.Size = New System.Drawing.Size(33, 20)
        Me.txtDestination.TabIndex = 17
        Me.txtDestination.Visible = False
        '
        'txtFertig
        '
        Me.txtFertig.AcceptsReturn = True
        Me.txtFertig.BackColor = System.Drawing.SystemColors.Window
        Me.txtFertig.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFertig.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFertig.Location = New System.Drawing.Point(8, 84)
        Me.txtFertig.MaxLength = 0
        Me.txtFertig.Name = "txtFertig"
        Me.txtFertig.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFertig.Size = New System.Drawing.Size(33, 20)
        Me.txtFertig.TabIndex = 16
        Me.txtFertig.Visible = False
        '
        'chkEinzeltaenze
        '
        Me.chkEinzeltaenze.BackColor = System.Drawing.SystemColors.Control
        Me.chkEinzeltaenze.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEinzeltaenze.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEinzeltaenze.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEinzeltaenze.Location = New System.Drawing.Point(281, 52)
        Me.chkEinzeltaenze.Name = "chkEinzeltaenze"
        Me.chkEinzeltaenze.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEinzeltaenze.Size = New System.Drawing.Size(121, 17)
        Me.chkEinzeltaenze.TabIndex = 15
        Me.chkEinzeltaenze.Text = "Tänze einzeln?"
        Me.chkEinzeltaenze.UseVisualStyleBackColor = False
        '
        'txtTanzVon
        '
        Me.txtTanzVon.AcceptsReturn = True
        Me.txtTanzVon.BackColor = System.Drawing.SystemColors.Window
        Me.txtTanzVon.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTanzVon.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTanzVon.Location = New System.Drawing.Point(361, 76)
        Me.txtTanzVon.MaxLength = 0
        Me.txtTanzVon.Name = "txtTanzVon"
        Me.txtTanzVon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTanzVon.Size = New System.Drawing.Size(41, 20)
        Me.txtTanzVon.TabIndex = 5
        '
        'txtTanzBis
        '
        Me.txtTanzBis.AcceptsReturn = True
        Me.txtTanzBis.BackColor = System.Drawing.SystemColors.Window
        Me.txtTanzBis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTanzBis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTanzBis.Location = New System.Drawing.Point(361, 100)
        Me.txtTanzBis.MaxLength = 0
        Me.txtTanzBis.Name = "txtTanzBis"
        Me.txtTanzBis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTanzBis.Size = New System.Drawing.Size(41, 20)
        Me.txtTanzBis.TabIndex = 6
        '
        'txtAnzAusdrucke
        '
        Me.txtAnzAusdrucke.AcceptsReturn = True
        Me.txtAnzAusdrucke.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnzAusdrucke.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAnzAusdrucke.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAnzAusdrucke.Location = New System.Drawing.Point(72, 52)
        Me.txtAnzAusdrucke.MaxLength = 0
        Me.txtAnzAusdrucke.Name = "txtAnzAusdrucke"
        Me.txtAnzAusdrucke.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAnzAusdrucke.Size = New System.Drawing.Size(41, 20)
        Me.txtAnzAusdrucke.TabIndex = 3
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAbbrechen.Location = New System.Drawing.Point(313, 187)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAbbrechen.Size = New System.Drawing.Size(89, 25)
        Me.cmdAbbrechen.TabIndex = 8
        Me.cmdAbbrechen.Text = "&Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = False
        '
        'cboListen
        '
        Me.cboListen.BackColor = System.Drawing.SystemColors.Window
        Me.cboListen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboListen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboListen.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboListen.Location = New System.Drawing.Point(71, 152)
        Me.cboListen.Name = "cboListen"
        Me.cboListen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboListen.Size = New System.Drawing.Size(331, 21)
        Me.cboListen.TabIndex = 4
        '
        'cmdStart
        '
        Me.cmdStart.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStart.Location = New System.Drawing.Point(8, 187)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStart.Size = New System.Drawing.Size(89, 25)
        Me.cmdStart.TabIndex = 7
        Me.cmdStart.Text = "&Start"
        Me.cmdStart.UseVisualStyleBackColor = False
        '
        'txtRunde
        '
        Me.txtRunde.AcceptsReturn = True
        Me.txtRunde.BackColor = System.Drawing.SystemColors.Window
        Me.txtRunde.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRunde.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRunde.Location = New System.Drawing.Point(361, 17)
        Me.txtRunde.MaxLength = 0
        Me.txtRunde.Name = "txtRunde"
        Me.txtRunde.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRunde.Size = New System.Drawing.Size(41, 20)
        Me.txtRunde.TabIndex = 2
        '
        'txtNr
        '
        Me.txtNr.AcceptsReturn = True
        Me.txtNr.BackColor = System.Drawing.SystemColors.Window
        Me.txtNr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNr.Location = New System.Drawing.Point(72, 16)
        Me.txtNr.MaxLength = 0
        Me.txtNr.Name = "txtNr"
        Me.txtNr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNr.Size = New System.Drawing.Size(41, 20)
        Me.txtNr.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(0, 144)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(65, 17)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Liste:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTanzVon
        '
        Me.lblTanzVon.BackColor = System.Drawing.SystemColors.Control
        Me.lblTanzVon.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTanzVon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTanzVon.Location = New System.Drawing.Point(273, 76)
        Me.lblTanzVon.Name = "lblTanzVon"
        Me.lblTanzVon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTanzVon.Size = New System.Drawing.Size(81, 17)
        Me.lblTanzVon.TabIndex = 14
        Me.lblTanzVon.Text = "von Tanz:"
        Me.lblTanzVon.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTanzBis
        '
        Me.lblTanzBis.BackColor = System.Drawing.SystemColors.Control
        Me.lblTanzBis.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTanzBis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTanzBis.Location = New System.Drawing.Point(297, 100)
        Me.lblTanzBis.Name = "lblTanzBis"
        Me.lblTanzBis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTanzBis.Size = New System.Drawing.Size(57, 17)
        Me.lblTanzBis.TabIndex = 13
        Me.lblTanzBis.Text = "bis Tanz:"
        Me.lblTanzBis.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(0, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(65, 17)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Ausdrucke:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(297, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(57, 17)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Runde:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(114, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(57, 17)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Klasse:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(57, 17)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Turnier:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Printer
        '
        Me.Printer.DocumentName = ""
        '
        'stbMeldung01
        '
        Me.stbMeldung01.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stbMeldung01Text01})
        Me.stbMeldung01.Location = New System.Drawing.Point(0, 231)
        Me.stbMeldung01.Name = "stbMeldung01"
        Me.stbMeldung01.Size = New System.Drawing.Size(415, 22)
        Me.stbMeldung01.TabIndex = 20
        Me.stbMeldung01.Text = "StatusStrip1"
        '
        'stbMeldung01Text01
        '
        Me.stbMeldung01Text01.Name = "stbMeldung01Text01"
        Me.stbMeldung01Text01.Size = New System.Drawing.Size(24, 17)
        Me.stbMeldung01Text01.Text = "abc"
        '
        'chkSortierreihenfolge
        '
        Me.chkSortierreihenfolge.AutoSize = True
        Me.chkSortierreihenfolge.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSortierreihenfolge.Location = New System.Drawing.Point(244, 126)
        Me.chkSortierreihenfolge.Name = "chkSortierreihenfolge"
        Me.chkSortierreihenfolge.Size = New System.Drawing.Size(158, 17)
        Me.chkSortierreihenfolge.TabIndex = 21
        Me.chkSortierreihenfolge.Text = "Sortierreihenfolge umdrehen"
        Me.chkSortierreihenfolge.UseVisualStyleBackColor = True
        '
        'frmWertungDrucken
        '
        Me.AcceptButton = Me.cmdStart
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(415, 253)
        Me.Controls.Add(Me.chkSortierreihenfolge)
        Me.Controls.Add(Me.stbMeldung01)
        Me.Controls.Add(Me.cboZeile)
        Me.Controls.Add(Me.txtDestination)
        Me.Controls.Add(Me.txtFertig)
        Me.Controls.Add(Me.chkEinzeltaenze)
        Me.Controls.Add(Me.txtTanzVon)
        Me.Controls.Add(Me.txtTanzBis)
        Me.Controls.Add(Me.txtAnzAusdrucke)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cboListen)
        Me.Controls.Add(Me.cmdStart)
        Me.Controls.Add(Me.txtRunde)
        Me.Controls.Add(Me.txtNr)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblTanzVon)
        Me.Controls.Add(Me.lblTanzBis)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(459, 86)
        Me.Name = "frmWertungDrucken"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Turnierauswertungen drucken"
        Me.stbMeldung01.ResumeLayout(False)
        Me.stbMeldung01.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

    Public Sub WertungszettelDrucken(ByRef xTanzVon As Short, ByRef xTanzBis As Short, ByRef xArt As String)

    End Sub

    Public Sub WertungsrichterDrucken(ByRef xFlaeche As Short)

    End Sub
End Class
