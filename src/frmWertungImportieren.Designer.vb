<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWertungImportieren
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
        Me.cmdStart = New System.Windows.Forms.Button()
        Me.txtDateiname = New System.Windows.Forms.TextBox()
        Me.ofDateiname = New System.Windows.Forms.OpenFileDialog()
        Me.stbMeldung = New System.Windows.Forms.StatusStrip()
        Me.stbMeldung01 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cmdDateinamewaehlen = New System.Windows.Forms.Button()
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.stbMeldung.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdStart
        '
        Me.cmdStart.Location = New System.Drawing.Point(12, 64)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.Size = New System.Drawing.Size(154, 28)
        Me.cmdStart.TabIndex = 0
        Me.cmdStart.Text = "&Start"
        Me.cmdStart.UseVisualStyleBackColor = True
        '
        'txtDateiname
        '
        Me.txtDateiname.Location = New System.Drawing.Point(13, 19)
        Me.txtDateiname.Name = "txtDateiname"
        Me.txtDateiname.Size = New System.Drawing.Size(415, 20)
        Me.txtDateiname.TabIndex = 1
        '
        'ofDateiname
        '
        Me.ofDateiname.FileName = "OpenFileDialog1"
        '
        'stbMeldung
        '
        Me.stbMeldung.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stbMeldung01})
        Me.stbMeldung.Location = New System.Drawing.Point(0, 111)
        Me.stbMeldung.Name = "stbMeldung"
        Me.stbMeldung.Size = New System.Drawing.Size(485, 22)
        Me.stbMeldung.TabIndex = 2
        Me.stbMeldung.Text = "StatusStrip1"
        '
        'stbMeldung01
        '
        Me.stbMeldung01.Name = "stbMeldung01"
        Me.stbMeldung01.Size = New System.Drawing.Size(19, 17)
        Me.stbMeldung01.Text = "..."
        '
        'cmdDateinamewaehlen
        '
        Me.cmdDateinamewaehlen.Location = New System.Drawing.Point(434, 19)
        Me.cmdDateinamewaehlen.Name = "cmdDateinamewaehlen"
        Me.cmdDateinamewaehlen.Size = New System.Drawing.Size(39, 28)
        Me.cmdDateinamewaehlen.TabIndex = 3
        Me.cmdDateinamewaehlen.Text = "..."
        Me.cmdDateinamewaehlen.UseVisualStyleBackColor = True
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(313, 64)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(160, 26)
        Me.cmdAbbrechen.TabIndex = 4
        Me.cmdAbbrechen.Text = "Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = True
        '
        'frmWertungImportieren
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(485, 133)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdDateinamewaehlen)
        Me.Controls.Add(Me.stbMeldung)
        Me.Controls.Add(Me.txtDateiname)
        Me.Controls.Add(Me.cmdStart)
        Me.Name = "frmWertungImportieren"
        Me.Text = "Wertung Importieren"
        Me.stbMeldung.ResumeLayout(False)
        Me.stbMeldung.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdStart As System.Windows.Forms.Button
    Friend WithEvents txtDateiname As System.Windows.Forms.TextBox
    Friend WithEvents ofDateiname As System.Windows.Forms.OpenFileDialog
    Friend WithEvents stbMeldung As System.Windows.Forms.StatusStrip
    Friend WithEvents stbMeldung01 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmdDateinamewaehlen As System.Windows.Forms.Button
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
End Class
