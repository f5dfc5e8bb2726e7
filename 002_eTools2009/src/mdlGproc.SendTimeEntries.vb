' Exports the time entries selected by the query in gs_sSQLTE into a single-line, tab-separated
' .te file, then either leaves the file in a folder the user picks or mails it as an attachment.
' gp_CreateTE first counts the rows by rewriting the query into a COUNT, then reads the rows
' through a data reader and appends each field to one string that is written once at the end.
' Options on frmMaintime.DefInstance drive the run: the skip-email check box chooses between
' saving and mailing, the currency multiplier box rescales bill and cost rates, and the memo check
' box blanks memo data. Mail goes through gp_SendUsingMAPI or through System.Net.Mail with
' settings read by gf_GetRegSetting, and the SMTP branch deletes the file afterwards. A status
' form shows progress while frmNavigator is hidden, and the Finally block restores the navigator
' on every exit from the Try block.
Option Strict Off
Option Explicit On

Imports System.Net.Mail
Imports System.Net

Partial Module mdlGproc
    ''' <summary>
    ''' Query text for the export. It must contain an asterisk and the exact text ORDER BY
    ''' TimeEntry.TEDate, because the count query is made by replacing those two pieces. A blank or
    ''' whitespace-only value stops the export before any file is created.
    ''' </summary>
    Public gs_sSQLTE As String
	''' <summary>
	''' Running row number for the progress display. It starts at 1 for the first row and is set
	''' back to 0 once the file is written.
	''' </summary>
	Public iCount As Integer
	
		''' <summary>
		''' Builds the export file and then delivers it. The order of steps matters: the row count
		''' must be known before the reader loop so the progress maximum and the header's record
		''' count can be set. The file must also be fully written and closed before it is measured,
		''' attached or deleted.
		''' </summary>
		Public Sub gp_CreateTE(ByVal frmForm As System.Windows.Forms.Form)
			
			Dim sSQL As String
			Dim staSender() As String
			Dim staTo() As String
			
			' Fixed notice text. It is the first value of strData, which the header later
			' replaces. On the MAPI branch it is split on periods to form the body, which gives
			' one element because the text has no period.
			Const BQ_RTE1 As String = "The following file was sent by BillQuick eTools" & vbCrLf & "Time Entries for BillQuick eTools" & vbCrLf

            Dim frmStatus As New frmSendReceive
            Dim cmd, cmdCount As OleDb.OleDbCommand
            Dim cmdClient As OleDb.OleDbCommand
            Dim rdr As OleDb.OleDbDataReader

            Dim iRecordCount As Int32

            Dim strData, strDateRange As String
            Dim strTempFileName, strFilePath As String

            Dim strFileName As String
            Dim Output As System.IO.StreamWriter
            Dim strToList, strSubject As String
            Try
                ' Two empty sender slots, which are passed to gp_SendUsingMAPI on the MAPI branch.
                ReDim staSender(1)
                staSender(0) = ""
                staSender(1) = ""
                strData = BQ_RTE1
                If gs_sSQLTE.Trim = "" Then
                    MessageBox.Show("No records selected", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' Addresses are required only when the file will be mailed. With skip email
                ' checked, both boxes may be empty.
                If frmMaintime.DefInstance.chkSkipEmail.CheckState = CheckState.Unchecked And (frmMaintime.DefInstance.Txt_From.Text.Trim = "" Or frmMaintime.DefInstance.txt_To.Text.Trim = "") Then
                    MessageBox.Show("Email From and To cannot be blank", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' Timestamp for the file name: day, abbreviated month and year, then hours on a
                ' 12-hour clock, minutes and seconds with no separators.
                strFilePath = Format(Now, "dd MMM yyy hhmmss")
                ' An empty user ID falls back to SUPERVISOR, so the file name always has a prefix.
                If IsDBNull(gs_UserID) OrElse gs_UserID = String.Empty Then
                    gs_UserID = "SUPERVISOR"
                End If
                ' For user ID abc the name is ABC_ followed by the timestamp and .te.
                strFileName = UCase(gs_UserID) & "_" & strFilePath & ".te"
                ' The leading backslash lets the name be appended directly to a folder path.
                ' strFileName keeps the bare name for the MAPI attachment.
                strFilePath = "\" & UCase(gs_UserID) & "_" & strFilePath & ".te"
                ' Skip email: the file goes into a folder the user picks. Cancelling the dialog
                ' leaves SelectedPath empty and ends the export before anything is written.
                If frmMaintime.DefInstance.chkSkipEmail.CheckState = CheckState.Checked Then
                    Try
                        Dim dlg As FolderBrowserDialog = New FolderBrowserDialog()
                        dlg.ShowDialog()
                        If dlg.SelectedPath = "" Then
                            MessageBox.Show("Please select the path for the file", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            strFilePath = dlg.SelectedPath + strFilePath
                        End If
                    Catch ex As Exception
                    End Try

                Else
                    ' Files that will be mailed are written under AppPath.
                    strFilePath = AppPath & strFilePath
                End If
                iRecordCount = 1

                strTempFileName = strFilePath
                ' Opens the file for overwrite (append is False) using the system ANSI code page,
                ' before the row count is known. If no rows match, the file is closed and deleted
                ' below.
                Output = New System.IO.StreamWriter(strTempFileName, False, System.Text.Encoding.Default)
                ''-----------------------------------------
                ''=Get the number of tes being extracted:
                ''-----------------------------------------
                sSQL = Replace(gs_sSQLTE, "*", "COUNT(TimeEntry.TEDate)")
                ' Together with the previous line, this turns SELECT * ... ORDER BY
                ' TimeEntry.TEDate into a single-value count. Every asterisk in the text becomes
                ' COUNT(TimeEntry.TEDate), and the ordering clause, which an aggregate query
                ' cannot keep, is blanked.
                sSQL = Replace(sSQL, "ORDER BY TimeEntry.TEDate", " ")
                cmdCount = New OleDb.OleDbCommand(sSQL, cnGlobal)
                ' Option Strict Off lets the scalar convert implicitly to Int32. The same value is
                ' written into the header as the record count.
                iRecordCount = cmdCount.ExecuteScalar
                cmdCount = Nothing

                ' Zero matches: the freshly created empty file is closed and deleted, so no empty
                ' export is left behind.
                If iRecordCount <= 0 Then
                    MessageBox.Show("No records selected", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Output.Close() : Kill(strTempFileName)
                     Exit Sub
                End If
                ' Hidden while exporting; the Finally block shows it again.
                frmNavigator.DefInstance.Visible = False
                frmStatus.PictureBox1.Visible = True
                frmStatus.PictureBox2.Visible = False
                frmStatus.UltraLabel2.Text = frmStatus.UltraLabel2.Text & gs_DBName
                frmStatus.Show()
                frmStatus.UltraProgressBar1.Maximum = CInt(iRecordCount)

                ' Header fields, all tab separated: the tag eTime, the row count, the version
                ' note, the send time, the database name, the date range and the END OF HEADER
                ' DATA marker. This replaces the notice text assigned earlier.
                strData = "eTime"
                strData = strData & vbTab & iRecordCount
                strData = strData & vbTab & "File Sent Using eTools Version " & gs_Version & vbTab & "Sent on: " & FormatDateTime(Now, DateFormat.LongDate) & "  " & FormatDateTime(Now, DateFormat.LongTime) & vbTab & "Using data from: " & gs_DBName
                ' Only the description of the range comes from the date pickers; the rows
                ' themselves are whatever gs_sSQLTE selects.
                If frmMaintime.DefInstance.optFromDate.Checked = True Then
                    strDateRange = "Date range from " & CStr(frmMaintime.DefInstance.cmbDate1.Value.Date) & " to " & CStr(frmMaintime.DefInstance.cmbDate2.Value.Date)
                Else
                    strDateRange = "Date range = All "
                End If
                strData = strData & vbTab & strDateRange


                strData = strData & vbTab & "END OF HEADER DATA"

                cmd = New OleDb.OleDbCommand(gs_sSQLTE, cnGlobal)
                rdr = cmd.ExecuteReader
                iCount = 1


                ' Rows follow between <TE> and <TE/> with no line breaks or row separators. A
                ' reader of the file must split it by the fixed number of fields per row, which is
                ' 43 when the ClientID lookup succeeds.
                strData = strData & vbTab & ("<TE>")
                Do While rdr.Read()
                    strData = strData & vbTab & rdr("TEID").ToString()
                    strData += vbTab & rdr("EmployeeID") & ""
                    strData += vbTab & rdr("ProjectID") & ""
                    strData += vbTab & rdr("ActivityID") & ""
                    strData += vbTab & rdr("TEHours")
                    strData += vbTab & rdr("TEDescription") & ""
                    strData += vbTab & rdr("TEDate")
                    strData += vbTab & rdr("TEBill")
                    ' An empty multiplier box writes the stored rate unchanged. Otherwise a
                    ' non-null rate is multiplied by the box text, converted at run time, so a
                    ' rate of 100 with multiplier 1.5 is written as 150. A null rate still gets
                    ' its tab so columns stay aligned, and non-numeric text raises an exception
                    ' that ends the export through the outer handler.
                    If frmMaintime.DefInstance.txtCurMul.Text = "" Then
                        strData += vbTab & rdr("TEBillRate")
                    Else
                        If IsDBNull(rdr("TEBillRate")) = False Then
                            strData = strData & vbTab & (rdr("TEBillRate") * frmMaintime.DefInstance.txtCurMul.Text.Trim)
                        Else
                            strData += vbTab
                        End If
                    End If

                    strData += vbTab & rdr("TEBillStatus") & ""
                    ' With the memo box checked, the memo is left out but its tab is still
                    ' written, which keeps later fields in place.
                    If frmMaintime.DefInstance.chkMemo.Checked = False Then
                        strData += vbTab & rdr("TEMemo") & "".Replace("'", "''")
                    Else
                        strData = strData & vbTab
                    End If

                    strData += vbTab & rdr("TransactionID")
                    ' The cost rate follows the same multiplier rule as the bill rate above.
                    If frmMaintime.DefInstance.txtCurMul.Text = "" Then
                        strData += vbTab & rdr("TECostRate")
                    Else
                        If IsDBNull(rdr("TECostRate")) = False Then
                            strData = strData & vbTab & (rdr("TECostRate") * frmMaintime.DefInstance.txtCurMul.Text.Trim)
                        Else
                            strData += vbTab
                        End If
                    End If

                    strData += vbTab & rdr("TEXtraWork")
                    strData += vbTab & rdr("TransNumOld")
                    strData += vbTab & rdr("ProjectName") & ""
                    strData += vbTab & rdr("TEOT")
                    ' When memos are left out, the memo-exists flag is written as 0 so it agrees
                    ' with the blank memo field.
                    If frmMaintime.DefInstance.chkMemo.Checked = False Then
                        strData += vbTab & rdr("TEMemoExists")
                    Else
                        strData = strData & vbTab & (0)
                    End If

                    strData += vbTab & rdr("TEFlag1")
                    strData += vbTab & rdr("TEFlag2")
                    strData += vbTab & rdr("TEFlag3")
                    strData += vbTab & rdr("TEPosted")
                    strData += vbTab & rdr("TETax1")
                    strData += vbTab & rdr("TETax2")
                    strData += vbTab & rdr("TETax3")
                    strData += vbTab & rdr("TETaxFlag")
                    strData += vbTab & rdr("aHours")
                    strData += vbTab & rdr("isSub")
                    strData += vbTab & rdr("StartTime")
                    strData += vbTab & rdr("StopTime")
                    strData += vbTab & rdr("TECompTime")
                    strData += vbTab & rdr("QBLinkID")
                    strData += vbTab & rdr("ApprovedBy")
                    strData += vbTab & rdr("ApprovalStatus")
                    strData += vbTab & rdr("WUD")
                    strData += vbTab & rdr("ShowMemoOnInvoice")
                    strData += vbTab & rdr("ShowMemoOnJournal")
                    strData += vbTab & rdr("LineNumber")
                    strData += vbTab & rdr("CreatedOn")
                    strData += vbTab & rdr("Other1")
                    strData += vbTab & rdr("Other2")
                    strData += vbTab & rdr("Other3")
                    Try
                        ' Looks up the client for each row on the same connection while the reader
                        ' is open. OleDb binds ? placeholders by position, so the parameter name
                        ' has no effect. If the lookup throws, the exception is ignored and the
                        ' row gets no ClientID field at all, not even its tab. A project with no
                        ' match yields an empty field.
                        cmdClient = New OleDb.OleDbCommand("Select ClientID From Project Where ProjectID=?", cnGlobal)
                        cmdClient.Parameters.AddWithValue("@ProjectID", rdr("ProjectID"))
                        strData = strData & vbTab & cmdClient.ExecuteScalar
                        cmdClient.Dispose()
                    Catch ex As Exception
                    End Try

                    ' Progress runs from 1 up to the counted total. DoEvents lets the status form
                    ' repaint during long exports.
                    frmStatus.UltraProgressBar1.Value = CInt(iCount)
                    frmStatus.UltraLabel1.Text = "Writing Record " & CStr(iCount) & " of " & iRecordCount
                    frmStatus.Refresh()
                    iCount = iCount + 1
                    System.Windows.Forms.Application.DoEvents()
                Loop

                strData = strData & vbTab & ("<TE/>")


                ' The whole export is written with one WriteLine, so the file is a single line
                ' ending in a newline. It is closed here, before it is measured or attached.
                Output.WriteLine(strData)
                Output.Close()

                iCount = 0

                rdr.Close()
                rdr = Nothing
                cmd.Dispose()
                Dim strMsg As String
                ' Skip email: the file stays in the chosen folder and the user is told its full
                ' path.
                If frmMaintime.DefInstance.chkSkipEmail.CheckState = CheckState.Checked Then
                    strMsg = "The selected data was saved to this file " & vbLf & vbLf
                    strMsg = strMsg & strFilePath & vbLf & vbLf
                    strMsg = strMsg & "You can send this file via email using your email" & vbLf
                    strMsg = strMsg & "program. If you prefer to email directly from this" & vbLf
                    strMsg = strMsg & "program, you must uncheck the 'Email Later' option." & vbLf
                    MessageBox.Show(strMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Dim lLen As Long
                    Dim iFile As IO.FileStream
                    ' This is a warning only. lLen / 1024 is in kilobytes, so the message appears
                    ' above 1024 KB; for example, 1,200,000 bytes gives about 1172 and triggers
                    ' it. Sending continues either way.
                    iFile = System.IO.File.OpenRead(strTempFileName)
                    lLen = iFile.Length
                    iFile.Close()
                    If lLen / 1024 > 1024 Then
                        MessageBox.Show("Attachment size is more than 2 MB and will take a while to send it out.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If

                    ' Recipients may be separated by semicolons or commas. Both become commas
                    ' before splitting, and a space after a separator stays on the next address.
                    strToList = frmMaintime.DefInstance.txt_To.Text.Trim
                    strToList = strToList.Replace(";", ",")
                    staTo = Split(strToList, ",")
                    ' The MAPI branch hands the recipient array, its length, the subject and the
                    ' bare file name to gp_SendUsingMAPI. This method does not delete the file on
                    ' this branch.
                    If gs_EmailUsing = "MAPI" Then
                        Dim iRecps As Integer
                        iRecps = staTo.Length
                        ' strSubject carries the subject text plus "-ET", the same value the SMTP
                        ' path uses as the subject.
                        strSubject = frmMaintime.DefInstance.Txt_Subj.Text.Trim() & "-ET"
                        Dim strBody() As String = Split(BQ_RTE1, ".")
                        frmStatus.UltraLabel1.Text = "Sending user information..."
                        gp_SendUsingMAPI("", "", staSender, staTo, iRecps, strSubject, strBody, strFileName)
                    Else

                        Dim message As New System.Net.Mail.MailMessage
                        Dim attachement As New System.Net.Mail.Attachment(strTempFileName)
                        Dim smtpMail As New SmtpClient
                        Dim networkCred As New NetworkCredential
                        Dim i As Integer

                        Dim strSmtpFrom As String
                        strSmtpFrom = frmMaintime.DefInstance.Txt_From.Text.Trim

                        Dim Smtpusername, strSetting As String
                        ' Read before the message is built so that each recipient's part before
                        ' the @ can be compared with the SMTP user name. A match stops the export
                        ' without sending.
                        Smtpusername = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UserName", "")
                        With message
                            .From = New MailAddress(strSmtpFrom)
                            For i = 0 To staTo.Length - 1
                                .To.Add(New MailAddress(staTo(i)))
                                ' An address without @ is rejected by the MailAddress constructor
                                ' on the previous line before this substring runs; that exception
                                ' reaches the outer handler.
                                If Smtpusername.Trim = staTo(i).Substring(0, staTo(i).IndexOf("@")) Then
                                    MessageBox.Show("E-mail address must be valid " & vbCr _
                                            & "Please check SMTP Username. 'To'Field and Smtp username cannot be same", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub

                                End If

                            Next i

                            .Subject = (frmMaintime.DefInstance.Txt_Subj.Text.Trim & "-ET")
                            .Body = ("The following file was sent by BillQuick eTools" & vbCrLf & "Time Entries for BillQuick eTools" & vbCrLf)
                            .Attachments.Add(attachement)

                        End With
                        ' Server, port, delivery method and credentials are applied only when the
                        ' Authenticate setting is present and True. Otherwise the client keeps its
                        ' defaults, apart from the SSL flag and the host set below.
                        strSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "Authenticate", "")

                        If strSetting <> "" Then
                            If CBool(strSetting) = True Then
                                strSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "SMTPServer", "")
                                If strSetting <> "" Then
                                    smtpMail.Host = strSetting.Trim
                                End If
                                strSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "txtSMTPPort", "")
                                If strSetting <> "" Then
                                    smtpMail.Port = CInt(strSetting.Trim)
                                End If
                                strSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "DeliveryMethod", "")
                                If strSetting <> "" Then
                                    Select Case UCase(strSetting)
                                        Case "NETWORK"
                                            smtpMail.DeliveryMethod = SmtpDeliveryMethod.Network
                                        Case "SPECIFIED PICKUP DIRECTORY"
                                            ' The pickup folder is read under the ET100 key, not
                                            ' gs_BQKey.
                                            smtpMail.PickupDirectoryLocation = gf_GetRegSetting("ET100", "frmEmailSettings", "PickupDirectory", "")
                                            smtpMail.DeliveryMethod = SmtpDeliveryMethod.SpecifiedPickupDirectory
                                        Case "PICKUP FROM IIS"
                                            smtpMail.DeliveryMethod = SmtpDeliveryMethod.PickupDirectoryFromIis
                                        Case Else
                                            smtpMail.DeliveryMethod = SmtpDeliveryMethod.Network

                                    End Select

                                End If
                                ' ANONYMOUS, NTLM and any unknown value use the current Windows
                                ' credentials. Only BASIC sends the stored user name and the
                                ' password decrypted by DoDecrypt.
                                strSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "Authentication", "")
                                If strSetting <> "" Then
                                    Select Case UCase(strSetting)
                                        Case "ANONYMOUS"
                                            smtpMail.UseDefaultCredentials = True
                                        Case "BASIC"
                                            smtpMail.UseDefaultCredentials = False
                                            strSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UserName", "")
                                            If strSetting <> "" Then
                                                networkCred.UserName = strSetting
                                            End If
                                            strSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UserPassword", "")
                                            If strSetting <> "" Then
                                                networkCred.Password = DoDecrypt(strSetting)
                                            End If
                                            smtpMail.Credentials = networkCred
                                        Case "NTLM"
                                            smtpMail.UseDefaultCredentials = True
                                        Case Else
                                            smtpMail.UseDefaultCredentials = True

                                    End Select

                                End If


                            End If
                        End If

                        ' Read under ET100 with False as the default, whether or not Authenticate
                        ' is on.
                        strSetting = gf_GetRegSetting("ET100", "frmEmailSettings", "UseSSL", "False")
                        smtpMail.EnableSsl = CBool(strSetting)

                        ' The host is set again outside the Authenticate branch, so a configured
                        ' server is used even when the authentication settings are off.
                        strSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "SMTPServer", "")
                        If strSetting <> "" Then
                            smtpMail.Host = strSetting.Trim
                        End If
                        Try
                            frmStatus.UltraLabel1.Text = "Sending user information..."
                            smtpMail.Send(message)
                            System.Windows.Forms.Application.DoEvents()
                            frmStatus.UltraLabel1.Text = " !"
                            MessageBox.Show("Your email has been successfully sent!", "Email Send Status", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Catch ex As Exception
                            ' Known failures are recognised by their exact message text and mapped
                            ' to setup hints; any other wording shows the raw message.
                            If (ex.Message = "Syntax error, command unrecognized. The server response was: Syntax error, command unrecognised.") Then
                                MessageBox.Show("Check the Credentials  in Email Settings.", "Email Not Sent!", MessageBoxButtons.OK)
                            ElseIf (ex.Message = "The SMTP host was not specified.") Then
                                MessageBox.Show("Please check the SMTP settings in Server Options.", "Email Not Sent!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Else
                                MessageBox.Show(ex.Message, "Email Not Sent!", MessageBoxButtons.OK)
                            End If

                        End Try
                        ' Disposing the attachment releases its hold on the file so Kill can
                        ' delete it. The file is removed whether or not the send succeeded.
                        Try
                            attachement.Dispose()
                        Catch ex As Exception
                        End Try
                        Kill(strTempFileName)
                    End If
                End If
            Catch ex As Exception
                ' Any other failure, including file, query and address errors, goes to the shared
                ' handler.
                gp_ExceptionHandler(ex)
            Finally
                ' Runs on every exit from the Try block, including the early Exit Sub calls. A
                ' still-open reader and writer are closed, the status form is closed and the
                ' navigator is shown again.
                If rdr IsNot Nothing Then rdr.Close()
                If Output IsNot Nothing Then Output.Close()
                frmStatus.Close()
                frmNavigator.DefInstance.Visible = True

            End Try
        End Sub
		


    End Module
