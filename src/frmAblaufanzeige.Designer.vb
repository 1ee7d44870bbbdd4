<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAblaufanzeige
#Region "Wiondows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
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
	Public WithEvents cmdWertungsrichter As System.Windows.Forms.Button
	Public WithEvents cmdHeats As System.Windows.Forms.Button
	Public WithEvents cmdTeilnehmer As System.Windows.Forms.Button
	Public WithEvents _cmdFlaeche_1 As System.Windows.Forms.Button
	Public WithEvents _cmdFlaeche_0 As System.Windows.Forms.Button
	Public WithEvents lblAnzeige As System.Windows.Forms.Label
    Public WithEvents cmdFlaeche As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAblaufanzeige))
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdWertungsrichter = New System.Windows.Forms.Button()
        Me.cmdHeats = New System.Windows.Forms.Button()
        Me.cmdTeilnehmer = New System.Windows.Forms.Button()
        Me._cmdFlaeche_1 = New System.Windows.Forms.Button()
        Me._cmdFlaeche_0 = New System.Windows.Forms.Button()
        Me.lblAnzeige = New System.Windows.Forms.Label()
        Me.cmdFlaeche = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.SuspendLayout()
        Me.ToolTip1.Active = True
        CType(Me.cmdFlaeche, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Text = "Form2"
        Me.ClientSize = New System.Drawing.Size(635, 472)
        Me.Location = New System.Drawing.Point(4, 30)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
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
        Me.ShowInTaskbar = True
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "frmAblaufanzeige"
        Me.cmdWertungsrichter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdWertungsrichter.Text = "Wertungsrichter"
        Me.cmdWertungsrichter.Size = New System.Drawing.Size(137, 41)
        Me.cmdWertungsrichter.Location = New System.Drawing.Point(8, 208)
        Me.cmdWertungsrichter.TabIndex = 4
        Me.cmdWertungsrichter.BackColor = System.Drawing.SystemColors.Control
        Me.cmdWertungsrichter.CausesValidation = True
        Me.cmdWertungsrichter.Enabled = True
        Me.cmdWertungsrichter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdWertungsrichter.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdWertungsrichter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdWertungsrichter.TabStop = True
        Me.cmdWertungsrichter.Name = "cmdWertungsrichter"
        Me.cmdHeats.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdHeats.Text = "Heats"
        Me.cmdHeats.Size = New System.Drawing.Size(137, 41)
        Me.cmdHeats.Location = New System.Drawing.Point(8, 160)
        Me.cmdHeats.TabIndex = 3
        Me.cmdHeats.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHeats.CausesValidation = True
        Me.cmdHeats.Enabled = True
        Me.cmdHeats.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHeats.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHeats.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHeats.TabStop = True
        Me.cmdHeats.Name = "cmdHeats"
        Me.cmdTeilnehmer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdTeilnehmer.Text = "Teilnehmer"
        Me.cmdTeilnehmer.Size = New System.Drawing.Size(137, 41)
        Me.cmdTeilnehmer.Location = New System.Drawing.Point(8, 112)
        Me.cmdTeilnehmer.TabIndex = 2
        Me.cmdTeilnehmer.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTeilnehmer.CausesValidation = True
        Me.cmdTeilnehmer.Enabled = True
        Me.cmdTeilnehmer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTeilnehmer.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTeilnehmer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTeilnehmer.TabStop = True
        Me.cmdTeilnehmer.Name = "cmdTeilnehmer"
        Me._cmdFlaeche_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._cmdFlaeche_1.Text = "Fläche 2"
        Me._cmdFlaeche_1.Size = New System.Drawing.Size(113, 33)
        Me._cmdFlaeche_1.Location = New System.Drawing.Point(360, 0)
        Me._cmdFlaeche_1.TabIndex = 1
        Me._cmdFlaeche_1.BackColor = System.Drawing.SystemColors.Control
        Me._cmdFlaeche_1.CausesValidation = True
        Me._cmdFlaeche_1.Enabled = True
        Me._cmdFlaeche_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdFlaeche_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdFlaeche_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdFlaeche_1.TabStop = True
        Me._cmdFlaeche_1.Name = "_cmdFlaeche_1"
        Me._cmdFlaeche_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._cmdFlaeche_0.Text = "Fläche 1"
        Me._cmdFlaeche_0.Size = New System.Drawing.Size(113, 33)
        Me._cmdFlaeche_0.Location = New System.Drawing.Point(184, 0)
        Me._cmdFlaeche_0.TabIndex = 0
        Me._cmdFlaeche_0.BackColor = System.Drawing.SystemColors.Control
        Me._cmdFlaeche_0.CausesValidation = True
        Me._cmdFlaeche_0.Enabled = True
        Me._cmdFlaeche_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdFlaeche_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdFlaeche_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdFlaeche_0.TabStop = True
        Me._cmdFlaeche_0.Name = "_cmdFlaeche_0"
        Me.lblAnzeige.Size = New System.Drawing.Size(457, 393)
        Me.lblAnzeige.Location = New System.Drawing.Point(160, 56)
        Me.lblAnzeige.TabIndex = 5
        Me.lblAnzeige.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblAnzeige.BackColor = System.Drawing.SystemColors.Control
        Me.lblAnzeige.Enabled = True
        Me.lblAnzeige.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnzeige.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAnzeige.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAnzeige.UseMnemonic = True
        Me.lblAnzeige.Visible = True
        Me.lblAnzeige.AutoSize = False
        Me.lblAnzeige.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblAnzeige.Name = "lblAnzeige"
        Me.Controls.Add(cmdWertungsrichter)
        Me.Controls.Add(cmdHeats)
        Me.Controls.Add(cmdTeilnehmer)
        Me.Controls.Add(_cmdFlaeche_1)
        Me.Controls.Add(_cmdFlaeche_0)
        Me.Controls.Add(lblAnzeige)
        Me.cmdFlaeche.SetIndex(_cmdFlaeche_1, CType(1, Short))
        Me.cmdFlaeche.SetIndex(_cmdFlaeche_0, CType(0, Short))
        CType(Me.cmdFlaeche, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region 
End Class
