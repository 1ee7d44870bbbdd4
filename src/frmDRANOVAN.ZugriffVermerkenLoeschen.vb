' Deletes the access row for the current user and workstation from the zugriff table: it opens the
' table as a dynaset, reads USERNAME and COMPUTERNAME through GetWorkstationInfo, finds the first
' matching row, deletes it and closes the recordset.
Partial Friend Class frmDRANOVAN
    Inherits System.Windows.Forms.Form

    Public WithEvents txtProgrammverzeichnis As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents txtCheckInType As System.Windows.Forms.TextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents txtSyncStatus As System.Windows.Forms.TextBox
    Public WithEvents txtProgrammVersion As System.Windows.Forms.TextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents txtDatenverzeichnis As System.Windows.Forms.TextBox
    Public WithEvents Label10 As System.Windows.Forms.Label

    Function ZugriffVermerkenLoeschen()
        ' Rekordset öffnen
        Dim Rs As DAO.Recordset
        ' A dynaset is opened because FindFirst and Delete both need an updatable, searchable
        ' recordset.
        Rs = DbXOpenRecordset(dbDRANOVAN, "SELECT * FROM zugriff;", DAO.RecordsetTypeEnum.dbOpenDynaset, Me, Nothing, 0, Nothing)
        ' Benutzer finden durch Env-Variable
        Dim strWinUserName, strWinWorkstation As String
        strWinUserName = GetWorkstationInfo("USERNAME")
        strWinWorkstation = GetWorkstationInfo("COMPUTERNAME")
        Dim datZugriff As Object = Now()
        ' Rekordset löschen
        Rs.FindFirst("user='" & Replace(strWinUserName, "'", "''") & "' AND workstation = '" & Replace(strWinWorkstation, "'", "''") & "'")
        ' Without a match nothing is deleted, and the recordset is still closed.
        If Not Rs.NoMatch Then
            Rs.Delete()
        End If
        DbXCloseRecordset(Rs)
    End Function
End Class
