''' <summary>
''' Keeps a dynaset on the Person table, opened when the object is built, and uses it both to look
''' people up by Nr and to save the public name fields. Save inserts a row when Nr is zero or less
''' and edits the row with that Nr otherwise. SeekZunameVorname runs its own snapshot query instead.
''' Each call reports its outcome in Proc_Status, which callers check afterwards.
''' </summary>
Friend Class cKlub

    Public Nr As Integer
    Public Zuname As String
    Public Vorname As String
    Public Proc_Status As Integer
    Private Code_1 As Integer
    Private rsKlub As DAO.Recordset
    Private rsAbkuerzung As DAO.Recordset
    Private dsKlub As DAO.Recordset

    Private Sub KlubLeersetzen()
        Nr = 0
        Vorname = ""
        Zuname = ""
    End Sub

    Sub Save()
        ' Proc_Status stays -9999 only if a later step stops Save before it sets 0 or 2.
        Proc_Status = -9999
        ' Val turns a non-numeric setting into 0.
        Code_1 = Val(PrivIniLesen("KVPAbk_Klub", "0", ""))
        If Nr <= 0 Then
            DbXAddNew(rsKlub)
            DbKonToTbl(rsKlub, Zuname, "Zuname")
            DbKonToTbl(rsKlub, Vorname, "Vorname")
            DbKonToTbl(rsKlub, Code_1, "Code_1")

            DbXUpdate(rsKlub)
            ' The new Nr is read from the last record, so the inserted row is expected to be last
            ' in the dynaset.
            rsKlub.MoveLast()
            DbTblToKon(rsKlub, Nr, "Nr")
            Proc_Status = 0
        Else
            rsKlub.FindFirst("[Nr] = " & Nr & "")
            If rsKlub.NoMatch Then
                Proc_Status = 2
            Else
                rsKlub.Edit()
                DbKonToTbl(rsKlub, Zuname, "Zuname")
                DbKonToTbl(rsKlub, Vorname, "Vorname")
                DbKonToTbl(rsKlub, Code_1, "Code_1")
                DbXUpdate(rsKlub)
                Proc_Status = 0
            End If
        End If
    End Sub

    Public Sub SeekZunameVorname()
        Dim rs As DAO.Recordset

        Dim SQL As String
        ' Doubling embedded quotes keeps a name such as Ann "Jo" inside the literal as "Ann
        ' ""Jo""".
        SQL = "SELECT * FROM Person WHERE Vorname = " & Chr(34) & Replace(Trim(Vorname), Chr(34), Chr(34) & Chr(34)) & Chr(34) & " AND " & "Zuname = " & Chr(34) & Replace(Trim(Zuname), Chr(34), Chr(34) & Chr(34)) & Chr(34)
        rs = DbXOpenRecordset(Global_Renamed.dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        ' With several matching people, the values come from the record that is current after
        ' opening.
        If rs.RecordCount = 0 Then
            Proc_Status = -1
        Else
            DbTblToKon(rs, Nr, "Nr")
            DbTblToKon(rs, Vorname, "Vorname")
            DbTblToKon(rs, Zuname, "Zuname")
            Proc_Status = 0
        End If
        DbXCloseRecordset(rs)
    End Sub

    Sub SeekNr()
        rsKlub.FindFirst("[Nr] = " & Nr & "")
        If rsKlub.NoMatch() Then
            ' Clearing the names keeps stale values from surviving a failed lookup.
            Vorname = ""
            Zuname = ""
            Proc_Status = -1
        Else
            DbTblToKon(rsKlub, Vorname, "Vorname")
            DbTblToKon(rsKlub, Zuname, "Zuname")
            Proc_Status = 0
        End If
    End Sub

    Private Sub Class_Initialize_Renamed()
        rsKlub = DbXOpenRecordset(Global_Renamed.dbDRANOVAN, "Person", DAO.RecordsetTypeEnum.dbOpenDynaset)

    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        DbXCloseRecordset(rsKlub)
    End Sub

End Class
