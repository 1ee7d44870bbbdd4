<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTreeTurniere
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
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.mnuTurnier = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuStammdaten = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuWertungsrichter = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDruckenTurnier = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImportTeilnehmer = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKopierenTurnier = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuNeuKlasse = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDefaultTurnier = New System.Windows.Forms.ToolStripMenuItem
        Me.tvwTurnierliste = New System.Windows.Forms.TreeView
        Me.mnuZeile = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuKlasseStammdaten = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNennungen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNennungenSortieren = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCheckIn = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuKlasseLoeschen = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDruckenZeile = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDefaultZeile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKlasseFindetStatt = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKlasseZusammengelegt = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRoot = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNeuTurnier = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRunde = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuWertungErfassen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRundeneinteilung = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDruckenRunde = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDefaultRunde = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTurnier.SuspendLayout()
        Me.mnuZeile.SuspendLayout()
        Me.mnuRoot.SuspendLayout()
        Me.mnuRunde.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuTurnier
        '
        Me.mnuTurnier.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuStammdaten, Me.mnuWertungsrichter, Me.ToolStripMenuItem1, Me.mnuDruckenTurnier, Me.mnuImportTeilnehmer, Me.mnuKopierenTurnier, Me.ToolStripMenuItem2, Me.mnuNeuKlasse, Me.ToolStripMenuItem3, Me.mnuDefaultTurnier})
        Me.mnuTurnier.Name = "ContextMenuStrip1"
        Me.mnuTurnier.Size = New System.Drawing.Size(223, 176)
        '
        'mnuStammdaten
        '
        Me.mnuStammdaten.Name = "mnuStammdaten"
        Me.mnuStammdaten.Size = New System.Drawing.Size(222, 22)
        Me.mnuStammdaten.Text = "Stammdaten"
        '
        'mnuWertungsrichter
        '
        Me.mnuWertungsrichter.Name = "mnuWertungsrichter"
        Me.mnuWertungsrichter.Size = New System.Drawing.Size(222, 22)
        Me.mnuWertungsrichter.Text = "Wertungsrichter"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(219, 6)
        '
        'mnuDruckenTurnier
        '
        Me.mnuDruckenTurnier.Name = "mnuDruckenTurnier"
        Me.mnuDruckenTurnier.Size = New System.Drawing.Size(222, 22)
        Me.mnuDruckenTurnier.Text = "Drucken"
        '
        'mnuImportTeilnehmer
        '
        Me.mnuImportTeilnehmer.Name = "mnuImportTeilnehmer"
        Me.mnuImportTeilnehmer.Size = New System.Drawing.Size(222, 22)
        Me.mnuImportTeilnehmer.Text = "Teilnehmer importieren"
        '
        'mnuKopierenTurnier
        '
        Me.mnuKopierenTurnier.Name = "mnuKopierenTurnier"
        Me.mnuKopierenTurnier.Size = New System.Drawing.Size(222, 22)
        Me.mnuKopierenTurnier.Text = "Turnier kopieren"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(219, 6)
        '
        'mnuNeuKlasse
        '
        Me.mnuNeuKlasse.Name = "mnuNeuKlasse"
        Me.mnuNeuKlasse.Size = New System.Drawing.Size(222, 22)
        Me.mnuNeuKlasse.Text = "Neue Klasse"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(219, 6)
        '
        'mnuDefaultTurnier
        '
        Me.mnuDefaultTurnier.Name = "mnuDefaultTurnier"
        Me.mnuDefaultTurnier.Size = New System.Drawing.Size(222, 22)
        Me.mnuDefaultTurnier.Text = "Aktuelles Turnier (= Default)"
        '
        'tvwTurnierliste
        '
        Me.tvwTurnierliste.Location = New System.Drawing.Point(12, 12)
        Me.tvwTurnierliste.Name = "tvwTurnierliste"
        Me.tvwTurnierliste.Size = New System.Drawing.Size(556, 340)
        Me.tvwTurnierliste.TabIndex = 3
        '
        'mnuZeile
        '
        Me.mnuZeile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuKlasseStammdaten, Me.mnuNennungen, Me.mnuNennungenSortieren, Me.mnuCheckIn, Me.ToolStripMenuItem4, Me.mnuKlasseLoeschen, Me.ToolStripMenuItem5, Me.mnuDruckenZeile, Me.ToolStripMenuItem6, Me.mnuDefaultZeile, Me.mnuKlasseFindetStatt, Me.mnuKlasseZusammengelegt})
        Me.mnuZeile.Name = "ContextMenuStrip1"
        Me.mnuZeile.Size = New System.Drawing.Size(214, 220)
        '
        'mnuKlasseStammdaten
        '
        Me.mnuKlasseStammdaten.Name = "mnuKlasseStammdaten"
        Me.mnuKlasseStammdaten.Size = New System.Drawing.Size(213, 22)
        Me.mnuKlasseStammdaten.Text = "Klasse - Stammdaten"
        '
        'mnuNennungen
        '
        Me.mnuNennungen.Name = "mnuNennungen"
        Me.mnuNennungen.Size = New System.Drawing.Size(213, 22)
        Me.mnuNennungen.Text = "Nennungen"
        '
        'mnuNennungenSortieren
        '
        Me.mnuNennungenSortieren.Name = "mnuNennungenSortieren"
        Me.mnuNennungenSortieren.Size = New System.Drawing.Size(213, 22)
        Me.mnuNennungenSortieren.Text = "Nennungen sortieren"
        '
        'mnuCheckIn
        '
        Me.mnuCheckIn.Name = "mnuCheckIn"
        Me.mnuCheckIn.Size = New System.Drawing.Size(213, 22)
        Me.mnuCheckIn.Text = "Check In"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(210, 6)
        '
        'mnuKlasseLoeschen
        '
        Me.mnuKlasseLoeschen.Name = "mnuKlasseLoeschen"
        Me.mnuKlasseLoeschen.Size = New System.Drawing.Size(213, 22)
        Me.mnuKlasseLoeschen.Text = "Klasse löschen"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(210, 6)
        '
        'mnuDruckenZeile
        '
        Me.mnuDruckenZeile.Name = "mnuDruckenZeile"
        Me.mnuDruckenZeile.Size = New System.Drawing.Size(213, 22)
        Me.mnuDruckenZeile.Text = "Drucken"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(210, 6)
        '
        'mnuDefaultZeile
        '
        Me.mnuDefaultZeile.Name = "mnuDefaultZeile"
        Me.mnuDefaultZeile.Size = New System.Drawing.Size(213, 22)
        Me.mnuDefaultZeile.Text = "Aktuelle Klasse (= Default)"
        '
        'mnuKlasseFindetStatt
        '
        Me.mnuKlasseFindetStatt.Name = "mnuKlasseFindetStatt"
        Me.mnuKlasseFindetStatt.Size = New System.Drawing.Size(213, 22)
        Me.mnuKlasseFindetStatt.Text = "Klasse findet statt"
        '
        'mnuKlasseZusammengelegt
        '
        Me.mnuKlasseZusammengelegt.Name = "mnuKlasseZusammengelegt"
        Me.mnuKlasseZusammengelegt.Size = New System.Drawing.Size(213, 22)
        Me.mnuKlasseZusammengelegt.Text = "Klasse zusammengelegt"
        '
        'mnuRoot
        '
        Me.mnuRoot.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNeuTurnier})
        Me.mnuRoot.Name = "mnuRoot"
        Me.mnuRoot.Size = New System.Drawing.Size(153, 26)
        '
        'mnuNeuTurnier
        '
        Me.mnuNeuTurnier.Name = "mnuNeuTurnier"
        Me.mnuNeuTurnier.Size = New System.Drawing.Size(152, 22)
        Me.mnuNeuTurnier.Text = "Neues Turnier"
        '
        'mnuRunde
        '
        Me.mnuRunde.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuWertungErfassen, Me.mnuRundeneinteilung, Me.ToolStripMenuItem7, Me.mnuDruckenRunde, Me.ToolStripMenuItem8, Me.mnuDefaultRunde})
        Me.mnuRunde.Name = "mnuRunde"
        Me.mnuRunde.Size = New System.Drawing.Size(215, 104)
        '
        'mnuWertungErfassen
        '
        Me.mnuWertungErfassen.Name = "mnuWertungErfassen"
        Me.mnuWertungErfassen.Size = New System.Drawing.Size(214, 22)
        Me.mnuWertungErfassen.Text = "Wertung erfassen"
        '
        'mnuRundeneinteilung
        '
        Me.mnuRundeneinteilung.Name = "mnuRundeneinteilung"
        Me.mnuRundeneinteilung.Size = New System.Drawing.Size(214, 22)
        Me.mnuRundeneinteilung.Text = "Rundeneinteilung"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(211, 6)
        '
        'mnuDruckenRunde
        '
        Me.mnuDruckenRunde.Name = "mnuDruckenRunde"
        Me.mnuDruckenRunde.Size = New System.Drawing.Size(214, 22)
        Me.mnuDruckenRunde.Text = "Drucken"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(211, 6)
        '
        'mnuDefaultRunde
        '
        Me.mnuDefaultRunde.Name = "mnuDefaultRunde"
        Me.mnuDefaultRunde.Size = New System.Drawing.Size(214, 22)
        Me.mnuDefaultRunde.Text = "Aktuelle Runde (= Default)"
        '
        'frmTreeTurniere
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(580, 362)
        Me.Controls.Add(Me.tvwTurnierliste)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(11, 30)
        Me.Name = "frmTreeTurniere"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Turnier abwickeln"
        Me.mnuTurnier.ResumeLayout(False)
        Me.mnuZeile.ResumeLayout(False)
        Me.mnuRoot.ResumeLayout(False)
        Me.mnuRunde.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents mnuTurnier As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuStammdaten As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWertungsrichter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDruckenTurnier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImportTeilnehmer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKopierenTurnier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuNeuKlasse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDefaultTurnier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tvwTurnierliste As System.Windows.Forms.TreeView
    Friend WithEvents mnuZeile As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuKlasseStammdaten As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNennungen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNennungenSortieren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCheckIn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuKlasseLoeschen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDruckenZeile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDefaultZeile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKlasseFindetStatt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKlasseZusammengelegt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRoot As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNeuTurnier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRunde As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuWertungErfassen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRundeneinteilung As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDruckenRunde As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDefaultRunde As System.Windows.Forms.ToolStripMenuItem
#End Region 
End Class
