Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System
Partial Public Class frmeToolsReceive
	Inherits System.Windows.Forms.Form

    '---- Receiving Data Variable

    Public Sub fp_ReceiveActivityData(ByRef objProg As frmSendReceive)
        Dim MyCommandBuilder As System.Data.OleDb.OleDbCommandBuilder
        Dim fb_OverwriteCancel As Boolean = False

        ' iCount is shared state and is reset on each call.
        iCount = 0
        Dim l_Row As Integer
        Dim sID As String

        Dim MyCommand2 As New System.Data.OleDb.OleDbCommand
        Try
            '------- accessing Temp Table to update Data -----
            sSQL = "SELECT * FROM Activity;"
            oleDbDataAdapter_Act = New System.Data.OleDb.OleDbDataAdapter(sSQL, cnGlobal)
            ' The builder generates the insert and update commands that Update uses from this
            ' SELECT. Updating existing rows needs a key column in Activity.
            MyCommandBuilder = New System.Data.OleDb.OleDbCommandBuilder(oleDbDataAdapter_Act)
            ' Clearing first keeps rows from an earlier call out of the table. dsActivity must
            ' already exist.
            dsActivity.Clear()
            oleDbDataAdapter_Act.Fill(dsActivity, "Activity")
            
            '----- getting data from Account Table for Category ID
            sSQL = "SELECT * FROM AccountTypeList"
            oleDBDataAdapter_Account = New System.Data.OleDb.OleDbDataAdapter(sSQL, cnGlobal)
            dsAccounts.Clear()
            oleDBDataAdapter_Account.Fill(dsAccounts, "AccountTypeList") '---populating Data Table with Database View

            Dim X As Integer = 0
            ' Each record is 20 consecutive fields, with the ID at offset 0 and the data at
            ' offsets 1 to 19. The array length must be a multiple of 20. For example, UBound 59
            ' visits 0, 20 and 40. A shorter last record throws on the index, and the Catch
            ' handles it.
            For l_Row = X To UBound(MyDataArrayClient) Step 20
                If MyDataArrayClient(l_Row) = "" Then GoTo NextRecord

                sID = gf_CleanString(MyDataArrayClient(l_Row))

                objProg.UltraLabel1.Text = " Reading [" & gs_ActivityCode_CusLabels(0) & "] Record " & iCount & " of " & ATotal_Records
                ' Single quotes are doubled so an ID containing one does not break the Select
                ' filter expression.
                dRowActivity = (dsActivity.Tables("Activity").Select("ActivityID='" & sID.Trim.Replace("'", "''") & "'"))

                Dim l_IntLen As Short = 0

                '========= APPEND NEW ACTIVITY ==========
                If (dRowActivity.Length() > 0) Then
                    If OptActivityNO.Checked = True Then
                        Dim l_intCRLF As Integer = 0
                        If iCount > 1 Then
                            ' From the third record on, text before the first "Dupe" message is
                            ' dropped. InStr is 1-based and returns 0 when there is no match,
                            ' which gives a start of 0 and keeps everything.
                            l_intCRLF = InStr(txtPreview.Text, "Dupe")
                            l_intCRLF -= 1
                            If l_intCRLF < 0 Then l_intCRLF = 0
                        End If
                        txtPreview.Text = txtPreview.Text.Substring(l_intCRLF) & vbCrLf & "Dupe " & gs_ActivityCode_CusLabels(0) & " Found at " & iCount & "  --  Ignored!"
                        GoTo NextRecord
                    End If

                    If OptActivityO.Checked = True Then
                        ' 6 is the MsgBox Yes value. If no option is checked, the value stays 0
                        ' and the existing row is left unchanged.
                        l_IntLen = 6
                    End If
                    If OptActivityABO.Checked = True Then
                        ' The flag is local, so prompting starts again on the next call.
                        If Not fb_OverwriteCancel = True Then
                            l_IntLen = MsgBox(" Do you want to overwrite " & gs_ActivityCode_CusLabels(0) & "ID = " & MyDataArrayClient(l_Row).Trim & vbCrLf & vbCrLf & " NOTE : Press Cancel to Continue without Confirmation", _
                         MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNoCancel, gs_ActivityCode_CusLabels(0) & " OverWriting Confirmation...")
                            ' 2 is Cancel, and it turns off prompting for the rest of this call.
                            ' The current record still counts as Yes. No (7) leaves the row as it
                            ' was.
                            If l_IntLen = 2 Then
                                fb_OverwriteCancel = True
                                l_IntLen = 6
                            End If
                        Else
                            l_IntLen = 6
                        End If
                    End If

                    If l_IntLen = 6 Then
                        Dim dRowEdit() As DataRow = dsActivity.Tables("Activity").Select("ActivityID='" & sID.Trim.Replace("'", "''") & "'")
                        dRowEdit(0).BeginEdit()
                        ' Blank incoming fields keep the existing column values, so only fields
                        ' that have data are overwritten.
                        If MyDataArrayClient(l_Row + 1).Trim & "" <> "" Then dRowEdit(0)("ActivityCode") = MyDataArrayClient(l_Row + 1).Trim
                        If MyDataArrayClient(l_Row + 2).Trim & "" <> "" Then dRowEdit(0)("ActivitySub") = MyDataArrayClient(l_Row + 2).Trim
                        If MyDataArrayClient(l_Row + 3).Trim & "" <> "" Then dRowEdit(0)("ActivityBillable") = MyDataArrayClient(l_Row + 3).Trim
                        If MyDataArrayClient(l_Row + 4).Trim & "" <> "" Then dRowEdit(0)("Tax1_Rate") = MyDataArrayClient(l_Row + 4).Trim
                        If MyDataArrayClient(l_Row + 5).Trim & "" <> "" Then dRowEdit(0)("Tax2_Rate") = MyDataArrayClient(l_Row + 5).Trim
                        If MyDataArrayClient(l_Row + 6).Trim & "" <> "" Then dRowEdit(0)("Tax3_Rate") = MyDataArrayClient(l_Row + 6).Trim
                        If MyDataArrayClient(l_Row + 7).Trim & "" <> "" Then dRowEdit(0)("ActivityDescription") = MyDataArrayClient(l_Row + 7).Trim
                        If MyDataArrayClient(l_Row + 8).Trim & "" <> "" Then dRowEdit(0)("QBLinkID") = MyDataArrayClient(l_Row + 8).Trim
                        If MyDataArrayClient(l_Row + 9).Trim & "" <> "" Then dRowEdit(0)("AC_CostRate") = MyDataArrayClient(l_Row + 9).Trim
                        If MyDataArrayClient(l_Row + 10).Trim & "" <> "" Then dRowEdit(0)("AC_BillRate") = MyDataArrayClient(l_Row + 10).Trim
                        If MyDataArrayClient(l_Row + 11).Trim & "" <> "" Then dRowEdit(0)("IsInActive") = MyDataArrayClient(l_Row + 11).Trim
                        If MyDataArrayClient(l_Row + 12).Trim & "" <> "" Then dRowEdit(0)("AC_MinHours") = MyDataArrayClient(l_Row + 12).Trim
                        If MyDataArrayClient(l_Row + 13).Trim & "" <> "" Then dRowEdit(0)("AC_Memo") = MyDataArrayClient(l_Row + 13).Trim
                        If MyDataArrayClient(l_Row + 14).Trim & "" <> "" Then dRowEdit(0)("IncomeAccountID") = MyDataArrayClient(l_Row + 14).Trim
                        If MyDataArrayClient(l_Row + 15).Trim & "" <> "" Then dRowEdit(0)("ExpenseAccountID") = MyDataArrayClient(l_Row + 15).Trim
                        If MyDataArrayClient(l_Row + 16).Trim & "" <> "" Then dRowEdit(0)("OTBR") = MyDataArrayClient(l_Row + 16).Trim
                        If MyDataArrayClient(l_Row + 17).Trim & "" <> "" Then dRowEdit(0)("Other1") = MyDataArrayClient(l_Row + 17).Trim
                        If MyDataArrayClient(l_Row + 18).Trim & "" <> "" Then dRowEdit(0)("Other2") = MyDataArrayClient(l_Row + 18).Trim
                        If MyDataArrayClient(l_Row + 19).Trim & "" <> "" Then dRowEdit(0)("Other3") = MyDataArrayClient(l_Row + 19).Trim
                        dRowEdit(0).EndEdit()
                        dRowEdit(0) = Nothing

                        ' Update writes each record at once and accepts the changes. A later
                        ' failure's RejectChanges therefore cannot undo records that were already
                        ' saved.
                        oleDbDataAdapter_Act.Update(dsActivity.Tables("Activity"))
                    End If

                Else '========= ADD NEW RECORD TO EMP ===========
                    If MyDataArrayClient(l_Row).Trim = "" Then GoTo NextRecord
                    Dim newActivityRow As DataRow = dsActivity.Tables("Activity").NewRow

                    newActivityRow("ActivityID") = MyDataArrayClient(l_Row).Trim & ""
                    If MyDataArrayClient(l_Row + 1).Trim & "" <> "" Then newActivityRow("ActivityCode") = MyDataArrayClient(l_Row + 1).Trim '------ Activity Code
                    If MyDataArrayClient(l_Row + 2).Trim & "" <> "" Then newActivityRow("ActivitySub") = MyDataArrayClient(l_Row + 2).Trim
                    If MyDataArrayClient(l_Row + 3).Trim & "" <> "" Then newActivityRow("ActivityBillable") = MyDataArrayClient(l_Row + 3).Trim '---- Billable ?
                    If MyDataArrayClient(l_Row + 4).Trim & "" <> "" Then newActivityRow("Tax1_Rate") = MyDataArrayClient(l_Row + 4).Trim '---- Tax 1
                    If MyDataArrayClient(l_Row + 5).Trim & "" <> "" Then newActivityRow("Tax2_Rate") = MyDataArrayClient(l_Row + 5).Trim '---- Tax 2
                    If MyDataArrayClient(l_Row + 6).Trim & "" <> "" Then newActivityRow("Tax3_Rate") = MyDataArrayClient(l_Row + 6).Trim '---- Tax 3
                    If MyDataArrayClient(l_Row + 7).Trim & "" <> "" Then newActivityRow("ActivityDescription") = MyDataArrayClient(l_Row + 7).Trim '---- Description
                    If MyDataArrayClient(l_Row + 8).Trim & "" <> "" Then newActivityRow("QBLinkID") = MyDataArrayClient(l_Row + 8).Trim
                    If MyDataArrayClient(l_Row + 9).Trim & "" <> "" Then newActivityRow("AC_CostRate") = MyDataArrayClient(l_Row + 9).Trim
                    If MyDataArrayClient(l_Row + 10).Trim & "" <> "" Then newActivityRow("AC_BillRate") = MyDataArrayClient(l_Row + 10).Trim
                    If MyDataArrayClient(l_Row + 11).Trim & "" <> "" Then newActivityRow("IsInActive") = MyDataArrayClient(l_Row + 11).Trim
                    If MyDataArrayClient(l_Row + 12).Trim & "" <> "" Then newActivityRow("AC_MinHours") = MyDataArrayClient(l_Row + 12).Trim
                    If MyDataArrayClient(l_Row + 13).Trim & "" <> "" Then newActivityRow("AC_Memo") = MyDataArrayClient(l_Row + 13).Trim
                    If MyDataArrayClient(l_Row + 14).Trim & "" <> "" Then newActivityRow("IncomeAccountID") = MyDataArrayClient(l_Row + 14).Trim
                    If MyDataArrayClient(l_Row + 15).Trim & "" <> "" Then newActivityRow("ExpenseAccountID") = MyDataArrayClient(l_Row + 15).Trim
                    If MyDataArrayClient(l_Row + 16).Trim & "" <> "" Then newActivityRow("OTBR") = MyDataArrayClient(l_Row + 16).Trim
                    If MyDataArrayClient(l_Row + 17).Trim & "" <> "" Then newActivityRow("Other1") = MyDataArrayClient(l_Row + 17).Trim
                    If MyDataArrayClient(l_Row + 18).Trim & "" <> "" Then newActivityRow("Other2") = MyDataArrayClient(l_Row + 18).Trim
                    If MyDataArrayClient(l_Row + 19).Trim & "" <> "" Then newActivityRow("Other3") = MyDataArrayClient(l_Row + 19).Trim
                    dsActivity.Tables("Activity").Rows.Add(newActivityRow)

                    oleDbDataAdapter_Act.Update(dsActivity.Tables("Activity"))
                    newActivityRow = Nothing
                End If
                ' This runs for added, overwritten and declined duplicates. It does not run for
                ' ignored duplicates or blank IDs, because those jump to NextRecord.
                gp_UpdateGroupTables(MyDataArrayClient(l_Row), "Activity", "", False)
NextRecord:
                objProg.Refresh()
                objProg.UltraLabel1.Text = " Reading [" & gs_ActivityCode_CusLabels(0) & "] Record " & iCount & " of " & ATotal_Records
                ' iCount counts every 20-field block, including skipped ones. The bar's Maximum
                ' must cover that count.
                objProg.UltraProgressBar1.Value = iCount
                ' Events are processed here, so the option buttons can change mid-run. The option
                ' is read again for each record.
                System.Windows.Forms.Application.DoEvents()
                iCount = iCount + 1
                dRowActivity = Nothing
            Next l_Row
            '--- return values
            fb_ReceiveActivity = True

        Catch myerror As Exception
            fb_ReceiveActivity = False
            ' This drops in-memory edits that were not saved, so the cached table matches the
            ' database.
            dsActivity.Tables("Activity").RejectChanges()
        Finally
            MyCommandBuilder.Dispose()
            oleDbDataAdapter_Act.Dispose()
            oleDbDataAdapter_Act = Nothing
            ' This runs on failure too. fb_ReceiveActivity is what tells the caller whether the
            ' import succeeded.
            objProg.UltraLabel1.Text = "Done!"
            System.Windows.Forms.Application.DoEvents()
        End Try
    End Sub
End Class
