' Imports time entries from a received tab-delimited export file into the TimeEntry table.
' fp_ReceiveTime reads the whole file, takes the text between the "<TE>" and "<TE/>" tags, and
' splits it into records of 43 fields each. For each record it applies the form's duplicate and
' missing-project options, then either adds a row or overwrites one in dsTimeEntry and saves it at
' once through OleDbDataAdapter_TE. A frmSendReceive window shows progress while frmNavigator is
' hidden. Afterwards a marker is appended to the file, and the user may delete it.
Partial Public Class frmeToolsReceive
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

#End Region
    'DataSet Variables

    'SQL Statement Variables

#Region "eTools Import"

    ''' <summary>
    ''' sFile is a file name inside File1.Path. Any exception discards unsaved dataset changes and
    ''' goes to gp_ExceptionHandler, and the Finally block always disposes the adapter and shows the
    ''' navigator again.
    ''' </summary>
    Public Sub fp_ReceiveTime(ByVal sFile As String)
        Dim oFrmProgress As New frmSendReceive
        Dim iTemp, iDupCnt, i, iNewSup, iNewActv, iLnCounter, iResponse As Integer
        Dim iCntReceivedItems As Short
        Dim sReadData, sTemp, sWork, sRepPath, sNewSUPID, sNewSUPName, sTEData, sWorkImport As String
        Dim aWork(), sTERec As String
        Dim cmdCheckDupe As System.Data.OleDb.OleDbCommand
        Dim rowTimeEntry As DataRow
        Dim iCountOfProjectsAdded As Short
        Dim objCBTE As OleDb.OleDbCommandBuilder

        Try
            'Preliminary Settings...
            iCountOfProjectsAdded = 0

            iDupCnt = 0

            cmdCheckDupe = New OleDb.OleDbCommand

            'Build the full path of the file
            sRepPath = File1.Path
            ' A separator is added only when the folder lacks a trailing backslash, so "C:\In"
            ' with "a.txt" gives "C:\In\a.txt", and "C:\" gives "C:\a.txt".
            If Strings.Right(sRepPath, 1) <> "\" Then sRepPath = File1.Path & "\" & sFile Else sRepPath = File1.Path & sFile

            'Get imput file for processing
            Dim StramIn As New System.IO.StreamReader(sRepPath, System.Text.Encoding.Default) 'Read all the contents of the file.

            'Read the bulk of the file.
            'The file is composed of several smaller sets of data contained within unique delimiters.(e.g. <TE>2830a8da-736d..up to <TE/>)
            sReadData = StramIn.ReadToEnd 'File data as string (binary compare, case sensitive)
            ' The reader is closed before processing because the same path is later reopened for
            ' appending and may be deleted.
            StramIn.Close()

            'Look for tagged delimiters leading and trailing the data of interest.
            Dim start As Integer = InStr(sReadData, "<TE>")
            ' InStr positions are 1-based, and 0 means the tag was not found.
            Dim stopPos As Integer = InStr(sReadData, "<TE/>")
            If start > 0 Then
                '1.  Isolate the Time Data
                sTERec = Mid(sReadData, start + 4, stopPos - start - 4)
                sWork = sTERec     'entire block of time entries in the file.
                If sWork.Trim <> "" Then

                    '2. Separate the field delimiters
                    aWork = Split(sWork, vbTab)
                    ' The division gives a Double, which is rounded into the Integer. 86 fields
                    ' give 2, and 87 fields (a trailing tab) give 2.02, which rounds to 2. The
                    ' count sets the progress maximum and the "of N" label.
                    iNewSup = aWork.Length / 43  'number of records in the file
                End If
            Else
                ' With no "<TE>" tag, start stays 0, so the code at nextWork shows the
                ' invalid-data message.
                GoTo nextWork
            End If

            frmNavigator.DefInstance.Visible = False
            oFrmProgress.PictureBox1.Visible = False    'Send
            oFrmProgress.PictureBox2.Visible = True    'Recv
            oFrmProgress.UltraLabel2.Text = oFrmProgress.UltraLabel2.Text & gs_DBName
            oFrmProgress.Show()
            oFrmProgress.Refresh()
            ' The progress maximum is the record count, and the loop sets Value to the number of
            ' handled records.
            oFrmProgress.UltraProgressBar1.Maximum = iNewSup 'Set maximum of the status bar

            iCntReceivedItems = 0   'Initialize counter of the records successfully reviewed.
            sNewSUPID = ""
            sSQL = "SELECT * FROM TimeEntry"
            ' The command builder creates the INSERT and UPDATE commands that Update needs. It
            ' must stay alive until the last Update, so it is disposed only in Finally.
            OleDbDataAdapter_TE = New System.Data.OleDb.OleDbDataAdapter(sSQL, cnGlobal)
            objCBTE = New OleDb.OleDbCommandBuilder(OleDbDataAdapter_TE)

            dsTimeEntry.Clear()
            ' The whole TimeEntry table is loaded so that overwrite mode can find an existing row
            ' by TEID with DataTable.Select.
            OleDbDataAdapter_TE.Fill(dsTimeEntry, "TimeEntry")

            ' iTemp is pointing to the array character position
            ' "TE" section of file. "43" fields per entry
            For iTemp = 0 To UBound(aWork) Step 43  'Step length of table in eTools export file.
                ' A record with an empty TEID (offset 1) is not imported or counted, but the
                ' progress still refreshes at nextTE.
                If aWork(iTemp + 1) = "" Then 'if blank, then skip this record
                Else
                    sTEData = gf_CleanString(aWork(iTemp + 6)) 'Remove CRLF from the data field

                    sSQL = "SELECT COUNT(*) FROM TimeEntry WHERE TEID=?;"

                    With cmdCheckDupe
                        .Connection = cnGlobal
                        .CommandType = CommandType.Text
                        .CommandText = sSQL
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@TEID", aWork(iTemp + 1))
                    End With

                    ' The count is converted implicitly to Integer. A value above zero means this
                    ' TEID is already stored.
                    iDupCnt = cmdCheckDupe.ExecuteScalar

                    'Test if duplicate time entry
                    If chkTEDupe.CheckState = CheckState.Checked AndAlso iDupCnt > 0 Then
                        Dim idx1 As Integer = 0
                        If iCntReceivedItems > 1 Then
                            idx1 = InStr(txtPreview.Text, "Dupe", CompareMethod.Binary)
                            If idx1 > 0 Then idx1 = idx1 - 1
                        End If
                        txtPreview.Text = txtPreview.Text.Substring(idx1) + (vbCrLf + ("Dupe " + (gs_TimeEntry_CusLabels(0) + (" Record Found at " + (CType(CInt(iCntReceivedItems), String) + "  --  Ignored!")))))
                        ' AndAlso short-circuits, so the question appears only for a non-blank,
                        ' negative aHours value (offset 27), and it appears once per such record.
                        ' No skips and counts the record. Yes makes the whole condition false, so
                        ' the Else branch imports the record.
                        iCntReceivedItems = iCntReceivedItems + 1
                    ElseIf gf_CleanString(aWork(iTemp + 27)) <> "" AndAlso gf_CleanString(aWork(iTemp + 27)) < 0 AndAlso MessageBox.Show("Data has a negative Time Entry(s).", "eTools 2009", MessageBoxButtons.YesNo) = DialogResult.No Then
                        'Negative Time, Ask First
                        iCntReceivedItems = iCntReceivedItems + 1
                    Else

                        ' Proceed to check on Project
                        If sNewSUPID <> aWork(iTemp + 3).Trim & "" Then
                            ' check if the project exists
                            sSQL = "SELECT COUNT(*) FROM Project WHERE ProjectID =?;"

                            ' The project lookup runs only when this record's project differs from
                            ' sNewSUPID, the last project found to exist. Consecutive records for
                            ' the same existing project therefore skip the query.
                            With cmdCheckDupe
                                .Connection = cnGlobal
                                .CommandType = CommandType.Text
                                .CommandText = sSQL
                                .Parameters.Clear()
                                .Parameters.AddWithValue("@ProjectID", aWork(iTemp + 3).Trim)
                            End With

                            ' A count of zero means the project is missing. Each option button
                            ' then decides whether to skip the record, copy the project data, or
                            ' ask the user.
                            If cmdCheckDupe.ExecuteScalar = 0 Then
                                'prj is not exists
                                If optTENoCopy.Checked = True Then
                                    iCntReceivedItems = iCntReceivedItems + 1
                                    ' iCountOfProjectsAdded counts records skipped for a missing
                                    ' project here, and any nonzero value triggers the warning
                                    ' after the loop.
                                    iCountOfProjectsAdded = iCountOfProjectsAdded + 1

                                    GoTo nextTE
                                End If

                                ' sNewSUPID is not updated after copying, so the next record for
                                ' this project runs the lookup again. It then finds the project
                                ' and takes the Else branch.
                                If optTECopy.Checked Then
                                    'copy main data
                                    fp_AddMissingEmpProjCli(aWork(iTemp + 3).Trim & "", aWork(iTemp + 43).Trim & "", aWork(iTemp + 2).Trim, "", "")
                                End If

                                If optTEAskCopy.Checked Then
                                    sTemp = "One or more Time Entry(s) are associated with a " & gs_Project_CusLabels(0) & " :" & aWork(iTemp + 3) & " that does not exist in your database. " & vbLf

                                    sTemp = sTemp & "Would you like to add the " & gs_Project_CusLabels(0) & " and " & gs_TimeEntry_CusLabels(0) & " to your database?"
                                    ' MsgBox returns 6 for Yes and 7 for No, and DefaultButton2
                                    ' makes No the default. A No leaves sNewSUPID unchanged, so
                                    ' the next record for the same missing project asks again.
                                    iResponse = MsgBox(sTemp, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "New " & gs_Project_CusLabels(0))

                                    Select Case iResponse
                                        Case 6
                                            'Add TE and Render the missing PRJ
                                            fp_AddMissingEmpProjCli(aWork(iTemp + 3).Trim & "", "ETIME", aWork(iTemp + 2).Trim, "", "")

                                        ' Any answer other than Yes skips the record but still
                                        ' counts it for progress.
                                        Case Else   '7
                                            iCntReceivedItems = iCntReceivedItems + 1
                                            GoTo nextTE

                                    End Select
                                End If  'Project Setting

                            Else
                                'Save this Project value so that if the prj value is the same for the next time, then don't ask again.
                                fp_AddMissingEmpProjCli("", aWork(iTemp + 43).Trim & "", aWork(iTemp + 2).Trim, "", "")
                                ' This call passes an empty project ID together with the employee
                                ' ID.
                                sNewSUPID = aWork(iTemp + 3).Trim & ""

                            End If

                        End If  'If new PRJ ID

                        'Add Act or Group if needed
                        gp_AddMissingActivityOrGroup(gf_CleanString(aWork(iTemp + 4)), "Activity")

                        ' Only an existing TEID reaches the first branch. Overwrite edits the
                        ' loaded row in place, while "save new" builds a fresh row with a new
                        ' GUID.
                        If iDupCnt > 0 Then
                            If chkDupeTEoverwrite.Checked = True Then
                                'Overwrite exisitng Value
                                rowTimeEntry = dsTimeEntry.Tables("TimeEntry").Select("TEID='" & aWork(iTemp + 1) & "'")(0)

                            ElseIf chkDupeTENew.Checked = True Then
                                'Save New Means ==> new guid is generated, to create a new unique time entry.
                                rowTimeEntry = dsTimeEntry.Tables("TimeEntry").NewRow
                                rowTimeEntry.Item("TEID") = System.Guid.NewGuid
                                ' The reset makes the later check add the new row to the table
                                ' instead of treating it as an existing one.
                                iDupCnt = 0

                            End If  'Save Options (overwrite)
                        Else
                            'Add mode
                            rowTimeEntry = dsTimeEntry.Tables("TimeEntry").NewRow
                            ' The TEID text is parsed as a GUID. A malformed value throws, and the
                            ' Catch block ends the whole import.
                            rowTimeEntry.Item("TEID") = New System.Guid(aWork(iTemp + 1))
                        End If

                        With rowTimeEntry
                            ' The fields at offsets 2–7 and 10 are always written. Most other
                            ' fields are written only when not blank after trimming, so a blank
                            ' keeps the stored value on overwrite or the column default on a new
                            ' row.
                            .BeginEdit()
                            ' main part
                            .Item("EmployeeID") = aWork(iTemp + 2).Trim & ""
                            .Item("ProjectID") = aWork(iTemp + 3).Trim & ""
                            .Item("ActivityID") = aWork(iTemp + 4).Trim & ""
                            If aWork(iTemp + 5).Trim & "" <> gc_EMPTY_STRING Then .Item("TEHours") = aWork(iTemp + 5)
                            .Item("TEDescription") = aWork(iTemp + 6).Trim & ""
                            .Item("TEDate") = aWork(iTemp + 7) & ""
                            'begin of optional part
                            If aWork(iTemp + 8).Trim & "" <> gc_EMPTY_STRING Then .Item("TEBill") = aWork(iTemp + 8) & ""
                            If aWork(iTemp + 9).Trim & "" <> gc_EMPTY_STRING Then .Item("TEBillRate") = aWork(iTemp + 9) & ""
                            .Item("TEBillStatus") = aWork(iTemp + 10) & ""
                            'begin of optionals part
                            If aWork(iTemp + 11).Trim & "" <> gc_EMPTY_STRING Then .Item("TEMemo") = aWork(iTemp + 11) & "".Replace("'", "''")

                            If aWork(iTemp + 12).Trim & "" <> gc_EMPTY_STRING Then .Item("TransactionID") = aWork(iTemp + 12) & ""

                            If aWork(iTemp + 13).Trim & "" <> gc_EMPTY_STRING Then .Item("TECostRate") = aWork(iTemp + 13) & ""
                            If aWork(iTemp + 14).Trim & "" <> gc_EMPTY_STRING Then .Item("TEXtraWork") = aWork(iTemp + 14) & ""
                            If aWork(iTemp + 15).Trim & "" <> gc_EMPTY_STRING Then .Item("TransNumOld") = aWork(iTemp + 15) & ""

                            If aWork(iTemp + 16).Trim & "" <> gc_EMPTY_STRING Then .Item("ProjectName") = aWork(iTemp + 16).Trim & ""
                            If aWork(iTemp + 17).Trim & "" <> gc_EMPTY_STRING Then .Item("TEOT") = aWork(iTemp + 17) & ""
                            If aWork(iTemp + 18).Trim & "" <> gc_EMPTY_STRING Then .Item("TEMemoExists") = aWork(iTemp + 18) & ""
                            If aWork(iTemp + 19).Trim & "" <> gc_EMPTY_STRING Then .Item("TEFlag1") = aWork(iTemp + 19) & ""
                            If aWork(iTemp + 20).Trim & "" <> gc_EMPTY_STRING Then .Item("TEFlag2") = aWork(iTemp + 20) & ""
                            If aWork(iTemp + 21).Trim & "" <> gc_EMPTY_STRING Then .Item("TEFlag3") = aWork(iTemp + 21) & ""
                            If aWork(iTemp + 22).Trim & "" <> gc_EMPTY_STRING Then .Item("TEPosted") = aWork(iTemp + 22) & ""

                            If aWork(iTemp + 23).Trim & "" <> gc_EMPTY_STRING Then .Item("TETax1") = aWork(iTemp + 23) & ""
                            If aWork(iTemp + 24).Trim & "" <> gc_EMPTY_STRING Then .Item("TETax2") = aWork(iTemp + 24) & ""
                            If aWork(iTemp + 25).Trim & "" <> gc_EMPTY_STRING Then .Item("TETax3") = aWork(iTemp + 25) & ""
                            If aWork(iTemp + 26).Trim & "" <> gc_EMPTY_STRING Then .Item("TETaxFlag") = aWork(iTemp + 26) & ""
                            If aWork(iTemp + 27).Trim & "" <> gc_EMPTY_STRING Then .Item("aHours") = aWork(iTemp + 27) & ""
                            If aWork(iTemp + 28).Trim & "" <> gc_EMPTY_STRING Then .Item("isSub") = aWork(iTemp + 28) & ""
                            ' Offsets 29–34 are tested without Trim, so a value made only of
                            ' spaces is still assigned.
                            If aWork(iTemp + 29) & "" <> gc_EMPTY_STRING Then .Item("StartTime") = aWork(iTemp + 29) & "" ' Date
                            If aWork(iTemp + 30) & "" <> gc_EMPTY_STRING Then .Item("StopTime") = aWork(iTemp + 30) & "" ' Date
                            If aWork(iTemp + 31) & "" <> gc_EMPTY_STRING Then .Item("TECompTime") = aWork(iTemp + 31) & ""
                            .Item("QBLinkID") = aWork(iTemp + 32) & ""
                            If aWork(iTemp + 33) & "" <> gc_EMPTY_STRING Then .Item("ApprovedBy") = aWork(iTemp + 33) & ""
                            If aWork(iTemp + 34) & "" <> gc_EMPTY_STRING Then .Item("ApprovalStatus") = aWork(iTemp + 34) & ""
                            If aWork(iTemp + 35).Trim & "" <> gc_EMPTY_STRING Then .Item("WUD") = aWork(iTemp + 35) & ""
                            ' The value is parsed as a Double in the current culture and then
                            ' turned back into text for the column.
                            If aWork(iTemp + 36).Trim & "" <> gc_EMPTY_STRING Then .Item("ShowMemoOnInvoice") = Convert.ToDouble(aWork(iTemp + 36)) & ""
                            If aWork(iTemp + 37).Trim & "" <> gc_EMPTY_STRING Then .Item("ShowMemoOnJournal") = Convert.ToDouble(aWork(iTemp + 37)) & ""
                            If aWork(iTemp + 38).Trim & "" <> gc_EMPTY_STRING Then .Item("LineNumber") = aWork(iTemp + 38)
                            If aWork(iTemp + 39).Trim & "" <> gc_EMPTY_STRING Then .Item("CreatedOn") = aWork(iTemp + 39)
                            If aWork(iTemp + 40).Trim & "" <> gc_EMPTY_STRING Then .Item("Other1") = aWork(iTemp + 40)
                            If aWork(iTemp + 41).Trim & "" <> gc_EMPTY_STRING Then .Item("Other2") = aWork(iTemp + 41)
                            If aWork(iTemp + 42).Trim & "" <> gc_EMPTY_STRING Then .Item("Other3") = aWork(iTemp + 42)
                            .EndEdit()

                            ' A row found for overwrite already belongs to the table, and adding
                            ' it again would throw. Only newly built rows are added.
                            If iDupCnt > 0 Then
                            Else
                                dsTimeEntry.Tables.Item("TimeEntry").Rows.Add(rowTimeEntry)
                            End If

                            ' Update runs after each record, so every record is saved at once. If
                            ' a later record fails, the earlier ones stay in the database, and
                            ' RejectChanges in Catch undoes only unsaved dataset changes.
                            If (dsTimeEntry.HasChanges(DataRowState.Modified) Or dsTimeEntry.HasChanges(DataRowState.Added)) Then
                                OleDbDataAdapter_TE.Update(dsTimeEntry.Tables.Item("TimeEntry"))
                            End If
                        End With 'dsTimeEntry.Tables("TimeEntry").Rows.

                        rowTimeEntry = Nothing
                        ' The counter drives the progress bar and the record position shown in
                        ' duplicate messages.
                        iCntReceivedItems = iCntReceivedItems + 1
                    End If  'Dupe Time Entry

                End If  ' not blank set

' Skipped records jump here, so progress is refreshed for every record. DoEvents lets the progress
' window repaint during the loop.
nextTE:         'Update progress to screen for user review
                oFrmProgress.Refresh()
                oFrmProgress.UltraLabel1.Text = "Reading " & gs_TimeEntry_CusLabels(0) & " Record " & CStr(CInt(iCntReceivedItems)) & " of " & CStr(iNewSup)
                oFrmProgress.UltraProgressBar1.Value = CInt(iCntReceivedItems)
                System.Windows.Forms.Application.DoEvents()

                ' iDupCnt is cleared so that the next record starts without this record's
                ' duplicate status.
                iDupCnt = 0     ' Process the project recordset one row at a time and clear per row
                ' otherwise individual time entry comming to duplicate time entry

            Next

            cmdCheckDupe.Dispose()
            cmdCheckDupe = Nothing

nextWork:
            ' This message appears only after records were skipped under the no-copy option.
            If iCountOfProjectsAdded > 0 Then
                MessageBox.Show(("Project(s) are not existing." + (vbCrLf + "Please check the option for copy project related data.")), "eTools 2009", MessageBoxButtons.OK)
            End If

            ' start is used as a Boolean, so any nonzero tag position counts as true.
            If start Then
                MessageBox.Show(gs_TimeEntry_CusLabels(0) & " Records Transferred As Per Data Receive Rules!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

                ' The marker is appended after the existing text, outside the "<TE>" block, and
                ' only when "PREVIOUSLY" is not already in the text that was read. It is therefore
                ' written at most once per file.
                Dim objStramWriter As New System.IO.StreamWriter(sRepPath, True, System.Text.Encoding.Default)
                listart = InStr(sReadData, "PREVIOUSLY", CompareMethod.Binary)
                If listart = 0 Then
                    objStramWriter.Write("FILE PREVIOUSLY IMPORTED")
                End If
                objStramWriter.Close()
                ' The default answer is No. On Yes the file is deleted and the selected entry is
                ' removed from the File1 list.
                If MessageBox.Show("Would you like to Delete the received File ?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                    'delete processed file
                    System.IO.File.Delete(sRepPath)
                    If File1.SelectedIndex <> -1 Then
                        Me.File1.Items.RemoveAt(Me.File1.SelectedIndex)
                    End If
                    Me.File1.Refresh()
                End If
            Else
                ' This branch runs when the file has no "<TE>" tag.
                MessageBox.Show("The attachment did not have valid data!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtPreview.Text = "Corrupt File! Please delete..."
            End If

        Catch ex As Exception
            ' Rows added or edited but not yet sent by Update are discarded, so the dataset
            ' matches what was saved.
            dsTimeEntry.Tables("TimeEntry").RejectChanges()
            gp_ExceptionHandler(ex, False, "VelroVio eTools 2008", True)

        Finally
            ' The cleanup in Finally runs on both the success path and the error path.
            If objCBTE IsNot Nothing Then objCBTE.Dispose()
            If OleDbDataAdapter_TE IsNot Nothing Then OleDbDataAdapter_TE.Dispose()
            OleDbDataAdapter_TE = Nothing
            oFrmProgress.Close()
            frmNavigator.DefInstance.Visible = True
        End Try

    End Sub 'end proc fp_ReceiveTime
#End Region

End Class
