<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmailSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmailSettings))
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.OptSMTP = New System.Windows.Forms.RadioButton
        Me.OptMAPI = New System.Windows.Forms.RadioButton
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.chkUseSSL = New System.Windows.Forms.CheckBox
        Me.cmdPickDir = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtDirName = New System.Windows.Forms.TextBox
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.lblUsername = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.cmbAuthentication = New System.Windows.Forms.ComboBox
        Me.lblAuthentication = New System.Windows.Forms.Label
        Me.cmbDelivery = New System.Windows.Forms.ComboBox
        Me.lblDelivery = New System.Windows.Forms.Label
        Me.chkUseSMTPAuth = New System.Windows.Forms.CheckBox
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtPopUsername = New System.Windows.Forms.TextBox
        Me.lblPopPass = New System.Windows.Forms.Label
        Me.txtPopPassword = New System.Windows.Forms.TextBox
        Me.lblPopUser = New System.Windows.Forms.Label
        Me.chkUseSSLPOP = New System.Windows.Forms.CheckBox
        Me.lblOutgoing = New System.Windows.Forms.Label
        Me.TxtEmailFrom = New System.Windows.Forms.TextBox
        Me.cmdApplyEmailSet = New System.Windows.Forms.Button
        Me.lblSMTP = New System.Windows.Forms.Label
        Me.txtSMTPServer = New System.Windows.Forms.TextBox
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.lblCredentials = New System.Windows.Forms.Label
        Me.lblPOP = New System.Windows.Forms.Label
        Me.txtPOPServer = New System.Windows.Forms.TextBox
        Me.txtPopPort = New System.Windows.Forms.TextBox
        Me.lblPOPPort = New System.Windows.Forms.Label
        Me.txtSMTPPort = New System.Windows.Forms.TextBox
        Me.lblSmtpPort = New System.Windows.Forms.Label
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.lblExpand = New System.Windows.Forms.Label
        Me.lblCollapse = New System.Windows.Forms.Label
        Me.grpSettings = New System.Windows.Forms.GroupBox
        Me.tabTC = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.Button1 = New System.Windows.Forms.Button
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.ComboBox4 = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.cmdSMTPSettings = New System.Windows.Forms.Button
        Me.optUseSMTP = New System.Windows.Forms.RadioButton
        Me.optUseMAPI = New System.Windows.Forms.RadioButton
        Me.UltraTabPageControl3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.UltraTabPageControl1.SuspendLayout()
        Me.UltraTabPageControl2.SuspendLayout()
        Me.grpSettings.SuspendLayout()
        CType(Me.tabTC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabTC.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.GroupBox6)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(1, 22)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(456, 251)
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox6.Controls.Add(Me.OptSMTP)
        Me.GroupBox6.Controls.Add(Me.OptMAPI)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox6.Location = New System.Drawing.Point(2, 28)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(448, 81)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Send Email Using"
        '
        'OptSMTP
        '
        Me.OptSMTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptSMTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptSMTP.Location = New System.Drawing.Point(260, 26)
        Me.OptSMTP.Name = "OptSMTP"
        Me.OptSMTP.Size = New System.Drawing.Size(140, 18)
        Me.OptSMTP.TabIndex = 1
        Me.OptSMTP.Text = "SMTP Email"
        '
        'OptMAPI
        '
        Me.OptMAPI.Checked = True
        Me.OptMAPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptMAPI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptMAPI.Location = New System.Drawing.Point(36, 26)
        Me.OptMAPI.Name = "OptMAPI"
        Me.OptMAPI.Size = New System.Drawing.Size(204, 18)
        Me.OptMAPI.TabIndex = 0
        Me.OptMAPI.TabStop = True
        Me.OptMAPI.Text = "MAPI Client ( Outlook, Eudora, ...)"
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.chkUseSSL)
        Me.UltraTabPageControl1.Controls.Add(Me.cmdPickDir)
        Me.UltraTabPageControl1.Controls.Add(Me.Label8)
        Me.UltraTabPageControl1.Controls.Add(Me.txtDirName)
        Me.UltraTabPageControl1.Controls.Add(Me.txtUserName)
        Me.UltraTabPageControl1.Controls.Add(Me.lblUsername)
        Me.UltraTabPageControl1.Controls.Add(Me.txtPassword)
        Me.UltraTabPageControl1.Controls.Add(Me.lblPassword)
        Me.UltraTabPageControl1.Controls.Add(Me.cmbAuthentication)
        Me.UltraTabPageControl1.Controls.Add(Me.lblAuthentication)
        Me.UltraTabPageControl1.Controls.Add(Me.cmbDelivery)
        Me.UltraTabPageControl1.Controls.Add(Me.lblDelivery)
        Me.UltraTabPageControl1.Controls.Add(Me.chkUseSMTPAuth)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(456, 251)
        '
        'chkUseSSL
        '
        Me.chkUseSSL.AutoSize = True
        Me.chkUseSSL.BackColor = System.Drawing.Color.Transparent
        Me.chkUseSSL.ForeColor = System.Drawing.Color.RoyalBlue
        Me.chkUseSSL.Location = New System.Drawing.Point(172, 206)
        Me.chkUseSSL.Name = "chkUseSSL"
        Me.chkUseSSL.Size = New System.Drawing.Size(68, 17)
        Me.chkUseSSL.TabIndex = 220
        Me.chkUseSSL.Text = "Use SSL"
        Me.chkUseSSL.UseVisualStyleBackColor = False
        '
        'cmdPickDir
        '
        Me.cmdPickDir.BackColor = System.Drawing.Color.Transparent
        Me.cmdPickDir.Enabled = False
        Me.cmdPickDir.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPickDir.Location = New System.Drawing.Point(362, 174)
        Me.cmdPickDir.Name = "cmdPickDir"
        Me.cmdPickDir.Size = New System.Drawing.Size(35, 16)
        Me.cmdPickDir.TabIndex = 218
        Me.cmdPickDir.Text = "T"
        Me.cmdPickDir.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPickDir.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(6, 174)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(160, 16)
        Me.Label8.TabIndex = 219
        Me.Label8.Text = "Directory Name :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDirName
        '
        Me.txtDirName.Enabled = False
        Me.txtDirName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDirName.Location = New System.Drawing.Point(172, 170)
        Me.txtDirName.Name = "txtDirName"
        Me.txtDirName.Size = New System.Drawing.Size(183, 20)
        Me.txtDirName.TabIndex = 217
        '
        'txtUserName
        '
        Me.txtUserName.AcceptsReturn = True
        Me.txtUserName.BackColor = System.Drawing.SystemColors.Window
        Me.txtUserName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUserName.Location = New System.Drawing.Point(173, 40)
        Me.txtUserName.MaxLength = 95
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUserName.Size = New System.Drawing.Size(183, 20)
        Me.txtUserName.TabIndex = 209
        '
        'lblUsername
        '
        Me.lblUsername.BackColor = System.Drawing.Color.Transparent
        Me.lblUsername.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUsername.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsername.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUsername.Location = New System.Drawing.Point(6, 40)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUsername.Size = New System.Drawing.Size(160, 20)
        Me.lblUsername.TabIndex = 216
        Me.lblUsername.Text = "User Name :"
        Me.lblUsername.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPassword
        '
        Me.txtPassword.AcceptsReturn = True
        Me.txtPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPassword.Location = New System.Drawing.Point(173, 72)
        Me.txtPassword.MaxLength = 95
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPassword.Size = New System.Drawing.Size(183, 20)
        Me.txtPassword.TabIndex = 210
        '
        'lblPassword
        '
        Me.lblPassword.BackColor = System.Drawing.Color.Transparent
        Me.lblPassword.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPassword.Location = New System.Drawing.Point(6, 71)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPassword.Size = New System.Drawing.Size(160, 20)
        Me.lblPassword.TabIndex = 215
        Me.lblPassword.Text = "Password :"
        Me.lblPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbAuthentication
        '
        Me.cmbAuthentication.FormattingEnabled = True
        Me.cmbAuthentication.Items.AddRange(New Object() {"Anonymous", "Basic", "NTLM"})
        Me.cmbAuthentication.Location = New System.Drawing.Point(173, 104)
        Me.cmbAuthentication.Name = "cmbAuthentication"
        Me.cmbAuthentication.Size = New System.Drawing.Size(183, 21)
        Me.cmbAuthentication.TabIndex = 211
        '
        'lblAuthentication
        '
        Me.lblAuthentication.BackColor = System.Drawing.Color.Transparent
        Me.lblAuthentication.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAuthentication.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuthentication.Location = New System.Drawing.Point(6, 106)
        Me.lblAuthentication.Name = "lblAuthentication"
        Me.lblAuthentication.Size = New System.Drawing.Size(160, 19)
        Me.lblAuthentication.TabIndex = 214
        Me.lblAuthentication.Text = "Authentication :"
        Me.lblAuthentication.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbDelivery
        '
        Me.cmbDelivery.FormattingEnabled = True
        Me.cmbDelivery.Items.AddRange(New Object() {"Network", "Specified Pickup Directory", "Pickup from IIS"})
        Me.cmbDelivery.Location = New System.Drawing.Point(172, 139)
        Me.cmbDelivery.Name = "cmbDelivery"
        Me.cmbDelivery.Size = New System.Drawing.Size(183, 21)
        Me.cmbDelivery.TabIndex = 212
        '
        'lblDelivery
        '
        Me.lblDelivery.BackColor = System.Drawing.Color.Transparent
        Me.lblDelivery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDelivery.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDelivery.Location = New System.Drawing.Point(6, 141)
        Me.lblDelivery.Name = "lblDelivery"
        Me.lblDelivery.Size = New System.Drawing.Size(160, 19)
        Me.lblDelivery.TabIndex = 213
        Me.lblDelivery.Text = "Delivery Method :"
        Me.lblDelivery.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkUseSMTPAuth
        '
        Me.chkUseSMTPAuth.BackColor = System.Drawing.Color.Transparent
        Me.chkUseSMTPAuth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseSMTPAuth.ForeColor = System.Drawing.Color.RoyalBlue
        Me.chkUseSMTPAuth.Location = New System.Drawing.Point(172, 16)
        Me.chkUseSMTPAuth.Name = "chkUseSMTPAuth"
        Me.chkUseSMTPAuth.Size = New System.Drawing.Size(244, 18)
        Me.chkUseSMTPAuth.TabIndex = 208
        Me.chkUseSMTPAuth.Text = "Use SMTP Server Authentication"
        Me.chkUseSMTPAuth.UseVisualStyleBackColor = False
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.Label6)
        Me.UltraTabPageControl2.Controls.Add(Me.txtPopUsername)
        Me.UltraTabPageControl2.Controls.Add(Me.lblPopPass)
        Me.UltraTabPageControl2.Controls.Add(Me.txtPopPassword)
        Me.UltraTabPageControl2.Controls.Add(Me.lblPopUser)
        Me.UltraTabPageControl2.Controls.Add(Me.chkUseSSLPOP)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(456, 251)
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label6.Location = New System.Drawing.Point(177, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(108, 31)
        Me.Label6.TabIndex = 227
        Me.Label6.Text = vbCrLf & "POP3 Settings"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPopUsername
        '
        Me.txtPopUsername.AcceptsReturn = True
        Me.txtPopUsername.BackColor = System.Drawing.SystemColors.Window
        Me.txtPopUsername.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPopUsername.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPopUsername.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPopUsername.Location = New System.Drawing.Point(180, 54)
        Me.txtPopUsername.MaxLength = 95
        Me.txtPopUsername.Name = "txtPopUsername"
        Me.txtPopUsername.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPopUsername.Size = New System.Drawing.Size(183, 20)
        Me.txtPopUsername.TabIndex = 199
        '
        'lblPopPass
        '
        Me.lblPopPass.BackColor = System.Drawing.Color.Transparent
        Me.lblPopPass.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPopPass.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPopPass.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPopPass.Location = New System.Drawing.Point(10, 87)
        Me.lblPopPass.Name = "lblPopPass"
        Me.lblPopPass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPopPass.Size = New System.Drawing.Size(160, 20)
        Me.lblPopPass.TabIndex = 202
        Me.lblPopPass.Text = "POP3 Password :"
        Me.lblPopPass.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPopPassword
        '
        Me.txtPopPassword.AcceptsReturn = True
        Me.txtPopPassword.AcceptsTab = True
        Me.txtPopPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtPopPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPopPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPopPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPopPassword.Location = New System.Drawing.Point(180, 87)
        Me.txtPopPassword.MaxLength = 95
        Me.txtPopPassword.Name = "txtPopPassword"
        Me.txtPopPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPopPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPopPassword.Size = New System.Drawing.Size(183, 20)
        Me.txtPopPassword.TabIndex = 200
        '
        'lblPopUser
        '
        Me.lblPopUser.BackColor = System.Drawing.Color.Transparent
        Me.lblPopUser.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPopUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPopUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPopUser.Location = New System.Drawing.Point(14, 54)
        Me.lblPopUser.Name = "lblPopUser"
        Me.lblPopUser.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPopUser.Size = New System.Drawing.Size(160, 20)
        Me.lblPopUser.TabIndex = 201
        Me.lblPopUser.Text = "POP3 User Name :"
        Me.lblPopUser.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkUseSSLPOP
        '
        Me.chkUseSSLPOP.AutoSize = True
        Me.chkUseSSLPOP.BackColor = System.Drawing.Color.Transparent
        Me.chkUseSSLPOP.ForeColor = System.Drawing.Color.RoyalBlue
        Me.chkUseSSLPOP.Location = New System.Drawing.Point(180, 128)
        Me.chkUseSSLPOP.Name = "chkUseSSLPOP"
        Me.chkUseSSLPOP.Size = New System.Drawing.Size(114, 17)
        Me.chkUseSSLPOP.TabIndex = 11
        Me.chkUseSSLPOP.Text = "Use SSL for POP3"
        Me.chkUseSSLPOP.UseVisualStyleBackColor = False
        '
        'lblOutgoing
        '
        Me.lblOutgoing.BackColor = System.Drawing.Color.Transparent
        Me.lblOutgoing.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOutgoing.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutgoing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOutgoing.Location = New System.Drawing.Point(25, 81)
        Me.lblOutgoing.Name = "lblOutgoing"
        Me.lblOutgoing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOutgoing.Size = New System.Drawing.Size(160, 17)
        Me.lblOutgoing.TabIndex = 160
        Me.lblOutgoing.Text = "Outgoing Email Address :"
        Me.lblOutgoing.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtEmailFrom
        '
        Me.TxtEmailFrom.AcceptsReturn = True
        Me.TxtEmailFrom.BackColor = System.Drawing.SystemColors.Window
        Me.TxtEmailFrom.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtEmailFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtEmailFrom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtEmailFrom.Location = New System.Drawing.Point(191, 80)
        Me.TxtEmailFrom.MaxLength = 95
        Me.TxtEmailFrom.Name = "TxtEmailFrom"
        Me.TxtEmailFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtEmailFrom.Size = New System.Drawing.Size(184, 20)
        Me.TxtEmailFrom.TabIndex = 3
        '
        'cmdApplyEmailSet
        '
        Me.cmdApplyEmailSet.BackColor = System.Drawing.Color.AliceBlue
        Me.cmdApplyEmailSet.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdApplyEmailSet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdApplyEmailSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdApplyEmailSet.Image = CType(resources.GetObject("cmdApplyEmailSet.Image"), System.Drawing.Image)
        Me.cmdApplyEmailSet.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdApplyEmailSet.Location = New System.Drawing.Point(396, 142)
        Me.cmdApplyEmailSet.Name = "cmdApplyEmailSet"
        Me.cmdApplyEmailSet.Size = New System.Drawing.Size(56, 46)
        Me.cmdApplyEmailSet.TabIndex = 159
        Me.cmdApplyEmailSet.Text = "&Apply"
        Me.cmdApplyEmailSet.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdApplyEmailSet.UseVisualStyleBackColor = False
        '
        'lblSMTP
        '
        Me.lblSMTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSMTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSMTP.Location = New System.Drawing.Point(25, 50)
        Me.lblSMTP.Name = "lblSMTP"
        Me.lblSMTP.Size = New System.Drawing.Size(160, 16)
        Me.lblSMTP.TabIndex = 163
        Me.lblSMTP.Text = "Outgoing Mail Server (SMTP) :"
        Me.lblSMTP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSMTPServer
        '
        Me.txtSMTPServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSMTPServer.Location = New System.Drawing.Point(191, 51)
        Me.txtSMTPServer.Name = "txtSMTPServer"
        Me.txtSMTPServer.Size = New System.Drawing.Size(184, 20)
        Me.txtSMTPServer.TabIndex = 2
        '
        'GroupBox13
        '
        Me.GroupBox13.Location = New System.Drawing.Point(0, 206)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(455, 8)
        Me.GroupBox13.TabIndex = 169
        Me.GroupBox13.TabStop = False
        '
        'lblCredentials
        '
        Me.lblCredentials.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCredentials.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblCredentials.Location = New System.Drawing.Point(-2, 215)
        Me.lblCredentials.Name = "lblCredentials"
        Me.lblCredentials.Size = New System.Drawing.Size(219, 16)
        Me.lblCredentials.TabIndex = 179
        Me.lblCredentials.Text = "Credentials && Other Settings"
        Me.lblCredentials.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPOP
        '
        Me.lblPOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPOP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPOP.Location = New System.Drawing.Point(25, 19)
        Me.lblPOP.Name = "lblPOP"
        Me.lblPOP.Size = New System.Drawing.Size(160, 16)
        Me.lblPOP.TabIndex = 188
        Me.lblPOP.Text = "Incoming Mail Server (POP3) :"
        Me.lblPOP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPOPServer
        '
        Me.txtPOPServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPOPServer.Location = New System.Drawing.Point(191, 19)
        Me.txtPOPServer.Name = "txtPOPServer"
        Me.txtPOPServer.Size = New System.Drawing.Size(184, 20)
        Me.txtPOPServer.TabIndex = 1
        '
        'txtPopPort
        '
        Me.txtPopPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPopPort.Location = New System.Drawing.Point(191, 115)
        Me.txtPopPort.Name = "txtPopPort"
        Me.txtPopPort.Size = New System.Drawing.Size(48, 20)
        Me.txtPopPort.TabIndex = 4
        Me.txtPopPort.Text = "110"
        Me.txtPopPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblPOPPort
        '
        Me.lblPOPPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPOPPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPOPPort.Location = New System.Drawing.Point(25, 116)
        Me.lblPOPPort.Name = "lblPOPPort"
        Me.lblPOPPort.Size = New System.Drawing.Size(160, 16)
        Me.lblPOPPort.TabIndex = 191
        Me.lblPOPPort.Text = "POP3 Server Port :"
        Me.lblPOPPort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSMTPPort
        '
        Me.txtSMTPPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSMTPPort.Location = New System.Drawing.Point(191, 145)
        Me.txtSMTPPort.Name = "txtSMTPPort"
        Me.txtSMTPPort.Size = New System.Drawing.Size(48, 20)
        Me.txtSMTPPort.TabIndex = 5
        Me.txtSMTPPort.Text = "25"
        Me.txtSMTPPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblSmtpPort
        '
        Me.lblSmtpPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSmtpPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSmtpPort.Location = New System.Drawing.Point(25, 149)
        Me.lblSmtpPort.Name = "lblSmtpPort"
        Me.lblSmtpPort.Size = New System.Drawing.Size(160, 16)
        Me.lblSmtpPort.TabIndex = 192
        Me.lblSmtpPort.Text = "SMTP Server Port :"
        Me.lblSmtpPort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.Color.AliceBlue
        Me.cmdHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Image = CType(resources.GetObject("cmdHelp.Image"), System.Drawing.Image)
        Me.cmdHelp.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdHelp.Location = New System.Drawing.Point(334, 142)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(56, 46)
        Me.cmdHelp.TabIndex = 193
        Me.cmdHelp.Text = "&Help"
        Me.cmdHelp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdHelp.UseVisualStyleBackColor = False
        '
        'lblExpand
        '
        Me.lblExpand.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblExpand.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpand.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblExpand.Image = CType(resources.GetObject("lblExpand.Image"), System.Drawing.Image)
        Me.lblExpand.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblExpand.Location = New System.Drawing.Point(198, 171)
        Me.lblExpand.Name = "lblExpand"
        Me.lblExpand.Size = New System.Drawing.Size(117, 17)
        Me.lblExpand.TabIndex = 197
        Me.lblExpand.Text = "Advanced Settings"
        Me.lblExpand.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCollapse
        '
        Me.lblCollapse.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCollapse.Image = CType(resources.GetObject("lblCollapse.Image"), System.Drawing.Image)
        Me.lblCollapse.Location = New System.Drawing.Point(297, 214)
        Me.lblCollapse.Name = "lblCollapse"
        Me.lblCollapse.Size = New System.Drawing.Size(18, 17)
        Me.lblCollapse.TabIndex = 198
        '
        'grpSettings
        '
        Me.grpSettings.Controls.Add(Me.tabTC)
        Me.grpSettings.Controls.Add(Me.lblCollapse)
        Me.grpSettings.Controls.Add(Me.lblExpand)
        Me.grpSettings.Controls.Add(Me.cmdHelp)
        Me.grpSettings.Controls.Add(Me.lblSmtpPort)
        Me.grpSettings.Controls.Add(Me.txtSMTPPort)
        Me.grpSettings.Controls.Add(Me.lblPOPPort)
        Me.grpSettings.Controls.Add(Me.txtPopPort)
        Me.grpSettings.Controls.Add(Me.txtPOPServer)
        Me.grpSettings.Controls.Add(Me.lblPOP)
        Me.grpSettings.Controls.Add(Me.lblCredentials)
        Me.grpSettings.Controls.Add(Me.GroupBox13)
        Me.grpSettings.Controls.Add(Me.txtSMTPServer)
        Me.grpSettings.Controls.Add(Me.lblSMTP)
        Me.grpSettings.Controls.Add(Me.cmdApplyEmailSet)
        Me.grpSettings.Controls.Add(Me.TxtEmailFrom)
        Me.grpSettings.Controls.Add(Me.lblOutgoing)
        Me.grpSettings.Location = New System.Drawing.Point(5, 1)
        Me.grpSettings.Name = "grpSettings"
        Me.grpSettings.Size = New System.Drawing.Size(459, 508)
        Me.grpSettings.TabIndex = 1
        Me.grpSettings.TabStop = False
        '
        'tabTC
        '
        Appearance1.BorderColor = System.Drawing.Color.Silver
        Me.tabTC.Appearance = Appearance1
        Me.tabTC.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tabTC.Controls.Add(Me.UltraTabPageControl1)
        Me.tabTC.Controls.Add(Me.UltraTabPageControl2)
        Me.tabTC.Controls.Add(Me.UltraTabPageControl3)
        Me.tabTC.Location = New System.Drawing.Point(0, 234)
        Me.tabTC.Name = "tabTC"
        Me.tabTC.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tabTC.Size = New System.Drawing.Size(458, 274)
        Me.tabTC.Style = CType(13, Infragistics.Win.UltraWinTabControl.UltraTabControlStyle)
        Me.tabTC.TabIndex = 204
        Me.tabTC.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.TopLeft
        UltraTab1.TabPage = Me.UltraTabPageControl3
        UltraTab1.Text = "Send Email Using"
        UltraTab2.TabPage = Me.UltraTabPageControl1
        UltraTab2.Text = "SMTP"
        UltraTab3.TabPage = Me.UltraTabPageControl2
        UltraTab3.Text = "POP"
        Me.tabTC.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(456, 251)
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(369, 188)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(35, 16)
        Me.Button1.TabIndex = 218
        Me.Button1.Text = "T"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button1.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.CheckBox1.Location = New System.Drawing.Point(179, 225)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(68, 17)
        Me.CheckBox1.TabIndex = 220
        Me.CheckBox1.Text = "Use SSL"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(13, 188)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 16)
        Me.Label1.TabIndex = 219
        Me.Label1.Text = "Directory Name :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox1
        '
        Me.TextBox1.Enabled = False
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(179, 184)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(183, 20)
        Me.TextBox1.TabIndex = 217
        '
        'TextBox2
        '
        Me.TextBox2.AcceptsReturn = True
        Me.TextBox2.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox2.Location = New System.Drawing.Point(180, 54)
        Me.TextBox2.MaxLength = 95
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox2.Size = New System.Drawing.Size(183, 20)
        Me.TextBox2.TabIndex = 209
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(13, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(160, 20)
        Me.Label2.TabIndex = 216
        Me.Label2.Text = "User Name :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox3
        '
        Me.TextBox3.AcceptsReturn = True
        Me.TextBox3.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox3.Location = New System.Drawing.Point(180, 86)
        Me.TextBox3.MaxLength = 95
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBox3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox3.Size = New System.Drawing.Size(183, 20)
        Me.TextBox3.TabIndex = 210
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(13, 85)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(160, 20)
        Me.Label3.TabIndex = 215
        Me.Label3.Text = "Password :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"Anonymous", "Basic", "NTLM"})
        Me.ComboBox1.Location = New System.Drawing.Point(180, 118)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(183, 21)
        Me.ComboBox1.TabIndex = 211
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(13, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(160, 19)
        Me.Label4.TabIndex = 214
        Me.Label4.Text = "Authentication :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"Network", "Specified Pickup Directory", "Pickup from IIS"})
        Me.ComboBox2.Location = New System.Drawing.Point(179, 153)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(183, 21)
        Me.ComboBox2.TabIndex = 212
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(13, 155)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(160, 19)
        Me.Label5.TabIndex = 213
        Me.Label5.Text = "Delivery Method :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CheckBox2
        '
        Me.CheckBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.CheckBox2.Location = New System.Drawing.Point(180, 19)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(244, 29)
        Me.CheckBox2.TabIndex = 208
        Me.CheckBox2.Text = "Use SMTP Server Authentication"
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox3.ForeColor = System.Drawing.Color.RoyalBlue
        Me.CheckBox3.Location = New System.Drawing.Point(179, 220)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(68, 17)
        Me.CheckBox3.TabIndex = 220
        Me.CheckBox3.Text = "Use SSL"
        Me.CheckBox3.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Transparent
        Me.Button2.Enabled = False
        Me.Button2.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(369, 188)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(35, 16)
        Me.Button2.TabIndex = 218
        Me.Button2.Text = "T"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(13, 188)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(160, 16)
        Me.Label7.TabIndex = 219
        Me.Label7.Text = "Directory Name :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox4
        '
        Me.TextBox4.Enabled = False
        Me.TextBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(179, 184)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(183, 20)
        Me.TextBox4.TabIndex = 217
        '
        'TextBox5
        '
        Me.TextBox5.AcceptsReturn = True
        Me.TextBox5.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox5.Location = New System.Drawing.Point(180, 54)
        Me.TextBox5.MaxLength = 95
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox5.Size = New System.Drawing.Size(183, 20)
        Me.TextBox5.TabIndex = 209
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(13, 54)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(160, 20)
        Me.Label9.TabIndex = 216
        Me.Label9.Text = "User Name :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox6
        '
        Me.TextBox6.AcceptsReturn = True
        Me.TextBox6.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox6.Location = New System.Drawing.Point(180, 86)
        Me.TextBox6.MaxLength = 95
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBox6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox6.Size = New System.Drawing.Size(183, 20)
        Me.TextBox6.TabIndex = 210
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(13, 85)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(160, 20)
        Me.Label10.TabIndex = 215
        Me.Label10.Text = "Password :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboBox3
        '
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Items.AddRange(New Object() {"Anonymous", "Basic", "NTLM"})
        Me.ComboBox3.Location = New System.Drawing.Point(180, 118)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(183, 21)
        Me.ComboBox3.TabIndex = 211
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(13, 120)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(160, 19)
        Me.Label11.TabIndex = 214
        Me.Label11.Text = "Authentication :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboBox4
        '
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Items.AddRange(New Object() {"Network", "Specified Pickup Directory", "Pickup from IIS"})
        Me.ComboBox4.Location = New System.Drawing.Point(179, 153)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(183, 21)
        Me.ComboBox4.TabIndex = 212
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(13, 155)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(160, 19)
        Me.Label12.TabIndex = 213
        Me.Label12.Text = "Delivery Method :"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CheckBox4
        '
        Me.CheckBox4.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox4.ForeColor = System.Drawing.Color.RoyalBlue
        Me.CheckBox4.Location = New System.Drawing.Point(180, 19)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(244, 29)
        Me.CheckBox4.TabIndex = 208
        Me.CheckBox4.Text = "Use SMTP Server Authentication"
        Me.CheckBox4.UseVisualStyleBackColor = False
        '
        'cmdSMTPSettings
        '
        Me.cmdSMTPSettings.BackColor = System.Drawing.Color.AliceBlue
        Me.cmdSMTPSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSMTPSettings.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSMTPSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSMTPSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSMTPSettings.Image = CType(resources.GetObject("cmdSMTPSettings.Image"), System.Drawing.Image)
        Me.cmdSMTPSettings.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdSMTPSettings.Location = New System.Drawing.Point(411, 14)
        Me.cmdSMTPSettings.Name = "cmdSMTPSettings"
        Me.cmdSMTPSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSMTPSettings.Size = New System.Drawing.Size(30, 30)
        Me.cmdSMTPSettings.TabIndex = 2
        Me.cmdSMTPSettings.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdSMTPSettings.UseVisualStyleBackColor = False
        '
        'optUseSMTP
        '
        Me.optUseSMTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optUseSMTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optUseSMTP.Location = New System.Drawing.Point(260, 26)
        Me.optUseSMTP.Name = "optUseSMTP"
        Me.optUseSMTP.Size = New System.Drawing.Size(140, 18)
        Me.optUseSMTP.TabIndex = 1
        Me.optUseSMTP.Text = "SMTP Email Settin&gs"
        '
        'optUseMAPI
        '
        Me.optUseMAPI.Checked = True
        Me.optUseMAPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optUseMAPI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optUseMAPI.Location = New System.Drawing.Point(58, 26)
        Me.optUseMAPI.Name = "optUseMAPI"
        Me.optUseMAPI.Size = New System.Drawing.Size(204, 18)
        Me.optUseMAPI.TabIndex = 0
        Me.optUseMAPI.TabStop = True
        Me.optUseMAPI.Text = "MAPI Client ( Outlook, Eudora, ...)"
        '
        'frmEmailSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(469, 216)
        Me.Controls.Add(Me.grpSettings)
        Me.MaximumSize = New System.Drawing.Size(477, 250)
        Me.MinimumSize = New System.Drawing.Size(477, 250)
        Me.Name = "frmEmailSettings"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "Email Settings"
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl1.PerformLayout()
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl2.PerformLayout()
        Me.grpSettings.ResumeLayout(False)
        Me.grpSettings.PerformLayout()
        CType(Me.tabTC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabTC.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblOutgoing As System.Windows.Forms.Label
    Public WithEvents TxtEmailFrom As System.Windows.Forms.TextBox
    Friend WithEvents cmdApplyEmailSet As System.Windows.Forms.Button
    Friend WithEvents lblSMTP As System.Windows.Forms.Label
    Friend WithEvents txtSMTPServer As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCredentials As System.Windows.Forms.Label
    Friend WithEvents chkUseSSLPOP As System.Windows.Forms.CheckBox
    Friend WithEvents lblPOP As System.Windows.Forms.Label
    Friend WithEvents txtPOPServer As System.Windows.Forms.TextBox
    Friend WithEvents txtPopPort As System.Windows.Forms.TextBox
    Friend WithEvents lblPOPPort As System.Windows.Forms.Label
    Friend WithEvents txtSMTPPort As System.Windows.Forms.TextBox
    Friend WithEvents lblSmtpPort As System.Windows.Forms.Label
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents lblExpand As System.Windows.Forms.Label
    Friend WithEvents lblCollapse As System.Windows.Forms.Label
    Public WithEvents txtPopPassword As System.Windows.Forms.TextBox
    Public WithEvents txtPopUsername As System.Windows.Forms.TextBox
    Friend WithEvents lblPopUser As System.Windows.Forms.Label
    Friend WithEvents lblPopPass As System.Windows.Forms.Label
    Friend WithEvents grpSettings As System.Windows.Forms.GroupBox
    Friend WithEvents tabTC As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents cmdPickDir As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDirName As System.Windows.Forms.TextBox
    Public WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblUsername As System.Windows.Forms.Label
    Public WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents cmbAuthentication As System.Windows.Forms.ComboBox
    Friend WithEvents lblAuthentication As System.Windows.Forms.Label
    Friend WithEvents cmbDelivery As System.Windows.Forms.ComboBox
    Friend WithEvents lblDelivery As System.Windows.Forms.Label
    Friend WithEvents chkUseSMTPAuth As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseSSL As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Public WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Public WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents OptSMTP As System.Windows.Forms.RadioButton
    Friend WithEvents OptMAPI As System.Windows.Forms.RadioButton
    Public WithEvents cmdSMTPSettings As System.Windows.Forms.Button
    Friend WithEvents optUseSMTP As System.Windows.Forms.RadioButton
    Friend WithEvents optUseMAPI As System.Windows.Forms.RadioButton
End Class
