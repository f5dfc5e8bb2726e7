Imports System.Diagnostics
Imports System.Reflection

''' <summary>
''' Files written by the program's send code with "Email Later" are selected in the
''' Receive window (frmeToolsReceive) and received with its Receive button into a database, as the
''' Rules tab says; the window's file list, Delete, and its stored settings and rules.
''' </summary>
Public Class ReceiveTests
    Implements IDisposable

    ' This test's settings, kept apart from the program's own and removed afterwards.
    Private ReadOnly sKey As String = "ET100Test" & Guid.NewGuid().ToString("N")

    Private Const TE_COLS As String = "TEID,EmployeeID,ProjectID,ActivityID,TEHours,TEDescription,TEDate,TEBill,TEBillRate,TEBillStatus,TEMemo,TransactionID,TECostRate,TEXtraWork,TransNumOld,ProjectName,TEOT,TEMemoExists,TEFlag1,TEFlag2,TEFlag3,TEPosted,TETax1,TETax2,TETax3,TETaxFlag,aHours,isSub,StartTime,StopTime,TECompTime,QBLinkID,ApprovedBy,ApprovalStatus,WUD,ShowMemoOnInvoice,ShowMemoOnJournal,LineNumber,CreatedOn,Other1,Other2,Other3"
    Private Const EL_COLS As String = "ELID,EmployeeID,ProjectID,ExpID,ELDescription,ELCost,ELMarkup,ELBillable,ELChgAmt,ELMemo,ELBilled,ELDate,TransactionID,ELUnits,TransNumOld,ELMemoFlag,ELPosted,ELFlag1,ELFlag2,ELFlag3,ELTax1,ELTax2,ELTax3,ELTaxFlag,Reimbursable,ELPaid,isSub,QBLinkID,ApprovedBy,ApprovalStatus,WUD,ShowMemoOnInvoice,ShowMemoOnJournal,LineNumber,CreatedOn,ELXtra,Other1,Other2,Other3"

    ' A database with one client, project, employee, activity and expense code, three time entries
    ' (the second without a bill status) and two expense entries.
    Private Shared ReadOnly EntryRows() As String = {
        "INSERT INTO Employee (EmployeeID, EmpFName, EmpLName) VALUES ('E1', 'Ann', 'Lee');",
        "INSERT INTO Client (ClientID, ClientCompany) VALUES ('C1', 'Acme');",
        "INSERT INTO Project (ProjectID, ProjectName, ClientID, EmployeeID) VALUES ('P1', 'Bridge', 'C1', 'E1');",
        "INSERT INTO Activity (ActivityID, ActivityCode) VALUES ('A1', 'A1');",
        "INSERT INTO Expense (ExpID, ExpCode) VALUES ('X1', 'X1');",
        "INSERT INTO TimeEntry VALUES ('3f2504e0-4f89-11d3-9a0c-0305e82c3301','E1','P1','A1',2.5,'Survey','2009-05-04 00:00:00',-1,80.5,1,'memo one','T7',40,0,'N1','Bridge',0,-1,0,-1,0,0,1.5,0,0,-1,2.5,0,'2009-05-04 08:00:00','2009-05-04 10:30:00',0,'Q1','Boss',2,'W',-1,0,3,'2009-05-05 09:00:00','o1','o2','o3',NULL,NULL,NULL,NULL,NULL);",
        "INSERT INTO TimeEntry (TEID, EmployeeID, ProjectID, ActivityID, TEHours, TEDescription, TEDate) VALUES ('3f2504e0-4f89-11d3-9a0c-0305e82c3302','E1','P1','A1',1,'Draw','2009-05-06 00:00:00');",
        "INSERT INTO TimeEntry (TEID, EmployeeID, ProjectID, ActivityID, TEHours, TEDescription, TEDate, TEBillStatus) VALUES ('3f2504e0-4f89-11d3-9a0c-0305e82c3303','E1','P1','A1',3,'Plan','2009-05-07 00:00:00',0);",
        "INSERT INTO ExpenseLog (" & EL_COLS & ") VALUES ('7c9e6679-7425-40de-944b-e07fc1f90ae1','E1','P1','X1','Taxi',12.5,10,-1,13.75,'fare',0,'2009-05-04 00:00:00','T8',1,'N2',-1,0,-1,0,0,0,0,0,0,-1,0,0,'Q2','Boss',1,'W',0,-1,4,'2009-05-05 09:00:00','x','e1','e2','e3');",
        "INSERT INTO ExpenseLog (ELID, EmployeeID, ProjectID, ExpID, ELDescription, ELCost, ELUnits, ELDate) VALUES ('7c9e6679-7425-40de-944b-e07fc1f90ae2','E1','P1','X1','Meal',20,2,'2009-05-06 00:00:00');"}

    ' A row in every table that a section of an .ot file carries (the manager E2 comes first).
    Private Shared ReadOnly OtherRows() As String = {
        "INSERT INTO TermsTable VALUES ('T1','Net 30',30);",
        "INSERT INTO CurrencyMultiplier VALUES ('CU1','Canada');",
        "INSERT INTO Employee (EmployeeID, EmpFName, EmpLName, IsSub, Status) VALUES ('E2','Vic','Vendor',-1,'Active');",
        "INSERT INTO Employee VALUES ('E1','Ms','Ann','B','Lee','1 Main','Apt 2','Active','Town','NY','10001','555-1','12','555-2','ann@x.example',40,90,1.5,0,-1,2,3,4,5,6,-1,0,-1,1,8,40,0,'QE','-1','Custom',8,60,120,'Co','Dept','Eng',1.2,'emp''s memo','2001-02-03 00:00:00','2005-06-07 00:00:00','http://e','eo1','eo2','Bob',1,2,3,4,'555-3','USA','E2');",
        "INSERT INTO SecurityTable VALUES (1,'E1','abc|def');",
        "INSERT INTO Client VALUES ('C1','Acme','F1','Mr','Doe','John','Q','555-4','7','555-5','Active','E1','2 Side','Fl 3','City','CA','USA','90001','555-6','555-7','c@x.example','555-8','http://c','2002-03-04 00:00:00',-1,0,'2008-01-02 00:00:00','QC','T1','CU1',5,6,0,'client''s memo','thanks',0,-1);",
        "INSERT INTO ClientContact VALUES ('CC1','C1','Acme','Ms','Boss','Roe','Jane','R','555-9','555-10','555-11','555-12','3',-1,'3 Road','Unit 4','Ville','TX','73301','j@x.example','2008-02-03 00:00:00','QCC','contact memo');",
        "INSERT INTO Activity VALUES ('A1','A1','S1','Design',-1,1,2,3,'QA',50,100,0,0.5,'act''s memo','I1','X1',1.5,'ao1','ao2','ao3');",
        "INSERT INTO Expense VALUES ('X1','X1','S2','Travel',10,15,-1,1,2,3,'QX',-1,0,'exp memo',1,'I2','X2','xo1','xo2','xo3');",
        "INSERT INTO FeeSchedule VALUES ('FS1','Standard','Active','QF');",
        "INSERT INTO FeeScheduleDetail VALUES ('a1b2c3d4-0000-0000-0000-000000000001','FS1','A1',110,1.5,'E1',1.1,'','',10,55,0.25,'QFD');",
        "INSERT INTO FeeScheduleExp VALUES ('EF1','Exp Std','Active','QEF');",
        "INSERT INTO FeeScheduleExpDetail VALUES ('a1b2c3d4-0000-0000-0000-000000000002','EF1','X1',12,14,'E1',5,'','',1,2,3,-1,'QEFD');",
        "INSERT INTO Budget VALUES ('B1','Main budget','FS1',100,'E1','Active','QB','EF1',0);",
        "INSERT INTO BudgetActivity VALUES ('a1b2c3d4-0000-0000-0000-000000000003','B1','E1','Design hours',100,10,'','','A1','QBA',25);",
        "INSERT INTO BudgetExpense VALUES ('a1b2c3d4-0000-0000-0000-000000000004','B1','X1','Trips',200,2,10,1,2,3,'','QBE','E1','',50);",
        "INSERT INTO Project VALUES ('P1','','PC1','Ph1','Bridge','4 Way','Ste 5','Burg','WA','98001','C1','E1','Active','Fixed',1000,'2007-08-09 00:00:00',30,7,8,-1,0,-1,0,0,0,0,0,0,0,0,0,'FS1','QP','EF1','B1',0,0,0,40,'T1','CU1','proj''s memo',500,200,10,'USA','','po1','po2','po3','po4','po5','PO9','2009-01-31 00:00:00','Monthly',250,1,2,'on invoice',0,0,0,-1,0,1.5,0,0,-1,3,7,9,0,5,1000,0,0);",
        "INSERT INTO ProjectControl VALUES ('a1b2c3d4-0000-0000-0000-000000000005','P1',2,'A1',-1);",
        "INSERT INTO EmployeeControl VALUES ('a1b2c3d4-0000-0000-0000-000000000006','E1',1,'P1',-1,'2008-05-06 00:00:00');",
        "INSERT INTO EmployeeProjectData VALUES ('L1','E1','P1','A1',12,0,0);",
        "INSERT INTO EmployeeGroup VALUES ('G1','Crew',0,0);",
        "INSERT INTO EmployeeGroupDetail VALUES ('a1b2c3d4-0000-0000-0000-000000000007','E1','G1','2008-01-01 00:00:00');",
        "INSERT INTO ActivityGroup VALUES ('AG1','Design group',0);",
        "INSERT INTO ActivityGroupDetail VALUES ('a1b2c3d4-0000-0000-0000-000000000008','A1','AG1');",
        "INSERT INTO ExpenseGroup VALUES ('XG1','Travel group');",
        "INSERT INTO ExpenseGroupDetail VALUES ('a1b2c3d4-0000-0000-0000-000000000009','X1','XG1');"}

#Region "Helpers"

    ' Makes a database from schema.sql plus rows and opens it as Sub main opens the current
    ' database before its licence check; settings go to this test's key.
    Private Function UseDatabase(ByVal ParamArray rows() As String) As String
        Dim file As String = OpenCurrent(rows)
        gp_SetDecFormat()
        gs_BQKey = sKey
        Return file
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If IsLoaded_frmMainReceive Then frmeToolsReceive.DefInstance.Close()
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\VB and VBA Program Settings\" & sKey, False)
        gs_BQKey = "ET100"
    End Sub

    Private Shared Function Sqlite(ByVal file As String, ByVal sql As String) As String
        Dim p As Process = Process.Start(New ProcessStartInfo("sqlite3", """" & file & """ """ & sql & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
        Dim s As String = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return s
    End Function

    ' A table's rows as text; term and currency IDs appear as their names, by which the files
    ' carry them.
    Private Shared Function Rows(ByVal file As String, ByVal table As String, Optional ByVal cols As String = "*") As String
        Dim s As String = Sqlite(file, "SELECT " & cols & " FROM " & table & " ORDER BY 1;")
        For Each pair As String In Sqlite(file, "SELECT TermID, Name FROM TermsTable UNION ALL SELECT CurrencyID, Country FROM CurrencyMultiplier;").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
            s = s.Replace("|" & pair.Split("|"c)(0) & "|", "|" & pair.Split("|"c)(1) & "|")
        Next
        Return s
    End Function

    Private Shared Function NewFolder() As String
        Dim s As String = Path.Combine(Path.GetTempPath(), "etools-files-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(s)
        Return s
    End Function

    ' Runs a send routine of frmSend with "Email Later", answering its folder dialog with a new
    ' folder; returns the file written. The form is disposed, so later tests get a fresh one.
    Private Shared Function Send(ByVal frmSend As Form, ByVal sendCode As Action) As String
        Dim sFolder As String = NewFolder()
        Using d As New Dialogs()
            d.OnModal = Sub(f)
                            Dim dlg As FolderBrowserDialog = TryCast(f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(f), FolderBrowserDialog)
                            If dlg Is Nothing Then Return
                            dlg.SelectedPath = sFolder
                            f.DialogResult = DialogResult.OK
                        End Sub
            sendCode()
        End Using
        frmSend.Dispose()
        Return Directory.GetFiles(sFolder).Single()
    End Function

    Private Shared Function SendTimeEntries() As String
        frmMaintime.DefInstance.chkSkipEmail.Checked = True
        gs_sSQLTE = "SELECT * FROM TimeEntry ORDER BY TimeEntry.TEDate"
        Return Send(frmMaintime.DefInstance, Sub() gp_CreateTE(frmMaintime.DefInstance))
    End Function

    Private Shared Function SendExpenseEntries() As String
        frmMainExpense.DefInstance.chkSkipEmail.Checked = True
        gs_sSQLExp = "SELECT * FROM ExpenseLog ORDER BY ExpenseLog.ELDate"
        Return Send(frmMainExpense.DefInstance, Sub() gp_CreateExp(frmMainExpense.DefInstance))
    End Function

    ' Sends the tabs of frmMainUpdate (Employees, Clients, Activity, Expense, Projects, Project
    ' Control, Employee Control, Terms) whose letter is in sTabs, each with everything it offers;
    ' bGroups sends employee, activity and expense groups instead of the lists.
    Private Shared Function SendOther(ByVal sTabs As String, Optional ByVal bGroups As Boolean = False) As String
        With frmMainUpdate.DefInstance
            .chkSkipEmail.Checked = True
            .ChkEmpVen.Checked = Not sTabs.Contains("E") : .chkVendor.Checked = .ChkEmpVen.Checked
            .ChkClient.Checked = Not sTabs.Contains("C")
            .ChkActivity.Checked = Not sTabs.Contains("A")
            .ChkExpense.Checked = Not sTabs.Contains("X")
            .ChkProject.Checked = Not sTabs.Contains("P")
            .ChkProjCnt.Checked = Not sTabs.Contains("R")
            .ChkEmpCnt.Checked = Not sTabs.Contains("M")
            .chkTerms.Checked = Not sTabs.Contains("T")
            .OptBothEmpVen.Checked = Not bGroups : .OptEmpGrp.Checked = bGroups
            .optActiivtyGrp.Checked = bGroups : .optExpenseGrp.Checked = bGroups
            For Each c As CheckBox In {.ChkSecurity, .ChkClientAddress, .ChkClientContact, .ChkFSPR, .ChkESPR, .ChkBPR, .chkAllocateItems, .ChkAllitems}
                c.Checked = True
            Next
        End With
        isDirtyEmpVen = True : isDirtyClient = True : isDirtyActivity = True : isDirtyExpense = True
        isDirtyProject = True : isDirtyProjctn = True : isDirtEmpctn = True : isDirtyTerms = True
        Return Send(frmMainUpdate.DefInstance, Sub() gp_CreateOther(frmMainUpdate.DefInstance))
    End Function

    ' The Receive window, opened in the navigator as Receive Data opens it.
    Private Shared Function OpenReceive() As frmeToolsReceive
        frmNavigator.DefInstance.Show()
        frmeToolsReceive.DefInstance.MdiParent = frmNavigator.DefInstance
        frmeToolsReceive.DefInstance.Show()
        Return frmeToolsReceive.DefInstance
    End Function

    ' Opens the Receive window, lists sFolder, lets rules set the Rules tab, selects every file and
    ' clicks Receive, answering the message boxes; returns their texts, then the preview text.
    Private Shared Function Receive(ByVal sFolder As String, ByVal rules As Action(Of frmeToolsReceive), ByVal ParamArray answers() As DialogResult) As List(Of String)
        Using d As New Dialogs(answers)
            Dim f As frmeToolsReceive = OpenReceive()
            f.File1.Path = sFolder
            rules(f)
            For i As Integer = 0 To f.File1.Items.Count - 1
                f.File1.SetSelected(i, True)
            Next
            f.cmdreceive.PerformClick()
            d.Messages.Add(f.txtPreview.Text)
            f.cmdClose.PerformClick()
            Return d.Messages
        End Using
    End Function

    ' Checks the named option buttons of the Rules tab.
    Private Shared Sub Check(ByVal f As Form, ByVal ParamArray names() As String)
        For Each n As String In names
            CType(f.Controls.Find(n, True).Single(), RadioButton).Checked = True
        Next
    End Sub

#End Region

    ''' <summary>
    ''' A .te and an .el file, both selected, are received into an empty database; their project
    ''' is copied with its client (the time entry's last field), employee, activity and expense.
    ''' </summary>
    <Fact>
    Public Sub TimeAndExpenseFilesRoundTrip()
        Dim sFolder As String = NewFolder()
        Dim db1 As String = UseDatabase(EntryRows)
        File.Move(SendTimeEntries(), Path.Combine(sFolder, "1.te"))
        File.Move(SendExpenseEntries(), Path.Combine(sFolder, "2.el"))

        Dim db2 As String = UseDatabase()
        Dim msgs As List(Of String) = Receive(sFolder, Sub(f)
                                                           f.optTECopy.Checked = True
                                                           f.optELCopy.Checked = True
                                                       End Sub, DialogResult.Yes)
        Assert.Equal(Rows(db1, "TimeEntry", TE_COLS), Rows(db2, "TimeEntry", TE_COLS))
        Assert.Equal(Rows(db1, "ExpenseLog", EL_COLS), Rows(db2, "ExpenseLog", EL_COLS))
        Assert.Equal("P1|C1|E1" & vbLf, Rows(db2, "Project", "ProjectID, ClientID, EmployeeID"))
        Assert.Equal("C1" & vbLf, Rows(db2, "Client", "ClientID"))
        Assert.Equal("E1" & vbLf, Rows(db2, "Employee", "EmployeeID"))
        Assert.Equal("A1" & vbLf, Rows(db2, "Activity", "ActivityID"))
        Assert.Equal("X1" & vbLf, Rows(db2, "Expense", "ExpID"))
        Assert.Contains("Time Entry Records Transferred As Per Data Receive Rules!", msgs)
        Assert.Empty(Directory.GetFiles(sFolder))
    End Sub

    ''' <summary>
    ''' Time entry rules: duplicates skipped, overwritten or added new; a missing project skipped,
    ''' or asked about (No skips, Yes copies it).
    ''' </summary>
    <Fact>
    Public Sub TimeEntryRules()
        Dim db As String = UseDatabase(EntryRows)
        Dim sFolder As String = Path.GetDirectoryName(SendTimeEntries())
        Dim sSent As String = Rows(db, "TimeEntry", TE_COLS)
        Sqlite(db, "DELETE FROM TimeEntry WHERE TEDescription<>'Plan'; UPDATE TimeEntry SET TEDescription='Changed';")
        Dim msgs As List(Of String)

        msgs = Receive(sFolder, Sub(f) f.chkTEDupe.Checked = True, DialogResult.No)
        Assert.Equal("Changed|Draw|Survey|", Rows(db, "TimeEntry", "TEDescription").Replace(vbLf, "|"))
        Assert.EndsWith("Dupe Time Entry Record Found at 2  --  Ignored!", msgs.Last())

        Receive(sFolder, Sub(f)
                             f.chkTEDupe.Checked = False
                             f.chkDupeTEoverwrite.Checked = True
                         End Sub, DialogResult.No)
        Assert.Equal(sSent, Rows(db, "TimeEntry", TE_COLS))

        Receive(sFolder, Sub(f)
                             f.chkTEDupe.Checked = False
                             f.chkDupeTENew.Checked = True
                         End Sub, DialogResult.No)
        Assert.Equal("Draw|Draw|Plan|Plan|Survey|Survey|", Rows(db, "TimeEntry", "TEDescription").Replace(vbLf, "|"))

        db = UseDatabase()
        msgs = Receive(sFolder, Sub(f) f.optTENoCopy.Checked = True, DialogResult.No)
        Assert.Equal("", Rows(db, "TimeEntry"))
        Assert.Contains("Project(s) are not existing." & vbCrLf & "Please check the option for copy project related data.", msgs)

        msgs = Receive(sFolder, Sub(f) f.optTEAskCopy.Checked = True, DialogResult.No)
        Assert.Equal("", Rows(db, "TimeEntry") & Rows(db, "Project"))
        Assert.StartsWith("One or more Time Entry(s) are associated with a Project :P1 that does not exist", msgs(0))

        Receive(sFolder, Sub(f) f.optTEAskCopy.Checked = True, DialogResult.Yes, DialogResult.OK, DialogResult.No)
        Assert.Equal(sSent, Rows(db, "TimeEntry", TE_COLS))
        Assert.Equal("P1" & vbLf, Rows(db, "Project", "ProjectID"))
    End Sub

    ''' <summary>
    ''' Two .ot files, together holding every section that the send-other-data job writes, are
    ''' received into an empty database; every table's rows match, memos with an apostrophe
    ''' included.
    ''' </summary>
    <Fact>
    Public Sub OtherDataRoundTrip()
        Dim sFolder As String = NewFolder()
        Dim db1 As String = UseDatabase(OtherRows)
        File.Move(SendOther("ECAXPRMT"), Path.Combine(sFolder, "1.ot"))
        File.Move(SendOther("EAX", bGroups:=True), Path.Combine(sFolder, "2.ot"))

        Dim db2 As String = UseDatabase()
        Dim msgs As List(Of String) = Receive(sFolder, Sub(f) Return, DialogResult.Yes)
        For Each t As String In {"Employee", "SecurityTable", "Client", "ClientContact", "Activity", "Expense", "FeeSchedule",
                                 "FeeScheduleDetail", "FeeScheduleExp", "FeeScheduleExpDetail", "Budget", "BudgetActivity",
                                 "BudgetExpense", "Project", "ProjectControl", "EmployeeProjectData", "EmployeeGroup",
                                 "ActivityGroup", "ActivityGroupDetail", "ExpenseGroup", "ExpenseGroupDetail"}
            Assert.Equal(t & vbLf & Rows(db1, t), t & vbLf & Rows(db2, t))
        Next
        Assert.Equal(Rows(db1, "TermsTable", "Name, GraceDays"), Rows(db2, "TermsTable", "Name, GraceDays"))
        Assert.Equal(Rows(db1, "CurrencyMultiplier", "Country"), Rows(db2, "CurrencyMultiplier", "Country"))
        Assert.Equal(Rows(db1, "EmployeeControl", "EmployeeControlID, EmployeeID, ControlType, ControlID, Billable"), Rows(db2, "EmployeeControl", "EmployeeControlID, EmployeeID, ControlType, ControlID, Billable"))
        Assert.Equal(Rows(db1, "EmployeeGroupDetail", "EGDetailID, EmployeeID, EGID"), Rows(db2, "EmployeeGroupDetail", "EGDetailID, EmployeeID, EGID"))
        Assert.Equal(2, msgs.Where(Function(m) m = "Other Data Transferred As Per Data Receive Rules!").Count())
        Assert.DoesNotContain(msgs, Function(m) m.StartsWith("The receive process is stopped!"))
        Assert.Empty(Directory.GetFiles(sFolder))
    End Sub

    ''' <summary>
    ''' An activity code is sent with the account that it names as income account (&lt;ACC&gt;);
    ''' received into an empty database, the account is added to AccountList.
    ''' </summary>
    <Fact>
    Public Sub ActivityAccountRoundTrip()
        UseDatabase(OtherRows.Concat({"INSERT INTO AccountList VALUES ('I1','Fees','Income');"}).ToArray())
        Dim sFile As String = SendOther("A")
        Assert.Contains(vbTab & "<ACC>" & vbTab & "I1" & vbTab & "Fees" & vbTab & "A1" & vbTab & "Income" & vbTab & "<ACC/>", File.ReadAllText(sFile))

        Dim db2 As String = UseDatabase()
        Receive(Path.GetDirectoryName(sFile), Sub(f) Return, DialogResult.Yes)
        Assert.Equal("I1|Fees|Income" & vbLf, Rows(db2, "AccountList"))
    End Sub

    ''' <summary>
    ''' Rules of the expense code, project and employee control families for records the database
    ''' already has: kept (noted in the preview), asked about (No keeps, Yes overwrites), overwritten.
    ''' </summary>
    <Fact>
    Public Sub OtherDataRules()
        Dim db As String = UseDatabase(OtherRows)
        Dim sFolder As String = Path.GetDirectoryName(SendOther("XPM"))
        Dim state As Func(Of String()) = Function() {Rows(db, "Expense"), Rows(db, "Project"), Rows(db, "EmployeeControl", "EmployeeControlID, EmployeeID, ControlType, ControlID, Billable")}
        Dim sent() As String = state()
        Const CHANGE As String = "UPDATE Expense SET ExpDescription='Changed'; UPDATE Project SET ProjectName='Changed', ProjectConAmt=1; UPDATE EmployeeControl SET Billable=0;"
        Sqlite(db, CHANGE)
        Dim changed() As String = state()

        Dim msgs As List(Of String) = Receive(sFolder, Sub(f) Check(f, "OptExpenseNO", "OptProjectNO", "OptFSNO", "OptEFSNO", "OptBudgetNO", "OptECNo"), DialogResult.No)
        Assert.Equal(changed, state())
        Assert.Contains("Dupe Project Found at 0  --  Ignored!", msgs.Last())

        msgs = Receive(sFolder, Sub(f) Check(f, "OptExpenseABO", "OptProjectABO", "OptFSNO", "OptEFSNO", "OptBudgetNO", "OptECNo"), DialogResult.No, DialogResult.Yes, DialogResult.No)
        Assert.StartsWith(" Do you want to overwrite Expense ID = X1", msgs(0))
        Assert.StartsWith(" Do you want to Overwrite Project with ProjectID = P1", msgs(1))
        Assert.Equal({changed(0), sent(1), changed(2)}, state())

        Sqlite(db, CHANGE)
        Receive(sFolder, Sub(f) Check(f, "OptExpenseO", "OptProjectO", "OptFSO", "OptEFSO", "OptBudgetO", "OptECO"), DialogResult.No)
        Assert.Equal(sent, state())
    End Sub

    ''' <summary>
    ''' Employee control, Ask: E1's controls are overwritten (Yes), E2's are kept (No), and E2's
    ''' received control that the database lacks is not added either.
    ''' </summary>
    <Fact>
    Public Sub EmployeeControlAskKeepsTheControlsOfADeclinedEmployee()
        Dim db As String = UseDatabase(OtherRows.Concat({"INSERT INTO EmployeeControl VALUES ('a1b2c3d4-0000-0000-0000-00000000000a','E2',1,'P1',-1,NULL);"}).ToArray())
        Dim sFolder As String = Path.GetDirectoryName(SendOther("M"))
        Sqlite(db, "UPDATE EmployeeControl SET EmployeeControlID='a1b2c3d4-0000-0000-0000-00000000000b', ControlType=2, ControlID='A1' WHERE EmployeeID='E2';")
        Dim msgs As List(Of String) = Receive(sFolder, Sub(f) Check(f, "OptECAsk"), DialogResult.Yes, DialogResult.No)
        Assert.StartsWith(" Do you want to overwrite EmployeeControl of the Employee :E2", msgs(1))
        Assert.Equal("a1b2c3d4-0000-0000-0000-000000000006|E1|P1" & vbLf & "a1b2c3d4-0000-0000-0000-00000000000b|E2|A1" & vbLf,
                     Rows(db, "EmployeeControl", "EmployeeControlID, EmployeeID, ControlID"))
    End Sub

    ''' <summary>
    ''' Project control and its allocate items name a project, employee and activity that the
    ''' database lacks: each is asked about; No receives nothing, Yes adds them and the rows.
    ''' </summary>
    <Fact>
    Public Sub SectionsReferringToMissingProjectOrEmployee()
        Dim db1 As String = UseDatabase(OtherRows)
        Dim sFolder As String = Path.GetDirectoryName(SendOther("R"))
        Dim db2 As String = UseDatabase()

        Dim msgs As List(Of String) = Receive(sFolder, Sub(f) Check(f, "OptProjctnABO"), DialogResult.No)
        Assert.StartsWith("The Project Control record being copied has Project ID: P1 associated with it that does not exist", msgs(0))
        Assert.Equal("", Rows(db2, "Project") & Rows(db2, "ProjectControl") & Rows(db2, "EmployeeProjectData"))

        msgs = Receive(sFolder, Sub(f) Check(f, "OptProjctnABO"), DialogResult.Yes)
        Assert.Contains(msgs, Function(m) m.StartsWith("The Project Control Allocate Item record being copied has Employee ID: E1"))
        Assert.Equal(Rows(db1, "ProjectControl") & Rows(db1, "EmployeeProjectData"), Rows(db2, "ProjectControl") & Rows(db2, "EmployeeProjectData"))
        Assert.Equal("P1|eTools created this Project." & vbLf, Rows(db2, "Project", "ProjectID, ProjectName"))
        Assert.Equal("E1" & vbLf & "A1" & vbLf, Rows(db2, "Employee", "EmployeeID") & Rows(db2, "Activity", "ActivityID"))
    End Sub

    ''' <summary>
    ''' The Receive tab lists the .ot, .el and .te files of the folder chosen in the folder list;
    ''' Delete removes the selected file after asking.
    ''' </summary>
    <Fact>
    Public Sub FileListAndDelete()
        UseDatabase()
        Dim sFolder As String = NewFolder()
        For Each s As String In {"a.te", "b.el", "c.ot", "d.txt"}
            File.WriteAllText(Path.Combine(sFolder, s), "x")
        Next
        Dim f As frmeToolsReceive = OpenReceive()
        f.Dir1.Path = sFolder
        Assert.Equal({"a.te", "b.el", "c.ot"}, f.File1.Items.Cast(Of String)().ToArray())
        f.File1.SetSelected(1, True)
        Using d As New Dialogs(DialogResult.No)
            f.cmdDelete.PerformClick()
        End Using
        Assert.True(File.Exists(Path.Combine(sFolder, "b.el")))
        f.File1.SetSelected(1, True)
        Using d As New Dialogs(DialogResult.Yes)
            f.cmdDelete.PerformClick()
            Assert.Equal("Would you like to Delete the selected File(s)?", d.Messages.Single())
        End Using
        Assert.False(File.Exists(Path.Combine(sFolder, "b.el")))
        Assert.Equal({"a.te", "c.ot"}, f.File1.Items.Cast(Of String)().ToArray())
    End Sub

    ''' <summary>
    ''' Download settings: Save stores them where Load, the download and the navigator read them,
    ''' Restore puts the stored values back; closing the window stores the rules and the last folder
    ''' browsed, and the next Load reads them back.
    ''' </summary>
    <Fact>
    Public Sub SettingsAndRulesStoredAndReadBack()
        UseDatabase()
        Dim sFolder As String = NewFolder(), sUpdates As String = NewFolder()
        Dim f As frmeToolsReceive = OpenReceive()
        f.UltraTabControl1.Tabs("Download Settings And Options").Selected = True
        Dim checks() As CheckBox = {f.chkfollocation, f.ChkDelete, f.ChkDelete2, f.chkAutoUpdate, f.chkAutoUpdateLoc, f.ChkADData, f.chkOnExit, f.chkOnStartup, f.ChkMinutes, f.ChkAskMe}
        Dim saved() As Boolean = {True, False, True, True, True, True, True, False, True, False}
        For i As Integer = 0 To checks.Length - 1
            checks(i).Checked = saved(i)
        Next
        f.txtAutoFolder.Text = sFolder : f.txtAutoUpdatefolder.Text = sUpdates : f.txtnotifymin.Text = "15"
        f.cmdSaveSettings.PerformClick()
        Assert.Equal(sFolder, gf_GetRegSetting(gs_BQKey, "GENERAL", "FOLDER_LOC"))
        Assert.Equal("1", gf_GetRegSetting(gs_BQKey, "GENERAL", "Automatically_Download"))
        Assert.Equal(sFolder, gs_DownloadFolder)
        Assert.Equal(sFolder, f.File1.Path)

        For Each c As CheckBox In checks
            c.Checked = Not c.Checked
        Next
        f.txtAutoFolder.Text = "" : f.txtAutoUpdatefolder.Text = "" : f.txtnotifymin.Text = "60"
        f.ButtonRestore.PerformClick()
        Assert.Equal(saved, checks.Select(Function(c) c.Checked).ToArray())
        Assert.Equal({sFolder, sUpdates, "15"}, {f.txtAutoFolder.Text, f.txtAutoUpdatefolder.Text, f.txtnotifymin.Text})

        f.chkfollocation.Checked = False : f.ChkADData.Checked = False
        f.cmdSaveSettings.PerformClick()
        f.Dir1.Path = sUpdates
        f.optTEAskCopy.Checked = True : f.chkTEDupe.Checked = False : f.chkDupeTENew.Checked = True
        f.UltraTabControl1.Tabs("Receive Data").Selected = True
        f.cmdClose.PerformClick()
        Assert.True(f.IsDisposed)
        f = OpenReceive()
        Assert.Equal({sUpdates, sUpdates}, {f.Dir1.Path, f.File1.Path})
        Assert.True(f.optTEAskCopy.Checked And Not f.chkTEDupe.Checked And f.chkDupeTENew.Checked And f.DupeTEUncheck.Enabled)
    End Sub
End Class
