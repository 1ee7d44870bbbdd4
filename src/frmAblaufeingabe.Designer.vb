<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAblaufeingabe
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		IsInitializing = True
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		IsInitializing = False
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.cmdSpeichern = New System.Windows.Forms.Button()
        Me.DBGrid1 = New System.Windows.Forms.DataGridView()
        CType(Me.DBGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAbbrechen.Location = New System.Drawing.Point(8, 8)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAbbrechen.Size = New System.Drawing.Size(121, 25)
        Me.cmdAbbrechen.TabIndex = 1
        Me.cmdAbbrechen.Text = "&abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = False
        '
        'cmdSpeichern
        '
        Me.cmdSpeichern.Location = New System.Drawing.Point(158, 8)
        Me.cmdSpeichern.Name = "cmdSpeichern"
        Me.cmdSpeichern.Size = New System.Drawing.Size(124, 24)
        Me.cmdSpeichern.TabIndex = 4
        Me.cmdSpeichern.Text = "&speichern"
        Me.cmdSpeichern.UseVisualStyleBackColor = True
        '
        'DBGrid1
        '
        Me.DBGrid1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DBGrid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DBGrid1.Location = New System.Drawing.Point(12, 48)
        Me.DBGrid1.Name = "DBGrid1"
        Me.DBGrid1.Size = New System.Drawing.Size(615, 300)
        Me.DBGrid1.TabIndex = 5
        '
        'frmAblaufeingabe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(748, 382)
        Me.Controls.Add(Me.DBGrid1)
        Me.Controls.Add(Me.cmdSpeichern)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 16)
        Me.Name = "frmAblaufeingabe"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Turnierablauf"
        CType(Me.DBGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdSpeichern As System.Windows.Forms.Button
    Friend WithEvents DBGrid1 As System.Windows.Forms.DataGridView
#End Region 
End Class
