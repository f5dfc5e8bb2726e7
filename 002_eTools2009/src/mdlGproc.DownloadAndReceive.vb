Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Windows.Forms
Imports System.Security.Principal
Imports System.Security.Permissions
Imports System.Runtime.InteropServices
Imports System.Reflection
Imports System.Data.OleDb
Imports BQTimeLock100Net.BQTimeLock100Net
Imports Microsoft.Win32
Imports System.Data
Imports ObsaNia.POP3
Imports System.IO.Path
Imports System.Xml

Partial Module mdlGproc

    Dim FileName As String
    ''' <summary>
    ''' Checks the mail server named in the email settings and downloads new attachments. A message
    ''' counts as new when its Message-ID is not yet listed in ReadMails.xml, and from major version
    ''' 9 on its subject must also contain "-ET". Attachments whose names end in TE, EL or OT are
    ''' saved to the data folder, and messages may be deleted from the server depending on
    ''' ChkDelete1 and ChkDelete2. If at least one new message was fetched and
    ''' Automatically_Download is true, control passes to ReceiveData("Receive").
    ''' </summary>
    Public Sub gp_DownLoadMail()
        Dim strDirPath As String = ""
        Dim objPOP3 As POP3
        Dim oReadMails As ReadMails
        Dim objEmail As EmailMessage
        Dim i As Double
        Dim j As Integer
        Dim strUsernamePOP As String = ""
        Dim strPasswordPOP As String = ""
        Dim strMailServerPOP As String = ""
        Dim strPortPOP As String = ""
        Dim lngFile, a As Integer

        Dim lngTotalMessages As Integer
        Dim dr As DataRow()


        Dim lngCounter As Long
        Dim strMessageDate As String
        Dim strTrackingId As String
        Dim lngSendCount As Integer
        Dim intAttach As Integer
        Dim strDownloadInfPath As String
        Dim strVersion As String

        ' All four values come from the frmEmailSettings section under gs_BQKey, and a missing
        ' value comes back as an empty string.
        strUsernamePOP = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "POPUserName", "")
        strPortPOP = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "txtPOPPort", "")
        strMailServerPOP = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "POPServer", "")
        strPasswordPOP = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "POPUserPassword", "")

        ' The password is stored encrypted, so the emptiness check below tests the decrypted text.
        strPasswordPOP = DoDecrypt(strPasswordPOP)

        lngFile = 0
        Dim f As New frmSendReceive

        ' The port is not part of this check. An empty or non-numeric port makes CInt throw when
        ' the POP3 object is built, and that ends in the outer Catch with a message box.
        If strUsernamePOP = "" Or strPasswordPOP = "" Or strMailServerPOP = "" Then
            MessageBox.Show("Make sure you have specified the UserID, Password & Mailserver!" & vbNewLine & "Check Email Settings and Server Options.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' This outer handler covers everything up to the end of the message loop: it shows the
        ' error, closes the progress form and gives the navigator back to the user.
        Try
            'then for processing times and messages
            frmNavigator.DefInstance.Visible = False
            f.PictureBox1.Visible = False
            f.PictureBox2.Visible = True
            f.UltraLabel1.Text = "Connecting"
            f.UltraLabel2.Text = "..."

            f.Show()
            f.UltraProgressBar1.Value = f.UltraProgressBar1.Minimum


            License.LicenseKey = "YOUR-POP3-LICENSE-KEY"

            objPOP3 = New POP3(strMailServerPOP, CInt(strPortPOP), strUsernamePOP, strPasswordPOP)
            ' CBool of an empty string throws, so a missing UsePOPSSL value also ends in the outer
            ' Catch.
            objPOP3.UseSSL = CBool(gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UsePOPSSL", ""))

            frmNavigator.DefInstance.StatusStrip1.Items.Item(0).Text = "eTools is searching for downloads..."

            ' A failed Connect only changes the status text. Execution still reaches QueryServer,
            ' and when that throws, the inner handler below restores the screen and leaves the
            ' sub.
            If objPOP3.Connect Then

                frmNavigator.DefInstance.StatusStrip1.Items.Item(0).Text = "Connected"

                If objPOP3.IsAPOPSupported Then
                    'if APOP is supported, use secure login
                    objPOP3.SecureLogin()
                Else
                    'use normal login
                    objPOP3.Login()
                End If
            Else
                frmNavigator.DefInstance.StatusStrip1.Items.Item(0).Text = "eTools can not connect"
            End If
            Try
                'query the mailserver for information
                objPOP3.QueryServer()

                lngTotalMessages = objPOP3.TotalMailCount
                ' Each loop pass adds one to Value, so the bar reaches Maximum on the last
                ' message.
                f.UltraProgressBar1.Maximum = lngTotalMessages
            Catch ex As Exception
                frmNavigator.DefInstance.Visible = True
                f.Close()
                frmNavigator.DefInstance.StatusStrip1.Items.Item(0).Text = "eTools can not connect to the server..."
                Exit Sub
            End Try
            lngSendCount = 0
            intAttach = 0

            ' The ReadMails table keeps the Message-ID and date of every message already taken. It
            ' is loaded as a DiffGram from the startup folder, so records from earlier runs
            ' persist.
            oReadMails = New ReadMails
            If File.Exists(Application.StartupPath & "\ReadMails.xml") Then
                oReadMails.ReadXml(Application.StartupPath & "\ReadMails.xml", XmlReadMode.DiffGram)
            End If
            ' The major version is read from the two characters at position 20 of the assembly's
            ' full name. When it is 9 or more, the subject filter below applies.
            Dim intMajorVersion As Integer = 0
            If Application.ProductVersion.Length > 0 Then
                strVersion = Assembly.GetExecutingAssembly.FullName
                strVersion = strVersion.Substring(20, 2)
                intMajorVersion = CInt(strVersion)
            End If
            ' POP3 numbers messages from 1. Under POP3 a deleted message keeps its number for the
            ' rest of the session, so deleting messages inside this loop does not shift the
            ' indices of later ones.
            For lngCounter = 1 To lngTotalMessages
                f.Label1.Text = " Downloading [" & CStr(lngCounter) & " ] Mail  of " & lngTotalMessages
                f.UltraLabel1.Text = "Downloading Mails"
                'retrieve the message
                f.UltraProgressBar1.Value += 1
                f.Refresh()

                ' This first fetch is only used for the Date, Subject and Message-ID headers. The
                ' message is fetched again at the second GetMessage call, only after it is known
                ' to be new.
                objEmail = objPOP3.GetMessage(CInt(lngCounter), True)
                strMessageDate = objEmail.Date
                If intMajorVersion >= 9 Then
                    ' Messages without the tag are neither recorded nor deleted, so they stay on
                    ' the server and are checked again on every run.
                    If Not (objEmail.GetCustomHeader("Subject").Contains("-ET")) Then ' Checking for '-ET' tag

                        Continue For ' DONT DOWNLOAD

                    End If

                End If

                ' Apostrophes are doubled so an ID like a'b becomes 'a''b' inside the filter
                ' expression.
                dr = oReadMails.Tables("ReadMails").Select("MessageId = '" & Replace(objEmail.GetCustomHeader("Message-ID"), "'", "''") & "'")
                ' A message is skipped only when a record matches and its ID is not empty. A
                ' message without a Message-ID is therefore downloaded on every run.
                If dr.Length > 0 And objEmail.GetCustomHeader("Message-ID") <> "" Then Continue For ' Already Downloaded hence Skip 

                ' The message is recorded before its attachments are saved. The file is rewritten
                ' after each message so the records survive an interrupted run, and a failed write
                ' leaves the record only in memory.
                oReadMails.Tables("ReadMails").Rows.Add(New Object() {(objEmail.GetCustomHeader("Message-ID")), strMessageDate})
                Try
                    oReadMails.WriteXml(Application.StartupPath & "\ReadMails.xml", XmlWriteMode.DiffGram)
                Catch ex As Exception

                End Try


                f.UltraProgressBar1.Refresh()

                objEmail = objPOP3.GetMessage(CInt(lngCounter), False)
                ' This counts every new message fetched, with or without attachments, and at the
                ' end it decides between running the receive step and the "no new mail" notice.
                lngSendCount += 1
                If objEmail.IsAnyAttachments Then
                    'save file attachments if there are any
                    For j = 0 To objEmail.Attachments.Count - 1
                        ' Only named file attachments are handled; any other part is ignored.
                        If DirectCast(objEmail.Attachments(j), Attachment).IsFileAttachment And DirectCast(objEmail.Attachments(j), Attachment).FileName <> "" Then
                            ' The folder is FOLDER_LOC when that setting is set, otherwise the
                            ' startup folder.
                            If gf_GetRegSetting(gs_BQKey, "GENERAL", "FOLDER_LOC", "") <> "" Then
                                strDirPath = gf_GetRegSetting(gs_BQKey, "GENERAL", "FOLDER_LOC", "")
                            Else
                                strDirPath = Application.StartupPath
                            End If
                            strDirPath = strDirPath & "\"
                            Try
                                ' ChkDelete2 defaults to "1", which means true. When it is on, an
                                ' attachment whose name does not end in TE, EL or OT (ignoring
                                ' case) is not saved and its message is deleted from the server.
                                ' For example, "week.tel" ends in EL and is saved, while
                                ' "photo.jpg" ends in PG and the message is deleted.
                                If CBool(gf_GetRegSetting(gs_BQKey, "frmeToolsReceive", "ChkDelete2", "1")) Then
                                    If Not UCase(Right(DirectCast(objEmail.Attachments(j), Attachment).FileName, 2)) = "TE" And Not UCase(Right(DirectCast(objEmail.Attachments(j), Attachment).FileName, 2)) = "EL" And Not UCase(Right(DirectCast(objEmail.Attachments(j), Attachment).FileName, 2)) = "OT" Then

                                        objPOP3.DeleteMessage(CInt(lngCounter))

                                    Else

                                        ' Path.GetFileName drops any folder part of the sent name,
                                        ' so the file lands directly in strDirPath.
                                        DirectCast(objEmail.Attachments(j), Attachment).Save(strDirPath & Path.GetFileName(DirectCast(objEmail.Attachments(j), Attachment).FileName))
                                    End If
                                Else

                                    ' With ChkDelete2 off, a non-matching attachment is not saved
                                    ' and not deleted here, and control jumps to the ChkDelete1
                                    ' step.
                                    If Not UCase(Right(DirectCast(objEmail.Attachments(j), Attachment).FileName, 2)) = "TE" And Not UCase(Right(DirectCast(objEmail.Attachments(j), Attachment).FileName, 2)) = "EL" And Not UCase(Right(DirectCast(objEmail.Attachments(j), Attachment).FileName, 2)) = "OT" Then
                                        GoTo NextMail
                                    Else
                                        DirectCast(objEmail.Attachments(j), Attachment).Save(strDirPath & Path.GetFileName(DirectCast(objEmail.Attachments(j), Attachment).FileName))
                                    End If
                                End If

' ChkDelete1 defaults to on. Each handled attachment deletes its message and adds one to
' intAttach, which decides the confirmation shown after the loop.
NextMail:                       If CBool(gf_GetRegSetting(gs_BQKey, "frmeToolsReceive", "ChkDelete1", "1")) Then
                                    objPOP3.DeleteMessage(CInt(lngCounter))
                                    intAttach += 1
                                End If
                            Catch ex As Exception
                                ' An attachment not saved unmarks its message, so that the next download
                                ' fetches it again.
                                For Each drRead As DataRow In oReadMails.Tables("ReadMails").Select("MessageId = '" & Replace(objEmail.GetCustomHeader("Message-ID"), "'", "''") & "'")
                                    drRead.Delete()
                                Next
                                ' The file is rewritten so the removed record is also gone for the
                                ' next run. This write has no handler of its own, so its failure
                                ' ends in the outer Catch.
                                oReadMails.WriteXml(Application.StartupPath & "\ReadMails.xml", XmlWriteMode.DiffGram)
                                gp_ExceptionHandler(ex)
                            End Try

                        End If
                    Next j
                End If
                f.Label1.Text = "Downloading [" & CStr(lngCounter) & " ] Mail  of " & lngTotalMessages

            Next lngCounter
            ' The confirmation appears only when at least one deletion was made with ChkDelete1
            ' on.
            If CBool(gf_GetRegSetting(gs_BQKey, "frmeToolsReceive", "ChkDelete1", "1")) And intAttach > 0 Then
                MessageBox.Show("Downloaded Attachment(s) Deleted successfully from server.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

            objPOP3.Close()

            Try
                ' The dataset is no longer needed after this point, because ReadMails.xml already
                ' holds every record for the next run.
                oReadMails.Dispose()

                If lngSendCount > 0 Then

                    Dim strdownloadMessage As String = "eTools has downloaded new attachment(s)."

                    If CDbl(gf_GetRegSetting(gs_BQKey, "GENERAL", "Automatically_Download", "0")) = 1 Then

                        strdownloadMessage = "eTools has downloaded new attachment(s)."
                    End If

                    ' The default here is "1", so a missing Automatically_Download setting runs
                    ' the receive step. A stored "0" converts to False and skips it.
                    If CBool(gf_GetRegSetting(gs_BQKey, "GENERAL", "Automatically_Download", "1")) Then

                        frmNavigator.DefInstance.Visible = True
                        ReceiveData("Receive")

                    End If


                Else

                    ' This branch runs when every message was skipped or the mailbox was empty.
                    f.UltraProgressBar1.Value = 0
                    f.Label1.Text = " No Mails  downloaded..."
                    MessageBox.Show("You don't have any new mail for eTools.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If


            Catch ex As Exception

                gp_ExceptionHandler(ex, False, "Download Error...", True)


            Finally
                ' These steps run whether or not the receive step threw, so the cursor, the status
                ' text and the navigator are always restored.
                Cursor.Current = Cursors.Default
                frmNavigator.DefInstance.StatusStrip1.Items.Item(0).Text = ""
                f.Close()
                frmNavigator.DefInstance.Visible = True
            End Try

        Catch ex As Exception
            ' Besides restoring the screen, this handler re-enables the navigator's explorer bar
            ' and toolbar.
            MessageBox.Show(ex.Message, "Download Error...")
            f.Close()
            frmNavigator.DefInstance.Visible = True
            frmNavigator.DefInstance.UltraExplorerBar1.Enabled = True
            frmNavigator.DefInstance.UltraToolbarsManager1.Enabled = True
        End Try


    End Sub
    ''' <summary>
    ''' "Download" runs gp_DownLoadMail, which may call back here with "Receive". Any other value
    ''' closes the time, expense and update forms, shows the receive form as an MDI child of the
    ''' navigator, and selects the tab named by data.
    ''' </summary>
    Public Sub ReceiveData(ByVal data As String, Optional ByVal blnJoinThread As Boolean = False)
        Try
            If data = "Download" Then

                Try
                Catch ex As Exception
                End Try
                gp_DownLoadMail()

            Else
                Cursor.Current = Cursors.WaitCursor
                ' Each open form is closed and its default instance reference dropped before the
                ' receive form is shown.
                If IsLoaded_frmMainTime Then
                    frmMaintime.DefInstance.Close()
                    frmMaintime.DefInstance = Nothing
                End If
                If IsLoaded_frmMainExpense Then
                    frmMainExpense.DefInstance.Close()
                    frmMainExpense.DefInstance = Nothing
                End If
                If IsLoaded_frmMainUpdate Then
                    frmMainUpdate.DefInstance.Close()
                    frmMainUpdate.DefInstance = Nothing
                End If

                ' DoEvents lets the closing forms finish before the receive form is shown.
                Application.DoEvents()
                Try
                    ' An already loaded receive form is left as it is and reused for tab selection
                    ' below. Errors while showing it are swallowed.
                    If IsLoaded_frmMainReceive Then
                    Else
                        frmeToolsReceive.DefInstance.MdiParent = frmNavigator.DefInstance
                        frmeToolsReceive.DefInstance.Show()
                        frmeToolsReceive.DefInstance.Focus()
                    End If

                Catch ex As Exception
                End Try
                Dim intCounter As Short
                If data = "Receive" Then
                    frmeToolsReceive.DefInstance.UltraTabControl1.Tabs.Item("Receive Data").Selected = True
                    ' File1 lists the downloaded files. On Yes, every item is selected and
                    ' cmdreceive is clicked in code, so the import runs as if the user had chosen
                    ' all files.
                    If frmeToolsReceive.DefInstance.File1.Items.Count > 0 Then

                        If MessageBox.Show("Do you want to transfer recently downloaded data file(s) into your Database?", "Information", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                            frmeToolsReceive.DefInstance.Show()

                            For intCounter = 0 To frmeToolsReceive.DefInstance.File1.Items.Count - 1
                                frmeToolsReceive.DefInstance.File1.SetSelected(intCounter, True)
                            Next
                            frmeToolsReceive.DefInstance.cmdreceive.PerformClick()

                        End If
                    End If

                ElseIf data = "Settings" Then


                    frmeToolsReceive.DefInstance.UltraTabControl1.Tabs.Item("Download Settings And Options").Selected = True


                ElseIf data = "Rules" Then

                    frmeToolsReceive.DefInstance.UltraTabControl1.Tabs.Item("Rules").Selected = True

                End If
            End If
        Catch ex As Exception
            ' Errors are passed to gp_ExceptionHandler, and Finally resets the cursor either way.
            gp_ExceptionHandler(ex, True, "VelroVio eTools 2008", True)
        Finally
            Application.DoEvents()
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The control's text is parsed as a decimal in the current culture and written back. For
    ''' example, " 12.5 " becomes "12.5", while text that does not parse, including an empty box,
    ''' clears the control.
    ''' </summary>
    Public Sub chk_currency_data(ByRef txtbox As Control)

        On Error GoTo Form_Error
        txtbox.Text = CStr(Convert.ToDecimal(txtbox.Text.Trim))
        Exit Sub
Form_Error:
        txtbox.Text = ""
    End Sub
    ''' <summary>
    ''' Writes a name/value pair into BQSTable: it updates the row when the name already exists and
    ''' inserts one otherwise, storing an empty value as NULL. The returned object is always
    ''' Nothing.
    ''' </summary>
    Public Function ff_WriteSettings(ByVal item As String, ByVal value As String)
        Dim ocmdsetting As OleDbCommand
        Dim lngcount As Long = 0
        Dim tempctl As Object
        Dim Register As String

        Register = item

        Dim sqlstr As String

        ' OleDb matches ? placeholders by position and ignores parameter names, so the order in
        ' which parameters are added is what counts.
        sqlstr = "SELECT Count(ParamName) FROM BQSTable WHERE ParamName = ?;"
        ocmdsetting = New OleDbCommand(sqlstr, cnGlobal)
        ocmdsetting.Parameters.AddWithValue("@ParamName", If(Register, ""))

        ' On Error Resume Next stays in force for the rest of the function. If the count fails,
        ' lngcount stays 0 and an INSERT is tried, and an error in the final statement is skipped
        ' silently.
        On Error Resume Next
        lngcount = CType(ocmdsetting.ExecuteScalar, Long)
        ocmdsetting.Cancel()
        Err.Clear()

        ' The count parameter is removed so the value and name can be re-added in the order the
        ' next statement needs.
        ocmdsetting.Parameters.Clear()
        If lngcount > 0 Then

            If value <> "" Then
                sqlstr = "UPDATE BQSTable SET ParamValue = ? WHERE ParamName = ?"
                ocmdsetting.Parameters.AddWithValue("@ParamValue", value)
            Else
                sqlstr = "UPDATE BQSTable SET ParamValue = NULL WHERE ParamName = ?"
            End If
        Else
            If value <> "" Then
                sqlstr = "INSERT INTO BQSTable (ParamValue ,ParamName) VALUES (?, ?)"
                ocmdsetting.Parameters.AddWithValue("@ParamValue", value)


            Else


                sqlstr = "INSERT INTO BQSTable (ParamValue ,ParamName) VALUES ( NULL , ?)"
            End If
        End If
        ' The name goes last because it is the last ? in all four statements.
        ocmdsetting.Parameters.AddWithValue("@ParamName", If(Register, ""))

        ocmdsetting.CommandText = sqlstr
        ocmdsetting.ExecuteNonQuery()
        ocmdsetting = Nothing

        Return tempctl
    End Function

    ''' <summary>
    ''' Fills an Employee row with placeholder values: a new row for "ADD" (any case), otherwise the
    ''' existing row found by ID. Then it saves through the adapter. Modify overwrites every listed
    ''' field, not only the ID. When no row matches, indexing with (0) throws to the caller.
    ''' </summary>
    Public Function gf_AddOrModifyEmployee(ByVal pOperation As String, ByVal pdsEmployee As DataSet, _
                               ByVal pdaEmployee As OleDbDataAdapter, ByVal plsEmployeeID As String) As String

        Dim pdrEmployee As DataRow
        If pOperation.ToUpper = "ADD" Then
            pdrEmployee = pdsEmployee.Tables("Employee").NewRow
        Else
            ' The ID is trimmed for the lookup, but the untrimmed plsEmployeeID is what gets
            ' stored.
            pdrEmployee = pdsEmployee.Tables("Employee").Select("EmployeeID='" & plsEmployeeID.Trim.Replace("'", "''") & "'")(0)
        End If

        With pdrEmployee
            'populate the datarow with valid data

            .BeginEdit()
            .Item("EmployeeID") = plsEmployeeID
            .Item("EmpFName") = "Please Complete"
            .Item("EmpLName") = "Please Complete"
            .Item("Status") = "Active"
            .Item("EmpCity") = "Please Complete"
            .Item("EmpCostRate") = 0
            .Item("EmpBillRate") = 0
            .Item("EPFedTax") = 0
            .Item("IsSub") = 0
            .Item("EmpReminderOnOff") = 0
            .Item("EPSSec") = 0
            .Item("EPMCare") = 0
            .Item("EPFuta") = 0
            .Item("EPPension") = 0
            .Item("EPDeferred") = 0
            .Item("EmpAutoDeposit") = 0
            .Item("BQUser") = 0
            .Item("EmpLoadReminder") = 0
            .Item("EmpJobStatus") = 0
            .Item("EmpCompTimeAvailable") = 0
            .Item("StandardHours") = 0
            .Item("SelectionFlag") = 0
            .Item("AutoOTCheck") = 0
            .Item("EmpMemo") = "Please Complete"

            .EndEdit()


        End With


        ' The new row is added only after EndEdit, so it enters the table as Added.
        If pOperation.ToUpper = "ADD" Then
            pdsEmployee.Tables("Employee").Rows.Add(pdrEmployee)
        End If

        'update the datasource and dataset
        If pdsEmployee.HasChanges(DataRowState.Modified) Or pdsEmployee.HasChanges(DataRowState.Added) Then
            pdaEmployee.Update(pdsEmployee.Tables("Employee"))
        End If

        Return "SUCCESS"

    End Function

    ''' <summary>
    ''' Works like gf_AddOrModifyEmployee on the Client2 table. Both LastUpdated and ClientSince are
    ''' set to Now, so a modify also resets ClientSince.
    ''' </summary>
    Public Function gf_AddOrModifyClient(ByVal pOperation As String, ByVal pdsClient As DataSet, _
                                ByVal pdaClient As OleDbDataAdapter, ByVal plsClientID As String) As String

        Dim pdrClient As DataRow
        If pOperation.ToUpper = "ADD" Then
            pdrClient = pdsClient.Tables("Client2").NewRow
        Else
            ' The lookup uses the trimmed ID with apostrophes doubled, and throws when no client
            ' matches.
            pdrClient = pdsClient.Tables("Client2").Select("ClientID='" & plsClientID.Trim.Replace("'", "''") & "'")(0)
        End If
        With pdrClient
            'populate the datarow with valid data
            .BeginEdit()
            .Item("ClientID") = plsClientID
            .Item("ClientCompany") = "eProject created this temp client"
            .Item("ClientLName") = "Please Complete"
            .Item("ClientFName") = "Please Complete"
            .Item("ClientEmail") = "Please Complete"
            .Item("ClientURL") = "Please Complete"
            .Item("ClientStreet") = "Please Complete"
            .Item("ClientStreet2") = "Please Complete"
            .Item("ClientCity") = "Please Complete"


            .Item("Status") = "Active"

            .Item("Joint_Invoice") = 0
            .Item("Email_Invoice") = 0
            .Item("LastUpdated") = Now
            .Item("ClientSince") = Now
            .Item("ClientMemo") = "Please Complete"

            .EndEdit()
        End With
        If pOperation.ToUpper = "ADD" Then
            pdsClient.Tables("Client2").Rows.Add(pdrClient)
        End If
        'update the datasource and dataset
        If pdsClient.HasChanges(DataRowState.Modified) Or pdsClient.HasChanges(DataRowState.Added) Then
            pdaClient.Update(pdsClient.Tables("Client2"))
        End If

        Return "SUCCESS"

    End Function

End Module
