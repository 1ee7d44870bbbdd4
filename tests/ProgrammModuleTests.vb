''' <summary>
''' Issue 13: the managed replacements of the Windows API calls in the program's Utilities module
''' (GetVersionExA, GetDiskFreeSpaceEx, GetProfileString) answer without Windows.
''' </summary>
Public Class ProgrammModuleTests

    <Fact>
    Public Sub WorkstationInfoUndFreierPlatzOhneWindows()
        If Environment.OSVersion.Platform = PlatformID.Unix Then Assert.Equal("---unbekannt---", CStr(GetOSVersion()))
        Assert.False(String.IsNullOrEmpty(GetWorkstationInfo("COMPUTERNAME")))
        Assert.True(GetFreeDiskSpace(IO.Path.GetTempPath()) > 0)
        Assert.Equal(Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern, WinIniLesen("intl", "sShortDate", "***"))
        Assert.Equal("dflt", WinIniLesen("keine", "sektion", "dflt"))
    End Sub

End Class
