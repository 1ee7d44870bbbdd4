<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSDKarteTools
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdSDKarteInitialisieren = New System.Windows.Forms.Button
        Me.cmdSDKartePruefen = New System.Windows.Forms.Button
        Me.cmdSDKarteForcedEinlesen = New System.Windows.Forms.Button
        Me.cboZeile = New System.Windows.Forms.ComboBox
        Me.cboRunde = New System.Windows.Forms.ComboBox
        Me.cboWertungsrichter = New System.Windows.Forms.ComboBox
        Me.cboSet = New System.Windows.Forms.ComboBox
        Me.txtNr = New System.Windows.Forms.TextBox
        Me.cmdWertungImportieren = New System.Windows.Forms.Button
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.cmdAktuell = New System.Windows.Forms.Button
        Me.txtDateiname = New System.Windows.Forms.TextBox
        Me.cmdDateiAuswaehlen = New System.Windows.Forms.Button
        Me.ofdDateiname = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'cmdSDKarteInitialisieren
        '
        Me.cmdSDKarteInitialisieren.Location = New System.Drawing.Point(14, 142)
        Me.cmdSDKarteInitialisieren.Name = "cmdSDKarteInitialisieren"
        Me.cmdSDKarteInitialisieren.Size = New System.Drawing.Size(216, 24)
        Me.cmdSDKarteInitialisieren.TabIndex = 1
        Me.cmdSDKarteInitialisieren.Text = "SD-Karte initialisieren"
        Me.cmdSDKarteInitialisieren.UseVisualStyleBackColor = True
        '
        'cmdSDKartePruefen
        '
        Me.cmdSDKartePruefen.Location = New System.Drawing.Point(14, 186)
        Me.cmdSDKartePruefen.Name = "cmdSDKartePruefen"
        Me.cmdSDKartePruefen.Size = New System.Drawing.Size(216, 23)
        Me.cmdSDKartePruefen.TabIndex = 2
        Me.cmdSDKartePruefen.Text = "SD-Karte prüfen"
        Me.cmdSDKartePruefen.UseVisualStyleBackColor = True
        '
        'cmdSDKarteForcedEinlesen
        '
        Me.cmdSDKarteForcedEinlesen.Location = New System.Drawing.Point(14, 245)
        Me.cmdSDKarteForcedEinlesen.Name = "cmdSDKarteForcedEinlesen"
        Me.cmdSDKarteForcedEinlesen.Size = New System.Drawing.Size(216, 25)
        Me.cmdSDKarteForcedEinlesen.TabIndex = 3
        Me.cmdSDKarteForcedEinlesen.Text = "SD-Karte forced einlesen"
        Me.cmdSDKarteForcedEinlesen.UseVisualStyleBackColor = True
        '
        'cboZeile
        '
        Me.cboZeile.FormattingEnabled = True
        Me.cboZeile.Location = New System.Drawing.Point(82, 8)
        Me.cboZeile.Name = "cboZeile"
        Me.cboZeile.Size = New System.Drawing.Size(79, 21)
        Me.cboZeile.TabIndex = 4
        '
        'cboRunde
        '
        Me.cboRunde.FormattingEnabled = True
        Me.cboRunde.Location = New System.Drawing.Point(177, 8)
        Me.cboRunde.Name = "cboRunde"
        Me.cboRunde.Size = New System.Drawing.Size(59, 21)
        Me.cboRunde.TabIndex = 5
        '
        'cboWertungsrichter
        '
        Me.cboWertungsrichter.FormattingEnabled = True
        Me.cboWertungsrichter.Location = New System.Drawing.Point(12, 42)
        Me.cboWertungsrichter.Name = "cboWertungsrichter"
        Me.cboWertungsrichter.Size = New System.Drawing.Size(149, 21)
        Me.cboWertungsrichter.TabIndex = 6
        '
        'cboSet
        '
        Me.cboSet.FormattingEnabled = True
        Me.cboSet.Location = New System.Drawing.Point(177, 42)
        Me.cboSet.Name = "cboSet"
        Me.cboSet.Size = New System.Drawing.Size(59, 21)
        Me.cboSet.TabIndex = 7
        '
        'txtNr
        '
        Me.txtNr.Location = New System.Drawing.Point(13, 9)
        Me.txtNr.Name = "txtNr"
        Me.txtNr.Size = New System.Drawing.Size(60, 20)
        Me.txtNr.TabIndex = 8
        '
        'cmdWertungImportieren
        '
        Me.cmdWertungImportieren.Location = New System.Drawing.Point(14, 99)
        Me.cmdWertungImportieren.Name = "cmdWertungImportieren"
        Me.cmdWertungImportieren.Size = New System.Drawing.Size(216, 23)
        Me.cmdWertungImportieren.TabIndex = 9
        Me.cmdWertungImportieren.Text = "Wertung importieren"
        Me.cmdWertungImportieren.UseVisualStyleBackColor = True
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(115, 284)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(115, 25)
        Me.cmdAbbrechen.TabIndex = 10
        Me.cmdAbbrechen.Text = "abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = True
        '
        'cmdAktuell
        '
        Me.cmdAktuell.Location = New System.Drawing.Point(139, 71)
        Me.cmdAktuell.Name = "cmdAktuell"
        Me.cmdAktuell.Size = New System.Drawing.Size(91, 22)
        Me.cmdAktuell.TabIndex = 11
        Me.cmdAktuell.Text = "aktuell"
        Me.cmdAktuell.UseVisualStyleBackColor = True
        '
        'txtDateiname
        '
        Me.txtDateiname.Location = New System.Drawing.Point(16, 219)
        Me.txtDateiname.Name = "txtDateiname"
        Me.txtDateiname.Size = New System.Drawing.Size(341, 20)
        Me.txtDateiname.TabIndex = 12
        '
        'cmdDateiAuswaehlen
        '
        Me.cmdDateiAuswaehlen.Location = New System.Drawing.Point(372, 220)
        Me.cmdDateiAuswaehlen.Name = "cmdDateiAuswaehlen"
        Me.cmdDateiAuswaehlen.Size = New System.Drawing.Size(41, 19)
        Me.cmdDateiAuswaehlen.TabIndex = 13
        Me.cmdDateiAuswaehlen.Text = "..."
        Me.cmdDateiAuswaehlen.UseVisualStyleBackColor = True
        '
        'ofdDateiname
        '
        Me.ofdDateiname.FileName = "OpenFileDialog1"
        '
        'frmSDKarteTools
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(421, 321)
        Me.Controls.Add(Me.cmdDateiAuswaehlen)
        Me.Controls.Add(Me.txtDateiname)
        Me.Controls.Add(Me.cmdAktuell)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdWertungImportieren)
        Me.Controls.Add(Me.txtNr)
        Me.Controls.Add(Me.cboSet)
        Me.Controls.Add(Me.cboWertungsrichter)
        Me.Controls.Add(Me.cboRunde)
        Me.Controls.Add(Me.cboZeile)
        Me.Controls.Add(Me.cmdSDKarteForcedEinlesen)
        Me.Controls.Add(Me.cmdSDKartePruefen)
        Me.Controls.Add(Me.cmdSDKarteInitialisieren)
        Me.Name = "frmSDKarteTools"
        Me.Text = "SDKarteTools"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdSDKarteInitialisieren As System.Windows.Forms.Button
    Friend WithEvents cmdSDKartePruefen As System.Windows.Forms.Button
    Friend WithEvents cmdSDKarteForcedEinlesen As System.Windows.Forms.Button
    Friend WithEvents cboZeile As System.Windows.Forms.ComboBox
    Friend WithEvents cboRunde As System.Windows.Forms.ComboBox
    Friend WithEvents cboWertungsrichter As System.Windows.Forms.ComboBox
    Friend WithEvents cboSet As System.Windows.Forms.ComboBox
    Friend WithEvents txtNr As System.Windows.Forms.TextBox
    Friend WithEvents cmdWertungImportieren As System.Windows.Forms.Button
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents cmdAktuell As System.Windows.Forms.Button
    Friend WithEvents txtDateiname As System.Windows.Forms.TextBox
    Friend WithEvents cmdDateiAuswaehlen As System.Windows.Forms.Button
    Friend WithEvents ofdDateiname As System.Windows.Forms.OpenFileDialog
End Class
