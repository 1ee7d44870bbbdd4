' Declares the designer half of the import form: the fields hold references to its controls,
' including text boxes, buttons, two ActiveX flex grids, a check box, a combo box, an open-file
' dialog and a status strip. The constructor builds these controls, and Dispose releases them.
' Fields marked WithEvents let handlers elsewhere in the partial class attach through Handles
' clauses. Option Strict Off allows late-bound calls and implicit narrowing conversions throughout
' the class.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Math
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmImport
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	''' <summary>
	''' InitializeComponent creates and lays out every control, so each control field stays Nothing
	''' until this call returns, and no code may touch the controls before it.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Managed components are released only when Disposing is True, which means Dispose was
		' called explicitly; on the finalizer path they may already have been finalized.
		If Disposing Then
			' The guard avoids a NullReferenceException when no component container was ever
			' created.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base call runs in both cases, so the form's window handle and its child controls are
		' always released.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' Without WithEvents, no Handles clause can bind to the tooltip; the same holds for the file
	''' dialog field below.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtWRImportierenDateiname As System.Windows.Forms.TextBox
	Public WithEvents cmdWRImportieren As System.Windows.Forms.Button
	Public WithEvents cmdPaarschluessel As System.Windows.Forms.Button
	Public WithEvents cmdGartaFenPaareAbgleichen As System.Windows.Forms.Button
	Public WithEvents cmdImportNennungsDB As System.Windows.Forms.Button
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Public WithEvents cmdStart As System.Windows.Forms.Button
	Public WithEvents txtNr As System.Windows.Forms.TextBox
	Public WithEvents cmdStartnummernVergeben As System.Windows.Forms.Button
	Public WithEvents cmdNeuAnlegen As System.Windows.Forms.Button
	Public WithEvents cmdBundeslaender As System.Windows.Forms.Button
	Public WithEvents cmdKlubs As System.Windows.Forms.Button
	Public WithEvents cmdKlassen As System.Windows.Forms.Button
	''' <summary>
	''' Both grids wrap a COM ActiveX control, so that control must be registered on the machine
	''' before the form can be created.
	''' </summary>
	Public WithEvents grdZiel As AxMSFlexGridLib.AxMSFlexGrid
	Public WithEvents grdQuelle As AxMSFlexGridLib.AxMSFlexGrid
	Public WithEvents cmdZuordnen As System.Windows.Forms.Button
	Public WithEvents cmdDateiImportieren As System.Windows.Forms.Button
	Public WithEvents txtDateiname As System.Windows.Forms.TextBox
	Public WithEvents txtPfad As System.Windows.Forms.TextBox
	Public cdDateinameOpen As System.Windows.Forms.OpenFileDialog
	Public WithEvents Line6 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Line5 As System.Windows.Forms.Label
	Public WithEvents Line4 As System.Windows.Forms.Label
	Public WithEvents Line3 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents lbl02 As System.Windows.Forms.Label
	Public WithEvents lbl01 As System.Windows.Forms.Label
	Public WithEvents Line1 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents cmdAblaufImportieren As System.Windows.Forms.Button
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents cmdAblaufImportierenDatei As System.Windows.Forms.Button
	Public WithEvents txtAblaufImportierenDateiname As System.Windows.Forms.TextBox
	Public WithEvents cmdImportTurnier As System.Windows.Forms.Button
	Public WithEvents Label10 As System.Windows.Forms.Label
	Public WithEvents cmdTurnierImportieren As System.Windows.Forms.Button
	Public WithEvents txtTKNr As System.Windows.Forms.TextBox
	Public WithEvents txtAblaufImportierenAOC As System.Windows.Forms.TextBox
	Public WithEvents cmdAblaufImportierenAOC As System.Windows.Forms.Button
	Public WithEvents Label11 As System.Windows.Forms.Label
	Public WithEvents txtAblaufImportierenAOCFlaeche As System.Windows.Forms.TextBox
	Public WithEvents chkGrossKleinNo As System.Windows.Forms.CheckBox
	Public WithEvents txtDRANOVANNrOrig As System.Windows.Forms.TextBox
	Public WithEvents ssMeldung As System.Windows.Forms.StatusStrip
	''' <summary>
	''' This label is the only item shown on the status strip declared above, and it carries the
	''' form's text messages.
	''' </summary>
	Public WithEvents stbMeldung As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents cmdWRImportierenDateiname As System.Windows.Forms.Button
	Public WithEvents txtAblaufimportOffset As System.Windows.Forms.TextBox
	Public WithEvents cboGartaFenImportArt As System.Windows.Forms.ComboBox
	Public WithEvents cmdAblaufAOCImportierenDateiname As System.Windows.Forms.Button
#End Region

	''' <summary>
	''' This field is declared outside the designer region, and as a String it holds Nothing until
	''' code assigns it.
	''' </summary>
	Private hZuordnung As String

End Class
