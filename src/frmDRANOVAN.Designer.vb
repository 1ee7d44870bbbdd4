Partial Class frmDRANOVAN
    Inherits System.Windows.Forms.Form
#Region "Vom Windows Form Designer generierter Code "
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblHeartbeat As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents mnuDbOeffnen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuImport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuExport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuStrich As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuBeenden As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDatei As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTurnierAbwickeln As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTurniere As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEinzelpersonen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDefault As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPaareSortieren As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuListenDrucken As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTurnierkalender As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAblauf As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents cmdCheckIn As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTurnier As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTaenze As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDisziplin As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuArt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuKlasse As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAlter As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuArtWertung As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuArtAuswertung As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuBundesland As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuNation As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTaenzeKlasse As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuKlubs As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAufstiegspunkte As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPunktelogik As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPreisArten As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRundenart As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSonderzustand As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAblaufeingabe As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSprachen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuStammdaten As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuListen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuStrich9 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuDbLeersetzen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDbPruefen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSysDbPruefen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDBRepair As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuBackup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuStrich2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuRundeRuecksetzen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuStartnummerAendern As System.Windows.Forms.ToolStripMenuItem
#End Region 
End Class
