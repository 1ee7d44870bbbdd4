<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWDSFCheckInSuche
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtMINherr = New System.Windows.Forms.TextBox
        Me.txtMINdame = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdSuchen = New System.Windows.Forms.Button
        Me.cmdCheckIn = New System.Windows.Forms.Button
        Me.cmdBezahlt = New System.Windows.Forms.Button
        Me.gridKlassen = New System.Windows.Forms.DataGridView
        Me.cmdEntryFee = New System.Windows.Forms.Button
        Me.lblPaarinformation = New System.Windows.Forms.Label
        Me.ssMeldung = New System.Windows.Forms.StatusStrip
        Me.stbMeldung = New System.Windows.Forms.ToolStripStatusLabel
        Me.cmdReset = New System.Windows.Forms.Button
        Me.lblFehlermeldung = New System.Windows.Forms.Label
        CType(Me.gridKlassen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ssMeldung.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "MIN partner 1:"
        '
        'txtMINherr
        '
        Me.txtMINherr.Location = New System.Drawing.Point(135, 58)
        Me.txtMINherr.Name = "txtMINherr"
        Me.txtMINherr.Size = New System.Drawing.Size(114, 20)
        Me.txtMINherr.TabIndex = 1
        '
        'txtMINdame
        '
        Me.txtMINdame.Location = New System.Drawing.Point(135, 94)
        Me.txtMINdame.Name = "txtMINdame"
        Me.txtMINdame.Size = New System.Drawing.Size(114, 20)
        Me.txtMINdame.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 97)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "MIN partner 2:"
        '
        'cmdSuchen
        '
        Me.cmdSuchen.Location = New System.Drawing.Point(20, 307)
        Me.cmdSuchen.Name = "cmdSuchen"
        Me.cmdSuchen.Size = New System.Drawing.Size(188, 30)
        Me.cmdSuchen.TabIndex = 8
        Me.cmdSuchen.Text = "Search (Check In Screen)"
        Me.cmdSuchen.UseVisualStyleBackColor = True
        '
        'cmdCheckIn
        '
        Me.cmdCheckIn.Location = New System.Drawing.Point(20, 135)
        Me.cmdCheckIn.Name = "cmdCheckIn"
        Me.cmdCheckIn.Size = New System.Drawing.Size(188, 74)
        Me.cmdCheckIn.TabIndex = 5
        Me.cmdCheckIn.Text = "Check In"
        Me.cmdCheckIn.UseVisualStyleBackColor = True
        '
        'cmdBezahlt
        '
        Me.cmdBezahlt.Location = New System.Drawing.Point(836, 58)
        Me.cmdBezahlt.Name = "cmdBezahlt"
        Me.cmdBezahlt.Size = New System.Drawing.Size(121, 30)
        Me.cmdBezahlt.TabIndex = 6
        Me.cmdBezahlt.Text = "Paid"
        Me.cmdBezahlt.UseVisualStyleBackColor = True
        '
        'gridKlassen
        '
        Me.gridKlassen.AllowUserToOrderColumns = True
        Me.gridKlassen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridKlassen.Location = New System.Drawing.Point(256, 130)
        Me.gridKlassen.Name = "gridKlassen"
        Me.gridKlassen.Size = New System.Drawing.Size(523, 168)
        Me.gridKlassen.TabIndex = 11
        '
        'cmdEntryFee
        '
        Me.cmdEntryFee.Location = New System.Drawing.Point(20, 267)
        Me.cmdEntryFee.Name = "cmdEntryFee"
        Me.cmdEntryFee.Size = New System.Drawing.Size(188, 30)
        Me.cmdEntryFee.TabIndex = 7
        Me.cmdEntryFee.Text = "Entry fee"
        Me.cmdEntryFee.UseVisualStyleBackColor = True
        '
        'lblPaarinformation
        '
        Me.lblPaarinformation.AutoSize = True
        Me.lblPaarinformation.Location = New System.Drawing.Point(13, 15)
        Me.lblPaarinformation.Name = "lblPaarinformation"
        Me.lblPaarinformation.Size = New System.Drawing.Size(16, 13)
        Me.lblPaarinformation.TabIndex = 13
        Me.lblPaarinformation.Text = "..."
        '
        'ssMeldung
        '
        Me.ssMeldung.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stbMeldung})
        Me.ssMeldung.Location = New System.Drawing.Point(0, 384)
        Me.ssMeldung.Name = "ssMeldung"
        Me.ssMeldung.Size = New System.Drawing.Size(993, 22)
        Me.ssMeldung.TabIndex = 14
        Me.ssMeldung.Text = "StatusStrip1"
        '
        'stbMeldung
        '
        Me.stbMeldung.Name = "stbMeldung"
        Me.stbMeldung.Size = New System.Drawing.Size(0, 17)
        '
        'cmdReset
        '
        Me.cmdReset.Location = New System.Drawing.Point(20, 228)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(188, 30)
        Me.cmdReset.TabIndex = 15
        Me.cmdReset.Text = "Reset"
        Me.cmdReset.UseVisualStyleBackColor = True
        '
        'lblFehlermeldung
        '
        Me.lblFehlermeldung.AutoSize = True
        Me.lblFehlermeldung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFehlermeldung.Location = New System.Drawing.Point(258, 60)
        Me.lblFehlermeldung.Name = "lblFehlermeldung"
        Me.lblFehlermeldung.Size = New System.Drawing.Size(19, 13)
        Me.lblFehlermeldung.TabIndex = 16
        Me.lblFehlermeldung.Text = "..."
        '
        'frmWDSFCheckInSuche
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(993, 406)
        Me.Controls.Add(Me.lblFehlermeldung)
        Me.Controls.Add(Me.cmdReset)
        Me.Controls.Add(Me.ssMeldung)
        Me.Controls.Add(Me.lblPaarinformation)
        Me.Controls.Add(Me.cmdEntryFee)
        Me.Controls.Add(Me.gridKlassen)
        Me.Controls.Add(Me.cmdBezahlt)
        Me.Controls.Add(Me.cmdCheckIn)
        Me.Controls.Add(Me.cmdSuchen)
        Me.Controls.Add(Me.txtMINdame)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtMINherr)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmWDSFCheckInSuche"
        Me.Text = "WDSFCheckInSuche"
        CType(Me.gridKlassen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ssMeldung.ResumeLayout(False)
        Me.ssMeldung.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMINherr As System.Windows.Forms.TextBox
    Friend WithEvents txtMINdame As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdSuchen As System.Windows.Forms.Button
    Friend WithEvents cmdCheckIn As System.Windows.Forms.Button
    Friend WithEvents cmdBezahlt As System.Windows.Forms.Button
    Friend WithEvents gridKlassen As System.Windows.Forms.DataGridView
    Friend WithEvents cmdEntryFee As System.Windows.Forms.Button
    Friend WithEvents lblPaarinformation As System.Windows.Forms.Label
    Friend WithEvents ssMeldung As System.Windows.Forms.StatusStrip
    Friend WithEvents stbMeldung As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmdReset As System.Windows.Forms.Button
    Friend WithEvents lblFehlermeldung As System.Windows.Forms.Label
End Class
