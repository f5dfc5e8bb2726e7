' Imports received employee control records from the flat string array MyDataArrayEC into the
' EmployeeControl table, reading it as five-slot records (control GUID, employee ID, control type,
' control ID, billable). A first pass decides, for each employee that already has rows, whether
' those rows are deleted, based on which option button is checked, and stores one decision per
' record position in MyEmployeeList and MyEmployeeNExist. A second pass reads those lists by the
' same position. It offers to create missing employees, projects, activities or expenses through
' fp_AddMissingEmpProjCli and appends accepted rows through the adapter. Progress is shown on the
' frmSendReceive passed in, and the shared flag and lists are reset on exit.
#Region "Imports"
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient.SqlDataReader

Imports System.Math
Imports System.Data.OleDb


Imports BQInstrument100
Imports BQUserManagment100.modUserMgmt


Imports System.Security.Cryptography
#End Region

Partial Public Class frmeToolsReceive
    Inherits System.Windows.Forms.Form


#Region "Variables Employee Control "

#End Region


#Region "Procedure "


    ''' <summary>
    ''' Success is reported through fb_ReceiveEmpCtn, not a return value. fb_MissingProj is set True
    ''' and no record is read when the Project table is empty. MyDataArrayEC and ECTotal_Records
    ''' must be filled before the call.
    ''' </summary>
    Public Sub fp_ReceiveEmployeeControl(ByRef objProg As frmSendReceive)    'Receive Employee Control Data 
        Dim MyParentID As System.Guid
        Dim sEmployeeID As String
        Dim sProjectID As String
        Dim sControlType As String = ""
        Dim sControlID As String
        Dim sDelSQL As String
        Dim Times As Short
        Dim drowEC As DataRow
        Dim drowECExist() As DataRow
        Dim i As Integer
        Dim ECBuilder As OleDbCommandBuilder
        Dim cmdCount As New OleDbCommand
        Dim s_DelMsg As String
        Dim bsMessageBoxStyle As VB.MsgBoxStyle
        Dim RecCtr As Integer
        Dim b_SkipAsk As Boolean
        Dim b_EmpAdd, b_CliAdd, b_ProjAdd, b_ActAdd, b_ExpAdd As Boolean
        Dim i_ECNoItem As Integer
        Dim i_PrevPos As Integer
        Dim iCtr As Integer
        Dim bsMessage As String

        b_EmpAdd = False
        b_CliAdd = False
        b_ProjAdd = False
        b_ActAdd = False
        b_ExpAdd = False
        b_SkipAsk = False

        i = 0
        i_ECNoItem = 0
        ' iCount drives the progress bar and the preview messages, so it restarts at zero on each
        ' call.
        iCount = 0
        Try
            sSQL = "SELECT * FROM EmployeeControl;"

            OleDbDataAdapter_EmpCnt = New OleDbDataAdapter(sSQL, cnGlobal)

            ' The builder derives the INSERT that Update uses from the SELECT * query, so rows
            ' added to EmpCtn can be written back without hand-written SQL.
            ECBuilder = New OleDbCommandBuilder(OleDbDataAdapter_EmpCnt)
            ' Clearing first keeps a repeated call from loading a second copy of the rows into the
            ' dataset.
            dsEmployeeCtn.Clear()

            OleDbDataAdapter_EmpCnt.Fill(dsEmployeeCtn, "EmpCtn")

            'Are there any projects in the database?
            cmdCount.Connection = cnGlobal
            cmdCount.CommandType = CommandType.Text
            cmdCount.CommandText = "SELECT COUNT(*) FROM Project;"

            If cmdCount.ExecuteScalar > 0 Then

                fb_MissingProj = False

                ' The first pass stops at the first record whose GUID slot is empty and treats the
                ' rest of the array as unused.
                For i = 0 To UBound(MyDataArrayEC) Step 5   'Check Whether Employee Control ID exixt in the Database
                    If MyDataArrayEC(i) = "" Then

                        Exit For
                    End If
                    ' Slot i + 1 is the employee ID. fp_FilterValue doubles quotes, so O'Neil
                    ' becomes 'O''Neil' in the filter.
                    drowEmpFilterCtn = dsEmployeeCtn.Tables("EmpCtn").Select("EmployeeID='" & fp_FilterValue(MyDataArrayEC(i + 1).Trim()) & "'")

                    If drowEmpFilterCtn.Length > 0 Then

                        ' The prompt appears only for the first record and whenever the employee
                        ' changes. MyDataArrayEC(i - 4) is the previous record's employee slot, (i
                        ' - 5) + 1, so consecutive records for one employee reuse the answer still
                        ' held in fb_ECDelete.
                        If ((OptECAsk.Checked) And (i = 0)) OrElse ((OptECAsk.Checked) And (i <> 0) AndAlso (MyDataArrayEC(i + 1).Trim <> MyDataArrayEC(i - 4))) Then
                            If Not b_SkipAsk Then

                                s_DelMsg = " Do you want to overwrite " & gs_Employee_CusLabels(0) & "Control of the Employee :" & MyDataArrayEC(i + 1).Trim & vbCrLf & vbCrLf & " NOTE : Press Cancel to Continue without Confirmation"

                                ' OkCancel (1) Or AbortRetryIgnore (2) gives 3, the YesNoCancel
                                ' button set, and Critical (16) Or Question (32) gives 48. The
                                ' dialog therefore offers Yes, No and Cancel.
                                bsMessageBoxStyle = VB.MsgBoxStyle.OkCancel Or VB.MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Critical Or MsgBoxStyle.Question

                                Times = MsgBox(s_DelMsg, bsMessageBoxStyle, gs_Project_CusLabels(0) & " Control OverWriting Confirmation...")

                                ' Cancel sets b_SkipAsk, which ends all prompting. fb_ECDelete
                                ' keeps its last value, and that value then applies to every later
                                ' employee that has rows.
                                If Times = VB.MsgBoxResult.No Then
                                    fb_ECDelete = False
                                ElseIf Times = VB.MsgBoxResult.Yes Then
                                    fb_ECDelete = True

                                Else
                                    b_SkipAsk = True
                                End If
                            End If
                        End If
                        ' Both lists get one entry per record here, keeping them aligned with
                        ' i_ECNoItem in the second pass. An empty string in MyEmployeeNExist marks
                        ' an employee that already had rows.
                        MyEmployeeList.Add(fb_ECDelete)
                        MyEmployeeNExist.Add("")


                        ' With OptECO checked, deletion happens regardless of any answer.
                        If OptECO.Checked Then
                            fb_ECDelete = True
                        End If
                        If fb_ECDelete = True Then
                            ' Any failure in the delete or the refill is swallowed, and the loop
                            ' goes on with the next record.
                            Try
                                ' Removes every existing control row of this employee directly in
                                ' the database. Quotes are doubled so the literal stays intact.
                                sDelSQL = "DELETE FROM EmployeeControl WHERE EmployeeID ='" & Replace(MyDataArrayEC(i + 1).Trim(), "'", "''") & "'  ;"
                                gf_ExecuteQuery(sDelSQL)
                                ' Update writes pending table changes before Clear discards them.
                                ' The refill makes EmpCtn match the database, so the second pass's
                                ' duplicate check does not find the deleted rows.
                                OleDbDataAdapter_EmpCnt.Update(dsEmployeeCtn.Tables("EmpCtn"))
                                dsEmployeeCtn.Tables("EmpCtn").Clear()
                                OleDbDataAdapter_EmpCnt.Fill(dsEmployeeCtn, "EmpCtn")
                            Catch err As Exception

                            End Try


                        End If
                    Else
                        ' With OptECNo checked, an employee with no rows has its ID stored. The
                        ' second pass accepts only records whose position holds a matching ID.
                        If OptECNo.Checked Then
                            MyEmployeeNExist.Add(MyDataArrayEC(i + 1))

                        End If
                        ' An employee without rows is accepted without a prompt. Setting
                        ' fb_ECDelete True also makes later employees with rows be deleted once
                        ' prompting has been cancelled.
                        If OptECAsk.Checked Then
                            fb_ECDelete = True
                            MyEmployeeList.Add(fb_ECDelete)
                        End If

                    End If
                Next


                ' The second pass visits every slot, including empty ones past where the first
                ' pass stopped, and advances the counters for each.
                For RecCtr = 0 To UBound(MyDataArrayEC) Step 5

                    If MyDataArrayEC(RecCtr) = "" Then

                    Else

                        sTotalRecords = ECTotal_Records

                        objProg.UltraLabel1.Text = "Reading [" & gs_Project_CusLabels(0) & " Control] Record " & iCount & " of " & sTotalRecords

                        'Clean out any leftover single quotes in text
                        sEmployeeID = gf_CleanString(MyDataArrayEC(RecCtr))
                        ' By slot, sControlID holds the employee ID and sProjectID holds the
                        ' control ID. sEmployeeID holds the GUID slot and is not read afterwards.
                        sControlID = gf_CleanString(MyDataArrayEC(RecCtr + 1))
                        sControlType = gf_CleanString(MyDataArrayEC(RecCtr + 2))
                        sProjectID = gf_CleanString(MyDataArrayEC(RecCtr + 3))

                        b_EmpAdd = False

                        'Does the ControlID exist in the Employee table?
                        cmdCount.Connection = cnGlobal
                        cmdCount.CommandType = CommandType.Text
                        ' cmdCount is reused, so its parameters are cleared before each query.
                        ' OleDb binds ? by position, so the name given is ignored.
                        cmdCount.Parameters.Clear()
                        cmdCount.CommandText = "SELECT COUNT(*) FROM Employee " & "WHERE EmployeeID = ?;"
                        cmdCount.Parameters.AddWithValue("?", sControlID)
                        If cmdCount.ExecuteScalar = 0 Then
                            b_EmpAdd = True
                        End If


                        'Check If EmployeeControl Does'nt Exists in Database
                        drowECExist = dsEmployeeCtn.Tables("EmpCtn").Select("EmployeeID='" & fp_FilterValue(sControlID.Trim()) & "' and ControlID= '" & fp_FilterValue(sProjectID) & "'")
                        ' A record counts as a duplicate when EmpCtn already has a row with the
                        ' same employee ID and control ID. Control type and GUID are not compared.
                        If drowECExist.Length > 0 Then
                            If OptECNo.Checked Then
                                i_PrevPos = 0

                                'Create Preview Message
                                If iCount > 1 Then
                                    ' InStr is 1-based, so subtracting 1 gives the 0-based
                                    ' Substring index. For "AB" & vbCrLf & "Dupe...", InStr
                                    ' returns 5 and Substring(4) keeps the text from the first
                                    ' "Dupe" onward. A result of 0 keeps the whole text.
                                    i_PrevPos = InStr(txtPreview.Text, "Dupe")
                                    If i_PrevPos > 0 Then i_PrevPos = i_PrevPos - 1
                                End If


                                txtPreview.Text = Me.txtPreview.Text.Substring(i_PrevPos) & vbCrLf & "Dupe " & gs_Project_CusLabels(0) & " Control Found at " & iCount & "  --  Ignored!"


                            End If


                        Else   'Code Add Missing employee ,project,client

                            ' Unlike the check above, this one trims first, so a GUID slot holding
                            ' only spaces is skipped here.
                            If MyDataArrayEC(RecCtr).Trim = "" Then
                                GoTo SkipLine
                            End If


                            ' A missing employee must be added or the whole record is skipped. The
                            ' control row cannot be appended without its employee.
                            If b_EmpAdd Then

                                bsMessage = "The " & gs_Employee_CusLabels(0) & " Control record being copied has " & gs_Employee_CusLabels(0) & " ID: " & MyDataArrayEC(RecCtr + 1) & " associated with it that does not exist in your database." & vbLf
                                bsMessage = bsMessage & "Would you like to add this " & gs_Employee_CusLabels(0) & " and " & gs_Employee_CusLabels(0) & " Control record in your database?"

                                iCtr = MsgBox(bsMessage, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2, "New Employee")

                                If iCtr = MsgBoxResult.Yes Then
                                    fp_AddMissingEmpProjCli("", "", sControlID, "", "")
                                Else
                                    GoTo SkipLine
                                End If
                            End If

                            ' Control types 1, 2 and 3 select the Project, Activity or Expense
                            ' table to check for the control ID. Declining to add the missing item
                            ' still lets the record be appended.
                            If sControlType = 1 Then

                                b_ProjAdd = False

                                cmdCount.Connection = cnGlobal
                                cmdCount.CommandType = CommandType.Text
                                cmdCount.Parameters.Clear()
                                cmdCount.CommandText = "SELECT COUNT(*) FROM Project " & "WHERE ProjectID = ?;"
                                cmdCount.Parameters.AddWithValue("?", sProjectID)
                                If cmdCount.ExecuteScalar = 0 Then
                                    b_ProjAdd = True


                                End If

                                If b_ProjAdd = True Then

                                    bsMessage = "The " & gs_Employee_CusLabels(0) & " Control record being copied has " & gs_Project_CusLabels(0) & " ID: " & MyDataArrayEC(RecCtr + 3) & " associated with it that does not exist in your database." & vbLf
                                    bsMessage = bsMessage & "Would you like to add this " & gs_Project_CusLabels(0) & " and update the " & gs_Employee_CusLabels(0) & " Control record in your database?"

                                    iCtr = MsgBox(bsMessage, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2, "New Project")

                                    If iCtr = MsgBoxResult.Yes Then
                                        ' The argument position decides what
                                        ' fp_AddMissingEmpProjCli adds: first for a project, third
                                        ' for an employee, fourth for an activity, fifth for an
                                        ' expense.
                                        fp_AddMissingEmpProjCli(sProjectID, "", "", "", "")
                                    End If
                                End If
                            End If


                            If sControlType = 2 Then

                                b_ActAdd = False

                                cmdCount.Connection = cnGlobal
                                cmdCount.CommandType = CommandType.Text
                                cmdCount.Parameters.Clear()
                                cmdCount.CommandText = "SELECT COUNT(*) FROM Activity " & "WHERE ActivityID = ?;"
                                cmdCount.Parameters.AddWithValue("?", sProjectID)
                                If cmdCount.ExecuteScalar = 0 Then
                                    b_ActAdd = True
                                End If

                                If b_ActAdd Then

                                    bsMessage = "The " & gs_Employee_CusLabels(0) & " Control record being copied has " & gs_ActivityCode_CusLabels(0) & " ID: " & MyDataArrayEC(RecCtr + 3) & " associated with it that does not exist in your database." & vbLf
                                    bsMessage = bsMessage & "Would you like to add this " & gs_ActivityCode_CusLabels(0) & " and update the " & gs_Employee_CusLabels(0) & " Control record in your database?"

                                    iCtr = MsgBox(bsMessage, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2, "New Activity")

                                    If iCtr = MsgBoxResult.Yes Then
                                        fp_AddMissingEmpProjCli("", "", "", sProjectID, "")
                                    End If

                                End If
                            End If

                            If sControlType = 3 Then

                                b_ExpAdd = False

                                cmdCount.Connection = cnGlobal
                                cmdCount.CommandType = CommandType.Text
                                cmdCount.Parameters.Clear()
                                cmdCount.CommandText = "SELECT COUNT(*) FROM Expense " & "WHERE ExpID = ?;"
                                cmdCount.Parameters.AddWithValue("?", sProjectID)
                                If cmdCount.ExecuteScalar = 0 Then
                                    b_ExpAdd = True
                                End If

                                If b_ExpAdd Then

                                    bsMessage = "The " & gs_Employee_CusLabels(0) & " Control record being copied has " & gs_ExpenseCode_CusLabels(0) & " ID: " & MyDataArrayEC(RecCtr + 3) & " associated with it that does not exist in your database." & vbLf
                                    bsMessage = bsMessage & "Would you like to add this " & gs_ExpenseCode_CusLabels(0) & " and update the " & gs_Employee_CusLabels(0) & " Control record in your database?"

                                    iCtr = MsgBox(bsMessage, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2, "New Expense")

                                    If iCtr = MsgBoxResult.Yes Then
                                        fp_AddMissingEmpProjCli("", "", "", "", sProjectID)
                                    End If

                                End If
                            End If


                            ' The record is accepted only when the first pass stored this same
                            ' employee ID at this position. An empty entry, meaning the employee
                            ' had rows, skips it. An empty list logs a duplicate and skips.
                            If OptECNo.Checked Then

                                If MyEmployeeNExist.Count > 0 Then

                                    If MyEmployeeNExist.Item(i_ECNoItem) = sControlID Then
                                        Times = MsgBoxResult.Yes

                                    Else
                                        GoTo SkipLine
                                    End If
                                Else

                                    i_PrevPos = 0

                                    'Create Preview Message
                                    If iCount > 1 Then
                                        i_PrevPos = InStr(txtPreview.Text, "Dupe")
                                        If i_PrevPos > 0 Then i_PrevPos = i_PrevPos - 1
                                    End If

                                    txtPreview.Text = Me.txtPreview.Text.Substring(i_PrevPos) & vbCrLf & "Dupe " & gs_Project_CusLabels(0) & " Control Found at " & iCount & "  --  Ignored!"

                                    GoTo SkipLine
                                End If

                            End If

                            If OptECAsk.Checked Then

                                ' The first-pass decision at this position sets Times. If the list
                                ' is empty, Times keeps whatever value it held before.
                                If MyEmployeeList.Count > 0 Then
                                    If MyEmployeeList.Item(i_ECNoItem) = False Then
                                        Times = MsgBoxResult.No
                                    Else
                                        Times = MsgBoxResult.Yes

                                    End If
                                End If
                            End If

                            'Adds Employee Control No Promt or New Flag
                            If OptECO.Checked Then
                                Times = MsgBoxResult.Yes


                            End If

                            ' Times is the only gate for adding a row.
                            If (Times = MsgBoxResult.Yes) Then    'Appends Employee Control   NO promt

                                drowEC = dsEmployeeCtn.Tables("EmpCtn").NewRow
                                ' New Guid throws on a malformed GUID slot. The outer Catch then
                                ' ends the whole import.
                                MyParentID = New System.Guid(MyDataArrayEC(RecCtr))
                                drowEC.Item("EmployeeControlID") = MyParentID
                                drowEC.Item("EmployeeID") = MyDataArrayEC(RecCtr + 1).Trim() & ""
                                ' ControlType is left unset when its slot is empty. Billable falls
                                ' back to 0 below.
                                If MyDataArrayEC(RecCtr + 2).Trim() & "" <> "" Then drowEC.Item("ControlType") = MyDataArrayEC(RecCtr + 2).Trim() & ""
                                drowEC.Item("ControlID") = MyDataArrayEC(RecCtr + 3).Trim() & ""
                                drowEC.Item("LastUpdated") = Now
                                If MyDataArrayEC(RecCtr + 4).Trim() <> "" Then
                                    drowEC.Item("Billable") = MyDataArrayEC(RecCtr + 4).Trim()
                                Else
                                    drowEC.Item("Billable") = 0
                                End If

                                dsEmployeeCtn.Tables("EmpCtn").Rows.Add(drowEC)
                                ' Each row is written at once, so rows from earlier records stay
                                ' in the database if a later record fails. RejectChanges in the
                                ' Catch only discards changes not yet written.
                                OleDbDataAdapter_EmpCnt.Update(dsEmployeeCtn.Tables("EmpCtn"))
                                drowEC = Nothing


                            End If

                        End If   'Check If Employee Control Does'nt Exists in Database

SkipLine:


                    End If

                    ' This progress update runs for every slot, skipped ones included.
                    objProg.Refresh()
                    objProg.UltraLabel1.Text = "Reading [" & gs_Employee_CusLabels(0) & " Control] Record number " & iCount & " of " & sTotalRecords
                    objProg.UltraProgressBar1.Value = iCount
                    iCount = iCount + 1
                    ' i_ECNoItem advances in step with RecCtr / 5, so list lookups stay aligned
                    ' with the first pass's entries.
                    i_ECNoItem = i_ECNoItem + 1
                Next
            Else
                MessageBox.Show("There are no Project in the Database.Please add New Project(s)." & vbCrLf & " Cannot receive " & gs_Employee_CusLabels(0) & " Control unless Project is added!", "BillQuick eTools 2009", MessageBoxButtons.OK)
                fb_MissingProj = True
            End If
            ' This is also reached when nothing was imported because the Project table was empty.
            fb_ReceiveEmpCtn = True
        Catch errReceiveError As Exception

            fb_ReceiveEmpCtn = False
            dsEmployeeCtn.Tables("EmpCtn").RejectChanges()


        Finally
            ' Runs after success or failure. Disposing the adapter and clearing fb_ECDelete and
            ' both lists lets the next call start from empty state.
            OleDbDataAdapter_EmpCnt.Dispose()
            OleDbDataAdapter_EmpCnt = Nothing
            objProg.UltraLabel1.Text = "Done!"
            ' DoEvents lets the "Done!" label paint before control returns.
            System.Windows.Forms.Application.DoEvents()
            fb_ECDelete = False
            MyEmployeeList.Clear()
            MyEmployeeNExist.Clear()

        End Try

    End Sub

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted DataTable.Select filter literal,
    ''' for example "O'Neil" becomes "O''Neil". A Nothing value is returned as Nothing.
    ''' </summary>
    Private Shared Function fp_FilterValue(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("'", "''")
    End Function


#End Region


End Class
