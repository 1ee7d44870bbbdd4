<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtNr As System.Windows.Forms.TextBox

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()>  _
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
	
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()>  _
	Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNr = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        '
        'frmMain
        '
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Form2"
        Me.ClientSize = New System.Drawing.Size(428, 414)
        Me.Location = New System.Drawing.Point(58, 102)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ShowInTaskbar = False
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.ControlBox = True
        Me.Enabled = True
        Me.KeyPreview = False
        Me.MaximizeBox = True
        Me.MinimizeBox = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "frmMain"
        '
        'txtNr
        '
        Me.txtNr.AutoSize = False
        Me.txtNr.Size = New System.Drawing.Size(57, 25)
        Me.txtNr.Location = New System.Drawing.Point(96, 80)
        Me.txtNr.TabIndex = 0
        Me.txtNr.Text = "Text1"
        Me.txtNr.AcceptsReturn = True
        Me.txtNr.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtNr.BackColor = System.Drawing.SystemColors.Window
        Me.txtNr.CausesValidation = True
        Me.txtNr.Enabled = True
        Me.txtNr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNr.HideSelection = True
        Me.txtNr.ReadOnly = False
        Me.txtNr.MaxLength = 0
        Me.txtNr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNr.Multiline = False
        Me.txtNr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNr.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtNr.TabStop = True
        Me.txtNr.Visible = True
        Me.txtNr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtNr.Name = "txtNr"
        Me.Controls.Add(Me.txtNr)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
