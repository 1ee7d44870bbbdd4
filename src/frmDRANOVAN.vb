' Declares a Windows Forms window with its designer-built controls, menus, timers and status grid,
' plus private state for worker threads, backup timing, a status message, a stored volume label
' and the Windows device-change message codes. The constructor runs designer initialization, and
' Dispose releases the designer component container before the base form. Option Strict Off lets
' the partial class use late binding and implicit narrowing conversions. Option Explicit On still
' requires every variable to be declared.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmDRANOVAN
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	''' <summary>
	''' The control fields below are references that hold Nothing until assigned, so
	''' InitializeComponent has to run here before the form or any control is used.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call. When Disposing is
        ' False the call comes from finalization, where other managed objects may already be
        ' collected.
        If Disposing Then
            ' The container can be Nothing when no designer component needed it, so the check
            ' avoids a NullReferenceException.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base Form is disposed on both paths so its window handle and child controls are
        ' freed.
        MyBase.Dispose(Disposing)
    End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' WithEvents on this and the following controls lets methods of the partial class attach to
	''' their events through Handles clauses.
	''' </summary>
	Public WithEvents inetDRANOVAN As AxInetCtlsObjects.AxInet
	Public WithEvents txtBackup As System.Windows.Forms.TextBox
	Public WithEvents Timer1 As System.Windows.Forms.Timer
	Public WithEvents txtStream As System.Windows.Forms.TextBox
	Public WithEvents txtHost As System.Windows.Forms.TextBox
	Public WithEvents txtReportverzeichnis As System.Windows.Forms.TextBox
	Public WithEvents txtComputername As System.Windows.Forms.TextBox
	Public WithEvents txtUsername As System.Windows.Forms.TextBox
	Public CMDialog1Open As System.Windows.Forms.OpenFileDialog
	''' <summary>
	''' The five heartbeat labels share one base name with index suffixes 0 to 4.
	''' </summary>
	Public WithEvents _lblHeartbeat_4 As System.Windows.Forms.Label
	Public WithEvents _lblHeartbeat_3 As System.Windows.Forms.Label
	Public WithEvents _lblHeartbeat_2 As System.Windows.Forms.Label
	Public WithEvents _lblHeartbeat_1 As System.Windows.Forms.Label
    Public WithEvents _lblHeartbeat_0 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents lblStream As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RemoteanzeigeSteuernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnzeigetafelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuStartgeldErrechnen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents grdPDAStatus As System.Windows.Forms.DataGridView
    Friend WithEvents cmdStatusNeuLesen As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuStartnummernlisteBefuellen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PDAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SDKartePrüfenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DatenbankToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PDAToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents ErgebnisdruckPaareToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuSDKarten As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuSDKarteRuecksetzen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSDKarteAbschliessen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSDKarteZuruecklesen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ssMeldung As System.Windows.Forms.StatusStrip
    Friend WithEvents stbMeldung As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents chkStopAlleSchleifen As System.Windows.Forms.CheckBox
    Friend WithEvents HintergrundablaufStartenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HintergrundablaufStoppenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKonfiguration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PDAAustauschenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdStatusNeuLesenAusDb As System.Windows.Forms.Button
    Friend WithEvents cmdDefaultdatenLesen As System.Windows.Forms.Button
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPDAPaarHinzufuegen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPDABereinigen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPDAMarksAendern As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFilesAnAllePDAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilesFuerAllePDAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPDAWertungDbLoeschen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMarksPlatzCheck As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExportWDSF As System.Windows.Forms.ToolStripMenuItem
#End Region

    Private Antwort As Short
    Private X As Short
	'----- XCHG API block ---------------------------
    Private trd As Thread 'XCHG thread object

    ''' <summary>
    ''' Like trd, this Thread reference stays Nothing until a thread object is assigned, so code
    ''' using it must check for Nothing first.
    ''' </summary>
    Private trdSDKarten As Thread
	
	Private trdNetShare2 As Thread 'NetShare thread object - Backup zweites Ziel
	Private trdNetShare3 As Thread 'NetShare thread object - Backup zweites Ziel
	
	'ausgelagert aus Unterprogramm
	Private hITimer As Short
	
	''' <summary>
	''' A Date field starts at Date.MinValue until assigned, so any time span measured from it
	''' before the first assignment comes out very large.
	''' </summary>
	Private hLastBackup As Date
	Private hMessage As String
	
	Private hVolumeLabelAlt As String
	
	'Constants used by Windows Messaging (WM_DEVICECHANGE Message)
	Const DBT_DEVICEARRIVAL As Integer = &H8000
	''' <summary>
	''' Windows delivers DBT_DEVICEARRIVAL or DBT_DEVICEREMOVECOMPLETE in the wParam of a
	''' WM_DEVICECHANGE message. The message code must therefore match before either value is
	''' checked.
	''' </summary>
	Const DBT_DEVICEREMOVECOMPLETE As Integer = &H8004
	'Declares for the notification for a volume-change
    Const WM_DEVICECHANGE As Integer = &H219

End Class
