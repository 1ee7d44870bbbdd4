<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmErgebnisEinzelpaarAusdrucken
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Me.cmdDrucken1 = New System.Windows.Forms.Button
        Me.txtStartnummer1 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdBewerbErmitteln1 = New System.Windows.Forms.Button
        Me.txtNr1 = New System.Windows.Forms.TextBox
        Me.cboZeile1 = New System.Windows.Forms.ComboBox
        Me.cboZeile2 = New System.Windows.Forms.ComboBox
        Me.txtNr2 = New System.Windows.Forms.TextBox
        Me.cmdBewerbErmitteln2 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtStartnummer2 = New System.Windows.Forms.TextBox
        Me.cmdDrucken2 = New System.Windows.Forms.Button
        Me.cboZeile3 = New System.Windows.Forms.ComboBox
        Me.txtNr3 = New System.Windows.Forms.TextBox
        Me.cmdBewerbErmitteln3 = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtStartnummer3 = New System.Windows.Forms.TextBox
        Me.cmdDrucken3 = New System.Windows.Forms.Button
        Me.chkGanzerBewerb1 = New System.Windows.Forms.CheckBox
        Me.chkGanzerBewerb2 = New System.Windows.Forms.CheckBox
        Me.chkGanzerBewerb3 = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmdBeenden = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cmdDrucken1
        '
        Me.cmdDrucken1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDrucken1.Location = New System.Drawing.Point(647, 70)
        Me.cmdDrucken1.Name = "cmdDrucken1"
        Me.cmdDrucken1.Size = New System.Drawing.Size(144, 36)
        Me.cmdDrucken1.TabIndex = 0
        Me.cmdDrucken1.Text = "Drucken"
        Me.cmdDrucken1.UseVisualStyleBackColor = True
        '
        'txtStartnummer1
        '
        Me.txtStartnummer1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartnummer1.Location = New System.Drawing.Point(155, 77)
        Me.txtStartnummer1.Name = "txtStartnummer1"
        Me.txtStartnummer1.Size = New System.Drawing.Size(76, 29)
        Me.txtStartnummer1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 82)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(122, 24)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Startnummer:"
        '
        'cmdBewerbErmitteln1
        '
        Me.cmdBewerbErmitteln1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBewerbErmitteln1.Location = New System.Drawing.Point(249, 66)
        Me.cmdBewerbErmitteln1.Name = "cmdBewerbErmitteln1"
        Me.cmdBewerbErmitteln1.Size = New System.Drawing.Size(133, 63)
        Me.cmdBewerbErmitteln1.TabIndex = 3
        Me.cmdBewerbErmitteln1.Text = "Bewerb ermitteln"
        Me.cmdBewerbErmitteln1.UseVisualStyleBackColor = True
        '
        'txtNr1
        '
        Me.txtNr1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNr1.Location = New System.Drawing.Point(397, 66)
        Me.txtNr1.Name = "txtNr1"
        Me.txtNr1.Size = New System.Drawing.Size(65, 29)
        Me.txtNr1.TabIndex = 4
        '
        'cboZeile1
        '
        Me.cboZeile1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZeile1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboZeile1.FormattingEnabled = True
        Me.cboZeile1.Location = New System.Drawing.Point(397, 97)
        Me.cboZeile1.Name = "cboZeile1"
        Me.cboZeile1.Size = New System.Drawing.Size(244, 32)
        Me.cboZeile1.TabIndex = 5
        '
        'cboZeile2
        '
        Me.cboZeile2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZeile2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboZeile2.FormattingEnabled = True
        Me.cboZeile2.Location = New System.Drawing.Point(397, 236)
        Me.cboZeile2.Name = "cboZeile2"
        Me.cboZeile2.Size = New System.Drawing.Size(244, 32)
        Me.cboZeile2.TabIndex = 11
        '
        'txtNr2
        '
        Me.txtNr2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNr2.Location = New System.Drawing.Point(397, 205)
        Me.txtNr2.Name = "txtNr2"
        Me.txtNr2.Size = New System.Drawing.Size(65, 29)
        Me.txtNr2.TabIndex = 10
        '
        'cmdBewerbErmitteln2
        '
        Me.cmdBewerbErmitteln2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBewerbErmitteln2.Location = New System.Drawing.Point(249, 205)
        Me.cmdBewerbErmitteln2.Name = "cmdBewerbErmitteln2"
        Me.cmdBewerbErmitteln2.Size = New System.Drawing.Size(133, 63)
        Me.cmdBewerbErmitteln2.TabIndex = 9
        Me.cmdBewerbErmitteln2.Text = "Bewerb ermitteln"
        Me.cmdBewerbErmitteln2.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 221)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(122, 24)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Startnummer:"
        '
        'txtStartnummer2
        '
        Me.txtStartnummer2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartnummer2.Location = New System.Drawing.Point(155, 216)
        Me.txtStartnummer2.Name = "txtStartnummer2"
        Me.txtStartnummer2.Size = New System.Drawing.Size(76, 29)
        Me.txtStartnummer2.TabIndex = 7
        '
        'cmdDrucken2
        '
        Me.cmdDrucken2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDrucken2.Location = New System.Drawing.Point(647, 209)
        Me.cmdDrucken2.Name = "cmdDrucken2"
        Me.cmdDrucken2.Size = New System.Drawing.Size(144, 36)
        Me.cmdDrucken2.TabIndex = 6
        Me.cmdDrucken2.Text = "Drucken"
        Me.cmdDrucken2.UseVisualStyleBackColor = True
        '
        'cboZeile3
        '
        Me.cboZeile3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZeile3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboZeile3.FormattingEnabled = True
        Me.cboZeile3.Location = New System.Drawing.Point(397, 371)
        Me.cboZeile3.Name = "cboZeile3"
        Me.cboZeile3.Size = New System.Drawing.Size(244, 32)
        Me.cboZeile3.TabIndex = 17
        '
        'txtNr3
        '
        Me.txtNr3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNr3.Location = New System.Drawing.Point(397, 340)
        Me.txtNr3.Name = "txtNr3"
        Me.txtNr3.Size = New System.Drawing.Size(65, 29)
        Me.txtNr3.TabIndex = 16
        '
        'cmdBewerbErmitteln3
        '
        Me.cmdBewerbErmitteln3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBewerbErmitteln3.Location = New System.Drawing.Point(249, 340)
        Me.cmdBewerbErmitteln3.Name = "cmdBewerbErmitteln3"
        Me.cmdBewerbErmitteln3.Size = New System.Drawing.Size(133, 63)
        Me.cmdBewerbErmitteln3.TabIndex = 15
        Me.cmdBewerbErmitteln3.Text = "Bewerb ermitteln"
        Me.cmdBewerbErmitteln3.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 357)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(122, 24)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Startnummer:"
        '
        'txtStartnummer3
        '
        Me.txtStartnummer3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartnummer3.Location = New System.Drawing.Point(155, 352)
        Me.txtStartnummer3.Name = "txtStartnummer3"
        Me.txtStartnummer3.Size = New System.Drawing.Size(76, 29)
        Me.txtStartnummer3.TabIndex = 13
        '
        'cmdDrucken3
        '
        Me.cmdDrucken3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDrucken3.Location = New System.Drawing.Point(647, 345)
        Me.cmdDrucken3.Name = "cmdDrucken3"
        Me.cmdDrucken3.Size = New System.Drawing.Size(144, 36)
        Me.cmdDrucken3.TabIndex = 12
        Me.cmdDrucken3.Text = "Drucken"
        Me.cmdDrucken3.UseVisualStyleBackColor = True
        '
        'chkGanzerBewerb1
        '
        Me.chkGanzerBewerb1.AutoSize = True
        Me.chkGanzerBewerb1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGanzerBewerb1.Location = New System.Drawing.Point(808, 78)
        Me.chkGanzerBewerb1.Name = "chkGanzerBewerb1"
        Me.chkGanzerBewerb1.Size = New System.Drawing.Size(160, 28)
        Me.chkGanzerBewerb1.TabIndex = 18
        Me.chkGanzerBewerb1.Text = "Ganzer Bewerb"
        Me.chkGanzerBewerb1.UseVisualStyleBackColor = True
        '
        'chkGanzerBewerb2
        '
        Me.chkGanzerBewerb2.AutoSize = True
        Me.chkGanzerBewerb2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGanzerBewerb2.Location = New System.Drawing.Point(808, 217)
        Me.chkGanzerBewerb2.Name = "chkGanzerBewerb2"
        Me.chkGanzerBewerb2.Size = New System.Drawing.Size(160, 28)
        Me.chkGanzerBewerb2.TabIndex = 19
        Me.chkGanzerBewerb2.Text = "Ganzer Bewerb"
        Me.chkGanzerBewerb2.UseVisualStyleBackColor = True
        '
        'chkGanzerBewerb3
        '
        Me.chkGanzerBewerb3.AutoSize = True
        Me.chkGanzerBewerb3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGanzerBewerb3.Location = New System.Drawing.Point(808, 353)
        Me.chkGanzerBewerb3.Name = "chkGanzerBewerb3"
        Me.chkGanzerBewerb3.Size = New System.Drawing.Size(160, 28)
        Me.chkGanzerBewerb3.TabIndex = 20
        Me.chkGanzerBewerb3.Text = "Ganzer Bewerb"
        Me.chkGanzerBewerb3.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(10, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 25)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "1. Tag"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 152)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 25)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "2. Tag"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(10, 286)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 25)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "3. Tag"
        '
        'cmdBeenden
        '
        Me.cmdBeenden.Location = New System.Drawing.Point(654, 413)
        Me.cmdBeenden.Name = "cmdBeenden"
        Me.cmdBeenden.Size = New System.Drawing.Size(195, 47)
        Me.cmdBeenden.TabIndex = 24
        Me.cmdBeenden.Text = "Beenden"
        Me.cmdBeenden.UseVisualStyleBackColor = True
        '
        'frmErgebnisEinzelpaarAusdrucken
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(974, 476)
        Me.Controls.Add(Me.cmdBeenden)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.chkGanzerBewerb3)
        Me.Controls.Add(Me.chkGanzerBewerb2)
        Me.Controls.Add(Me.chkGanzerBewerb1)
        Me.Controls.Add(Me.cboZeile3)
        Me.Controls.Add(Me.txtNr3)
        Me.Controls.Add(Me.cmdBewerbErmitteln3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtStartnummer3)
        Me.Controls.Add(Me.cmdDrucken3)
        Me.Controls.Add(Me.cboZeile2)
        Me.Controls.Add(Me.txtNr2)
        Me.Controls.Add(Me.cmdBewerbErmitteln2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtStartnummer2)
        Me.Controls.Add(Me.cmdDrucken2)
        Me.Controls.Add(Me.cboZeile1)
        Me.Controls.Add(Me.txtNr1)
        Me.Controls.Add(Me.cmdBewerbErmitteln1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtStartnummer1)
        Me.Controls.Add(Me.cmdDrucken1)
        Me.Name = "frmErgebnisEinzelpaarAusdrucken"
        Me.Text = "ErgebnisEinzelpaarAusdrucken"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdDrucken1 As System.Windows.Forms.Button
    Friend WithEvents txtStartnummer1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdBewerbErmitteln1 As System.Windows.Forms.Button
    Friend WithEvents txtNr1 As System.Windows.Forms.TextBox
    Friend WithEvents cboZeile1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboZeile2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtNr2 As System.Windows.Forms.TextBox
    Friend WithEvents cmdBewerbErmitteln2 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtStartnummer2 As System.Windows.Forms.TextBox
    Friend WithEvents cmdDrucken2 As System.Windows.Forms.Button
    Friend WithEvents cboZeile3 As System.Windows.Forms.ComboBox
    Friend WithEvents txtNr3 As System.Windows.Forms.TextBox
    Friend WithEvents cmdBewerbErmitteln3 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtStartnummer3 As System.Windows.Forms.TextBox
    Friend WithEvents cmdDrucken3 As System.Windows.Forms.Button
    Friend WithEvents chkGanzerBewerb1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGanzerBewerb2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGanzerBewerb3 As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdBeenden As System.Windows.Forms.Button
End Class
