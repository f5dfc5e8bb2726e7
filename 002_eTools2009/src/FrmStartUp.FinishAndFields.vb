' Completes the startup wizard and keeps the settings it collected. The Finish handler copies the
' chosen database settings into the program-wide globals and resets cnGlobal. It then writes
' connection, email, update and download settings to the registry and checks whether any WebUsers
' row matches the product prefix. When asked to, it starts SendDataFile on a background thread.
' That thread copies the Access file, mails it using the email settings just saved, and posts its
' results back through uiContext. The remaining handlers validate fields as the user edits them.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Net.Mail
Imports System.Threading
Imports System.Net
Imports BQUserManagment100
Imports BQInstrument100
Imports System.IO.Path
Imports Microsoft.Win32
Imports System.Management
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports BQ.Base
Imports BQ.Base.mdlGlobalMessages
Imports Optionset = BQID.UserOption.Optionset
Imports System.ComponentModel
Imports BQUtility.clsWebUpdateUtil
Imports System.Threading.Thread

Partial Public Class FrmStartUp
    Inherits System.Windows.Forms.Form
#Region "Buttons Show Code"

    Private Sub btnFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinish.Click
        ' All three buttons are disabled while the settings are written; Next, Cancel, Previous
        ' and Finish are re-enabled once the saves are done, before the WebUsers check.
        btnPrevious.Enabled = False
        btnCancel.Enabled = False
        btnFinish.Enabled = False

        Try
            ''Making Database Connection
            gs_ConnectString = ls_ConnectString
            ' The wizard's pending ls_/li_/lb_ values become the gs_/gi_/gb_ globals before the
            ' connection is reset, so the reset and every later query see the user's choices.
            gs_Provider = ls_Provider
            gs_DataProvider = ls_DataProvider
            gi_askforDatafile = li_askforDatafile
            gb_fileOK = lb_fileOK
            gs_DBDir = ls_DBDir
            gs_DBName = ls_DBName
            ' cnGlobal is closed only when it is open, which avoids closing a connection that is
            ' already closed.
            If cnGlobal.State = ConnectionState.Open Then cnGlobal.Close()
            gp_cnGlobal(True, "")

            Call gp_GetCompanyInfo()
            If optOpenAccess.Checked = True Then
                Call gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "Database", txtBQFile.Text.Trim())
                Call gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "DataProvider", "JET")
            End If
            'SQL Server
            If optOpenSQL.Checked = True Then
                ' Registry key names are case-insensitive, so "software\BRINOMEX" and
                ' "Software\BRINOMEX" refer to the same key.
                Call gp_WritetoReg("software\BRINOMEX\" & gs_BQKey, "OpenSQLFirstTime", "0")
                ' CheckState is written as its enum value, so Checked is stored as 1 and Unchecked
                ' as 0.
                Call gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "UseWinAuth", chkUseWinAuth.CheckState)
                Call gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "DataSource", cmbServerName.Text.Trim)
                Call gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "DataProvider", "SQL")
                Call gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "InitialCatalog", cmbDatabaseName.Text.Trim)
                Call gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "SQLsaID", txtUserID.Text.Trim)
                If txtpassword.Text <> "" Then
                    Call gp_WritetoReg("software\BRINOMEX\" & gs_BQKey, "SQLsaPwd", DoEncrypt(txtpassword.Text))
                Else
                    Call gp_WritetoReg("software\BRINOMEX\" & gs_BQKey, "SQLsaPwd", "")
                End If
            End If
            ' The recipient and sender are saved only when filled in, so an empty box keeps
            ' whatever was stored before; the other email fields below are always overwritten,
            ' even when blank.
            If txtDBEmailTo.Text <> "" Then
                gf_SaveRegSetting(gs_BQKey, "GENERAL", "txtDBEmailTo", txtDBEmailTo.Text)
            End If
            If txtSendFrom.Text <> "" Then
                gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "EmailFrom", txtSendFrom.Text)
            End If
            gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "POPServer", txtPOPServer.Text)
            gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "SMTPServer", txtSMTPServer.Text)
            gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "UserName", txtSMTPUserName.Text)
            ' Both passwords pass through DoEncrypt before storage; SendDataFile applies DoDecrypt
            ' to UserPassword when it builds the credential.
            gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "UserPassword", DoEncrypt(txtSMTPPassword.Text))
            gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "POPUserName", txtUserName.Text)
            gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "POPUserPassword", DoEncrypt(txtUserPassword.Text))
            gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "txtReceiveEmail", TxtEmailFrom.Text)

            ' The Boolean is stored as text and read back in SendDataFile with CBool to decide
            ' whether delivery method and credentials apply.
            gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "Authenticate", chkUseSMTPAuth.Checked)
            gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "Authentication", cmbAuthenticate.Text)
            gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "DeliveryMethod", cmbDelivery.Text)
            ' PickupDirectory is kept under the "ET100" key, and SendDataFile reads it from that
            ' same key.
            gf_SaveRegSetting("ET100", "frmEmailSettings", "PickupDirectory", txtDirName.Text.Trim())
            gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "UseSSL", chkUseSSL.Checked.ToString())
            gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "UsePOPSSL", chkUseSSLPOP.Checked.ToString())

            If txtPort.Text = "" Then
                gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "txtPOPPort", txtPort.Text)
            Else
                gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "txtPOPPort", txtPort.Text)
            End If

            ' When the SMTP port box is empty, the value of txtSPort is saved as txtSMTPPort
            ' instead.
            If txtSMTPPort.Text = "" Then
                gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "txtSMTPPort", txtSPort.Text)
            Else
                gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "txtSMTPPort", txtSMTPPort.Text)
            End If

            ' The file is sent only when the user chose to email it, Access is the data source and
            ' a recipient is given.
            If optmailyes.Checked = True And optOpenAccess.Checked = True And Not txtDBEmailTo.Text.Trim() = "" Then
                ' Returning here skips the update, wizard and download settings below and the
                ' WebUsers check; the outer Finally still closes the form.
                If txtBQFile.Text.Trim() = "" Then Exit Sub
                Try
                    Dim mt = New Thread(AddressOf SendDataFile)
                    ' As a background thread it does not keep the process alive, so a send still
                    ' in progress stops if the application exits.
                    mt.IsBackground = True
                    mt.Priority = ThreadPriority.Highest
                    ' SendDataFile reads the path and the addresses from these fields, so they
                    ' are set before Start; the form closes while the thread runs.
                    strBQFile = txtBQFile.Text.Trim
                    strDBEmailTo = txtDBEmailTo.Text.Trim
                    strSendFrom = txtSendFrom.Text.Trim
                    mt.Start()
                Catch ex As Exception

                End Try
            End If

            ' The update choices are stored as "1" or "0"; the update folder is saved whether or
            ' not the location option is ticked.
            If OptupdateYes.Checked = True Then
                gf_SaveRegSetting(gs_BQKey, "GENERAL", "Auto_Update", "1")
            Else
                gf_SaveRegSetting(gs_BQKey, "GENERAL", "Auto_Update", "0")
            End If

            If chkAutoUpdateLoc.Checked = True Then
                gf_SaveRegSetting(gs_BQKey, "GENERAL", "chkAutoUpdateLoc", "1")
            Else
                gf_SaveRegSetting(gs_BQKey, "GENERAL", "chkAutoUpdateLoc", "0")
            End If

            gf_SaveRegSetting(gs_BQKey, "GENERAL", "UPDATE_FOLDER", txtAutoUpdatefolder.Text.Trim())

            ' Load_Wizard is always written as "1" here; AskMe records the check box as "1" or
            ' "0".
            gf_SaveRegSetting(gs_BQKey, "GENERAL", "Load_Wizard", "1")
            If ChkAskMe.CheckState = System.Windows.Forms.CheckState.Checked Then
                gf_SaveRegSetting(gs_BQKey, "GENERAL", "AskMe", "1")
            Else
                gf_SaveRegSetting(gs_BQKey, "GENERAL", "AskMe", "0")
            End If
            fp_Emaildownload()

            gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "NotifyMinutes", txtNotifyMinutes.Text)

            btnNext.Enabled = True
            btnCancel.Enabled = True
            btnPrevious.Enabled = True
            btnFinish.Enabled = True
            ' Substring(0, 4) throws when gs_ProdCode is shorter than four characters; that lands
            ' in the outer Catch, not the inner one.
            Dim prodPrefix As String = TimeLockRegLicProc.gs_ProdCode.Substring(0, 4)
            ' OleDb binds "?" by position, so the "@ProdCode" name below has no effect on
            ' matching. For a code such as "ET09xx", the prefix is "ET09" and rows whose Misc1
            ' starts with it count as users.
            Dim sql As String = "SELECT * FROM WebUsers WHERE Left(Misc1,4) = ?"
            Dim rs1 As OleDbDataReader
            Try
                Dim cmd = New OleDbCommand(sql, cnGlobal)
                cmd.Parameters.AddWithValue("@ProdCode", prodPrefix)
                rs1 = cmd.ExecuteReader(CommandBehavior.Default)
                ' The user-management dialog is offered only when no WebUsers row matches the
                ' prefix and the user answers Yes.
                If rs1.HasRows = False Then
                    If (MessageBox.Show("None of the Employees are assigned as BillQuick eTools users. " & vbCrLf & _
                    "Would you like to assign users now?", "eTools 2009", MessageBoxButtons.YesNo, MessageBoxIcon.Information)) = System.Windows.Forms.DialogResult.Yes Then
                        Dim searchMgr As New BQUserManagment100.frmUserManagment()
                        searchMgr.connectionString = gs_ConnectString
                        searchMgr.gs_prodVersion = "09"
                        searchMgr.gs_ProdCode = "ET"
                        searchMgr.gs_GroupHelpMapID = 72
                        searchMgr.gsHelpFilePath = "\eTools10.chm"
                        searchMgr.gsDwData = 61
                        ' ShowDialog blocks until the dialog closes, and the dialog is disposed
                        ' straight after.
                        searchMgr.ShowDialog()
                        searchMgr.Dispose()
                    End If
                End If
                cmd = Nothing
                rs1.Close()
            Catch ex As Exception
            Finally
                rs1 = Nothing
            End Try
        Catch ex As Exception
            ' A failure can leave cnGlobal closed after the reset, so it is reopened before the
            ' exception handler runs.
            If cnGlobal.State = ConnectionState.Closed Then cnGlobal.Open()
            lblsenddatabse.Visible = False
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)

        Finally
            ' The form closes whether Finish succeeded or failed.
            MyBase.Close()
        End Try
    End Sub

#End Region


    ' The wizard's own thread: SendDataFile runs on another and reports through this one.
    Private uiContext As SynchronizationContext = SynchronizationContext.Current

    ''' <summary>
    ''' Runs on the thread started by btnFinish_Click and reads strBQFile, strDBEmailTo and
    ''' strSendFrom, which are set before that thread starts. Server, port, authentication and SSL
    ''' come back from the registry values that handler has just saved, so a failed send shows a
    ''' settings warning instead of being raised.
    ''' </summary>
    Private Sub SendDataFile()
        Try
            Dim myMail As MailMessage
            Dim attach As Attachment
            Dim smtpMail As SmtpClient
            Dim credential As NetworkCredential
            Dim s As String
            Dim myBody As String
            Dim eMailTo1() As String
            Dim i As Integer
            Dim subj As String
            Dim eMailCC As String
            Dim mailFrom As String
            Dim settingValue As String
            subj = "BillQuick Database Sent By eTools"
            eMailCC = strDBEmailTo
            eMailCC = eMailCC.Replace(";", ",")
            eMailTo1 = Split(eMailCC, ",")
            myBody = "The following file was sent by BillQuick eTools" & vbCrLf & "Database of BillQuick." & vbCrLf
            s = gf_CleanString(strBQFile)
            ' Only the file name after the last separator is kept. For example, "C:\Data\bq.mdb"
            ' becomes "bq.mdb" and is copied to AppPath\bq.mdb. With no separator, LastIndexOf
            ' returns -1, so the whole string is kept.
            tempFile = s.Substring(s.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
            tempFile = AppPath & "\" & tempFile
            ' The attachment is built from this copy, not the original path, and the copy is
            ' overwritten if it already exists.
            System.IO.File.Copy(s, tempFile, True)
            myMail = New MailMessage
            attach = New Attachment(tempFile)
            smtpMail = New SmtpClient
            credential = New NetworkCredential
            mailFrom = strSendFrom

            With myMail
                .From = New MailAddress(mailFrom)
                For i = 0 To eMailTo1.Length - 1
                    .To.Add(New MailAddress(eMailTo1(i)))
                Next
                .Subject = subj
                ' The body set here is what is sent; myBody is built above but not assigned to the
                ' message.
                .Body = "The following file was sent by BillQuick eTools" & vbCrLf & "Time Entries for BillQuick eTools" & vbCrLf
                .Attachments.Add(attach)
            End With

            settingValue = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "SMTPServer", "")
            If settingValue <> "" Then
                smtpMail.Host = settingValue.Trim
            End If

            ' CInt throws on a non-numeric port, and the outer Catch then shows the "check the
            ' Email settings" warning.
            settingValue = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "txtSMTPPort", "")
            If settingValue <> "" Then
                smtpMail.Port = CInt(settingValue.Trim)
            End If

            ' Delivery method and credentials are only applied when the saved Authenticate value
            ' is true. Otherwise the SmtpClient keeps its defaults.
            settingValue = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "Authenticate", "")
            If settingValue <> "" Then
                If CBool(settingValue) Then
                    settingValue = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "DeliveryMethod", "")
                    If (settingValue <> "") Then
                        ' Matching uses UCase, so the saved combo text matches in any letter case;
                        ' an unknown value falls back to Network delivery.
                        Select Case UCase(settingValue)
                            Case "NETWORK"
                                smtpMail.DeliveryMethod = SmtpDeliveryMethod.Network
                            Case "SPECIFIED PICKUP DIRECTORY"
                                smtpMail.PickupDirectoryLocation = gf_GetRegSetting("ET100", "frmEmailSettings", "PickupDirectory", "")
                                smtpMail.DeliveryMethod = SmtpDeliveryMethod.SpecifiedPickupDirectory
                            Case "PICKUP FROM IIS"
                                smtpMail.DeliveryMethod = SmtpDeliveryMethod.PickupDirectoryFromIis
                            Case Else
                                smtpMail.DeliveryMethod = SmtpDeliveryMethod.Network
                        End Select
                    End If

                    settingValue = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "Authentication", "")
                    If settingValue <> "" Then
                        ' Only "BASIC" supplies a user name and password; Anonymous, NTLM and any
                        ' other value use the default credentials.
                        Select Case UCase(settingValue)
                            Case "ANONYMOUS"
                                smtpMail.UseDefaultCredentials = True
                            Case "BASIC"
                                'Basic - Use a user name and password to access an SMTP server
                                smtpMail.UseDefaultCredentials = False
                                settingValue = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UserName", "")
                                If settingValue <> "" Then
                                    credential.UserName = settingValue 'SMTP server account user name
                                End If
                                'SMTP account password
                                settingValue = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UserPassword", "")
                                If settingValue <> "" Then
                                    credential.Password = DoDecrypt(settingValue)
                                End If
                                smtpMail.Credentials = credential
                            Case "NTLM"
                                smtpMail.UseDefaultCredentials = True
                            Case Else
                                smtpMail.UseDefaultCredentials = True
                        End Select
                    End If
                End If
            End If
            ' UseSSL is read from the "ET100" key. CBool of an empty or non-Boolean string throws,
            ' and that ends in the generic settings warning.
            settingValue = gf_GetRegSetting("ET100", "frmEmailSettings", "UseSSL", "")
            smtpMail.EnableSsl = CBool(settingValue)
            Try
                smtpMail.Send(myMail)
                ' Post queues the message box on the wizard's thread without waiting for it to be
                ' shown.
                uiContext.Post(Sub() MessageBox.Show("Your Database has been successfully sent!", "Email Send Status", MessageBoxButtons.OK, MessageBoxIcon.Information), Nothing)
                ' The attachment is disposed before the temporary copy is deleted, which releases
                ' its hold on the file; a failed delete is ignored.
                Try
                    attach.Dispose()
                    System.IO.File.Delete(tempFile)
                Catch ex As Exception
                    Exit Try
                End Try
            Catch ex As Exception
                ' Rethrowing sends every send failure to the outer Catch, where the message text
                ' decides what the user sees.
                Throw
            End Try
            Exit Sub
        Catch ex As Exception

            ' Two known exception messages get specific explanations, and any other failure shows
            ' the generic settings warning.
            If ex.Message = "Could not access 'CDO.Message' object." Then
                uiContext.Post(Sub() MessageBox.Show("Unable to send your Database! One or more required parameters missing.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information), Nothing)
            ElseIf (ex.Message = "Invalid mail attachment '" & gs_DBDir & "'.") Then
                uiContext.Post(Sub() MessageBox.Show("It seems that the Database " & gs_DBDir & vbCrLf & "is in use and could not be send!" & vbCrLf, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information), Nothing)
            Else
                uiContext.Post(Sub() MessageBox.Show("Please check the Email settings again!", "DataFile not Sent!", MessageBoxButtons.OK, MessageBoxIcon.Warning), Nothing)
            End If
        Finally
            ' Runs after both success and failure, hiding the sending label through the wizard's
            ' thread.
            uiContext.Post(Sub() lblsenddatabse.Visible = False, Nothing)
        End Try
    End Sub

#Region "Event to make Form3"
    ''' <summary>
    ''' Clearing populate makes the next drop-down of cmbDatabaseName call fp_populateDBNames again,
    ''' once the server name has changed.
    ''' </summary>
    Private Sub cmbServerName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbServerName.TextChanged
        populate = False
    End Sub

    Private Sub cmbDatabaseName_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDatabaseName.DropDown
        If populate = False Then
            fp_populateDBNames()
        End If
    End Sub

    ''' <summary>
    ''' Validation runs only for non-empty text; the licence key is passed as typed, while the
    ''' registration key below is trimmed first.
    ''' </summary>
    Private Sub TxtLicenceKey_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TxtLicenceKey.Leave
        If TxtLicenceKey.Text <> "" Then
            gf_ValidateLicKey(TxtLicenceKey.Text)
        End If
    End Sub

    Private Sub TxtRegistKey_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TxtRegistKey.Leave
        If TxtRegistKey.Text.Trim <> "" Then
            Call gp_ValidateRegistration(TxtRegistKey.Text.Trim)
        End If
    End Sub
#End Region

    Private Sub TxtEmailFrom_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles txtDBEmailTo.Validating, TxtEmailFrom.Validating, txtSendFrom.Validating
        Dim i As Short
        Dim sString As String

        Dim tbEmailFrom As TextBox = sender
        sString = ""

        If tbEmailFrom.Text.Trim.Contains(";") Then
            sString = tbEmailFrom.Text.Trim.Replace(";", ",")
        Else
            sString = tbEmailFrom.Text.Trim
        End If

        ' An empty box passes without a check.
        If tbEmailFrom.TextLength > 0 Then
            Dim emailList() As String = Split(sString, ",")
            For i = 0 To UBound(emailList)
                If gf_ValidateEmailAddress(emailList(i)) = False Then
                    MessageBox.Show("E-mail address must be in valid e-mail address format." & vbCrLf & "For example 'someone@brinomex.com'", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    tbEmailFrom.Select(0, tbEmailFrom.Text.Length)
                    tbEmailFrom.Focus()
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Backspace always passes. Any other key is accepted only if IsNumeric accepts the single
    ''' character, so typing "a" sets KeyAscii to 0, beeps and marks the key handled so it never
    ''' reaches the box.
    ''' </summary>
    Private Sub txtNotifyMinutes_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNotifyMinutes.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Select Case KeyAscii
            Case Keys.Back
            Case Else
                If Not IsNumeric(Chr(KeyAscii)) Then
                    KeyAscii = 0
                    Beep()
                End If
        End Select
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtNotifyMinutes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNotifyMinutes.Leave
        ' An empty box or exactly "0" becomes "60"; other values such as "00" are left as entered.
        If txtNotifyMinutes.Text = "" Or txtNotifyMinutes.Text = "0" Then
            txtNotifyMinutes.Text = "60"
        End If
    End Sub

    Private Sub optNever_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optNever.CheckedChanged
        ' Each handler acts only when its own option becomes checked, so Frame5 is enabled only
        ' while Check email is the chosen option and disabled when Never is chosen.
        If optNever.Checked = True Then
            Frame5.Enabled = False
        End If
    End Sub
    Private Sub optCheckemail_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optCheckemail.CheckedChanged
        If optCheckemail.Checked = True Then
            Frame5.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Called from btnFinish_Click to store the download schedule. Under Option Strict Off, each
    ''' Checked Boolean is converted to the text "True" or "False" when assigned to strValue.
    ''' </summary>
    Private Sub fp_Emaildownload()
        Dim strValue As String
        strValue = optExit.Checked
        gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_EXIT", strValue)
        strValue = optDaily.Checked
        gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY", strValue)
        ' The minutes value is saved as typed; txtNotifyMinutes_Leave has already turned an empty
        ' or "0" entry into "60".
        strValue = txtNotifyMinutes.Text
        gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY_MIN", strValue)
        strValue = optQBStartup.Checked
        gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_STARTUP", strValue)
        strValue = optWeekly.Checked
        gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_WEEKLY", strValue)
        strValue = optMonthly.Checked
        gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_MONTHLY", strValue)
        strValue = optNever.Checked
        gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_NEVER", strValue)
        strValue = optCheckemail.Checked
        gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "CHECK_EMAIL", strValue)
        ' Appending "" makes sure a String is passed as the saved value.
        strValue = cmbWeeklyOn.Text & ""
        gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_WEEKLYON", strValue)
        strValue = cmbDayOn.Text & ""
        gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAYON", strValue)
    End Sub

End Class
