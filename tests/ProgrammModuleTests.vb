Imports System.Reflection

''' <summary>
''' The program's own modules (Utilities, HWS) and the managed replacements of the Windows API
''' calls. The modules are Friend, so they are reached through reflection.
''' </summary>
Public Class ProgrammModuleTests

    Private Shared ReadOnly Programm As Assembly = Assembly.Load("DRANOVAN")
    Private Const Verbindung As String = "ODBC;DATABASE=dranovan;UID=root;PWD=root;SERVER=localhost"

    Private Shared Function Aufruf(ByVal modul As String, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Dim t As Type = Programm.GetType("DRANOVAN." & modul, True)
        Try
            Return t.GetMethod(name, BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic).Invoke(Nothing, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    Private Shared Function Feld(ByVal modul As String, ByVal name As String) As FieldInfo
        Return Programm.GetType("DRANOVAN." & modul, True).GetField(name, BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic)
    End Function

    <Fact>
    Public Sub WorkstationInfoUndFreierPlatzOhneWindows()
        Dim os As Object = Aufruf("Utilities", "GetOSVersion")
        If Environment.OSVersion.Platform = PlatformID.Unix Then Assert.Equal("---unbekannt---", CStr(os))
        Dim name As String = CStr(Aufruf("Utilities", "GetWorkstationInfo", "COMPUTERNAME"))
        Assert.False(String.IsNullOrEmpty(name))
        Dim frei As Integer = CInt(Aufruf("Utilities", "GetFreeDiskSpace", ""))
        Assert.True(frei > 0, "freier Platz: " & frei)
        Assert.True(CInt(Aufruf("Utilities", "GetFreeDiskSpace", IO.Path.GetTempPath())) > 0)
        Dim format As String = CStr(Aufruf("Utilities", "WinIniLesen", "intl", "sShortDate", "***"))
        Assert.Equal(Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern, format)
        Assert.Equal("dflt", CStr(Aufruf("Utilities", "WinIniLesen", "keine", "sektion", "dflt")))
    End Sub

    <Fact>
    Public Sub TurnierstammdatenKommenUeberDbTblToKon()
        Const Nr As Integer = 990008
        Using con As New System.Data.Odbc.OdbcConnection("DSN=DRANOVAN;UID=root;PWD=root")
            con.Open()
            Using cmd As New System.Data.Odbc.OdbcCommand("DELETE FROM turnier_stammdaten WHERE nr = ?", con)
                cmd.Parameters.AddWithValue("nr", Nr)
                cmd.ExecuteNonQuery()
            End Using
            Using cmd As New System.Data.Odbc.OdbcCommand("INSERT INTO turnier_stammdaten (nr, ort, veranstalter, anz_wrichter, nenngeld, nenngeldmax) VALUES (?, ?, ?, ?, ?, ?)", con)
                cmd.Parameters.AddWithValue("nr", Nr)
                cmd.Parameters.AddWithValue("ort", "Testort")
                cmd.Parameters.AddWithValue("veranstalter", Nothing).Value = DBNull.Value
                cmd.Parameters.AddWithValue("anz", 7)
                cmd.Parameters.AddWithValue("ng", 1)
                cmd.Parameters.AddWithValue("ngmax", 12.5)
                cmd.ExecuteNonQuery()
            End Using
            Try
                ' The program's own start-up values for an ODBC database
                Dim aktuellFeld As FieldInfo = Feld("Global_Renamed", "Aktuell")
                Dim aktuell As Object = aktuellFeld.GetValue(Nothing)
                aktuell.GetType().GetField("DbAnbindungArt").SetValue(aktuell, "ODBC")
                aktuell.GetType().GetField("DbODBCString").SetValue(aktuell, Verbindung)
                aktuellFeld.SetValue(Nothing, aktuell)
                Feld("Global_Renamed", "DRANOVANDbName").SetValue(Nothing, IO.Path.GetTempPath())
                Feld("Global_Renamed", "dbDRANOVAN").SetValue(Nothing, New DAO.DBEngine().OpenDatabase("DRANOVAN", DAO.DriverPromptEnum.dbDriverCompleteRequired, False, Verbindung))

                Dim tsd As Object = Activator.CreateInstance(Programm.GetType("DRANOVAN.cTurnierstammdaten", True))
                tsd.Nr = Nr
                tsd.Ort = "alt"
                tsd.Veranstalter = "alt"
                tsd.SeekNr()
                Assert.Equal(0, CInt(tsd.Proc_Status))
                Assert.Equal("Testort", CStr(tsd.Ort))
                Assert.Equal("", CStr(tsd.Veranstalter))
                Assert.Equal(7L, CLng(tsd.AnzWRMaxSD))
                Assert.True(CBool(tsd.Nenngeld))
                Assert.Equal(12.5, CDbl(tsd.NenngeldMax))
            Finally
                Using cmd As New System.Data.Odbc.OdbcCommand("DELETE FROM turnier_stammdaten WHERE nr = ?", con)
                    cmd.Parameters.AddWithValue("nr", Nr)
                    cmd.ExecuteNonQuery()
                End Using
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub HwsSleepWartetOhneKernel32()
        Dim uhr As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        Aufruf("HWS", "Sleep", 50)
        Assert.True(uhr.ElapsedMilliseconds >= 40)
    End Sub

End Class
