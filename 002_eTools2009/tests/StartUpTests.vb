''' <summary>
''' Sub main's start-up path up to the licence check, against a database made from schema.sql.
''' </summary>
Public Class StartUpTests
    <Fact>
    Public Sub StartUpOpensTheDatabaseAndTheLicenceRefuses()
        Dim file As String = MakeDatabase("INSERT INTO Company (CoName) VALUES ('Test Co');")
        StartStored()
        Assert.True(objSplash.Visible)
        Assert.True(gb_fileOK)
        Assert.Equal(file, gs_DBDir)
        Assert.False(isSecurityOn())
        gp_GetCompanyInfo()
        Assert.Equal("Test Co", gs_CoName)

        Dim code As Integer = gf_CheckTimeLock(gs_CoName, "ET09E", "eTools", "2009V100")
        Assert.True(code > 0 AndAlso code <> gi_TimeLockExpired AndAlso code <> 1000)
        Assert.NotEqual(0, gf_LicKeyCheck60())
        objSplash.Dispose()
    End Sub
End Class
