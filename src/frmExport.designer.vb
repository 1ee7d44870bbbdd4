<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExport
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
	Public WithEvents chkProDanceTeilnehmer As System.Windows.Forms.CheckBox
	Public WithEvents chkGartaFenTurnierkartei As System.Windows.Forms.CheckBox
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Public WithEvents cmdStart As System.Windows.Forms.Button
	Public WithEvents chkTurnierdatumInBeschreibung As System.Windows.Forms.CheckBox
	Public WithEvents chkHTMLNews As System.Windows.Forms.CheckBox
	Public WithEvents chkNennungsmodulDRANOVAN As System.Windows.Forms.CheckBox
	Public WithEvents stbMeldungen01 As AxComctlLib.AxStatusBar
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExport))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.chkProDanceTeilnehmer = New System.Windows.Forms.CheckBox
		Me.chkGartaFenTurnierkartei = New System.Windows.Forms.CheckBox
		Me.cmdAbbrechen = New System.Windows.Forms.Button
		Me.cmdStart = New System.Windows.Forms.Button
		Me.chkTurnierdatumInBeschreibung = New System.Windows.Forms.CheckBox
		Me.chkHTMLNews = New System.Windows.Forms.CheckBox
		Me.chkNennungsmodulDRANOVAN = New System.Windows.Forms.CheckBox
		Me.stbMeldungen01 = New AxComctlLib.AxStatusBar
		Me.txtOETSVTKID = New System.Windows.Forms.TextBox
		Me.chkNurFinalisten = New System.Windows.Forms.CheckBox
		Me.chkHTMLDatenUebertragen = New System.Windows.Forms.CheckBox
		Me.chkNurOesterreicher = New System.Windows.Forms.CheckBox
		CType(Me.stbMeldungen01, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'chkProDanceTeilnehmer
		'
		Me.chkProDanceTeilnehmer.BackColor = System.Drawing.SystemColors.Control
		Me.chkProDanceTeilnehmer.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkProDanceTeilnehmer.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkProDanceTeilnehmer.Location = New System.Drawing.Point(24, 88)
		Me.chkProDanceTeilnehmer.Name = "chkProDanceTeilnehmer"
		Me.chkProDanceTeilnehmer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkProDanceTeilnehmer.Size = New System.Drawing.Size(201, 17)
		Me.chkProDanceTeilnehmer.TabIndex = 7
		Me.chkProDanceTeilnehmer.Text = "ProDance - Teilnehmer"
		Me.chkProDanceTeilnehmer.UseVisualStyleBackColor = False
		'
		'chkGartaFenTurnierkartei
		'
		Me.chkGartaFenTurnierkartei.BackColor = System.Drawing.SystemColors.Control
		Me.chkGartaFenTurnierkartei.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkGartaFenTurnierkartei.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkGartaFenTurnierkartei.Location = New System.Drawing.Point(24, 64)
		Me.chkGartaFenTurnierkartei.Name = "chkGartaFenTurnierkartei"
		Me.chkGartaFenTurnierkartei.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkGartaFenTurnierkartei.Size = New System.Drawing.Size(201, 17)
		Me.chkGartaFenTurnierkartei.TabIndex = 6
		Me.chkGartaFenTurnierkartei.Text = "Ergebnis für ÖTSV-Turnierkartei"
		Me.chkGartaFenTurnierkartei.UseVisualStyleBackColor = False
		'
		'cmdAbbrechen
		'
		Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAbbrechen.Location = New System.Drawing.Point(248, 145)
		Me.cmdAbbrechen.Name = "cmdAbbrechen"
		Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAbbrechen.Size = New System.Drawing.Size(113, 25)
		Me.cmdAbbrechen.TabIndex = 5
		Me.cmdAbbrechen.Text = "&Abbrechen"
		Me.cmdAbbrechen.UseVisualStyleBackColor = False
		'
		'cmdStart
		'
		Me.cmdStart.BackColor = System.Drawing.SystemColors.Control
		Me.cmdStart.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStart.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStart.Location = New System.Drawing.Point(24, 145)
		Me.cmdStart.Name = "cmdStart"
		Me.cmdStart.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStart.Size = New System.Drawing.Size(113, 25)
		Me.cmdStart.TabIndex = 4
		Me.cmdStart.Text = "&Start"
		Me.cmdStart.UseVisualStyleBackColor = False
		'
		'chkTurnierdatumInBeschreibung
		'
		Me.chkTurnierdatumInBeschreibung.BackColor = System.Drawing.SystemColors.Control
		Me.chkTurnierdatumInBeschreibung.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkTurnierdatumInBeschreibung.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkTurnierdatumInBeschreibung.Location = New System.Drawing.Point(160, 16)
		Me.chkTurnierdatumInBeschreibung.Name = "chkTurnierdatumInBeschreibung"
		Me.chkTurnierdatumInBeschreibung.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkTurnierdatumInBeschreibung.Size = New System.Drawing.Size(201, 17)
		Me.chkTurnierdatumInBeschreibung.TabIndex = 3
		Me.chkTurnierdatumInBeschreibung.Text = "Turnierdatum in Beschreibung?"
		Me.chkTurnierdatumInBeschreibung.UseVisualStyleBackColor = False
		'
		'chkHTMLNews
		'
		Me.chkHTMLNews.BackColor = System.Drawing.SystemColors.Control
		Me.chkHTMLNews.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHTMLNews.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHTMLNews.Location = New System.Drawing.Point(24, 40)
		Me.chkHTMLNews.Name = "chkHTMLNews"
		Me.chkHTMLNews.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHTMLNews.Size = New System.Drawing.Size(121, 17)
		Me.chkHTMLNews.TabIndex = 2
		Me.chkHTMLNews.Text = "News HTML-Code"
		Me.chkHTMLNews.UseVisualStyleBackColor = False
		'
		'chkNennungsmodulDRANOVAN
		'
		Me.chkNennungsmodulDRANOVAN.BackColor = System.Drawing.SystemColors.Control
		Me.chkNennungsmodulDRANOVAN.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkNennungsmodulDRANOVAN.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkNennungsmodulDRANOVAN.Location = New System.Drawing.Point(24, 16)
		Me.chkNennungsmodulDRANOVAN.Name = "chkNennungsmodulDRANOVAN"
		Me.chkNennungsmodulDRANOVAN.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkNennungsmodulDRANOVAN.Size = New System.Drawing.Size(121, 17)
		Me.chkNennungsmodulDRANOVAN.TabIndex = 1
		Me.chkNennungsmodulDRANOVAN.Text = "Nennungsmodul DRANOVAN"
		Me.chkNennungsmodulDRANOVAN.UseVisualStyleBackColor = False
		'
		'stbMeldungen01
		'
		Me.stbMeldungen01.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.stbMeldungen01.Location = New System.Drawing.Point(0, 189)
		Me.stbMeldungen01.Name = "stbMeldungen01"
		Me.stbMeldungen01.OcxState = CType(resources.GetObject("stbMeldungen01.OcxState"), System.Windows.Forms.AxHost.State)
		Me.stbMeldungen01.Size = New System.Drawing.Size(429, 17)
		Me.stbMeldungen01.TabIndex = 0
		'
		'txtOETSVTKID
		'
		Me.txtOETSVTKID.Location = New System.Drawing.Point(241, 69)
		Me.txtOETSVTKID.Name = "txtOETSVTKID"
		Me.txtOETSVTKID.Size = New System.Drawing.Size(87, 20)
		Me.txtOETSVTKID.TabIndex = 8
		'
		'chkNurFinalisten
		'
		Me.chkNurFinalisten.BackColor = System.Drawing.SystemColors.Control
		Me.chkNurFinalisten.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkNurFinalisten.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkNurFinalisten.Location = New System.Drawing.Point(160, 39)
		Me.chkNurFinalisten.Name = "chkNurFinalisten"
		Me.chkNurFinalisten.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkNurFinalisten.Size = New System.Drawing.Size(121, 17)
		Me.chkNurFinalisten.TabIndex = 9
		Me.chkNurFinalisten.Text = "nur Finalisten"
		Me.chkNurFinalisten.UseVisualStyleBackColor = False
		'
		'chkHTMLDatenUebertragen
		'
		Me.chkHTMLDatenUebertragen.BackColor = System.Drawing.SystemColors.Control
		Me.chkHTMLDatenUebertragen.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHTMLDatenUebertragen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHTMLDatenUebertragen.Location = New System.Drawing.Point(24, 111)
		Me.chkHTMLDatenUebertragen.Name = "chkHTMLDatenUebertragen"
		Me.chkHTMLDatenUebertragen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHTMLDatenUebertragen.Size = New System.Drawing.Size(201, 17)
		Me.chkHTMLDatenUebertragen.TabIndex = 10
		Me.chkHTMLDatenUebertragen.Text = "HTML-Daten übertragen"
		Me.chkHTMLDatenUebertragen.UseVisualStyleBackColor = False
		'
		'chkNurOesterreicher
		'
		Me.chkNurOesterreicher.BackColor = System.Drawing.SystemColors.Control
		Me.chkNurOesterreicher.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkNurOesterreicher.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkNurOesterreicher.Location = New System.Drawing.Point(304, 27)
		Me.chkNurOesterreicher.Name = "chkNurOesterreicher"
		Me.chkNurOesterreicher.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkNurOesterreicher.Size = New System.Drawing.Size(121, 42)
		Me.chkNurOesterreicher.TabIndex = 11
		Me.chkNurOesterreicher.Text = "nach Finale nur Österreicher"
		Me.chkNurOesterreicher.UseVisualStyleBackColor = False
		'
		'frmExport
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(429, 206)
		Me.Controls.Add(Me.chkNurOesterreicher)
		Me.Controls.Add(Me.chkHTMLDatenUebertragen)
		Me.Controls.Add(Me.chkNurFinalisten)
		Me.Controls.Add(Me.txtOETSVTKID)
		Me.Controls.Add(Me.chkProDanceTeilnehmer)
		Me.Controls.Add(Me.chkGartaFenTurnierkartei)
		Me.Controls.Add(Me.cmdAbbrechen)
		Me.Controls.Add(Me.cmdStart)
		Me.Controls.Add(Me.chkTurnierdatumInBeschreibung)
		Me.Controls.Add(Me.chkHTMLNews)
		Me.Controls.Add(Me.chkNennungsmodulDRANOVAN)
		Me.Controls.Add(Me.stbMeldungen01)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(4, 23)
		Me.Name = "frmExport"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text = "Datenexport"
		CType(Me.stbMeldungen01, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents txtOETSVTKID As System.Windows.Forms.TextBox
	Public WithEvents chkNurFinalisten As System.Windows.Forms.CheckBox
	Public WithEvents chkHTMLDatenUebertragen As System.Windows.Forms.CheckBox
    Public WithEvents chkNurOesterreicher As System.Windows.Forms.CheckBox
#End Region
End Class
