Friend Partial Class frmTurnierklassen
    Inherits System.Windows.Forms.Form
    Public WithEvents txtAnzMinHeat As System.Windows.Forms.TextBox
    Public WithEvents cboDisziplin As System.Windows.Forms.ComboBox
    Public WithEvents cboTurnierart As System.Windows.Forms.ComboBox
    Public WithEvents cboKlasse As System.Windows.Forms.ComboBox
    Public WithEvents cboAlter As System.Windows.Forms.ComboBox
    Public WithEvents txtAnzRunden As System.Windows.Forms.TextBox
    Public WithEvents cmdPrev As System.Windows.Forms.Button
    Public WithEvents cmdNext As System.Windows.Forms.Button
    Public WithEvents txtNr As System.Windows.Forms.TextBox
    Public WithEvents cmdNeu As System.Windows.Forms.Button
    Public WithEvents cmdListeDrucken As System.Windows.Forms.Button
    Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Public WithEvents cmdLoeschen As System.Windows.Forms.Button
    Public WithEvents cmdSpeichern As System.Windows.Forms.Button
    Public WithEvents txtAnzPaare As System.Windows.Forms.TextBox
    Public WithEvents stbMeldung As AxComctlLib.AxStatusBar
    Public WithEvents lblUrkundenname As System.Windows.Forms.Label
    Public WithEvents lblTaenze As System.Windows.Forms.Label
    Public WithEvents lblNenngeldBetrag As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents lblStream As System.Windows.Forms.Label
    Public WithEvents lblFlaeche As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents lblNennungsschluss As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
End Class
