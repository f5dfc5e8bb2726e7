' Lets the user view and edit mail server settings (POP and SMTP hosts and ports, user names,
' passwords, sender address, authentication and send method). On load, each control is filled from
' a stored value read through gf_GetRegSetting under gs_BQKey and the form's Name; Apply writes
' the same values back through gf_SaveRegSetting. The two passwords are stored through DoEncrypt
' and read through DoDecrypt. The save and load value names must stay paired, so renaming one side
' alone orphans the stored value. Two labels toggle the form between a short and a tall fixed
' size, and the navigator's status strip text is set on load and reset on close.
Option Strict Off
Option Explicit On

Public Class frmMailServerSettings
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Saves every field in one pass. The sender address is checked first, and an invalid address
    ''' stops the method before anything is written.
    ''' </summary>
    Private Sub cmdApplyEmailSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApplyEmailSet.Click
        Dim s_RegValue As String

        If TxtEmailFrom.TextLength > 0 Then
            ' This only requires both "." and "@" and that neither is the first character. For
            ' example "a@b" fails for lack of a dot, and "@x.com" fails because "@" is at index 0.
            ' An empty box skips the check entirely.
            If (TxtEmailFrom.Text.IndexOf(".") = -1 Or TxtEmailFrom.Text.IndexOf("@") = -1) Or _
                    (TxtEmailFrom.Text.IndexOf("@") = 0 Or TxtEmailFrom.Text.IndexOf(".") = 0) Then
                MessageBox.Show("E-mail address must be valid e-mail address format." & vbCr & _
                                "For example 'someone@example.com'", "Information", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                TxtEmailFrom.Select(0, TxtEmailFrom.Text.Length)
                TxtEmailFrom.Focus()
                Exit Sub
            End If
        End If

        s_RegValue = txtPOPServer.Text
        Call gf_SaveRegSetting(gs_BQKey, Me.Name, "txtPOPServer", s_RegValue)

        s_RegValue = txtSMTPServer.Text
        Call gf_SaveRegSetting(gs_BQKey, Me.Name, "txtSMTPServer", s_RegValue)

        s_RegValue = txtUserName.Text
        Call gf_SaveRegSetting(gs_BQKey, Me.Name, "txtUserName", s_RegValue)

        ' The password box's plain text is never stored; only the DoEncrypt result is, and the
        ' load code depends on DoDecrypt reversing it.
        s_RegValue = DoEncrypt(txtUserPassword.Text)
        Call gf_SaveRegSetting(gs_BQKey, Me.Name, "txtUserPassword", s_RegValue)

        s_RegValue = TxtEmailFrom.Text
        Call gf_SaveRegSetting(gs_BQKey, Me.Name, "TxtEmailFrom", s_RegValue)

        ' CStr of a Boolean gives "True" or "False", which CBool in the load handler turns back
        ' into the checkbox state.
        s_RegValue = CStr(chkUseSMTPAuth.Checked)
        Call gf_SaveRegSetting(gs_BQKey, Me.Name, "chkUseSMTPAuth", s_RegValue)

        s_RegValue = cmbAuthenticate.Text
        Call gf_SaveRegSetting(gs_BQKey, Me.Name, "cmbAuthenticate", s_RegValue)

        s_RegValue = cmbSendUsing.Text
        Call gf_SaveRegSetting(gs_BQKey, Me.Name, "cmbSendUsing", s_RegValue)

        s_RegValue = txtSMTPUserName.Text
        Call gf_SaveRegSetting(gs_BQKey, Me.Name, "txtSMTPUserName", s_RegValue)

        ' The SMTP password is stored through DoEncrypt as well, and read back through DoDecrypt.
        s_RegValue = DoEncrypt(txtSMTPPassword.Text)
        Call gf_SaveRegSetting(gs_BQKey, Me.Name, "txtSMTPPassword", s_RegValue)

        s_RegValue = txtSMTPServerPort.Text
        Call gf_SaveRegSetting(gs_BQKey, Me.Name, "txtSMTPServerPort", s_RegValue)

        s_RegValue = txtPopPort.Text
        ' txtPopPort is stored under the value name "txtPort", not under its own control name, and
        ' the load handler reads that same name back.
        Call gf_SaveRegSetting(gs_BQKey, Me.Name, "txtPort", s_RegValue)

        s_RegValue = txtSMTPPort.Text
        Call gf_SaveRegSetting(gs_BQKey, Me.Name, "txtSMTPPort", s_RegValue)
        System.Windows.Forms.MessageBox.Show("Settings applied successfully!", "Message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
    End Sub
    ''' <summary>
    ''' For each setting, the control is assigned only when the stored value is non-empty, so a
    ''' missing value leaves the designer's default in place.
    ''' </summary>
    Private Sub frmMailServerSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim s_RegValue As String
        Dim ls_ToolTipMessage As String

        ' Any exception stops loading at that point. Controls after the failing setting keep their
        ' defaults and the tooltips are not set.
        Try

            s_RegValue = gf_GetRegSetting(gs_BQKey, Me.Name, "txtPOPServer", "")
            If s_RegValue <> "" Then
                txtPOPServer.Text = s_RegValue
            End If

            s_RegValue = gf_GetRegSetting(gs_BQKey, Me.Name, "txtSMTPServer", "")
            If s_RegValue <> "" Then
                txtSMTPServer.Text = s_RegValue
            End If

            s_RegValue = gf_GetRegSetting(gs_BQKey, Me.Name, "txtUserName", "")
            If s_RegValue <> "" Then
                txtUserName.Text = s_RegValue
            End If

            s_RegValue = gf_GetRegSetting(gs_BQKey, Me.Name, "txtUserPassword", "")
            If s_RegValue <> "" Then
                txtUserPassword.Text = DoDecrypt(s_RegValue)
            End If

            s_RegValue = gf_GetRegSetting(gs_BQKey, Me.Name, "TxtEmailFrom", "")
            If s_RegValue <> "" Then
                TxtEmailFrom.Text = s_RegValue
            End If

            s_RegValue = gf_GetRegSetting(gs_BQKey, Me.Name, "chkUseSMTPAuth", "")
            If s_RegValue <> "" Then
                ' CBool throws on text other than a Boolean or a number. That would jump to the
                ' Catch and skip the settings and tooltips below.
                chkUseSMTPAuth.Checked = CBool(s_RegValue)
            End If

            s_RegValue = gf_GetRegSetting(gs_BQKey, Me.Name, "cmbAuthenticate", "")
            If s_RegValue <> "" Then
                cmbAuthenticate.Text = s_RegValue
            End If

            s_RegValue = gf_GetRegSetting(gs_BQKey, Me.Name, "cmbSendUsing", "")
            If s_RegValue <> "" Then
                cmbSendUsing.Text = s_RegValue
            End If

            s_RegValue = gf_GetRegSetting(gs_BQKey, Me.Name, "txtSMTPUserName", "")
            If s_RegValue <> "" Then
                txtSMTPUserName.Text = s_RegValue
            End If

            s_RegValue = gf_GetRegSetting(gs_BQKey, Me.Name, "txtSMTPPassword", "")
            If s_RegValue <> "" Then
                txtSMTPPassword.Text = DoDecrypt(s_RegValue)
            End If

            s_RegValue = gf_GetRegSetting(gs_BQKey, Me.Name, "txtSMTPServerPort", "")
            If s_RegValue <> "" Then
                txtSMTPServerPort.Text = s_RegValue
            End If


            s_RegValue = gf_GetRegSetting(gs_BQKey, Me.Name, "txtSMTPPort", "")
            If s_RegValue <> "" Then
                txtSMTPPort.Text = s_RegValue
            End If

            s_RegValue = gf_GetRegSetting(gs_BQKey, Me.Name, "txtPort", "")
            If s_RegValue <> "" Then
                txtPopPort.Text = s_RegValue
            End If

            'Set the Tool Tip Message
            ls_ToolTipMessage = ""
            ls_ToolTipMessage = "Pickup (Uses your local SMTP Server)"
            ls_ToolTipMessage = ls_ToolTipMessage & vbLf & "Port (Uses your local Outllook Default SMTP port settings)"
            ls_ToolTipMessage = ls_ToolTipMessage & vbLf & "Exchange (Send the message using the Microsoft Exchange mail submission Uniform Resource Identifier (URI)) "

            ' The tooltip text is joined with vbLf, so each send method is listed on its own line
            ' when the pointer rests on the combo box.
            Me.ToolTip1.SetToolTip(Me.cmbSendUsing, ls_ToolTipMessage)

            ls_ToolTipMessage = "Anonymous - Do not authenticate."
            ls_ToolTipMessage = ls_ToolTipMessage & vbLf & "Basic - Use basic clear-text authentication. When using this option you have to provide the user name and password."
            ls_ToolTipMessage = ls_ToolTipMessage & vbLf & "NTLM - The current process security context is used to authenticate with the service."

            Me.ToolTip1.SetToolTip(Me.cmbAuthenticate, ls_ToolTipMessage)
            ' Status item 0 of the navigator's shared instance is labelled while this form is
            ' open; the Closing handler puts back the navigator's own text.
            eTools2009.frmNavigator.DefInstance.StatusStrip1.Items(0).Text = "Email Server Settings"

        Catch ex As Exception
            Call gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        Finally
        End Try

    End Sub

    Private Sub lblExpand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblExpand.Click
        ' Making MaximumSize equal to MinimumSize fixes the form at 464 by 488, so the user cannot
        ' resize it. The group box grows to 444, and the expand label is hidden while expanded.
        Me.MaximumSize = New System.Drawing.Size(464, 488)
        Me.MinimumSize = New System.Drawing.Size(464, 488)
        Me.Height = 488
        Me.grpSettings.Height = 444
        lblExpand.Visible = False
        Me.Refresh()

    End Sub

    Private Sub lblCollapse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCollapse.Click
        ' The collapsed state fixes the form at 464 by 223 with the group box at 178, and shows
        ' the expand label again so the form can be reopened.
        Me.MaximumSize = New System.Drawing.Size(464, 223)
        Me.MinimumSize = New System.Drawing.Size(464, 223)
        Me.Height = 223
        Me.grpSettings.Height = 178
        lblExpand.Visible = True
        Me.Refresh()

    End Sub

    Private Sub TxtEmailFrom_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtEmailFrom.Validating

        'Handle Multiple Email address from different email address by comma separated
        If TxtEmailFrom.TextLength > 0 Then
            Dim l_s_EmailAddress() As String
            Dim iAddress As Short
            l_s_EmailAddress = Split(TxtEmailFrom.Text, ",")
            For iAddress = 0 To UBound(l_s_EmailAddress)
                If Not gf_ValidateEmailAddress(l_s_EmailAddress(iAddress)) Then
                    MessageBox.Show("E-mail address must be in valid e-mail address format." & vbCrLf & _
                                    "For example 'someone@example.com'", "Information", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)

                    TxtEmailFrom.Select(0, TxtEmailFrom.Text.Length)
                    TxtEmailFrom.Focus()
                    ' Setting Cancel keeps focus in the box, so the user cannot move on until the
                    ' text is fixed or cleared. Exit For means only the first bad piece is
                    ' reported.
                    e.Cancel = True
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' This restores the navigator's status text that the Load handler replaced, whether or not the
    ''' settings were applied.
    ''' </summary>
    Private Sub frmMailServerSettings_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        eTools2009.frmNavigator.DefInstance.StatusStrip1.Items(0).Text = "eTools Navigation Screen"
    End Sub

End Class
