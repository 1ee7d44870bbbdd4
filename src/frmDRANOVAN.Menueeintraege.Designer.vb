Partial Friend Class frmDRANOVAN
    Inherits System.Windows.Forms.Form
#Region "Vom Windows Form Designer generierter Code"
    Public WithEvents mnuPaareProKlasse As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHeatLoeschen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTestdatenLoeschen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuToolDatenKopieren As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuToolZeitplanErrechnen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuErgebnisFestschreiben As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFreieStartnummern As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHeatanzeige As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDiashow As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAblaufanzeige As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAblaufGrafisch As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuToolStartnummerAendern As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuKlassenstart As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuIni As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEinzelergebnisse As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuErgebnisse As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDoppelstartsErmitteln As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAblaufErstellen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuWRSortieren As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDatenuebertragen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPaareerzeugen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents frmTestformula As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSeriennummerErmitteln As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDatenbankZuruecksetzen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTesthilfen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuInfo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHilfe As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
#End Region
End Class
