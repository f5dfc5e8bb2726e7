' These three methods merge received group data from flat string arrays into the local database:
' expense groups and their details, activity groups and their details, and employee groups and
' their details. Each method fills a class-level DataSet through an OleDbDataAdapter paired with a
' command builder. It then walks the source array in fixed strides, inserting missing rows or
' editing existing ones, and writes each change at once with Update. Progress goes to the label
' and bar of the passed frmSendReceive. The outcome is recorded in the class-level flags
' fp_ReceiveXctGrp, fp_ReceiveActGrp and fp_ReceiveEmpGrp.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class frmeToolsReceive
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs two passes over shared arrays: group pairs from MyDataArrayXG, then detail triples from
    ''' MyDataArrayXGD. The group pass inserts or edits, while the detail pass only inserts.
    ''' Completion sets fp_ReceiveXctGrp to True.
    ''' </summary>
    Public Sub fp_ReceiveExpenseGroup(ByRef objProg As frmSendReceive)
        ' Any runtime error jumps to L2. There, error 5 resumes at the statement after the failing
        ' one, while every other error stops the method with a message box.
        On Error GoTo L2
        Dim MyBuilder As New OleDb.OleDbCommandBuilder
        Dim MyBuilderXGD As New OleDb.OleDbCommandBuilder
        Dim sMes, sXGID, sExpID, sMsg, sSQLStr As String
        Dim liRecordCount As Integer = 0
        Dim lTotal_Records As Integer

        Dim iIndex, iIndexGD As Integer
        ' sSQL is a class-level field reused by every method here, so its value only matters until
        ' the next assignment.
        sSQL = "SELECT * FROM ExpenseGroup"
        OleDbDataAdapter_XDID = New OleDb.OleDbDataAdapter(sSQL, cnGlobal)
        ' The command builder derives the INSERT and UPDATE commands from this SELECT, which is
        ' what lets the Update calls below write rows back.
        MyBuilder = New OleDb.OleDbCommandBuilder(OleDbDataAdapter_XDID)
        ' Clearing before Fill keeps rows from an earlier receive from mixing with the fresh copy
        ' of the table.
        dsXGID.Clear()
        OleDbDataAdapter_XDID.Fill(dsXGID, "XGID")

        ' Pairs are read as ID then name, so {"G1","Travel","G2","Meals"} gives two groups at
        ' indexes 0 and 2. An empty ID skips the write but still refreshes progress.
        For iIndex = 0 To UBound(MyDataArrayXG) Step 2
            If MyDataArrayXG(iIndex) = "" Then
            Else
                liRecordCount = liRecordCount + 1
                ' ETotal_Records is the denominator for the group count, while the detail pass
                ' below computes its own total.
                objProg.UltraLabel1.Text = " Reading [" & gs_ExpenseCode_CusLabels(0) & " Group] Record " & liRecordCount & " of " & ETotal_Records
                sMsg = gf_CleanString(MyDataArrayXG(iIndex))
                ' Looks up the cleaned ID in the in-memory copy. An empty result takes the insert
                ' path, and any match takes the edit path.
                dRowXGID = dsXGID.Tables("XGID").Select("XGID='" & sMsg.Trim & "'")
                If dRowXGID.Length <= 0 Then
                    'Record Not Found & Add
                    If MyDataArrayXG(iIndex).Trim = "" Then GoTo TheChild
                    Dim cRow As DataRow = dsXGID.Tables("XGID").NewRow()
                    cRow("XGID") = MyDataArrayXG(iIndex).Trim & ""
                    cRow("XGName") = MyDataArrayXG(iIndex + 1).Trim & ""
                    dsXGID.Tables("XGID").Rows.Add(cRow)
                    ' Writing the whole table after each add sends the new row immediately. It
                    ' also stays in the in-memory table, so a repeated ID later in the array finds
                    ' it and takes the edit path.
                    OleDbDataAdapter_XDID.Update(dsXGID.Tables("XGID"))
                Else
                    'Record Found & Edit
                    If MyDataArrayXG(iIndex).Trim = "" Then GoTo TheChild
                    ' Repeats the same filter as the lookup above and edits only the first
                    ' matching row.
                    Dim dRowEdit() As DataRow = dsXGID.Tables("XGID").Select("XGID='" & sMsg.Trim & "'")
                    dRowEdit(0).BeginEdit()
                    ' The edit path writes the raw array values without Trim, whereas the insert
                    ' path trims them.
                    dRowEdit(0)("XGID") = MyDataArrayXG(iIndex)
                    dRowEdit(0)("XGName") = MyDataArrayXG(iIndex + 1)
                    dRowEdit(0).EndEdit()
                    ' HasChanges looks at the whole DataSet, but only the edited row array is
                    ' passed to Update.
                    If dsXGID.HasChanges(DataRowState.Modified) = True Or dsXGID.HasChanges(DataRowState.Added) = True Then
                        OleDbDataAdapter_XDID.Update(dRowEdit)
                    End If
                End If
                dRowXGID = Nothing
            End If
' Reached both by falling through and by the GoTo jumps for blank IDs, so progress refreshes once
' per pair.
TheChild:
            objProg.Refresh()
            objProg.UltraLabel1.Text = " Reading [" & gs_ExpenseCode_CusLabels(0) & " Group] Record " & liRecordCount & " of " & ETotal_Records
            ' The value must lie between the bar's Minimum and Maximum, otherwise the assignment
            ' raises an error that is handled at L2.
            objProg.UltraProgressBar1.Value = liRecordCount
        Next iIndex
        dRowXGID = Nothing
        OleDbDataAdapter_XDID.Dispose()
        MyBuilder.Dispose()

        ''''''''''''''''' Processing XGroup Details '''''''''''''''''

        If MyDataArrayXGD Is Nothing Then
            ' With no detail array the group pass alone counts as success.
            fp_ReceiveXctGrp = True
            Exit Sub
        End If
        sSQL = "SELECT * FROM ExpenseGroupDetail"
        ' A separate adapter and command builder serve the detail table, so its inserts are
        ' generated independently of the group table.
        OleDbDataAdapter_XGD = New OleDb.OleDbDataAdapter(sSQL, cnGlobal)
        MyBuilderXGD = New OleDb.OleDbCommandBuilder(OleDbDataAdapter_XGD)

        dsXGD.Clear()
        OleDbDataAdapter_XGD.Fill(dsXGD, "XGD")

        sSQLStr = "SELECT * FROM Expense"
        oleDbDataAdapter_Exp = New OleDb.OleDbDataAdapter(sSQLStr, cnGlobal)
        MyBuilderXGD = New OleDb.OleDbCommandBuilder(oleDbDataAdapter_Exp)
        dsExpense.Clear()
        oleDbDataAdapter_Exp.Fill(dsExpense, "Expense_Grp")

        liRecordCount = 0
        ' With Option Strict Off, the Double quotient is rounded to Integer: a Length of 9 gives
        ' 3, and a Length of 10 gives 3.33, stored as 3.
        lTotal_Records = MyDataArrayXGD.Length / 3
        ' Each detail is a triple of detail GUID, ExpID and XGID, read at offsets 0, 1 and 2.
        For iIndexGD = 0 To UBound(MyDataArrayXGD) Step 3
            If MyDataArrayXGD(iIndexGD) = "" Then
            Else
                liRecordCount = liRecordCount + 1
                sXGID = gf_CleanString(MyDataArrayXGD(iIndexGD))
                sExpID = gf_CleanString(MyDataArrayXGD(iIndexGD + 1))

                dsXGD.Tables("XGD").CaseSensitive = False

                ' Checks the database itself for an existing ExpID and XGID pair, doubling single
                ' quotes so the values stay inside the SQL literals. The result looks like
                ' ExpID='E1'AND XGID ='G1'.
                sSQL = "SELECT COUNT(*) from ExpenseGroupDetail WHERE ExpID='" & Replace(MyDataArrayXGD(iIndexGD + 1), "'", "''") & "'"
                sSQL = sSQL & "AND XGID ='" & Replace(MyDataArrayXGD(iIndexGD + 2), "'", "''") & "' "
                ' The scalar result is compared with the string "0". Pairs that already exist are
                ' left untouched, because details are only ever inserted.
                If gf_ExecuteQueryScalar(sSQL) = "0" Then
                    If MyDataArrayXGD(iIndexGD).Trim = "" Then GoTo TheChild1
                    Dim cRow As DataRow = dsXGD.Tables("XGD").NewRow()
                    ' The first element must be a GUID string; a value in any other format makes
                    ' the constructor raise an error that goes to L2.
                    Dim gAutoGUID1 As New Guid(MyDataArrayXGD(iIndexGD))
                    cRow("XGDetailID") = gAutoGUID1
                    cRow("ExpID") = MyDataArrayXGD(iIndexGD + 1).Trim & ""
                    cRow("XGID") = MyDataArrayXGD(iIndexGD + 2).Trim & ""
                    dsXGD.Tables("XGD").Rows.Add(cRow)
                    ' Each new detail is sent immediately, so a later triple with the same pair
                    ' sees it through the COUNT query.
                    OleDbDataAdapter_XGD.Update(dsXGD.Tables("XGD"))

                End If
                dRowXGD = Nothing
            End If
TheChild1:
            objProg.Refresh()
            ' Unlike the group pass, this label uses the computed lTotal_Records, which also
            ' counts blank triples.
            objProg.UltraLabel1.Text = " Reading [" & gs_ExpenseCode_CusLabels(0) & " ] Record " & liRecordCount & " of " & lTotal_Records
            objProg.UltraProgressBar1.Value = liRecordCount

        Next iIndexGD

        dRowXGD = Nothing
        dRowExpense_Grp = Nothing

        OleDbDataAdapter_XGD.Dispose()
        MyBuilderXGD.Dispose()
        oleDbDataAdapter_Exp.Dispose()
        dsExpense.Dispose()


        ' DoEvents lets the progress form repaint before control returns to the caller.
        fp_ReceiveXctGrp = True
        System.Windows.Forms.Application.DoEvents()
        Exit Sub
L2:
        ' The flag is cleared first, so every error except number 5 leaves the method reporting
        ' failure.
        fp_ReceiveXctGrp = False
        If Err.Number = 5 Then
            fp_ReceiveXctGrp = True
            ' For error 5, pending unsent detail rows are discarded and execution resumes at the
            ' statement after the failing one, with the flag set back to True.
            dsXGD.Tables("XGD").RejectChanges()
            Resume Next
        End If
        ' The message combines the error number, description and source with the custom expense
        ' label, so the user can see which receive step failed.
        sMes = "Error Number : " & Err.Number
        sMes = sMes & vbCrLf & "Error Description :" & Err.Description
        sMes = sMes & vbCrLf & "Err Source : " & Err.Source
        sMes = sMes & vbCrLf & "Occurred in Receiving " & gs_ExpenseCode_CusLabels(0) & " Group and " & gs_ExpenseCode_CusLabels(0) & " Group details under module fp_receiveExpenseGroup."
        MsgBox(sMes)

        On Error Resume Next
    End Sub
    ''' <summary>
    ''' Follows the same two-pass pattern as the expense method. Groups are triples of AGID, AGDesc
    ''' and IsInActive, details are triples of GUID, ActivityID and AGID, and the result is recorded
    ''' in fp_ReceiveActGrp.
    ''' </summary>
    Public Sub fp_ReceiveActivityGroup(ByRef objProg As frmSendReceive)
        On Error GoTo L2
        Dim MyBuilder As New OleDb.OleDbCommandBuilder
        Dim MyBuilderAGD As New OleDb.OleDbCommandBuilder
        Dim sMes, sMsg, sAGID, sActID As String
        Dim liRecordCount As Integer = 0

        Dim iIndex, iIndexGD As Integer
        Dim sSQLStr As String
        sSQL = "SELECT * FROM ActivityGroup"
        OleDbDataAdapter_ADID = New OleDb.OleDbDataAdapter(sSQL, cnGlobal)
        MyBuilder = New OleDb.OleDbCommandBuilder(OleDbDataAdapter_ADID)
        dsAGID.Clear()
        OleDbDataAdapter_ADID.Fill(dsAGID, "AGID")

        ' For example, {"A1","Design","0"} at index 0 yields AGID A1, AGDesc Design and IsInActive
        ' 0.
        For iIndex = 0 To UBound(MyDataArrayAG) Step 3
            If MyDataArrayAG(iIndex) = "" Then
            Else
                'Open Activity Group Records
                liRecordCount = liRecordCount + 1
                objProg.UltraLabel1.Text = " Reading " & gs_ActivityCode_CusLabels(0) & " Group Record " & liRecordCount & " of " & ATotal_Records
                sMsg = gf_CleanString(MyDataArrayAG(iIndex))
                dRowAGID = dsAGID.Tables("AGID").Select("AGID='" & sMsg.Trim & "'")
                If dRowAGID.Length <= 0 Then
                    'Record Not Found & Add
                    If MyDataArrayAG(iIndex).Trim = "" Then GoTo TheChild
                    Dim cRow As DataRow = dsAGID.Tables("AGID").NewRow()
                    cRow("AGID") = MyDataArrayAG(iIndex).Trim & ""
                    cRow("AGDesc") = MyDataArrayAG(iIndex + 1).Trim & ""
                    cRow("IsInActive") = MyDataArrayAG(iIndex + 2).Trim & ""
                    dsAGID.Tables("AGID").Rows.Add(cRow)
                    ' The group table is written after each insert, matching the expense pass, so
                    ' later duplicates of the same ID are found and edited.
                    OleDbDataAdapter_ADID.Update(dsAGID.Tables("AGID"))
                Else
                    'Record Found & Edit
                    If MyDataArrayAG(iIndex).Trim = "" Then GoTo TheChild
                    Dim dRowEdit() As DataRow = dsAGID.Tables("AGID").Select("AGID='" & sMsg.Trim & "'")
                    dRowEdit(0).BeginEdit()
                    dRowEdit(0)("AGID") = MyDataArrayAG(iIndex)
                    dRowEdit(0)("AGDesc") = MyDataArrayAG(iIndex + 1)
                    ' As in the expense edit path, these values are written without Trim.
                    dRowEdit(0)("IsInActive") = MyDataArrayAG(iIndex + 2)
                    dRowEdit(0).EndEdit()
                    If dsAGID.HasChanges(DataRowState.Modified) = True Or dsAGID.HasChanges(DataRowState.Added) = True Then
                        OleDbDataAdapter_ADID.Update(dRowEdit)
                    End If
                End If
                dRowAGID = Nothing
            End If
TheChild:
            objProg.Refresh()
            objProg.UltraLabel1.Text = " Reading " & gs_ActivityCode_CusLabels(0) & " Group Record " & liRecordCount & " of " & ATotal_Records
            objProg.UltraProgressBar1.Value = liRecordCount
            ' Unlike the expense group loop, this loop yields to the message queue on every
            ' triple.
            System.Windows.Forms.Application.DoEvents()
        Next iIndex
        dRowAGID = Nothing
        OleDbDataAdapter_ADID.Dispose()
        MyBuilder.Dispose()

        ''''''''''''''' Start the processing of Activity Group Details ''''''''''''''

        If MyDataArrayAGD Is Nothing Then
            ' Without detail data, finishing the group pass is treated as success.
            fp_ReceiveActGrp = True
            Exit Sub
        End If

        sSQL = "SELECT * FROM ActivityGroupDetail"
        OleDbDataAdapter_AGD = New OleDb.OleDbDataAdapter(sSQL, cnGlobal)
        MyBuilderAGD = New OleDb.OleDbCommandBuilder(OleDbDataAdapter_AGD)
        dsAGD.Clear()
        OleDbDataAdapter_AGD.Fill(dsAGD, "AGD")

        sSQLStr = "SELECT * FROM Activity"
        oleDbDataAdapter_Act = New OleDb.OleDbDataAdapter(sSQLStr, cnGlobal)
        MyBuilderAGD = New OleDb.OleDbCommandBuilder(oleDbDataAdapter_Act)
        dsActivity.Clear()
        oleDbDataAdapter_Act.Fill(dsActivity, "Activity_Grp")

        ' The detail loop does not advance liRecordCount, so the label and bar keep showing the
        ' count reached in the group pass.
        For iIndexGD = 0 To UBound(MyDataArrayAGD) Step 3
            If MyDataArrayAGD(iIndexGD) = "" Then
            Else
                'Open Activity Group Detail records
                sAGID = gf_CleanString(MyDataArrayAGD(iIndexGD))
                sActID = gf_CleanString(MyDataArrayAGD(iIndexGD + 1))

                dsAGD.Tables("AGD").CaseSensitive = False
                dRowAGD = dsAGD.Tables("AGD").Select("AGDetailID='%" & sAGID.Trim & "%'")

                ' Existence is checked against the database with the same quote doubling as the
                ' expense detail query. Only pairs with a count of "0" are inserted.
                sSQL = "SELECT COUNT(*) from ActivityGroupDetail WHERE ActivityID='" & Replace(MyDataArrayAGD(iIndexGD + 1), "'", "''") & "'"
                sSQL = sSQL & "AND AGID ='" & Replace(MyDataArrayAGD(iIndexGD + 2), "'", "''") & "' "
                If gf_ExecuteQueryScalar(sSQL) = "0" Then
                    If MyDataArrayAGD(iIndexGD).Trim = "" Then GoTo TheChild1
                    Dim cRow As DataRow = dsAGD.Tables("AGD").NewRow()
                    ' The first element must parse as a GUID; any other value raises an error that
                    ' is handled at L2.
                    Dim gAutoGUID As New Guid(MyDataArrayAGD(iIndexGD))
                    cRow("AGDetailID") = gAutoGUID
                    cRow("ActivityID") = MyDataArrayAGD(iIndexGD + 1).Trim & ""
                    cRow("AGID") = MyDataArrayAGD(iIndexGD + 2).Trim & ""
                    dsAGD.Tables("AGD").Rows.Add(cRow)
                    OleDbDataAdapter_AGD.Update(dsAGD.Tables("AGD"))
                End If
                dRowAGD = Nothing
            End If
TheChild1:
            objProg.Refresh()
            objProg.UltraLabel1.Text = " Reading [" & gs_ActivityCode_CusLabels(0) & " Group] Record " & liRecordCount & " of " & ATotal_Records
            objProg.UltraProgressBar1.Value = liRecordCount

        Next iIndexGD
        dRowAGD = Nothing
        dRowActivity_Grp = Nothing
        OleDbDataAdapter_AGD.Dispose()
        MyBuilderAGD.Dispose()
        oleDbDataAdapter_Act.Dispose()
        dsActivity.Dispose()
        fp_ReceiveActGrp = True

        System.Windows.Forms.Application.DoEvents()
        Exit Sub
L2:
        ' Error handling matches the expense method: error 5 rejects pending detail rows and
        ' resumes, and any other error shows a message and leaves the flag False.
        fp_ReceiveActGrp = False
        If Err.Number = 5 Then
            fp_ReceiveActGrp = True
            dsAGD.Tables("AGD").RejectChanges()
            Resume Next
        End If
        sMes = "Error Number : " & Err.Number
        sMes = sMes & vbCrLf & "Error Description :" & Err.Description
        sMes = sMes & vbCrLf & "Err Source : " & Err.Source
        sMes = sMes & vbCrLf & "Occurred in Receiving" & gs_ActivityCode_CusLabels(0) & " Group and " & gs_ActivityCode_CusLabels(0) & " Group details under module fp_receiveActivityGroup"
        MsgBox(sMes)

        On Error Resume Next

    End Sub


    ''' <summary>
    ''' Uses Try/Catch instead of On Error and loads both employee tables up front. Each group
    ''' triple (EGID, EGName, IsVendorGroup) is inserted or edited, and then the whole detail array
    ''' is scanned for triples whose third element names that group.
    ''' </summary>
    Public Sub fp_ReceiveEmployeeGroup(ByRef objProg As frmSendReceive)

        Dim MyBuilder As New OleDb.OleDbCommandBuilder
        Dim MyBuilderEGD As New OleDb.OleDbCommandBuilder
        Dim iIndex, iIndexGD As Integer
        Dim sMsg, sEGID, sEmpID As String
        Dim liRecordCount As Integer = 0
        Dim bIsVendor As Boolean
        Dim strName As String
        bIsVendor = False
        Try
            sSQL = "SELECT * FROM EmployeeGroup;"
            OleDbDataAdapter_EDID = New OleDb.OleDbDataAdapter(sSQL, cnGlobal)
            MyBuilder = New OleDb.OleDbCommandBuilder(OleDbDataAdapter_EDID)
            dsEGID.Clear()
            OleDbDataAdapter_EDID.Fill(dsEGID, "EGID")

            sSQL = "SELECT * FROM EmployeeGroupDetail;"
            OleDbDataAdapter_EGD = New OleDb.OleDbDataAdapter(sSQL, cnGlobal)
            MyBuilderEGD = New OleDb.OleDbCommandBuilder(OleDbDataAdapter_EGD)
            dsEGD.Clear()
            OleDbDataAdapter_EGD.Fill(dsEGD, "EGD")

            ' The detail scan is nested inside this loop, so the work grows with the number of
            ' groups times the number of details.
            For iIndex = 0 To UBound(MyDataArrayEG) Step 3
                If MyDataArrayEG(iIndex) = "" Then
                Else
                    'Open Employee Group Records
                    liRecordCount = liRecordCount + 1
                    objProg.UltraLabel1.Text = " Reading [" & gs_Employee_CusLabels(0) & " Group] Record " & liRecordCount & " of " & EVTotal_Records
                    sMsg = gf_CleanString(MyDataArrayEG(iIndex))

                    If ((MyDataArrayEG(iIndex + 2).Trim & "") = "-1") Then
                        bIsVendor = True
                    Else
                        bIsVendor = False
                    End If

                    dRowEGID = dsEGID.Tables("EGID").Select("EGID='" & sMsg.Trim & "'")
                    If dRowEGID.Length > 0 Then

                        ' A whitespace-only ID skips both the group write and its detail scan,
                        ' going straight to the progress refresh.
                        If MyDataArrayEG(iIndex).Trim = "" Then GoTo ThenNext

                        dRowEGID(0).BeginEdit()
                        dRowEGID(0)("EGID") = MyDataArrayEG(iIndex)
                        dRowEGID(0)("EGName") = MyDataArrayEG(iIndex + 1)
                        If (MyDataArrayEG(iIndex + 2).Trim & "") <> "" Then
                            ' IsVendorGroup is overwritten only when a non-blank value arrives,
                            ' while IsInActive is forced to 0 on both the edit and insert paths.
                            dRowEGID(0)("IsVendorGroup") = (MyDataArrayEG(iIndex + 2))
                        End If
                        dRowEGID(0)("IsInActive") = 0
                        dRowEGID(0).EndEdit()
                        ' Only the matched rows are sent to the database, not the whole table.
                        OleDbDataAdapter_EDID.Update(dRowEGID)
                        If MyDataArrayEGD Is Nothing Then
                            GoTo ThenNext
                        End If

                        ' An empty detail GUID jumps to ThenNext and leaves this inner loop, so
                        ' any details after a blank entry are not examined for the current group.
                        For iIndexGD = 0 To UBound(MyDataArrayEGD) Step 3
                            If MyDataArrayEGD(iIndexGD) = "" Then
                                GoTo ThenNext
                            End If
                            sEGID = gf_CleanString(MyDataArrayEGD(iIndexGD))
                            sEmpID = gf_CleanString(MyDataArrayEGD(iIndexGD + 1))
                            strName = gf_CleanString(MyDataArrayEGD(iIndexGD + 2))

                            ' The edit path matches the detail's group ID to the current group
                            ' ignoring case and surrounding spaces.
                            If (MyDataArrayEGD(iIndexGD + 2).Trim.ToUpper = sMsg.Trim.ToUpper) Then

                                dsEGD.Tables("EGD").CaseSensitive = False

                                ' The database check keeps an existing EmployeeID and EGID pair
                                ' from being inserted twice when a group is received again.
                                sSQL = "SELECT COUNT(*) from EmployeeGroupDetail WHERE EmployeeID='" & _
                                    Replace(MyDataArrayEGD(iIndexGD + 1), "'", "''") & "'"
                                sSQL = sSQL & "AND EGID ='" & Replace(MyDataArrayEGD(iIndexGD + 2), "'", "''") & "' "

                                If gf_ExecuteQueryScalar(sSQL) = "0" Then
                                    Dim cRow As DataRow = dsEGD.Tables("EGD").NewRow()
                                    Dim gAutoGUID As New Guid(MyDataArrayEGD(iIndexGD).ToString.ToUpper)
                                    cRow("EGDetailID") = gAutoGUID
                                    cRow("EmployeeID") = MyDataArrayEGD(iIndexGD + 1).Trim & ""
                                    cRow("EGID") = MyDataArrayEGD(iIndexGD + 2).Trim & ""
                                    ' LastUpdated is stamped with today's date, without a time
                                    ' part, on each inserted detail.
                                    cRow("LastUpdated") = Date.Today
                                    dsEGD.Tables("EGD").Rows.Add(cRow)
                                    OleDbDataAdapter_EGD.Update(dsEGD.Tables("EGD"))
                                End If
                                dRowEGD = Nothing
                            End If
                        Next iIndexGD
                    Else
                        If MyDataArrayEG(iIndex).Trim = "" Then GoTo ThenNext
                        Dim cRow As DataRow = dsEGID.Tables("EGID").NewRow()
                        cRow("EGID") = MyDataArrayEG(iIndex).Trim & ""
                        cRow("EGName") = MyDataArrayEG(iIndex + 1).Trim & ""
                        If (MyDataArrayEG(iIndex + 2).Trim & "") <> "" Then
                            cRow("IsVendorGroup") = (MyDataArrayEG(iIndex + 2).Trim & "")
                        End If
                        cRow("IsInActive") = 0
                        dsEGID.Tables("EGID").Rows.Add(cRow)
                        OleDbDataAdapter_EDID.Update(dsEGID.Tables("EGID"))

                        If MyDataArrayEGD Is Nothing Then
                            GoTo ThenNext
                        End If

                        For iIndexGD = 0 To UBound(MyDataArrayEGD) Step 3
                            If MyDataArrayEGD(iIndexGD) = "" Then
                                GoTo ThenNext
                            End If

                            ' For a newly inserted group the match is exact and case-sensitive,
                            ' and no COUNT check is made before each detail is added.
                            If MyDataArrayEGD(iIndexGD + 2) = sMsg Then
                                sEGID = gf_CleanString(MyDataArrayEGD(iIndexGD))
                                sEmpID = gf_CleanString(MyDataArrayEGD(iIndexGD + 1))

                                Dim cRow1 As DataRow = dsEGD.Tables("EGD").NewRow()
                                Dim gAutoGUID1 As New Guid(MyDataArrayEGD(iIndexGD))
                                cRow1("EGDetailID") = gAutoGUID1
                                cRow1("EmployeeID") = MyDataArrayEGD(iIndexGD + 1).Trim & ""
                                cRow1("EGID") = MyDataArrayEGD(iIndexGD + 2).Trim & ""
                                cRow1("LastUpdated") = Date.Today
                                dsEGD.Tables("EGD").Rows.Add(cRow1)

                                ' Each detail row is written as soon as it is added.
                                OleDbDataAdapter_EGD.Update(dsEGD.Tables("EGD"))

                            End If

                        Next iIndexGD

                    End If
                    dRowEGID = Nothing
                End If
' ThenNext sits inside the outer loop, so both normal completion and every GoTo jump refresh
' progress once per group.
ThenNext:
                objProg.Refresh()
                objProg.UltraLabel1.Text = " Reading [" & gs_Employee_CusLabels(0) & " Group] Record " & liRecordCount & " of " & EVTotal_Records
                objProg.UltraProgressBar1.Value = liRecordCount
                System.Windows.Forms.Application.DoEvents()
                dRowEGID = Nothing
                ' The flag is set inside the loop, so when the array has no elements the loop
                ' never runs and the flag keeps its previous value.
                fp_ReceiveEmpGrp = True
            Next iIndex

        Catch mExcept As Exception
            ' The duplicate-value message appears only for exceptions whose source is the Jet
            ' engine. For any other exception the flag is set to False and no message is shown.
            fp_ReceiveEmpGrp = False
            If mExcept.Source = "Microsoft JET Database Engine" Then
                MessageBox.Show("The Changes would create a duplicate value!", "VelroVio eTools 2009", MessageBoxButtons.OK)
            End If
            ' RejectChanges undoes only rows still pending in memory; rows already written by
            ' earlier Update calls remain in the database.
            If dsEGD.HasChanges(DataRowState.Modified) = True Or dsEGD.HasChanges(DataRowState.Added) = True Then
                dsEGD.Tables("EGD").RejectChanges()
            End If
            If dsEGID.HasChanges(DataRowState.Modified) = True Or dsEGID.HasChanges(DataRowState.Added) = True Then
                dsEGID.Tables("EGID").RejectChanges()
            End If
        Finally
            ' Finally disposes the adapters and builders and shows "Done!" whether or not an
            ' exception occurred.
            OleDbDataAdapter_EGD.Dispose()
            MyBuilderEGD.Dispose()
            OleDbDataAdapter_EDID.Dispose()
            MyBuilder.Dispose()
            objProg.UltraLabel1.Text = "Done!"
            Application.DoEvents()
        End Try
    End Sub

End Class
