' Declares a Windows form's constructor, its disposal, the controls it exposes and the private
' recordsets and helper values that its event code shares. New calls InitializeComponent, which
' creates the controls, so a control field stays Nothing until the constructor has run. Dispose
' releases the component container only on an explicit dispose and then always hands off to the
' base form.
Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmTurnierklassen
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	''' <summary>
	''' The designer attribute keeps the debugger from stepping into this constructor.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is False when the call comes from the finalizer, so the managed components are
		' released only on the True path, while other managed objects are still alive.
		If Disposing Then
			' The guard skips the call when no component container was created.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base call runs on both paths, so the form's own resources are released whether or
		' not the components were disposed.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' Without WithEvents, no Handles clause can bind to this tooltip's events; the same holds for
	''' the open-file dialog below.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' WithEvents lets Handles clauses in the form's code bind to this control's events, and Public
	''' makes each control reachable from outside the form.
	''' </summary>
	Public WithEvents chkPalmGesamtmarksAnzeigen As System.Windows.Forms.CheckBox
	Public cdDateinameOpen As System.Windows.Forms.OpenFileDialog
	Public WithEvents txtUrkundenname As System.Windows.Forms.TextBox
	Public WithEvents txtNenngeldBetrag As System.Windows.Forms.TextBox
	Public WithEvents chkKlassenstartNullPaare As System.Windows.Forms.CheckBox
	Public WithEvents cmdRuDatenErstellen As System.Windows.Forms.Button
	Public WithEvents cmdCheckIn As System.Windows.Forms.Button
	Public WithEvents cboZusammenMit As System.Windows.Forms.ComboBox
	Public WithEvents txtStream As System.Windows.Forms.TextBox
	Public WithEvents txtFlaeche As System.Windows.Forms.TextBox
	Public WithEvents cmdPaarKopieren As System.Windows.Forms.Button
	Public WithEvents Text1 As System.Windows.Forms.TextBox
	Public WithEvents cmdSonderzustand As System.Windows.Forms.Button
	Public WithEvents txtStichrundeAuswtg As System.Windows.Forms.TextBox
	Public WithEvents txtStichrundeWtg As System.Windows.Forms.TextBox
	Public WithEvents cboPunktemethode As System.Windows.Forms.ComboBox
	Public WithEvents cmdDefault As System.Windows.Forms.Button
	Public WithEvents cmdLast As System.Windows.Forms.Button
	Public WithEvents cmdFirst As System.Windows.Forms.Button
	Public WithEvents cmdRundenteinteilung As System.Windows.Forms.Button
	Public WithEvents cmdWertung As System.Windows.Forms.Button
	Public WithEvents cmdNennung As System.Windows.Forms.Button
	Public WithEvents chkNennungsschluss As System.Windows.Forms.CheckBox
	Public WithEvents txtAnzTaenze As System.Windows.Forms.TextBox
	Public WithEvents txtMinStartnummer As System.Windows.Forms.TextBox
	Public WithEvents txtZeile As System.Windows.Forms.TextBox
	Public WithEvents cmdBrowse As System.Windows.Forms.Button
	Public WithEvents txtAnzMaxHeat As System.Windows.Forms.TextBox
	Public WithEvents Grid1 As System.Windows.Forms.DataGridView
	Public WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
	Public WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
	Public WithEvents txtAnzWR As System.Windows.Forms.TextBox
	Public WithEvents Label13 As System.Windows.Forms.Label
	Public WithEvents cmdSternchenpaare As System.Windows.Forms.Button
	Public WithEvents cmdPlaetzeAnpassen As System.Windows.Forms.Button
	Public WithEvents chkKlasseWirdDurchgefuehrt As System.Windows.Forms.CheckBox
	Public WithEvents txtKlassenbezeichnungLang As System.Windows.Forms.TextBox
	Public WithEvents Label14 As System.Windows.Forms.Label
	Public WithEvents cmdKlassenbezeichnungRuecksetzen As System.Windows.Forms.Button
	Public WithEvents Label16 As System.Windows.Forms.Label
	Public WithEvents txtChairman As System.Windows.Forms.TextBox
	Public WithEvents Label17 As System.Windows.Forms.Label
#End Region
	''' <summary>
	''' These recordsets are declared at form level, so one handler can open a recordset and a later
	''' handler can reuse it.
	''' </summary>
	Private dsTurnierklassen As DAO.Recordset
	Private tblTurnierklassen As DAO.Recordset
	Private tblTurnierrunden As DAO.Recordset
	Private tblPunktelogik As DAO.Recordset
	Private rsTemp As DAO.Recordset
	Private tblAbkuerzung As DAO.Recordset

	Private FocusTxtNr As Short
	Private NrNichtLoeschen As Short
	Private NeuerSatz As Short
	Private hAnzRunden As Short
	Private hZusammenMitAlt As Integer
	''' <summary>
	''' 13 is the carriage-return character code, which a KeyPress handler receives when Enter is
	''' pressed.
	''' </summary>
	Private Const ASC_ENTER As Short = 13
	Private grdFixedRows As Integer
	Private grdFixedCols As Integer
	Private frmTurnierklassenDirty As Short
	Private Taenze() As typeTaenze
	Private hKlassenbezeichnungKurz As String
	Private hBezeichnungKurz As String
	Private X As Short
	Private hErrNr As Integer
	Public openNr As Integer ' Um die frmTurnierklassen per Doppelklick auf eine Datei zu öffnen.
	Public openZeile As Integer ' Für die Alterklasseneliste
	''' <summary>
	''' This field is Private and lacks WithEvents, so its events cannot be bound through Handles
	''' clauses and need explicit handler wiring.
	''' </summary>
	Private Winsock As AxWinsockArray.AxWinsockArray
End Class
