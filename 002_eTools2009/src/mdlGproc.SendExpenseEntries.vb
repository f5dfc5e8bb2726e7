' Exports the expense-log rows chosen by the query in gs_sSQLExp to a tab-separated ".el" file,
' then either leaves the file in a user-chosen folder or emails it and deletes it. gp_CreateExp
' first validates the selection and the From/To fields, counts the rows with a COUNT rewrite of
' the same query, then streams the real query's rows into one long line behind a header. The
' mailing path is chosen by gs_EmailUsing (MAPI) or otherwise by SMTP settings read from the
' registry. Shared state includes the frmMainExpense checkboxes and text boxes, the global
' connection cnGlobal and the module counter iCount.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Partial Module mdlGproc
    ''' <summary>
    ''' SELECT text set elsewhere before gp_CreateExp runs; a blank value means no rows were chosen.
    ''' The count step rewrites its "*" and its "ORDER BY ExpenseLog.ELDate", so that text must
    ''' appear exactly in that form for the rewrite to take effect.
    ''' </summary>
    Public gs_sSQLExp As String
    ''' <summary>
    ''' frmForm is not read. Every exit, including the early Exit Sub paths, passes through the
    ''' Finally block, which closes the progress form and shows frmNavigator again.
    ''' </summary>
    Public Sub gp_CreateExp(ByVal frmForm As System.Windows.Forms.Form)

        Dim cmd As OleDbCommand
        Dim iJobCount As Integer
        Dim sSQL As String
        Dim rdJobs As OleDbDataReader
        Dim sJobs As String
        Dim sBody As String
        Dim sSender() As String
        Dim sFileFullPath As String
        Dim sFileName As String
        Dim f As System.IO.StreamWriter

        Dim sFilePath As String
        Dim fbBrowser As FolderBrowserDialog
        Dim sTDate As String
        Dim frmProg As New frmSendReceive
        Dim dTemp1 As Double
        Dim dTemp2 As Double

        Dim lFileSize As Long
        Dim fs As System.IO.FileStream
        Dim sTo As String
        Dim sFrom As String
        Dim sList() As String
        Dim i As Integer
        Dim sBodyLines() As String


        Dim attach As System.Net.Mail.Attachment
        Dim sSetting As String


        Dim objMessage As System.Net.Mail.MailMessage
        Dim objSMTP As System.Net.Mail.SmtpClient
        Try
            sBody = "The following file was sent by BillQuick eTools" & vbCrLf
            sBody = sBody & "Expense Entries for BillQuick eTools" & vbCrLf
            Dim sNoSender(1) As String
            sNoSender(0) = ""
            sNoSender(1) = ""
            ' sSender holds two empty strings and is used only by the MAPI call.
            sSender = sNoSender

            ' Checked before anything is created, so an empty selection leaves no file behind.
            If gs_sSQLExp.Trim = "" Then
                MessageBox.Show("No records selected", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Exit Sub
            End If
            ' From and To are required only when emailing; with "Email Later" checked they may be
            ' blank.
            If frmMainExpense.DefInstance.chkSkipEmail.CheckState = CheckState.Unchecked And (Trim(frmMainExpense.DefInstance.Txt_From.Text) = "" Or Trim(frmMainExpense.DefInstance.txt_To.Text) = "") Then
                MessageBox.Show("Email From and To cannot be blank", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Exit Sub

            End If
            ' The timestamp uses a 12-hour clock with no AM/PM marker; "yyy" prints the full year.
            sTDate = Format(Now, "dd MMM yyy hhmmss")
            ' An empty user ID falls back to "SUPERVISOR", so the file name always has a prefix.
            If IsDBNull(gs_UserID) OrElse gs_UserID = [String].Empty Then
                gs_UserID = "SUPERVISOR"
            End If
            ' sFileName is the bare name passed to MAPI; sFilePath gets a leading "\" so it can be
            ' appended to a folder path below.
            sFileName = UCase(gs_UserID) & "_" & sTDate & ".el"
            sFilePath = "\" & UCase(gs_UserID) & "_" & sTDate & ".el"

            ' "Email Later" saves the file to a chosen folder; otherwise it is written under
            ' AppPath as a temporary attachment.
            If frmMainExpense.DefInstance.chkSkipEmail.CheckState = CheckState.Checked Then
                Try
                    fbBrowser = New FolderBrowserDialog()
                    ' The dialog result is not checked; cancelling leaves SelectedPath empty,
                    ' which the next test treats as no selection.
                    fbBrowser.ShowDialog()
                    If fbBrowser.SelectedPath = "" Then
                        MessageBox.Show("Please select the path for the file", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    sFilePath = fbBrowser.SelectedPath & sFilePath
                Catch ex As Exception
                End Try
            Else
                sFilePath = AppPath & sFilePath
            End If
            iJobCount = 1

            sFileFullPath = sFilePath
            ' The file is created (overwriting any file of that name) in the system ANSI code page
            ' before rows are counted, so the zero-count branch below must close and delete it.
            f = New System.IO.StreamWriter(sFileFullPath, False, System.Text.Encoding.Default)
            ' Turns the row query into a count, e.g. "SELECT * FROM ExpenseLog WHERE ... ORDER BY
            ' ExpenseLog.ELDate" becomes "SELECT COUNT(ExpenseLog.ELDate) FROM ExpenseLog WHERE
            ' ...  ". COUNT of a column skips rows whose ELDate is null.
            sSQL = Replace(gs_sSQLExp, "*", "COUNT(ExpenseLog.ELDate)")
            sSQL = Replace(sSQL, "ORDER BY ExpenseLog.ELDate", " ")
            cmd = New OleDbCommand(sSQL, cnGlobal)
            ' The scalar comes back as Object and is converted to Integer implicitly under Option
            ' Strict Off.
            iJobCount = cmd.ExecuteScalar()
            cmd = Nothing
            If iJobCount <= 0 Then
                MessageBox.Show("No records selected", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                f.Close() : Kill(sFileFullPath)
                Exit Sub
            End If
            ' The navigator is hidden while the progress form shows; the Finally block makes it
            ' visible again on every exit.
            frmNavigator.DefInstance.Visible = False
            frmProg.PictureBox1.Visible = True
            frmProg.PictureBox2.Visible = False
            frmProg.UltraLabel2.Text = frmProg.UltraLabel2.Text & gs_DBName
            frmProg.Show()
            frmProg.UltraProgressBar1.Maximum = iJobCount
            ' The header is seven tab-separated fields: "eExpense", row count, version text, send
            ' time, database name, date range and the "END OF HEADER DATA" marker.
            sJobs = "eExpense"

            sJobs = sJobs & vbTab & iJobCount
            sJobs = sJobs & vbTab & "File Sent Using eTools Version " & gs_Version
            sJobs = sJobs & vbTab & "Sent on: " & FormatDateTime(Now, DateFormat.LongDate) & "  " & FormatDateTime(Now, DateFormat.LongTime)
            sJobs = sJobs & vbTab & "Using data from: " & gs_DBName
            ' sTDate is reused here for the date-range text; CStr formats the two dates with the
            ' current culture.
            If frmMainExpense.DefInstance.optFromDate.Checked = True Then
                sTDate = "Date range from " & CStr(frmMainExpense.DefInstance.cmbDate1.Value.Date) & " to " & CStr(frmMainExpense.DefInstance.cmbDate2.Value.Date)
            Else
                sTDate = "Date range = All "
            End If

            sJobs = sJobs & vbTab & sTDate
            sJobs = sJobs & vbTab & "END OF HEADER DATA"
            ' Runs the original query, ORDER BY included, so rows are written in ELDate order.
            cmd = New OleDbCommand(gs_sSQLExp, cnGlobal)
            rdJobs = cmd.ExecuteReader
            iCount = 0


            ' Records are not separated by line breaks; every record appends exactly 39
            ' tab-prefixed fields between "<EL>" and "<EL/>", so a reader must split on field
            ' count.
            sJobs = sJobs & vbTab & "<EL>"

            Do While rdJobs.Read
                Cursor.Current = Cursors.WaitCursor

                sJobs = sJobs & vbTab & rdJobs.Item("ELID").ToString()
                'Employee
                sJobs = sJobs & vbTab & rdJobs.Item("employeeid") & ""
                'Client
                sJobs = sJobs & vbTab & rdJobs.Item("ProjectID") & ""
                'Expense ID
                sJobs = sJobs & vbTab & rdJobs.Item("ExpID") & ""

                sJobs = sJobs & vbTab & rdJobs.Item("ELDescription")

                ' With no multiplier the stored cost is written; otherwise the text is converted
                ' to a number and multiplied, e.g. ELCost 10 with "1.5" writes 15. A null cost
                ' still writes an empty field to keep the field count.
                If frmMainExpense.DefInstance.txtCurMul.Text = "" Then
                    sJobs = sJobs & vbTab & rdJobs.Item("ELCost") & ""
                Else
                    If IsDBNull(rdJobs.Item("ELCost")) = False Then
                        sJobs = sJobs & vbTab & (rdJobs.Item("ELCost") * frmMainExpense.DefInstance.txtCurMul.Text)
                    Else
                        sJobs = sJobs & vbTab
                    End If
                End If

                sJobs = sJobs & vbTab & rdJobs.Item("ELMarkup") & ""
                sJobs = sJobs & vbTab & rdJobs.Item("ELBillable") & ""

                If frmMainExpense.DefInstance.txtCurMul.Text = "" Then
                    sJobs = sJobs & vbTab & rdJobs.Item("ELChgAmt") & ""
                Else
                    If IsDBNull(rdJobs.Item("ELChgAmt")) = False Then
                        dTemp1 = (rdJobs.Item("ELCost") * frmMainExpense.DefInstance.txtCurMul.Text)
                        ' With a multiplier the charge is rebuilt from its parts instead of
                        ' scaling ELChgAmt: cost 10, multiplier 2, units 3, markup 10 and taxes
                        ' 5+0+0 give 20 × 3 × 1.1 × 1.05 = 69.3.
                        dTemp2 = ((((dTemp1 * rdJobs.Item("ELUnits")) * (1 + (rdJobs.Item("ELMarkup") / 100))) * (1 + ((rdJobs.Item("ELTax1") + rdJobs.Item("ELTax2") + rdJobs.Item("ELTax3")) / 100))))
                        sJobs = sJobs & vbTab & dTemp2
                    Else
                        sJobs = sJobs & vbTab
                    End If
                End If
                ' When chkMemo is checked the memo is left out, but its empty field is still
                ' written.
                If frmMainExpense.DefInstance.chkMemo.Checked = False Then
                    sJobs = sJobs & vbTab & rdJobs.Item("ELMemo") & "".Replace("'", "''")
                Else
                    sJobs = sJobs & vbTab
                End If

                sJobs = sJobs & vbTab & rdJobs.Item("ELBilled") & ""

                sJobs = sJobs & vbTab & rdJobs.Item("ELDate") & ""
                sJobs = sJobs & vbTab & rdJobs.Item("TransactionID")
                sJobs = sJobs & vbTab & rdJobs.Item("ELUnits")
                sJobs = sJobs & vbTab & rdJobs.Item("TransNumOld")
                sJobs = sJobs & vbTab & rdJobs.Item("ELMemoFlag")
                sJobs = sJobs & vbTab & rdJobs.Item("ELPosted") & ""
                sJobs = sJobs & vbTab & rdJobs.Item("ELFlag1")
                sJobs = sJobs & vbTab & rdJobs.Item("ELFlag2")
                sJobs = sJobs & vbTab & rdJobs.Item("ELFlag3")
                sJobs = sJobs & vbTab & rdJobs.Item("ELTax1")
                sJobs = sJobs & vbTab & rdJobs.Item("ELTax2")
                sJobs = sJobs & vbTab & rdJobs.Item("ELTax3")
                sJobs = sJobs & vbTab & rdJobs.Item("ELTaxFlag")
                sJobs = sJobs & vbTab & rdJobs.Item("Reimbursable")
                sJobs = sJobs & vbTab & rdJobs.Item("ELPaid") & ""
                sJobs = sJobs & vbTab & rdJobs.Item("isSub")
                sJobs = sJobs & vbTab & rdJobs.Item("QBLinkID")
                sJobs = sJobs & vbTab & rdJobs.Item("ApprovedBy")
                sJobs = sJobs & vbTab & rdJobs.Item("ApprovalStatus")
                sJobs = sJobs & vbTab & rdJobs.Item("WUD")
                sJobs = sJobs & vbTab & rdJobs.Item("ShowMemoOnInvoice")
                sJobs = sJobs & vbTab & rdJobs.Item("ShowMemoOnJournal")
                sJobs = sJobs & vbTab & rdJobs.Item("LineNumber")
                sJobs = sJobs & vbTab & rdJobs.Item("CreatedOn")
                sJobs = sJobs & vbTab & rdJobs.Item("ELXtra")
                sJobs = sJobs & vbTab & rdJobs.Item("Other1")
                sJobs = sJobs & vbTab & rdJobs.Item("Other2")
                sJobs = sJobs & vbTab & rdJobs.Item("Other3")
                ' Value is set before iCount is incremented, so the first record shows "Writing
                ' Record 0 of N" and the bar never passes the Maximum set from the count.
                frmProg.UltraProgressBar1.Value = iCount
                frmProg.UltraLabel1.Text = "Writing Record " & CStr(iCount) & " of " & iJobCount
                frmProg.Refresh()
                iCount = iCount + 1
                ' Lets the progress form repaint during a long export.
                Application.DoEvents()
            Loop
            sJobs = sJobs & vbTab & "<EL/>"

            ' The whole export is written as a single line.
            f.WriteLine(sJobs)

            f.Close()
            ' iCount is module-level and is reset so a later export starts at zero.
            iCount = 0
            rdJobs.Close()
            rdJobs = Nothing
            cmd.Dispose()
            ' In "Email Later" mode the file is kept and its location shown; nothing is sent or
            ' deleted.
            If frmMainExpense.DefInstance.chkSkipEmail.CheckState = CheckState.Checked Then
                Dim s As String
                s = "The selected data was saved to this file " & vbLf & vbLf
                s = s & sFilePath & vbLf & vbLf
                s = s & "You can send this file via email using your email" & vbLf
                s = s & "program. If you prefer to email directly from this" & vbLf
                s = s & "program, you must uncheck the 'Email Later' option." & vbLf
                MessageBox.Show(s, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            fs = System.IO.File.OpenRead(sFileFullPath)
            lFileSize = fs.Length()
            fs.Close()
            ' The warning appears above 1024 KB: a 1,572,864-byte file gives 1536 > 1024.
            If lFileSize / 1024 > (1024) Then
                MessageBox.Show("Attachment size is more than 2 MB and will take a while to send it out.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End If
            ' Semicolons are normalized to commas so either separator works; a blank entry such as
            ' one left by a trailing comma reaches MailAddress below, which throws.
            sTo = frmMainExpense.DefInstance.txt_To.Text.Trim
            sTo = sTo.Replace(";", ",")
            sList = Split(sTo, ",") ' for multiple To
            If gs_EmailUsing = "MAPI" Then
                Dim imax As Integer
                imax = sList.Length
                Dim sSubj As String
                sSubj = frmMainExpense.DefInstance.Txt_Subj.Text.Trim & "-ET"

                sBody = "The following file was sent by BillQuick eTools" & vbCrLf
                sBody = sBody & "Expense Entries for BillQuick eTools" & vbCrLf
                ' The body contains no ".", so this split yields a single element holding the
                ' whole body.
                sBodyLines = Split(sBody, ".")
                frmProg.UltraLabel1.Text = "Sending user information..."
                ' Only the MAPI call receives the bare file name; this branch does not delete the
                ' file afterwards.
                gp_SendUsingMAPI("", "", sSender, sList, imax, sSubj, sBodyLines, sFileName)
            Else

                objMessage = New System.Net.Mail.MailMessage()
                attach = New System.Net.Mail.Attachment(sFileFullPath)
                objSMTP = New System.Net.Mail.SmtpClient()
                Dim objCrd As New System.Net.NetworkCredential

                ' The SMTP user name is read only to compare it with each recipient's local part.
                sSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UserName", "")
                sFrom = frmMainExpense.DefInstance.Txt_From.Text.Trim

                With objMessage
                    .From = New System.Net.Mail.MailAddress(sFrom)
                    For i = 0 To sList.Length() - 1
                        .To.Add(New System.Net.Mail.MailAddress(sList(i)))
                        ' The local part is the text before "@"; an address without "@" makes
                        ' Substring throw and the outer handler reports it. A match cancels the
                        ' send and leaves the file on disk.
                        If (sSetting.Trim = sList(i).Substring(0, sList(i).IndexOf("@"))) Then
                            MessageBox.Show("E-mail address must be valid " & Chr(13) & "Please check SMTP Username. 'To'Field and Smtp username cannot be same", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)

                            Exit Sub
                        End If
                    Next i
                    .Subject = frmMainExpense.DefInstance.Txt_Subj.Text.Trim & "-ET"
                    sBody = "The following file was sent by BillQuick eTools" & vbNewLine
                    sBody = sBody & "Expense Entries for BillQuick eTools" & vbCrLf
                    .Body = sBody
                    .Attachments.Add(attach)

                End With
                ' Host, port, delivery method and credentials are applied only when "Authenticate"
                ' is stored as true; otherwise the SmtpClient keeps its defaults.
                sSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "Authenticate", "")

                If sSetting <> "" Then
                    If CBool(sSetting) = True Then

                        sSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "SMTPServer", "")
                        If sSetting <> "" Then
                            objSMTP.Host = sSetting
                        End If
                        sSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "txtSMTPPort", "")
                        If sSetting <> "" Then
                            ' The stored port text is converted to Integer implicitly.
                            objSMTP.Port = sSetting
                        End If

                        sSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "DeliveryMethod", "")
                        If sSetting <> "" Then
                            Select Case UCase(sSetting)
                                Case "NETWORK"
                                    objSMTP.DeliveryMethod = Net.Mail.SmtpDeliveryMethod.Network
                                Case "SPECIFIED PICKUP DIRECTORY"
                                    ' The pickup folder is read under the "ET100" key, not
                                    ' gs_BQKey.
                                    objSMTP.PickupDirectoryLocation = gf_GetRegSetting("ET100", "frmEmailSettings", "PickupDirectory", "")
                                    objSMTP.DeliveryMethod = Net.Mail.SmtpDeliveryMethod.SpecifiedPickupDirectory
                                Case "PICKUP FROM IIS"
                                    objSMTP.DeliveryMethod = Net.Mail.SmtpDeliveryMethod.PickupDirectoryFromIis
                                Case Else
                                    objSMTP.DeliveryMethod = Net.Mail.SmtpDeliveryMethod.Network
                            End Select

                        End If

                        sSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "Authentication", "")
                        If sSetting <> "" Then
                            ' Only "BASIC" supplies explicit credentials; "ANONYMOUS", "NTLM" and
                            ' any other value use default credentials.
                            Select Case UCase(sSetting)
                                Case "ANONYMOUS"
                                    objSMTP.UseDefaultCredentials = True
                                Case "BASIC"
                                    objSMTP.UseDefaultCredentials = False

                                    sSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UserName", "")
                                    If sSetting <> "" Then
                                        objCrd.UserName = sSetting
                                    End If
                                    sSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UserPassword", "")
                                    If sSetting <> "" Then
                                        ' The password is stored encrypted and decrypted only when
                                        ' it is set on the credential.
                                        objCrd.Password = DoDecrypt(sSetting)
                                    End If

                                    objSMTP.Credentials = objCrd

                                Case "NTLM"
                                    objSMTP.UseDefaultCredentials = True
                                Case Else
                                    objSMTP.UseDefaultCredentials = True
                            End Select
                        End If

                    End If

                End If


                ' The implicit conversion to Boolean accepts only "True" or "False"; any other
                ' stored value throws. A setting never stored reads as "False".
                sSetting = gf_GetRegSetting("ET100", "frmEmailSettings", "UseSSL", "False")
                objSMTP.EnableSsl = sSetting

                Try
                    frmProg.UltraLabel1.Text = "Sending user information..."
                    ' Send failures are caught here and shown, so the cleanup below runs whether
                    ' or not the mail went out.
                    objSMTP.Send(objMessage)
                    frmProg.UltraLabel1.Text = "Done!"
                    MessageBox.Show("Your email has been successfully sent!", "Email Send Status", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' After a successful send the expense form is closed and its DefInstance
                    ' cleared.
                    If IsLoaded_frmMainExpense = True Then
                        frmMainExpense.DefInstance.Close()
                        frmMainExpense.DefInstance = Nothing
                    End If
                Catch ex As Exception
                    ' Matches the exact text of the exception raised when no host is set, to point
                    ' the user to the SMTP settings.
                    If ex.Message = "The SMTP host was not specified." Then
                        MessageBox.Show("Please check the SMTP settings in Server Options.", "Email Not Sent!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show(ex.Message, "Email Not Sent!", MessageBoxButtons.OK)
                    End If
                Finally
                End Try
                Try
                    ' The attachment keeps the file open; it must be disposed before Kill can
                    ' delete the file.
                    attach.Dispose()
                Catch ex As Exception

                End Try
                ' The temporary export is deleted after every send attempt, successful or not.
                Kill(sFileFullPath)
            End If
            Exit Sub

        Catch ex2 As Exception
            ' Any unhandled error, including a failed count query or reader, is reported here.
            gp_ExceptionHandler(ex2)
            Exit Sub
        Finally
            ' Repeats the Close calls because an early error may leave the reader or writer open.
            If rdJobs IsNot Nothing Then rdJobs.Close()
            If f IsNot Nothing Then f.Close()
            frmProg.Close()
            frmNavigator.DefInstance.Visible = True
        End Try

    End Sub
End Module
