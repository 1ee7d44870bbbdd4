<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIni
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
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
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Public WithEvents cmdSpeichern As System.Windows.Forms.Button
	Public WithEvents cboParameter As System.Windows.Forms.ComboBox
	Public WithEvents txtInhalt As System.Windows.Forms.TextBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmIni))
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.cmdSpeichern = New System.Windows.Forms.Button
        Me.cboParameter = New System.Windows.Forms.ComboBox
        Me.txtInhalt = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        '
        'frmIni
        '
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "INI-Editor"
        Me.ClientSize = New System.Drawing.Size(298, 131)
        Me.Location = New System.Drawing.Point(134, 116)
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
        Me.Name = "frmIni"
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdAbbrechen.Text = "&Abbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(113, 25)
        Me.cmdAbbrechen.Location = New System.Drawing.Point(152, 80)
        Me.cmdAbbrechen.TabIndex = 3
        Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAbbrechen.CausesValidation = True
        Me.cmdAbbrechen.Enabled = True
        Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAbbrechen.TabStop = True
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        '
        'cmdSpeichern
        '
        Me.cmdSpeichern.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdSpeichern.Text = "&Speichern"
        Me.cmdSpeichern.Size = New System.Drawing.Size(121, 25)
        Me.cmdSpeichern.Location = New System.Drawing.Point(24, 80)
        Me.cmdSpeichern.TabIndex = 2
        Me.cmdSpeichern.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpeichern.CausesValidation = True
        Me.cmdSpeichern.Enabled = True
        Me.cmdSpeichern.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSpeichern.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSpeichern.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSpeichern.TabStop = True
        Me.cmdSpeichern.Name = "cmdSpeichern"
        '
        'cboParameter
        '
        Me.cboParameter.Size = New System.Drawing.Size(241, 21)
        Me.cboParameter.Location = New System.Drawing.Point(24, 16)
        Me.cboParameter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParameter.TabIndex = 1
        Me.cboParameter.BackColor = System.Drawing.SystemColors.Window
        Me.cboParameter.CausesValidation = True
        Me.cboParameter.Enabled = True
        Me.cboParameter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboParameter.IntegralHeight = True
        Me.cboParameter.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboParameter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboParameter.Sorted = False
        Me.cboParameter.TabStop = True
        Me.cboParameter.Visible = True
        Me.cboParameter.Name = "cboParameter"
        '
        'txtInhalt
        '
        Me.txtInhalt.AutoSize = False
        Me.txtInhalt.Size = New System.Drawing.Size(241, 25)
        Me.txtInhalt.Location = New System.Drawing.Point(24, 48)
        Me.txtInhalt.TabIndex = 0
        Me.txtInhalt.AcceptsReturn = True
        Me.txtInhalt.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtInhalt.BackColor = System.Drawing.SystemColors.Window
        Me.txtInhalt.CausesValidation = True
        Me.txtInhalt.Enabled = True
        Me.txtInhalt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInhalt.HideSelection = True
        Me.txtInhalt.ReadOnly = False
        Me.txtInhalt.MaxLength = 0
        Me.txtInhalt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInhalt.Multiline = False
        Me.txtInhalt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInhalt.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtInhalt.TabStop = True
        Me.txtInhalt.Visible = True
        Me.txtInhalt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtInhalt.Name = "txtInhalt"
        '
        'frmIni
        '
        Me.Controls.Add(cmdAbbrechen)
        Me.Controls.Add(cmdSpeichern)
        Me.Controls.Add(cboParameter)
        Me.Controls.Add(txtInhalt)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region
End Class
