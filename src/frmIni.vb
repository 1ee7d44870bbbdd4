' Lets the user pick a parameter name from a fixed list, shows in txtInhalt the value PrivIniLesen
' returns for it, and passes an edited value to PrivIniSchreiben. Load restores the window
' position and fills the combo box; editing or leaving the box fetches the value again, and Save
' writes only when a name is present. The FormClosed handler hands the window to
' FensterPosSchreiben, so that step runs however the form is closed.
Option Strict Off
Option Explicit On
Friend Class frmIni
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	Private Sub cboParameter_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboParameter.TextChanged
        ' Runs on every keystroke or selection, even for an empty name. The extra parentheses make
        ' VB pass a copy of the text, so even a ByRef parameter cannot write back into the combo
        ' box.
        txtInhalt.Text = PrivIniLesen((cboParameter.Text), "***", "")
	End Sub
	
	Private Sub cboParameter_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboParameter.Leave
		' Unlike TextChanged, leaving the box with no name keeps whatever txtInhalt already shows.
		If cboParameter.Text <> "" Then
            txtInhalt.Text = PrivIniLesen((cboParameter.Text), "***", "")
		End If
	End Sub
	
	Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
		Me.Close()
	End Sub
	
	Private Sub cmdSpeichern_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSpeichern.Click
		' With no name chosen the click does nothing and gives no feedback.
		If cboParameter.Text <> "" Then
            PrivIniSchreiben((cboParameter.Text), (txtInhalt.Text), "")
		End If
	End Sub
	
    Private Sub frmIni_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Para As String
        Dim ParaPos As Short

        ' Runs before the list is filled, so the window is positioned first.
        FensterPosLesen(Me, Nothing, Nothing)

        'Comboboxliste mit INI-File initialisieren
        ParaPos = 1
        Para = ""
        ' The loop ends only when ExtractFldFromStr returns the marker "\\\", so it depends on
        ' that result once ParaPos passes the last name. Setting Para to "" beforehand makes the
        ' first test pass. Under Option Strict Off, the Short counter takes the Integer sum by
        ' implicit narrowing.
        Do While Para <> "\\\"
            Para = ExtractFldFromStr("DataDir,KVPDataDir,SysDir,BackupDir,ReportDir,AutoAblauf,StichRPaareWeiter,MinDiffPaareMarks,StichRVon,StichRBis,StichROrigRunde,Nr,Zeile,Runde,KVPAbk_Klub,ReportDestination,ReportPrintFileName,ReportPrintFileType,MaxVersucheRuEinteilung,WertungsartStichrunde,NameWertungHeader,SizeWertungHeader,DDELaden,KZ_Redance,Stream,MinutenDbBackup,IPAdrMain,PortMain,WRZettelnElektronisch,CheckInMehrtaegig,Startnummernvergabe,FunkBindToIP,FunkBindToPort,AutoAblaufNonStop,RemoteAnzeigeDateiname,RemoteAnzeigeDateinameLokal,CheckInAnwesend,PDASDKarteLaufwerk,StartTimer1,StartSDScan,StartInterprogrammkommunikation,PDADatenSchreiben,PalmDatenSchreiben,DbODBCDriver,DbODBCServer,DbODBCDatabase,DbODBCUID,DbODBCPassword,DbODBCOption, StartNetShareScan, PDAWertungenErzeugen", ParaPos, "C")
            If Para <> "\\\" Then cboParameter.Items.Add(Para)

            'Positions-Zeiger auf naechsten Eintrag setzen
            ParaPos = ParaPos + 1
        Loop
    End Sub
	
	Private Sub frmIni_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        FensterPosSchreiben(Me, Nothing)
	End Sub
End Class
