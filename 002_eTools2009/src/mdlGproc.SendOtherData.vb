Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Net
Imports System.Net.Mail
Imports System.Runtime.InteropServices

Partial Module mdlGproc

    ' The security query of the Employee/Vendor tab (ChkSecurity) and the counts that fp_BuildRS
    ' keeps for it, for the accounts and for the project control allocate items.
    Public sSQLSec As String
    Public rsSecCount As Long
    Public rsAcctCount As Long
    Public rsAICount As Long
    ' sSQLAcct holds the accounts of one tab's selection, of the Activity tab (True) or of the
    ' Expense tab (False), whichever selected codes last; a tab empties it only when it is its own.
    Private fb_AcctOfActivity As Boolean
    ' fp_BuildRS's size estimate in units of 1024 characters: each count times the length of the
    ' record template of its section.
    Public Total_Size As Double
    Public AC1, CL1, PR1, EC1, FS1, FSD1, EV1, PC1, SEC1, TER1 As String

#Region "Time and expense counts"

    ''' <summary>
    ''' Counts the unsent time entries that frmMaintime's Refresh selected in gs_sSQLTE, with the
    ''' count query that gp_CreateTE uses, shows " Selected Records = n" and enables View and Send
    ''' only when n is above zero. Errors go to the caller.
    ''' </summary>
    Public Sub gp_BuildRS()
        fp_CountSelection(Replace(Replace(gs_sSQLTE, "*", "COUNT(TimeEntry.TEDate)"), "ORDER BY TimeEntry.TEDate", " "), frmMaintime.DefInstance.Label10, frmMaintime.DefInstance.cmdView, frmMaintime.DefInstance.cmdSend)
    End Sub

    ''' <summary>
    ''' The same for frmMainExpense and gs_sSQLExp, with gp_CreateExp's count query.
    ''' </summary>
    Public Sub BuildRS()
        fp_CountSelection(Replace(Replace(gs_sSQLExp, "*", "COUNT(ExpenseLog.ELDate)"), "ORDER BY ExpenseLog.ELDate", " "), frmMainExpense.DefInstance.Label10, frmMainExpense.DefInstance.cmdView, frmMainExpense.DefInstance.cmdSend)
    End Sub

    Private Sub fp_CountSelection(ByVal sSQL As String, ByVal lblCount As Label, ByVal cmdView As Button, ByVal cmdSend As Button)
        Dim cmdCount As OleDb.OleDbCommand
        Dim lCount As Long

        If cnGlobal.State = ConnectionState.Closed Then cnGlobal.Open()
        cmdCount = New OleDb.OleDbCommand(sSQL, cnGlobal)
        lCount = CLng(cmdCount.ExecuteScalar)
        cmdCount.Dispose()
        lblCount.Text = " Selected Records = " & lCount
        cmdView.Enabled = (lCount > 0)
        cmdSend.Enabled = (lCount > 0)
    End Sub

#End Region

#Region "Other data: selection"

    ''' <summary>
    ''' Builds the selection SQL of one frmMainUpdate tab (TabName as the form's Refresh passes it)
    ''' from that tab's filters and options, then counts it through fp_BuildRS. A tab whose "Do not
    ''' send" box is ticked selects nothing. fp_BuildRS, the fp_Send writers and View run these
    ''' strings as plain text, so the filter values go in as quoted literals, quotes doubled, and
    ''' dates as the sibling forms write them (#M/D/YYYY#, or 'M/D/YYYY' on the SQL provider).
    ''' fp_BuildRS cuts the group, employee and vendor queries at their first "(" and drops their
    ''' last character, hence the form "SELECT * FROM t WHERE (...);".
    ''' </summary>
    Public Sub fp_BuildSQLString(ByVal TabName As String)
        Dim sW As String = ""

        With frmMainUpdate.DefInstance
            Select Case TabName
                Case "EmpVen"
                    sSQLEV = "" : sSQLEGID = "" : sSQLEGD = "" : sSQLSec = ""
                    If Not (.ChkEmpVen.Checked Or .chkVendor.Checked) Then
                        If .OptEmpGrp.Checked Or .OptVenGrp.Checked Then
                            sW = If(.OptVenGrp.Checked, "IsVendorGroup=-1", "(IsVendorGroup=0 OR IsVendorGroup IS NULL)")
                            If .OptFromEmployeeGrp.Checked Then fp_SQLAnd(sW, fp_SQLRange("EGID", .cmbemployeeGrp1.Text, .cmbemployeeGrp2.Text))
                            sSQLEGID = fp_SQLSelect("EmployeeGroup", sW)
                            sSQLEGD = fp_SQLSelect("EmployeeGroupDetail", fp_SQLIn("EGID", "EmployeeGroup", sW))
                        Else
                            If .OptEmployee.Checked Then sW = "IsSub=0"
                            If .OptVendor.Checked Then sW = "IsSub=-1"
                            If .OptFromEmployee.Checked Then fp_SQLAnd(sW, fp_SQLRange("EmployeeID", .cmbemployee1.Text, .cmbemployee2.Text))
                            If .OptFromDateEmp.Checked Then fp_SQLAnd(sW, fp_SQLDateRange("EmpDateHired", .cmbDateEmployee1.Value, .cmbDateEmployee2.Value))
                            If .OptFromStateEmp.Checked Then fp_SQLAnd(sW, fp_SQLRange("EmpState", .cmbstateemp1.Text, .cmbstateemp2.Text))
                            sSQLEV = fp_SQLSelect("Employee", sW)
                            If .ChkSecurity.Checked Then sSQLSec = "SELECT ModuleID, EmployeeID, Settings FROM SecurityTable WHERE " & fp_SQLIn("EmployeeID", "Employee", sW) & ";"
                        End If
                    End If
                    fp_BuildRS(If(.OptEmpGrp.Checked Or .OptVenGrp.Checked, "EmpOrVenGrp", "EmpVen"))

                Case "CLIENT"
                    sSQLCl = "" : sSQLCliContact = ""
                    If Not .ChkClient.Checked Then
                        If .OptFromClient.Checked Then fp_SQLAnd(sW, fp_SQLRange("ClientID", .cmbclient1.Text, .cmbclient2.Text))
                        If .OptFromDateCL.Checked Then fp_SQLAnd(sW, fp_SQLDateRange("ClientSince", .cmbDateClient1.Value, .cmbDateClient2.Value))
                        If .OptFromStateCL.Checked Then fp_SQLAnd(sW, fp_SQLRange("ClientState", .cmbstatecl1.Text, .cmbstatecl2.Text))
                        sSQLCl = fp_SQLSelect("Client", sW)
                        If .ChkClientContact.Checked Then sSQLCliContact = fp_SQLSelect("ClientContact", fp_SQLIn("ClientID", "Client", sW))
                    End If
                    fp_BuildRS("CLIENT")

                Case "ACTIVITY"
                    sSQLAc = "" : sSQLAGID = "" : sSQLAGD = ""
                    If fb_AcctOfActivity Then sSQLAcct = ""
                    If Not .ChkActivity.Checked Then
                        If .optActiivtyGrp.Checked Then
                            ' Group queries always carry a WHERE: View replaces one without it by
                            ' a two-column list that the group writer cannot read.
                            sW = "AGID IS NOT NULL"
                            If .OptFromActivityGrp.Checked Then sW = fp_SQLRange("AGID", .cmbActivityGrp1.Text, .cmbActivityGrp2.Text)
                            sSQLAGID = fp_SQLSelect("ActivityGroup", sW)
                            sSQLAGD = fp_SQLSelect("ActivityGroupDetail", fp_SQLIn("AGID", "ActivityGroup", sW))
                        Else
                            If .OptFromActivity.Checked Then fp_SQLAnd(sW, fp_SQLRange("ActivityID", .cmbActivity1.Text, .cmbActivity2.Text))
                            If .OptActivityB.Checked Then fp_SQLAnd(sW, "ActivityBillable=-1")
                            If .OptActivityNB.Checked Then fp_SQLAnd(sW, "(ActivityBillable=0 OR ActivityBillable IS NULL)")
                            sSQLAc = fp_SQLSelect("Activity", sW)
                            sSQLAcct = fp_SQLAccounts("Activity", "ActivityID", sW)
                            fb_AcctOfActivity = True
                        End If
                    End If
                    fp_BuildRS(If(.optActiivtyGrp.Checked, "ActGrp", "ACTIVITY"))

                Case "EXP"
                    sSQLEx = "" : sSQLEXGID = "" : sSQLEXGD = ""
                    If Not fb_AcctOfActivity Then sSQLAcct = ""
                    If Not .ChkExpense.Checked Then
                        If .optExpenseGrp.Checked Then
                            sW = "XGID IS NOT NULL"
                            If .OptFromExpenseGrp.Checked Then sW = fp_SQLRange("XGID", .cmbexpenseGrp1.Text, .cmbexpenseGrp2.Text)
                            sSQLEXGID = fp_SQLSelect("ExpenseGroup", sW)
                            sSQLEXGD = fp_SQLSelect("ExpenseGroupDetail", fp_SQLIn("XGID", "ExpenseGroup", sW))
                        Else
                            If .OptFromExpense.Checked Then fp_SQLAnd(sW, fp_SQLRange("ExpID", .cmbexpense1.Text, .cmbexpense2.Text))
                            If .OptExpenseB.Checked Then fp_SQLAnd(sW, "ExpBillable=-1")
                            If .OptExpenseNB.Checked Then fp_SQLAnd(sW, "(ExpBillable=0 OR ExpBillable IS NULL)")
                            sSQLEx = fp_SQLSelect("Expense", sW)
                            sSQLAcct = fp_SQLAccounts("Expense", "ExpID", sW)
                            fb_AcctOfActivity = False
                        End If
                    End If
                    fp_BuildRS(If(.optExpenseGrp.Checked, "ExpGrp", "EXP"))

                Case "PROJ"
                    sSQLPr = "" : sSQLFSID = "" : sSQLFSD = "" : sSqlEFSID = "" : sSqlEFSD = "" : sSQLBud = "" : sSQLBudA = "" : sSQLBudE = ""
                    If Not .ChkProject.Checked Then
                        If .OptFromIDPR.Checked Then fp_SQLAnd(sW, fp_SQLRange("ProjectID", .cmbproject1.Text, .cmbproject2.Text))
                        If .OptFromSPR.Checked Then fp_SQLAnd(sW, fp_SQLRange("ProjectState", .cmbstate1.Text, .cmbstate2.Text))
                        If .OptFromCIDPR.Checked Then fp_SQLAnd(sW, fp_SQLRange("ClientID", .cmbcid1.Text, .cmbcid2.Text))
                        If .OptFromEIDPR.Checked Then fp_SQLAnd(sW, fp_SQLRange("EmployeeID", .cmbeid1.Text, .cmbeid2.Text))
                        If .OptFromDatePR.Checked Then fp_SQLAnd(sW, fp_SQLDateRange("ProjectStartDate", .CmbDatePR1.Value, .CmbDatePR2.Value))
                        If .CmbStatusPR.Text.Trim <> "" And .CmbStatusPR.Text.Trim <> "All" Then fp_SQLAnd(sW, "ProjectStatus='" & .CmbStatusPR.Text.Trim.Replace("'", "''") & "'")
                        sSQLPr = fp_SQLSelect("Project", sW)
                        ' Fee schedules and budgets are those the selected projects use.
                        If .ChkFSPR.Checked Then
                            sSQLFSID = fp_SQLSelect("FeeSchedule", fp_SQLIn("FSID", "Project", sW))
                            sSQLFSD = fp_SQLSelect("FeeScheduleDetail", fp_SQLIn("FSID", "Project", sW))
                        End If
                        If .ChkESPR.Checked Then
                            sSqlEFSID = fp_SQLSelect("FeeScheduleExp", fp_SQLIn("FSExpID", "Project", sW))
                            sSqlEFSD = fp_SQLSelect("FeeScheduleExpDetail", fp_SQLIn("FSExpID", "Project", sW))
                        End If
                        If .ChkBPR.Checked Then
                            sSQLBud = fp_SQLSelect("Budget", fp_SQLIn("BudgetID", "Project", sW))
                            sSQLBudA = fp_SQLSelect("BudgetActivity", fp_SQLIn("BudgetID", "Project", sW))
                            sSQLBudE = fp_SQLSelect("BudgetExpense", fp_SQLIn("BudgetID", "Project", sW))
                        End If
                    End If
                    fp_BuildRS("PROJ")

                Case "Projctn"
                    sSQLPC = "" : sSQLAI = ""
                    If Not .ChkProjCnt.Checked Then
                        If .OptFromprojectctn.Checked Then sW = fp_SQLRange("ProjectID", .cmbProjctn1.Text, .cmbProjctn2.Text)
                        If .chkAllocateItems.Checked Then sSQLAI = fp_SQLSelect("EmployeeProjectData", sW)
                        ' ControlType 1 Employee, 2 Activity, 3 Expense; none ticked: all types.
                        fp_SQLAnd(sW, fp_SQLTypes(.ChkPCEmp.Checked, .ChkPCAct.Checked, .ChkPCExp.Checked))
                        sSQLPC = fp_SQLSelect("ProjectControl", sW)
                    End If
                    fp_BuildRS("Projctn")

                Case "EmpCtn"
                    sSQLEC = "" : sSQlEcAI = ""
                    If Not .ChkEmpCnt.Checked Then
                        If .OptfromEmpctn.Checked Then sW = fp_SQLRange("EmployeeID", .cmbEmpCFrom.Text, .cmbEmpCTo.Text)
                        If .ChkAllitems.Checked Then sSQlEcAI = fp_SQLSelect("EmployeeProjectData", sW)
                        ' ControlType 1 Project, 2 Activity, 3 Expense; none ticked: all types.
                        fp_SQLAnd(sW, fp_SQLTypes(.ChkProj.Checked, .ChkAct.Checked, .ChkExp.Checked))
                        sSQLEC = fp_SQLSelect("EmployeeControl", sW)
                    End If
                    fp_BuildRS("EmpCtn")

                Case "Terms"
                    sSQLTR = ""
                    If Not .chkTerms.Checked Then
                        If .OptFromTerms.Checked Then sW = fp_SQLRange("Name", .cmbTerms1.Text, .cmbTerms2.Text)
                        sSQLTR = fp_SQLSelect("TermsTable", sW)
                    End If
                    fp_BuildRS("Terms")
            End Select
        End With
    End Sub

    Private Function fp_SQLSelect(ByVal sTable As String, ByVal sWhere As String) As String
        Return "SELECT * FROM " & sTable & If(sWhere = "", "", " WHERE (" & sWhere & ")") & ";"
    End Function

    ' The AccountList rows named as income or expense account by the selected rows of sTable, one
    ' per such row, with its sID third: the fields fp_sendAccounts writes.
    Private Function fp_SQLAccounts(ByVal sTable As String, ByVal sID As String, ByVal sWhere As String) As String
        Return "SELECT AccountList.AccountID, AccountList.AccountName, " & sTable & "." & sID & ", AccountList.AccountTypeID FROM AccountList, " & sTable &
            " WHERE (AccountList.AccountID=" & sTable & ".IncomeAccountID OR AccountList.AccountID=" & sTable & ".ExpenseAccountID)" & If(sWhere = "", "", " AND (" & sWhere & ")") & ";"
    End Function

    ' "sColumn IN (SELECT sColumn FROM sTable WHERE (sWhere))": the rows that belong to the
    ' selected rows of sTable.
    Private Function fp_SQLIn(ByVal sColumn As String, ByVal sTable As String, ByVal sWhere As String) As String
        Return sColumn & " IN (SELECT " & sColumn & " FROM " & sTable & If(sWhere = "", "", " WHERE (" & sWhere & ")") & ")"
    End Function

    Private Sub fp_SQLAnd(ByRef sWhere As String, ByVal sCondition As String)
        If sCondition = "" Then Exit Sub
        If sWhere <> "" Then sWhere = sWhere & " AND "
        sWhere = sWhere & sCondition
    End Sub

    Private Function fp_SQLRange(ByVal sColumn As String, ByVal sFrom As String, ByVal sTo As String) As String
        Return "(" & sColumn & " BETWEEN '" & sFrom.Trim.Replace("'", "''") & "' AND '" & sTo.Trim.Replace("'", "''") & "')"
    End Function

    Private Function fp_SQLDateRange(ByVal sColumn As String, ByVal dFrom As Date, ByVal dTo As Date) As String
        Dim sQ As String = If(UCase(gs_DataProvider) = "SQL", "'", "#")
        Return "(" & sColumn & " BETWEEN " & sQ & MakeUSDATE(dFrom.Date, False) & sQ & " AND " & sQ & MakeUSDATE(dTo.Date, False) & sQ & ")"
    End Function

    Private Function fp_SQLTypes(ByVal bType1 As Boolean, ByVal bType2 As Boolean, ByVal bType3 As Boolean) As String
        Dim sTypes As String = If(bType1, ",1", "") & If(bType2, ",2", "") & If(bType3, ",3", "")
        If sTypes = "" Then Return ""
        Return "ControlType IN (" & sTypes.Substring(1) & ")"
    End Function

#End Region

#Region "Other data: the .ot file"

    ''' <summary>
    ''' Writes the sections selected on frmMainUpdate to a ".ot" file through OutputStream: one
    ''' header line, then one line per section from the fp_Send writers. The file is then kept in
    ''' a chosen folder (Email Later), or mailed by MAPI or SMTP and handled as gp_CreateTE does.
    ''' frmForm is not used; the form read is frmMainUpdate.DefInstance.
    ''' </summary>
    Public Sub gp_CreateOther(ByVal frmForm As System.Windows.Forms.Form)
        Dim frmProg As New frmSendReceive
        Dim sFileName, sFilePath, sBody, sSetting As String
        Dim sList() As String
        Dim lTotal As Long
        Dim i As Integer

        With frmMainUpdate.DefInstance
            Try
                If .chkSkipEmail.CheckState = CheckState.Unchecked And (.Txt_From.Text.Trim = "" Or .txt_To.Text.Trim = "") Then
                    MessageBox.Show("Email From and To cannot be blank", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If cnGlobal.State = ConnectionState.Closed Then cnGlobal.Open()
                ' Tabs changed since they were last counted are counted again first, so the counts
                ' below and the writers agree.
                If isDirtyEmpVen Then fp_BuildSQLString("EmpVen") : isDirtyEmpVen = False
                If isDirtyClient Then fp_BuildSQLString("CLIENT") : isDirtyClient = False
                If isDirtyActivity Then fp_BuildSQLString("ACTIVITY") : isDirtyActivity = False
                If isDirtyExpense Then fp_BuildSQLString("EXP") : isDirtyExpense = False
                If isDirtyProject Then fp_BuildSQLString("PROJ") : isDirtyProject = False
                If isDirtyProjctn Then fp_BuildSQLString("Projctn") : isDirtyProjctn = False
                If isDirtEmpctn Then fp_BuildSQLString("EmpCtn") : isDirtEmpctn = False
                If isDirtyTerms Then fp_BuildSQLString("Terms") : isDirtyTerms = False
                If rsEVCount + rsCLCount + rsACCount + rsECCount + rsPRCount + rsPCCount + rsAICount + rsEmpCntlCount + rsEmpAICount + rsTRCount <= 0 Then
                    MessageBox.Show("No records selected", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' Every writer moves the bar up to its own count, so the sum of all counts bounds it.
                lTotal = rsEVCount + rsSecCount + rsCLCount + rsCliContactCount + rsACCount + rsECCount + rsPRCount + rsFSPRcount + rsFSDCount + rsEFSPRcount + rsEFSDCount + rsBudgetCount + rsBudgetACount + rsBudgetECount + rsPCCount + rsAICount + rsEmpCntlCount + rsEmpAICount + rsTRCount
                ' The client and project writers name terms and currencies from g_dsTC.
                gp_FillTermsANDCurrencyDataTables(0)

                If IsDBNull(gs_UserID) OrElse gs_UserID = String.Empty Then gs_UserID = "SUPERVISOR"
                sFileName = UCase(gs_UserID) & "_" & Format(Now, "dd MMM yyy hhmmss") & ".ot"
                If .chkSkipEmail.CheckState = CheckState.Checked Then
                    Dim dlg As New FolderBrowserDialog
                    dlg.ShowDialog()
                    If dlg.SelectedPath = "" Then
                        MessageBox.Show("Please select the path for the file", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    sFilePath = dlg.SelectedPath & "\" & sFileName
                Else
                    sFilePath = AppPath & "\" & sFileName
                End If
                OutputStream = New StreamWriter(sFilePath, False, System.Text.Encoding.Default)

                frmNavigator.DefInstance.Visible = False
                frmProg.PictureBox1.Visible = True
                frmProg.PictureBox2.Visible = False
                frmProg.UltraLabel2.Text = frmProg.UltraLabel2.Text & gs_DBName
                frmProg.Show()
                frmProg.UltraProgressBar1.Maximum = lTotal

                OutputStream.WriteLine("eUpdate" & vbTab & "File Sent Using " & Application.ProductName & " Version " & gs_Version & vbTab & "Sent on: " & FormatDateTime(Now, DateFormat.LongDate) & "  " & FormatDateTime(Now, DateFormat.LongTime) & vbTab & "Using data from: " & gs_DBName & vbTab & "END OF HEADER DATA")

                ' Each writer checks its own "Do not send" box and count, and sets fb_DataOK; the
                ' first failure stops the file. Fee schedules and budgets are only collected, and
                ' go out on the project line, so they come before it; their strings and the terms
                ' string are emptied first, as their writers do not always empty them. The receiver
                ' reads one <ACC> section, the accounts of the tab that built sSQLAcct, after
                ' that tab's section.
                fb_DataOK = True
                fp_SendEmpOrVenGrp(frmProg)
                If fb_DataOK Then fp_SendSecurity(frmProg)
                If fb_DataOK Then fp_sendClientdata(frmProg)
                If fb_DataOK Then fp_sendClientContact(frmProg)
                If fb_DataOK Then
                    If .optActiivtyGrp.Checked Then fp_SendActGrp(frmProg) Else fp_sendActivitydata(frmProg)
                End If
                If fb_DataOK And sSQLAcct <> "" And fb_AcctOfActivity Then fp_sendAccounts(True)
                If fb_DataOK Then
                    If .optExpenseGrp.Checked Then fp_SendExpGrp(frmProg) Else fp_sendExpensedata(frmProg)
                End If
                If fb_DataOK And sSQLAcct <> "" And Not fb_AcctOfActivity Then fp_sendAccounts(False)
                MyDataFeeSchedule = "" : MyDataFeeSchDetail = "" : MyDataEFeeSchedule = "" : MyDataEFeeSchDetail = ""
                MyDataBudget = "" : MyDataBudgetActivity = "" : MyDataBudgetExpense = "" : MyDataTER = ""
                If fb_DataOK Then fp_sendFeeSchedule(frmProg)
                If fb_DataOK Then fp_SendExpFeeSchedule(frmProg)
                If fb_DataOK Then fp_SendBudgetDetails(frmProg)
                If fb_DataOK Then fp_sendProjectdata(frmProg)
                If fb_DataOK Then fp_SendTerms(frmProg)
                If fb_DataOK Then fp_SendProjControl(frmProg)
                ' The allocate-items blocks set the bar's maximum to their own total.
                frmProg.UltraProgressBar1.Maximum = lTotal
                If fb_DataOK Then fp_SendEmpControl(frmProg)
                OutputStream.Close()
                If Not fb_DataOK Then
                    Kill(sFilePath)
                    Exit Sub
                End If

                If .chkSkipEmail.CheckState = CheckState.Checked Then
                    MessageBox.Show("The selected data was saved to this file " & vbLf & vbLf & sFilePath & vbLf & vbLf & "You can send this file via email using your email" & vbLf & "program. If you prefer to email directly from this" & vbLf & "program, you must uncheck the 'Email Later' option." & vbLf, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If FileLen(sFilePath) / 1024 > 1024 Then
                    MessageBox.Show("Attachment size is more than 2 MB and will take a while to send it out.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                sList = Split(.txt_To.Text.Trim.Replace(";", ","), ",")
                sBody = "The following file was sent by " & Application.ProductName & vbCrLf & "Other Data for " & Application.ProductName & vbCrLf
                frmProg.UltraLabel1.Text = "Sending user information..."
                If gs_EmailUsing = "MAPI" Then
                    ' As for time and expense entries, the file stays in AppPath.
                    gp_SendUsingMAPI("", "", New String() {"", ""}, sList, sList.Length, .Txt_Subj.Text.Trim & "-ET", Split(sBody, "."), sFileName)
                    Exit Sub
                End If

                Dim message As New MailMessage
                Dim attachement As New Attachment(sFilePath)
                Dim smtpMail As New SmtpClient
                Dim networkCred As New NetworkCredential
                message.From = New MailAddress(.Txt_From.Text.Trim)
                sSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UserName", "")
                For i = 0 To sList.Length - 1
                    message.To.Add(New MailAddress(sList(i)))
                    If sSetting.Trim = sList(i).Substring(0, sList(i).IndexOf("@")) Then
                        MessageBox.Show("E-mail address must be valid " & vbCr & "Please check SMTP Username. 'To'Field and Smtp username cannot be same", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Next i
                message.Subject = .Txt_Subj.Text.Trim & "-ET"
                message.Body = sBody
                message.Attachments.Add(attachement)
                ' Server, port, delivery and credentials apply only when Authenticate is stored as true.
                sSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "Authenticate", "")
                If sSetting <> "" AndAlso CBool(sSetting) Then
                    sSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "SMTPServer", "")
                    If sSetting <> "" Then smtpMail.Host = sSetting.Trim
                    sSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "txtSMTPPort", "")
                    If sSetting <> "" Then smtpMail.Port = CInt(sSetting.Trim)
                    Select Case UCase(gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "DeliveryMethod", ""))
                        Case ""
                        Case "SPECIFIED PICKUP DIRECTORY"
                            smtpMail.PickupDirectoryLocation = gf_GetRegSetting("ET100", "frmEmailSettings", "PickupDirectory", "")
                            smtpMail.DeliveryMethod = SmtpDeliveryMethod.SpecifiedPickupDirectory
                        Case "PICKUP FROM IIS"
                            smtpMail.DeliveryMethod = SmtpDeliveryMethod.PickupDirectoryFromIis
                        Case Else
                            smtpMail.DeliveryMethod = SmtpDeliveryMethod.Network
                    End Select
                    Select Case UCase(gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "Authentication", ""))
                        Case ""
                        Case "BASIC"
                            smtpMail.UseDefaultCredentials = False
                            sSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UserName", "")
                            If sSetting <> "" Then networkCred.UserName = sSetting
                            sSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UserPassword", "")
                            If sSetting <> "" Then networkCred.Password = DoDecrypt(sSetting)
                            smtpMail.Credentials = networkCred
                        Case Else
                            smtpMail.UseDefaultCredentials = True
                    End Select
                End If
                smtpMail.EnableSsl = CBool(gf_GetRegSetting("ET100", "frmEmailSettings", "UseSSL", "False"))
                sSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "SMTPServer", "")
                If sSetting <> "" Then smtpMail.Host = sSetting.Trim
                Try
                    smtpMail.Send(message)
                    frmProg.UltraLabel1.Text = "Done!"
                    MessageBox.Show("Your email has been successfully sent!", "Email Send Status", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception
                    If ex.Message = "The SMTP host was not specified." Then
                        MessageBox.Show("Please check the SMTP settings in Server Options.", "Email Not Sent!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show(ex.Message, "Email Not Sent!", MessageBoxButtons.OK)
                    End If
                End Try
                ' The attachment holds the file open until it is disposed.
                attachement.Dispose()
                Kill(sFilePath)
            Catch ex As Exception
                gp_ExceptionHandler(ex)
            Finally
                If Not OutputStream Is Nothing Then OutputStream.Close()
                OutputStream = Nothing
                frmProg.Close()
                frmNavigator.DefInstance.Visible = True
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Writes the SecurityTable rows of the selected employees (ChkSecurity) as one line between
    ''' &lt;S&gt; and &lt;S/&gt;, three fields per row: ModuleID, EmployeeID, Settings. Nothing is
    ''' written without a query, with the box cleared or with a zero count. Sets fb_DataOK.
    ''' </summary>
    Public Sub fp_SendSecurity(ByRef objProg As frmSendReceive)
        Dim cmdSec As OleDb.OleDbCommand
        Dim rdSec As OleDb.OleDbDataReader
        Dim sData As String

        Try
            If sSQLSec <> "" And frmMainUpdate.DefInstance.ChkSecurity.Checked And rsSecCount > 0 Then
                iCount = 0
                cmdSec = New OleDb.OleDbCommand(sSQLSec, cnGlobal)
                rdSec = cmdSec.ExecuteReader
                sData = vbTab & "<S>"
                Do While rdSec.Read
                    sData = sData & vbTab & rdSec("ModuleID") & "" & vbTab & rdSec("EmployeeID") & "" & vbTab & rdSec("Settings") & ""
                    iCount = iCount + 1
                    objProg.UltraLabel1.Text = "Writing Security Settings " & iCount & " of " & rsSecCount
                    objProg.UltraProgressBar1.Value = iCount
                    objProg.Refresh()
                Loop
                OutputStream.WriteLine(sData & vbTab & "<S/>")
                rdSec.Close()
                cmdSec.Dispose()
            End If
            fb_DataOK = True
        Catch ex As Exception
            gp_ExceptionHandler(ex)
            fb_DataOK = False
        End Try
    End Sub

#End Region

#Region "Simple MAPI"

    ' The Simple MAPI structures: ULONG and FLAGS are 32-bit, the rest are pointers.
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)> Private Structure MapiRecipDesc
        Public ulReserved As Integer
        Public ulRecipClass As Integer
        Public lpszName As String
        Public lpszAddress As String
        Public ulEIDSize As Integer
        Public lpEntryID As IntPtr
    End Structure

    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)> Private Structure MapiFileDesc
        Public ulReserved As Integer
        Public flFlags As Integer
        Public nPosition As Integer
        Public lpszPathName As String
        Public lpszFileName As String
        Public lpFileType As IntPtr
    End Structure

    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)> Private Structure MapiMessage
        Public ulReserved As Integer
        Public lpszSubject As String
        Public lpszNoteText As String
        Public lpszMessageType As String
        Public lpszDateReceived As String
        Public lpszConversationID As String
        Public flFlags As Integer
        Public lpOriginator As IntPtr
        Public nRecipCount As Integer
        Public lpRecips As IntPtr
        Public nFileCount As Integer
        Public lpFiles As IntPtr
    End Structure

    Private Declare Function MAPISendMail Lib "MAPI32" (ByVal lhSession As IntPtr, ByVal ulUIParam As IntPtr, ByRef lpMessage As MapiMessage, ByVal flFlags As Integer, ByVal ulReserved As Integer) As Integer

    ''' <summary>
    ''' Hands one message to the mail client through Simple MAPI MAPISendMail. sFrom holds the
    ''' sender's name and address (both empty: the client's own), the first iRecips entries of sTo
    ''' are the To addresses, sBody is the note text split on "." and sFile the bare name of the
    ''' attachment, a file in AppPath. sProfile and sPassword are not used: without a session
    ''' MAPISendMail logs on to the client itself. A failure code is shown to the user.
    ''' </summary>
    Public Sub gp_SendUsingMAPI(ByVal sProfile As String, ByVal sPassword As String, ByVal sFrom() As String, ByVal sTo() As String, ByVal iRecips As Integer, ByVal sSubject As String, ByVal sBody() As String, ByVal sFile As String)
        Const MAPI_LOGON_UI As Integer = &H1
        Const MAPI_TO As Integer = 1
        Dim msg As New MapiMessage
        Dim recip As New MapiRecipDesc
        Dim att As New MapiFileDesc
        Dim iSize As Integer = Marshal.SizeOf(GetType(MapiRecipDesc))
        Dim i, iDone, iResult As Integer

        Try
            msg.lpszSubject = sSubject
            msg.lpszNoteText = Join(sBody, ".")
            If sFrom(0) & sFrom(1) <> "" Then
                recip.lpszName = sFrom(0)
                recip.lpszAddress = sFrom(1)
                msg.lpOriginator = Marshal.AllocHGlobal(iSize)
                Marshal.StructureToPtr(recip, msg.lpOriginator, False)
            End If
            msg.lpRecips = Marshal.AllocHGlobal(iSize * iRecips)
            For i = 0 To iRecips - 1
                recip.ulRecipClass = MAPI_TO
                recip.lpszName = sTo(i).Trim
                recip.lpszAddress = "SMTP:" & sTo(i).Trim
                Marshal.StructureToPtr(recip, New IntPtr(msg.lpRecips.ToInt64 + i * iSize), False)
                iDone = i + 1
            Next i
            msg.nRecipCount = iDone
            att.nPosition = -1
            att.lpszPathName = AppPath & "\" & sFile
            att.lpszFileName = sFile
            msg.lpFiles = Marshal.AllocHGlobal(Marshal.SizeOf(att))
            Marshal.StructureToPtr(att, msg.lpFiles, False)
            msg.nFileCount = 1
            iResult = MAPISendMail(IntPtr.Zero, IntPtr.Zero, msg, MAPI_LOGON_UI, 0)
            If iResult <> 0 Then
                MessageBox.Show("The mail program did not send the message (MAPI error " & iResult & ").", "Email Not Sent!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex)
        Finally
            If msg.lpOriginator <> IntPtr.Zero Then
                Marshal.DestroyStructure(msg.lpOriginator, GetType(MapiRecipDesc))
                Marshal.FreeHGlobal(msg.lpOriginator)
            End If
            For i = 0 To iDone - 1
                Marshal.DestroyStructure(New IntPtr(msg.lpRecips.ToInt64 + i * iSize), GetType(MapiRecipDesc))
            Next i
            If msg.lpRecips <> IntPtr.Zero Then Marshal.FreeHGlobal(msg.lpRecips)
            If msg.nFileCount > 0 Then Marshal.DestroyStructure(msg.lpFiles, GetType(MapiFileDesc))
            If msg.lpFiles <> IntPtr.Zero Then Marshal.FreeHGlobal(msg.lpFiles)
        End Try
    End Sub

#End Region

End Module
