' Packs labour and expense fee schedules from the cnGlobal database into tab-delimited text blocks
' held in module-level strings, for a send/receive exchange. Each routine runs a header query and
' then a detail query. The SQL text comes from the module fields below, and the expected row
' counts come from rsFSPRcount/rsFSDCount or rsEFSPRcount/rsEFSDCount, so all of these must be set
' before the call. Checkboxes on frmMainUpdate decide whether anything is packed, and the passed
' frmSendReceive shows progress. Both routines report their outcome through fb_DataOK and reuse
' the shared iCount counter, resetting it before each loop.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports Microsoft.VisualBasic.Compatibility.VB6
Partial Module mdlGproc

    ''' <summary>
    ''' SQL text for the labour fee schedule header query, run by fp_sendFeeSchedule. If it is
    ''' empty, no &lt;F&gt; block is built.
    ''' </summary>
    Public sSQLFSID As String
    ''' <summary>
    ''' SQL text for the labour fee schedule detail query. If it is empty, no &lt;FD&gt; block is
    ''' built.
    ''' </summary>
    Public sSQLFSD As String


    ''' <summary>
    ''' SQL text for the expense fee schedule header query, run by fp_SendExpFeeSchedule. If it is
    ''' empty, no &lt;EF&gt; block is built.
    ''' </summary>
    Public sSqlEFSID As String
    ''' <summary>
    ''' SQL text for the expense fee schedule detail query. If it is empty, no &lt;EFD&gt; block is
    ''' built.
    ''' </summary>
    Public sSqlEFSD As String

    ''' <summary>
    ''' Reset to zero by both send routines once packing is enabled.
    ''' </summary>
    Public ifsCount As Short
    ''' <summary>
    ''' Packs labour fee schedules into an &lt;F&gt; block in MyDataFeeSchedule and their detail
    ''' rows into an &lt;FD&gt; block in MyDataFeeSchDetail, reporting progress on objProg. Nothing
    ''' is packed when ChkProject is checked or ChkFSPR is unchecked. fb_DataOK is set True on the
    ''' way out, or False when packing stops on an error other than 94.
    ''' </summary>
    Public Sub fp_sendFeeSchedule(ByRef objProg As frmSendReceive)
        Dim adoRs As OleDbDataReader = Nothing
        ' Any runtime error jumps to Proc_Error. Error 94 resumes at the next statement, and any
        ' other error shows a message and ends the routine.
        On Error GoTo Proc_Error

        If frmMainUpdate.DefInstance.ChkProject.CheckState = CheckState.Checked Then
            GoTo Proc_SkipFeeSchedule
        End If

        If frmMainUpdate.DefInstance.ChkFSPR.CheckState = CheckState.Unchecked Then
            GoTo Proc_SkipFeeSchedule
        End If

        ifsCount = 0
        ' The header block is built only when there is SQL and a positive expected count.
        ' Otherwise MyDataFeeSchedule keeps whatever it held before, because it is cleared only
        ' inside this branch.
        If sSQLFSID = "" Then

        Else
            If rsFSPRcount > 0 Then
                Dim adoCmd As OleDbCommand
                iCount = 0
                adoCmd = New OleDbCommand(sSQLFSID, cnGlobal)
                adoRs = adoCmd.ExecuteReader
                ' The block is rebuilt from scratch here, so a second call does not append to the
                ' text of an earlier one.
                MyDataFeeSchedule = ""
                MyDataFeeSchedule = MyDataFeeSchedule & "<F>"
                Do While adoRs.Read
                    ' Rows carry no separator of their own; every field is prefixed by a tab. Each
                    ' header row adds four fields, so two rows give "<F>", eight tab-prefixed
                    ' fields, then a tab and "<F/>". Appending & "" turns a database null into
                    ' empty text.
                    MyDataFeeSchedule = MyDataFeeSchedule & vbTab & (adoRs.Item("FSID") & "")
                    MyDataFeeSchedule = MyDataFeeSchedule & vbTab & (adoRs.Item("FSName") & "")
                    MyDataFeeSchedule = MyDataFeeSchedule & vbTab & (adoRs.Item("Status") & "")
                    MyDataFeeSchedule = MyDataFeeSchedule & vbTab & (adoRs.Item("QBLinkID"))
                    iCount += CShort(1)
                    objProg.Refresh()
                    objProg.UltraLabel1.Text = "Writing Fee Schedule " & iCount.ToString & " of " & rsFSPRcount.ToString
                    ' The bar value follows the row number, so its maximum is expected to cover
                    ' rsFSPRcount. The detail loop below updates only the label.
                    objProg.UltraProgressBar1.Value = CInt(iCount)
                Loop
                ' The closing tag is also tab-prefixed, so a reader splitting on tabs sees it as
                ' the last token.
                MyDataFeeSchedule = MyDataFeeSchedule & vbTab & "<F/>"
                adoRs.Close()
                adoRs = Nothing
                adoCmd.Dispose()
            End If

        End If
Proc_SkipFeeSchedule:
        ' These checks repeat the ones at the top because the header skip jumps to this label, so
        ' the detail block is skipped under the same conditions.
        If frmMainUpdate.DefInstance.ChkProject.CheckState = CheckState.Checked Then
            GoTo Proc_SkipFeeSchedDetail
        End If
        If frmMainUpdate.DefInstance.ChkFSPR.CheckState = CheckState.Unchecked Then
            GoTo Proc_SkipFeeSchedDetail
        End If
        If sSQLFSD = "" Then
            'no detail
        Else
            If rsFSDCount > 0 Then
                Dim adoCmd As OleDbCommand
                iCount = 0
                adoCmd = New OleDbCommand(sSQLFSD, cnGlobal)
                adoRs = adoCmd.ExecuteReader
                MyDataFeeSchDetail = ""
                MyDataFeeSchDetail = MyDataFeeSchDetail & "<FD>"
                Do While adoRs.Read
                    ' Each detail row adds fourteen tab-prefixed fields in a fixed order, ending
                    ' with the employee group value appended after QBLinkID.
                    MyDataFeeSchDetail = MyDataFeeSchDetail & vbTab & (adoRs.Item("FSCounter")).ToString
                    MyDataFeeSchDetail = MyDataFeeSchDetail & vbTab & (adoRs.Item("FSID") & "")
                    MyDataFeeSchDetail = MyDataFeeSchDetail & vbTab & (adoRs.Item("ActivityID") & "")
                    MyDataFeeSchDetail = MyDataFeeSchDetail & vbTab & (adoRs.Item("FSBillRate") & "")
                    ' Null numeric columns are sent as "0" rather than empty text, so the
                    ' receiving side always gets a number for the multipliers, markup and minimum
                    ' hours.
                    If IsDBNull(adoRs.Item("FSOTMulti")) = True Then
                        MyDataFeeSchDetail = MyDataFeeSchDetail & vbTab & "0"
                    Else
                        MyDataFeeSchDetail = MyDataFeeSchDetail & vbTab & (adoRs.Item("FSOTMulti") & "")
                    End If
                    MyDataFeeSchDetail = MyDataFeeSchDetail & vbTab & (adoRs.Item("EmployeeID") & "")
                    If IsDBNull(adoRs.Item("FSDirectMulti")) = True Then
                        MyDataFeeSchDetail = MyDataFeeSchDetail & vbTab & "0"
                    Else
                        MyDataFeeSchDetail = MyDataFeeSchDetail & vbTab & (adoRs.Item("FSDirectMulti") & "")
                    End If
                    MyDataFeeSchDetail = MyDataFeeSchDetail & vbTab & (adoRs.Item("EGID") & "")
                    MyDataFeeSchDetail = MyDataFeeSchDetail & vbTab & (adoRs.Item("AGID") & "")
                    If IsDBNull(adoRs.Item("FSBRMarkup")) = True Then
                        MyDataFeeSchDetail = MyDataFeeSchDetail & vbTab & "0"
                    Else
                        MyDataFeeSchDetail = MyDataFeeSchDetail & vbTab & (adoRs.Item("FSBRMarkup") & "")
                    End If

                    MyDataFeeSchDetail = MyDataFeeSchDetail & vbTab & (adoRs.Item("FSCostRate") & "")
                    If IsDBNull(adoRs.Item("FSMinHours")) = True Then
                        MyDataFeeSchDetail = MyDataFeeSchDetail & vbTab & "0"
                    Else
                        MyDataFeeSchDetail = MyDataFeeSchDetail & vbTab & (adoRs.Item("FSMinHours") & "")
                    End If
                    MyDataFeeSchDetail = MyDataFeeSchDetail & vbTab & (adoRs.Item("QBLinkID"))
                    ' A row with an employee group gets that group's IsVendorGroup value from one
                    ' extra query per row. A row without one gets the fixed value 3.
                    If (adoRs.Item("EGID") & "") <> "" Then
                        Dim sEmpColType As String
                        Dim cmbEmp As OleDbCommand
                        cmbEmp = New OleDbCommand
                        cmbEmp.Connection = cnGlobal
                        cmbEmp.CommandText = "SELECT IsVendorGroup FROM EmployeeGroup WHERE EGID='" & gf_CleanString((adoRs.Item("EGID") & "")) & "'"
                        ' Option Strict Off lets the Object returned by ExecuteScalar be assigned
                        ' straight to a String. When no group matches, ExecuteScalar returns
                        ' Nothing, which appends as empty text.
                        sEmpColType = cmbEmp.ExecuteScalar
                        MyDataFeeSchDetail = MyDataFeeSchDetail & vbTab & sEmpColType


                    Else
                        MyDataFeeSchDetail = MyDataFeeSchDetail & vbTab & 3
                    End If
                    iCount += CShort(1)
                    objProg.Refresh()
                    ' The label shows, for example, "Writing Fee Schedule Detail 3 of 10" while
                    ' the third of ten expected rows is packed.
                    objProg.UltraLabel1.Text = "Writing Fee Schedule Detail " & iCount.ToString & " of " & rsFSDCount.ToString
                Loop
                MyDataFeeSchDetail = MyDataFeeSchDetail & vbTab & "<FD/>"
                adoRs.Close()
                adoRs = Nothing
                adoCmd.Dispose()
            End If

        End If
Proc_SkipFeeSchedDetail:
        If frmMainUpdate.DefInstance.ChkFSPR.CheckState = CheckState.Unchecked Then
            GoTo 1001
        End If

        'done
1001:
        ' Reached on every path that raises no unhandled error, including the skipped cases.
        ' fb_DataOK is therefore True even when nothing was packed.
        fb_DataOK = True

        Exit Sub
Proc_Error:
        ' Resume Next continues with the statement after the one that raised error 94, so the rest
        ' of the packing goes on.
        If Err.Number = 94 Then
            'do nothing
            Resume Next
        Else
            MsgBox("Error number " & CStr(Err.Number) & " Occurred in sending Fee Schedule Information. ", MsgBoxStyle.OkOnly, "Error")
            fb_DataOK = False
            ' Resume 1000 clears the error state and moves to the cleanup below, leaving fb_DataOK
            ' False.
            Resume 1000
        End If
1000:
        ' Errors are ignored from here, so closing a reader that is already closed or never opened
        ' cannot re-enter the handler.
        On Error Resume Next
        If Not adoRs Is Nothing Then adoRs.Close()

        Exit Sub
    End Sub

    ''' <summary>
    ''' Follows the same steps as fp_sendFeeSchedule for expense fee schedules. It is gated by
    ''' ChkESPR instead of ChkFSPR, fills MyDataEFeeSchedule with an &lt;EF&gt; block and
    ''' MyDataEFeeSchDetail with an &lt;EFD&gt; block, and sets fb_DataOK the same way.
    ''' </summary>
    Public Sub fp_SendExpFeeSchedule(ByRef objProg As frmSendReceive)

        Dim adoRs As OleDbDataReader = Nothing
        On Error GoTo Proc_Error
        If frmMainUpdate.DefInstance.ChkProject.CheckState = CheckState.Checked Then
            GoTo Proc_SkipFeeSchedule
        End If
        If frmMainUpdate.DefInstance.ChkESPR.CheckState = CheckState.Unchecked Then
            GoTo Proc_SkipFeeSchedule
        End If
        ifsCount = 0
        ' As with the labour header, MyDataEFeeSchedule is cleared and rebuilt only when there is
        ' SQL and rsEFSPRcount is positive.
        If sSqlEFSID = "" Then

        Else
            If rsEFSPRcount > 0 Then
                Dim adoCmd As OleDbCommand
                iCount = 0
                adoCmd = New OleDbCommand(sSqlEFSID, cnGlobal)
                adoRs = adoCmd.ExecuteReader
                MyDataEFeeSchedule = ""
                MyDataEFeeSchedule = MyDataEFeeSchedule & "<EF>"
                Do While adoRs.Read
                    ' Each expense header row adds four tab-prefixed fields, keyed by FSExpID
                    ' instead of FSID.
                    MyDataEFeeSchedule = MyDataEFeeSchedule & vbTab & (adoRs.Item("FSExpID") & "")
                    MyDataEFeeSchedule = MyDataEFeeSchedule & vbTab & (adoRs.Item("FSName") & "")
                    MyDataEFeeSchedule = MyDataEFeeSchedule & vbTab & (adoRs.Item("Status") & "")
                    MyDataEFeeSchedule = MyDataEFeeSchedule & vbTab & (adoRs.Item("QBLinkID"))
                    iCount += CShort(1)
                    objProg.Refresh()
                    objProg.UltraLabel1.Text = "Writing Expense Fee Schedule Detail " & iCount.ToString & " of " & rsEFSPRcount.ToString
                    objProg.UltraProgressBar1.Value = CInt(iCount)
                Loop
                MyDataEFeeSchedule = MyDataEFeeSchedule & vbTab & "<EF/>"
                adoRs.Close()
                adoRs = Nothing
                adoCmd.Dispose()
            End If

        End If
Proc_SkipFeeSchedule:
        If frmMainUpdate.DefInstance.ChkProject.CheckState = CheckState.Checked Then
            GoTo Proc_SkipFeeSchedDetail
        End If

        If frmMainUpdate.DefInstance.ChkESPR.CheckState = CheckState.Unchecked Then
            GoTo Proc_SkipFeeSchedDetail
        End If

        If sSqlEFSD = "" Then
            'no detail
        Else
            If rsEFSDCount > 0 Then
                Dim adoCmd As OleDbCommand
                iCount = 0
                adoCmd = New OleDbCommand(sSqlEFSD, cnGlobal)
                adoRs = adoCmd.ExecuteReader
                MyDataEFeeSchDetail = ""
                MyDataEFeeSchDetail = MyDataEFeeSchDetail & "<EFD>"
                Do While adoRs.Read
                    ' Each expense detail row adds fourteen tab-prefixed fields. Amount, markup,
                    ' the three tax rates and Reimbursable are sent as "0" when null, and the
                    ' other columns become empty text.
                    MyDataEFeeSchDetail = MyDataEFeeSchDetail & vbTab & (adoRs.Item("FSCounter")).ToString
                    MyDataEFeeSchDetail = MyDataEFeeSchDetail & vbTab & (adoRs.Item("FSExpID") & "")
                    MyDataEFeeSchDetail = MyDataEFeeSchDetail & vbTab & (adoRs.Item("ExpID") & "")
                    MyDataEFeeSchDetail = MyDataEFeeSchDetail & vbTab & (adoRs.Item("ExpCost") & "")
                    If IsDBNull(adoRs.Item("Amount")) = True Then
                        MyDataEFeeSchDetail = MyDataEFeeSchDetail & vbTab & "0"
                    Else
                        MyDataEFeeSchDetail = MyDataEFeeSchDetail & vbTab & (adoRs.Item("Amount") & "")
                    End If
                    MyDataEFeeSchDetail = MyDataEFeeSchDetail & vbTab & (adoRs.Item("EmployeeID") & "")
                    If IsDBNull(adoRs.Item("FSExpMarkup")) = True Then
                        MyDataEFeeSchDetail = MyDataEFeeSchDetail & vbTab & "0"
                    Else
                        MyDataEFeeSchDetail = MyDataEFeeSchDetail & vbTab & (adoRs.Item("FSExpMarkup") & "")
                    End If
                    MyDataEFeeSchDetail = MyDataEFeeSchDetail & vbTab & (adoRs.Item("EGID") & "")
                    MyDataEFeeSchDetail = MyDataEFeeSchDetail & vbTab & (adoRs.Item("XGID") & "")
                    'Tax 1
                    If IsDBNull(adoRs.Item("Tax1_Rate")) = True Then
                        MyDataEFeeSchDetail = MyDataEFeeSchDetail & vbTab & "0"
                    Else
                        MyDataEFeeSchDetail = MyDataEFeeSchDetail & vbTab & (adoRs.Item("Tax1_Rate") & "")
                    End If
                    'Tax 2
                    If IsDBNull(adoRs.Item("Tax2_Rate")) = True Then
                        MyDataEFeeSchDetail = MyDataEFeeSchDetail & vbTab & "0"
                    Else
                        MyDataEFeeSchDetail = MyDataEFeeSchDetail & vbTab & (adoRs.Item("Tax2_Rate") & "")
                    End If
                    'Tax 3
                    If IsDBNull(adoRs.Item("Tax3_Rate")) = True Then
                        MyDataEFeeSchDetail = MyDataEFeeSchDetail & vbTab & "0"
                    Else
                        MyDataEFeeSchDetail = MyDataEFeeSchDetail & vbTab & (adoRs.Item("Tax3_Rate") & "")
                    End If
                    'Reimbursible
                    If IsDBNull(adoRs.Item("Reimbursable")) = True Then
                        MyDataEFeeSchDetail = MyDataEFeeSchDetail & vbTab & "0"
                    Else
                        MyDataEFeeSchDetail = MyDataEFeeSchDetail & vbTab & (adoRs.Item("Reimbursable") & "")
                    End If

                    MyDataEFeeSchDetail = MyDataEFeeSchDetail & vbTab & (adoRs.Item("QBLinkID"))
                    iCount += CShort(1)
                    objProg.Refresh()
                    objProg.UltraLabel1.Text = "Writing Expense Fee Schedule Detail " & iCount.ToString & " of " & rsEFSDCount.ToString
                Loop
                MyDataEFeeSchDetail = MyDataEFeeSchDetail & vbTab & "<EFD/>"
                adoRs.Close()
                adoRs = Nothing
                adoCmd.Dispose()
            End If

        End If
' Both outcomes of this check lead to label 1001, so fb_DataOK is set True whether or not expense
' schedules were selected.
Proc_SkipFeeSchedDetail:
        If frmMainUpdate.DefInstance.ChkESPR.CheckState = CheckState.Unchecked Then
            GoTo 1001
        End If

        'done
1001:
        fb_DataOK = True

        Exit Sub
Proc_Error:
        ' Uses the same handling as the labour routine: error 94 continues with the next
        ' statement, and any other error reports, clears fb_DataOK and closes the reader.
        If Err.Number = 94 Then
            'do nothing
            Resume Next
        Else
            MsgBox("Error number " & CStr(Err.Number) & " Occurred in sending Fee Schedule Information. ", MsgBoxStyle.OkOnly, "Error")
            fb_DataOK = False
            Resume 1000
        End If
1000:
        On Error Resume Next
        If Not adoRs Is Nothing Then adoRs.Close()

        Exit Sub
    End Sub


End Module
