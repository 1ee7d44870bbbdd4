<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnzeigetafel001
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gridAnzeige1 = New System.Windows.Forms.DataGridView()
        Me.lblTitel2 = New System.Windows.Forms.Label()
        Me.lblText2 = New System.Windows.Forms.Label()
        Me.lblTime2 = New System.Windows.Forms.Label()
        Me.lblTime1 = New System.Windows.Forms.Label()
        Me.lblText1 = New System.Windows.Forms.Label()
        Me.lblTitel1 = New System.Windows.Forms.Label()
        Me.gridAnzeige2 = New System.Windows.Forms.DataGridView()
        Me.pbGrafik1 = New System.Windows.Forms.PictureBox()
        CType(Me.gridAnzeige1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridAnzeige2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbGrafik1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gridAnzeige1
        '
        Me.gridAnzeige1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridAnzeige1.Location = New System.Drawing.Point(30, 134)
        Me.gridAnzeige1.Name = "gridAnzeige1"
        Me.gridAnzeige1.Size = New System.Drawing.Size(453, 145)
        Me.gridAnzeige1.TabIndex = 3
        '
        'lblTitel2
        '
        Me.lblTitel2.AutoSize = True
        Me.lblTitel2.Location = New System.Drawing.Point(83, 332)
        Me.lblTitel2.Name = "lblTitel2"
        Me.lblTitel2.Size = New System.Drawing.Size(33, 13)
        Me.lblTitel2.TabIndex = 6
        Me.lblTitel2.Text = "Titel2"
        '
        'lblText2
        '
        Me.lblText2.AutoSize = True
        Me.lblText2.Location = New System.Drawing.Point(29, 301)
        Me.lblText2.Name = "lblText2"
        Me.lblText2.Size = New System.Drawing.Size(34, 13)
        Me.lblText2.TabIndex = 5
        Me.lblText2.Text = "Text2"
        '
        'lblTime2
        '
        Me.lblTime2.AutoSize = True
        Me.lblTime2.Location = New System.Drawing.Point(29, 332)
        Me.lblTime2.Name = "lblTime2"
        Me.lblTime2.Size = New System.Drawing.Size(36, 13)
        Me.lblTime2.TabIndex = 4
        Me.lblTime2.Text = "Time2"
        '
        'lblTime1
        '
        Me.lblTime1.AutoSize = True
        Me.lblTime1.Location = New System.Drawing.Point(27, 105)
        Me.lblTime1.Name = "lblTime1"
        Me.lblTime1.Size = New System.Drawing.Size(36, 13)
        Me.lblTime1.TabIndex = 0
        Me.lblTime1.Text = "Time1"
        '
        'lblText1
        '
        Me.lblText1.AutoSize = True
        Me.lblText1.Location = New System.Drawing.Point(27, 71)
        Me.lblText1.Name = "lblText1"
        Me.lblText1.Size = New System.Drawing.Size(34, 13)
        Me.lblText1.TabIndex = 1
        Me.lblText1.Text = "Text1"
        '
        'lblTitel1
        '
        Me.lblTitel1.AutoSize = True
        Me.lblTitel1.Location = New System.Drawing.Point(83, 105)
        Me.lblTitel1.Name = "lblTitel1"
        Me.lblTitel1.Size = New System.Drawing.Size(33, 13)
        Me.lblTitel1.TabIndex = 2
        Me.lblTitel1.Text = "Titel1"
        '
        'gridAnzeige2
        '
        Me.gridAnzeige2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridAnzeige2.Location = New System.Drawing.Point(32, 359)
        Me.gridAnzeige2.Name = "gridAnzeige2"
        Me.gridAnzeige2.Size = New System.Drawing.Size(453, 163)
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
        'frmAnzeigetafel001
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(865, 712)
        Me.Controls.Add(Me.pbGrafik1)
        Me.Controls.Add(Me.gridAnzeige2)
        Me.Controls.Add(Me.lblTitel2)
        Me.Controls.Add(Me.lblText2)
        Me.Controls.Add(Me.lblTime2)
        Me.Controls.Add(Me.gridAnzeige1)
        Me.Controls.Add(Me.lblTitel1)
        Me.Controls.Add(Me.lblText1)
        Me.Controls.Add(Me.lblTime1)
        Me.KeyPreview = True
        Me.Name = "frmAnzeigetafel001"
        Me.Text = "Form4"
        CType(Me.gridAnzeige1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridAnzeige2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbGrafik1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gridAnzeige1 As System.Windows.Forms.DataGridView
    Friend WithEvents lblTitel2 As System.Windows.Forms.Label
    Friend WithEvents lblText2 As System.Windows.Forms.Label
    Friend WithEvents lblTime2 As System.Windows.Forms.Label
    Friend WithEvents lblTime1 As System.Windows.Forms.Label
    Friend WithEvents lblText1 As System.Windows.Forms.Label
    Friend WithEvents lblTitel1 As System.Windows.Forms.Label
    Friend WithEvents gridAnzeige2 As System.Windows.Forms.DataGridView
    Friend WithEvents pbGrafik1 As System.Windows.Forms.PictureBox
End Class
