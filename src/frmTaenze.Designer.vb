<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmTaenze
#Region "Vom Windows Form Designer generierter Code"
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents grdTaenze As AxMSGrid.AxGrid
    Public WithEvents cmdLast As System.Windows.Forms.Button
    Public WithEvents cmdFirst As System.Windows.Forms.Button
    Public WithEvents txtNr As System.Windows.Forms.TextBox
    Public WithEvents cboTanz As System.Windows.Forms.ComboBox
    Public WithEvents cmdBrowse As System.Windows.Forms.Button
    Public WithEvents cboTurnierart As System.Windows.Forms.ComboBox
    Public WithEvents cboDisziplin As System.Windows.Forms.ComboBox
    Public WithEvents cboKlasse As System.Windows.Forms.ComboBox
    Public WithEvents cboAlter As System.Windows.Forms.ComboBox
    Public WithEvents txtZeile As System.Windows.Forms.TextBox
    Public WithEvents cmdPrev As System.Windows.Forms.Button
    Public WithEvents cmdNext As System.Windows.Forms.Button
    Public WithEvents cmdNeu As System.Windows.Forms.Button
    Public WithEvents cmdListeDrucken As System.Windows.Forms.Button
    Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Public WithEvents cmdLoeschen As System.Windows.Forms.Button
    Public WithEvents cmdSpeichern As System.Windows.Forms.Button
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents GRmeldung As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTaenze))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grdTaenze = New AxMSGrid.AxGrid()
        Me.cmdLast = New System.Windows.Forms.Button()
        Me.cmdFirst = New System.Windows.Forms.Button()
        Me.txtNr = New System.Windows.Forms.TextBox()
        Me.cboTanz = New System.Windows.Forms.ComboBox()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.cboTurnierart = New System.Windows.Forms.ComboBox()
        Me.cboDisziplin = New System.Windows.Forms.ComboBox()
        Me.cboKlasse = New System.Windows.Forms.ComboBox()
        Me.cboAlter = New System.Windows.Forms.ComboBox()
        Me.txtZeile = New System.Windows.Forms.TextBox()
        Me.cmdPrev = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdNeu = New System.Windows.Forms.Button()
        Me.cmdListeDrucken = New System.Windows.Forms.Button()
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.cmdLoeschen = New System.Windows.Forms.Button()
        Me.cmdSpeichern = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GRmeldung = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.grdTaenze, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdTaenze
        '
        Me.grdTaenze.Location = New System.Drawing.Point(0, 264)
        Me.grdTaenze.Name = "grdTaenze"
        Me.grdTaenze.OcxState = CType(resources.GetObject("grdTaenze.OcxState"), System.Windows.Forms.AxHost.State)
        Me.grdTaenze.Size = New System.Drawing.Size(513, 193)
        Me.grdTaenze.TabIndex = 24
        '
        'cmdLast
        '
        Me.cmdLast.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLast.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLast.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLast.Location = New System.Drawing.Point(368, 232)
        Me.cmdLast.Name = "cmdLast"
        Me.cmdLast.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLast.Size = New System.Drawing.Size(25, 25)
        Me.cmdLast.TabIndex = 22
        Me.cmdLast.Text = ">&>"
        Me.cmdLast.UseVisualStyleBackColor = False
        '
        'cmdFirst
        '
        Me.cmdFirst.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFirst.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFirst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFirst.Location = New System.Drawing.Point(152, 232)
        Me.cmdFirst.Name = "cmdFirst"
        Me.cmdFirst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFirst.Size = New System.Drawing.Size(25, 25)
        Me.cmdFirst.TabIndex = 17
        Me.cmdFirst.Text = "&<<"
        Me.cmdFirst.UseVisualStyleBackColor = False
        '
        'txtNr
        '
        Me.txtNr.AcceptsReturn = True
        Me.txtNr.BackColor = System.Drawing.SystemColors.Window
        Me.txtNr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNr.Enabled = False
        Me.txtNr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNr.Location = New System.Drawing.Point(360, 112)
        Me.txtNr.MaxLength = 0
        Me.txtNr.Name = "txtNr"
        Me.txtNr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNr.Size = New System.Drawing.Size(57, 19)
        Me.txtNr.TabIndex = 23
        '
        'cboTanz
        '
        Me.cboTanz.BackColor = System.Drawing.SystemColors.Window
        Me.cboTanz.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTanz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTanz.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTanz.Location = New System.Drawing.Point(152, 136)
        Me.cboTanz.Name = "cboTanz"
        Me.cboTanz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTanz.Size = New System.Drawing.Size(265, 20)
        Me.cboTanz.TabIndex = 7
        '
        'cmdBrowse
        '
        Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowse.Location = New System.Drawing.Point(280, 200)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowse.Size = New System.Drawing.Size(113, 25)
        Me.cmdBrowse.TabIndex = 16
        Me.cmdBrowse.Text = "&Browse"
        Me.cmdBrowse.UseVisualStyleBackColor = False
        '
        'cboTurnierart
        '
        Me.cboTurnierart.BackColor = System.Drawing.SystemColors.Window
        Me.cboTurnierart.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTurnierart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTurnierart.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTurnierart.Location = New System.Drawing.Point(152, 88)
        Me.cboTurnierart.Name = "cboTurnierart"
        Me.cboTurnierart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTurnierart.Size = New System.Drawing.Size(265, 20)
        Me.cboTurnierart.TabIndex = 4
        '
        'cboDisziplin
        '
        Me.cboDisziplin.BackColor = System.Drawing.SystemColors.Window
        Me.cboDisziplin.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDisziplin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDisziplin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDisziplin.Location = New System.Drawing.Point(152, 64)
        Me.cboDisziplin.Name = "cboDisziplin"
        Me.cboDisziplin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDisziplin.Size = New System.Drawing.Size(265, 20)
        Me.cboDisziplin.TabIndex = 3
        '
        'cboKlasse
        '
        Me.cboKlasse.BackColor = System.Drawing.SystemColors.Window
        Me.cboKlasse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboKlasse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKlasse.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboKlasse.Location = New System.Drawing.Point(152, 40)
        Me.cboKlasse.Name = "cboKlasse"
        Me.cboKlasse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboKlasse.Size = New System.Drawing.Size(265, 20)
        Me.cboKlasse.TabIndex = 2
        '
        'cboAlter
        '
        Me.cboAlter.BackColor = System.Drawing.SystemColors.Window
        Me.cboAlter.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAlter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAlter.Location = New System.Drawing.Point(152, 16)
        Me.cboAlter.Name = "cboAlter"
        Me.cboAlter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAlter.Size = New System.Drawing.Size(265, 20)
        Me.cboAlter.TabIndex = 1
        '
        'txtZeile
        '
        Me.txtZeile.AcceptsReturn = True
        Me.txtZeile.BackColor = System.Drawing.SystemColors.Window
        Me.txtZeile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZeile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZeile.Location = New System.Drawing.Point(152, 112)
        Me.txtZeile.MaxLength = 0
        Me.txtZeile.Name = "txtZeile"
        Me.txtZeile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZeile.Size = New System.Drawing.Size(97, 19)
        Me.txtZeile.TabIndex = 5
        '
        'cmdPrev
        '
        Me.cmdPrev.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrev.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrev.Location = New System.Drawing.Point(176, 232)
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrev.Size = New System.Drawing.Size(89, 25)
        Me.cmdPrev.TabIndex = 19
        Me.cmdPrev.Text = "&vorheriger Satz"
        Me.cmdPrev.UseVisualStyleBackColor = False
        '
        'cmdNext
        '
        Me.cmdNext.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNext.Location = New System.Drawing.Point(280, 232)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNext.Size = New System.Drawing.Size(89, 25)
        Me.cmdNext.TabIndex = 21
        Me.cmdNext.Text = "&folgender Satz"
        Me.cmdNext.UseVisualStyleBackColor = False
        '
        'cmdNeu
        '
        Me.cmdNeu.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNeu.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNeu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNeu.Location = New System.Drawing.Point(24, 200)
        Me.cmdNeu.Name = "cmdNeu"
        Me.cmdNeu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNeu.Size = New System.Drawing.Size(113, 25)
        Me.cmdNeu.TabIndex = 13
        Me.cmdNeu.Text = "&neuer Satz"
        Me.cmdNeu.UseVisualStyleBackColor = False
        '
        'cmdListeDrucken
        '
        Me.cmdListeDrucken.BackColor = System.Drawing.SystemColors.Control
        Me.cmdListeDrucken.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdListeDrucken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdListeDrucken.Location = New System.Drawing.Point(152, 200)
        Me.cmdListeDrucken.Name = "cmdListeDrucken"
        Me.cmdListeDrucken.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdListeDrucken.Size = New System.Drawing.Size(113, 25)
        Me.cmdListeDrucken.TabIndex = 15
        Me.cmdListeDrucken.Text = "Liste &drucken"
        Me.cmdListeDrucken.UseVisualStyleBackColor = False
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAbbrechen.Location = New System.Drawing.Point(280, 168)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAbbrechen.Size = New System.Drawing.Size(113, 25)
        Me.cmdAbbrechen.TabIndex = 11
        Me.cmdAbbrechen.Text = "&Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = False
        '
        'cmdLoeschen
        '
        Me.cmdLoeschen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLoeschen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLoeschen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoeschen.Location = New System.Drawing.Point(152, 168)
        Me.cmdLoeschen.Name = "cmdLoeschen"
        Me.cmdLoeschen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLoeschen.Size = New System.Drawing.Size(113, 25)
        Me.cmdLoeschen.TabIndex = 10
        Me.cmdLoeschen.Text = "&Löschen"
        Me.cmdLoeschen.UseVisualStyleBackColor = False
        '
        'cmdSpeichern
        '
        Me.cmdSpeichern.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpeichern.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSpeichern.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSpeichern.Location = New System.Drawing.Point(24, 168)
        Me.cmdSpeichern.Name = "cmdSpeichern"
        Me.cmdSpeichern.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSpeichern.Size = New System.Drawing.Size(113, 25)
        Me.cmdSpeichern.TabIndex = 9
        Me.cmdSpeichern.Text = "&Speichern"
        Me.cmdSpeichern.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(16, 136)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(121, 17)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "Tanz"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(16, 112)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(129, 17)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Tanz-Nr."
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(16, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(121, 17)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Turnierart"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(16, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(121, 17)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Disziplin"
        '
        'GRmeldung
        '
        Me.GRmeldung.BackColor = System.Drawing.SystemColors.Control
        Me.GRmeldung.Cursor = System.Windows.Forms.Cursors.Default
        Me.GRmeldung.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GRmeldung.Location = New System.Drawing.Point(0, 464)
        Me.GRmeldung.Name = "GRmeldung"
        Me.GRmeldung.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GRmeldung.Size = New System.Drawing.Size(409, 17)
        Me.GRmeldung.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(121, 17)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Klasse"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(121, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Alter"
        '
        'frmTaenze
        '
        Me.AcceptButton = Me.cmdSpeichern
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(523, 484)
        Me.Controls.Add(Me.grdTaenze)
        Me.Controls.Add(Me.cmdLast)
        Me.Controls.Add(Me.cmdFirst)
        Me.Controls.Add(Me.txtNr)
        Me.Controls.Add(Me.cboTanz)
        Me.Controls.Add(Me.cmdBrowse)
        Me.Controls.Add(Me.cboTurnierart)
        Me.Controls.Add(Me.cboDisziplin)
        Me.Controls.Add(Me.cboKlasse)
        Me.Controls.Add(Me.cboAlter)
        Me.Controls.Add(Me.txtZeile)
        Me.Controls.Add(Me.cmdPrev)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdNeu)
        Me.Controls.Add(Me.cmdListeDrucken)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdLoeschen)
        Me.Controls.Add(Me.cmdSpeichern)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GRmeldung)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 7.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Location = New System.Drawing.Point(19, 130)
        Me.Name = "frmTaenze"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Tänze"
        CType(Me.grdTaenze, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
