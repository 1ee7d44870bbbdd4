' Holds the state of a Windows form: helper objects, DAO recordsets, counters, arrays and
' remembered form and grid sizes. Only fields are declared, so nothing here fixes the order in
' which they are filled.
Option Strict Off
Option Explicit On
Imports Microsoft.Win32
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmWertung
	Inherits System.Windows.Forms.Form
	
	Private IsInitializing As Boolean
	
	''' <summary>
	''' Each helper object is created by New when the form instance is constructed, so it exists
	''' before any form code runs.
	''' </summary>
	Private TK As New cTurnierklassen
	Private TR As New cTurnierrunden
	Private TTN As New cTurnierteilnehmer
	Private TWE As New cTurnierwertung
	''' <summary>
	''' Recordset fields start as Nothing and must be assigned before use.
	''' </summary>
	Private dsTurnierteilnehmer As DAO.Recordset
	Private tblTurnierteilnehmer As DAO.Recordset
	Private dsTaenze As DAO.Recordset
	Private dsWertung As DAO.Recordset
	Private dsWertungsrichter As DAO.Recordset
	
	Private EP As New cEinzelperson
	
	Private hWRNr As Integer
	Private hAnzWertungenFehlen As Integer
    ''' <summary>
    ''' Declared without bounds, so it stays Nothing until dimensioned with ReDim.
    ''' </summary>
    Private hZwischenergebnis(,) As Double


	
	Const AnzZeilenKeineMarks As Short = 3
	Const ZeileSonderzustand As Short = 0
	
	Const AnzSpaltenKeineMarks As Short = 2
    Private twips_per_pixel As Short
    Private hFormWeiteAlt As Integer
    Private hFormHoeheAlt As Integer
    Private hGridWeiteAlt As Integer
    Private hGridHoeheAlt As Integer
	
	''' <summary>
	''' These arrays have no bounds yet and need ReDim before any element is read.
	''' </summary>
	Private Taenze() As typeTaenze
	Private iTanz As Short
	Private iStartnummer As Short
	Private iWR As Short
	Private Kriterium As String
	Private MarkWertung() As Short
	Private hAktRunde As Short
	Private Text1Changed As Short
	Private DatenGespeichert As Boolean
	Private tblWertung As DAO.Recordset
	Private tblAbkuerzung As DAO.Recordset
    Private EinsWeiter As Short
	Private Einstellig As Short
	
	''' <summary>
	''' &amp;HD is 13, the carriage-return code that the Enter key produces.
	''' </summary>
	Private Const ASC_ENTER As Short = &HD
	Private X As Short
	Private tabMarkWertung() As typeMarkWertung
	''' <summary>
	''' Bounds 0,0,0 give a single element, so holding more entries requires ReDim.
	''' </summary>
	Private tabGPP(0, 0, 0) As Short ' Marks als Integer speichern
	
	Private grdFixedRows As Integer
	Private grdFixedCols As Integer
	
	Private hRow As Integer
	Private hCol As Integer
	
End Class
