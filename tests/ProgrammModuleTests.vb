''' <summary>
''' The managed replacements of the Windows API calls in the program's Utilities module
''' (GetVersionExA, GetDiskFreeSpaceEx, GetProfileString) answer without Windows.
''' </summary>
Public Class ProgrammModuleTests

    <Fact>
    Public Sub WorkstationInfoUndFreierPlatzOhneWindows()
        If Environment.OSVersion.Platform = PlatformID.Unix Then Assert.Equal("---unbekannt---", CStr(GetOSVersion()))
        Assert.False(String.IsNullOrEmpty(GetWorkstationInfo("COMPUTERNAME")))
        Assert.True(GetFreeDiskSpace(IO.Path.GetTempPath()) > 0)
        ' a drive of more than 2 GB gives its full size
        Assert.Equal(New IO.DriveInfo("/").TotalSize, GetTotalDiskSpace("/"))
        Assert.Equal(Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern, WinIniLesen("intl", "sShortDate", "***"))
        Assert.Equal("dflt", WinIniLesen("keine", "sektion", "dflt"))
    End Sub

    ''' <summary>
    ''' Two threads at once reading settings through PrivIniLesen (which writes a missing key's default)
    ''' and writing them through PrivIniSchreiben keep a key stored before and every key written, and raise nothing.
    ''' </summary>
    <Fact>
    Public Sub EinstellungenAusZweiThreads()
        PrivIniSchreiben("T37Fest", "bleibt", "")
        Dim fehler As New Concurrent.ConcurrentQueue(Of Exception)
        Dim laeufe = {1, 2}.Select(Function(t) New Threading.Thread(
            Sub()
                Try
                    For i = 1 To 100
                        PrivIniLesen("T37_" & t & "_" & i, "x", "")
                        PrivIniSchreiben("T37_" & t, CStr(i), "")
                    Next
                Catch ex As Exception
                    fehler.Enqueue(ex)
                End Try
            End Sub)).ToList()
        laeufe.ForEach(Sub(l) l.Start())
        laeufe.ForEach(Sub(l) l.Join())
        Dim alle = GetAllSettings("DRANOVAN", "WinDRANOVAN")
        Dim namen = Enumerable.Range(0, alle.GetLength(0)).Select(Function(i) alle(i, 0)).Where(Function(k) k.StartsWith("T37")).ToList()
        namen.ForEach(Sub(k) DeleteSetting("DRANOVAN", "WinDRANOVAN", k))
        Assert.Empty(fehler)
        ' the key stored before, the 2 x 100 defaults and the two keys written
        Assert.Equal(203, namen.Count)
        Assert.Contains("T37Fest", namen)
    End Sub

    ''' <summary>DbGridToTable writes each grid row to the table row of its line; a translated cell whose text is no abbreviation stores 0.</summary>
    <Fact>
    Public Sub GitterInTabelleMitUebersetzung()
        Programm.Starten()
        Const Nr As Integer = 31951
        Sql("DELETE FROM turnier_klassen WHERE nr = ?", Nr)
        Sql("DELETE FROM abkuerzung WHERE nr = ?", Nr)
        Sql("INSERT INTO abkuerzung (nr, text, abk, art) VALUES (?, 'T39 Klasse', 'T39', 'K')", Nr)
        Dim grid As New AxMSFlexGridLib.AxMSFlexGrid With {.Rows = 3, .Cols = 2, .FixedRows = 1}
        For Each zelle In {({1, 0, "A"}), ({1, 1, "T39 Klasse"}), ({2, 0, "B"}), ({2, 1, "keine"})}
            grid.Row = CInt(zelle(0)) : grid.Col = CInt(zelle(1)) : grid.Text = CStr(zelle(2))
        Next
        Dim tabelle = DbXOpenRecordset(dbDRANOVAN, "Turnier_Klassen", DAO.RecordsetTypeEnum.dbOpenTable, Nothing, "", 0, Nothing)
        DbGridToTable(dbDRANOVAN, tabelle, grid, "bezeichnung_lang;klasse;\\\", Nr, "Nr", "K", ";K;\\\")
        Assert.Equal("1/A/" & Nr & ",2/B/0", CStr(Sql("SELECT GROUP_CONCAT(CONCAT(zeile, '/', bezeichnung_lang, '/', klasse) ORDER BY zeile) FROM turnier_klassen WHERE nr = ?", Nr)))
        Sql("DELETE FROM turnier_klassen WHERE nr = ?", Nr)
        Sql("DELETE FROM abkuerzung WHERE nr = ?", Nr)
    End Sub

    ''' <summary>Empty yes/no and date values for SQL text, and a number of two digits in a byte field.</summary>
    <Fact>
    Public Sub WerteFuerSqlUndFelder()
        Programm.Starten()
        Dim werte As New List(Of Object)
        Assert.Empty(Meldungen.Beantworten(Sub() werte.AddRange({DbVarToTbl("", "BOOL"), DbVarToTbl("", "DATESQL")}), DialogResult.No))
        Assert.Equal({"FALSE", "''"}, werte)
        Sql("CREATE TABLE IF NOT EXISTS test_byte (nr INT NOT NULL, wert TINYINT UNSIGNED, PRIMARY KEY (nr))")
        Sql("DELETE FROM test_byte")
        Try
            Dim tabelle = DbXOpenRecordset(dbDRANOVAN, "SELECT * FROM test_byte", DAO.RecordsetTypeEnum.dbOpenDynaset)
            tabelle.AddNew()
            DbKonToTbl(tabelle, 1, "nr")
            DbKonToTbl(tabelle, 12, "wert")
            tabelle.Update()
            Assert.Equal(12, CInt(Sql("SELECT wert FROM test_byte WHERE nr = 1")))
        Finally
            Sql("DROP TABLE test_byte")
        End Try
    End Sub

End Class
