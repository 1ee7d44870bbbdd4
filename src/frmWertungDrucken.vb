' Declares a Windows Forms dialog whose designer part builds it through InitializeComponent and
' frees its component container on disposal. Its fields hold the controls (combo boxes, text
' boxes, check boxes, two buttons, a PrintDocument with a PageSetupDialog and a status strip) and
' the working state that the form's members share. The public open fields can be set from outside
' the form.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmWertungDrucken
	Inherits System.Windows.Forms.Form

#Region "Windows Form-Designer generierter Code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		' The base Form must be constructed before InitializeComponent adds controls to it.
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is False when called from a finalizer, so managed components are released only
		' on an explicit Dispose.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' Runs in both cases so the base form always frees its own resources.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cboZeile As System.Windows.Forms.ComboBox
	Public WithEvents txtDestination As System.Windows.Forms.TextBox
	Public WithEvents txtFertig As System.Windows.Forms.TextBox
	Public WithEvents chkEinzeltaenze As System.Windows.Forms.CheckBox
	Public WithEvents txtTanzVon As System.Windows.Forms.TextBox
	Public WithEvents txtTanzBis As System.Windows.Forms.TextBox
	Public WithEvents txtAnzAusdrucke As System.Windows.Forms.TextBox
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Public WithEvents cboListen As System.Windows.Forms.ComboBox
	Public WithEvents cmdStart As System.Windows.Forms.Button
	Public WithEvents txtRunde As System.Windows.Forms.TextBox
	Public WithEvents txtNr As System.Windows.Forms.TextBox
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents lblTanzVon As System.Windows.Forms.Label
	Public WithEvents lblTanzBis As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' WithEvents lets the form's handlers subscribe to this document's events through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents Printer As System.Drawing.Printing.PrintDocument
    Friend WithEvents PageSetup As System.Windows.Forms.PageSetupDialog
    Friend WithEvents stbMeldung01 As System.Windows.Forms.StatusStrip
    Friend WithEvents stbMeldung01Text01 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents chkSortierreihenfolge As System.Windows.Forms.CheckBox
#End Region 

	''' <summary>
	''' Typed Object, so under Option Strict Off operations on it are late-bound at run time.
	''' </summary>
	Dim DHoehe As Object
	Dim DBreite As Short
	Dim MaxWRichterBreite As Short
	Dim WAbstand As Short
	Dim AnzPaare As Short
	Dim tabBasisY As Short
	Dim tabBasisY1 As Short
	Dim tabBasisX1 As Short
	''' <summary>
	''' These arrays have no bounds yet and stay Nothing until a ReDim sizes them.
	''' </summary>
	Dim Startnr() As Integer
	Dim Paarname() As String
	Dim RundeMax() As Integer
	Dim RundeMin() As Integer
	''' <summary>
	''' Nothing until dimensioned, like the arrays above.
	''' </summary>
	Private tabWertung(,) As Double
	Private tblTurnierklassen As DAO.Recordset
	Private Taenze() As Global_Renamed.typeTaenze
	Private AnzTaenze As Short
	Private iTanz As Short
    Private AnzAusdruckeAlt As Short
	Private HochQuer As Short
	Private tblPerson As DAO.Recordset
    Private modWertungsart As String
	''' <summary>
	''' As New creates one separate instance of each helper for every form instance.
	''' </summary>
	Private TSD As New cTurnierstammdaten
    Private TKL As New cTurnierklassen
	Private TRU As New cTurnierrunden
	Private iZeile As Integer
	Private iRunde As Integer
	Private Sprache_Renamed As String
	
	Private hHTMLOutput As String
	
	Public openNr As Integer
	Public openZeile As Integer
	Public openRunde As Integer
	''' <summary>
	''' Reset to 0 each time a form instance is created, not shared between instances.
	''' </summary>
	Public openWertungDruckenAnzAufrufe As Integer = 0
End Class
