Imports BQUserManagment100

''' <summary>
''' Check each ID and password through frmPassword.
''' </summary>
Public Class frmPassword
    Inherits System.Windows.Forms.Form

    ' The log-in dialog: at start when security is on, from File › Login and after a database
    ' switch. The callers read gb_Success and gs_UserID afterwards.

    Private Shared m_vb6FormDefInstance As frmPassword
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared Property DefInstance() As frmPassword
        Get
            ' A disposed instance is replaced too, so after the dialog has been closed the next
            ' DefInstance call builds a fresh form.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmPassword()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmPassword)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub frmPassword_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Activated runs each time the dialog gains focus, including after the error box closes,
        ' so the password box starts empty on every return.
        txtPassword.Text = ""
    End Sub

    ' The password is the one the program stores for the user (SecurityTable, module 0); then the
    ' user takes a seat, which gf_UserLog refuses when all paid seats are taken.
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim ls_UserID As String = txtUserID.Text.Trim
        ' OrElse skips checkLogin for a blank ID. On failure the handler leaves before fp_Done, so
        ' the dialog stays open for another try.
        If ls_UserID = "" OrElse Not checkLogin(ls_UserID, txtPassword.Text) Then
            MessageBox.Show("Invalid User ID or Password!", "eTools Login", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtPassword.Text = ""
            txtPassword.Focus()
            Exit Sub
        End If
        ' A correct password is not enough: gb_Success holds only when gf_UserLog returns non-zero
        ' for the LOGON.
        gb_Success = (gf_UserLog(ls_UserID, "LOGON") <> 0)
        ' gs_UserID changes only on success, so a refused seat leaves the previous user ID as it
        ' was.
        If gb_Success Then gs_UserID = ls_UserID
        fp_Done()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' From File › Login the user already logged in stays logged in.
        If Not gb_ClickedFromLoginMenu Then gb_Success = False
        fp_Done()
    End Sub

    ' A log-in that failed ends the program when security is on (not from File › Login).
    Private Sub fp_Done()
        ' OK and Cancel both close the dialog with DialogResult.OK, so callers cannot tell them
        ' apart by the dialog result.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        ' gs_SecurityOn is text converted with CBool, and AndAlso evaluates it only after the
        ' first two tests pass. ExitThread ends the message loop of the current thread.
        If Not gb_Success AndAlso Not gb_ClickedFromLoginMenu AndAlso CBool(gs_SecurityOn) Then
            System.Windows.Forms.Application.ExitThread()
        End If
    End Sub

#Region " Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend WithEvents lblUserID As System.Windows.Forms.Label
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblUserID = New System.Windows.Forms.Label
        Me.txtUserID = New System.Windows.Forms.TextBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblUserID
        '
        Me.lblUserID.Location = New System.Drawing.Point(12, 15)
        Me.lblUserID.Name = "lblUserID"
        Me.lblUserID.Size = New System.Drawing.Size(80, 16)
        Me.lblUserID.TabIndex = 0
        Me.lblUserID.Text = "User ID:"
        '
        'txtUserID
        '
        Me.txtUserID.Location = New System.Drawing.Point(98, 12)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(214, 20)
        Me.txtUserID.TabIndex = 1
        '
        'lblPassword
        '
        Me.lblPassword.Location = New System.Drawing.Point(12, 45)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(80, 16)
        Me.lblPassword.TabIndex = 2
        Me.lblPassword.Text = "Password:"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(98, 42)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = "*"c
        Me.txtPassword.Size = New System.Drawing.Size(214, 20)
        Me.txtPassword.TabIndex = 3
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(156, 80)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 25)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "&OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(237, 80)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "&Cancel"
        '
        'frmPassword
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(324, 120)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.txtUserID)
        Me.Controls.Add(Me.lblUserID)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPassword"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Login"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region

End Class
