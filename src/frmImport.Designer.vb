Partial Class frmImport
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImport))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.txtTKNr = New System.Windows.Forms.TextBox
		Me.txtDRANOVANNrOrig = New System.Windows.Forms.TextBox
		Me.txtAblaufImportierenAOC = New System.Windows.Forms.TextBox
		Me.txtAblaufImportierenAOCFlaeche = New System.Windows.Forms.TextBox
		Me.txtAblaufimportOffset = New System.Windows.Forms.TextBox
		Me.txtWRImportierenDateiname = New System.Windows.Forms.TextBox
		Me.cmdWRImportieren = New System.Windows.Forms.Button
		Me.cmdPaarschluessel = New System.Windows.Forms.Button
		Me.cmdGartaFenPaareAbgleichen = New System.Windows.Forms.Button
		Me.cmdImportNennungsDB = New System.Windows.Forms.Button
		Me.cmdAbbrechen = New System.Windows.Forms.Button
		Me.cmdStart = New System.Windows.Forms.Button
		Me.txtNr = New System.Windows.Forms.TextBox
		Me.cmdStartnummernVergeben = New System.Windows.Forms.Button
		Me.cmdNeuAnlegen = New System.Windows.Forms.Button
		Me.cmdBundeslaender = New System.Windows.Forms.Button
		Me.cmdKlubs = New System.Windows.Forms.Button
		Me.cmdKlassen = New System.Windows.Forms.Button
		Me.grdZiel = New AxMSFlexGridLib.AxMSFlexGrid
		Me.grdQuelle = New AxMSFlexGridLib.AxMSFlexGrid
		Me.cmdZuordnen = New System.Windows.Forms.Button
		Me.cmdDateiImportieren = New System.Windows.Forms.Button
		Me.txtDateiname = New System.Windows.Forms.TextBox
		Me.txtPfad = New System.Windows.Forms.TextBox
		Me.cdDateinameOpen = New System.Windows.Forms.OpenFileDialog
		Me.Line6 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Line5 = New System.Windows.Forms.Label
		Me.Line4 = New System.Windows.Forms.Label
		Me.Line3 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.lbl02 = New System.Windows.Forms.Label
		Me.lbl01 = New System.Windows.Forms.Label
		Me.Line1 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.cmdAblaufImportieren = New System.Windows.Forms.Button
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label8 = New System.Windows.Forms.Label
		Me.cmdAblaufImportierenDatei = New System.Windows.Forms.Button
		Me.txtAblaufImportierenDateiname = New System.Windows.Forms.TextBox
		Me.cmdImportTurnier = New System.Windows.Forms.Button
		Me.Label10 = New System.Windows.Forms.Label
		Me.cmdTurnierImportieren = New System.Windows.Forms.Button
		Me.cmdAblaufImportierenAOC = New System.Windows.Forms.Button
		Me.Label11 = New System.Windows.Forms.Label
		Me.chkGrossKleinNo = New System.Windows.Forms.CheckBox
		Me.ssMeldung = New System.Windows.Forms.StatusStrip
		Me.stbMeldung = New System.Windows.Forms.ToolStripStatusLabel
		Me.cmdWRImportierenDateiname = New System.Windows.Forms.Button
		Me.cboGartaFenImportArt = New System.Windows.Forms.ComboBox
		Me.cmdAblaufAOCImportierenDateiname = New System.Windows.Forms.Button
		CType(Me.grdZiel, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.grdQuelle, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.ssMeldung.SuspendLayout()
		Me.SuspendLayout()
		'
		'txtTKNr
		'
		Me.txtTKNr.AcceptsReturn = True
		Me.txtTKNr.BackColor = System.Drawing.SystemColors.Window
		Me.txtTKNr.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTKNr.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTKNr.Location = New System.Drawing.Point(227, 564)
		Me.txtTKNr.MaxLength = 0
		Me.txtTKNr.Name = "txtTKNr"
		Me.txtTKNr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTKNr.Size = New System.Drawing.Size(84, 20)
		Me.txtTKNr.TabIndex = 42
		Me.ToolTip1.SetToolTip(Me.txtTKNr, "Turniernummer ex Turnierkartei")
		'
		'txtDRANOVANNrOrig
		'
		Me.txtDRANOVANNrOrig.Location = New System.Drawing.Point(486, 16)
		Me.txtDRANOVANNrOrig.Name = "txtDRANOVANNrOrig"
		Me.txtDRANOVANNrOrig.Size = New System.Drawing.Size(100, 20)
		Me.txtDRANOVANNrOrig.TabIndex = 48
		Me.ToolTip1.SetToolTip(Me.txtDRANOVANNrOrig, "Nur Wert eintragen, wenn mehrtägige Turniere geladen werden sollen, die im Nennung" & _
				"smodul die gleiche DRANOVANNr haben.")
		'
		'txtAblaufImportierenAOC
		'
		Me.txtAblaufImportierenAOC.AcceptsReturn = True
		Me.txtAblaufImportierenAOC.BackColor = System.Drawing.SystemColors.Window
		Me.txtAblaufImportierenAOC.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAblaufImportierenAOC.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAblaufImportierenAOC.Location = New System.Drawing.Point(228, 534)
		Me.txtAblaufImportierenAOC.MaxLength = 0
		Me.txtAblaufImportierenAOC.Name = "txtAblaufImportierenAOC"
		Me.txtAblaufImportierenAOC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAblaufImportierenAOC.Size = New System.Drawing.Size(237, 20)
		Me.txtAblaufImportierenAOC.TabIndex = 43
		Me.ToolTip1.SetToolTip(Me.txtAblaufImportierenAOC, "Dateiname")
		'
		'txtAblaufImportierenAOCFlaeche
		'
		Me.txtAblaufImportierenAOCFlaeche.AcceptsReturn = True
		Me.txtAblaufImportierenAOCFlaeche.BackColor = System.Drawing.SystemColors.Window
		Me.txtAblaufImportierenAOCFlaeche.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAblaufImportierenAOCFlaeche.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAblaufImportierenAOCFlaeche.Location = New System.Drawing.Point(471, 534)
		Me.txtAblaufImportierenAOCFlaeche.MaxLength = 0
		Me.txtAblaufImportierenAOCFlaeche.Name = "txtAblaufImportierenAOCFlaeche"
		Me.txtAblaufImportierenAOCFlaeche.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAblaufImportierenAOCFlaeche.Size = New System.Drawing.Size(52, 20)
		Me.txtAblaufImportierenAOCFlaeche.TabIndex = 44
		Me.ToolTip1.SetToolTip(Me.txtAblaufImportierenAOCFlaeche, "(E)vent- oder (W)SA-Halle")
		'
		'txtAblaufimportOffset
		'
		Me.txtAblaufimportOffset.AcceptsReturn = True
		Me.txtAblaufimportOffset.BackColor = System.Drawing.SystemColors.Window
		Me.txtAblaufimportOffset.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAblaufimportOffset.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAblaufimportOffset.Location = New System.Drawing.Point(527, 496)
		Me.txtAblaufimportOffset.MaxLength = 0
		Me.txtAblaufimportOffset.Name = "txtAblaufimportOffset"
		Me.txtAblaufimportOffset.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAblaufimportOffset.Size = New System.Drawing.Size(52, 20)
		Me.txtAblaufimportOffset.TabIndex = 51
		Me.ToolTip1.SetToolTip(Me.txtAblaufimportOffset, "Halle B oder E")
		'
		'txtWRImportierenDateiname
		'
		Me.txtWRImportierenDateiname.AcceptsReturn = True
		Me.txtWRImportierenDateiname.BackColor = System.Drawing.SystemColors.Window
		Me.txtWRImportierenDateiname.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtWRImportierenDateiname.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtWRImportierenDateiname.Location = New System.Drawing.Point(232, 455)
		Me.txtWRImportierenDateiname.MaxLength = 0
		Me.txtWRImportierenDateiname.Name = "txtWRImportierenDateiname"
		Me.txtWRImportierenDateiname.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtWRImportierenDateiname.Size = New System.Drawing.Size(292, 20)
		Me.txtWRImportierenDateiname.TabIndex = 26
		'
		'cmdWRImportieren
		'
		Me.cmdWRImportieren.BackColor = System.Drawing.SystemColors.Control
		Me.cmdWRImportieren.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdWRImportieren.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdWRImportieren.Location = New System.Drawing.Point(40, 455)
		Me.cmdWRImportieren.Name = "cmdWRImportieren"
		Me.cmdWRImportieren.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdWRImportieren.Size = New System.Drawing.Size(169, 25)
		Me.cmdWRImportieren.TabIndex = 24
		Me.cmdWRImportieren.Text = "Wertungsrichter importieren"
		Me.cmdWRImportieren.UseVisualStyleBackColor = False
		'
		'cmdPaarschluessel
		'
		Me.cmdPaarschluessel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPaarschluessel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPaarschluessel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPaarschluessel.Location = New System.Drawing.Point(376, 255)
		Me.cmdPaarschluessel.Name = "cmdPaarschluessel"
		Me.cmdPaarschluessel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPaarschluessel.Size = New System.Drawing.Size(89, 25)
		Me.cmdPaarschluessel.TabIndex = 23
		Me.cmdPaarschluessel.Text = "Paarschlüssel"
		Me.cmdPaarschluessel.UseVisualStyleBackColor = False
		'
		'cmdGartaFenPaareAbgleichen
		'
		Me.cmdGartaFenPaareAbgleichen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdGartaFenPaareAbgleichen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdGartaFenPaareAbgleichen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdGartaFenPaareAbgleichen.Location = New System.Drawing.Point(40, 415)
		Me.cmdGartaFenPaareAbgleichen.Name = "cmdGartaFenPaareAbgleichen"
		Me.cmdGartaFenPaareAbgleichen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdGartaFenPaareAbgleichen.Size = New System.Drawing.Size(169, 25)
		Me.cmdGartaFenPaareAbgleichen.TabIndex = 21
		Me.cmdGartaFenPaareAbgleichen.Text = "A&bgleich mit ÖTSV-Paaren"
		Me.cmdGartaFenPaareAbgleichen.UseVisualStyleBackColor = False
		'
		'cmdImportNennungsDB
		'
		Me.cmdImportNennungsDB.BackColor = System.Drawing.SystemColors.Control
		Me.cmdImportNennungsDB.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdImportNennungsDB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdImportNennungsDB.Location = New System.Drawing.Point(408, 48)
		Me.cmdImportNennungsDB.Name = "cmdImportNennungsDB"
		Me.cmdImportNennungsDB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdImportNennungsDB.Size = New System.Drawing.Size(177, 25)
		Me.cmdImportNennungsDB.TabIndex = 20
		Me.cmdImportNennungsDB.Text = "Import aus Nennungs-DB"
		Me.cmdImportNennungsDB.UseVisualStyleBackColor = False
		'
		'cmdAbbrechen
		'
		Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAbbrechen.Location = New System.Drawing.Point(39, 593)
		Me.cmdAbbrechen.Name = "cmdAbbrechen"
		Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAbbrechen.Size = New System.Drawing.Size(137, 25)
		Me.cmdAbbrechen.TabIndex = 19
		Me.cmdAbbrechen.Text = "&abbrechen"
		Me.cmdAbbrechen.UseVisualStyleBackColor = False
		'
		'cmdStart
		'
		Me.cmdStart.BackColor = System.Drawing.SystemColors.Control
		Me.cmdStart.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStart.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStart.Location = New System.Drawing.Point(464, 367)
		Me.cmdStart.Name = "cmdStart"
		Me.cmdStart.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStart.Size = New System.Drawing.Size(121, 25)
		Me.cmdStart.TabIndex = 16
		Me.cmdStart.Text = "&Start"
		Me.cmdStart.UseVisualStyleBackColor = False
		'
		'txtNr
		'
		Me.txtNr.AcceptsReturn = True
		Me.txtNr.BackColor = System.Drawing.SystemColors.Window
		Me.txtNr.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNr.Enabled = False
		Me.txtNr.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNr.Location = New System.Drawing.Point(136, 367)
		Me.txtNr.MaxLength = 0
		Me.txtNr.Name = "txtNr"
		Me.txtNr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNr.Size = New System.Drawing.Size(65, 20)
		Me.txtNr.TabIndex = 15
		'
		'cmdStartnummernVergeben
		'
		Me.cmdStartnummernVergeben.BackColor = System.Drawing.SystemColors.Control
		Me.cmdStartnummernVergeben.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStartnummernVergeben.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStartnummernVergeben.Location = New System.Drawing.Point(40, 303)
		Me.cmdStartnummernVergeben.Name = "cmdStartnummernVergeben"
		Me.cmdStartnummernVergeben.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStartnummernVergeben.Size = New System.Drawing.Size(169, 25)
		Me.cmdStartnummernVergeben.TabIndex = 13
		Me.cmdStartnummernVergeben.Text = "&Startnummern vergeben"
		Me.cmdStartnummernVergeben.UseVisualStyleBackColor = False
		'
		'cmdNeuAnlegen
		'
		Me.cmdNeuAnlegen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNeuAnlegen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNeuAnlegen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNeuAnlegen.Location = New System.Drawing.Point(288, 151)
		Me.cmdNeuAnlegen.Name = "cmdNeuAnlegen"
		Me.cmdNeuAnlegen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNeuAnlegen.Size = New System.Drawing.Size(57, 65)
		Me.cmdNeuAnlegen.TabIndex = 10
		Me.cmdNeuAnlegen.Text = "&neu anlegen"
		Me.cmdNeuAnlegen.UseVisualStyleBackColor = False
		'
		'cmdBundeslaender
		'
		Me.cmdBundeslaender.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBundeslaender.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdBundeslaender.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBundeslaender.Location = New System.Drawing.Point(280, 255)
		Me.cmdBundeslaender.Name = "cmdBundeslaender"
		Me.cmdBundeslaender.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdBundeslaender.Size = New System.Drawing.Size(89, 25)
		Me.cmdBundeslaender.TabIndex = 9
		Me.cmdBundeslaender.Text = "&Bundesländer"
		Me.cmdBundeslaender.UseVisualStyleBackColor = False
		'
		'cmdKlubs
		'
		Me.cmdKlubs.BackColor = System.Drawing.SystemColors.Control
		Me.cmdKlubs.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdKlubs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdKlubs.Location = New System.Drawing.Point(168, 255)
		Me.cmdKlubs.Name = "cmdKlubs"
		Me.cmdKlubs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdKlubs.Size = New System.Drawing.Size(105, 25)
		Me.cmdKlubs.TabIndex = 8
		Me.cmdKlubs.Text = "K&lubs"
		Me.cmdKlubs.UseVisualStyleBackColor = False
		'
		'cmdKlassen
		'
		Me.cmdKlassen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdKlassen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdKlassen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdKlassen.Location = New System.Drawing.Point(48, 255)
		Me.cmdKlassen.Name = "cmdKlassen"
		Me.cmdKlassen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdKlassen.Size = New System.Drawing.Size(113, 25)
		Me.cmdKlassen.TabIndex = 7
		Me.cmdKlassen.Text = "&Klassen"
		Me.cmdKlassen.UseVisualStyleBackColor = False
		'
		'grdZiel
		'
		Me.grdZiel.Location = New System.Drawing.Point(360, 79)
		Me.grdZiel.Name = "grdZiel"
		Me.grdZiel.OcxState = CType(resources.GetObject("grdZiel.OcxState"), System.Windows.Forms.AxHost.State)
		Me.grdZiel.Size = New System.Drawing.Size(225, 161)
		Me.grdZiel.TabIndex = 6
		'
		'grdQuelle
		'
		Me.grdQuelle.Location = New System.Drawing.Point(48, 79)
		Me.grdQuelle.Name = "grdQuelle"
		Me.grdQuelle.OcxState = CType(resources.GetObject("grdQuelle.OcxState"), System.Windows.Forms.AxHost.State)
		Me.grdQuelle.Size = New System.Drawing.Size(225, 161)
		Me.grdQuelle.TabIndex = 5
		'
		'cmdZuordnen
		'
		Me.cmdZuordnen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdZuordnen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdZuordnen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdZuordnen.Location = New System.Drawing.Point(288, 87)
		Me.cmdZuordnen.Name = "cmdZuordnen"
		Me.cmdZuordnen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdZuordnen.Size = New System.Drawing.Size(57, 57)
		Me.cmdZuordnen.TabIndex = 4
		Me.cmdZuordnen.Text = "&zuordnen -->"
		Me.cmdZuordnen.UseVisualStyleBackColor = False
		'
		'cmdDateiImportieren
		'
		Me.cmdDateiImportieren.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDateiImportieren.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDateiImportieren.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDateiImportieren.Location = New System.Drawing.Point(48, 48)
		Me.cmdDateiImportieren.Name = "cmdDateiImportieren"
		Me.cmdDateiImportieren.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDateiImportieren.Size = New System.Drawing.Size(153, 25)
		Me.cmdDateiImportieren.TabIndex = 3
		Me.cmdDateiImportieren.Text = "Import ÖTSV-Nennungen"
		Me.cmdDateiImportieren.UseVisualStyleBackColor = False
		'
		'txtDateiname
		'
		Me.txtDateiname.AcceptsReturn = True
		Me.txtDateiname.BackColor = System.Drawing.SystemColors.Window
		Me.txtDateiname.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDateiname.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDateiname.Location = New System.Drawing.Point(119, 16)
		Me.txtDateiname.MaxLength = 0
		Me.txtDateiname.Name = "txtDateiname"
		Me.txtDateiname.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDateiname.Size = New System.Drawing.Size(346, 20)
		Me.txtDateiname.TabIndex = 1
		'
		'txtPfad
		'
		Me.txtPfad.AcceptsReturn = True
		Me.txtPfad.BackColor = System.Drawing.SystemColors.Window
		Me.txtPfad.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPfad.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPfad.Location = New System.Drawing.Point(207, 48)
		Me.txtPfad.MaxLength = 0
		Me.txtPfad.Name = "txtPfad"
		Me.txtPfad.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPfad.Size = New System.Drawing.Size(49, 20)
		Me.txtPfad.TabIndex = 0
		Me.txtPfad.Visible = False
		'
		'Line6
		'
		Me.Line6.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line6.Location = New System.Drawing.Point(40, 487)
		Me.Line6.Name = "Line6"
		Me.Line6.Size = New System.Drawing.Size(547, 1)
		Me.Line6.TabIndex = 27
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(8, 447)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(25, 33)
		Me.Label6.TabIndex = 25
		Me.Label6.Text = "6."
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(8, 407)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(25, 33)
		Me.Label2.TabIndex = 22
		Me.Label2.Text = "5."
		'
		'Line5
		'
		Me.Line5.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line5.Location = New System.Drawing.Point(40, 447)
		Me.Line5.Name = "Line5"
		Me.Line5.Size = New System.Drawing.Size(547, 1)
		Me.Line5.TabIndex = 28
		'
		'Line4
		'
		Me.Line4.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line4.Location = New System.Drawing.Point(40, 407)
		Me.Line4.Name = "Line4"
		Me.Line4.Size = New System.Drawing.Size(547, 1)
		Me.Line4.TabIndex = 29
		'
		'Line3
		'
		Me.Line3.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line3.Location = New System.Drawing.Point(40, 351)
		Me.Line3.Name = "Line3"
		Me.Line3.Size = New System.Drawing.Size(547, 1)
		Me.Line3.TabIndex = 30
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(8, 359)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(25, 33)
		Me.Label4.TabIndex = 18
		Me.Label4.Text = "4."
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(40, 367)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(57, 17)
		Me.Label1.TabIndex = 17
		Me.Label1.Text = "Nr.:"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(8, 303)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(25, 33)
		Me.Label5.TabIndex = 14
		Me.Label5.Text = "3."
		'
		'lbl02
		'
		Me.lbl02.BackColor = System.Drawing.SystemColors.Control
		Me.lbl02.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbl02.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl02.Location = New System.Drawing.Point(8, 79)
		Me.lbl02.Name = "lbl02"
		Me.lbl02.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbl02.Size = New System.Drawing.Size(25, 33)
		Me.lbl02.TabIndex = 12
		Me.lbl02.Text = "2."
		'
		'lbl01
		'
		Me.lbl01.BackColor = System.Drawing.SystemColors.Control
		Me.lbl01.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbl01.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl01.Location = New System.Drawing.Point(8, 16)
		Me.lbl01.Name = "lbl01"
		Me.lbl01.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbl01.Size = New System.Drawing.Size(25, 33)
		Me.lbl01.TabIndex = 11
		Me.lbl01.Text = "1."
		'
		'Line1
		'
		Me.Line1.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line1.Location = New System.Drawing.Point(40, 75)
		Me.Line1.Name = "Line1"
		Me.Line1.Size = New System.Drawing.Size(547, 1)
		Me.Line1.TabIndex = 32
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(48, 16)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(65, 17)
		Me.Label3.TabIndex = 2
		Me.Label3.Text = "Dateiname:"
		'
		'cmdAblaufImportieren
		'
		Me.cmdAblaufImportieren.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAblaufImportieren.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAblaufImportieren.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAblaufImportieren.Location = New System.Drawing.Point(414, 415)
		Me.cmdAblaufImportieren.Name = "cmdAblaufImportieren"
		Me.cmdAblaufImportieren.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAblaufImportieren.Size = New System.Drawing.Size(169, 25)
		Me.cmdAblaufImportieren.TabIndex = 33
		Me.cmdAblaufImportieren.Text = "Ablauf importieren"
		Me.cmdAblaufImportieren.UseVisualStyleBackColor = False
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.SystemColors.WindowText
		Me.Label7.Location = New System.Drawing.Point(36, 589)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(547, 1)
		Me.Label7.TabIndex = 34
		'
		'Label8
		'
		Me.Label8.BackColor = System.Drawing.SystemColors.WindowText
		Me.Label8.Location = New System.Drawing.Point(32, 289)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(547, 1)
		Me.Label8.TabIndex = 35
		'
		'cmdAblaufImportierenDatei
		'
		Me.cmdAblaufImportierenDatei.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAblaufImportierenDatei.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAblaufImportierenDatei.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAblaufImportierenDatei.Location = New System.Drawing.Point(40, 491)
		Me.cmdAblaufImportierenDatei.Name = "cmdAblaufImportierenDatei"
		Me.cmdAblaufImportierenDatei.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAblaufImportierenDatei.Size = New System.Drawing.Size(169, 25)
		Me.cmdAblaufImportierenDatei.TabIndex = 37
		Me.cmdAblaufImportierenDatei.Text = "Ablauf importieren Datei"
		Me.cmdAblaufImportierenDatei.UseVisualStyleBackColor = False
		'
		'txtAblaufImportierenDateiname
		'
		Me.txtAblaufImportierenDateiname.AcceptsReturn = True
		Me.txtAblaufImportierenDateiname.BackColor = System.Drawing.SystemColors.Window
		Me.txtAblaufImportierenDateiname.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAblaufImportierenDateiname.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAblaufImportierenDateiname.Location = New System.Drawing.Point(229, 496)
		Me.txtAblaufImportierenDateiname.MaxLength = 0
		Me.txtAblaufImportierenDateiname.Name = "txtAblaufImportierenDateiname"
		Me.txtAblaufImportierenDateiname.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAblaufImportierenDateiname.Size = New System.Drawing.Size(295, 20)
		Me.txtAblaufImportierenDateiname.TabIndex = 38
		'
		'cmdImportTurnier
		'
		Me.cmdImportTurnier.BackColor = System.Drawing.SystemColors.Control
		Me.cmdImportTurnier.Location = New System.Drawing.Point(274, 49)
		Me.cmdImportTurnier.Name = "cmdImportTurnier"
		Me.cmdImportTurnier.Size = New System.Drawing.Size(121, 23)
		Me.cmdImportTurnier.TabIndex = 39
		Me.cmdImportTurnier.Text = "Import Turnier"
		Me.cmdImportTurnier.UseVisualStyleBackColor = False
		Me.cmdImportTurnier.Visible = False
		'
		'Label10
		'
		Me.Label10.BackColor = System.Drawing.SystemColors.WindowText
		Me.Label10.Location = New System.Drawing.Point(36, 557)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(547, 1)
		Me.Label10.TabIndex = 40
		'
		'cmdTurnierImportieren
		'
		Me.cmdTurnierImportieren.BackColor = System.Drawing.SystemColors.Control
		Me.cmdTurnierImportieren.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdTurnierImportieren.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdTurnierImportieren.Location = New System.Drawing.Point(39, 561)
		Me.cmdTurnierImportieren.Name = "cmdTurnierImportieren"
		Me.cmdTurnierImportieren.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdTurnierImportieren.Size = New System.Drawing.Size(169, 25)
		Me.cmdTurnierImportieren.TabIndex = 41
		Me.cmdTurnierImportieren.Text = "Turnier importieren (ex ÖTSV)"
		Me.cmdTurnierImportieren.UseVisualStyleBackColor = False
		'
		'cmdAblaufImportierenAOC
		'
		Me.cmdAblaufImportierenAOC.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAblaufImportierenAOC.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAblaufImportierenAOC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAblaufImportierenAOC.Location = New System.Drawing.Point(39, 529)
		Me.cmdAblaufImportierenAOC.Name = "cmdAblaufImportierenAOC"
		Me.cmdAblaufImportierenAOC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAblaufImportierenAOC.Size = New System.Drawing.Size(169, 25)
		Me.cmdAblaufImportierenAOC.TabIndex = 44
		Me.cmdAblaufImportierenAOC.Text = "Ablauf importieren Datei (AOC)"
		Me.cmdAblaufImportierenAOC.UseVisualStyleBackColor = False
		'
		'Label11
		'
		Me.Label11.BackColor = System.Drawing.SystemColors.WindowText
		Me.Label11.Location = New System.Drawing.Point(36, 525)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.Size(547, 1)
		Me.Label11.TabIndex = 45
		'
		'chkGrossKleinNo
		'
		Me.chkGrossKleinNo.AutoSize = True
		Me.chkGrossKleinNo.Location = New System.Drawing.Point(274, 372)
		Me.chkGrossKleinNo.Name = "chkGrossKleinNo"
		Me.chkGrossKleinNo.Size = New System.Drawing.Size(173, 17)
		Me.chkGrossKleinNo.TabIndex = 47
		Me.chkGrossKleinNo.Text = "Kein Gross-/Klein-Umwandlung"
		Me.chkGrossKleinNo.UseVisualStyleBackColor = True
		'
		'ssMeldung
		'
		Me.ssMeldung.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stbMeldung})
		Me.ssMeldung.Location = New System.Drawing.Point(0, 628)
		Me.ssMeldung.Name = "ssMeldung"
		Me.ssMeldung.Size = New System.Drawing.Size(608, 22)
		Me.ssMeldung.TabIndex = 49
		Me.ssMeldung.Text = "StatusStrip1"
		'
		'stbMeldung
		'
		Me.stbMeldung.Name = "stbMeldung"
		Me.stbMeldung.Size = New System.Drawing.Size(0, 17)
		'
		'cmdWRImportierenDateiname
		'
		Me.cmdWRImportierenDateiname.Location = New System.Drawing.Point(533, 455)
		Me.cmdWRImportierenDateiname.Name = "cmdWRImportierenDateiname"
		Me.cmdWRImportierenDateiname.Size = New System.Drawing.Size(52, 24)
		Me.cmdWRImportierenDateiname.TabIndex = 50
		Me.cmdWRImportierenDateiname.Text = "..."
		Me.cmdWRImportierenDateiname.UseVisualStyleBackColor = True
		'
		'cboGartaFenImportArt
		'
		Me.cboGartaFenImportArt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboGartaFenImportArt.FormattingEnabled = True
		Me.cboGartaFenImportArt.Location = New System.Drawing.Point(330, 563)
		Me.cboGartaFenImportArt.Name = "cboGartaFenImportArt"
		Me.cboGartaFenImportArt.Size = New System.Drawing.Size(248, 21)
		Me.cboGartaFenImportArt.TabIndex = 52
		'
		'cmdAblaufAOCImportierenDateiname
		'
		Me.cmdAblaufAOCImportierenDateiname.Location = New System.Drawing.Point(533, 533)
		Me.cmdAblaufAOCImportierenDateiname.Name = "cmdAblaufAOCImportierenDateiname"
		Me.cmdAblaufAOCImportierenDateiname.Size = New System.Drawing.Size(52, 24)
		Me.cmdAblaufAOCImportierenDateiname.TabIndex = 53
		Me.cmdAblaufAOCImportierenDateiname.Text = "..."
		Me.cmdAblaufAOCImportierenDateiname.UseVisualStyleBackColor = True
		'
		'frmImport
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Window
		Me.ClientSize = New System.Drawing.Size(608, 650)
		Me.Controls.Add(Me.cmdAblaufAOCImportierenDateiname)
		Me.Controls.Add(Me.cboGartaFenImportArt)
		Me.Controls.Add(Me.txtAblaufimportOffset)
		Me.Controls.Add(Me.cmdWRImportierenDateiname)
		Me.Controls.Add(Me.ssMeldung)
		Me.Controls.Add(Me.txtDRANOVANNrOrig)
		Me.Controls.Add(Me.chkGrossKleinNo)
		Me.Controls.Add(Me.txtAblaufImportierenAOCFlaeche)
		Me.Controls.Add(Me.Label11)
		Me.Controls.Add(Me.cmdAblaufImportierenAOC)
		Me.Controls.Add(Me.txtAblaufImportierenAOC)
		Me.Controls.Add(Me.txtTKNr)
		Me.Controls.Add(Me.cmdTurnierImportieren)
		Me.Controls.Add(Me.Label10)
		Me.Controls.Add(Me.cmdImportTurnier)
		Me.Controls.Add(Me.txtAblaufImportierenDateiname)
		Me.Controls.Add(Me.cmdAblaufImportierenDatei)
		Me.Controls.Add(Me.Label8)
		Me.Controls.Add(Me.Label7)
		Me.Controls.Add(Me.cmdAblaufImportieren)
		Me.Controls.Add(Me.txtWRImportierenDateiname)
		Me.Controls.Add(Me.cmdWRImportieren)
		Me.Controls.Add(Me.cmdPaarschluessel)
		Me.Controls.Add(Me.cmdGartaFenPaareAbgleichen)
		Me.Controls.Add(Me.cmdImportNennungsDB)
		Me.Controls.Add(Me.cmdAbbrechen)
		Me.Controls.Add(Me.cmdStart)
		Me.Controls.Add(Me.txtNr)
		Me.Controls.Add(Me.cmdStartnummernVergeben)
		Me.Controls.Add(Me.cmdNeuAnlegen)
		Me.Controls.Add(Me.cmdBundeslaender)
		Me.Controls.Add(Me.cmdKlubs)
		Me.Controls.Add(Me.cmdKlassen)
		Me.Controls.Add(Me.grdZiel)
		Me.Controls.Add(Me.grdQuelle)
		Me.Controls.Add(Me.cmdZuordnen)
		Me.Controls.Add(Me.cmdDateiImportieren)
		Me.Controls.Add(Me.txtDateiname)
		Me.Controls.Add(Me.txtPfad)
		Me.Controls.Add(Me.Line6)
		Me.Controls.Add(Me.Label6)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Line5)
		Me.Controls.Add(Me.Line4)
		Me.Controls.Add(Me.Line3)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.lbl02)
		Me.Controls.Add(Me.lbl01)
		Me.Controls.Add(Me.Line1)
		Me.Controls.Add(Me.Label3)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Location = New System.Drawing.Point(4, 23)
		Me.Name = "frmImport"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text = "Nennungen importieren"
		CType(Me.grdZiel, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.grdQuelle, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ssMeldung.ResumeLayout(False)
		Me.ssMeldung.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
