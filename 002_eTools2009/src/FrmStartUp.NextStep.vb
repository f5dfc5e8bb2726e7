' Drives a setup wizard's Next and Browse buttons. Each Next click reads the key of the current
' tab, checks or saves what that tab holds, fills the next tab's controls from stored registry
' settings, and then selects that tab. The tabs run Welcome, BQDB, DBName, CoName and SendData,
' then SMTPSettings and DistDF when they apply, then ReceiveData, AutoEmail when it applies,
' AutoUpdate and Finish. The option buttons and the filled fields decide which tabs are skipped.
' Steps share state through the form's controls and through globals such as gs_DatabaseType,
' ls_DataProvider, gs_BQKey and gs_CoName.
Option Strict Off
Option Explicit On
Imports BQTimeLock100Net
Imports BQUserManagementNET
Imports BQNet
Imports System.IO
Partial Public Class FrmStartUp
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' One handler serves every tab, so which step runs depends only on the current tab's key. A
    ''' step that exits early leaves the tab where it is, so the user stays on it to correct the
    ''' input.
    ''' </summary>
    Private Sub btnNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNext.Click
        Dim ls_MsgText As String
        Dim ls_SendSetting As String
        Dim ls_POPSetting As String
        Dim ls_ToolTip As String
        Dim lvalue As String
        Dim ls_downloadFile As String
        Dim ls_DBName As String

        ' A key that no case matches, and the LicReg key, make Next do nothing.
        Select Case WzTabcontrol.SelectedTab.Key
            Case "Welcome"
                WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("BQDB")
                btnPrevious.Enabled = True
                ChkBillDatabase.Focus()
                A.Visible = True
                ' Only the exact stored value "SQL" preselects the SQL option. A missing or empty
                ' value, or any other value, falls through and preselects the file-based option.
                If gf_GetfromReg("Software\BRINOMEX\BQ100", "DataProvider") = "SQL" Then
                    optOpenSQL.Checked = True
                    optOpenAccess.Checked = False
                Else
                    optOpenAccess.Checked = True
                    optOpenSQL.Checked = False
                End If

            Case "BQDB"
                ' Neither option may be checked if the user cleared both. In that case a message
                ' is shown and the wizard stays on this tab.
                If optOpenAccess.Checked = False And optOpenSQL.Checked = False Then
                    MessageBox.Show("Please select an option to proceed", "eTools Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    If optOpenAccess.Checked = True Then
                        gs_DatabaseType = "JET"
                        WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("DBName")
                        txtBQFile.Focus()
                        ls_DataProvider = "JET"
                        ' The checkbox picks where the stored path is read from: the fixed
                        ' registry key when it is checked, otherwise the key built from gs_BQKey.
                        If Me.ChkBillDatabase.Checked = True Then
                            Me.txtBQFile.Text = gf_GetfromReg("Software\BRINOMEX\BQ100", "Database")
                        Else
                            ls_downloadFile = gf_GetfromReg("Software\BRINOMEX\" & gs_BQKey, "Database")
                            ' An empty stored path leaves whatever is already in the text box, so
                            ' a value typed earlier in the session survives.
                            If ls_downloadFile <> "" Then
                                txtBQFile.Text = ls_downloadFile
                            End If
                        End If
                        GrpAccess.Visible = True
                        GrpSQL.Visible = False
                    ElseIf optOpenSQL.Checked = True Then

                        ' The BAS flavor may not use a SQL server. Exiting here keeps the wizard
                        ' on the BQDB tab with the file option still available.
                        If gs_ProdFlavor = "BAS" Then
                            ls_MsgText = "eTools can not open SQL/MSDE database bacause," & vbNewLine
                            ls_MsgText = ls_MsgText + "you are not licensed to open a database on a SQL/MSDE Server. If" & vbNewLine
                            ls_MsgText = ls_MsgText + "you would like to upgrade your license to eTools Professional or" & vbNewLine
                            ls_MsgText = ls_MsgText + "Enterprise edition, please contact your software vendor or call 888-555-0100" & vbNewLine & vbNewLine
                            MsgBox(ls_MsgText, MsgBoxStyle.Information, "Message")
                            Exit Sub
                        End If
                        gs_DatabaseType = "SQL"
                        WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("DBName")
                        cmbServerName.Focus()
                        ls_DataProvider = "SQL"
                        If Me.ChkBillDatabase.Checked = True Then
                            chkUseWinAuth.CheckState = CheckState.Unchecked
                            ' Appending an empty string turns a Nothing result from the registry
                            ' read into "", so the text boxes always receive a string.
                            cmbServerName.Text = gf_GetfromReg("Software\BRINOMEX\BQ100", "DataSource") + ""
                            txtUserID.Text = gf_GetfromReg("Software\BRINOMEX\BQ100", "SQLsaID") + ""
                            ' The password is always cleared and never preloaded, so the user must
                            ' type it each time.
                            txtpassword.Text = ""
                            ls_DBName = gf_GetfromReg("Software\BRINOMEX\BQ100", "InitialCatalog") + ""
                            ' The database name is overwritten only when a stored name exists. In
                            ' the other branch below it is assigned even when empty.
                            If ls_DBName <> "" Then
                                cmbDatabaseName.Text = ls_DBName
                            End If
                        Else
                            chkUseWinAuth.CheckState = CheckState.Unchecked
                            cmbServerName.Text = gf_GetfromReg("Software\BRINOMEX\" & gs_BQKey, "DataSource") + ""
                            txtUserID.Text = gf_GetfromReg("Software\BRINOMEX\" & gs_BQKey, "SQLsaID") + ""
                            txtpassword.Text = ""
                            cmbDatabaseName.Text = gf_GetfromReg("Software\BRINOMEX\" & gs_BQKey, "InitialCatalog") + ""
                        End If
                        GrpSQL.Visible = True
                        GrpAccess.Visible = False
                    End If
                    B.Visible = True
                End If
            Case "DBName"
                Cursor.Current = Cursors.WaitCursor
                ' The flags checked next are read after gp_GetDBInfost runs. A value of -1 in
                ' li_askforDatafile means a database still has to be chosen.
                gp_GetDBInfost()
                If li_askforDatafile = -1 Then
                    ' Setting the flag back to 0 before exiting means a later click shows this
                    ' message only if the flag becomes -1 again.
                    li_askforDatafile = 0
                    MessageBox.Show("eTools cannot function until you select a valid database!", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If lb_fileOK = False Then Exit Sub
                If GrpSQL.Visible = True Then
                    If li_askforDatafile = -1 Then li_askforDatafile = 0
                    ' Any one of these failed checks ends the step quietly and the wizard stays on
                    ' DBName. SQL authentication needs a user ID, but Windows authentication does
                    ' not.
                    If ls_checkSQL = True Then Exit Sub
                    If cmbServerName.Text.Trim = "" Then Exit Sub
                    If txtUserID.Text.Trim = "" And chkUseWinAuth.CheckState = CheckState.Unchecked Then Exit Sub
                    Cursor.Current = Cursors.WaitCursor
                    ' If the SQL open fails, Next is disabled. The browse handler below is one
                    ' place that turns it back on.
                    If fp_openExistingSQLFile() = False Then
                        btnNext.Enabled = False
                        Exit Sub
                    End If
                    Cursor.Current = Cursors.Default
                End If
                If lb_fileOK = False Then Exit Sub
                ' The file-based route also needs a path in the text box. The SQL route was
                ' already checked above and moves on directly.
                If optOpenAccess.Checked = True Then
                    If txtBQFile.Text.Trim <> "" Then
                        WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("CoName")
                        fp_GetCompanyInfo()
                        ' The company name box is filled from gs_CoName right after
                        ' fp_GetCompanyInfo is called, so the order of these two lines matters.
                        txtCoName.Text = gs_CoName
                    Else
                        MessageBox.Show("Please select the database!", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("CoName")
                    fp_GetCompanyInfo()
                    txtCoName.Text = gs_CoName
                End If
                C.Visible = True
                txtCoName.Focus()
                Cursor.Current = Cursors.Default
            Case "CoName"
                ' Because And does not short-circuit, gf_CheckLicensing runs even when gs_Lickey
                ' is empty. The key is shown only when the check passes and a key exists.
                If gf_CheckLicensing(cnGlobal, gs_CoName, "ET09", "eTools", "2009V100") = True And gs_Lickey <> "" Then
                    TxtLicenceKey.Text = gs_Lickey
                Else
                    TxtLicenceKey.Text = ""
                End If
                D.Visible = True
                ' ls_MsgText is reused as a scratch value for each stored email setting. A setting
                ' that is empty or missing leaves its control unchanged.
                ls_MsgText = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "EmailFrom", "")
                If ls_MsgText <> "" Then
                    txtSendFrom.Text = ls_MsgText
                End If
                ls_MsgText = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "SMTPServer", "")
                If ls_MsgText <> "" Then
                    txtSMTPServer.Text = ls_MsgText
                End If
                ls_MsgText = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "txtSMTPPort", "")
                If ls_MsgText <> "" Then
                    txtSPort.Text = ls_MsgText
                End If
                ls_MsgText = gf_GetRegSetting("ET100", "frmEmailSettings", "UseSSL", "")
                If ls_MsgText <> "" Then
                    ' With Option Strict Off, the stored string is converted to Boolean when it is
                    ' assigned, so a stored "True" checks the box.
                    chkUseSSL.Checked = ls_MsgText
                End If
                WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("SendData")
            Case "LicReg"
            Case "SendData"
                ' The mode chosen on this tab is saved before anything else. It then decides which
                ' radio is set and whether the SMTP group is enabled.
                ls_SendSetting = IIf(optUseMAPI.Checked, "MAPI", "SMTP")
                gf_SaveRegSetting("ET100", "frmEmailSettings", "EmailUsing", ls_SendSetting)
                ' The port typed on the SendData tab is copied to the port box on the SMTP
                ' settings tab, so the two tabs start out in agreement.
                txtSMTPPort.Text = txtSPort.Text
                ' The radio of the stored mode is selected; the SMTP box is enabled for SMTP only.
                If ls_SendSetting = "MAPI" Then
                    optUseMAPI.Checked = True
                    optUseSMTP.Checked = False
                    GrSMTP.Enabled = False
                Else
                    optUseMAPI.Checked = False
                    optUseSMTP.Checked = True
                    GrSMTP.Enabled = True
                End If
                ' The stored SMTP details load only in SMTP mode.
                If ls_SendSetting.ToUpper = "SMTP" Then
                    ' From here on, ls_SendSetting is reused to hold each stored value, so it no
                    ' longer holds the mode string.
                    ls_SendSetting = gf_GetRegSetting(gs_BQKey, "GENERAL", "txtDBEmailTo", "")
                    If ls_SendSetting <> "" Then
                        txtDBEmailTo.Text = ls_SendSetting
                    End If
                    ls_SendSetting = gf_GetRegSetting("ET100", "frmEmailSettings", "Authentication", "")
                    If ls_SendSetting <> "" Then
                        cmbAuthenticate.Text = ls_SendSetting
                    End If
                    ls_SendSetting = gf_GetRegSetting("ET100", "frmEmailSettings", "DeliveryMethod", "")
                    If ls_SendSetting <> "" Then
                        cmbDelivery.Text = ls_SendSetting
                        ' The pickup directory controls are turned on only when the stored
                        ' delivery method is exactly "Specified Pickup Directory" after trimming.
                        ' In every other case they keep their current state.
                        If cmbDelivery.Text.Trim = "Specified Pickup Directory" Then
                            txtDirName.Enabled = True
                            cmdPickDir.Enabled = True
                            ls_SendSetting = gf_GetRegSetting("ET100", "frmEmailSettings", "PickupDirectory", "")
                            txtDirName.Text = ls_SendSetting
                        End If
                    End If
                    ls_SendSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "Authenticate", "")
                    If ls_SendSetting <> "" Then
                        chkUseSMTPAuth.Checked = ls_SendSetting
                    End If
                    ls_SendSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UserName", "")
                    If ls_SendSetting <> "" Then
                        txtSMTPUserName.Text = ls_SendSetting
                    End If
                    ls_SendSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UserPassword", "")
                    If ls_SendSetting <> "" Then
                        ' The stored SMTP password is kept encrypted and goes through DoDecrypt
                        ' before it is shown.
                        txtSMTPPassword.Text = DoDecrypt(ls_SendSetting)
                    End If
                End If
                GroupBox1.Enabled = True
                optmailyes.Enabled = True
                optmailno.Enabled = True

                ' The radio buttons tested here are the ones the user left on the SendData tab,
                ' stored above.
                If GotoAdvSettings.Checked = True And optUseSMTP.Checked = True Then
                    ' These tooltips are set only on the route that opens the SMTP settings tab,
                    ' which is where the two combo boxes are used.
                    ls_ToolTip = ""
                    ls_ToolTip = "Pickup (Uses your local SMTP Server)"
                    ls_ToolTip = ls_ToolTip & vbLf + "Port (Uses your local Outllook Default SMTP port settings)"
                    ls_ToolTip = ls_ToolTip & vbLf + "Exchange (Send the message using the Microsoft Exchange mail submission Uniform Resource Identifier (URI)) "
                    ToolTip1.SetToolTip(cmbDelivery, ls_ToolTip)
                    ls_ToolTip = "Anonymous - Do not authenticate."
                    ls_ToolTip = ls_ToolTip & vbLf + "Basic - Use basic clear-text authentication. When using this option you have to provide the user name and password."
                    ls_ToolTip = ls_ToolTip & vbLf + "NTLM - The current process security context is used to authenticate with the service."
                    ToolTip1.SetToolTip(cmbAuthenticate, ls_ToolTip)
                    WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("SMTPSettings")
                    chkUseSMTPAuth.Focus()
                Else
                    ' The DistDF tab is reached only for a file-based database with both a sender
                    ' and an SMTP server filled in. A SQL database always goes on to ReceiveData.
                    If optOpenAccess.Checked = True And txtSendFrom.Text <> "" And txtSMTPServer.Text <> "" Then
                        WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("DistDF")
                        txtDBEmailTo.Focus()
                    Else
                        WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("ReceiveData")
                        txtPOPServer.Focus()
                    End If
                End If
                ' The POP settings load whichever tab comes next, so ReceiveData is already filled
                ' when the user reaches it through SMTPSettings or DistDF.
                ls_POPSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "POPUserName", "")
                If ls_POPSetting <> "" Then
                    txtUserName.Text = ls_POPSetting
                End If
                ls_POPSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "POPUserPassword", "")
                If ls_POPSetting <> "" Then
                    txtUserPassword.Text = DoDecrypt(ls_POPSetting)
                End If
                ls_POPSetting = gf_GetRegSetting("ET100", "frmEmailSettings", "UsePOPSSL", "")
                If ls_POPSetting <> "" Then
                    chkUseSSLPOP.Checked = ls_POPSetting
                End If
                ls_POPSetting = gf_GetRegSetting("ET100", "frmEmailSettings", "POPServer", "")
                If ls_POPSetting <> "" Then
                    txtPOPServer.Text = ls_POPSetting
                End If
                ls_POPSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "txtPOPPort", "")
                If ls_POPSetting <> "" Then
                    txtPort.Text = ls_POPSetting
                End If
                ls_POPSetting = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "txtReceiveEmail", "")
                If ls_POPSetting <> "" Then
                    TxtEmailFrom.Text = ls_POPSetting
                End If
                F.Visible = True
            Case "SMTPSettings"
                ' This uses the same test as the SendData step, so the advanced route joins the
                ' same path to DistDF or ReceiveData.
                If optOpenAccess.Checked = True And txtSendFrom.Text <> "" And txtSMTPServer.Text <> "" Then
                    WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("DistDF")
                    txtDBEmailTo.Focus()
                Else
                    WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("ReceiveData")
                    txtPOPServer.Focus()
                End If
                F.Visible = True
            Case "DistDF"
                ' An address is needed only when sending the database by email is chosen.
                ' Otherwise the wizard moves on even with the box empty.
                If optmailyes.Checked = True Then
                    If txtDBEmailTo.Text = "" Then
                        MessageBox.Show("To send the Database as attachment please enter a valid email address.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txtDBEmailTo.Focus()
                        ' The DistDF tab is selected again so the wizard stays here while the
                        ' address is missing.
                        WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("DistDF")
                        Exit Sub
                    End If
                End If
                WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("ReceiveData")
                txtPOPServer.Focus()
                F.Visible = True
            Case "ReceiveData"
                ' The AutoEmail tab is offered only when the user name, the POP server and the
                ' receive address are all filled in. If any is empty, the wizard skips to
                ' AutoUpdate.
                If txtUserName.Text <> "" And txtPOPServer.Text <> "" And TxtEmailFrom.Text <> "" Then
                    lvalue = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_NEVER", "")
                    If lvalue <> "" Then
                        optNever.Checked = lvalue
                    End If
                    lvalue = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "CHECK_EMAIL", "")
                    If lvalue <> "" Then
                        optCheckemail.Checked = lvalue
                    End If
                    ' Never disables the schedule frame and check email enables it. If neither
                    ' option is checked, the frame keeps its current state.
                    If optNever.Checked = True Then
                        Frame5.Enabled = False
                    Else
                        If optCheckemail.Checked = True Then
                            Frame5.Enabled = True
                        End If
                    End If
                    ' Unlike the settings around it, this box is assigned without an empty check,
                    ' so a missing value clears it.
                    txtNotifyMinutes.Text = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY_MIN", "")
                    lvalue = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY", "")
                    If lvalue <> "" Then
                        optDaily.Checked = lvalue
                    End If
                    lvalue = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_STARTUP", "")
                    If lvalue <> "" Then
                        optQBStartup.Checked = lvalue
                    End If
                    lvalue = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_EXIT", "")
                    If lvalue <> "" Then
                        optExit.Checked = lvalue
                    End If
                    lvalue = gf_GetRegSetting(gs_BQKey, "GENERAL", "AskMe", "")
                    If lvalue <> "" Then
                        ChkAskMe.Checked = lvalue
                    End If
                    WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("AutoEmail")
                    optNever.Focus()
                Else
                    WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("AutoUpdate")
                    OptupdateYes.Focus()
                End If
                ' A missing value defaults to "0", and "0" is treated as never configured.
                lvalue = gf_GetRegSetting(gs_BQKey, "GENERAL", "Auto_Update", "0").Trim
                If lvalue <> "0" Then
                    ' With Option Strict Off, the string is compared to 1 as a number. A stored
                    ' "1" checks the option, and "2" leaves it unchecked.
                    If gf_GetRegSetting(gs_BQKey, "GENERAL", "Auto_Update", "0") = 1 Then
                        OptupdateYes.Checked = True
                    Else
                        OptupdateYes.Checked = False
                    End If
                    If gf_GetRegSetting(gs_BQKey, "GENERAL", "chkAutoUpdateLoc", "0") = 1 Then
                        chkAutoUpdateLoc.CheckState = CheckState.Checked
                    Else
                        chkAutoUpdateLoc.CheckState = CheckState.Unchecked
                    End If
                    txtAutoUpdatefolder.Text = (gf_GetRegSetting(gs_BQKey, "GENERAL", "UPDATE_FOLDER", ""))
                Else
                    ' On first use, auto-update is turned on and the application's startup folder
                    ' is used. Saving these values here means the next visit takes the branch
                    ' above. For example, a missing value reads as "0", this branch saves 1, and
                    ' the next pass reads "1" and checks the option.
                    OptupdateYes.Checked = True
                    chkAutoUpdateLoc.CheckState = CheckState.Checked
                    txtAutoUpdatefolder.Text = Application.StartupPath
                    gf_SaveRegSetting(gs_BQKey, "GENERAL", "Auto_Update", 1)
                    gf_SaveRegSetting(gs_BQKey, "GENERAL", "chkAutoUpdateLoc", 1) ''check auto update location
                    gf_SaveRegSetting(gs_BQKey, "GENERAL", "UPDATE_FOLDER", txtAutoUpdatefolder.Text.Trim) ''path where to download the file
                End If
                G.Visible = True
            Case "AutoEmail"
                WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("AutoUpdate")
                optNever.Focus()
                G.Visible = True
            Case "AutoUpdate"
                ' Reaching the last tab turns Next off and Finish on, so the wizard can only be
                ' completed from here.
                WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("Finish")
                btnNext.Enabled = False
                btnFinish.Enabled = True
                btnFinish.Focus()
                H.Visible = True
                I.Visible = True
            Case "Finish"
                I.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Lets the user pick a database file for the file-based route. Canceling the dialog or hitting
    ''' an error restores the previous path.
    ''' </summary>
    Private Sub cmdbrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdbrowse.Click
        Dim tmpOldDbFile As String
        ' The previous path is kept so it can be put back when the dialog is canceled or when an
        ' exception is raised.
        tmpOldDbFile = txtBQFile.Text
        Try
            ' Next is turned on again here because the DBName step disables it after a failed SQL
            ' open.
            If btnNext.Enabled = False Then
                btnNext.Enabled = True
            End If
            Dim objopen As System.Windows.Forms.OpenFileDialog
            objopen = New System.Windows.Forms.OpenFileDialog
            objopen.Filter = "BillQuick Files(*.mdb)|*.mdb"
            objopen.Title = "Open BillQuick Database"
            objopen.InitialDirectory = "C:\Program Files\BillQuick 2009"
            objopen.DefaultExt = ".mdb"
            ' The dialog's result is ignored. An empty FileName is what signals that it was
            ' canceled.
            objopen.ShowDialog()
            Dim tmpDbFile As String
            tmpDbFile = objopen.FileName
            Me.txtBQFile.Text = tmpDbFile
            objopen.Dispose()

            ' Canceling leaves FileName empty, so the old path is put back instead of being
            ' cleared.
            If Me.txtBQFile.Text = "" Then
                Me.txtBQFile.Text = tmpOldDbFile
            End If
        Catch ex As Exception
            ' The exception is passed to the shared handler first. The text box then gets the path
            ' it held before the dialog opened.
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
            Me.txtBQFile.Text = tmpOldDbFile
        End Try
    End Sub
End Class
