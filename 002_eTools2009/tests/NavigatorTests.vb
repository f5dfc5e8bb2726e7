Imports System.Diagnostics
Imports System.Linq
Imports System.Reflection

''' <summary>
''' The navigator's File, Options and Help jobs, behind the licence check.
''' </summary>
Public Class NavigatorTests
    Private Const Company As String = "INSERT INTO Company (CoName) VALUES ('Test Co');"

    ' A user's log-in row as the program stores it: the encrypted password, then the flags
    ' (for SUPERVISOR the first is the security switch).
    Private Shared Function Security(ByVal id As String, ByVal pwd As String, ByVal flag As String) As String
        ' The password is stored encrypted with DoEncrypt. The fields go into the SQL without
        ' escaping, so they must contain no apostrophe.
        Return "INSERT INTO SecurityTable (ModuleID, EmployeeID, Settings) VALUES (0, '" & id & "', '" & DoEncrypt(pwd) & "|" & flag & "|1|');"
    End Function

    ' The state Sub main leaves after its licence check (refused: one paid seat, ET09E), then the
    ' navigator as Application.Run shows and activates it.
    Private Shared Function Open(ByVal ParamArray rows() As String) As frmNavigator
        ' Each call builds a fresh database from the given rows.
        OpenCurrent(rows)
        gs_Version = FileVersionInfo.GetVersionInfo(GetType(frmNavigator).Assembly.Location).FileVersion
        gs_SecurityOn = isSecurityOn()
        gp_GetCompanyInfo()
        gf_CheckLicensing(cnGlobal, gs_CoName, "ET09", "eTools", "2009V100")
        ' Shared module flags are reset, because an earlier test may have left them set. busy is
        ' reset too, so a leftover Act does not block this test's answers.
        gb_blnPassDialogShown = False
        gb_Success = False
        gs_UserID = ""
        busy = False
        Dim nav As frmNavigator = frmNavigator.DefInstance
        nav.Show()
        ' Xvfb has no window manager to activate the window.
        GetType(Form).GetMethod("OnActivated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(nav, {EventArgs.Empty})
        ' Runs actions posted with BeginInvoke and other pending messages before the caller
        ' asserts.
        Application.DoEvents()
        Return nav
    End Function

    Private Shared Sub Click(ByVal nav As frmNavigator, ByVal menu As String, ByVal item As String)
        ' The menu bar sits inside the top dock area. First throws if it is missing, which fails
        ' the test.
        Dim bar As MenuStrip = nav._frmNavigator_Toolbars_Dock_Area_Top.Controls.OfType(Of MenuStrip)().First()
        ' Matched on Text including the & mnemonic, so callers pass "&File".
        Dim top As ToolStripMenuItem = bar.Items.OfType(Of ToolStripMenuItem)().First(Function(i) i.Text = menu)
        ' PerformClick runs the handler synchronously. Any modal dialog it opens blocks here while
        ' the Dialogs timer answers it.
        top.DropDownItems.OfType(Of ToolStripMenuItem)().First(Function(i) i.Text = item).PerformClick()
        Application.DoEvents()
    End Sub

    ' Clicks an explorer-bar item where the mouse would: on its row (24 pixels high) under the
    ' header of its group, which the user has opened.
    Private Shared Sub ClickItem(ByVal nav As frmNavigator, ByVal key As String)
        Dim item As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = nav.UltraExplorerBar1.GetItemByKey(key)
        item.Group.Selected = True
        ' Counts rows from the top: one header row per group up to the item's own, then the items
        ' above it. For example, the second item of the first group gives 0 + 1 + 1 = 2, so y = 2
        ' * 24 + 12 = 60, the middle of the third row.
        Dim row As Integer = nav.UltraExplorerBar1.Groups.IndexOf(item.Group) + 1 + item.Group.Items.IndexOf(item)
        GetType(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(nav.UltraExplorerBar1,
            {New MouseEventArgs(MouseButtons.Left, 1, 10, row * 24 + 12, 0)})
        Application.DoEvents()
    End Sub

    ' What the user does on a modal form, run from its message loop and one at a time (the
    ' answerer looks at the form every 100 ms, also while a message box is up over it).
    Private Shared busy As Boolean
    Private Shared Sub Act(ByVal f As Form, ByVal what As Action)
        ' The answerer ticks every 100 ms. Without this flag, each tick would queue the same
        ' action again while the first is still pending or running.
        If busy Then Return
        busy = True
        ' BeginInvoke runs the action inside the modal form's own message loop rather than in the
        ' timer tick. Finally clears busy even if the action throws, so later dialogs still get
        ' answered.
        f.BeginInvoke(New Action(Sub()
                                     Try
                                         what()
                                     Finally
                                         busy = False
                                     End Try
                                 End Sub))
    End Sub

    Private Shared Sub LogIn(ByVal f As Form, ByVal logins As Queue(Of String))
        ' Each call consumes two entries, the user ID and then the password. A failed try leaves
        ' the rest of the queue for the prompt shown next.
        Act(f, Sub()
                   Dim p As frmPassword = DirectCast(f, frmPassword)
                   p.txtUserID.Text = logins.Dequeue()
                   p.txtPassword.Text = logins.Dequeue()
                   p.cmdOK.PerformClick()
               End Sub)
    End Sub

    Private Shared Function Query(ByVal sql As String) As String
        ' Runs the sqlite3 command-line tool on the current database file. Its default output
        ' separates columns with "|" and rows with newlines, and Trim removes the trailing
        ' newline.
        Dim p As Process = Process.Start(New ProcessStartInfo("sqlite3", """" & gs_DBDir & """ """ & sql & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
        Dim s As String = p.StandardOutput.ReadToEnd().Trim()
        p.WaitForExit()
        Return s
    End Function

    <Fact>
    Public Sub LogInTakesASeatAndExitGivesItBack()
        ' Four tries: empty (refused), JDOE (accepted at start-up), then SUPERVISOR with a wrong
        ' password and with the right one, at the File menu's Login.
        Dim logins As New Queue(Of String)({"", "", "JDOE", "pw1", "SUPERVISOR", "wrong", "SUPERVISOR", "boss"})
        ' The first message box gets OK. Each later one gets Yes, which also closes the second
        ' invalid-login box and confirms the exit.
        Using d As New Dialogs(DialogResult.OK, DialogResult.Yes)
            d.OnModal = Sub(f) LogIn(f, logins)
            Dim nav As frmNavigator = Open(Company, Security("SUPERVISOR", "boss", "1"), Security("JDOE", "pw1", "0"))
            ' An empty user ID is refused; the program goes on to the next try.
            Assert.Equal({"Invalid User ID or Password!"}, d.Messages)
            Assert.False(nav.IsDisposed)
            Assert.True(gb_Success)
            Assert.Equal("JDOE", gs_UserID)
            ' Logging in adds a seat row holding the employee and the product code ET09E.
            Assert.Equal("JDOE|ET09E", Query("SELECT EmployeeID, Misc1 FROM BQUsers;"))

            ' Another user on this computer takes its seat.
            Click(nav, "&File", "Login ...")
            Assert.Equal({"Invalid User ID or Password!", "Invalid User ID or Password!"}, d.Messages)
            Assert.Equal("SUPERVISOR", gs_UserID)
            ' One row only: the new user's seat replaced the earlier one.
            Assert.Equal("SUPERVISOR", Query("SELECT EmployeeID FROM BQUsers;"))

            ' Set just before Exit so the run does not depend on values that other runs left in
            ' the registry.
            gf_SaveRegSetting("ET100", "FrmStartUp", "DOWNLOAD_EXIT", "FALSE")
            gf_SaveRegSetting("ET100", "FrmStartUp", "DOWNLOAD_NEVER", "TRUE")
            ' Moved so the assertion after Exit can show the position was stored.
            nav.Left = 37
            Click(nav, "&File", "E&xit")
            Assert.Equal("Are you sure you want to exit eTools?", d.Messages(2))
            Assert.True(nav.IsDisposed)
            ' Exit empties the seat table and stores the navigator's Left.
            Assert.Equal("", Query("SELECT * FROM BQUsers;"))
            Assert.Equal("37", gf_GetRegSetting("ET100", "frmNavigator", "Left"))
        End Using
    End Sub

    <Fact>
    Public Sub LogInIsRefusedWhenEverySeatIsTaken()
        Using d As New Dialogs(DialogResult.OK)
            d.OnModal = Sub(f) LogIn(f, New Queue(Of String)({"JDOE", "pw1"}))
            ' The seat row of another user on another computer fills the single paid seat.
            Dim nav As frmNavigator = Open(Company, Security("SUPERVISOR", "boss", "1"), Security("JDOE", "pw1", "0"),
                "INSERT INTO BQUsers (UserID, EmployeeID, Misc1, Misc2) VALUES ('1', 'ASMITH', 'ET09E', 'OTHERPC');")
            Assert.StartsWith(" Number of purchased licenses = 1", d.Messages.Single())
            Assert.False(gb_Success)
            ' A refused log-in closes the navigator.
            Assert.True(nav.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub RegistrationIsRefusedWithoutALicence()
        Using d As New Dialogs(DialogResult.OK)
            d.OnModal = Sub(f) Act(f, Sub()
                                          ' The registration dialog is reached through its
                                          ' controls: its only TextBox and its OK button.
                                          f.Controls.OfType(Of TextBox)().Single().Text = "ABCD-1234"
                                          f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                      End Sub)
            Dim nav As frmNavigator = Open(Company)
            Click(nav, "&File", "Registration")
            Assert.Equal({"Licensing cannot be validated! To Register product needs to be licensed."}, d.Messages)
            nav.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub SupervisorAssignsAUser()
        ' Two openings: the wrong password gives the permission message, the right one opens user
        ' management.
        Dim passwords As New Queue(Of String)({"wrong", "boss"})
        Using d As New Dialogs(DialogResult.OK)
            d.OnModal = Sub(f) Act(f, Sub()
                                          If TypeOf f Is frmPrompt Then
                                              DirectCast(f, frmPrompt).TextBox1.Text = passwords.Dequeue()
                                              DirectCast(f, frmPrompt).cmdOK.PerformClick()
                                          Else
                                              Dim u As BQUserManagment100.frmUserManagment = DirectCast(f, BQUserManagment100.frmUserManagment)
                                              ' Clearing first leaves only JDOE selected when Add
                                              ' runs.
                                              u.lstEmployees.ClearSelected()
                                              u.lstEmployees.SelectedItem = "JDOE"
                                              u.cmdAdd.PerformClick()
                                              u.cmdSave.PerformClick()
                                          End If
                                      End Sub)
            Dim nav As frmNavigator = Open(Company, Security("SUPERVISOR", "boss", "0"),
                "INSERT INTO Employee (EmployeeID, Status) VALUES ('ASMITH', 'Active'), ('JDOE', 'Active');")
            Click(nav, "&File", "Licensing && User Management ...")
            Click(nav, "&File", "Licensing && User Management ...")
            Assert.Equal({"You do not have permission to view this screen!"}, d.Messages)
            ' The assigned user gets a web-user row with the product code ET09.
            Assert.Equal("JDOE|ET09", Query("SELECT EmployeeID, Misc1 FROM WebUsers;"))
            nav.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub EmailSettingsAreStoredAndReadBack()
        Dim readBack As String = Nothing
        Using d As New Dialogs(DialogResult.OK)
            d.OnModal = Sub(f) Act(f, Sub()
                                          Dim s As frmEmailSettings = DirectCast(f, frmEmailSettings)
                                          ' No message yet means the first opening: fill the form
                                          ' and apply it, which shows the success box. The second
                                          ' opening only reads the values back.
                                          If d.Messages.Count = 0 Then
                                              s.OptSMTP.Checked = True
                                              s.txtSMTPServer.Text = "localhost"
                                              s.txtSMTPPort.Text = "2525"
                                              s.TxtEmailFrom.Text = "me@test.example"
                                              s.chkUseSMTPAuth.Checked = True
                                              s.txtUserName.Text = "me"
                                              s.txtPassword.Text = "secret"
                                              s.txtPopPort.Text = "1110"
                                              s.cmdApplyEmailSet.PerformClick()
                                          Else
                                              readBack = String.Join(" ", s.OptSMTP.Checked, s.txtSMTPServer.Text, s.txtSMTPPort.Text, s.TxtEmailFrom.Text,
                                                                     s.chkUseSMTPAuth.Checked, s.txtUserName.Text, s.txtPassword.Text, s.txtPopPort.Text)
                                          End If
                                          ' Closes the form in both passes, which ends its modal
                                          ' loop.
                                          s.Close()
                                      End Sub)
            ' The navigator's captions come from the custom labels.
            Dim nav As frmNavigator = Open(Company, "INSERT INTO CustomLabel VALUES ('Employee', 'CAPTION', 'Staff');")
            ' The custom label replaces "Employee" in captions, giving "StaffControl" and "Staff".
            Assert.Equal("StaffControl", nav.UltraExplorerBar1.GetItemByKey("mnuSendEmpCtrl").Text)
            Assert.Equal("Staff", nav.UltraToolbarsManager1.Tools("mnuSendEmployees").SharedProps.Caption)

            ' The same settings form opens twice: first from the menu, then from the explorer bar
            ' item.
            Click(nav, "&Options", "E-mail Settings && Server Options...")
            ClickItem(nav, "mnuEmailSettingsAndOptions")
            Assert.Equal({"Settings applied successfully!"}, d.Messages)
            Assert.Equal("True localhost 2525 me@test.example True me secret 1110", readBack)
            ' The stored value differs from the typed password, so it was stored encrypted.
            Assert.NotEqual("secret", gf_GetRegSetting("ET100", "frmEmailSettings", "UserPassword"))
            nav.Dispose()
            ' The older settings form keeps its SMTP password encrypted too, and reads it back.
            Using m As New frmMailServerSettings()
                m.Show()
                m.txtSMTPPassword.Text = "secret"
                m.cmdApplyEmailSet.PerformClick()
            End Using
            Assert.NotEqual("secret", gf_GetRegSetting("ET100", "frmMailServerSettings", "txtSMTPPassword"))
            Using m As New frmMailServerSettings()
                m.Show()
                Assert.Equal("secret", m.txtSMTPPassword.Text)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub NewerVersionInTheUpdateFolderIsCopiedForExit()
        ' A private folder that serves as the update source for this test only.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "etools-" & Guid.NewGuid().ToString("N"))
        Dim updater As String = Path.Combine(Application.StartupPath, "eToolsUpdate.exe")
        Directory.CreateDirectory(dir)
        File.WriteAllText(Path.Combine(dir, "eToolsUpdate.exe"), "updater")
        Dim v As FileVersionInfo = FileVersionInfo.GetVersionInfo(GetType(frmNavigator).Assembly.Location)
        ' Lines of names, each followed by its value. Major is one above the running version, so
        ' the update counts as newer.
        File.WriteAllText(Path.Combine(dir, "eTools2009Updates.txt"), String.Join(vbCrLf,
            "Major", v.FileMajorPart + 1, "Minor", "0", "Revision", "0", "Path", "", "Significant", "0",
            "Download", "1", "Info", "", "Subject", "", "Log", "", "Body", "Faster start.", "Body2", "", "Body3", ""))
        gf_SaveRegSetting("ET100", "GENERAL", "RunUpdate", "0")
        Dim notice As String = Nothing
        ' A timer of its own closes the update notice and keeps its text, because that notice is
        ' not a message box.
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 For Each f As frmUpdate In Application.OpenForms.OfType(Of frmUpdate)().ToList()
                                     notice = f.txtMessage.Text
                                     f.Close()
                                 Next
                             End Sub
        Try
            ' At start, with automatic updates from this folder (Sub main sets the folder).
            gs_AutoUpdateFolder = dir
            tmr.Start()
            ' The start-up check shows the notice but leaves RunUpdate at 0, as the next asserts
            ' show.
            gp_GetUpdates(True)
            tmr.Stop()
            Assert.Contains("Your Current Version is " & v.FileMajorPart & "." & v.FileMinorPart & "." & v.FileBuildPart, notice)
            Assert.Contains("Upgrade Version available = " & (v.FileMajorPart + 1) & ".0.0", notice)
            Assert.Contains("Faster start.", notice)
            Assert.Equal("0", gf_GetRegSetting("ET100", "GENERAL", "RunUpdate"))

            Using d As New Dialogs(DialogResult.OK)
                Dim nav As frmNavigator = Open(Company)
                Click(nav, "&Help", "Check for Latest Updates")
                Assert.Equal({"Download from Network completed successfully!"}, d.Messages)
                ' The Help command copies the updater beside the program and sets RunUpdate to 1.
                Assert.Equal("1", gf_GetRegSetting("ET100", "GENERAL", "RunUpdate"))
                Assert.Equal("updater", File.ReadAllText(updater))

                Click(nav, "&Help", "About")
                ' About reuses the splash form: its close button is visible and its progress bar
                ' hidden.
                Dim about As frmsplash = Application.OpenForms.OfType(Of frmsplash)().Single()
                Assert.True(about.cmdClose.Visible)
                Assert.False(about.pbar.Visible)
                Assert.Contains(" Version " & v.FileVersion & vbCrLf & "Test Co", about.lblAbout.Text)
                about.cmdClose.PerformClick()
                nav.Dispose()
            End Using
        Finally
            ' Runs even when an assert fails: it resets the shared folder global and the registry
            ' flag and removes the copied updater.
            gs_AutoUpdateFolder = ""
            Directory.Delete(dir, True)
            gf_SaveRegSetting("ET100", "GENERAL", "RunUpdate", "0")
            File.Delete(updater)
        End Try
    End Sub

    <Fact>
    Public Sub HandledErrorIsShownAndReported()
        ' The GUID makes the text unique, so the log assertion finds this run's entry and not one
        ' written earlier to the same log.
        Dim text As String = "Lost connection " & Guid.NewGuid().ToString("N")
        Using d As New Dialogs(DialogResult.OK)
            Try
                Throw New InvalidOperationException(text)
            Catch ex As Exception
                ' The handler both shows the message box and writes the report to the error log.
                gp_ExceptionHandler(ex)
            End Try
            Assert.Contains("Error Message: " & text, d.Messages.Single())
        End Using
        Assert.Contains(text, File.ReadAllText(Path.Combine(Application.StartupPath, "ErrorReports.log")))
    End Sub
End Class
