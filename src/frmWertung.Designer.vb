<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmWertung
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		IsInitializing = True
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		IsInitializing = False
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
	Public WithEvents cmdEinzelwertungNacherfassung As System.Windows.Forms.Button
	Public WithEvents chkEinstellig As System.Windows.Forms.CheckBox
	Public WithEvents chkEinsWeiter As System.Windows.Forms.CheckBox
	Public WithEvents cmdEinzelwertungen As System.Windows.Forms.Button
	Public WithEvents stbMeldung As AxComctlLib.AxStatusBar
	Public WithEvents Text1 As System.Windows.Forms.TextBox
	Public WithEvents txtAnzPaare As System.Windows.Forms.TextBox
	Public WithEvents cmdWertungOnline As System.Windows.Forms.Button
	Public WithEvents cmdRundeneinteilung As System.Windows.Forms.Button
	Public WithEvents cmdDrucken As System.Windows.Forms.Button
	Public WithEvents cmdWertung As System.Windows.Forms.Button
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Public WithEvents cmdPrev As System.Windows.Forms.Button
	Public WithEvents cmdNext As System.Windows.Forms.Button
	Public WithEvents txtTanz As System.Windows.Forms.TextBox
	Public WithEvents cmdMaskeLoeschen As System.Windows.Forms.Button
	Public WithEvents cmdSpeichern As System.Windows.Forms.Button
	Public WithEvents txtStartnummer As System.Windows.Forms.TextBox
	Public WithEvents txtRunde As System.Windows.Forms.TextBox
	Public WithEvents txtStartklasse As System.Windows.Forms.TextBox
	Public WithEvents txtTurnier As System.Windows.Forms.TextBox
	Public WithEvents lblAnzPaare As System.Windows.Forms.Label
	Public WithEvents lblMeldung01 As System.Windows.Forms.Label
	Public WithEvents lblTanz As System.Windows.Forms.Label
	Public WithEvents lblStartnummer As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Grid1 As DataGridView
	Friend WithEvents lblLastAccess As System.Windows.Forms.Label
	Friend WithEvents grdZwischenergebnis As System.Windows.Forms.DataGridView
	Friend WithEvents cmdZwischenergebnisRechnen As System.Windows.Forms.Button
#End Region
End Class
