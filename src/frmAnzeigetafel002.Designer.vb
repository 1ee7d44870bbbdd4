<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnzeigetafel002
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
        Me.lblTitel1 = New System.Windows.Forms.Label()
        Me.pbGrafik1 = New System.Windows.Forms.PictureBox()
        CType(Me.gridAnzeige1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbGrafik1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gridAnzeige1
        '
        Me.gridAnzeige1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridAnzeige1.Location = New System.Drawing.Point(15, 85)
        Me.gridAnzeige1.Name = "gridAnzeige1"
        Me.gridAnzeige1.Size = New System.Drawing.Size(565, 398)
        Me.gridAnzeige1.TabIndex = 0
        '
        'lblTitel1
        '
        Me.lblTitel1.AutoSize = True
        Me.lblTitel1.Location = New System.Drawing.Point(12, 53)
        Me.lblTitel1.Name = "lblTitel1"
        Me.lblTitel1.Size = New System.Drawing.Size(33, 13)
        Me.lblTitel1.TabIndex = 3
        Me.lblTitel1.Text = "Titel1"
        '
        'pbGrafik1
        '
        Me.pbGrafik1.Location = New System.Drawing.Point(15, 12)
        Me.pbGrafik1.Name = "pbGrafik1"
        Me.pbGrafik1.Size = New System.Drawing.Size(269, 18)
        Me.pbGrafik1.TabIndex = 9
        Me.pbGrafik1.TabStop = False
        '
        'frmAnzeigetafel002
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(606, 509)
        Me.Controls.Add(Me.pbGrafik1)
        Me.Controls.Add(Me.lblTitel1)
        Me.Controls.Add(Me.gridAnzeige1)
        Me.KeyPreview = True
        Me.Name = "frmAnzeigetafel002"
        Me.Text = "Form5"
        CType(Me.gridAnzeige1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbGrafik1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gridAnzeige1 As System.Windows.Forms.DataGridView
    Friend WithEvents lblTitel1 As System.Windows.Forms.Label
    Friend WithEvents pbGrafik1 As System.Windows.Forms.PictureBox
End Class
