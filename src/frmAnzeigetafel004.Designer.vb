<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnzeigetafel004
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gridAnzeige1 = New System.Windows.Forms.DataGridView()
        Me.lblText2 = New System.Windows.Forms.Label()
        Me.lblTime1 = New System.Windows.Forms.Label()
        Me.lblText1 = New System.Windows.Forms.Label()
        Me.lblTitel1 = New System.Windows.Forms.Label()
        Me.gridAnzeige2 = New System.Windows.Forms.DataGridView()
        Me.pbGrafik1 = New System.Windows.Forms.PictureBox()
        Me.gridAnzeige3 = New System.Windows.Forms.DataGridView()
        Me.lblTitel3 = New System.Windows.Forms.Label()
        Me.lblText3 = New System.Windows.Forms.Label()
        Me.lblTime3 = New System.Windows.Forms.Label()
        CType(Me.gridAnzeige1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridAnzeige2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbGrafik1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridAnzeige3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gridAnzeige1
        '
        Me.gridAnzeige1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridAnzeige1.Location = New System.Drawing.Point(30, 134)
        Me.gridAnzeige1.Name = "gridAnzeige1"
        Me.gridAnzeige1.Size = New System.Drawing.Size(453, 67)
        Me.gridAnzeige1.TabIndex = 3
        '
        'lblText2
        '
        Me.lblText2.AutoSize = True
        Me.lblText2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblText2.Location = New System.Drawing.Point(27, 220)
        Me.lblText2.Name = "lblText2"
        Me.lblText2.Size = New System.Drawing.Size(39, 13)
        Me.lblText2.TabIndex = 5
        Me.lblText2.Text = "Text2"
        '
        'lblTime1
        '
        Me.lblTime1.AutoSize = True
        Me.lblTime1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTime1.Location = New System.Drawing.Point(25, 70)
        Me.lblTime1.Name = "lblTime1"
        Me.lblTime1.Size = New System.Drawing.Size(41, 13)
        Me.lblTime1.TabIndex = 0
        Me.lblTime1.Text = "Time1"
        '
        'lblText1
        '
        Me.lblText1.AutoSize = True
        Me.lblText1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblText1.Location = New System.Drawing.Point(29, 103)
        Me.lblText1.Name = "lblText1"
        Me.lblText1.Size = New System.Drawing.Size(39, 13)
        Me.lblText1.TabIndex = 1
        Me.lblText1.Text = "Text1"
        '
        'lblTitel1
        '
        Me.lblTitel1.AutoSize = True
        Me.lblTitel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitel1.Location = New System.Drawing.Point(81, 70)
        Me.lblTitel1.Name = "lblTitel1"
        Me.lblTitel1.Size = New System.Drawing.Size(39, 13)
        Me.lblTitel1.TabIndex = 2
        Me.lblTitel1.Text = "Titel1"
        '
        'gridAnzeige2
        '
        Me.gridAnzeige2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridAnzeige2.Location = New System.Drawing.Point(30, 278)
        Me.gridAnzeige2.Name = "gridAnzeige2"
        Me.gridAnzeige2.Size = New System.Drawing.Size(453, 82)
        Me.gridAnzeige2.TabIndex = 7
        '
        'pbGrafik1
        '
        Me.pbGrafik1.Location = New System.Drawing.Point(30, 12)
        Me.pbGrafik1.Name = "pbGrafik1"
        Me.pbGrafik1.Size = New System.Drawing.Size(453, 41)
        Me.pbGrafik1.TabIndex = 8
        Me.pbGrafik1.TabStop = False
        '
        'gridAnzeige3
        '
        Me.gridAnzeige3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridAnzeige3.Location = New System.Drawing.Point(30, 441)
        Me.gridAnzeige3.Name = "gridAnzeige3"
        Me.gridAnzeige3.Size = New System.Drawing.Size(453, 163)
        Me.gridAnzeige3.TabIndex = 12
        '
        'lblTitel3
        '
        Me.lblTitel3.AutoSize = True
        Me.lblTitel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitel3.Location = New System.Drawing.Point(81, 388)
        Me.lblTitel3.Name = "lblTitel3"
        Me.lblTitel3.Size = New System.Drawing.Size(39, 13)
        Me.lblTitel3.TabIndex = 11
        Me.lblTitel3.Text = "Titel2"
        '
        'lblText3
        '
        Me.lblText3.AutoSize = True
        Me.lblText3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblText3.Location = New System.Drawing.Point(29, 414)
        Me.lblText3.Name = "lblText3"
        Me.lblText3.Size = New System.Drawing.Size(39, 13)
        Me.lblText3.TabIndex = 10
        Me.lblText3.Text = "Text2"
        '
        'lblTime3
        '
        Me.lblTime3.AutoSize = True
        Me.lblTime3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTime3.Location = New System.Drawing.Point(27, 388)
        Me.lblTime3.Name = "lblTime3"
        Me.lblTime3.Size = New System.Drawing.Size(41, 13)
        Me.lblTime3.TabIndex = 9
        Me.lblTime3.Text = "Time2"
        '
        'frmAnzeigetafel004
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(865, 712)
        Me.Controls.Add(Me.gridAnzeige3)
        Me.Controls.Add(Me.lblTitel3)
        Me.Controls.Add(Me.lblText3)
        Me.Controls.Add(Me.lblTime3)
        Me.Controls.Add(Me.pbGrafik1)
        Me.Controls.Add(Me.gridAnzeige2)
        Me.Controls.Add(Me.lblText2)
        Me.Controls.Add(Me.gridAnzeige1)
        Me.Controls.Add(Me.lblTitel1)
        Me.Controls.Add(Me.lblText1)
        Me.Controls.Add(Me.lblTime1)
        Me.KeyPreview = True
        Me.Name = "frmAnzeigetafel004"
        Me.Text = "Anzeigetafel004"
        CType(Me.gridAnzeige1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridAnzeige2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbGrafik1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridAnzeige3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gridAnzeige1 As System.Windows.Forms.DataGridView
    Friend WithEvents lblText2 As System.Windows.Forms.Label
    Friend WithEvents lblTime1 As System.Windows.Forms.Label
    Friend WithEvents lblText1 As System.Windows.Forms.Label
    Friend WithEvents lblTitel1 As System.Windows.Forms.Label
    Friend WithEvents gridAnzeige2 As System.Windows.Forms.DataGridView
    Friend WithEvents pbGrafik1 As System.Windows.Forms.PictureBox
    Friend WithEvents gridAnzeige3 As System.Windows.Forms.DataGridView
    Friend WithEvents lblTitel3 As System.Windows.Forms.Label
    Friend WithEvents lblText3 As System.Windows.Forms.Label
    Friend WithEvents lblTime3 As System.Windows.Forms.Label
End Class
