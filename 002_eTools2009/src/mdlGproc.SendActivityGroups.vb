' Writes activity groups, group-to-activity links and activities from the database to the shared
' OutputStream, one tab-separated line per kind, each line wrapped in opening and closing markers.
' fp_SendActGrp runs three reader passes in a fixed order, using SQL text held in the module
' fields sSQLAGID, sSQLAGD and sSQLAc. rsACCount must be positive for any pass to run. Checking
' ChkActivity on the main form stops the routine. fb_DataOK tells the caller whether the routine
' finished or failed.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Partial Module mdlGproc

    Public sSQLAc As String
    Public sSQLAGID As String
    Public sSQLAGD As String
    ''' <summary>
    ''' Gates all three passes, since a value of zero or less skips each one, and it is the total
    ''' shown in the progress label.
    ''' </summary>
    Public rsACCount As Long
    Public iagCount As Short

    ''' <summary>
    ''' Each of these holds one whole output line built by its pass, so every row of a pass ends up
    ''' on the same line.
    ''' </summary>
    Public MyDataActGrp As String
    Public MyDataActGrpDet As String
    Public MyDataActivity As String
    ''' <summary>
    ''' When True, fp_BuildSQLString("ACTIVITY") is called just before the activity pass.
    ''' </summary>
    Public isDirtyActivity As Boolean

    ''' <summary>
    ''' objProg is the progress form: the group pass drives both its label and its bar, the detail
    ''' pass only its label, and the activity pass neither.
    ''' </summary>
    Public Sub fp_SendActGrp(ByRef objProg As frmSendReceive)
        On Error GoTo ErrHandler


        ' Leaving here returns without setting fb_DataOK, so it keeps whatever value it had
        ' before.
        If frmMainUpdate.DefInstance.ChkActivity.CheckState = System.Windows.Forms.CheckState.Checked Then Exit Sub

        Dim cmdAGID As OleDb.OleDbCommand
        Dim drAGID As OleDb.OleDbDataReader
        Dim cmdAD As OleDb.OleDbCommand
        Dim drAD As OleDb.OleDbDataReader
        Dim cmdActv As OleDb.OleDbCommand
        Dim drActv As OleDb.OleDbDataReader


        iagCount = 0
        ' A group line is written only when both the SQL text and a positive count are present.
        If sSQLAGID <> "" Then
            If rsACCount > 0 Then
                iCount = 0

                cmdAGID = New OleDb.OleDbCommand(sSQLAGID, cnGlobal)
                drAGID = cmdAGID.ExecuteReader


                MyDataActGrp = ""
                MyDataActGrp = MyDataActGrp & "<AG>"

                ' Each row adds three tab-prefixed fields, so two groups give "<AG>", then
                ' tab-separated AGID, AGDesc and IsInActive for each, then a tab and "<AG/>".
                Do While drAGID.Read
                    MyDataActGrp = MyDataActGrp + vbTab & drAGID("AGID") & ""
                    MyDataActGrp = MyDataActGrp + vbTab & drAGID("AGDesc") & ""
                    MyDataActGrp = MyDataActGrp + vbTab & drAGID("IsInActive") & ""

                    iCount = iCount + 1

                    objProg.UltraLabel1.Text = "Writing Activity Group " & iCount & " of " & rsACCount
                    ' The bar value follows the row count.
                    objProg.UltraProgressBar1.Value = iCount
                    objProg.Refresh()

                Loop

                ' The closing marker gets its own leading tab, so it reads as a final field.
                MyDataActGrp = MyDataActGrp & vbTab & "<AG/>"

                'Write to output file

                OutputStream.WriteLine(MyDataActGrp)

                drAGID.Close()
                drAGID = Nothing
                cmdAGID.Dispose()

            End If
        End If

        ' The checkbox is checked again between passes, so it can stop the run before the details
        ' are sent.
        If frmMainUpdate.DefInstance.ChkActivity.CheckState = System.Windows.Forms.CheckState.Checked Then Exit Sub


        If sSQLAGD <> "" Then
            If rsACCount > 0 Then
                iCount = 0

                cmdAD = New OleDb.OleDbCommand(sSQLAGD, cnGlobal)
                drAD = cmdAD.ExecuteReader


                MyDataActGrpDet = ""

                MyDataActGrpDet = MyDataActGrpDet & "<AGD>"

                ' Three fields are added per row, in the order detail ID, activity ID and group
                ' ID.
                Do While drAD.Read
                    MyDataActGrpDet = MyDataActGrpDet & vbTab & drAD("AGDetailID").ToString
                    MyDataActGrpDet = MyDataActGrpDet + vbTab & drAD("ActivityID") & ""
                    MyDataActGrpDet = MyDataActGrpDet + vbTab & drAD("AGID") & ""

                    iCount = iCount + 1

                    ' Unlike the group pass, the label shows only the total and the bar is not
                    ' moved.
                    objProg.UltraLabel1.Text = "Writing Activity Group Details of " & rsACCount
                    objProg.Refresh()

                Loop

                MyDataActGrpDet = MyDataActGrpDet & vbTab & "<AGD/>"

                'Write to output file

                OutputStream.WriteLine(MyDataActGrpDet)


                drAD.Close()
                drAD = Nothing
                cmdAD.Dispose()

            End If
        End If


        ' The activity SQL is rebuilt only when the activity data is marked dirty.
        If isDirtyActivity Then

            fp_BuildSQLString("ACTIVITY")

        End If


        ' This pass needs the checkbox to be exactly Unchecked, so an Indeterminate state also
        ' skips it.
        If sSQLAc <> "" And (frmMainUpdate.DefInstance.ChkActivity.CheckState = System.Windows.Forms.CheckState.Unchecked) Then
            If rsACCount > 0 Then

                iCount = 0

                'Open SQL statement

                cmdActv = New OleDb.OleDbCommand(sSQLAc, cnGlobal)
                drActv = cmdActv.ExecuteReader


                MyDataActivity = ""
                ' Unlike the other two lines, this one starts with a tab before its marker.
                MyDataActivity = MyDataActivity + vbTab + "<A>"


                Do While drActv.Read
                    Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                    MyDataActivity = MyDataActivity + vbTab & drActv("ActivityID") & ""
                    MyDataActivity = MyDataActivity + vbTab & drActv("ActivityCode") & ""

                    MyDataActivity = MyDataActivity + vbTab & drActv("ActivitySub") & ""
                    MyDataActivity = MyDataActivity + vbTab & drActv("ActivityBillable") & ""
                    MyDataActivity = MyDataActivity + vbTab & drActv("Tax1_Rate") & ""
                    MyDataActivity = MyDataActivity + vbTab & drActv("Tax2_Rate") & ""
                    MyDataActivity = MyDataActivity + vbTab & drActv("Tax3_Rate") & ""

                    MyDataActivity = MyDataActivity + vbTab & drActv("ActivityDescription") & ""
                    MyDataActivity = MyDataActivity + vbTab & drActv("QBLinkID") & ""
                    ' An empty multiplier box sends the rate unchanged. Otherwise a non-null rate
                    ' is multiplied by the box text converted late-bound, so a rate of 50 with
                    ' "1.25" gives 62.5. A null rate stays empty.
                    If frmMainUpdate.DefInstance.txtCurMulAct.Text = "" Then
                        MyDataActivity = MyDataActivity + vbTab & drActv("AC_CostRate") & ""
                    Else
                        If Not IsDBNull(drActv("AC_CostRate")) Then
                            MyDataActivity = MyDataActivity + vbTab & drActv("AC_CostRate") * frmMainUpdate.DefInstance.txtCurMulAct.Text
                        Else
                            MyDataActivity = MyDataActivity + vbTab & drActv("AC_CostRate") & ""
                        End If
                    End If
                    If frmMainUpdate.DefInstance.txtCurMulAct.Text = "" Then
                        MyDataActivity = MyDataActivity + vbTab & drActv("AC_BillRate") & ""
                    Else
                        If Not IsDBNull(drActv("AC_BillRate")) Then
                            MyDataActivity = MyDataActivity + vbTab & drActv("AC_BillRate") * frmMainUpdate.DefInstance.txtCurMulAct.Text
                        Else
                            MyDataActivity = MyDataActivity + vbTab & drActv("AC_BillRate") & ""
                        End If
                    End If

                    MyDataActivity = MyDataActivity + vbTab & drActv("IsInActive") & ""
                    MyDataActivity = MyDataActivity + vbTab & drActv("AC_MinHours") & ""
                    ' A checked chkMemoAC drops the memo but still appends a tab, so the later
                    ' columns keep their positions.
                    If Not frmMainUpdate.DefInstance.chkMemoAC.Checked Then
                        MyDataActivity = MyDataActivity + vbTab & drActv("AC_Memo") & "".Replace("'", "''")
                    Else
                        MyDataActivity = MyDataActivity + vbTab
                    End If
                    MyDataActivity = MyDataActivity + vbTab & drActv("IncomeAccountID") & ""
                    MyDataActivity = MyDataActivity + vbTab & drActv("ExpenseAccountID") & ""
                    MyDataActivity = MyDataActivity + vbTab & drActv("OTBR") & ""
                    MyDataActivity = MyDataActivity + vbTab & drActv("Other1") & ""
                    MyDataActivity = MyDataActivity + vbTab & drActv("Other2") & ""
                    MyDataActivity = MyDataActivity + vbTab & drActv("Other3") & ""
                    iCount = iCount + 1

                    ' Lets the form repaint during long reads, since this pass does not call
                    ' Refresh.
                    Application.DoEvents()
                Loop

                MyDataActivity = MyDataActivity & vbTab & "<A/>"

                'Write to output file

                OutputStream.WriteLine(MyDataActivity)


                drActv.Close()
                drActv = Nothing
                cmdActv.Dispose()
                cmdActv = Nothing
            End If
        End If
        ' Reached only after all enabled passes have written their lines.
        fb_DataOK = True
        Exit Sub
ErrHandler:
        ' Error 94, Invalid use of Null, resumes at the next statement, so a null field costs only
        ' the statement that failed on it.
        If Err.Number = 94 Then Resume Next
        ' The handler closes the activity reader and command if they were opened, reports the
        ' error number and marks the data as not OK.
        If Not drActv Is Nothing Then drActv.Close()
        If Not cmdActv Is Nothing Then cmdActv.Dispose()
        MsgBox("Error number " & Err.Number & " Occurred in sending Activity Group Information. ", MsgBoxStyle.OkOnly, "Error")
        fb_DataOK = False
        On Error Resume Next
    End Sub
End Module
