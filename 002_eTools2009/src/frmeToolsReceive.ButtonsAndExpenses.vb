Option Strict Off
Option Explicit On

Partial Public Class frmeToolsReceive
    Inherits System.Windows.Forms.Form

#Region "Receive Data tab"
    ''' <summary>
    ''' Receives the selected files one by one, by kind: .te time entries, .ot other data, .el
    ''' expense entries. Each file is selected alone while it is received, because the receivers
    ''' remove File1's selected entry when they delete the file.
    ''' </summary>
    Private Sub cmdreceive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdreceive.Click
        Dim aFiles As New ArrayList
        Dim sFile As String
        Dim i As Integer
        Try
            ' Names are collected before any receiving, because a receiver may remove list entries
            ' and shift the indices this loop walks.
            For i = 0 To File1.Items.Count - 1
                If File1.GetSelected(i) Then aFiles.Add(CStr(File1.Items(i)))
            Next
            For Each sFile In aFiles
                File1.ClearSelected()
                ' The index is looked up again for each file, since an earlier receive may have
                ' removed entries. A result of -1 means the name is no longer listed, and the file
                ' is then handed on with nothing selected.
                i = File1.Items.IndexOf(sFile)
                If i <> -1 Then File1.SetSelected(i, True)
                ' The extension is lower-cased so that .TE or .El match too. Files with any other
                ' extension are passed over without a message.
                Select Case LCase(System.IO.Path.GetExtension(sFile))
                    Case ".te"
                        fp_ReceiveTime(sFile)
                    Case ".ot"
                        fp_ReceiveeUpdate(sFile)
                    Case ".el"
                        fp_ReceiveExpenseLog(sFile)
                End Select
            Next
            File1.Refresh()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False)
        End Try
    End Sub

    Private Sub btndownloadmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndownloadmail.Click
        ReceiveData("Download", False)
    End Sub

    ''' <summary>
    ''' Deletes the selected file(s) after asking, as the receivers do after an import.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim aFiles As New ArrayList
        Dim sPath As String
        Dim i As Integer
        Try
            ' The selection is taken before asking: under Mono the message box clears it.
            For i = 0 To File1.Items.Count - 1
                If File1.GetSelected(i) Then aFiles.Add(CStr(File1.Items(i)))
            Next
            ' An empty selection ends here without asking anything.
            If aFiles.Count = 0 Then Exit Sub
            ' Button2 makes No the default answer, so pressing Enter alone deletes nothing.
            If MessageBox.Show("Would you like to Delete the selected File(s)?", "Delete Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                sPath = File1.Path
                ' File1.Path may or may not end with a backslash. One is added so that, for
                ' example, Data and a.te join as Data\a.te.
                If Strings.Right(sPath, 1) <> "\" Then sPath = sPath & "\"
                For Each sFile As String In aFiles
                    System.IO.File.Delete(sPath & sFile)
                Next
                File1.Refresh()
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Opens another database file: fp_OpenAccessDB switches to fs_dbdir, or puts the current
    ''' database back into txtBQFile when the file is refused.
    ''' </summary>
    Private Sub cmdbrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdbrowse.Click
        Try
            ' An empty result counts as no choice: the text box and the open database stay as they
            ' are.
            fs_dbdir = displayDialog(True)
            If fs_dbdir <> "" Then
                txtBQFile.Text = fs_dbdir
                fp_OpenAccessDB(True, fs_dbdir)
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False)
        End Try
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        gp_ShowHelp(1, Me)
    End Sub
#End Region

#Region "Download Settings and Options tab"
    Private Sub cmdCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreate.Click
        Dim diagFolder As New FolderBrowserDialog
        ' Only the text box changes here; the folder is stored when Save Settings runs.
        If diagFolder.ShowDialog() = DialogResult.OK Then txtAutoFolder.Text = diagFolder.SelectedPath
        diagFolder.Dispose()
    End Sub

    Private Sub cmdAutoUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAutoUpdate.Click
        Dim diagFolder As FolderBrowserDialog
        ' Unlike the download folder, the update folder is stored as soon as it is chosen. Errors
        ' from the dialog or the store are ignored.
        Try
            diagFolder = New FolderBrowserDialog
            If diagFolder.ShowDialog() = DialogResult.OK Then
                Me.txtAutoUpdatefolder.Text = diagFolder.SelectedPath
                gf_SaveRegSetting(gs_BQKey, "GENERAL", "UPDATE_FOLDER", Me.txtAutoUpdatefolder.Text.Trim())
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Stores every setting of this tab in the form Load reads it. The folder is stored only while
    ''' it is in use, since the download saves to any stored FOLDER_LOC.
    ''' </summary>
    Private Sub cmdSaveSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveSettings.Click
        Dim bCheck As Boolean
        Try
            ' Check boxes kept under this form's name are stored as CStr(Checked), that is "True"
            ' or "False". The GENERAL flags use "1" or "0". ButtonRestore reads each one back in
            ' the same form.
            gf_SaveRegSetting(gs_BQKey, Me.Name, "Chkfollocation", CStr(chkfollocation.Checked))
            gf_SaveRegSetting(gs_BQKey, "GENERAL", "FOLDER_LOC", IIf(chkfollocation.Checked, txtAutoFolder.Text.Trim, ""))
            gf_SaveRegSetting(gs_BQKey, Me.Name, "ChkDelete1", CStr(ChkDelete.Checked))
            gf_SaveRegSetting(gs_BQKey, Me.Name, "ChkDelete2", CStr(ChkDelete2.Checked))
            gf_SaveRegSetting(gs_BQKey, "GENERAL", "Auto_Update", IIf(chkAutoUpdate.Checked, "1", "0"))
            gf_SaveRegSetting(gs_BQKey, "GENERAL", "chkAutoUpdateLoc", IIf(chkAutoUpdateLoc.Checked, "1", "0"))
            gf_SaveRegSetting(gs_BQKey, "GENERAL", "UPDATE_FOLDER", txtAutoUpdatefolder.Text.Trim)
            gf_SaveRegSetting(gs_BQKey, "GENERAL", "Automatically_Download", IIf(ChkADData.Checked, "1", "0"))
            gf_SaveRegSetting(gs_BQKey, "GENERAL", "AskMe", IIf(ChkAskMe.Checked, "1", "0"))
            ' Load reads the three check boxes only under CHECK_EMAIL; none checked is "never".
            bCheck = chkOnExit.Checked Or chkOnStartup.Checked Or ChkMinutes.Checked
            ' DOWNLOAD_NEVER and CHECK_EMAIL are always stored as opposites. For example, with
            ' only On Exit ticked the stored values are NEVER False, CHECK_EMAIL True and EXIT
            ' True.
            gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_NEVER", CStr(Not bCheck))
            gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "CHECK_EMAIL", CStr(bCheck))
            gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_EXIT", CStr(chkOnExit.Checked))
            gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_STARTUP", CStr(chkOnStartup.Checked))
            gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY", CStr(ChkMinutes.Checked))
            ' Appending "" turns a Nothing text into an empty string before storing.
            gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY_MIN", txtnotifymin.Text & "")
            ' Load takes the minutes from the navigator.
            frmNavigator.DefInstance.txtNotifyMinutes.Text = txtnotifymin.Text
            ' gs_DownloadFolder takes the new value at once: the chosen folder, or the program's
            ' startup folder when the option is off.
            If chkfollocation.Checked Then
                gs_DownloadFolder = txtAutoFolder.Text.Trim
                ' An empty folder leaves Dir1 on its current path.
                If gs_DownloadFolder <> "" Then Dir1.Path = gs_DownloadFolder
            Else
                gs_DownloadFolder = Application.StartupPath
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Puts this tab's controls back to the stored values, read as Load reads them.
    ''' </summary>
    Private Sub ButtonRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRestore.Click
        Try
            ' Under Option Strict Off the stored text converts to Boolean. "True" and "False" come
            ' from Save Settings, and the default "0" gives False.
            chkfollocation.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "Chkfollocation", "0")
            ' The folder is shown only while the option is checked, matching what Save Settings
            ' stores.
            txtAutoFolder.Text = IIf(chkfollocation.Checked, gf_GetRegSetting(gs_BQKey, "GENERAL", "FOLDER_LOC", ""), "")
            ChkDelete.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "ChkDelete1", "1")
            ChkDelete2.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "ChkDelete2", "1")
            ' The stored "1" or "0" is compared with the number 1, so the text is converted to a
            ' number first.
            chkAutoUpdate.Checked = (gf_GetRegSetting(gs_BQKey, "GENERAL", "Auto_Update", "0") = 1)
            chkAutoUpdateLoc.Checked = (gf_GetRegSetting(gs_BQKey, "GENERAL", "chkAutoUpdateLoc", "0") = 1)
            txtAutoUpdatefolder.Text = gf_GetRegSetting(gs_BQKey, "GENERAL", "UPDATE_FOLDER", "")
            ChkADData.Checked = (gf_GetRegSetting(gs_BQKey, "GENERAL", "Automatically_Download", "0") = 1)
            ' NEVER clears all three boxes. When neither NEVER nor CHECK_EMAIL reads true, the
            ' boxes keep what they already show.
            If CBool(gf_GetRegSetting(gs_BQKey, "FrmStartup", "DOWNLOAD_NEVER", "False")) Then
                chkOnExit.Checked = False
                chkOnStartup.Checked = False
                ChkMinutes.Checked = False
            ElseIf CBool(gf_GetRegSetting(gs_BQKey, "FrmStartup", "CHECK_EMAIL", "False")) Then
                chkOnExit.Checked = (UCase(gf_GetRegSetting(gs_BQKey, "FrmStartup", "DOWNLOAD_EXIT", "False")) = "TRUE")
                chkOnStartup.Checked = (UCase(gf_GetRegSetting(gs_BQKey, "FrmStartup", "DOWNLOAD_STARTUP", "False")) = "TRUE")
                ChkMinutes.Checked = (UCase(gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY", "")) = "TRUE")
            End If
            ' AskMe is compared as text, so only exactly "1" checks the box.
            ChkAskMe.Checked = (gf_GetRegSetting(gs_BQKey, "GENERAL", "AskMe", "0") = "1")
            ' With nothing stored, the minutes box shows 60.
            txtnotifymin.Text = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY_MIN", "60")
        Catch ex As Exception
            gp_ExceptionHandler(ex, False)
        End Try
    End Sub

    Private Sub lblUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUpdate.Click
        Try
            gp_GetUpdates(False)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False)
        Finally
            ' The cursor is reset in Finally, so it returns to the default whether the update
            ' check ends normally or throws.
            Cursor.Current = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Rules tab and tabs"
    ' The overwrite/new choice applies only while duplicates are not skipped, as Load sets it.
    Private Sub chkTEDupe_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTEDupe.CheckedChanged
        DupeTEUncheck.Enabled = Not chkTEDupe.Checked
    End Sub

    Private Sub chkELDupe_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkELDupe.CheckedChanged
        DupeEEUncheck.Enabled = Not chkELDupe.Checked
    End Sub

    ''' <summary>
    ''' Keeps the navigator's Receive Data item in step with the shown tab, as the navigator does
    ''' when it opens a tab.
    ''' </summary>
    Private Sub UltraTabControl1_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles UltraTabControl1.SelectedTabChanged
        Try
            ' This handler does nothing until the form's loaded flag is set, so tab changes made
            ' while loading leave the navigator alone.
            If Not IsLoaded_frmMainReceive Then Exit Sub
            ' The keys must match the tab keys exactly; any other tab leaves the navigator
            ' unchanged. Errors such as a missing group or item are ignored.
            Select Case UltraTabControl1.SelectedTab.Key
                Case "Receive Data"
                    frmNavigator.DefInstance.UltraExplorerBar1.Groups("ReceiveData").Items("mnuReceiveEmail").Active = True
                Case "Download Settings and Options"
                    frmNavigator.DefInstance.UltraExplorerBar1.Groups("ReceiveData").Items("mnuEmailSettings").Active = True
                Case "Rules"
                    frmNavigator.DefInstance.UltraExplorerBar1.Groups("ReceiveData").Items("mnuReceiveRules").Active = True
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub UltraTabControl2_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles UltraTabControl2.SelectedTabChanged
        Try
            If Not IsLoaded_frmMainReceive Then Exit Sub
            ' Every tab change in this control marks the Rules item, whichever tab is chosen.
            frmNavigator.DefInstance.UltraExplorerBar1.Groups("ReceiveData").Items("mnuReceiveRules").Active = True
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Custom Labels"
    Private Sub fp_CustomLabelsOnToolsReceiveLoad()
        ' A control is passed to several calls when its caption holds several default words. For
        ' example, OptMCC has both Project and Client replaced.
        fp_ReplaceCaption("Time Entry", gs_TimeEntry_CusLabels(0), GroupBox16, optTENoCopy)
        fp_ReplaceCaption("Expense Entry", gs_ExpenseLog_CusLabels(0), GroupBox17, optELNoCopy)
        fp_ReplaceCaption("Project", gs_Project_CusLabels(0), GroupBox4, GroupBox5, optTECopy, optTEAskCopy, optELCopy, optELAskCopy, _
                          GroupBox18, Frproject, OptProjectO, GroupBox8, OptProjctnO, OptMENC, OptMEC, OptMCNC, OptMCC)
        fp_ReplaceCaption("Client Contact", gs_ClientContact_CusLabels(0), FrCliContact, OptCliConO)
        fp_ReplaceCaption("Client", gs_Client_CusLabels(0), Frclient, OptClientO, Frclientm, OptMCC)
        ' The combined caption comes in two spacings. Each spacing is replaced by its own call,
        ' with the custom labels joined the same way.
        fp_ReplaceCaption("Employee/Vendor", gs_Employee_CusLabels(0) & "/" & gs_Vendor_CusLabels(0), GroupBox7)
        fp_ReplaceCaption("Employee / Vendor", gs_Employee_CusLabels(0) & " / " & gs_Vendor_CusLabels(0), OptEmployeeO)
        fp_ReplaceCaption("Employee", gs_Employee_CusLabels(0), OptManagerNo, OptMEC, GroupBox23, OptECO)
        fp_ReplaceCaption("Activity", gs_ActivityCode_CusLabels(0), Fractivity, OptActivityO)
        fp_ReplaceCaption("Expense", gs_ExpenseCode_CusLabels(0), Frexpense, OptExpenseO)
        fp_ReplaceCaption("Budget", gs_Budget_Cuslabels(0), GroupBox11, OptBudgetO)
    End Sub

    ' Replaces the default word in each caption by its custom label; a label not loaded leaves it.
    Private Sub fp_ReplaceCaption(ByVal sWord As String, ByVal sLabel As String, ByVal ParamArray aCtl() As Control)
        ' Blank labels are tested after spaces and slashes are removed. A joined pair of empty
        ' labels, such as "" & " / " & "", trims to "" and leaves the captions alone. Replace is
        ' case-sensitive, so a lower-case "project" is not replaced.
        If (sLabel & "").Trim.Trim("/"c).Trim = "" Then Exit Sub
        For Each ctl As Control In aCtl
            ctl.Text = ctl.Text.Replace(sWord, sLabel)
        Next
    End Sub
#End Region

#Region "Expense entry import and missing rows"
    ''' <summary>
    ''' Reads the block between "&lt;EL&gt;" and "&lt;EL/&gt;" of a received .el file, in the layout
    ''' gp_CreateExp writes (39 tab-prefixed fields per entry), and writes each entry to ExpenseLog
    ''' as the Expense Entry rules say, the way fp_ReceiveTime does for time entries.
    ''' </summary>
    Public Sub fp_ReceiveExpenseLog(ByVal sFile As String)
        Dim oFrmProgress As New frmSendReceive
        Dim cmdCheckDupe As New OleDb.OleDbCommand
        Dim objCBEL As OleDb.OleDbCommandBuilder
        Dim rowEL As DataRow
        Dim aWork(), aCols() As String
        Dim sReadData, sRepPath, sNewSUPID, sTemp As String
        Dim iStart, iStop, iTemp, k, iDupCnt, iRecords, iCntReceivedItems, iSkipped, idx1 As Integer

        Try
            sRepPath = File1.Path
            If Strings.Right(sRepPath, 1) <> "\" Then sRepPath = sRepPath & "\"
            sRepPath = sRepPath & sFile
            ' Encoding.Default is the system ANSI code page. The marker append below uses the same
            ' encoding.
            Dim objReader As New System.IO.StreamReader(sRepPath, System.Text.Encoding.Default)
            sReadData = objReader.ReadToEnd
            objReader.Close()

            ' InStr is 1-based and returns 0 when a tag is missing, so either tag being absent
            ' marks the file as corrupt.
            iStart = InStr(sReadData, "<EL>")
            iStop = InStr(sReadData, "<EL/>")
            If iStart = 0 Or iStop = 0 Then
                MessageBox.Show("The attachment did not have valid data!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtPreview.Text = "Corrupt File! Please delete..."
                Exit Sub
            End If
            ' Element 0 is the empty text before the first tab; entry n holds elements 39n+1 to 39n+39.
            aWork = Split(Mid(sReadData, iStart + 4, iStop - iStart - 4), vbTab)
            ' Integer division drops a trailing partial entry. For example, 79 elements (the
            ' leading empty one plus two entries) give 2, and so do 80.
            iRecords = aWork.Length \ 39
            ' The column of each field, in the order gp_CreateExp writes them.
            aCols = Split("ELID,EmployeeID,ProjectID,ExpID,ELDescription,ELCost,ELMarkup,ELBillable,ELChgAmt,ELMemo,ELBilled,ELDate," & _
                "TransactionID,ELUnits,TransNumOld,ELMemoFlag,ELPosted,ELFlag1,ELFlag2,ELFlag3,ELTax1,ELTax2,ELTax3,ELTaxFlag,Reimbursable," & _
                "ELPaid,isSub,QBLinkID,ApprovedBy,ApprovalStatus,WUD,ShowMemoOnInvoice,ShowMemoOnJournal,LineNumber,CreatedOn,ELXtra,Other1,Other2,Other3", ",")

            ' The navigator stays hidden for the whole import and is shown again in Finally,
            ' whatever the outcome.
            frmNavigator.DefInstance.Visible = False
            oFrmProgress.PictureBox1.Visible = False
            oFrmProgress.PictureBox2.Visible = True
            oFrmProgress.UltraLabel2.Text = oFrmProgress.UltraLabel2.Text & gs_DBName
            oFrmProgress.Show()
            oFrmProgress.Refresh()
            ' The bar counts every entry, skipped or not, so it reaches iRecords at the end.
            oFrmProgress.UltraProgressBar1.Maximum = iRecords

            ' sNewSUPID holds the last project ID found to exist. A run of entries for that
            ' project therefore skips both the project check and the employee check.
            sNewSUPID = ""
            ' The whole ExpenseLog table is loaded for two reasons. The overwrite branch can then
            ' find an existing row by ELID, and the command builder can supply the INSERT and
            ' UPDATE commands that Update needs.
            OleDbDataAdapter_EL = New OleDb.OleDbDataAdapter("SELECT * FROM ExpenseLog", cnGlobal)
            objCBEL = New OleDb.OleDbCommandBuilder(OleDbDataAdapter_EL)
            ' The DataSet is cleared first so that rows from an earlier import are not carried
            ' into this one.
            dsExpenseLog.Clear()
            OleDbDataAdapter_EL.Fill(dsExpenseLog, "ExpenseLog")
            cmdCheckDupe.Connection = cnGlobal
            cmdCheckDupe.CommandType = CommandType.Text

            ' iTemp is the offset before each entry. With UBound 78 it takes the values 0 and 39,
            ' reading elements 1 to 39 and then 40 to 78.
            For iTemp = 0 To UBound(aWork) - 39 Step 39
                ' An entry with a blank ELID is not written, but it still counts toward the
                ' progress.
                If aWork(iTemp + 1).Trim = "" Then GoTo nextEL
                cmdCheckDupe.CommandText = "SELECT COUNT(*) FROM ExpenseLog WHERE ELID=?;"
                cmdCheckDupe.Parameters.Clear()
                cmdCheckDupe.Parameters.AddWithValue("@ELID", aWork(iTemp + 1))
                ' This count decides how a duplicate is handled: skipped, overwritten, or kept
                ' alongside the old row under a new ID.
                iDupCnt = cmdCheckDupe.ExecuteScalar

                If chkELDupe.CheckState = CheckState.Checked AndAlso iDupCnt > 0 Then
                    ' Keeps the preview from its first "Dupe" line on.
                    idx1 = 0
                    ' When "Dupe" is found at 1-based position p, Substring(p - 1) keeps the text
                    ' from there on; for example, p = 10 drops the first 9 characters. If it is
                    ' not found (0), or the entry is among the first two, the whole preview is
                    ' kept.
                    If iCntReceivedItems > 1 Then idx1 = InStr(txtPreview.Text, "Dupe", CompareMethod.Binary)
                    If idx1 > 0 Then idx1 = idx1 - 1
                    ' The number reported is the count of entries before this one, so the third
                    ' entry appears as 2.
                    txtPreview.Text = txtPreview.Text.Substring(idx1) & vbCrLf & "Dupe " & gs_ExpenseLog_CusLabels(0) & " Record Found at " & CStr(iCntReceivedItems) & "  --  Ignored!"
                    GoTo nextEL
                End If

                sTemp = aWork(iTemp + 3).Trim
                If sNewSUPID <> sTemp Then
                    cmdCheckDupe.CommandText = "SELECT COUNT(*) FROM Project WHERE ProjectID=?;"
                    cmdCheckDupe.Parameters.Clear()
                    cmdCheckDupe.Parameters.AddWithValue("@ProjectID", sTemp)
                    ' A missing project follows the Expense Entry copy option. No Copy skips and
                    ' counts the entry. Ask skips it on any answer but Yes. Copy adds the project
                    ' without asking.
                    If cmdCheckDupe.ExecuteScalar = 0 Then
                        If optELNoCopy.Checked Then
                            iSkipped = iSkipped + 1
                            GoTo nextEL
                        ElseIf optELAskCopy.Checked AndAlso MsgBox("One or more " & gs_ExpenseLog_CusLabels(0) & "(s) are associated with a " & gs_Project_CusLabels(0) & " :" & sTemp & _
                                " that does not exist in your database. " & vbLf & "Would you like to add the " & gs_Project_CusLabels(0) & " and " & gs_ExpenseLog_CusLabels(0) & " to your database?", _
                                MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "New " & gs_Project_CusLabels(0)) <> MsgBoxResult.Yes Then
                            GoTo nextEL
                        End If
                        ' The project is created together with the entry's employee. sNewSUPID is
                        ' not set, so the next entry checks the project again and then finds it.
                        fp_AddMissingEmpProjCli(sTemp, "", aWork(iTemp + 2).Trim, "", "")
                    Else
                        ' With the project already present, only the employee is checked.
                        fp_AddMissingEmpProjCli("", "", aWork(iTemp + 2).Trim, "", "")
                        sNewSUPID = sTemp
                    End If
                End If
                ' The expense code is field 4 passed through gf_CleanString, while the row's
                ' ExpID, also from field 4, is only trimmed.
                fp_AddMissingEmpProjCli("", "", "", "", gf_CleanString(aWork(iTemp + 4)).Trim)

                ' A duplicate reaches here only when duplicates are not skipped.
                If iDupCnt > 0 AndAlso chkDupeEEOverwrite.Checked Then
                    ' Overwriting edits the existing row loaded at the start. iDupCnt stays above
                    ' 0, so that row is not added a second time.
                    rowEL = dsExpenseLog.Tables("ExpenseLog").Select("ELID='" & aWork(iTemp + 1) & "'")(0)
                Else
                    rowEL = dsExpenseLog.Tables("ExpenseLog").NewRow
                    ' A duplicate kept as a new row gets a fresh Guid, so both rows survive.
                    ' Otherwise the received ELID text, which must be in GUID form, becomes the
                    ' key. iDupCnt is then set to 0 so the row is added below.
                    If iDupCnt > 0 Then rowEL("ELID") = System.Guid.NewGuid Else rowEL("ELID") = New System.Guid(aWork(iTemp + 1))
                    iDupCnt = 0
                End If
                rowEL.BeginEdit()
                rowEL("EmployeeID") = aWork(iTemp + 2).Trim
                rowEL("ProjectID") = sTemp
                rowEL("ExpID") = aWork(iTemp + 4).Trim
                rowEL("ELDescription") = aWork(iTemp + 5).Trim
                ' k from 5 to 38 covers ELCost through Other3. A blank field is not written, so an
                ' overwritten row keeps its old value there and a new row keeps the column
                ' default.
                For k = 5 To 38
                    If aWork(iTemp + 1 + k).Trim <> "" Then rowEL(aCols(k)) = aWork(iTemp + 1 + k)
                Next
                rowEL.EndEdit()
                If iDupCnt = 0 Then dsExpenseLog.Tables("ExpenseLog").Rows.Add(rowEL)
                ' Each entry is written to the database at once, so entries saved before an error
                ' stay saved.
                OleDbDataAdapter_EL.Update(dsExpenseLog.Tables("ExpenseLog"))
                rowEL = Nothing

nextEL:
                iCntReceivedItems = iCntReceivedItems + 1
                oFrmProgress.UltraLabel1.Text = "Reading " & gs_ExpenseLog_CusLabels(0) & " Record " & CStr(iCntReceivedItems) & " of " & CStr(iRecords)
                oFrmProgress.UltraProgressBar1.Value = iCntReceivedItems
                oFrmProgress.Refresh()
                ' DoEvents lets the progress window repaint between entries.
                System.Windows.Forms.Application.DoEvents()
            Next

            ' Only No Copy skips are counted; entries declined at the Ask prompt do not bring up
            ' this message.
            If iSkipped > 0 Then
                MessageBox.Show("Project(s) are not existing." & vbCrLf & "Please check the option for copy project related data.", "eTools 2009", MessageBoxButtons.OK)
            End If
            MessageBox.Show(gs_ExpenseLog_CusLabels(0) & " Records Transferred As Per Data Receive Rules!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' The marker is appended after "<EL/>", outside the parsed block, so the file can
            ' still be read. The case-sensitive check adds it only once.
            If InStr(sReadData, "PREVIOUSLY", CompareMethod.Binary) = 0 Then
                Dim objWriter As New System.IO.StreamWriter(sRepPath, True, System.Text.Encoding.Default)
                objWriter.Write("FILE PREVIOUSLY IMPORTED")
                objWriter.Close()
            End If
            If MessageBox.Show("Would you like to Delete the received File ?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                System.IO.File.Delete(sRepPath)
                If File1.SelectedIndex <> -1 Then File1.Items.RemoveAt(File1.SelectedIndex)
                File1.Refresh()
            End If

        Catch ex As Exception
            ' Only changes still pending in the DataSet, those of the failing entry, are
            ' discarded; entries already written stay.
            If dsExpenseLog.Tables.Contains("ExpenseLog") Then dsExpenseLog.Tables("ExpenseLog").RejectChanges()
            gp_ExceptionHandler(ex, False)
        Finally
            ' Finally also runs on the corrupt-file exit, before the progress window is shown.
            ' objCBEL is then Nothing, which the checks allow for.
            cmdCheckDupe.Dispose()
            If objCBEL IsNot Nothing Then objCBEL.Dispose()
            If OleDbDataAdapter_EL IsNot Nothing Then OleDbDataAdapter_EL.Dispose()
            ' OleDbDataAdapter_EL is declared outside this method, so it is cleared after disposal
            ' for the next import.
            OleDbDataAdapter_EL = Nothing
            oFrmProgress.Close()
            frmNavigator.DefInstance.Visible = True
        End Try
    End Sub

    ''' <summary>
    ''' Adds, for each ID given (blank IDs are passed over), the employee, client, project,
    ''' activity or expense code that the database lacks: employee and client through
    ''' gf_AddOrModifyEmployee/gf_AddOrModifyClient, the others as rows to complete later.
    ''' Errors go to the caller.
    ''' </summary>
    Public Sub fp_AddMissingEmpProjCli(ByVal sProjectID As String, ByVal sClientID As String, ByVal sEmployeeID As String, ByVal sActivityID As String, ByVal sExpID As String)
        Dim cmdMissing As New OleDb.OleDbCommand
        Dim daMissing As OleDb.OleDbDataAdapter
        Dim cbMissing As OleDb.OleDbCommandBuilder
        Dim dsMissing As New DataSet
        Try
            cmdMissing.Connection = cnGlobal
            cmdMissing.CommandType = CommandType.Text
            ' One command is reused for every check. fp_IsMissing resets its text and parameters,
            ' and a blank ID skips the check.
            If fp_IsMissing(cmdMissing, "Employee", "EmployeeID", sEmployeeID) Then
                ' The whole table is loaded for gf_AddOrModifyEmployee, which is given the DataSet
                ' and the adapter that the command builder is attached to.
                daMissing = New OleDb.OleDbDataAdapter("SELECT * FROM Employee", cnGlobal)
                cbMissing = New OleDb.OleDbCommandBuilder(daMissing)
                daMissing.Fill(dsMissing, "Employee")
                gf_AddOrModifyEmployee("ADD", dsMissing, daMissing, sEmployeeID.Trim)
                ' The builder and adapter are disposed before the client branch reuses the
                ' variables. dsMissing keeps its tables until Finally.
                cbMissing.Dispose() : daMissing.Dispose()
            End If
            If fp_IsMissing(cmdMissing, "Client", "ClientID", sClientID) Then
                daMissing = New OleDb.OleDbDataAdapter("SELECT * FROM Client", cnGlobal)
                cbMissing = New OleDb.OleDbCommandBuilder(daMissing)
                daMissing.Fill(dsMissing, "Client2")
                gf_AddOrModifyClient("ADD", dsMissing, daMissing, sClientID.Trim)
                cbMissing.Dispose() : daMissing.Dispose()
            End If
            If fp_IsMissing(cmdMissing, "Project", "ProjectID", sProjectID) Then
                cmdMissing.CommandText = "INSERT INTO Project(ProjectID,ProjectName,ClientID,EmployeeID,ProjectStatus) VALUES (?,'eTools created this Project.',?,?,'Active');"
                ' The parameters are cleared and ProjectID is bound again in VALUES order, because
                ' OleDb binds ? placeholders by position.
                cmdMissing.Parameters.Clear()
                cmdMissing.Parameters.AddWithValue("@ProjectID", sProjectID.Trim)
                ' Appending "" turns a Nothing client or employee ID into an empty string.
                cmdMissing.Parameters.AddWithValue("@ClientID", (sClientID & "").Trim)
                cmdMissing.Parameters.AddWithValue("@EmployeeID", (sEmployeeID & "").Trim)
                cmdMissing.ExecuteNonQuery()
            End If
            ' Activities go through gp_AddMissingActivityOrGroup with its own command; a blank ID
            ' adds nothing there.
            gp_AddMissingActivityOrGroup(sActivityID, "Activity")
            If fp_IsMissing(cmdMissing, "Expense", "ExpID", sExpID) Then
                cmdMissing.CommandText = "INSERT INTO Expense(ExpID,ExpCode,ExpDescription,IsInActive) VALUES (?,?,'eTools created this Expense.',0);"
                ' The ExpID parameter left by fp_IsMissing fills the first ?, so ExpID and ExpCode
                ' receive the same text. For example, ID "X1" gives ExpID "X1" and ExpCode "X1".
                cmdMissing.Parameters.AddWithValue("@ExpCode", sExpID.Trim)
                cmdMissing.ExecuteNonQuery()
            End If
        Finally
            cmdMissing.Dispose()
            dsMissing.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Adds the activity (sType "Activity") or activity group (any other sType) when no row has
    ''' the ID; an added activity joins its groups as a received activity does.
    ''' </summary>
    Public Sub gp_AddMissingActivityOrGroup(ByVal sID As String, ByVal sType As String)
        Dim cmdMissing As New OleDb.OleDbCommand
        Try
            cmdMissing.Connection = cnGlobal
            cmdMissing.CommandType = CommandType.Text
            If sType = "Activity" Then
                If fp_IsMissing(cmdMissing, "Activity", "ActivityID", sID) Then
                    cmdMissing.CommandText = "INSERT INTO Activity(ActivityID,ActivityCode,ActivityDescription,IsInActive) VALUES (?,?,'eTools created this Activity.',0);"
                    ' As with Expense, the ActivityID parameter left by fp_IsMissing fills the
                    ' first ?, and the same ID becomes ActivityCode.
                    cmdMissing.Parameters.AddWithValue("@ActivityCode", sID.Trim)
                    cmdMissing.ExecuteNonQuery()
                    gp_UpdateGroupTables(sID.Trim, "Activity", "", False)
                End If
            ElseIf fp_IsMissing(cmdMissing, "ActivityGroup", "AGID", sID) Then
                cmdMissing.CommandText = "INSERT INTO ActivityGroup(AGID,AGDesc,IsInActive) VALUES (?,'eTools created this Activity Group.',0);"
                ' The AGID parameter left by fp_IsMissing binds the only placeholder.
                cmdMissing.ExecuteNonQuery()
            End If
        Finally
            cmdMissing.Dispose()
        End Try
    End Sub

    ' True when sID is not blank and no row of sTable has it as sKey. The command keeps the ID as
    ' its first parameter, so an INSERT can follow with it.
    Private Function fp_IsMissing(ByVal cmdCount As OleDb.OleDbCommand, ByVal sTable As String, ByVal sKey As String, ByVal sID As String) As Boolean
        If (sID & "").Trim = "" Then Return False
        ' The table and column names are joined into the text from the callers' fixed strings,
        ' while the ID is passed as a parameter.
        cmdCount.CommandText = "SELECT COUNT(*) FROM " & sTable & " WHERE " & sKey & "=?;"
        cmdCount.Parameters.Clear()
        cmdCount.Parameters.AddWithValue("@" & sKey, sID.Trim)
        ' ExecuteScalar returns an Object, which under Option Strict Off is compared with 0 by
        ' value.
        Return cmdCount.ExecuteScalar = 0
    End Function
#End Region

End Class
