Public Class SmokeTests
    <Fact>
    Public Sub ProgramAssemblyLoads()
        Assert.Equal("DRANOVAN", GetType(DRANOVAN.frmDRANOVAN).Namespace)
    End Sub
End Class
