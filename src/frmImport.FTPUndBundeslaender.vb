' Downloads a pairs CSV over FTP after keeping a backup of the local copy, and fills two grids
' used to map imported state abbreviations onto known ones. FTP_gartafen_paare reads host,
' credentials and data directory from private ini settings, deletes the local file and downloads a
' fresh one. cmdBundeslaender_Click sets hZuordnung to "BUNDESLAENDER" and loads the source grid
' from import data and the target grid from the abbreviation table.
Imports DRANOVAN.FTPClient
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports DAO

Partial Friend Class frmImport
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

    Function FTP_gartafen_paare() As Object
        On Error GoTo Err_

        Dim ftpVerbindung As FTPClient.FTPclient
        Dim lDir As String
        Dim sourceFile As String
        Dim Meld As String

        Dim host As String = PrivIniLesen("GartaFenFTPAdresse", "ftp://ftp.example", "")
        Const REMOTEPATH As String = "/download"
        Dim Ret As Integer


        lDir = PrivIniLesen("DataDir", "%AppPath", "")

        ftpVerbindung = New FTPClient.FTPclient(host, PrivIniLesen("GartaFenFTPUID", "<FTP_USER>", ""), PrivIniLesen("GartaFenFTPPassword", "<FTP_PASSWORD>", ""), True)

        sourceFile = lDir & "gartafen_paare" & ".csv"

        'Datei sichern:
        If FileExists(sourceFile & "_backup") Then Kill(sourceFile & "_backup")
        ' The old backup is deleted first, so only the copy from the most recent run survives.
        If FileExists(sourceFile) Then FileCopy_Renamed(sourceFile, sourceFile & "_backup")
        'ftp klasseFTPclien

        Meld = host & "/gartafen_paare.csv"

        If sourceFile <> vbNullString Then
            Debug.Print(sourceFile & " wird gelöscht")
            ' If the file does not exist, error 53 (file not found) is raised and the handler
            ' resumes at the next statement, so the download still runs.
            Kill(sourceFile)

            ftpVerbindung.Download("/gartafen_paare.csv", sourceFile, False)
            frmDRANOVAN.stbMeldung.Text = "Datei " & sourceFile & " übertragen"
            frmDRANOVAN.ssMeldung.Refresh()
        End If

        Exit Function

Err_:
        ' Error 35764 waits 10 ms and retries the same statement, which loops until it stops
        ' failing. Error 35754 and any other error show a message and leave the function.
        Select Case Err.Number
            Case 53
                Resume Next
            Case 35754
                Ret = DoMsg(31075, ErrorToString(), vbNullString)
                Resume Exit_
            Case 35764
                System.Windows.Forms.Application.DoEvents()
                Sleep(10)
                Resume
            Case Else
                MsgBox(ErrorToString())
                Resume Exit_
        End Select
Exit_:
    End Function

#Region "1.3 Bundesländer anlegen"
    Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click

        Me.Close()
    End Sub
#End Region
#Region "Bundesländer"
    Private Sub cmdBundeslaender_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBundeslaender.Click
        Dim rsQuelle As DAO.Recordset
        Dim rsZiel As DAO.Recordset

        Dim hVerein As String
        Dim Zeile As Integer
        Dim i As Integer
        Dim idx As Integer

        stbMeldung.Text = ""
        grdQuelle.Clear()
        grdZiel.Clear()

        hZuordnung = "BUNDESLAENDER"
        cmdNeuAnlegen.Visible = True

        ' Returns only abbreviations with no state number (0 or NULL), grouped so each appears
        ' once.
        rsQuelle = DbXOpenRecordset(dbDRANOVAN, "SELECT Bundesland_Abk From Import_Teilnehmer WHERE Bundesland_Nr = 0 OR Bundesland_Nr IS NULL GROUP BY Bundesland_Abk ORDER BY Bundesland_Abk;", DAO.RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, Nothing, 0, Nothing)

        ' The pixel width is converted to twips, the unit set_ColWidth takes here.
        grdQuelle.set_ColWidth(0, CInt(PixelsToTwipsX(grdQuelle.Width - 5)))

        i = 0
        Do While Not rsQuelle.EOF
            DbTblToKon(rsQuelle, hVerein, "Bundesland_Abk")
            i = i + 1
            ' Rows are added one at a time. For example, with 2 rows, the third record grows the
            ' grid to 3 before writing at row index 2.
            If i > grdQuelle.Rows Then
                grdQuelle.Rows = grdQuelle.Rows + 1
            End If
            grdQuelle.Col = 0
            grdQuelle.Row = i - 1
            grdQuelle.Text = hVerein
            rsQuelle.MoveNext()
        Loop
        DbXCloseRecordset(rsQuelle)

        rsZiel = DbXOpenRecordset(dbDRANOVAN, "SELECT * FROM Abkuerzung WHERE (Art = 'BL' AND NOT (Abk IS NULL) AND Abk <> '') ORDER BY Abk;", DAO.RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, Nothing, 0, Nothing)

        idx = Aktuell.Nr
        grdZiel.Cols = 2
        grdZiel.set_ColWidth(0, CInt(PixelsToTwipsX(grdZiel.Width - 20)))
        ' A width of 1 hides column 1, which holds each abbreviation's Nr for later lookup.
        grdZiel.set_ColWidth(1, 1)
        i = 0
        Do While Not rsZiel.EOF
            DbTblToKon(rsZiel, Zeile, "Nr")
            DbTblToKon(rsZiel, hVerein, "Abk")
            i = i + 1
            If i > grdZiel.Rows Then
                grdZiel.Rows = grdZiel.Rows + 1
            End If
            grdZiel.Col = 0
            grdZiel.Row = i - 1
            grdZiel.Text = hVerein
            grdZiel.Col = 1
            grdZiel.Text = CStr(Zeile)

            rsZiel.MoveNext()
        Loop
        DbXCloseRecordset(rsZiel)
    End Sub
#End Region
End Class
