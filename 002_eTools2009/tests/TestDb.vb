Imports System.Diagnostics

''' <summary>
''' A desktop database file made from the program's schema.sql in a temp folder, plus the rows a
''' test inserts, registered as the program's current database.
''' </summary>
Friend Module TestDb
    Friend Function MakeDatabase(ByVal ParamArray rows() As String) As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "etools-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim file As String = Path.Combine(dir, "company.mdb")
        Dim schema As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database", "schema.sql")
        Dim sql As String = IO.File.ReadAllText(schema) & vbLf & String.Join(vbLf, rows) & vbLf
        Dim p As Process = Process.Start(New ProcessStartInfo("sqlite3", """" & file & """") With {
            .UseShellExecute = False, .RedirectStandardInput = True})
        p.StandardInput.Write(sql)
        p.StandardInput.Close()
        p.WaitForExit()
        Assert.Equal(0, p.ExitCode)
        gp_WritetoReg("Software\BRINOMEX\ET100", "Database", file)
        gp_WritetoReg("Software\BRINOMEX\ET100", "DataProvider", "JET")
        Return file
    End Function

    ' A database made as MakeDatabase does, opened as Sub main opens it before the licence check.
    Friend Function OpenCurrent(ByVal ParamArray rows() As String) As String
        Dim file As String = MakeDatabase(rows)
        OpenStored()
        Assert.True(gb_fileOK)
        Return file
    End Function

    ' Opens the stored database as a new start of Sub main does, and disposes the splash as main
    ' does before the navigator.
    Friend Sub OpenStored()
        StartStored()
        objSplash.Dispose()
    End Sub

    ' Opens the stored database as a new start of Sub main does: gp_GetDBInfo shows a new start-up
    ' splash.
    Friend Sub StartStored()
        cnGlobal.Close()
        gs_BQKey = "ET100"
        gi_askforDatafile = 0
        objSplash = New frmsplash
        gs_checksplash = True
        gp_GetDBInfo("REG")
    End Sub
End Module
