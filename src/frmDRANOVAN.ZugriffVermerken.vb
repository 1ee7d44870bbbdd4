' Records when the current Windows user last used the program from this computer, in the zugriff
' table. If no row exists for that user and workstation pair, one is inserted together with the
' current stream; otherwise only the row's fields and timestamp are rewritten. An optional
' heartbeat is then sent over a socket.
Partial Friend Class frmDRANOVAN
    Inherits System.Windows.Forms.Form

#Region "Deklarationen"

#End Region

#Region "Zugriffrecht Vergeben"
    Public Function ZugriffVermerken()
        Dim sUser As String
        Dim exception As Exception
        Dim sComputer As String
        Dim rs As DAO.Recordset
        Dim rsd As String
        Dim sDate As String
        Dim rval As Boolean
        Dim sActivateHeartbeat As String

        sUser = GetWorkstationInfo("USERNAME")
        sComputer = GetWorkstationInfo("COMPUTERNAME")
        sDate = Now.ToString()

        ' Double quotes in the user name and single quotes in the computer name are doubled, so
        ' names containing them keep the query valid.
        rsd = "SELECT * FROM zugriff WHERE user = """ + Replace(sUser, """", """""") + """   AND workstation = '" + Replace(sComputer, "'", "''") + "';"

        rs = DbXOpenRecordset(dbDRANOVAN, rsd, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)

        ' Only a new row gets the stream; an existing row keeps the stream it already has.
        If rs.RecordCount = 0 Then
            rval = DbXAddNew(rs)
            DbKonToTbl(rs, sUser, "user")
            DbKonToTbl(rs, sComputer, "workstation")
            DbKonToTbl(rs, sDate, "last_access")
            DbKonToTbl(rs, Aktuell.Stream, "stream")
            rval = DbXUpdate(rs)
        Else
            rval = DbXEdit(rs)
            DbKonToTbl(rs, sUser, "user")
            DbKonToTbl(rs, sComputer, "workstation")
            DbKonToTbl(rs, sDate, "last_access")
            rval = DbXUpdate(rs)
        End If

        DbXCloseRecordset(rs)

        'Ini-Eintrag lesen ob Zugriff auf Zugriffsverantwortlichen gewünscht
        sActivateHeartbeat = PrivIniLesen("StartInterprogrammkommunikation", "J", "")

        If sActivateHeartbeat = "J" Then
            Try
                ' For stream 3 on computer PC1 this gives "<evt>st:3#ze:" plus the saved timestamp
                ' plus "#cn:PC1</evt>".
                hMessage = "<evt>st:" + Aktuell.Stream.ToString() + "#ze:" + sDate + "#cn:" + sComputer + "</evt>"

                ' if Heartbeat to ACCESSMAN is switched on
                ' send message
                Call AsynchronousSocket.SendMessage(hMessage, False)
            Catch exception
                ' By this point the access row is already saved, so a failed send only shows a
                ' status bar message.
                stbMeldung.Text = "Fehler bei Heartbeat (" + sDate + ")"
            End Try
        End If
    End Function
#End Region

#Region "Check In"
    Public Sub cmdCheckIn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCheckIn.Click
        frmCheckInEntryNeu.Show()
    End Sub
#End Region

End Class
