<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCheckInEntryNeu
#Region "Windows Form Designer generated code "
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
	Public WithEvents stbMeldungen01 As AxComctlLib.AxStatusBar
    Public WithEvents cmdPaareKopieren As System.Windows.Forms.Button
    Public WithEvents cmdAllesZeigen As System.Windows.Forms.Button
    Public WithEvents cmdNachnennungen As System.Windows.Forms.Button
    Public WithEvents _cmdKlasse_0 As System.Windows.Forms.Button
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents cmdKlasse As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCheckInEntryNeu))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.stbMeldungen01 = New AxComctlLib.AxStatusBar
        Me.cmdPaareKopieren = New System.Windows.Forms.Button
        Me.cmdAllesZeigen = New System.Windows.Forms.Button
        Me.cmdNachnennungen = New System.Windows.Forms.Button
        Me._cmdKlasse_0 = New System.Windows.Forms.Button
        Me.lblInfo = New System.Windows.Forms.Label
        Me.cmdKlasse = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.cmdStartnummern = New System.Windows.Forms.Button
        Me.cmdCheckInAbschliessen = New System.Windows.Forms.Button
        CType(Me.stbMeldungen01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdKlasse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'stbMeldungen01
        '
        Me.stbMeldungen01.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.stbMeldungen01.Location = New System.Drawing.Point(0, 320)
        Me.stbMeldungen01.Name = "stbMeldungen01"
        Me.stbMeldungen01.OcxState = CType(resources.GetObject("stbMeldungen01.OcxState"), System.Windows.Forms.AxHost.State)
        Me.stbMeldungen01.Size = New System.Drawing.Size(498, 17)
        Me.stbMeldungen01.TabIndex = 5
        '
        'cmdPaareKopieren
        '
        Me.cmdPaareKopieren.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPaareKopieren.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPaareKopieren.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPaareKopieren.Location = New System.Drawing.Point(392, 248)
        Me.cmdPaareKopieren.Name = "cmdPaareKopieren"
        Me.cmdPaareKopieren.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPaareKopieren.Size = New System.Drawing.Size(97, 33)
        Me.cmdPaareKopieren.TabIndex = 4
        Me.cmdPaareKopieren.Text = "Paare kopieren"
        Me.cmdPaareKopieren.UseVisualStyleBackColor = False
        '
        'cmdAllesZeigen
        '
        Me.cmdAllesZeigen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAllesZeigen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAllesZeigen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAllesZeigen.Location = New System.Drawing.Point(392, 208)
        Me.cmdAllesZeigen.Name = "cmdAllesZeigen"
        Me.cmdAllesZeigen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAllesZeigen.Size = New System.Drawing.Size(97, 33)
        Me.cmdAllesZeigen.TabIndex = 2
        Me.cmdAllesZeigen.TabStop = False
        Me.cmdAllesZeigen.UseVisualStyleBackColor = False
        Me.cmdAllesZeigen.Visible = False
        '
        'cmdNachnennungen
        '
        Me.cmdNachnennungen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNachnennungen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNachnennungen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNachnennungen.Location = New System.Drawing.Point(392, 288)
        Me.cmdNachnennungen.Name = "cmdNachnennungen"
        Me.cmdNachnennungen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNachnennungen.Size = New System.Drawing.Size(97, 33)
        Me.cmdNachnennungen.TabIndex = 1
        Me.cmdNachnennungen.Text = "Nachnennungen"
        Me.cmdNachnennungen.UseVisualStyleBackColor = False
        '
        '_cmdKlasse_0
        '
        Me._cmdKlasse_0.BackColor = System.Drawing.SystemColors.Control
        Me._cmdKlasse_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdKlasse_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKlasse.SetIndex(Me._cmdKlasse_0, CType(0, Short))
        Me._cmdKlasse_0.Location = New System.Drawing.Point(-8, 0)
        Me._cmdKlasse_0.Name = "_cmdKlasse_0"
        Me._cmdKlasse_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdKlasse_0.Size = New System.Drawing.Size(105, 25)
        Me._cmdKlasse_0.TabIndex = 0
        Me._cmdKlasse_0.Text = "Command1"
        Me._cmdKlasse_0.UseVisualStyleBackColor = False
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo.Location = New System.Drawing.Point(8, 296)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(377, 17)
        Me.lblInfo.TabIndex = 3
        Me.lblInfo.Text = "(*) Klasse wurde bereits gestartet"
        '
        'cmdStartnummern
        '
        Me.cmdStartnummern.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStartnummern.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStartnummern.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStartnummern.Location = New System.Drawing.Point(392, 169)
        Me.cmdStartnummern.Name = "cmdStartnummern"
        Me.cmdStartnummern.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStartnummern.Size = New System.Drawing.Size(97, 33)
        Me.cmdStartnummern.TabIndex = 6
        Me.cmdStartnummern.TabStop = False
        Me.cmdStartnummern.Text = "&Startnummern"
        Me.cmdStartnummern.UseVisualStyleBackColor = False
        '
        'cmdCheckInAbschliessen
        '
        Me.cmdCheckInAbschliessen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCheckInAbschliessen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCheckInAbschliessen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCheckInAbschliessen.Location = New System.Drawing.Point(392, 130)
        Me.cmdCheckInAbschliessen.Name = "cmdCheckInAbschliessen"
        Me.cmdCheckInAbschliessen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCheckInAbschliessen.Size = New System.Drawing.Size(97, 33)
        Me.cmdCheckInAbschliessen.TabIndex = 7
        Me.cmdCheckInAbschliessen.TabStop = False
        Me.cmdCheckInAbschliessen.Text = "Check In &Ende"
        Me.cmdCheckInAbschliessen.UseVisualStyleBackColor = False
        '
        'frmCheckInEntryNeu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(498, 337)
        Me.Controls.Add(Me.cmdCheckInAbschliessen)
        Me.Controls.Add(Me.cmdStartnummern)
        Me.Controls.Add(Me.stbMeldungen01)
        Me.Controls.Add(Me.cmdPaareKopieren)
        Me.Controls.Add(Me.cmdAllesZeigen)
        Me.Controls.Add(Me.cmdNachnennungen)
        Me.Controls.Add(Me._cmdKlasse_0)
        Me.Controls.Add(Me.lblInfo)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 30)
        Me.Name = "frmCheckInEntryNeu"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "Check-In"
        CType(Me.stbMeldungen01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdKlasse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents cmdStartnummern As System.Windows.Forms.Button
    Public WithEvents cmdCheckInAbschliessen As System.Windows.Forms.Button
#End Region
End Class
