''' <summary>
''' A form for editing mail settings, which stores each value in the registry under "ET100" with the
''' form's name as the section. Load reads every stored value and changes a control only when the
''' stored value is non-empty, so controls with nothing stored keep their designer defaults. Apply
''' checks the sender address and the pickup directory, then writes every value back, passing the
''' two passwords through DoEncrypt on save and DoDecrypt on load. Choosing MAPI or SMTP hides or
''' shows tab 1 and sets the shared gs_EmailUsing. The option-button handlers also save that choice
''' at once, without waiting for Apply.
''' </summary>
Public Class frmEmailSettings

    Private Sub cmdApplyEmailSet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdApplyEmailSet.Click

        ' An empty sender address skips the format check entirely and is saved as empty.
        If TxtEmailFrom.TextLength > 0 Then
            If TxtEmailFrom.Text.IndexOf(".") = -1 Or TxtEmailFrom.Text.IndexOf("@") = -1 Or TxtEmailFrom.Text.IndexOf("@") = 0 Or TxtEmailFrom.Text.IndexOf(".") = 0 Then
                MessageBox.Show("E-mail address must be valid e-mail address format." + Chr(13) + "For example 'someone@company.example'", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Selecting the whole text lets the user retype it at once, and Exit Sub means
                ' none of the settings are saved.
                TxtEmailFrom.Select(0, TxtEmailFrom.Text.Length)
                TxtEmailFrom.Focus()
                Exit Sub
            End If
        End If


        ' A directory is required only for pickup delivery, and a name made only of spaces counts
        ' as empty after Trim.
        If cmbDelivery.Text = "Specified Pickup Directory" And txtDirName.Text.Trim() = "" Then
            MessageBox.Show("You have Selected Email delivery method as " + cmbDelivery.Text.Trim + ", Please Select the directory by hitting the button next to directory name text box", "BillQuick eTools ", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmdPickDir.Focus()
            Exit Sub
        End If

        ' Save all settings to registry.
        gf_SaveRegSetting("ET100", Me.Name, "SMTPServer", txtSMTPServer.Text)
        gf_SaveRegSetting("ET100", Me.Name, "POPServer", txtPOPServer.Text)
        gf_SaveRegSetting("ET100", Me.Name, "txtSMTPPort", txtSMTPPort.Text)
        gf_SaveRegSetting("ET100", Me.Name, "txtPOPPort", txtPopPort.Text)
        gf_SaveRegSetting("ET100", Me.Name, "EmailFrom", TxtEmailFrom.Text)
        ' The Boolean is stored as text, and Load assigns that string straight back to Checked,
        ' relying on VB's string-to-Boolean conversion (for example "True").
        gf_SaveRegSetting("ET100", Me.Name, "Authenticate", chkUseSMTPAuth.Checked)
        gf_SaveRegSetting("ET100", Me.Name, "UserName", txtUserName.Text)
        ' Passwords are stored in their DoEncrypt form, and Load reverses this with DoDecrypt.
        gf_SaveRegSetting("ET100", Me.Name, "UserPassword", DoEncrypt(txtPassword.Text))
        gf_SaveRegSetting("ET100", Me.Name, "POPUserName", txtPopUsername.Text)
        gf_SaveRegSetting("ET100", Me.Name, "POPUserPassword", DoEncrypt(txtPopPassword.Text))
        gf_SaveRegSetting("ET100", Me.Name, "Authentication", cmbAuthentication.Text)
        gf_SaveRegSetting("ET100", Me.Name, "DeliveryMethod", cmbDelivery.Text)
        gf_SaveRegSetting("ET100", Me.Name, "PickupDirectory", txtDirName.Text.Trim)
        gf_SaveRegSetting("ET100", Me.Name, "UseSSL", chkUseSSL.Checked)
        gf_SaveRegSetting("ET100", Me.Name, "UsePOPSSL", chkUseSSLPOP.Checked)
        ' EmailUsing is saved here as well as in OptMAPI_Click and OptSMTP_Click, so Apply writes
        ' whichever option button is checked now.
        If OptMAPI.Checked = True Then
            gf_SaveRegSetting("ET100", Me.Name, "EmailUsing", "MAPI")
        Else
            gf_SaveRegSetting("ET100", Me.Name, "EmailUsing", "SMTP")
        End If

        MessageBox.Show("Settings applied successfully!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub frmEmailSettings_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    Private Sub frmEmailSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lsTest As String

        Try

            ' This first pass uses the designer state of OptMAPI. Any exception is swallowed so
            ' that loading the saved values still runs, and the choice is set again below from the
            ' registry.
            gp_SetTabs(tabTC)
            If OptMAPI.Checked = True Then
                tabTC.Tabs.Item(1).Visible = False
                gs_EmailUsing = "MAPI"
            Else
                tabTC.Tabs.Item(1).Visible = True
                gs_EmailUsing = "SMTP"
            End If
        Catch ex As Exception

        End Try

        ' Every read passes "" as the default, so a missing key leaves the control unchanged.
        lsTest = gf_GetRegSetting("ET100", Me.Name, "SMTPServer", "")
        If lsTest <> "" Then
            txtSMTPServer.Text = lsTest
        End If

        lsTest = gf_GetRegSetting("ET100", Me.Name, "POPServer", "")
        If lsTest <> "" Then
            txtPOPServer.Text = lsTest
        End If

        lsTest = gf_GetRegSetting("ET100", Me.Name, "EmailFrom", "")
        If lsTest <> "" Then
            TxtEmailFrom.Text = lsTest
        End If

        lsTest = gf_GetRegSetting("ET100", Me.Name, "txtSMTPPort", "")
        If lsTest <> "" Then
            txtSMTPPort.Text = lsTest
        End If

        lsTest = gf_GetRegSetting("ET100", Me.Name, "txtPOPPort", "")
        If lsTest <> "" Then
            txtPopPort.Text = lsTest
        End If

        lsTest = gf_GetRegSetting("ET100", Me.Name, "Authenticate", "")
        If lsTest <> "" Then
            chkUseSMTPAuth.Checked = lsTest
        End If

        lsTest = gf_GetRegSetting("ET100", Me.Name, "POPUserName", "")
        If lsTest <> "" Then
            txtPopUsername.Text = lsTest
        End If


        lsTest = gf_GetRegSetting("ET100", Me.Name, "POPUserPassword", "")
        If lsTest <> "" Then
            txtPopPassword.Text = DoDecrypt(lsTest)
        End If


        lsTest = gf_GetRegSetting("ET100", Me.Name, "UserName", "")
        If lsTest <> "" Then
            txtUserName.Text = lsTest
        End If

        lsTest = gf_GetRegSetting("ET100", Me.Name, "UserPassword", "")
        If lsTest <> "" Then
            txtPassword.Text = DoDecrypt(lsTest)
        End If

        lsTest = gf_GetRegSetting("ET100", Me.Name, "UsePOPSSL", "")
        If lsTest <> "" Then
            chkUseSSLPOP.Checked = lsTest
        End If

        lsTest = gf_GetRegSetting("ET100", Me.Name, "UseSSL", "")
        If lsTest <> "" Then
            chkUseSSL.Checked = lsTest
        End If

        lsTest = gf_GetRegSetting("ET100", Me.Name, "Authentication", "")
        If lsTest <> "" Then
            cmbAuthentication.Text = lsTest
        End If


        ' Any stored value other than exactly "MAPI", including a missing key, selects SMTP and
        ' shows tab 1.
        lsTest = gf_GetRegSetting("ET100", Me.Name, "EmailUsing", "")
        If lsTest = "MAPI" Then
            OptMAPI.Checked = True
            OptSMTP.Checked = False
            tabTC.Tabs.Item(1).Visible = False
            gs_EmailUsing = "MAPI"

        Else
            OptMAPI.Checked = False
            OptSMTP.Checked = True
            tabTC.Tabs.Item(1).Visible = True
            gs_EmailUsing = "SMTP"

        End If

        ' PickupDirectory is read only when the saved method is pickup delivery. Enabling the
        ' directory controls here matches what cmbDelivery_SelectedIndexChanged does when the user
        ' changes the selection.
        lsTest = gf_GetRegSetting("ET100", Me.Name, "DeliveryMethod", "")
        If lsTest <> "" Then
            cmbDelivery.Text = lsTest
            If cmbDelivery.Text.Trim = "Specified Pickup Directory" Then
                txtDirName.Enabled = True
                cmdPickDir.Enabled = True
                lsTest = gf_GetRegSetting("ET100", Me.Name, "PickupDirectory", "")
                txtDirName.Text = lsTest
            End If
        End If

    End Sub

    ''' <summary>
    ''' Help topic 62 is shown, and any failure is passed to gp_ExceptionHandler instead of escaping
    ''' the click handler.
    ''' </summary>
    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        Try

            gp_ShowHelp(62, Me)

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
        End Try
    End Sub

    Private Sub lblExpand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblExpand.Click

        ' Expanding sets a taller size range for the form and a taller group box, and hides
        ' lblExpand so only lblCollapse can undo it.
        Me.MaximumSize = New Size(478, 550)
        Me.MinimumSize = New Size(471, 550)
        Me.Height = 478
        grpSettings.Height = 515
        lblExpand.Visible = False
        Me.Refresh()

    End Sub

    Private Sub lblCollapse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCollapse.Click

        ' Collapsing fixes minimum and maximum at the same 478 by 251 size, so the form can't be
        ' resized until it is expanded again.
        Me.MaximumSize = New Size(478, 251)
        Me.MinimumSize = New Size(478, 251)
        Me.Height = 251
        grpSettings.Height = 245
        lblExpand.Visible = True
        Me.Refresh()

    End Sub

    Private Sub cmdPickDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPickDir.Click

        ' The path is taken only when the dialog returns OK, and the dialog is disposed in either
        ' case.
        Dim SaveDir As FolderBrowserDialog = New FolderBrowserDialog

        If SaveDir.ShowDialog() = DialogResult.OK Then
            txtDirName.Text = SaveDir.SelectedPath
        End If
        SaveDir.Dispose()
    End Sub

    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

  
    Private Sub cmbDelivery_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDelivery.SelectedIndexChanged
        ' Any text other than the exact pickup-directory entry disables the directory controls.
        ' The saved PickupDirectory keeps its value until Apply overwrites it.
        If cmbDelivery.Text <> "Specified Pickup Directory" Then
            txtDirName.Enabled = False
            cmdPickDir.Enabled = False
        Else
            txtDirName.Enabled = True
            cmdPickDir.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The choice is written to the registry right away, so it persists even if Apply is never
    ''' clicked.
    ''' </summary>
    Private Sub OptMAPI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptMAPI.Click
        If OptMAPI.Checked = True Then
            gf_SaveRegSetting("ET100", Me.Name, "EmailUsing", "MAPI")
            tabTC.Tabs.Item(1).Visible = False
            gs_EmailUsing = "MAPI"
        End If
    End Sub

    ''' <summary>
    ''' The same as OptMAPI_Click but for SMTP, which shows tab 1 again.
    ''' </summary>
    Private Sub OptSMTP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptSMTP.Click
        If OptSMTP.Checked = True Then
            gf_SaveRegSetting("ET100", Me.Name, "EmailUsing", "SMTP")
            tabTC.Tabs.Item(1).Visible = True
            gs_EmailUsing = "SMTP"
        End If
    End Sub
End Class
