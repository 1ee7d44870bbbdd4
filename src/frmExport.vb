' Runs whichever exports are ticked in the dialog, and can upload the resulting files over FTP. On
' load it reads the stored record for Aktuell.Nr to fill the OETSVTKID box, and locks the box if a
' nonzero ID is already stored. The start button runs the checked exports in a fixed order, with
' the data transfer last. The transfer uploads each local file matching the record's folder number
' and then moves it into a local archive folder of the same number.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Friend Class frmExport
	Inherits System.Windows.Forms.Form
	
    Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each checked box triggers its own export, in this order; with no box checked nothing
    ''' happens.
    ''' </summary>
    Private Sub cmdStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStart.Click
        Dim Stammdaten As cTurnierstammdaten
        Dim strInfo As String

        Stammdaten = New cTurnierstammdaten

        ' The date checkbox only chooses the flag string handed to the internet export: "TDAT"
        ' when checked, empty otherwise.
        If chkNennungsmodulDRANOVAN.CheckState = System.Windows.Forms.CheckState.Checked Then
            If chkTurnierdatumInBeschreibung.CheckState = System.Windows.Forms.CheckState.Checked Then
                strInfo = "TDAT"
                ExportNennungsmodulInternet(strInfo)
            Else
                strInfo = ""
                ExportNennungsmodulInternet(strInfo)
            End If
        End If

        If chkHTMLNews.CheckState = System.Windows.Forms.CheckState.Checked Then
            HTMLExportErgebnis(chkNurFinalisten.Checked, chkNurOesterreicher.Checked)
        End If

        If chkProDanceTeilnehmer.CheckState = System.Windows.Forms.CheckState.Checked Then
            ExportProDanceTeilnehmer()
        End If


        If chkGartaFenTurnierkartei.CheckState = System.Windows.Forms.CheckState.Checked Then
            ' The box is enabled only when Load found no nonzero ID, so a stored ID is never
            ' overwritten here; the record is re-read by number before being saved with the typed
            ' ID.
            If txtOETSVTKID.Enabled Then
                Stammdaten.Nr = Aktuell.Nr
                Stammdaten.SeekNr()
                ' SeekNr leaves the highest judge letter in AnzWRMax; Save writes the stored count back.
                Stammdaten.AnzWRMax = Stammdaten.AnzWRMaxSD
                Stammdaten.OETSVTKID = txtOETSVTKID.Text
                Stammdaten.Save()
            End If
            ExportGartaFenErgebnisTK()
        End If

        If chkHTMLDatenUebertragen.CheckState = System.Windows.Forms.CheckState.Checked Then
            DatenUebertragen()
        End If


    End Sub
    Private Sub frmExport_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        ' Escape acts like the cancel button and closes the form.
        Select Case KeyCode
            Case System.Windows.Forms.Keys.Escape
                cmdAbbrechen_Click(cmdAbbrechen, New System.EventArgs())
        End Select
    End Sub

    Private Sub frmExport_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Stammdaten As New cTurnierstammdaten

        Call FensterPosLesen(Me)
        Stammdaten.Nr = Aktuell.Nr
        Stammdaten.SeekNr()
        txtOETSVTKID.Text = Stammdaten.OETSVTKID

        ' Val reads the leading number, so "1234" locks the box, while empty or non-numeric text
        ' gives 0 and leaves it editable.
        If Val(txtOETSVTKID.Text) <> 0 Then
            txtOETSVTKID.Enabled = False
        Else
            txtOETSVTKID.Enabled = True
        End If
    End Sub
	Private Sub frmExport_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Call FensterPosSchreiben(Me)
		Dispose()
	End Sub

    Public Sub DatenUebertragen()
        ' Turnierdaten zum Server uebertragen

        Dim IP As String
        Dim lngOffset As Integer
        Dim strVerzeichnis As String
        Dim strDatei As String
        Dim strAktDatei As String
        Dim strZielPfad As String
        Dim strVerzeichnisFTP As String
        Dim FTP As FTPClient.FTPclient
        Dim strDebugKeinDatentransfer As Integer
        Dim blnUploadFehler As Boolean

        ' The offset read from the private INI shifts the folder number and defaults to 0.
        lngOffset = CInt(PrivIniLesen("OffsetNennungsDb", "0", ""))

        strDebugKeinDatentransfer = CInt(PrivIniLesen("DebugKeinDatentransfer", "0", ""))
        ' With the debug flag at 1 the user is warned; the loop then skips uploads but still moves
        ' each file to the archive.
        If strDebugKeinDatentransfer = 1 Then
            MessageBox.Show("ACHTUNG: Daten werden nicht übertragen (DebugKeinDatentransfer = 1)!", "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        On Error GoTo ErrorHandler

        IP = PrivIniLesen("ExportFTPAdresse", "ftp://uploads.example/", "")

        ' For example, Nr 7 with offset 1000 gives 1007, and with offset 0 gives 0007; the same
        ' number names both the FTP folder and the local archive folder.
        strVerzeichnisFTP = VB6.Format(Aktuell.Nr + lngOffset, "0000")

        strZielPfad = PrivIniLesen("DataDir", "%AppPath", "")
        strVerzeichnis = DRANOVANDbName & "HTMLArchiv\" & (Aktuell.Nr + lngOffset).ToString("0000") & "\"
        If Not IO.Directory.Exists(strVerzeichnis) Then
            IO.Directory.CreateDirectory(strVerzeichnis)
        End If

        FTP = New FTPClient.FTPclient(IP, PrivIniLesen("ExportFTPUID", "ftp-user", ""), PrivIniLesen("ExportFTPPassword", "FTP_PASSWORD", ""), True)

        FTP.FtpCreateDirectory(strVerzeichnisFTP)

        ' *.* Dateien
        strDatei = Dir(strZielPfad & "DRANOVAN_" & strVerzeichnisFTP & "_*.*")
        strAktDatei = strDatei

        Do While strDatei <> ""
            ' The flag is reset for each file; the error handler sets it when Upload raises, so a
            ' failed file is neither reported nor moved and stays in place.
            blnUploadFehler = False
            If strDebugKeinDatentransfer <> 1 Then
                FTP.Upload(strZielPfad & strDatei, strVerzeichnisFTP & "/" & strAktDatei)
                If Not blnUploadFehler Then
                    stbMeldungen01.Panels(1)._ObjectDefault = "Datei " & strAktDatei & " erfolgreich übertragen!"
                End If
            End If

            If Not blnUploadFehler Then
                ' Moving the file out of the data folder keeps a later transfer from uploading it
                ' again.
                IO.File.Move(strZielPfad & strDatei, strVerzeichnis & strDatei)
            End If

            strDatei = Dir()
            strAktDatei = strDatei
        Loop

        stbMeldungen01.Panels(1)._ObjectDefault = "*** fertig ***"

        Exit Sub

' Error 35764 retries the failing statement unchanged; any other error marks the current upload as
' failed, is shown to the user, and execution continues with the next statement.
ErrorHandler:
        Select Case Err.Number
            Case 35764
                Resume
        End Select
        blnUploadFehler = True
        MsgBox(ErrorToString)
        Resume Next


    End Sub


End Class
