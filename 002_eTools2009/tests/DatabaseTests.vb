Imports System.Diagnostics
Imports System.Linq
Imports System.Threading.Tasks

''' <summary>
''' File › Select … Standard Database, File › Select … Enterprise Database (frmSSDB) and
''' the OleDb stand-in's two back ends, through the program's own code behind the licence check.
''' </summary>
Public Class DatabaseTests
    ''' <summary>
    ''' Registry key holding the program's database settings; the tests read Database, DataProvider,
    ''' DataSource, InitialCatalog, SQLsaID, SQLsaPwd and UseWinAuth under it to see what was stored
    ''' or left alone.
    ''' </summary>
    Private Const REG_DB As String = "Software\BRINOMEX\ET100"
    ''' <summary>
    ''' Exact text of the refusal that comes after a chosen database has passed its own checks;
    ''' tests expect it as the only or the last message.
    ''' </summary>
    Private Const LICENCE As String = "The License Key / Company Name could not be validated!"

    <Fact>
    Public Sub StandardDatabaseIsCheckedRefusedByTheLicenceAndTheCurrentOneStays()
        ' The chosen file names its company 'New Co', so if the switch had gone through, the
        ' Company query and gs_CoName below would read 'New Co' instead of 'Old Co'.
        Dim chosen As String = MakeDatabase("INSERT INTO Company (CoName) VALUES ('New Co');")
        ' The current file carries a custom caption, so the label cache asserted below shows which
        ' database the labels were last read from.
        Dim current As String = OpenCurrent("INSERT INTO Company (CoName) VALUES ('Old Co');",
                                            "INSERT INTO CustomLabel VALUES ('Employee', 'CAPTION', 'Staff');")
        Dim loginAsked As Boolean
        Using d As New Dialogs()
            ' Answers every modal the selection shows: the password form is recorded and closed,
            ' and any other form is treated as the file chooser and given the chosen path.
            d.OnModal = Sub(m As Form)
                            If TypeOf m Is frmPassword Then
                                loginAsked = True : m.Close()
                            Else
                                WizardTests.ChooseFile(m, chosen)
                            End If
                        End Sub
            gp_SelectDatabase("Access")
            ' Exactly one message, the licence refusal, so no version or other error was shown
            ' along the way.
            Assert.Equal({LICENCE}, d.Messages)
        End Using
        Assert.True(loginAsked)
        Assert.Equal(current, gf_GetfromReg(REG_DB, "Database"))
        ' Both the stored path and the first status-strip item must still name the current file.
        Assert.Equal(current, frmNavigator.DefInstance.StatusStrip1.Items(0).Text)
        Assert.Equal("Staff", gs_Employee_CusLabels(0))
        Assert.Equal("Old Co", gf_ExecuteQueryScalar("SELECT CoName FROM Company"))
        Assert.Equal("Old Co", gs_CoName)
    End Sub

    ' Whether another file is asked for first depends on whether cnGlobal is still open (its
    ' open count); either way the file is refused and the current one stays.
    <Fact>
    Public Sub StandardDatabaseOfAnotherVersionIsRefusedAndTheCurrentOneStays()
        ' Setting the version to '9.00' makes the version check refuse the file with a message
        ' quoting that number.
        Dim chosen As String = MakeDatabase("UPDATE Miscellaneous SET VersionNum = '9.00';")
        Dim current As String = OpenCurrent()
        Dim asked As Integer
        Using d As New Dialogs()
            d.OnModal = Sub(m As Form)
                            If TypeOf m Is frmPassword Then m.Close() : Exit Sub
                            asked += 1
                            ' The first chooser gets the chosen file and any later one is
                            ' cancelled, so the test ends whether or not a second chooser appears.
                            If asked = 1 Then WizardTests.ChooseFile(m, chosen) Else m.DialogResult = DialogResult.Cancel
                        End Sub
            gp_SelectDatabase("Access")
            ' Single() requires exactly one message: the version refusal, with no licence message
            ' after it.
            Assert.StartsWith("Database indicates version number: 9.00", d.Messages.Single())
        End Using
        Assert.Equal(current, gf_GetfromReg(REG_DB, "Database"))
        Assert.Equal(-1, gf_checkversion2(current))
    End Sub

    ' With a catalog open, a refused desktop file puts the catalog back, open and stored.
    <Fact>
    Public Sub StandardDatabaseRefusedWhileACatalogIsOpenKeepsTheCatalog()
        ' The catalog and the desktop file hold different company names, so the query after the
        ' refusal shows which one is open.
        MakeCatalog("etools_a_cur", "INSERT INTO Company (CoName) VALUES ('SQL Co');")
        Dim chosen As String = MakeDatabase("INSERT INTO Company (CoName) VALUES ('New Co');")
        StoreCatalog("etools_a_cur", "SQL")
        Using d As New Dialogs()
            ' Every modal is handed to ChooseFile, whatever form it is.
            d.OnModal = Sub(m As Form) WizardTests.ChooseFile(m, chosen)
            gp_SelectDatabase("Access")
            Assert.Equal({LICENCE}, d.Messages)
        End Using
        ' DataProvider is still 'SQL', so the catalog settings were written back after the
        ' refusal.
        Assert.Equal("SQL", gf_GetfromReg(REG_DB, "DataProvider"))
        Assert.Equal("SQL Co", gf_ExecuteQueryScalar("SELECT CoName FROM Company"))
        Assert.Equal("SQL Co", gs_CoName)
        cnGlobal.Close()
        ' Dropping the catalog at the end lets the next run start clean; MakeCatalog also drops it
        ' before recreating it.
        MariaDb("DROP DATABASE etools_a_cur;")
    End Sub

    ' An error that is not a wrong password is reported once and ends CheckPassword's loop.
    <Fact>
    Public Sub PasswordCheckEndsOnAnErrorThatIsNotAPassword()
        ' A fresh name in the temp folder that does not exist yet, so opening it fails with an
        ' error other than a wrong password.
        Dim missing As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mdb")
        Using d As New Dialogs()
            ' CheckPassword runs on a worker task while this thread pumps messages, so any message
            ' box it raises can be answered without blocking the test.
            Dim check As Task = Task.Run(Sub() CheckPassword(missing, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & missing))
            ' Waits up to about five seconds, 100 rounds of 50 ms.
            For i As Integer = 1 To 100
                Application.DoEvents() : Threading.Thread.Sleep(50)
                If check.IsCompleted Then Exit For
            Next
            ' If CheckPassword is still looping, the missing file is created from a fresh database
            ' so that it can finish; the assertion below still fails in that case.
            If Not check.IsCompleted Then IO.File.Copy(MakeDatabase(), missing)
            Assert.True(check.IsCompleted)
            ' One message only: the error is reported once, not once per retry.
            Assert.Equal(1, d.Messages.Count)
        End Using
    End Sub

    ' Stores the catalog as the server settings with the given provider in use, and opens the
    ' stored database as Sub main does.
    Private Shared Sub StoreCatalog(ByVal catalog As String, ByVal provider As String)
        gp_WritetoReg(REG_DB, "DataProvider", provider)
        ' Data source "(local)" and UseWinAuth "1" are the server settings read back when the
        ' stored database is opened.
        gp_WritetoReg(REG_DB, "DataSource", "(local)")
        gp_WritetoReg(REG_DB, "InitialCatalog", catalog)
        gp_WritetoReg(REG_DB, "UseWinAuth", "1")
        OpenStored()
    End Sub

    ' After the refusal the current database, desktop file or catalog, is open and stored again.
    <Fact>
    Public Sub EnterpriseDatabaseIsListedCheckedThenRefusedByTheLicenceAndTheCurrentOneStays()
        ' Three catalogs: one to pick, one without BQSTable that must not be listed, and one
        ' stored as the current database.
        MakeCatalog("etools_a_ok", "INSERT INTO Company (CoName) VALUES ('SQL Co');")
        MakeCatalog("etools_a_nobqs", "DROP TABLE BQSTable;")
        MakeCatalog("etools_a_old", "INSERT INTO Company (CoName) VALUES ('Old Co');")
        Dim keys As String() = {"Database", "DataProvider", "DataSource", "InitialCatalog", "SQLsaID", "SQLsaPwd"}
        ' The same case runs twice, with the stored provider set to JET and then to SQL, each
        ' round first opening a desktop file.
        For Each provider As String In {"JET", "SQL"}
            OpenCurrent("INSERT INTO Company (CoName) VALUES ('Old Co');")
            gp_WritetoReg(REG_DB, "SQLsaID", "kept")
            gp_WritetoReg(REG_DB, "SQLsaPwd", "kept")
            StoreCatalog("etools_a_old", provider)
            ' Snapshot of the six settings before the dialog; SQLsaID and SQLsaPwd are 'kept', so
            ' the dialog's 'root' user must not overwrite them when the choice is refused.
            Dim stored As String() = keys.Select(Function(k) gf_GetfromReg(REG_DB, k)).ToArray()
            Dim listed As String() = Nothing
            Using d As New Dialogs()
                d.OnModal = Sub(m As Form)
                                Dim f As frmSSDB = CType(m, frmSSDB)
                                f.chkUseWinAuth.Checked = True
                                f.cmbServerName.Text = "localhost"
                                f.txtUserID.Text = "root"
                                ' The list is read while dropped down and closed again before the
                                ' catalog name is typed.
                                f.cmbDatabaseName.DroppedDown = True
                                listed = f.cmbDatabaseName.Items.Cast(Of String).ToArray()
                                f.cmbDatabaseName.DroppedDown = False
                                f.cmbDatabaseName.Text = "etools_a_ok"
                                f.cmdOK.PerformClick()
                            End Sub
                gp_SelectDatabase("SQL")
                ' Only the last message is pinned: the licence refusal must come after whatever
                ' the dialog showed earlier.
                Assert.Equal(LICENCE, d.Messages.Last())
            End Using
            Assert.Contains("etools_a_ok", listed)
            ' A catalog lacking BQSTable is left out of the list.
            Assert.DoesNotContain("etools_a_nobqs", listed)
            Assert.Equal(stored, keys.Select(Function(k) gf_GetfromReg(REG_DB, k)).ToArray())
            ' 'Old Co' is in both the desktop file and the old catalog, so this holds in both
            ' rounds.
            Assert.Equal("Old Co", gf_ExecuteQueryScalar("SELECT CoName FROM Company"))
            Assert.Equal("Old Co", gs_CoName)
        Next
        cnGlobal.Close()
        MariaDb("DROP DATABASE etools_a_ok; DROP DATABASE etools_a_nobqs; DROP DATABASE etools_a_old;")
    End Sub

    ' Windows authentication needs no user ID, and a stale stored catalog name does not keep
    ' the server's catalogs from being listed.
    <Fact>
    Public Sub EnterpriseCatalogsAreListedWithWindowsAuthenticationAndAStaleCatalogName()
        MakeCatalog("etools_a_win")
        OpenCurrent()
        gp_WritetoReg(REG_DB, "UseWinAuth", "1")
        gp_WritetoReg(REG_DB, "DataSource", "localhost")
        ' An empty user ID and a catalog name that does not exist on the server: listing must
        ' still work.
        gp_WritetoReg(REG_DB, "SQLsaID", "")
        gp_WritetoReg(REG_DB, "InitialCatalog", "etools_a_gone")
        Dim listed() As String = Nothing
        ' The form is created here and shown directly, so the hook works on f from the closure and
        ' ignores m.
        Using d As New Dialogs(), f As New frmSSDB()
            d.OnModal = Sub(m As Form)
                            f.cmbDatabaseName.DroppedDown = True
                            listed = f.cmbDatabaseName.Items.Cast(Of String)().ToArray()
                            f.cmbDatabaseName.DroppedDown = False
                            f.cmdCancel.PerformClick()
                        End Sub
            f.ShowDialog()
            ' No message at all, so neither the empty user ID nor the stale catalog raised an
            ' error.
            Assert.Empty(d.Messages)
        End Using
        Assert.Contains("etools_a_win", listed)
        MariaDb("DROP DATABASE etools_a_win;")
    End Sub

    ' A catalog of another version is refused and the dialog stays; Cancel then stores nothing.
    ' Stored, it is refused at start-up.
    <Fact>
    Public Sub EnterpriseDatabaseOfAnotherVersionIsRefusedAndCancelKeepsTheSettings()
        MakeCatalog("etools_a_v9", "UPDATE Miscellaneous SET VersionNum = '9.00';")
        ' With Miscellaneous emptied the catalog has no version at all.
        MakeCatalog("etools_a_nover", "DELETE FROM Miscellaneous;")
        OpenCurrent()
        gp_WritetoReg(REG_DB, "SQLsaPwd", "kept")
        gp_WritetoReg(REG_DB, "InitialCatalog", "kept")
        Dim stayed As Boolean
        Using d As New Dialogs()
            d.OnModal = Sub(m As Form)
                            Dim f As frmSSDB = CType(m, frmSSDB)
                            ' If the form already shows 'etools_a_v9', the hook leaves it alone,
                            ' so the fields are filled and the clicks queued once.
                            If f.cmbDatabaseName.Text = "etools_a_v9" Then Exit Sub
                            f.chkUseWinAuth.Checked = True
                            f.cmbServerName.Text = "localhost"
                            f.txtUserID.Text = "root"
                            f.cmbDatabaseName.Text = "etools_a_v9"
                            ' After this tick, so that the message boxes it shows get answered.
                            f.BeginInvoke(Sub()
                                              f.cmdOK.PerformClick()
                                              ' Still visible after OK means the refusal kept the
                                              ' dialog open instead of closing it.
                                              stayed = f.Visible
                                              f.cmbDatabaseName.Text = "etools_a_nover"
                                              f.cmdOK.PerformClick()
                                              ' Cancel closes the dialog after two refusals;
                                              ' nothing is stored, as the assertions below check.
                                              f.cmdCancel.PerformClick()
                                          End Sub)
                        End Sub
            gp_SelectDatabase("SQL")
            ' The 9.00 refusal is second to last and the versionless refusal last, matching the
            ' click order.
            Assert.StartsWith("Database indicates version number: 9.00", d.Messages(d.Messages.Count - 2))
            ' A catalog without a version is refused with the same message.
            Assert.StartsWith("Database indicates version number: " & vbCrLf, d.Messages.Last())
        End Using
        Assert.True(stayed)
        Assert.Equal("kept", gf_GetfromReg(REG_DB, "SQLsaPwd"))
        Assert.Equal("kept", gf_GetfromReg(REG_DB, "InitialCatalog"))
        ' DataProvider remains 'JET' from the desktop file OpenCurrent opened.
        Assert.Equal("JET", gf_GetfromReg(REG_DB, "DataProvider"))
        StoreCatalog("etools_a_v9", "SQL")
        ' Storing the 9.00 catalog and opening it as at start-up leaves gb_fileOK False.
        Assert.False(gb_fileOK)
        cnGlobal.Close()
        MariaDb("DROP DATABASE etools_a_v9; DROP DATABASE etools_a_nover;")
    End Sub

    ' The start-up reads and Refresh's count of unsent time entries in a date range, on
    ' both back ends (the catalog holds one entry more).
    <Fact>
    Public Sub RefreshCountsTheEntriesOfADateRangeOnBothBackEnds()
        ' Unsent entries on 1 and 31 March, an entry on 15 March that has a TransactionID, and one
        ' on 1 April; only the first two fall in the range and count, so both ends are inclusive.
        Dim rows() As String = {"INSERT INTO TimeEntry (TEID, EmployeeID, TEDate) VALUES ('1', 'E1', '2009-03-01 00:00:00');",
                                "INSERT INTO TimeEntry (TEID, EmployeeID, TEDate) VALUES ('2', 'E1', '2009-03-31 00:00:00');",
                                "INSERT INTO TimeEntry (TEID, EmployeeID, TEDate, TransactionID) VALUES ('3', 'E1', '2009-03-15 00:00:00', 'sent');",
                                "INSERT INTO TimeEntry (TEID, EmployeeID, TEDate) VALUES ('4', 'E1', '2009-04-01 00:00:00');"}
        ' The catalog gets a fifth unsent entry on 10 March with no EmployeeID, which it counts: 3
        ' there against 2 in the desktop file.
        MakeCatalog("etools_a_te", rows.Concat({"INSERT INTO TimeEntry (TEID, TEDate) VALUES ('5', '2009-03-10 00:00:00');"}).ToArray())
        For Each provider As String In {"JET", "SQL"}
            ' Each round starts from a desktop file with the four rows; the SQL round then
            ' switches to the catalog.
            OpenCurrent(rows)
            If provider = "SQL" Then
                StoreCatalog("etools_a_te", "SQL")
                Assert.True(gb_fileOK)
            End If
            Using d As New Dialogs(), f As frmMaintime = frmMaintime.DefInstance
                f.Show()
                f.optFromDate.Checked = True
                f.cmbDate1.Value = #3/1/2009#
                f.cmbDate2.Value = #3/31/2009#
                f.cmdRefresh.PerformClick()
                ' Worked counts: 2 for the desktop file (1 and 31 March), 3 for the catalog
                ' (adding 10 March).
                Assert.Equal(" Selected Records = " & If(provider = "SQL", 3, 2), f.Label10.Text)
                Assert.Empty(d.Messages)
            End Using
        Next
        cnGlobal.Close()
        MariaDb("DROP DATABASE etools_a_te;")
    End Sub
End Class

Friend Module Catalogs
    Friend Sub MariaDb(ByVal sql As String)
        ' Runs the mariadb client as root without a shell and feeds it the SQL on standard input.
        Dim p As Process = Process.Start(New ProcessStartInfo("mariadb", "-uroot") With {
            .UseShellExecute = False, .RedirectStandardInput = True})
        p.StandardInput.Write(sql)
        ' Closing standard input ends the client's input, so it runs the statements and exits
        ' instead of waiting for more.
        p.StandardInput.Close()
        p.WaitForExit()
        ' A non-zero exit code fails the calling test.
        Assert.Equal(0, p.ExitCode)
    End Sub

    ' A MariaDB catalog made from schema.sql plus the given rows.
    Friend Sub MakeCatalog(ByVal name As String, ByVal ParamArray rows() As String)
        ' schema.sql is read from the Database folder beside the test assembly.
        Dim schema As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database", "schema.sql")
        ' Drop, create and USE come first so each call starts from an empty catalog; schema and
        ' rows follow, joined by line feeds, and the name is pasted in unquoted as a plain
        ' identifier.
        MariaDb("DROP DATABASE IF EXISTS " & name & "; CREATE DATABASE " & name & "; USE " & name & ";" & vbLf &
                IO.File.ReadAllText(schema) & vbLf & String.Join(vbLf, rows) & vbLf)
    End Sub
End Module
