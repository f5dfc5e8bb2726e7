Option Strict Off
Option Explicit On
Imports System.Data.OleDb

Partial Public Class frmeToolsReceive
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set when the security question was answered with Cancel: the rest of the file's security
    ''' settings are then overwritten without asking.
    ''' </summary>
    Private fb_SecurityAll As Boolean

    ''' <summary>
    ''' Readies the receive of one .ot file: every section array starts empty, so a section this
    ''' file lacks is not taken again from the file received before; the security question is asked
    ''' afresh; g_dsTC holds the terms and currencies that the client and project receive look up.
    ''' </summary>
    Private Sub fp_BeginReceive()
        Dim aNone() As String = {}
        MyDataArrayS = aNone : MyDataArrayEV = aNone : MyDataArrayEG = aNone : MyDataArrayEGD = aNone
        MyDataArrayClient = aNone : MyDataArrayAG = aNone : MyDataArrayAGD = aNone : MyDataArrayXG = aNone
        MyDataArrayXGD = aNone : MyDataArrayCliContact = aNone : MyFsDetails = aNone : MyDataArrayEFS = aNone
        MyEFsdetails = aNone : MyDataBudget = aNone : MyDataBudgetA = aNone : MyDataBudgetE = aNone
        MyDataArrayPC = aNone : MyDataArrayEC = aNone : MyDataArrayTER = aNone
        fb_SecurityAll = False
        If g_dsTC Is Nothing Then g_dsTC = New DataSet
        If g_daTC Is Nothing Then g_daTC = New OleDbDataAdapter
        gp_FillTermsANDCurrencyDataTables(0)
    End Sub

    '------------------------------------------------------
    ' Receive the sections that write one table each
    '------------------------------------------------------

    ''' <summary>
    ''' Accounts (AccountID, AccountName, the activity or expense ID, AccountTypeID): an account
    ''' missing from AccountList is added; the Rules have no options for accounts, so an existing
    ''' one stays as it is.
    ''' </summary>
    Public Sub fp_ReceiveAccountsData(ByRef objProg As frmSendReceive)
        fb_ReceiveAccounts = fp_ReceiveSection(objProg, MyDataArrayClient, "AccountList", dsAccounts, oleDBDataAdapter_Account,
            {"AccountID", "AccountName", Nothing, "AccountTypeID"}, 0, Nothing, Nothing, "Accounts")
    End Sub

    Public Sub fp_ReceiveExpenseData(ByRef objProg As frmSendReceive)
        fb_ReceiveExpense = fp_ReceiveSection(objProg, MyDataArrayClient, "Expense", dsExpense, oleDbDataAdapter_Exp,
            {"ExpID", "ExpCode", "ExpSub", "ExpDescription", "ExpCost", "ExpMarkup", "ExpBillable", "Tax1_Rate", "Tax2_Rate",
             "Tax3_Rate", "QBLinkID", "Reimbursable", "IsInActive", "Exp_Memo", "ExpType", "IncomeAccountID",
             "ExpenseAccountID", "Other1", "Other2", "Other3"}, 0, OptExpenseO, OptExpenseABO, gs_ExpenseCode_CusLabels(0))
    End Sub

    ''' <summary>
    ''' Client contacts; a contact whose client is missing is received only if that client is added.
    ''' </summary>
    Public Sub fp_ReceiveClientContact(ByRef objProg As frmSendReceive)
        Dim sWhat As String = gs_Client_CusLabels(0) & " Contact"
        fb_ReceiveCliContact = fp_ReceiveSection(objProg, MyDataArrayCliContact, "ClientContact", dsCliContact, OleDbDataAdapter_CliContact,
            {"CliConID", "ClientID", "CliConCompany", "CliConSalt", "CliConTitle", "CliConLName", "CliConFName", "CliConMI",
             "CliConWPhone", "CliConWFax", "CliConHPhone", "CliConHFax", "CliConExt", "CliConMain", "CliConStreet",
             "CliConStreet2", "CliConCity", "CliConState", "CliConZip", "CliConEmail", "LastUpdated", "QBLinkID", "CliConMemo"},
            0, OptCliConO, OptCliConABO, sWhat, pCheck:=Function(i) fp_AddMissingAsk(1, MyDataArrayCliContact(i + 1).Trim, sWhat))
    End Sub

    ''' <summary>
    ''' Terms (TermID, Name, GraceDays) are matched by name, the way clients and projects refer to
    ''' them; a new term gets a new ID (fp_NewKey).
    ''' </summary>
    Public Sub fp_ReceiveTerms(ByRef objProg As frmSendReceive)
        fb_ReceiveTerms = fp_ReceiveSection(objProg, MyDataArrayTER, "TermsTable", dsTerms, OleDbDataAdapter_Terms,
            {Nothing, "Name", "GraceDays"}, 1, OptTermOET, OptTermABO, "Terms", sNewKey:="TermID")
        If fb_ReceiveTerms Then gp_FillTermsANDCurrencyDataTables(1)
    End Sub

    ''' <summary>Allocate items of project control (LineID, EmployeeID, ProjectID, ID, Units, IsExpense, IsItemGroup).</summary>
    Public Sub fp_ReceiveAllocateItems(ByRef objProg As frmSendReceive)
        fb_ReceiveProjCtn = fp_ReceiveAllocations(objProg, MyDataArrayPC, OptProjctnO, OptProjctnABO, gs_Project_CusLabels(0) & " Control Allocate Item")
    End Sub

    ''' <summary>Allocate items of employee control, in the same layout.</summary>
    Public Sub fp_ReceiveECAllocateItems(ByRef objProg As frmSendReceive)
        fb_ReceiveEmpCtn = fp_ReceiveAllocations(objProg, MyDataArrayEC, OptECO, OptECAsk, gs_Employee_CusLabels(0) & " Control Allocate Item")
    End Sub

    ''' <summary>
    ''' An allocate item whose project or employee is missing is received only if they are added.
    ''' </summary>
    Private Function fp_ReceiveAllocations(ByRef objProg As frmSendReceive, ByVal aData() As String, ByVal optO As RadioButton,
                                           ByVal optAsk As RadioButton, ByVal sWhat As String) As Boolean
        Dim ds As DataSet = Nothing
        Dim da As OleDbDataAdapter = Nothing
        Return fp_ReceiveSection(objProg, aData, "EmployeeProjectData", ds, da,
            {"LineID", "EmployeeID", "ProjectID", "ID", "Units", "IsExpense", "IsItemGroup"}, 0, optO, optAsk, sWhat,
            pCheck:=Function(i) fp_AddMissingAsk(0, aData(i + 2).Trim, sWhat) AndAlso fp_AddMissingAsk(2, aData(i + 1).Trim, sWhat))
    End Function

    '------------------------------------------------------
    ' Receive headers with their detail records
    '------------------------------------------------------

    ''' <summary>
    ''' Service fee schedules (FSID, FSName, Status, QBLinkID), then their details (14 fields; the
    ''' last, the employee group kind, is not stored).
    ''' </summary>
    Public Sub fp_receivefeescheduledata(ByRef objProg As frmSendReceive)
        Dim lKept As New ArrayList
        fb_ReceiveFeeSchedule = fp_ReceiveSection(objProg, MyDataArrayClient, "FeeSchedule", dsFsid, oleDbDataAdapter_Fsid,
            {"FSID", "FSName", "Status", "QBLinkID"}, 0, OptFSO, OptFSABO, "Fee Schedule",
            pDone:=Sub(i, b) If Not b Then lKept.Add(MyDataArrayClient(i).Trim))
        fb_ReceiveFeeScheduleDetail = fb_ReceiveFeeSchedule AndAlso fp_ReceiveDetails(objProg, MyFsDetails, 14, lKept, "FeeScheduleDetail", "Fsd",
            dsFsd, oleDbDataAdapter_Fsd, "FSCounter", Sub(s) gp_AddMissingSFS(s),
            Function(op, k, x) gf_AddOrModifySFSDetail(op, dsFsd, oleDbDataAdapter_Fsd, MyFsDetails, k, x), "Fee Schedule Detail")
        fb_ReceiveFeeSchedule = fb_ReceiveFeeScheduleDetail
    End Sub

    ''' <summary>Expense fee schedules (FSExpID, FSName, Status, QBLinkID), then their details (14 fields).</summary>
    Public Sub fp_receiveEfeescheduledata(ByRef objProg As frmSendReceive)
        Dim lKept As New ArrayList
        Dim da As OleDbDataAdapter = Nothing
        fb_ReceiveEFeeSchedule = fp_ReceiveSection(objProg, MyDataArrayEFS, "FeeScheduleExp", dsEFsid, da,
            {"FSExpID", "FSName", "Status", "QBLinkID"}, 0, OptEFSO, OptEFSABO, "Expense Fee Schedule",
            pDone:=Sub(i, b) If Not b Then lKept.Add(MyDataArrayEFS(i).Trim))
        fb_ReceiveEFeeSchedule = fb_ReceiveEFeeSchedule AndAlso fp_ReceiveDetails(objProg, MyEFsdetails, 14, lKept, "FeeScheduleExpDetail", "EFsd",
            dsEFsd, da, "FSCounter", Sub(s) gp_AddMissingEFS(s),
            Function(op, k, x) gf_AddOrModifyEFSDetail(op, dsEFsd, da, MyEFsdetails, k, x), "Expense Fee Schedule Detail")
    End Sub

    ''' <summary>
    ''' Budgets (BudgetID, BudgetGroupDesc, FSID, BudgetMiscAmt, EmployeeID, Status, QBLinkID,
    ''' FSExpID, IsEstimate), adding a fee schedule they name that is missing, as the project receive
    ''' does; then their activity (11 fields) and expense (15 fields) lines.
    ''' </summary>
    Public Sub fp_ReceiveBudgetDetails(ByRef objProg As frmSendReceive)
        Dim lKept As New ArrayList
        fb_ReceiveBudgets = fp_ReceiveSection(objProg, MyDataBudget, "Budget", dsBudget, OleDbDataAdapter_Budget,
            {"BudgetID", "BudgetGroupDesc", "FSID", "BudgetMiscAmt", "EmployeeID", "Status", "QBLinkID", "FSExpID", "IsEstimate"},
            0, OptBudgetO, OptBudgetABO, gs_Budget_Cuslabels(0),
            pDone:=Sub(i, b)
                       If Not b Then
                           lKept.Add(MyDataBudget(i).Trim)
                       Else
                           If MyDataBudget(i + 2).Trim <> "" Then gp_AddMissingSFS(MyDataBudget(i + 2).Trim)
                           If MyDataBudget(i + 7).Trim <> "" Then gp_AddMissingEFS(MyDataBudget(i + 7).Trim)
                       End If
                   End Sub)
        fb_ReceiveBudgets = fb_ReceiveBudgets AndAlso fp_ReceiveDetails(objProg, MyDataBudgetA, 11, lKept, "BudgetActivity", "BudgetA",
            dsbudgetA, OleDbDataAdapter_BudgetA, "BAID", Sub(s) gp_AddMissingBudget(s),
            Function(op, k, x) gf_AddOrModifyBudgetActivity(op, dsbudgetA, OleDbDataAdapter_BudgetA, MyDataBudgetA, k, x), gs_Budget_Cuslabels(0) & " Activity") _
            AndAlso fp_ReceiveDetails(objProg, MyDataBudgetE, 15, lKept, "BudgetExpense", "BudgetE",
            dsbudgetE, OleDbDataAdapter_BudgetE, "BEID", Sub(s) gp_AddMissingBudget(s),
            Function(op, k, x) gf_AddOrModifyBudgetExpense(op, dsbudgetE, OleDbDataAdapter_BudgetE, MyDataBudgetE, k, x), gs_Budget_Cuslabels(0) & " Expense")
    End Sub

    '------------------------------------------------------
    ' Project control and security
    '------------------------------------------------------

    ''' <summary>
    ''' Project control (ProjectControlID, ProjectID, ControlType 1 employee, 2 activity, 3 expense,
    ''' ControlID, Billable). A project that has controls keeps them all, or has them all replaced
    ''' by the received ones, as the Rules say (asked once per project); a missing project is added
    ''' or its controls are not received; a missing controlled item may be added.
    ''' </summary>
    Public Sub fp_ReceiveProjectControl(ByRef objProg As frmSendReceive)
        Dim cb As OleDbCommandBuilder = Nothing
        Dim bAll As Boolean = False
        Dim i, iRec As Integer
        Dim sProj As String
        Dim sWhat As String = gs_Project_CusLabels(0) & " Control"
        Dim dRow As DataRow
        Try
            sSQL = "SELECT * FROM ProjectControl;"
            OleDbDataAdapter_ProjCnt = New OleDbDataAdapter(sSQL, cnGlobal)
            cb = New OleDbCommandBuilder(OleDbDataAdapter_ProjCnt)
            dsProjectCtn = New DataSet
            OleDbDataAdapter_ProjCnt.Fill(dsProjectCtn, "ProjCtn")
            MyProjectList = New ArrayList      ' projects whose controls are received
            MyProjectsNExist = New ArrayList   ' projects whose controls are not
            For i = 0 To UBound(MyDataArrayPC) Step 5
                If MyDataArrayPC(i).Trim <> "" Then
                    sProj = MyDataArrayPC(i + 1).Trim
                    If MyProjectList.Contains(sProj) Or MyProjectsNExist.Contains(sProj) Then Continue For
                    dRowProjFilterCtn = dsProjectCtn.Tables("ProjCtn").Select("ProjectID='" & sProj.Replace("'", "''") & "'")
                    fb_Delete = dRowProjFilterCtn.Length > 0
                    If (fb_Delete AndAlso Not fp_Overwrite(OptProjctnO, OptProjctnABO, sWhat, sProj, i \ 5, bAll)) OrElse Not fp_AddMissingAsk(0, sProj, sWhat) Then
                        MyProjectsNExist.Add(sProj)
                    Else
                        MyProjectList.Add(sProj)
                        If fb_Delete Then
                            cmd = New OleDbCommand("DELETE FROM ProjectControl WHERE ProjectID=?;", cnGlobal)
                            cmd.Parameters.AddWithValue("@ProjectID", sProj)
                            cmd.ExecuteNonQuery()
                        End If
                    End If
                End If
            Next
            dsProjectCtn.Tables("ProjCtn").Clear()
            OleDbDataAdapter_ProjCnt.Fill(dsProjectCtn, "ProjCtn")

            For i = 0 To UBound(MyDataArrayPC) Step 5
                If MyDataArrayPC(i).Trim <> "" AndAlso MyProjectList.Contains(MyDataArrayPC(i + 1).Trim) Then
                    If Val(MyDataArrayPC(i + 2)) >= 1 And Val(MyDataArrayPC(i + 2)) <= 3 Then
                        fp_AddMissingAsk(CInt(Val(MyDataArrayPC(i + 2))) + 1, MyDataArrayPC(i + 3).Trim, sWhat)
                    End If
                    dRow = dsProjectCtn.Tables("ProjCtn").NewRow
                    fp_SetFields(dRow, MyDataArrayPC, i, {"ProjectControlID", "ProjectID", "ControlType", "ControlID", "Billable"})
                    If MyDataArrayPC(i + 4).Trim = "" Then dRow("Billable") = 0
                    dsProjectCtn.Tables("ProjCtn").Rows.Add(dRow)
                    OleDbDataAdapter_ProjCnt.Update(dsProjectCtn.Tables("ProjCtn"))
                End If
                fp_Progress(objProg, sWhat, iRec, (UBound(MyDataArrayPC) + 1) \ 5)
                iRec += 1
            Next
            fb_ReceiveProjCtn = True
        Catch ex As Exception
            fb_ReceiveProjCtn = False
            If dsProjectCtn IsNot Nothing AndAlso dsProjectCtn.Tables("ProjCtn") IsNot Nothing Then dsProjectCtn.Tables("ProjCtn").RejectChanges()
        Finally
            If cb IsNot Nothing Then cb.Dispose()
            objProg.UltraLabel1.Text = "Done!"
            System.Windows.Forms.Application.DoEvents()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the received security settings (MyDataArrayS: ModuleID, EmployeeID, Settings) of one
    ''' employee; settings the employee already has are overwritten, asked about once for the
    ''' employee, or kept, as the Rules say. isNSS comes back True when any setting was written.
    ''' </summary>
    Public Sub fp_receiveSecurity(ByVal empID As String, ByRef isNSS As Boolean)
        Dim i As Integer
        Dim iAns As Integer = 0   ' 1 overwrite, 2 keep: the employee's answer once given
        Dim sErr As String = ""
        Try
            cmd = New OleDbCommand("SELECT * FROM SecurityTable WHERE EmployeeID=?;", cnGlobal)
            cmd.Parameters.AddWithValue("@EmployeeID", empID.Trim)
            OleDbDataAdapter_Sec = New OleDbDataAdapter
            OleDbDataAdapter_Sec.SelectCommand = cmd
            dsSecurity = New DataSet
            OleDbDataAdapter_Sec.Fill(dsSecurity, "Security")
            For i = 0 To UBound(MyDataArrayS) Step 3
                If MyDataArrayS(i).Trim <> "" AndAlso MyDataArrayS(i + 1).Trim.ToUpper = empID.Trim.ToUpper Then
                    dRowSecurity = dsSecurity.Tables("Security").Select("ModuleID=" & CInt(MyDataArrayS(i)))
                    If dRowSecurity.Length > 0 And iAns = 0 Then
                        iAns = If(fp_Overwrite(OptSecurityO, OptSecurityABO, "Security of " & gs_Employee_CusLabels(0), empID, i \ 3, fb_SecurityAll), 1, 2)
                    End If
                    If dRowSecurity.Length = 0 Or iAns = 1 Then
                        If gf_setSecuritySettings(CInt(MyDataArrayS(i)), empID.Trim, MyDataArrayS(i + 2), sErr) <> 0 Then Throw New Exception(sErr)
                        isNSS = True
                    End If
                End If
            Next
            fb_receiveSec = True
        Catch ex As Exception
            fb_receiveSec = False
        End Try
    End Sub

    '------------------------------------------------------
    ' Missing terms and currencies
    '------------------------------------------------------

    Private Sub fp_AddMissingTerm(ByVal sName As String)
        fp_AddMissingTC("TermsTable", "TermID", "Name", sName, "TERMS", 1)
    End Sub

    Private Sub fp_AddMissingCurrency(ByVal sCountry As String)
        fp_AddMissingTC("CurrencyMultiplier", "CurrencyID", "Country", sCountry, "CURRENCY", 2)
    End Sub

    ''' <summary>
    ''' Adds a term or currency by its name and reloads it into g_dsTC, where the caller looks its
    ''' ID up next.
    ''' </summary>
    Private Sub fp_AddMissingTC(ByVal sTable As String, ByVal sIDCol As String, ByVal sNameCol As String, ByVal sName As String,
                                ByVal sTC As String, ByVal iTC As Short)
        Dim ocmd As New OleDbCommand("INSERT INTO " & sTable & "(" & sNameCol & ") VALUES (?);", cnGlobal)
        Dim oKey As Object = fp_NewKey(g_dsTC.Tables(sTC).Columns(sIDCol))
        If oKey IsNot Nothing Then
            ocmd.CommandText = "INSERT INTO " & sTable & "(" & sIDCol & "," & sNameCol & ") VALUES (?,?);"
            ocmd.Parameters.AddWithValue("@" & sIDCol, oKey)
        End If
        ocmd.Parameters.AddWithValue("@" & sNameCol, sName)
        ocmd.ExecuteNonQuery()
        ocmd.Dispose()
        gp_FillTermsANDCurrencyDataTables(iTC)
    End Sub

    '------------------------------------------------------
    ' Shared steps
    '------------------------------------------------------

    ''' <summary>
    ''' Receives one section into one table. Each record takes sCols.Length fields; sCols(i) names
    ''' the column of field i (Nothing: not stored) and field iKey is the key. A record that pCheck
    ''' refuses is skipped. A new key adds a row; an existing one is overwritten, asked about or kept
    ''' as optO/optAsk say (optO Nothing: always kept). Blank fields keep the row's value. Each row
    ''' is saved at once; pDone hears whether it was written. A new row's column sNewKey, whose
    ''' field is not stored, takes a new key (fp_NewKey). Returns False on any error.
    ''' </summary>
    Private Function fp_ReceiveSection(ByRef objProg As frmSendReceive, ByVal aData() As String, ByVal sTable As String,
                                       ByRef ds As DataSet, ByRef da As OleDbDataAdapter, ByVal sCols() As String, ByVal iKey As Integer,
                                       ByVal optO As RadioButton, ByVal optAsk As RadioButton, ByVal sWhat As String,
                                       Optional ByVal pCheck As Func(Of Integer, Boolean) = Nothing,
                                       Optional ByVal pDone As Action(Of Integer, Boolean) = Nothing,
                                       Optional ByVal sNewKey As String = Nothing) As Boolean
        Dim cb As OleDbCommandBuilder = Nothing
        Dim dRows() As DataRow
        Dim dRow As DataRow
        Dim bAll As Boolean = False
        Dim i, iRec As Integer
        Try
            da = New OleDbDataAdapter("SELECT * FROM " & sTable & ";", cnGlobal)
            cb = New OleDbCommandBuilder(da)
            ds = New DataSet
            da.Fill(ds, sTable)
            For i = 0 To UBound(aData) Step sCols.Length
                If aData(i).Trim <> "" AndAlso (pCheck Is Nothing OrElse pCheck(i)) Then
                    dRow = Nothing
                    dRows = ds.Tables(sTable).Select(sCols(iKey) & "='" & aData(i + iKey).Trim.Replace("'", "''") & "'")
                    If dRows.Length = 0 Then
                        dRow = ds.Tables(sTable).NewRow
                        If sNewKey IsNot Nothing Then dRow(sNewKey) = If(fp_NewKey(ds.Tables(sTable).Columns(sNewKey)), DBNull.Value)
                    ElseIf optO IsNot Nothing AndAlso fp_Overwrite(optO, optAsk, sWhat, aData(i + iKey), iRec, bAll) Then
                        dRow = dRows(0)
                    End If
                    If dRow IsNot Nothing Then
                        fp_SetFields(dRow, aData, i, sCols)
                        If dRow.RowState = DataRowState.Detached Then ds.Tables(sTable).Rows.Add(dRow)
                        da.Update(ds.Tables(sTable))
                    End If
                    If pDone IsNot Nothing Then pDone(i, dRow IsNot Nothing)
                End If
                fp_Progress(objProg, sWhat, iRec, (UBound(aData) + 1) \ sCols.Length)
                iRec += 1
            Next
            Return True
        Catch ex As Exception
            If ds IsNot Nothing AndAlso ds.Tables(sTable) IsNot Nothing Then ds.Tables(sTable).RejectChanges()
            Return False
        Finally
            If cb IsNot Nothing Then cb.Dispose()
            objProg.UltraLabel1.Text = "Done!"
            System.Windows.Forms.Application.DoEvents()
        End Try
    End Function

    ''' <summary>
    ''' Receives detail records of iWidth fields (field 0 the detail key, field 1 the parent key)
    ''' into table sTable (DataSet table sDsTable, key column sKeyCol) through pWrite, which adds the
    ''' detail or modifies the one with its key; details of a parent in lKept are not received. A
    ''' parent the database lacks is added first through pAddParent. Returns False on any error.
    ''' </summary>
    Private Function fp_ReceiveDetails(ByRef objProg As frmSendReceive, ByVal aDet() As String, ByVal iWidth As Integer,
                                       ByVal lKept As ArrayList, ByVal sTable As String, ByVal sDsTable As String,
                                       ByRef ds As DataSet, ByRef da As OleDbDataAdapter, ByVal sKeyCol As String,
                                       ByVal pAddParent As Action(Of String), ByVal pWrite As Func(Of String, String, Integer, String),
                                       ByVal sWhat As String) As Boolean
        Dim cb As OleDbCommandBuilder = Nothing
        Dim lParents As New ArrayList
        Dim i As Integer
        Try
            da = New OleDbDataAdapter("SELECT * FROM " & sTable & ";", cnGlobal)
            cb = New OleDbCommandBuilder(da)
            ds = New DataSet
            da.Fill(ds, sDsTable)
            For i = 0 To UBound(aDet) Step iWidth
                If aDet(i).Trim <> "" AndAlso Not lKept.Contains(aDet(i + 1).Trim) Then
                    objProg.UltraLabel1.Text = " Reading [" & sWhat & "] Record " & i \ iWidth & " of " & (UBound(aDet) + 1) \ iWidth
                    objProg.Refresh()
                    If Not lParents.Contains(aDet(i + 1).Trim) Then
                        pAddParent(aDet(i + 1).Trim)
                        lParents.Add(aDet(i + 1).Trim)
                    End If
                    pWrite(If(ds.Tables(sDsTable).Select(sKeyCol & "='" & aDet(i).Trim.Replace("'", "''") & "'").Length > 0, "MODIFY", "ADD"), aDet(i), i)
                    System.Windows.Forms.Application.DoEvents()
                End If
            Next
            Return True
        Catch ex As Exception
            If ds IsNot Nothing AndAlso ds.Tables(sDsTable) IsNot Nothing Then ds.Tables(sDsTable).RejectChanges()
            Return False
        Finally
            If cb IsNot Nothing Then cb.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Copies the non-blank fields of the record at iAt into dRow (sCols(i) takes field i; Nothing
    ''' skips it); a GUID column takes the text as a GUID.
    ''' </summary>
    Private Shared Sub fp_SetFields(ByVal dRow As DataRow, ByVal aData() As String, ByVal iAt As Integer, ByVal sCols() As String)
        Dim i As Integer
        dRow.BeginEdit()
        For i = 0 To UBound(sCols)
            If sCols(i) IsNot Nothing AndAlso aData(iAt + i).Trim <> "" Then
                If dRow.Table.Columns(sCols(i)).DataType Is GetType(Guid) Then
                    dRow(sCols(i)) = New Guid(aData(iAt + i).Trim)
                Else
                    dRow(sCols(i)) = aData(iAt + i).Trim
                End If
            End If
        Next
        dRow.EndEdit()
    End Sub

    ''' <summary>
    ''' Decides a received record that already exists, by its Rules options: overwrite; ask (Yes,
    ''' No, or Cancel to overwrite this and the rest without asking, through bAll); otherwise keep
    ''' it and note it in txtPreview. Returns True to overwrite.
    ''' </summary>
    Private Function fp_Overwrite(ByVal optO As RadioButton, ByVal optAsk As RadioButton, ByVal sWhat As String, ByVal sID As String,
                                  ByVal iAt As Integer, ByRef bAll As Boolean) As Boolean
        Dim iPos As Integer
        If optO.Checked Or (optAsk.Checked And bAll) Then Return True
        If optAsk.Checked Then
            Select Case MsgBox(" Do you want to overwrite " & sWhat & " ID = " & sID.Trim & vbCrLf & vbCrLf & " NOTE : Press Cancel to Continue without Confirmation",
                               MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, sWhat & " OverWriting Confirmation...")
                Case MsgBoxResult.Yes
                    Return True
                Case MsgBoxResult.Cancel
                    bAll = True
                    Return True
            End Select
            Return False
        End If
        ' Keeps the text from the first "Dupe" line on.
        iPos = Math.Max(InStr(txtPreview.Text, "Dupe") - 1, 0)
        txtPreview.Text = txtPreview.Text.Substring(iPos) & vbCrLf & "Dupe " & sWhat & " Found at " & iAt & "  --  Ignored!"
        Return False
    End Function

    ''' <summary>
    ''' Checks that the project, client, employee, activity or expense (iKind 0 to 4, the order of
    ''' fp_AddMissingEmpProjCli's arguments) that a received record names exists; if not, asks
    ''' whether to add it. Returns False when it is missing and was not added.
    ''' </summary>
    Private Function fp_AddMissingAsk(ByVal iKind As Integer, ByVal sID As String, ByVal sRecord As String) As Boolean
        Dim sTables() As String = {"Project", "Client", "Employee", "Activity", "Expense"}
        Dim sCols() As String = {"ProjectID", "ClientID", "EmployeeID", "ActivityID", "ExpID"}
        Dim sLabels() As String = {gs_Project_CusLabels(0), gs_Client_CusLabels(0), gs_Employee_CusLabels(0), gs_ActivityCode_CusLabels(0), gs_ExpenseCode_CusLabels(0)}
        Dim sArgs() As String = {"", "", "", "", ""}
        If sID = "" Then Return True
        cmd = New OleDbCommand("SELECT COUNT(*) FROM " & sTables(iKind) & " WHERE " & sCols(iKind) & "=?;", cnGlobal)
        cmd.Parameters.AddWithValue("@" & sCols(iKind), sID)
        If cmd.ExecuteScalar > 0 Then Return True
        If MsgBox("The " & sRecord & " record being copied has " & sLabels(iKind) & " ID: " & sID & " associated with it that does not exist in your database." & vbLf &
                  "Would you like to add this " & sLabels(iKind) & " in your database?",
                  MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2, "New " & sTables(iKind)) <> MsgBoxResult.Yes Then
            Return False
        End If
        sArgs(iKind) = sID
        fp_AddMissingEmpProjCli(sArgs(0), sArgs(1), sArgs(2), sArgs(3), sArgs(4))
        Return True
    End Function

    ''' <summary>
    ''' A new key for a column that the database does not number itself: a GUID, as text in a text
    ''' column; Nothing for a number column.
    ''' </summary>
    Private Shared Function fp_NewKey(ByVal oCol As DataColumn) As Object
        If oCol.DataType Is GetType(Guid) Then Return Guid.NewGuid
        If oCol.DataType Is GetType(String) Then Return Guid.NewGuid.ToString
        Return Nothing
    End Function

    Private Sub fp_Progress(ByRef objProg As frmSendReceive, ByVal sWhat As String, ByVal iRec As Integer, ByVal iTotal As Integer)
        objProg.Refresh()
        objProg.UltraLabel1.Text = " Reading [" & sWhat & "] Record " & iRec & " of " & iTotal
        objProg.UltraProgressBar1.Value = iRec
        System.Windows.Forms.Application.DoEvents()
    End Sub
End Class
