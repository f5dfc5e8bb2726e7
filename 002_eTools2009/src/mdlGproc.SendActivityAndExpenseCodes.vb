' Serializes activity codes and expense codes from the local database into the batch send stream,
' one tab-delimited line for each kind. Each routine rebuilds its query through fp_BuildSQLString
' when the matching dirty flag is set. It reads rows only if the query is non-empty, its checkbox
' on frmMainUpdate is unchecked and the shared row count is positive. Rows are appended to a
' module-level string between opening and closing markers, and the progress form in objProg
' advances per row. The whole block is written to OutputStream at once, and the result is reported
' through the shared fb_DataOK flag.
Option Strict Off
Option Explicit On
Imports System.Data.Odbc
Imports System.Math
Imports System.Data.OleDb
Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports System.Net.Mail
Imports System.Runtime.InteropServices

Partial Module mdlGproc

    '-Batch Packet Program

    'Variables for the Writing of the file


    Sub fp_sendActivitydata(ByRef objProg As frmSendReceive)

        Dim MyCommand As OleDbCommand
        Dim MyReader As OleDbDataReader

        ' Every runtime error jumps to the handler at the end of the sub, which tests the reader
        ' and command for Nothing before releasing them.
        On Error GoTo Err_BatchActivities

        'Build Activities if Necessary
        'If Checkbox = Unchecked then go get Activities!
        If isDirtyActivity = True Then fp_BuildSQLString("ACTIVITY")

        ' Nothing is sent when the query is empty or ChkActivity is checked, yet fb_DataOK still
        ' ends True below.
        If sSQLAc <> "" And frmMainUpdate.DefInstance.ChkActivity.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            ' rsACCount is also the progress bar's final value, and a count of zero skips the
            ' query entirely.
            If rsACCount > 0 Then
                ' iCount is module-level and also used by the expense routine, so it is reset
                ' before counting.
                iCount = 0
                MyCommand = New OleDbCommand(sSQLAc, cnGlobal)
                MyReader = MyCommand.ExecuteReader()
                'Initialize the Data
                MyDataActivity = ""
                ' The block opens with a tab and the <A> marker, and every field after it is
                ' tab-led. With two activities the line is a tab, <A>, 40 tab-led fields, a tab
                ' and <A/>.
                MyDataActivity = MyDataActivity & vbTab & "<A>"
                ' Each record adds exactly 20 fields in fixed order with no row separator, so the
                ' receiver must split the block every 20 fields.
                While MyReader.Read()
                    ' The wait cursor is set again on each row because DoEvents below lets other
                    ' messages through during the read.
                    Cursor.Current = Cursors.WaitCursor
                    'Create the data
                    MyDataActivity = MyDataActivity + vbTab & MyReader("ActivityID") & ""
                    ' Concatenating the column with the empty string turns a null value into an
                    ' empty field, so it still takes its tab slot.
                    MyDataActivity = MyDataActivity + vbTab & MyReader("ActivityCode") & ""
                    MyDataActivity = MyDataActivity + vbTab & MyReader("ActivitySub") & ""
                    MyDataActivity = MyDataActivity + vbTab & MyReader("ActivityBillable") & ""
                    MyDataActivity = MyDataActivity + vbTab & MyReader("Tax1_Rate") & ""
                    MyDataActivity = MyDataActivity + vbTab & MyReader("Tax2_Rate") & ""
                    MyDataActivity = MyDataActivity + vbTab & MyReader("Tax3_Rate") & ""
                    MyDataActivity = MyDataActivity + vbTab & MyReader("ActivityDescription") & ""
                    'Q3,2005 send QBLinkID
                    MyDataActivity = MyDataActivity + vbTab & MyReader("QBLinkID") & ""
                    'Cost Rate
                    If (frmMainUpdate.DefInstance.txtCurMulAct.Text = "") Then 'had a bug here
                        ' With no multiplier text, the stored cost rate is sent unchanged.
                        MyDataActivity = MyDataActivity + vbTab & MyReader("AC_CostRate") & ""
                    Else
                        If Not (IsDBNull(MyReader("AC_CostRate"))) Then
                            ' Otherwise the rate is scaled by the multiplier text, which late
                            ' binding converts to a number under Option Strict Off. A rate of 80
                            ' with "1.25" is written as 100.
                            MyDataActivity = MyDataActivity + vbTab & MyReader("AC_CostRate") * frmMainUpdate.DefInstance.txtCurMulAct.Text
                        Else
                            ' A null rate is not multiplied and is written as an empty field.
                            MyDataActivity = MyDataActivity + vbTab & MyReader("AC_CostRate") & ""
                        End If
                    End If
                    'Bill Rate
                    'Bug Fix on Null Bill Rates
                    If (frmMainUpdate.DefInstance.txtCurMulAct.Text = "") Then 'had a bug here
                        ' The bill rate follows the same three cases as the cost rate and uses the
                        ' same multiplier box.
                        MyDataActivity = MyDataActivity + vbTab & MyReader("AC_BillRate") & ""
                    Else
                        If Not (IsDBNull(MyReader("AC_BillRate"))) Then
                            MyDataActivity = MyDataActivity + vbTab & MyReader("AC_BillRate") * frmMainUpdate.DefInstance.txtCurMulAct.Text
                        Else
                            MyDataActivity = MyDataActivity + vbTab & MyReader("AC_BillRate") & ""
                        End If
                    End If

                    'Q2, 2008 added
                    MyDataActivity = MyDataActivity + vbTab & MyReader("IsInActive") & "" 'need to know if it's inactive
                    MyDataActivity = MyDataActivity + vbTab & MyReader("AC_MinHours") & "" 'Minimum hours required for utilization report
                    ' When chkMemoAC is checked, the memo column is not read at all, and the lone
                    ' tab keeps the later fields in their positions.
                    If frmMainUpdate.DefInstance.chkMemoAC.Checked = False Then
                        'Field was created after version 1.4.11.1
                        MyDataActivity = MyDataActivity + vbTab & MyReader("AC_Memo") & "".Replace("'", "''")
                    Else
                        MyDataActivity = MyDataActivity + vbTab
                    End If
                    ' The account IDs, OTBR and the three Other fields complete each record's 20
                    ' fields.
                    MyDataActivity = MyDataActivity + vbTab & MyReader("IncomeAccountID") & ""
                    MyDataActivity = MyDataActivity + vbTab & MyReader("ExpenseAccountID") & ""
                    'Q4, 2005
                    MyDataActivity = MyDataActivity + vbTab & MyReader("OTBR") & ""
                    MyDataActivity = MyDataActivity + vbTab & MyReader("Other1") & ""
                    MyDataActivity = MyDataActivity + vbTab & MyReader("Other2") & ""
                    MyDataActivity = MyDataActivity + vbTab & MyReader("Other3") & ""

                    'Finish updating the file
                    iCount = iCount + 1
                    ' The label and bar update on each row. The bar reaches rsACCount only if the
                    ' reader returns that many rows.
                    objProg.UltraLabel1.Text = "Writing Activity " & CStr(iCount) & " of " & CStr(rsACCount)
                    objProg.UltraProgressBar1.Value = iCount
                    objProg.Refresh()
                    ' DoEvents lets the progress form repaint and handle input during a long read.
                    System.Windows.Forms.Application.DoEvents()
                End While
                'Write out the Activity data
                MyDataActivity = MyDataActivity + vbTab & "<A/>"
                ' The block is written as one line, only after the reader has been fully consumed.
                OutputStream.WriteLine(MyDataActivity)
                'Wrap up here
                MyReader.Close()
                MyReader = Nothing
                MyCommand.Dispose()
                MyCommand = Nothing
            End If
        End If
        ' This is also reached when the checks above skip sending.
        fb_DataOK = True

        Exit Sub
Err_BatchActivities:
        ' Error 94, Invalid use of Null, resumes at the statement after the one that failed, so
        ' that statement's field is not appended and the loop goes on.
        If Err.Number = 94 Then Resume Next

        ' Any other error shows its number, releases the reader and command if they exist, and
        ' marks the send as failed.
        MsgBox("Error No: " & Err.Number & " Occurred in Sending Activity Information. ", MsgBoxStyle.OkOnly, "Error")
        If Not MyReader Is Nothing Then MyReader.Close()
        If Not MyCommand Is Nothing Then MyCommand.Dispose()
        fb_DataOK = False
        Exit Sub
    End Sub

    ''' <summary>
    ''' Mirrors fp_sendActivitydata for expense codes, using isDirtyExpense, sSQLEx, ChkExpense,
    ''' rsECCount and the &lt;E&gt; markers.
    ''' </summary>
    Sub fp_sendExpensedata(ByRef objProg As frmSendReceive)

        Dim MyCommand As OleDbCommand
        Dim MyReader As OleDbDataReader

        On Error GoTo Err_BatchExpenses

        'If Checkbox = Unchecked then go get the Expenses
        If (isDirtyExpense = True) Then fp_BuildSQLString("EXP") 'Need to be careful if chkActivity and chkExpense are chked and unchked
        ' The query must be non-empty, ChkExpense unchecked and rsECCount positive before anything
        ' is written.
        If sSQLEx <> "" And frmMainUpdate.DefInstance.ChkExpense.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            If rsECCount > 0 Then
                iCount = 0
                MyCommand = New OleDbCommand(sSQLEx, cnGlobal)
                MyReader = MyCommand.ExecuteReader()
                'Initialize the Data
                MyDataExpense = ""
                ' As with activities, the line starts with a tab and the marker, and each expense
                ' adds exactly 20 tab-led fields.
                MyDataExpense = MyDataExpense & vbTab & "<E>" '- Expense Block
                While MyReader.Read()
                    Cursor.Current = Cursors.WaitCursor
                    'Create the data
                    MyDataExpense = MyDataExpense + vbTab & MyReader("ExpID") & ""
                    MyDataExpense = MyDataExpense + vbTab & MyReader("ExpCode") & ""
                    MyDataExpense = MyDataExpense + vbTab & MyReader("ExpSub") & ""
                    MyDataExpense = MyDataExpense + vbTab & MyReader("ExpDescription") & ""
                    ' Only the cost is scaled by txtCurMulExp, while markup and tax rates are sent
                    ' as stored. A cost of 50 with "2" is written as 100.
                    If (frmMainUpdate.DefInstance.txtCurMulExp.Text = "") Then 'had a bug here
                        MyDataExpense = MyDataExpense + vbTab & MyReader("ExpCost") & ""
                    Else
                        If Not (IsDBNull(MyReader("ExpCost"))) Then
                            MyDataExpense = MyDataExpense + vbTab & MyReader("ExpCost") * frmMainUpdate.DefInstance.txtCurMulExp.Text
                        Else
                            ' A null cost skips the multiplication and is written as an empty
                            ' field.
                            MyDataExpense = MyDataExpense + vbTab & MyReader("ExpCost") & ""
                        End If
                    End If
                    MyDataExpense = MyDataExpense + vbTab & MyReader("ExpMarkup") & ""
                    MyDataExpense = MyDataExpense + vbTab & MyReader("ExpBillable") & ""
                    MyDataExpense = MyDataExpense + vbTab & MyReader("Tax1_Rate") & ""
                    MyDataExpense = MyDataExpense + vbTab & MyReader("Tax2_Rate") & ""
                    MyDataExpense = MyDataExpense + vbTab & MyReader("Tax3_Rate") & ""
                    'Q3,2005 send QBLinkID
                    MyDataExpense = MyDataExpense + vbTab & MyReader("QBLinkID") & ""
                    'Q3, 2006
                    MyDataExpense = MyDataExpense + vbTab & MyReader("Reimbursable") & ""
                    'Q2, 2008 added
                    MyDataExpense = MyDataExpense + vbTab & MyReader("IsInActive") & "" 'need to know if it's inactive
                    ' Checking chkMemoEC skips the Exp_Memo column and writes an empty slot in its
                    ' place.
                    If frmMainUpdate.DefInstance.chkMemoEC.Checked = False Then
                        'Field was created after version 1.4.11.1
                        MyDataExpense = MyDataExpense + vbTab & MyReader("Exp_Memo") & "".Replace("'", "''")
                    Else
                        MyDataExpense = MyDataExpense + vbTab
                    End If
                    ' ExpType, the two account IDs and the three Other fields complete each
                    ' record.
                    MyDataExpense = MyDataExpense + vbTab & MyReader("ExpType") & ""
                    MyDataExpense = MyDataExpense + vbTab & MyReader("IncomeAccountID") & ""
                    MyDataExpense = MyDataExpense + vbTab & MyReader("ExpenseAccountID") & ""
                    'Q4, 2005
                    MyDataExpense = MyDataExpense + vbTab & MyReader("Other1") & ""
                    MyDataExpense = MyDataExpense + vbTab & MyReader("Other2") & ""
                    MyDataExpense = MyDataExpense + vbTab & MyReader("Other3") & ""
                    'Finish updating the file
                    iCount = iCount + 1
                    objProg.UltraLabel1.Text = "Writing Expense " & CStr(iCount) & " of " & CStr(rsECCount)
                    ' The bar value tracks iCount, which reaches rsECCount only if the reader
                    ' returns that many rows.
                    objProg.UltraProgressBar1.Value = iCount
                    objProg.Refresh()
                    System.Windows.Forms.Application.DoEvents()
                End While
                'Write out the Expense Data and close
                MyDataExpense = MyDataExpense + vbTab & "<E/>" '- Expense Block
                ' The expense block is written once as a single line after every row is read.
                OutputStream.WriteLine(MyDataExpense)
                'Wrap up here
                MyReader.Close()
                MyReader = Nothing
                MyCommand.Dispose()
                MyCommand = Nothing
            End If
        End If
        ' This is also reached when the checks above skip sending.
        fb_DataOK = True

        Exit Sub
Err_BatchExpenses:
        ' Error 13, a type mismatch, appends one tab before resuming. The tab stands in for the
        ' field whose statement failed, so later fields keep their positions.
        If Err.Number = 13 Then MyDataExpense = MyDataExpense + vbTab
        ' Errors 94 and 13 both resume at the next statement, but only error 13 gets the
        ' placeholder tab above.
        If Err.Number = 94 Or Err.Number = 13 Then Resume Next

        ' Every other error shows a message and marks the send as failed.
        MsgBox("Error No: " & Err.Number & " Occurred in Sending Expense Information. ", MsgBoxStyle.OkOnly, "Error")
        fb_DataOK = False
        Exit Sub
    End Sub

End Module
