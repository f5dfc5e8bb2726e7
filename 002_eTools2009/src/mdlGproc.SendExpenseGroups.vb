' Writes expense groups, expense group details and expenses from the database to a text stream,
' each section as a single tab-separated line. fp_SendExpGrp runs the queries held in sSQLEXGID,
' sSQLEXGD and sSQLEx over cnGlobal. It shows progress on the frmSendReceive form passed in and
' appends each section's line to OutputStream. rsECCount gates all three sections and is the total
' shown in the progress text. fb_DataOK tells the caller whether the pass ended without an
' unhandled error, and the expense checkbox on frmMainUpdate skips the whole send.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32

Imports System.IO

Partial Module mdlGproc
    Public sSQLEx As String
    Public sSQLEXGID As String
    Public sSQLEXGD As String
    ''' <summary>
    ''' Each section is written only when this is greater than zero, and it is the "of N" total in
    ''' the progress text.
    ''' </summary>
    Public rsECCount As Long
    Public iexgCount As Short
    Public fb_DataOK As Boolean
    Public MyDataExpGrp As String
    Public MyDataExpGrpDet As String
    Public MyDataExpense As String
    ''' <summary>
    ''' Every section appends to this writer but nothing here opens it, so it has to be assigned
    ''' before fp_SendExpGrp runs.
    ''' </summary>
    Dim OutputStream As StreamWriter

    ''' <summary>
    ''' When set, fp_BuildSQLString("EXP") is called just before sSQLEx is read.
    ''' </summary>
    Public isDirtyExpense As Boolean
    ' Purpose : Sends the Expense Groups information.
    Public Sub fp_SendExpGrp(ByRef objProg As frmSendReceive)
        Dim oleRead As OleDbCommand
        Dim lmyRead As OleDbDataReader
        ' Holds the ExpID strings already written, so an expense the query returns more than once
        ' is written only once.
        Dim mDupEx As ArrayList
        On Error GoTo SendExpGrpErr


        ' A checked expense box skips every section but still reports success through fb_DataOK.
        If frmMainUpdate.DefInstance.ChkExpense.CheckState = System.Windows.Forms.CheckState.Checked Then
            GoTo L2000
        End If

        iexgCount = 0

        'Expense Groups
        If sSQLEXGID <> "" Then
            If rsECCount > 0 Then
                iCount = 0
                oleRead = New OleDbCommand(sSQLEXGID, cnGlobal)
                lmyRead = oleRead.ExecuteReader
                MyDataExpGrp = ""
                ' Rows have no separator of their own: the line is the opening tag, two fields per
                ' group, then the closing tag. For example, groups (1, Travel) and (2, Meals) give
                ' <XG>, 1, Travel, 2, Meals, <XG/> joined by tabs. Appending "" turns a null field
                ' into an empty one.
                MyDataExpGrp = MyDataExpGrp & "<XG>"
                Do While lmyRead.Read
                    MyDataExpGrp += vbTab & lmyRead("XGID") & ""
                    MyDataExpGrp += vbTab & lmyRead("XGName") & ""
                    iCount = iCount + 1
                    objProg.UltraLabel1.Text = "Writing Employee Group " & _
                                                      iCount & " of " & rsECCount
                    objProg.UltraProgressBar1.Value = iCount
                    objProg.Refresh()

                Loop
                MyDataExpGrp = MyDataExpGrp & VbTab & "<XG/>"
                OutputStream.WriteLine(MyDataExpGrp)
                lmyRead.Close()
                lmyRead = Nothing
                oleRead.Dispose()
            End If
        End If

        If frmMainUpdate.DefInstance.ChkExpense.CheckState = System.Windows.Forms.CheckState.Checked Then
            GoTo L2000
        End If

        If sSQLEXGD <> "" Then
            If rsECCount > 0 Then
                iCount = 0
                oleRead = New OleDbCommand(sSQLEXGD, cnGlobal)
                lmyRead = oleRead.ExecuteReader
                MyDataExpGrpDet = ""
                ' Each detail row adds three fields: detail ID, expense ID and group ID.
                MyDataExpGrpDet = MyDataExpGrpDet & "<XGD>"
                Do While lmyRead.Read
                    MyDataExpGrpDet += vbTab & lmyRead("XGDetailID").ToString
                    MyDataExpGrpDet += vbTab & lmyRead("ExpID") & ""
                    MyDataExpGrpDet += vbTab & lmyRead("XGID") & ""

                    iCount = iCount + 1
                    objProg.UltraLabel1.Text = "Writing Expense Group Details of " & rsECCount
                    objProg.Refresh()
                Loop
                MyDataExpGrpDet = MyDataExpGrpDet & VbTab & "<XGD/>"
                OutputStream.WriteLine(MyDataExpGrpDet)
                lmyRead.Close()
                lmyRead = Nothing
                oleRead.Dispose()
            End If
        End If
        mDupEx = New ArrayList

        If isDirtyExpense Then
            fp_BuildSQLString("EXP")
        End If
        If sSQLEx <> "" And frmMainUpdate.DefInstance.ChkExpense.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            If rsECCount > 0 Then
                iCount = 0
                oleRead = New OleDbCommand(sSQLEx, cnGlobal)
                lmyRead = oleRead.ExecuteReader
                MyDataExpense = ""
                ' Unlike the two group lines, this line starts with a tab before the <E> tag.
                MyDataExpense = MyDataExpense & vbTab & "<E>"
                Do While lmyRead.Read
                    Cursor.Current = Cursors.WaitCursor
                    Dim sTemp As String = lmyRead("ExpID") & ""
                    ' A repeated ExpID jumps past every field write to L3000, so that row adds
                    ' nothing to the line but still advances the counter.
                    If mDupEx.Contains(sTemp) Then
                        GoTo L3000
                    End If
                    mDupEx.Add(sTemp)
                    MyDataExpense = MyDataExpense & vbTab & sTemp & ""
                    MyDataExpense += vbTab & lmyRead("ExpCode") & ""
                    MyDataExpense += vbTab & lmyRead("ExpSub") & ""
                    MyDataExpense += vbTab & lmyRead("ExpDescription") & ""
                    ' With a multiplier typed in, a non-null cost is written multiplied by it
                    ' through late binding. For example, cost 10 and multiplier 1.5 give 15. A
                    ' null cost is written as an empty field either way.
                    If (frmMainUpdate.DefInstance.txtCurMulExp.Text) = "" Then
                        MyDataExpense += vbTab & lmyRead("ExpCost") & ""
                    Else
                        If Not IsDBNull(lmyRead("ExpCost")) Then
                            MyDataExpense += vbTab & lmyRead("ExpCost") * (frmMainUpdate.DefInstance.txtCurMulExp.Text)
                        Else
                            MyDataExpense += vbTab & lmyRead("ExpCost") & ""
                        End If
                    End If

                    MyDataExpense += vbTab & lmyRead("ExpMarkup") & ""
                    MyDataExpense += vbTab & lmyRead("ExpBillable") & ""
                    MyDataExpense += vbTab & lmyRead("Tax1_Rate") & ""
                    MyDataExpense += vbTab & lmyRead("Tax2_Rate") & ""
                    MyDataExpense += vbTab & lmyRead("Tax3_Rate") & ""
                    MyDataExpense += vbTab & lmyRead("QBLinkID") & ""

                    MyDataExpense += vbTab & lmyRead("Reimbursable") & ""
                    MyDataExpense += vbTab & lmyRead("IsInActive") & ""

                    ' When chkMemoEC is checked, only the tab is written, so the memo position
                    ' stays as an empty field and the 20-field record width holds.
                    If frmMainUpdate.DefInstance.chkMemoEC.Checked = False Then
                        MyDataExpense += vbTab & lmyRead("Exp_Memo") & "".Replace("'", "''")
                    Else
                        MyDataExpense += vbTab
                    End If


                    MyDataExpense += vbTab & lmyRead("ExpType") & ""
                    MyDataExpense += vbTab & lmyRead("IncomeAccountID") & ""
                    MyDataExpense += vbTab & lmyRead("ExpenseAccountID") & ""
                    MyDataExpense += vbTab & lmyRead("Other1") & ""
                    MyDataExpense += vbTab & lmyRead("Other2") & ""
                    MyDataExpense += vbTab & lmyRead("Other3") & ""

L3000:
                    iCount = iCount + 1
                    ' DoEvents keeps the progress form responsive during a long expense pass.
                    System.Windows.Forms.Application.DoEvents()

                Loop
                MyDataExpense = MyDataExpense & VbTab & "<E/>"
                OutputStream.WriteLine(MyDataExpense)
                lmyRead.Close()
                lmyRead = Nothing
                oleRead.Dispose()
                oleRead = Nothing
            End If
        End If


L2000:
        ' This is reached when all sections finish, or straight away when the expense box is
        ' checked.
        fb_DataOK = True
        Exit Sub

SendExpGrpErr:
        ' Error 94, invalid use of Null, is passed over by resuming at the next statement, so the
        ' pass goes on with only that step skipped.
        If Err.Number = 94 Then
            Resume Next
        End If
        MsgBox("Error number " & Err.Number & " Occurred in sending Expense Group Information. ", MsgBoxStyle.OkOnly, "Error")
        fb_DataOK = False
        ' Cleanup ignores errors, so a failure while closing the reader or disposing the command
        ' cannot re-enter the handler.
        On Error Resume Next
        If lmyRead IsNot Nothing Then lmyRead.Close()
        If oleRead IsNot Nothing Then oleRead.Dispose()
    End Sub

End Module
