Imports System.Collections.Generic
Imports System.Linq
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading.Tasks
Imports Microsoft.Win32

''' <summary>
''' The set-up wizard (FrmStartUp) on its first run, step by step through its own buttons.
''' </summary>
Public Class WizardTests
    ' Sub main's state before the wizard: no stored settings, no database opened yet.
    Private Shared Sub FirstRun(ByVal file As String)
        ' Passing False makes a missing key no error, so a first run on a clean machine works. The
        ' first key is where Visual Basic's SaveSetting keeps this program's settings.
        Registry.CurrentUser.DeleteSubKeyTree("Software\VB and VBA Program Settings\ET100", False)
        ' This removes the Database value that MakeDatabase has just written, so MakeDatabase must
        ' run before FirstRun. The wizard then has to be given the file through its browse step,
        ' and the test can check that the path is stored again.
        Registry.CurrentUser.DeleteSubKeyTree("Software\BRINOMEX\ET100", False)
        cnGlobal.Close()
        gs_BQKey = "ET100" : gs_DataProvider = "JET" : gs_ConnectString = ""
        ' The program folder becomes a new folder beside the database file, for example
        ' …\etools-<guid>\company.mdb.app, so each test gets its own folder through the GUID name.
        AppPath = Directory.CreateDirectory(file & ".app").FullName
    End Sub

    ' Every step with a desktop database file, SMTP on the port typed on the Send Data page and no
    ' authentication, the file mailed to two addresses and a POP3 account; Finish.
    Private Shared Sub RunWizard(ByVal file As String, ByVal smtpPort As Integer, ByVal d As Dialogs)
        Using f As New FrmStartUp()
            ' The OnModal handler is replaced before each click that brings up a dialog. Here it
            ' is for the file dialog that cmdbrowse opens, in which ChooseFile types the database
            ' path and accepts it.
            d.OnModal = Sub(m As Form) ChooseFile(m, file)
            f.Show()
            ' These two Next clicks leave the database-type choice at its default, a desktop file.
            ' The SQL test picks optOpenSQL on the page that the first click shows.
            f.btnNext.PerformClick()
            f.btnNext.PerformClick()
            f.cmdbrowse.PerformClick()
            Assert.Equal(file, f.txtBQFile.Text)
            f.btnNext.PerformClick()
            ' Next opens the chosen file, and the company name comes from the Company row that the
            ' test inserted.
            Assert.Equal("Wizard Co", f.txtCoName.Text)
            f.btnNext.PerformClick()
            f.optUseSMTP.PerformClick()
            f.txtSendFrom.Text = "office@example.test"
            f.txtSMTPServer.Text = "127.0.0.1"
            f.txtSPort.Text = smtpPort.ToString()
            f.btnNext.PerformClick()
            ' The port typed on the Send Data page must reach the SMTP page's own port box.
            Assert.Equal(smtpPort.ToString(), f.txtSMTPPort.Text)
            f.btnNext.PerformClick()
            f.optmailyes.Checked = True
            ' Two addresses are split by a semicolon. The session log is checked for the second
            ' address's RCPT TO, so both must be sent to.
            f.txtDBEmailTo.Text = "ann@example.test;bob@example.test"
            f.btnNext.PerformClick()
            f.txtPOPServer.Text = "pop.example.test" : f.txtUserName.Text = "ann" : f.TxtEmailFrom.Text = "in@example.test"
            f.btnNext.PerformClick()
            f.txtNotifyMinutes.Text = "30"
            f.btnNext.PerformClick()
            ' The auto-update dialog is closed with Cancel.
            d.OnModal = Sub(m As Form) m.DialogResult = DialogResult.Cancel
            f.cmdAutoUpdate.PerformClick()
            f.btnNext.PerformClick()
            ' The user-management dialog moves the first employee to the users list and saves.
            ' Save writes the WebUsers row counted at the end of the first test and closes the
            ' dialog.
            d.OnModal = Sub(m As Form)
                            Dim um As BQUserManagment100.frmUserManagment = CType(m, BQUserManagment100.frmUserManagment)
                            um.lstEmployees.SelectedIndex = 0
                            um.cmdAdd.PerformClick()
                            um.cmdSave.PerformClick()
                        End Sub
            f.btnFinish.PerformClick()
        End Using
        ' The database is mailed on a thread of its own, which reports how it went.
        For i As Integer = 1 To 200
            If d.Messages.Any(Function(m) m.Contains("Database") OrElse m.Contains("Email settings")) Then Exit For
            Application.DoEvents() : Threading.Thread.Sleep(50)
        Next
    End Sub

    <Fact>
    Public Sub WizardStoresTheSettingsMailsTheDatabaseAndAssignsUsers()
        Dim file As String = MakeDatabase("INSERT INTO Company (CoName) VALUES ('Wizard Co');",
                                          "INSERT INTO Employee (EmployeeID, EmpFName) VALUES ('E1', 'Ann');")
        ' A password file is written beside the database. The path loses its "mdb" extension and
        ' gets "PWD", so …\company.mdb gives …\company.PWD. The connect string must then carry
        ' Password=secret.
        IO.File.WriteAllText(file.Substring(0, file.Length - 3) & "PWD", DoEncrypt("secret"))
        FirstRun(file)
        ' Port 0 lets the system pick a free port. It is read back from LocalEndpoint and typed
        ' into the wizard.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        ' The SMTP session is accepted on a pool thread while this thread drives the wizard.
        Dim session As Task(Of String) = SmtpSession(listener)
        Using d As New Dialogs(DialogResult.Yes)
            RunWizard(file, port, d)
            Assert.Contains("Your Database has been successfully sent!", d.Messages)
        End Using
        ' Stopping the listener makes an AcceptTcpClient that is still waiting throw. If the
        ' wizard never connected, session.Result then throws instead of blocking.
        listener.Stop()
        Assert.Contains("RCPT TO:<bob@example.test>", session.Result)
        ' The attachment's file name shows up in the logged message body.
        Assert.Contains("company.mdb", session.Result)
        Assert.Contains("Password=secret", gs_ConnectString)
        Assert.Equal("1", gf_GetRegSetting("ET100", "GENERAL", "Load_Wizard"))
        Assert.Equal(Application.StartupPath, gf_GetRegSetting("ET100", "GENERAL", "UPDATE_FOLDER"))
        Assert.Equal("30", gf_GetRegSetting("ET100", "FrmStartUp", "DOWNLOAD_DAILY_MIN"))
        Assert.Equal("pop.example.test", gf_GetRegSetting("ET100", "frmEmailSettings", "POPServer"))
        Assert.Equal(port.ToString(), gf_GetRegSetting("ET100", "frmEmailSettings", "txtSMTPPort"))
        ' Reopening through the registry, as a new start does, shows that the wizard stored the
        ' path that FirstRun had deleted.
        OpenStored()
        Assert.Equal(file, gs_DBDir)
        ' The count is one WebUsers row for this product: the one employee added in the
        ' user-management step.
        Assert.Equal("1", gf_ExecuteQueryScalar("SELECT COUNT(EmployeeID) FROM WebUsers WHERE Left(Misc1,4)='ET09'"))
    End Sub

    <Fact>
    Public Sub WizardReportsADatabaseThatCouldNotBeMailed()
        Dim file As String = MakeDatabase("INSERT INTO Company (CoName) VALUES ('Wizard Co');")
        FirstRun(file)
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        ' The listener is stopped at once, so nothing listens on that port. The wizard's SMTP
        ' connection fails, and the wizard must report the Email settings message.
        listener.Stop()
        Using d As New Dialogs(DialogResult.No)
            RunWizard(file, port, d)
            Assert.Contains("Please check the Email settings again!", d.Messages)
        End Using
    End Sub

    ' The wizard's SQL step: the catalogs of the server that hold BQSTable; the chosen one is opened.
    ' Then the mail sending mode left as shown (MAPI) is the one stored.
    <Fact>
    Public Sub WizardSqlStepListsTheCatalogsWithBQSTableAndOpensTheChosenOne()
        MakeCatalog("etools_a_wz", "INSERT INTO Company (CoName) VALUES ('SQL Co');")
        ' This second catalog lacks BQSTable, so the server list must leave it out.
        MakeCatalog("etools_a_wznobqs", "DROP TABLE BQSTable;")
        ' An empty desktop database is still made, because FirstRun builds the program folder
        ' beside a file path.
        FirstRun(MakeDatabase())
        Dim listed As String()
        Using d As New Dialogs(), f As New FrmStartUp()
            f.Show()
            f.btnNext.PerformClick()
            f.optOpenSQL.Checked = True
            f.btnNext.PerformClick()
            f.chkUseWinAuth.Checked = True
            f.cmbServerName.Text = "localhost"
            f.txtUserID.Text = "root"
            ' The catalog names are read while the list is dropped down, and the list is closed
            ' again before the choice is typed.
            f.cmbDatabaseName.DroppedDown = True
            listed = f.cmbDatabaseName.Items.Cast(Of String).ToArray()
            f.cmbDatabaseName.DroppedDown = False
            f.cmbDatabaseName.Text = "etools_a_wz"
            ' Next connects to the typed catalog, and the company name comes from its Company row.
            f.btnNext.PerformClick()
            Assert.Equal("SQL Co", f.txtCoName.Text)
            f.btnNext.PerformClick()
            f.btnNext.PerformClick()
            ' Two more Next clicks with the mail page left untouched store MAPI and skip the SMTP
            ' page.
            Assert.Equal("MAPI", gf_GetRegSetting("ET100", "frmEmailSettings", "EmailUsing"))
            Assert.True(f.optUseMAPI.Checked)
            Assert.NotEqual("SMTPSettings", f.WzTabcontrol.SelectedTab.Key)
            Assert.Empty(d.Messages)
        End Using
        Assert.Contains("etools_a_wz", listed)
        Assert.DoesNotContain("etools_a_wznobqs", listed)
        ' The global connection is closed first, so the catalog it holds open can be dropped.
        cnGlobal.Close()
        MariaDb("DROP DATABASE etools_a_wz; DROP DATABASE etools_a_wznobqs;")
    End Sub

    ' Mono's file dialog: the editable combo box takes the name, the Open button accepts it.
    Friend Shared Sub ChooseFile(ByVal dlg As Form, ByVal name As String)
        ' This walks the controls breadth-first. The list grows as each control's children are
        ' appended, and the index loop stops when it catches up with the end. For Each can't be
        ' used on a list that changes while it runs.
        Dim all As New List(Of Control) From {dlg}
        For i As Integer = 0 To Integer.MaxValue
            If i >= all.Count Then Exit For
            all.AddRange(all(i).Controls.Cast(Of Control)())
        Next
        ' Requiring the exact type ComboBox skips controls derived from it. Requiring an editable
        ' style picks the file-name box over a drop-down-only list. First throws if no such box
        ' exists.
        all.OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = name
        all.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
    End Sub

    ' Accepts one SMTP session and returns what the client sent.
    Private Shared Function SmtpSession(ByVal listener As TcpListener) As Task(Of String)
        Return Task.Run(Function()
                            ' AcceptTcpClient blocks this pool thread until the wizard connects.
                            Using c As TcpClient = listener.AcceptTcpClient(), r As New StreamReader(c.GetStream()), w As New StreamWriter(c.GetStream())
                                Dim log As New Text.StringBuilder, line As String = ""
                                ' SMTP replies end in CRLF, and AutoFlush sends each reply to the
                                ' client at once.
                                w.AutoFlush = True : w.NewLine = vbCrLf
                                w.WriteLine("220 test")
                                Do
                                    line = r.ReadLine() : log.AppendLine(line)
                                    ' Nothing means the client closed the stream. QUIT ends the
                                    ' session normally.
                                    If line Is Nothing OrElse line.StartsWith("QUIT") Then Exit Do
                                    If line.StartsWith("DATA") Then
                                        w.WriteLine("354 go")
                                        ' After 354, the message body is read and logged up to the
                                        ' line holding only a dot, so attachment names appear in
                                        ' the result.
                                        Do : line = r.ReadLine() : log.AppendLine(line) : Loop Until line = "." OrElse line Is Nothing
                                    End If
                                    ' Every other command, and the end of the body, gets 250. EHLO
                                    ' or HELO, MAIL FROM and each RCPT TO are all accepted, and no
                                    ' authentication is offered.
                                    w.WriteLine("250 ok")
                                Loop
                                w.WriteLine("221 bye")
                                Return log.ToString()
                            End Using
                        End Function)
    End Function
End Class
