<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAblaufGrafisch
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents lblMeldung As System.Windows.Forms.Label
    Public WithEvents _lblAblauf_0 As System.Windows.Forms.Label
    Public WithEvents lblAblauf As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer. 
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.lblMeldung = New System.Windows.Forms.Label
Me._lblAblauf_0 = New System.Windows.Forms.Label
Me.lblAblauf = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
CType(Me.lblAblauf, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SuspendLayout()
Me.lblMeldung.BackColor = System.Drawing.SystemColors.Control
Me.lblMeldung.Cursor = System.Windows.Forms.Cursors.Default
Me.lblMeldung.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblMeldung.Location = New System.Drawing.Point(0, 384)
Me.lblMeldung.Name = "lblMeldung"
Me.lblMeldung.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblMeldung.Size = New System.Drawing.Size(9, 33)
Me.lblMeldung.TabIndex = 1
Me.lblMeldung.Text = "Label1"
Me._lblAblauf_0.BackColor = System.Drawing.SystemColors.Control
Me._lblAblauf_0.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAblauf_0.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAblauf.SetIndex(Me._lblAblauf_0, CType(0, Short))
Me._lblAblauf_0.Location = New System.Drawing.Point(0, 32)
Me._lblAblauf_0.Name = "_lblAblauf_0"
Me._lblAblauf_0.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAblauf_0.Size = New System.Drawing.Size(9, 25)
Me._lblAblauf_0.TabIndex = 0
Me._lblAblauf_0.Text = "Label1"
Me._lblAblauf_0.Visible = False
Me.AutoScaleDimensions = New System.Drawing.SizeF(6, 13)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.SystemColors.Control
Me.ClientSize = New System.Drawing.Size(628, 430)
Me.Controls.Add(Me.lblMeldung)
Me.Controls.Add(Me._lblAblauf_0)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.Location = New System.Drawing.Point(4, 30)
Me.Name = "frmAblaufGrafisch"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Text = "Form2"
CType(Me.lblAblauf, System.ComponentModel.ISupportInitialize).EndInit()
Me.ResumeLayout(False)
End Sub
#End Region 
End Class
