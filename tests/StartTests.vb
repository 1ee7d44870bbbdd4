''' <summary>Issue 14: the program's start-up (frmDRANOVAN_Load) against MariaDB.</summary>
Public Class StartTests
    <Fact>
    Public Sub StartSchreibtLogUndZugriff()
        Dim vorher As Long = CLng(Sql("SELECT COUNT(*) FROM turnier_log WHERE art = 'PS'"))
        Dim fenster = Programm.Starten()
        Assert.NotNull(fenster)
        Assert.True(CLng(Sql("SELECT COUNT(*) FROM turnier_log WHERE art = 'PS'")) >= Math.Max(vorher, 1))
        Assert.True(CLng(Sql("SELECT COUNT(*) FROM zugriff WHERE workstation = ? AND last_access > NOW() - INTERVAL 1 HOUR", GetWorkstationInfo("COMPUTERNAME"))) > 0)
        Assert.Empty(Meldungen.Texte)
    End Sub
End Class
