<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPDAtauschen
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdSpeichern = New System.Windows.Forms.Button
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.cboPDAalt = New System.Windows.Forms.ComboBox
        Me.cboPDAneu = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.ssMeldung = New System.Windows.Forms.StatusStrip
        Me.stbMeldung = New System.Windows.Forms.ToolStripStatusLabel
        Me.ofDateiname = New System.Windows.Forms.OpenFileDialog
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtDateiname = New System.Windows.Forms.TextBox
        Me.cmdDateiSelekt = New System.Windows.Forms.Button
        Me.cmdAnPDAschicken = New System.Windows.Forms.Button
        Me.cmdFuerPDAbereitstellen = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtPDANrVon = New System.Windows.Forms.TextBox
        Me.txtPDANrBis = New System.Windows.Forms.TextBox
        Me.ssMeldung.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSpeichern
        '
        Me.cmdSpeichern.Location = New System.Drawing.Point(19, 132)
        Me.cmdSpeichern.Name = "cmdSpeichern"
        Me.cmdSpeichern.Size = New System.Drawing.Size(128, 23)
        Me.cmdSpeichern.TabIndex = 0
        Me.cmdSpeichern.Text = "PDA tauschen"
        Me.cmdSpeichern.UseVisualStyleBackColor = True
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(311, 302)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(133, 23)
        Me.cmdAbbrechen.TabIndex = 1
        Me.cmdAbbrechen.Text = "abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = True
        '
        'cboPDAalt
        '
        Me.cboPDAalt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPDAalt.FormattingEnabled = True
        Me.cboPDAalt.Location = New System.Drawing.Point(138, 26)
        Me.cboPDAalt.Name = "cboPDAalt"
        Me.cboPDAalt.Size = New System.Drawing.Size(121, 21)
        Me.cboPDAalt.Sorted = True
        Me.cboPDAalt.TabIndex = 2
        '
        'cboPDAneu
        '
        Me.cboPDAneu.FormattingEnabled = True
        Me.cboPDAneu.Location = New System.Drawing.Point(138, 86)
        Me.cboPDAneu.Name = "cboPDAneu"
        Me.cboPDAneu.Size = New System.Drawing.Size(121, 21)
        Me.cboPDAneu.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "derzeit im Einsatz:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 93)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "neuer PDA:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(109, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "wird getauscht gegen"
        '
        'ssMeldung
        '
        Me.ssMeldung.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stbMeldung})
        Me.ssMeldung.Location = New System.Drawing.Point(0, 342)
        Me.ssMeldung.Name = "ssMeldung"
        Me.ssMeldung.Size = New System.Drawing.Size(456, 22)
        Me.ssMeldung.TabIndex = 7
        Me.ssMeldung.Text = "StatusStrip1"
        '
        'stbMeldung
        '
        Me.stbMeldung.Name = "stbMeldung"
        Me.stbMeldung.Size = New System.Drawing.Size(111, 17)
        Me.stbMeldung.Text = "ToolStripStatusLabel1"
        '
        'ofDateiname
        '
        Me.ofDateiname.FileName = "OpenFileDialog1"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(21, 199)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Dateiname:"
        '
        'txtDateiname
        '
        Me.txtDateiname.Location = New System.Drawing.Point(138, 194)
        Me.txtDateiname.Name = "txtDateiname"
        Me.txtDateiname.Size = New System.Drawing.Size(261, 20)
        Me.txtDateiname.TabIndex = 9
        '
        'cmdDateiSelekt
        '
        Me.cmdDateiSelekt.Location = New System.Drawing.Point(415, 192)
        Me.cmdDateiSelekt.Name = "cmdDateiSelekt"
        Me.cmdDateiSelekt.Size = New System.Drawing.Size(29, 26)
        Me.cmdDateiSelekt.TabIndex = 10
        Me.cmdDateiSelekt.Text = "..."
        Me.cmdDateiSelekt.UseVisualStyleBackColor = True
        '
        'cmdAnPDAschicken
        '
        Me.cmdAnPDAschicken.Location = New System.Drawing.Point(24, 260)
        Me.cmdAnPDAschicken.Name = "cmdAnPDAschicken"
        Me.cmdAnPDAschicken.Size = New System.Drawing.Size(133, 36)
        Me.cmdAnPDAschicken.TabIndex = 11
        Me.cmdAnPDAschicken.Text = "an PDA schicken (CMD-Files)"
        Me.cmdAnPDAschicken.UseVisualStyleBackColor = True
        '
        'cmdFuerPDAbereitstellen
        '
        Me.cmdFuerPDAbereitstellen.Location = New System.Drawing.Point(311, 251)
        Me.cmdFuerPDAbereitstellen.Name = "cmdFuerPDAbereitstellen"
        Me.cmdFuerPDAbereitstellen.Size = New System.Drawing.Size(133, 45)
        Me.cmdFuerPDAbereitstellen.TabIndex = 12
        Me.cmdFuerPDAbereitstellen.Text = "für PDA bereitstellen (neue apk-Files)"
        Me.cmdFuerPDAbereitstellen.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(21, 235)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 13)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "PDA-Nr. von/bis:"
        '
        'txtPDANrVon
        '
        Me.txtPDANrVon.Location = New System.Drawing.Point(138, 232)
        Me.txtPDANrVon.Name = "txtPDANrVon"
        Me.txtPDANrVon.Size = New System.Drawing.Size(60, 20)
        Me.txtPDANrVon.TabIndex = 11
        Me.txtPDANrVon.Text = "1"
        '
        'txtPDANrBis
        '
        Me.txtPDANrBis.Location = New System.Drawing.Point(217, 232)
        Me.txtPDANrBis.Name = "txtPDANrBis"
        Me.txtPDANrBis.Size = New System.Drawing.Size(60, 20)
        Me.txtPDANrBis.TabIndex = 12
        Me.txtPDANrBis.Text = "999"
        '
        'frmPDAtauschen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(456, 364)
        Me.Controls.Add(Me.txtPDANrBis)
        Me.Controls.Add(Me.txtPDANrVon)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmdFuerPDAbereitstellen)
        Me.Controls.Add(Me.cmdAnPDAschicken)
        Me.Controls.Add(Me.cmdDateiSelekt)
        Me.Controls.Add(Me.txtDateiname)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ssMeldung)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboPDAneu)
        Me.Controls.Add(Me.cboPDAalt)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdSpeichern)
        Me.Name = "frmPDAtauschen"
        Me.Text = "PDA tauschen"
        Me.ssMeldung.ResumeLayout(False)
        Me.ssMeldung.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdSpeichern As System.Windows.Forms.Button
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents cboPDAalt As System.Windows.Forms.ComboBox
    Friend WithEvents cboPDAneu As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ssMeldung As System.Windows.Forms.StatusStrip
    Friend WithEvents stbMeldung As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ofDateiname As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDateiname As System.Windows.Forms.TextBox
    Friend WithEvents cmdDateiSelekt As System.Windows.Forms.Button
    Friend WithEvents cmdAnPDAschicken As System.Windows.Forms.Button
    Friend WithEvents cmdFuerPDAbereitstellen As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPDANrVon As System.Windows.Forms.TextBox
    Friend WithEvents txtPDANrBis As System.Windows.Forms.TextBox
End Class
