<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmTaenzeBrowse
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
	Public WithEvents DBGrid1 As AxMSDBGrid.AxDBGrid
    Public WithEvents dataTaenzeProKlasse As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmTaenzeBrowse))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdAbbrechen = New System.Windows.Forms.Button
		Me.DBGrid1 = New AxMSDBGrid.AxDBGrid
		Me.dataTaenzeProKlasse = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		CType(Me.DBGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Text = "Tänze - Browse"
		Me.ClientSize = New System.Drawing.Size(583, 218)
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
		Me.Name = "frmTaenzeBrowse"
		Me.cmdAbbrechen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdAbbrechen.Text = "&abbrechen"
		Me.cmdAbbrechen.Size = New System.Drawing.Size(169, 25)
		Me.cmdAbbrechen.Location = New System.Drawing.Point(408, 184)
		Me.cmdAbbrechen.TabIndex = 1
		Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAbbrechen.CausesValidation = True
		Me.cmdAbbrechen.Enabled = True
		Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAbbrechen.TabStop = True
		Me.cmdAbbrechen.Name = "cmdAbbrechen"
		Me.DBGrid1.OcxState = CType(resources.GetObject("DBGrid1.OcxState"), System.Windows.Forms.AxHost.State)
		Me.DBGrid1.Size = New System.Drawing.Size(569, 169)
		Me.DBGrid1.Location = New System.Drawing.Point(8, 8)
		Me.DBGrid1.TabIndex = 0
		Me.DBGrid1.Name = "DBGrid1"
		Me.dataTaenzeProKlasse.Text = "Data1"
		Me.dataTaenzeProKlasse.Size = New System.Drawing.Size(145, 25)
		Me.dataTaenzeProKlasse.Location = New System.Drawing.Point(8, 184)
		Me.dataTaenzeProKlasse.Visible = False
		Me.dataTaenzeProKlasse.BackColor = System.Drawing.Color.Red
		Me.dataTaenzeProKlasse.ForeColor = System.Drawing.Color.Black
		Me.dataTaenzeProKlasse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.dataTaenzeProKlasse.Text = "dataTaenzeProKlasse"
		Me.dataTaenzeProKlasse.Name = "dataTaenzeProKlasse"
		Me.Controls.Add(cmdAbbrechen)
		Me.Controls.Add(DBGrid1)
		Me.Controls.Add(dataTaenzeProKlasse)
		CType(Me.DBGrid1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
