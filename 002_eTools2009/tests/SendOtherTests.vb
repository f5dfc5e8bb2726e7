Imports System.Linq
Imports System.Reflection
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' Send Data › Employees … Terms, through the navigator's menu, frmMainUpdate's tabs, Refresh,
''' View (frmViewGrid) and Send, to the .ot file saved ("Email Later") or mailed; Close.
''' </summary>
Public Class SendOtherTests
    ''' <summary>
    ''' Seed rows for every test, loaded by OpenCurrent before the form opens, chosen so each filter
    ''' has a known answer. E1 and V1 are in NY and E2 in CA. V1 is the only employee with IsSub -1,
    ''' and E1 the only one hired in 2020. Clients C1 and C3 are in NY and C2 in CA. P1 is Active
    ''' and P2 on Hold. Only P1 refers to fee schedule F1, EF1 and budget B1, so F9, F0 and C2's
    ''' contact K2 must stay out of a P1 or NY export.
    ''' </summary>
    Private Shared ReadOnly Rows() As String = {
        "INSERT INTO Employee (EmployeeID, EmpFName, EmpLName, EmpState, IsSub, EmpDateHired, EmpCostRate, EmpNSS) VALUES ('E1','Ann','Adams','NY',0,'2020-03-01 00:00:00',10,'pw1'),('E2','Bob','Brown','CA',0,'2021-06-01 00:00:00',11,'pw2'),('V1','Val','Vend','NY',-1,'2019-01-01 00:00:00',12,'pw3');",
        "INSERT INTO EmployeeGroup VALUES ('G1','Staff',0,0),('G2','Subs',-1,0);",
        "INSERT INTO EmployeeGroupDetail VALUES ('d1','E1','G1',NULL),('d2','V1','G2',NULL);",
        "INSERT INTO SecurityTable VALUES (0,'E1','s1'),(1,'E1','s2'),(0,'E2','s3');",
        "INSERT INTO Client (ClientID, ClientCompany, ClientState, ClientStreet, TermID, CurrencyID) VALUES ('C1','Acme','NY','1 Main','T1','USD'),('C2','Beta','CA','2 Main',NULL,NULL),('C3','Gamma','NY','3 Main',NULL,NULL);",
        "INSERT INTO ClientContact (CliConID, ClientID, CliConLName) VALUES ('K1','C1','Kay'),('K2','C2','Lee');",
        "INSERT INTO TermsTable VALUES ('T1','Net 30',30),('T2','Net 60',60);",
        "INSERT INTO CurrencyMultiplier VALUES ('USD','United States');",
        "INSERT INTO Activity (ActivityID, ActivityDescription, ActivityBillable, AC_BillRate) VALUES ('A1','Design',-1,100),('A2','Admin',0,0);",
        "INSERT INTO ActivityGroup VALUES ('AG1','Eng',0),('AG2','Ops',0);",
        "INSERT INTO ActivityGroupDetail VALUES ('ad1','A1','AG1'),('ad2','A2','AG2');",
        "INSERT INTO Expense (ExpID, ExpDescription, ExpBillable, ExpCost) VALUES ('X1','Travel',-1,5),('X2','Meals',0,7);",
        "INSERT INTO ExpenseGroup VALUES ('XG1','Trips'),('XG2','Food');",
        "INSERT INTO ExpenseGroupDetail VALUES ('xd1','X1','XG1'),('xd2','X2','XG2');",
        "INSERT INTO Project (ProjectID, ProjectName, ClientID, EmployeeID, ProjectStatus, ProjectState, FSID, FSExpID, BudgetID, TermID, CurrencyID, ProjectStartDate) VALUES ('P1','Bridge','C1','E1','Active','NY','F1','EF1','B1','T2','USD','2021-01-01 00:00:00'),('P2','Tunnel','C2','E2','Hold','CA','F9',NULL,NULL,NULL,NULL,'2022-01-01 00:00:00');",
        "INSERT INTO FeeSchedule VALUES ('F1','Std','Active',NULL),('F9','Other','Active',NULL),('F0','Unused','Active',NULL);",
        "INSERT INTO FeeScheduleDetail (FSCounter, FSID, ActivityID, FSBillRate) VALUES ('fd1','F1','A1',120),('fd9','F9','A2',1);",
        "INSERT INTO FeeScheduleExp VALUES ('EF1','ExpStd','Active',NULL);",
        "INSERT INTO FeeScheduleExpDetail (FSCounter, FSExpID, ExpID, ExpCost) VALUES ('efd1','EF1','X1',9);",
        "INSERT INTO Budget (BudgetID, BudgetGroupDesc) VALUES ('B1','Bud');",
        "INSERT INTO BudgetActivity (BAID, BudgetID, ActivityID) VALUES ('ba1','B1','A1');",
        "INSERT INTO BudgetExpense (BEID, BudgetID, ExpID) VALUES ('be1','B1','X1');",
        "INSERT INTO ProjectControl VALUES ('pc1','P1',1,'E1',-1),('pc2','P1',2,'A1',-1),('pc3','P2',3,'X1',0);",
        "INSERT INTO EmployeeControl VALUES ('ec1','E1',1,'P1',-1,NULL),('ec2','E1',2,'A1',0,NULL),('ec3','E2',3,'X1',0,NULL);",
        "INSERT INTO EmployeeProjectData VALUES ('L1','E1','P1','A1',2,0,0),('L2','E2','P2','X1',1,-1,0);"}

    ' Behind the licence: the database opened as Sub main opens it, then the navigator's menu item.
    Private Shared Function OpenSendOther(ByVal tool As String) As frmMainUpdate
        ' Closes a form left open by an earlier test before the database is reseeded and the menu
        ' item opens it again.
        If IsLoaded_frmMainUpdate Then frmMainUpdate.DefInstance.Close()
        OpenCurrent(Rows)
        ' Stores 0 for the form's save-address checkbox, so every test starts from the same stored
        ' value whatever an earlier run left.
        gf_SaveRegSetting(gs_BQKey, "frmMainUpdate", "chkSaveEmailAddress", "0")
        gp_cnGlobal(True)
        frmNavigator.DefInstance.Show()
        ' The toolbar handler is private, so reflection calls it with no sender and a ButtonTool
        ' keyed by the menu item name, as a click on that item would.
        GetType(frmNavigator).GetMethod("UltraToolbarsManager1_ToolClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmNavigator.DefInstance, New Object() {Nothing, New ToolClickEventArgs(New ButtonTool(tool))})
        ' Lets pending window messages run so the form opened by the handler is shown and loaded
        ' before it is returned.
        Application.DoEvents()
        Return frmMainUpdate.DefInstance
    End Function

    ' The user drops the list, types a value and closes it (AfterCloseUp).
    Private Shared Sub Pick(ByVal combo As UltraCombo, ByVal text As String)
        ' Opening the list first, then typing, then closing it makes the close-up handling run
        ' with the typed value already in place.
        combo.PerformAction(UltraComboAction.Dropdown)
        combo.Text = text
        combo.PerformAction(UltraComboAction.CloseDropdown)
    End Sub

    Private Shared Sub Click(ByVal box As CheckBox)
        ' CheckBox has no PerformClick, and Control.InvokeOnClick is protected, so it is called on
        ' the owning form with the box as target. This runs the box's OnClick, toggling it and
        ' raising Click as a mouse click would, unlike setting Checked directly.
        GetType(Control).GetMethod("InvokeOnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box.FindForm(), New Object() {box, EventArgs.Empty})
    End Sub

    ' View on the selected tab: the grid's table and the form's caption.
    Private Shared Function View(ByVal f As frmMainUpdate) As DataTable
        ' The view form is shown by the button's handler, and DoEvents lets it finish loading
        ' before its grid is read. The cast fails if the grid is bound to anything other than a
        ' DataTable.
        f.cmdView.PerformClick()
        Application.DoEvents()
        Return DirectCast(frmViewGrid.DefInstance.Grid_data.DataSource, DataTable)
    End Function

    Private Shared Function Column(ByVal name As String) As UltraGridColumn
        ' Looks up the column by key in the grid's first band, where the tests check captions and
        ' hidden columns.
        Return frmViewGrid.DefInstance.Grid_data.DisplayLayout.Bands(0).Columns(name)
    End Function

    ' Send with "Email Later": the folder dialog is answered with a new folder; the one file in it.
    Private Shared Function SaveFile(ByVal f As frmMainUpdate, ByVal d As Dialogs) As String
        ' A fresh folder for each call, so the single .ot file found afterwards can only come from
        ' this send.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "etools-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        ' Answers the folder dialog when it opens: the FolderBrowserDialog is read from the
        ' private owner field of the modal object, pointed at the new folder, and confirmed with
        ' OK.
        d.OnModal = Sub(m)
                        DirectCast(m.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(m), FolderBrowserDialog).SelectedPath = dir
                        m.DialogResult = DialogResult.OK
                    End Sub
        ' Checking this box is the Email Later path: the export is saved to the chosen folder
        ' instead of mailed.
        f.chkSkipEmail.Checked = True
        f.cmdSend.PerformClick()
        ' Single also fails if the send showed no message or more than one.
        Assert.StartsWith("The selected data was saved to this file", d.Messages.Single())
        Dim files() As String = Directory.GetFiles(dir, "*.ot")
        Assert.Single(files)
        Return IO.File.ReadAllText(files(0))
    End Function

    ' The fields between <tag> and <tag/>, or Nothing when the section is absent.
    Private Shared Function Fields(ByVal text As String, ByVal tag As String) As String()
        ' Both markers are found by their first occurrence, with the angle brackets included, so E
        ' does not match EV or EF. The opening marker is length plus 2 and the closing one length
        ' plus 3.
        Dim a As Integer = text.IndexOf("<" & tag & ">"), b As Integer = text.IndexOf("<" & tag & "/>")
        If a < 0 Then Return Nothing
        ' Starts one character past the opening marker and ends one character before the closing
        ' marker, dropping a separator at each end. For example, with tag S and text <S>|0
        ' E1|<S/>, a=0 and b=9, so it starts at 4 with length 9-0-1-4=4, giving the fields 0 and
        ' E1.
        Dim s As String = text.Substring(a + tag.Length + 3, b - a - tag.Length - 4)
        ' An empty section gives an empty array rather than one empty field. All records in a
        ' section come back as one flat list, since rows and fields are both split on tabs.
        Return If(s = "", New String() {}, s.Split(ChrW(9)))
    End Function

    <Fact>
    Public Sub EmployeesWithSecurity()
        Using d As New Dialogs(DialogResult.OK)
            Dim f = OpenSendOther("mnuSendEmployees")
            ' From and to are both E1, so only E1 is in range.
            Pick(f.cmbemployee1, "E1")
            Pick(f.cmbemployee2, "E1")
            f.ChkSecurity.Checked = True
            f.txtCurMulEmp.Text = "2"
            ' Leaving the changed tab counts it.
            f.UltraTabControl1.Tabs("Client List").Selected = True
            ' The count is taken as the changed tab is left; returning to the tab afterwards
            ' leaves Send enabled.
            Assert.Equal(" Selected Records = 1", f.lblempven.Text)
            f.UltraTabControl1.Tabs("Employee/Vendor").Selected = True
            Assert.True(f.cmdSend.Enabled)

            Dim t = View(f)
            Assert.Equal("Selected Employee/Vendor Entries ..", frmViewGrid.DefInstance.Text)
            Assert.Equal("E1", t.Rows.Cast(Of DataRow).Single()("EmployeeID"))
            ' EmpNSS is hidden in the grid but still exported, at field 34 below.
            Assert.True(Column("EmpNSS").Hidden)
            Assert.Equal("Last Name", Column("EmpLName").Header.Caption)

            Dim text = SaveFile(f, d)
            Dim ev = Fields(text, "EV")
            ' One employee record of 56 fields.
            Assert.Equal(56, ev.Length)
            ' Field 15 is 20 because E1's cost rate of 10 is multiplied by the 2 typed into
            ' txtCurMulEmp.
            Assert.Equal({"E1", "Ann", "Adams", "20", "0", "pw1"}, {ev(0), ev(2), ev(4), ev(15), ev(18), ev(34)})
            ' Only E1's two security rows are written; E2's row is left out.
            Assert.Equal({"0", "E1", "s1", "1", "E1", "s2"}, Fields(text, "S"))
            ' Only the employee tab was used, so there is no client section.
            Assert.Null(Fields(text, "C"))
        End Using
    End Sub

    <Fact>
    Public Sub ClientsWithAddressAndContacts()
        Using d As New Dialogs(DialogResult.OK)
            Dim f = OpenSendOther("mnuSendClients")
            ' A state range of NY to NY picks C1 and C3 but not C2 in CA.
            Pick(f.cmbstatecl1, "NY")
            Pick(f.cmbstatecl2, "NY")
            f.ChkClientAddress.Checked = True
            f.ChkClientContact.Checked = True
            f.cmdRefresh.PerformClick()
            Assert.Equal(" Selected Records = 2", f.lblClient.Text)

            Dim t = View(f)
            Assert.Equal("Selected Client Entries ..", frmViewGrid.DefInstance.Text)
            Assert.Equal({"C1", "C3"}, t.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("ClientID"))).ToArray())
            ' The street column is hidden in the grid, yet with the address box checked it is
            ' exported at field 12.
            Assert.True(Column("ClientStreet").Hidden)

            Dim text = SaveFile(f, d)
            Dim c = Fields(text, "C")
            ' Two client records of 36 fields each, so C3 starts at index 36.
            Assert.Equal(72, c.Length)
            ' Field 28 is the description of C1's term T1, and field 29 is the currency
            ' description for USD, both looked up rather than copied as IDs.
            Assert.Equal({"C1", "Acme", "1 Main", "NY", "Net 30", "United States", "C3"}, {c(0), c(1), c(12), c(15), c(28), c(29), c(36)})
            Dim cc = Fields(text, "CC")
            ' One contact record: C1 has K1, C3 has none, and K2 belongs to C2, which was not
            ' selected.
            Assert.Equal(23, cc.Length)
            Assert.Equal({"K1", "C1", "Kay"}, {cc(0), cc(1), cc(5)})
        End Using
    End Sub

    <Fact>
    Public Sub ActivityGroupsAndExpenseCodes()
        Using d As New Dialogs(DialogResult.OK)
            Dim f = OpenSendOther("mnuSendActivityCodes")
            ' Group mode on the activity tab, limited to AG2, whose description is Ops.
            f.optActiivtyGrp.PerformClick()
            Pick(f.cmbActivityGrp1, "AG2")
            Pick(f.cmbActivityGrp2, "AG2")
            f.cmdRefresh.PerformClick()
            Assert.Equal(" Selected Records = 1", f.LblActivity.Text)
            Assert.Equal("Ops", View(f).Rows.Cast(Of DataRow).Single()("AGDesc"))
            Assert.Equal("Group Name", Column("AGDesc").Header.Caption)

            f.UltraTabControl1.Tabs("Expense Codes").Selected = True
            ' X1 is the only expense with ExpBillable -1, and it is the one selected.
            f.OptExpenseB.Checked = True
            f.cmdRefresh.PerformClick()
            Assert.Equal(" Selected Records = 1", f.LblExpense.Text)
            Assert.Equal("X1", View(f).Rows.Cast(Of DataRow).Single()("ExpID"))

            Dim text = SaveFile(f, d)
            Assert.Equal({"AG2", "Ops", "0"}, Fields(text, "AG"))
            Assert.Equal({"ad2", "A2", "AG2"}, Fields(text, "AGD"))
            ' With the activity tab in group mode only groups and their details are written, not
            ' activity records.
            Assert.Null(Fields(text, "A"))
            Dim e = Fields(text, "E")
            Assert.Equal(20, e.Length)
            ' Field 4 is 5, X1's own ExpCost, because no multiplier was entered.
            Assert.Equal({"X1", "Travel", "5", "-1"}, {e(0), e(3), e(4), e(6)})
        End Using
    End Sub

    ' A multiplier that is not a number leaves the cost field empty; the fields after it keep
    ' their places.
    <Fact>
    Public Sub ExpenseCodesWithAMultiplierThatIsNotANumber()
        Using d As New Dialogs(DialogResult.OK)
            Dim f = OpenSendOther("mnuSendExpenseCodes")
            f.OptExpenseB.Checked = True
            ' A multiplier that is not a number; the record still has 20 fields, with field 4 left
            ' empty.
            f.txtCurMulExp.Text = "x"
            f.cmdRefresh.PerformClick()
            Dim e = Fields(SaveFile(f, d), "E")
            Assert.Equal(20, e.Length)
            Assert.Equal({"X1", "", "-1"}, {e(0), e(4), e(6)})
        End Using
    End Sub

    <Fact>
    Public Sub ActivityCodesAndExpenseGroups()
        Using d As New Dialogs(DialogResult.OK)
            Dim f = OpenSendOther("mnuSendActivityCodes")
            ' A2 is the only activity with ActivityBillable 0, and it is the one selected.
            f.OptActivityNB.Checked = True
            f.cmdRefresh.PerformClick()
            Assert.Equal(" Selected Records = 1", f.LblActivity.Text)
            Assert.Equal("A2", View(f).Rows.Cast(Of DataRow).Single()("ActivityID"))

            f.UltraTabControl1.Tabs("Expense Codes").Selected = True
            f.optExpenseGrp.PerformClick()
            f.cmdRefresh.PerformClick()
            ' Expense group mode with no range selects both groups.
            Assert.Equal(" Selected Records = 2", f.LblExpense.Text)
            Assert.Equal(2, View(f).Rows.Count)
            Assert.Equal("Group ID", Column("XGID").Header.Caption)

            Dim text = SaveFile(f, d)
            Dim a = Fields(text, "A")
            Assert.Equal(20, a.Length)
            Assert.Equal({"A2", "0", "Admin"}, {a(0), a(3), a(7)})
            Assert.Equal({"XG1", "Trips", "XG2", "Food"}, Fields(text, "XG"))
            Assert.Equal({"xd1", "X1", "XG1", "xd2", "X2", "XG2"}, Fields(text, "XGD"))
            ' The expense tab was sent in group mode, so there is no E section.
            Assert.Null(Fields(text, "E"))
        End Using
    End Sub

    <Fact>
    Public Sub ProjectsWithFeeSchedulesAndBudgets()
        Using d As New Dialogs(DialogResult.OK)
            Dim f = OpenSendOther("mnuSendProjects")
            ' Only P1 is Active; P2 is on Hold.
            f.CmbStatusPR.Text = "Active"
            f.ChkFSPR.Checked = True
            f.ChkESPR.Checked = True
            f.ChkBPR.Checked = True
            f.cmdRefresh.PerformClick()
            Assert.Equal(" Selected Records = 1", f.LblProject.Text)
            Assert.Equal("P1", View(f).Rows.Cast(Of DataRow).Single()("ProjectID"))
            Assert.Equal("SFS ID", Column("FSID").Header.Caption)

            Dim text = SaveFile(f, d)
            Dim p = Fields(text, "P")
            ' One project record of 75 fields. Field 39 is Net 60 from the project's own T2, not
            ' Net 30 from its client C1's T1.
            Assert.Equal(75, p.Length)
            Assert.Equal({"P1", "Bridge", "C1", "Active", "F1", "EF1", "B1", "Net 60", "United States"}, {p(0), p(4), p(10), p(12), p(31), p(33), p(34), p(39), p(40)})
            ' Only the schedule P1 uses is written, not F9 or F0. The empty last field is the NULL
            ' fourth column.
            Assert.Equal({"F1", "Std", "Active", ""}, Fields(text, "F"))
            ' Only the first four fields are checked, since more fields follow.
            Assert.Equal({"fd1", "F1", "A1", "120"}, Fields(text, "FD").Take(4).ToArray())
            Assert.Equal({"EF1", "ExpStd", "Active", ""}, Fields(text, "EF"))
            Assert.Equal({"efd1", "EF1", "X1", "9"}, Fields(text, "EFD").Take(4).ToArray())
            Assert.Equal("B1", Fields(text, "B")(0))
            Assert.Equal({"ba1", "B1"}, Fields(text, "BA").Take(2).ToArray())
            Assert.Equal({"be1", "B1", "X1"}, Fields(text, "BE").Take(3).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub ProjectAndEmployeeControlsWithAllocateItems()
        Using d As New Dialogs(DialogResult.OK)
            Dim f = OpenSendOther("mnuSendProjectCtrl")
            Pick(f.cmbProjctn1, "P1")
            Pick(f.cmbProjctn2, "P1")
            f.ChkPCExp.Checked = True
            f.chkAllocateItems.Checked = False
            f.cmdRefresh.PerformClick()
            ' P1's controls are an employee and an activity, and the expense control pc3 belongs
            ' to P2. So expense-only selection with allocate items off finds nothing, and Send
            ' stays disabled.
            Assert.Equal(" Selected Records = 0", f.lblProjctn.Text)
            Assert.False(f.cmdSend.Enabled)
            f.ChkPCExp.Checked = False
            f.chkAllocateItems.Checked = True
            f.ChkPCAct.Checked = True
            f.cmdRefresh.PerformClick()
            Assert.Equal(" Selected Records = 1", f.lblProjctn.Text)
            ' Activity controls of P1 give pc2 alone.
            Assert.Equal("pc2", View(f).Rows.Cast(Of DataRow).Single()("ProjectControlID"))
            Assert.True(Column("ProjectControlID").Hidden)

            f.UltraTabControl1.Tabs("Employee Control").Selected = True
            Pick(f.cmbEmpCFrom, "E1")
            Pick(f.cmbEmpCTo, "E1")
            f.ChkProj.Checked = True
            f.cmdRefresh.PerformClick()
            Assert.Equal(" Selected Records = 1", f.lblEmpctn.Text)
            ' E1's project control ec1 is the only row of type 1 for E1.
            Assert.Equal("ec1", View(f).Rows.Cast(Of DataRow).Single()("EmployeeControlID"))

            Dim text = SaveFile(f, d)
            Assert.Equal({"pc2", "P1", "2", "A1", "-1"}, Fields(text, "PC"))
            ' Allocate items adds P1's EmployeeProjectData row L1; L2 belongs to P2.
            Assert.Equal({"L1", "E1", "P1", "A1", "2", "0", "0"}, Fields(text, "AI"))
            Assert.Equal({"ec1", "E1", "1", "P1", "-1"}, Fields(text, "EC"))
            Assert.Equal({"L1", "E1", "P1", "A1", "2", "0", "0"}, Fields(text, "EAI"))
        End Using
    End Sub

    <Fact>
    Public Sub TermsMailedBySmtpThenClose()
        ' An empty folder of its own, so the single file found there is this test's mail.
        Dim pickup As String = Path.Combine(Path.GetTempPath(), "etools-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(pickup)
        ' The settings frmEmailSettings stores: SMTP, delivered to a pickup folder. Put back after.
        Dim keys() As String = {"EmailUsing", "Authenticate", "DeliveryMethod", "PickupDirectory", "UseSSL"}
        Dim values() As String = {"SMTP", "True", "Specified pickup directory", pickup, "False"}
        ' The current values, or empty when unset, are kept so the Finally block can put them back
        ' even if an assertion fails.
        Dim saved() As String = keys.Select(Function(k) gf_GetRegSetting("ET100", "frmEmailSettings", k, "")).ToArray()
        Using d As New Dialogs(DialogResult.OK)
            Try
                For i As Integer = 0 To keys.Length - 1
                    gf_SaveRegSetting("ET100", "frmEmailSettings", keys(i), values(i))
                Next
                Dim f = OpenSendOther("mnuSendTerms")
                Pick(f.cmbTerms1, "Net 60")
                Pick(f.cmbTerms2, "Net 60")
                f.cmdRefresh.PerformClick()
                Assert.Equal(" Selected Records = 1", f.lblTerms.Text)
                Assert.Equal("T2", View(f).Rows.Cast(Of DataRow).Single()("TermID"))
                Assert.True(Column("TermID").Hidden)
                f.txt_To.Text = "boss@example.com"
                f.Txt_From.Text = "me@example.com"
                f.Txt_Subj.Text = "Data"
                f.cmdSend.PerformClick()

                Assert.Equal("Your email has been successfully sent!", d.Messages.Single())
                Dim mail As String = IO.File.ReadAllText(Directory.GetFiles(pickup).Single())
                ' The subject typed as Data is sent with -ET appended.
                Assert.Contains("Subject: Data-ET", mail)
                ' Takes the encoded lines of the attachment: everything after the attachment's
                ' content-disposition header up to the next boundary line starting with --. Blank
                ' lines are already gone from the split.
                Dim base64 = mail.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries).SkipWhile(Function(l) Not l.StartsWith("content-disposition: attachment")).Skip(1).TakeWhile(Function(l) Not l.StartsWith("--"))
                ' Decoded as UTF-8, the attached file holds the single selected term T2.
                Assert.Equal({"T2", "Net 60", "60"}, Fields(Text.Encoding.UTF8.GetString(Convert.FromBase64String(String.Concat(base64))), "TER"))
                ' The file written for the mail is deleted after sending.
                Dim name As String = Text.RegularExpressions.Regex.Match(mail, "filename=""([^""]+\.ot)""").Groups(1).Value
                Assert.NotEqual("", name)
                ' The name comes from the mail's filename parameter and is looked up under
                ' AppPath.
                Assert.False(IO.File.Exists(Path.Combine(AppPath, name)))

                f.cmdclose.PerformClick()
                ' Close disposes the form and clears the loaded flag.
                Assert.True(f.IsDisposed)
                Assert.False(IsLoaded_frmMainUpdate)
            Finally
                For i As Integer = 0 To keys.Length - 1
                    gf_SaveRegSetting("ET100", "frmEmailSettings", keys(i), saved(i))
                Next
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EmployeeVendorFilterBranches()
        Using d As New Dialogs(DialogResult.OK)
            Dim f = OpenSendOther("mnuSendVendors")
            ' Starting from the vendors item, the default selection finds one record, V1, the only
            ' one with IsSub -1.
            f.cmdRefresh.PerformClick()
            Assert.Equal(" Selected Records = 1", f.lblempven.Text)
            f.OptBothEmpVen.PerformClick()
            f.cmdRefresh.PerformClick()
            ' Both employees and vendors gives all three records.
            Assert.Equal(" Selected Records = 3", f.lblempven.Text)
            f.OptFromDateEmp.Checked = True
            f.cmbDateEmployee1.Value = New Date(2020, 1, 1)
            f.cmbDateEmployee2.Value = New Date(2020, 12, 31)
            f.cmdRefresh.PerformClick()
            ' A 2020 hire-date range keeps only E1, hired in March 2020.
            Assert.Equal(" Selected Records = 1", f.lblempven.Text)
            f.OptEmpGrp.PerformClick()
            f.cmdRefresh.PerformClick()
            Assert.Equal(" Selected Records = 1", f.lblempven.Text)
            ' Employee groups give G1 alone, and vendor groups below give G2 alone.
            Assert.Equal("G1", View(f).Rows.Cast(Of DataRow).Single()("EGID"))
            f.OptVenGrp.PerformClick()
            f.cmdRefresh.PerformClick()
            Assert.Equal("G2", View(f).Rows.Cast(Of DataRow).Single()("EGID"))
            ' Toggling the vendor box through its click handler then refreshing leaves the label
            ' without a count and sSQLEGID empty, with no message shown.
            Click(f.chkVendor)
            f.cmdRefresh.PerformClick()
            Assert.Equal("Selected Records =", f.lblempven.Text)
            Assert.Equal("", sSQLEGID)
            Assert.Empty(d.Messages)
        End Using
    End Sub
End Class
