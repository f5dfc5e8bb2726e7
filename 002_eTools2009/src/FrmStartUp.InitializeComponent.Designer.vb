Partial Public Class FrmStartUp
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmStartUp))
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab8 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab9 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab12 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab10 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab11 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Label40 = New System.Windows.Forms.Label
        Me.ChkBillDatabase = New System.Windows.Forms.CheckBox
        Me.optOpenSQL = New System.Windows.Forms.RadioButton
        Me.optOpenAccess = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Label41 = New System.Windows.Forms.Label
        Me.GrpSQL = New System.Windows.Forms.GroupBox
        Me.chkUseWinAuth = New System.Windows.Forms.CheckBox
        Me.txtpassword = New System.Windows.Forms.TextBox
        Me.cmbDatabaseName = New System.Windows.Forms.ComboBox
        Me.cmbServerName = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtUserID = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.GrpAccess = New System.Windows.Forms.GroupBox
        Me.cmdbrowse = New System.Windows.Forms.Button
        Me.txtBQFile = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Label42 = New System.Windows.Forms.Label
        Me.txtCoName = New System.Windows.Forms.TextBox
        Me._LblPrompt_0 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Label46 = New System.Windows.Forms.Label
        Me.TxtRegistKey = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.TxtLicenceKey = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.UltraTabPageControl8 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.GrSMTP = New System.Windows.Forms.GroupBox
        Me.txtSendFrom = New System.Windows.Forms.TextBox
        Me.txtSMTPServer = New System.Windows.Forms.TextBox
        Me.chkUseSSL = New System.Windows.Forms.CheckBox
        Me.txtSPort = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.GotoAdvSettings = New System.Windows.Forms.CheckBox
        Me.GrEmailUsing = New System.Windows.Forms.GroupBox
        Me.optUseSMTP = New System.Windows.Forms.RadioButton
        Me.optUseMAPI = New System.Windows.Forms.RadioButton
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.UltraTabPageControl14 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Label66 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.cmbDelivery = New System.Windows.Forms.ComboBox
        Me.cmdPickDir = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtDirName = New System.Windows.Forms.TextBox
        Me.lblDelivery = New System.Windows.Forms.Label
        Me.chkUseSMTPAuth = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.cmbAuthenticate = New System.Windows.Forms.ComboBox
        Me.txtSMTPUserName = New System.Windows.Forms.TextBox
        Me.txtSMTPPassword = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtSMTPPort = New System.Windows.Forms.TextBox
        Me.UltraTabPageControl9 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.TxtEmailFrom = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkUseSSLPOP = New System.Windows.Forms.CheckBox
        Me.Label61 = New System.Windows.Forms.Label
        Me.lblPort = New System.Windows.Forms.Label
        Me.txtPort = New System.Windows.Forms.TextBox
        Me.txtPOPServer = New System.Windows.Forms.TextBox
        Me.txtUserPassword = New System.Windows.Forms.TextBox
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.UltraTabPageControl10 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Label62 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optmailyes = New System.Windows.Forms.RadioButton
        Me.optmailno = New System.Windows.Forms.RadioButton
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtDBEmailTo = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.UltraTabPageControl11 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Label63 = New System.Windows.Forms.Label
        Me.optNever = New System.Windows.Forms.RadioButton
        Me.optCheckemail = New System.Windows.Forms.RadioButton
        Me.ChkAskMe = New System.Windows.Forms.CheckBox
        Me.Frame5 = New System.Windows.Forms.GroupBox
        Me.optQBStartup = New System.Windows.Forms.CheckBox
        Me.optExit = New System.Windows.Forms.CheckBox
        Me.optDaily = New System.Windows.Forms.CheckBox
        Me.optWeekly = New System.Windows.Forms.CheckBox
        Me.optMonthly = New System.Windows.Forms.CheckBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtNotifyMinutes = New System.Windows.Forms.TextBox
        Me.cmbDayOn = New System.Windows.Forms.NumericUpDown
        Me.cmbWeeklyOn = New System.Windows.Forms.ComboBox
        Me._lblStep_6 = New System.Windows.Forms.Label
        Me.UltraTabPageControl12 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmdAutoUpdate = New System.Windows.Forms.Button
        Me.txtAutoUpdatefolder = New System.Windows.Forms.TextBox
        Me.chkAutoUpdateLoc = New System.Windows.Forms.CheckBox
        Me.OptupdateYes = New System.Windows.Forms.RadioButton
        Me.OptupdateNo = New System.Windows.Forms.RadioButton
        Me.Label64 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.UltraTabPageControl13 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.lblBQ = New System.Windows.Forms.LinkLabel
        Me.Label65 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me._lblStep_8 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblsenddatabse = New System.Windows.Forms.Label
        Me.btnFinish = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnPrevious = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblAutoUpdate = New System.Windows.Forms.Label
        Me.lblReceiveData = New System.Windows.Forms.Label
        Me.I = New System.Windows.Forms.Label
        Me.A = New System.Windows.Forms.Label
        Me.lblWelcome = New System.Windows.Forms.Label
        Me.lblDBType = New System.Windows.Forms.Label
        Me.lblBQDB = New System.Windows.Forms.Label
        Me.lblCoName = New System.Windows.Forms.Label
        Me.lblFinish = New System.Windows.Forms.Label
        Me.lblSendData = New System.Windows.Forms.Label
        Me.B = New System.Windows.Forms.Label
        Me.C = New System.Windows.Forms.Label
        Me.D = New System.Windows.Forms.Label
        Me.F = New System.Windows.Forms.Label
        Me.H = New System.Windows.Forms.Label
        Me.G = New System.Windows.Forms.Label
        Me.WzTabcontrol = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.UltraTabPageControl1.SuspendLayout()
        Me.UltraTabPageControl2.SuspendLayout()
        Me.UltraTabPageControl3.SuspendLayout()
        Me.GrpSQL.SuspendLayout()
        Me.GrpAccess.SuspendLayout()
        Me.UltraTabPageControl4.SuspendLayout()
        Me.UltraTabPageControl5.SuspendLayout()
        Me.UltraTabPageControl8.SuspendLayout()
        Me.GrSMTP.SuspendLayout()
        Me.GrEmailUsing.SuspendLayout()
        Me.UltraTabPageControl14.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.UltraTabPageControl9.SuspendLayout()
        Me.UltraTabPageControl10.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.UltraTabPageControl11.SuspendLayout()
        Me.Frame5.SuspendLayout()
        CType(Me.cmbDayOn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl12.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.UltraTabPageControl13.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.WzTabcontrol, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WzTabcontrol.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.Label38)
        Me.UltraTabPageControl1.Controls.Add(Me.Label9)
        Me.UltraTabPageControl1.Controls.Add(Me.Label8)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(1, 21)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(449, 331)
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.SystemColors.Info
        Me.Label38.Location = New System.Drawing.Point(-3, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(453, 50)
        Me.Label38.TabIndex = 52
        Me.Label38.Text = "Welcome"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label9.Location = New System.Drawing.Point(8, 137)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(414, 48)
        Me.Label9.TabIndex = 51
        Me.Label9.Tag = ""
        Me.Label9.Text = "This interview walks you through the setup process for eTools. Here you can selec" & _
            "t a BillQuick Database, assign  users and more..."
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label8.Location = New System.Drawing.Point(9, 94)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(282, 24)
        Me.Label8.TabIndex = 50
        Me.Label8.Tag = ""
        Me.Label8.Text = "Thank you for choosing eTools 2009."
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.Label40)
        Me.UltraTabPageControl2.Controls.Add(Me.ChkBillDatabase)
        Me.UltraTabPageControl2.Controls.Add(Me.optOpenSQL)
        Me.UltraTabPageControl2.Controls.Add(Me.optOpenAccess)
        Me.UltraTabPageControl2.Controls.Add(Me.Label2)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(449, 331)
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.SystemColors.Info
        Me.Label40.Location = New System.Drawing.Point(-2, 0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(452, 49)
        Me.Label40.TabIndex = 57
        Me.Label40.Text = "Select Database Type"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ChkBillDatabase
        '
        Me.ChkBillDatabase.BackColor = System.Drawing.Color.Transparent
        Me.ChkBillDatabase.Checked = True
        Me.ChkBillDatabase.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkBillDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkBillDatabase.ForeColor = System.Drawing.SystemColors.Highlight
        Me.ChkBillDatabase.Location = New System.Drawing.Point(53, 133)
        Me.ChkBillDatabase.Name = "ChkBillDatabase"
        Me.ChkBillDatabase.Size = New System.Drawing.Size(288, 36)
        Me.ChkBillDatabase.TabIndex = 0
        Me.ChkBillDatabase.Text = "Automatically detect my BillQuick Database."
        Me.ChkBillDatabase.UseVisualStyleBackColor = False
        '
        'optOpenSQL
        '
        Me.optOpenSQL.BackColor = System.Drawing.Color.Transparent
        Me.optOpenSQL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.optOpenSQL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optOpenSQL.Location = New System.Drawing.Point(53, 212)
        Me.optOpenSQL.Name = "optOpenSQL"
        Me.optOpenSQL.Size = New System.Drawing.Size(312, 20)
        Me.optOpenSQL.TabIndex = 2
        Me.optOpenSQL.Text = "Open an existing BillQuick Enterprise Database."
        Me.optOpenSQL.UseVisualStyleBackColor = False
        '
        'optOpenAccess
        '
        Me.optOpenAccess.BackColor = System.Drawing.Color.Transparent
        Me.optOpenAccess.Checked = True
        Me.optOpenAccess.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.optOpenAccess.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optOpenAccess.Location = New System.Drawing.Point(53, 180)
        Me.optOpenAccess.Name = "optOpenAccess"
        Me.optOpenAccess.Size = New System.Drawing.Size(326, 20)
        Me.optOpenAccess.TabIndex = 1
        Me.optOpenAccess.TabStop = True
        Me.optOpenAccess.Text = "Open an existing BillQuick Standard Database."
        Me.optOpenAccess.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(3, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(438, 59)
        Me.Label2.TabIndex = 52
        Me.Label2.Tag = ""
        Me.Label2.Text = resources.GetString("Label2.Text")
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.Label41)
        Me.UltraTabPageControl3.Controls.Add(Me.GrpSQL)
        Me.UltraTabPageControl3.Controls.Add(Me.GrpAccess)
        Me.UltraTabPageControl3.Controls.Add(Me.Label12)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(449, 331)
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.SystemColors.Info
        Me.Label41.Location = New System.Drawing.Point(0, 0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(451, 43)
        Me.Label41.TabIndex = 57
        Me.Label41.Text = "Select BillQuick Database"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GrpSQL
        '
        Me.GrpSQL.BackColor = System.Drawing.Color.Transparent
        Me.GrpSQL.Controls.Add(Me.chkUseWinAuth)
        Me.GrpSQL.Controls.Add(Me.txtpassword)
        Me.GrpSQL.Controls.Add(Me.cmbDatabaseName)
        Me.GrpSQL.Controls.Add(Me.cmbServerName)
        Me.GrpSQL.Controls.Add(Me.Label4)
        Me.GrpSQL.Controls.Add(Me.Label5)
        Me.GrpSQL.Controls.Add(Me.txtUserID)
        Me.GrpSQL.Controls.Add(Me.Label6)
        Me.GrpSQL.Controls.Add(Me.Label10)
        Me.GrpSQL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpSQL.ForeColor = System.Drawing.SystemColors.Highlight
        Me.GrpSQL.Location = New System.Drawing.Point(12, 90)
        Me.GrpSQL.Name = "GrpSQL"
        Me.GrpSQL.Size = New System.Drawing.Size(412, 209)
        Me.GrpSQL.TabIndex = 1
        Me.GrpSQL.TabStop = False
        Me.GrpSQL.Text = "BillQuick Enterprise Database"
        '
        'chkUseWinAuth
        '
        Me.chkUseWinAuth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseWinAuth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseWinAuth.Location = New System.Drawing.Point(10, 166)
        Me.chkUseWinAuth.Name = "chkUseWinAuth"
        Me.chkUseWinAuth.Size = New System.Drawing.Size(254, 22)
        Me.chkUseWinAuth.TabIndex = 4
        Me.chkUseWinAuth.Text = "Use Windows Authentication"
        '
        'txtpassword
        '
        Me.txtpassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpassword.Location = New System.Drawing.Point(153, 100)
        Me.txtpassword.Name = "txtpassword"
        Me.txtpassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtpassword.Size = New System.Drawing.Size(214, 20)
        Me.txtpassword.TabIndex = 2
        '
        'cmbDatabaseName
        '
        Me.cmbDatabaseName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDatabaseName.Location = New System.Drawing.Point(153, 126)
        Me.cmbDatabaseName.Name = "cmbDatabaseName"
        Me.cmbDatabaseName.Size = New System.Drawing.Size(214, 21)
        Me.cmbDatabaseName.TabIndex = 3
        '
        'cmbServerName
        '
        Me.cmbServerName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbServerName.Location = New System.Drawing.Point(153, 46)
        Me.cmbServerName.Name = "cmbServerName"
        Me.cmbServerName.Size = New System.Drawing.Size(214, 21)
        Me.cmbServerName.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(51, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 16)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "Database :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(67, 102)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 16)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Password :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtUserID
        '
        Me.txtUserID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserID.Location = New System.Drawing.Point(153, 74)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(214, 20)
        Me.txtUserID.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(55, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(92, 16)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Server Name :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(75, 76)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 16)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "User ID :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrpAccess
        '
        Me.GrpAccess.BackColor = System.Drawing.Color.Transparent
        Me.GrpAccess.Controls.Add(Me.cmdbrowse)
        Me.GrpAccess.Controls.Add(Me.txtBQFile)
        Me.GrpAccess.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpAccess.ForeColor = System.Drawing.SystemColors.Highlight
        Me.GrpAccess.Location = New System.Drawing.Point(12, 90)
        Me.GrpAccess.Name = "GrpAccess"
        Me.GrpAccess.Size = New System.Drawing.Size(394, 160)
        Me.GrpAccess.TabIndex = 0
        Me.GrpAccess.TabStop = False
        Me.GrpAccess.Text = "BillQuick Standard Database"
        '
        'cmdbrowse
        '
        Me.cmdbrowse.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdbrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdbrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdbrowse.Image = CType(resources.GetObject("cmdbrowse.Image"), System.Drawing.Image)
        Me.cmdbrowse.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdbrowse.Location = New System.Drawing.Point(328, 88)
        Me.cmdbrowse.Name = "cmdbrowse"
        Me.cmdbrowse.Size = New System.Drawing.Size(56, 48)
        Me.cmdbrowse.TabIndex = 3
        Me.cmdbrowse.Text = "Bro&wse"
        Me.cmdbrowse.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtBQFile
        '
        Me.txtBQFile.BackColor = System.Drawing.Color.AliceBlue
        Me.txtBQFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBQFile.Location = New System.Drawing.Point(8, 48)
        Me.txtBQFile.Name = "txtBQFile"
        Me.txtBQFile.ReadOnly = True
        Me.txtBQFile.Size = New System.Drawing.Size(376, 20)
        Me.txtBQFile.TabIndex = 2
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label12.Location = New System.Drawing.Point(8, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(405, 30)
        Me.Label12.TabIndex = 54
        Me.Label12.Tag = ""
        Me.Label12.Text = "Please select an existing BillQuick Database you would like to use."
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.Label42)
        Me.UltraTabPageControl4.Controls.Add(Me.txtCoName)
        Me.UltraTabPageControl4.Controls.Add(Me._LblPrompt_0)
        Me.UltraTabPageControl4.Controls.Add(Me.Label24)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(449, 331)
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.SystemColors.Info
        Me.Label42.Location = New System.Drawing.Point(1, 0)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(451, 43)
        Me.Label42.TabIndex = 103
        Me.Label42.Text = "Company Name"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCoName
        '
        Me.txtCoName.AcceptsReturn = True
        Me.txtCoName.BackColor = System.Drawing.SystemColors.Window
        Me.txtCoName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCoName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCoName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCoName.Location = New System.Drawing.Point(51, 176)
        Me.txtCoName.MaxLength = 95
        Me.txtCoName.Name = "txtCoName"
        Me.txtCoName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCoName.Size = New System.Drawing.Size(304, 20)
        Me.txtCoName.TabIndex = 0
        '
        '_LblPrompt_0
        '
        Me._LblPrompt_0.BackColor = System.Drawing.Color.Transparent
        Me._LblPrompt_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._LblPrompt_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._LblPrompt_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._LblPrompt_0.Location = New System.Drawing.Point(48, 141)
        Me._LblPrompt_0.Name = "_LblPrompt_0"
        Me._LblPrompt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._LblPrompt_0.Size = New System.Drawing.Size(296, 17)
        Me._LblPrompt_0.TabIndex = 102
        Me._LblPrompt_0.Text = "Enter your Company Name :"
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label24.Location = New System.Drawing.Point(8, 54)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(418, 66)
        Me.Label24.TabIndex = 100
        Me.Label24.Tag = ""
        Me.Label24.Text = resources.GetString("Label24.Text")
        '
        'UltraTabPageControl5
        '
        Me.UltraTabPageControl5.Controls.Add(Me.Label46)
        Me.UltraTabPageControl5.Controls.Add(Me.TxtRegistKey)
        Me.UltraTabPageControl5.Controls.Add(Me.Label35)
        Me.UltraTabPageControl5.Controls.Add(Me.TxtLicenceKey)
        Me.UltraTabPageControl5.Controls.Add(Me.Label34)
        Me.UltraTabPageControl5.Controls.Add(Me.Label31)
        Me.UltraTabPageControl5.Controls.Add(Me.Label33)
        Me.UltraTabPageControl5.Enabled = False
        Me.UltraTabPageControl5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraTabPageControl5.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl5.Name = "UltraTabPageControl5"
        Me.UltraTabPageControl5.Size = New System.Drawing.Size(449, 331)
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.SystemColors.Info
        Me.Label46.Location = New System.Drawing.Point(0, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(450, 27)
        Me.Label46.TabIndex = 126
        Me.Label46.Text = "Licensing && Registration"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtRegistKey
        '
        Me.TxtRegistKey.AcceptsReturn = True
        Me.TxtRegistKey.BackColor = System.Drawing.SystemColors.Window
        Me.TxtRegistKey.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtRegistKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRegistKey.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtRegistKey.Location = New System.Drawing.Point(30, 236)
        Me.TxtRegistKey.MaxLength = 95
        Me.TxtRegistKey.Name = "TxtRegistKey"
        Me.TxtRegistKey.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRegistKey.Size = New System.Drawing.Size(360, 20)
        Me.TxtRegistKey.TabIndex = 1
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Location = New System.Drawing.Point(27, 215)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label35.Size = New System.Drawing.Size(265, 16)
        Me.Label35.TabIndex = 125
        Me.Label35.Text = "Enter Registration Key :"
        '
        'TxtLicenceKey
        '
        Me.TxtLicenceKey.AcceptsReturn = True
        Me.TxtLicenceKey.BackColor = System.Drawing.SystemColors.Window
        Me.TxtLicenceKey.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtLicenceKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLicenceKey.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtLicenceKey.Location = New System.Drawing.Point(30, 186)
        Me.TxtLicenceKey.MaxLength = 95
        Me.TxtLicenceKey.Name = "TxtLicenceKey"
        Me.TxtLicenceKey.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtLicenceKey.Size = New System.Drawing.Size(360, 20)
        Me.TxtLicenceKey.TabIndex = 0
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Location = New System.Drawing.Point(27, 165)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(265, 17)
        Me.Label34.TabIndex = 123
        Me.Label34.Text = "Enter License Key :"
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label31.Location = New System.Drawing.Point(8, 100)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(400, 32)
        Me.Label31.TabIndex = 121
        Me.Label31.Tag = ""
        Me.Label31.Text = "If you are evaluating eTools 2009, please leave the fields blank and continue to " & _
            "the next screen."
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label33.Location = New System.Drawing.Point(8, 40)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(410, 60)
        Me.Label33.TabIndex = 114
        Me.Label33.Tag = ""
        Me.Label33.Text = "If you have purchased eTools 2009, please enter the license and registration key " & _
            "below. Be sure to enter them exactly as they appear on the document you received" & _
            "."
        '
        'UltraTabPageControl8
        '
        Me.UltraTabPageControl8.Controls.Add(Me.GrSMTP)
        Me.UltraTabPageControl8.Controls.Add(Me.GrEmailUsing)
        Me.UltraTabPageControl8.Controls.Add(Me.Label60)
        Me.UltraTabPageControl8.Controls.Add(Me.Label30)
        Me.UltraTabPageControl8.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl8.Name = "UltraTabPageControl8"
        Me.UltraTabPageControl8.Size = New System.Drawing.Size(449, 331)
        '
        'GrSMTP
        '
        Me.GrSMTP.BackColor = System.Drawing.Color.Transparent
        Me.GrSMTP.Controls.Add(Me.txtSendFrom)
        Me.GrSMTP.Controls.Add(Me.txtSMTPServer)
        Me.GrSMTP.Controls.Add(Me.chkUseSSL)
        Me.GrSMTP.Controls.Add(Me.txtSPort)
        Me.GrSMTP.Controls.Add(Me.Label39)
        Me.GrSMTP.Controls.Add(Me.Label44)
        Me.GrSMTP.Controls.Add(Me.Label45)
        Me.GrSMTP.Controls.Add(Me.GotoAdvSettings)
        Me.GrSMTP.Location = New System.Drawing.Point(8, 183)
        Me.GrSMTP.Name = "GrSMTP"
        Me.GrSMTP.Size = New System.Drawing.Size(430, 135)
        Me.GrSMTP.TabIndex = 166
        Me.GrSMTP.TabStop = False
        Me.GrSMTP.Text = "SMTP Settings"
        '
        'txtSendFrom
        '
        Me.txtSendFrom.AcceptsReturn = True
        Me.txtSendFrom.BackColor = System.Drawing.SystemColors.Window
        Me.txtSendFrom.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSendFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSendFrom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSendFrom.Location = New System.Drawing.Point(147, 13)
        Me.txtSendFrom.MaxLength = 95
        Me.txtSendFrom.Name = "txtSendFrom"
        Me.txtSendFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSendFrom.Size = New System.Drawing.Size(274, 22)
        Me.txtSendFrom.TabIndex = 1
        '
        'txtSMTPServer
        '
        Me.txtSMTPServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSMTPServer.Location = New System.Drawing.Point(147, 45)
        Me.txtSMTPServer.Name = "txtSMTPServer"
        Me.txtSMTPServer.Size = New System.Drawing.Size(274, 22)
        Me.txtSMTPServer.TabIndex = 2
        '
        'chkUseSSL
        '
        Me.chkUseSSL.AutoSize = True
        Me.chkUseSSL.BackColor = System.Drawing.Color.Transparent
        Me.chkUseSSL.ForeColor = System.Drawing.Color.RoyalBlue
        Me.chkUseSSL.Location = New System.Drawing.Point(224, 80)
        Me.chkUseSSL.Name = "chkUseSSL"
        Me.chkUseSSL.Size = New System.Drawing.Size(80, 20)
        Me.chkUseSSL.TabIndex = 164
        Me.chkUseSSL.Text = "Use SSL"
        Me.chkUseSSL.UseVisualStyleBackColor = False
        '
        'txtSPort
        '
        Me.txtSPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSPort.Location = New System.Drawing.Point(147, 77)
        Me.txtSPort.Name = "txtSPort"
        Me.txtSPort.Size = New System.Drawing.Size(48, 22)
        Me.txtSPort.TabIndex = 3
        Me.txtSPort.Text = "25"
        Me.txtSPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(103, 80)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(38, 16)
        Me.Label39.TabIndex = 158
        Me.Label39.Text = "Port :"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label44.Location = New System.Drawing.Point(77, 16)
        Me.Label44.Name = "Label44"
        Me.Label44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label44.Size = New System.Drawing.Size(64, 13)
        Me.Label44.TabIndex = 150
        Me.Label44.Text = "Email From :"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label45
        '
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label45.Location = New System.Drawing.Point(1, 47)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(140, 23)
        Me.Label45.TabIndex = 159
        Me.Label45.Text = "Outgoing Mail Server : "
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GotoAdvSettings
        '
        Me.GotoAdvSettings.BackColor = System.Drawing.Color.Transparent
        Me.GotoAdvSettings.Checked = True
        Me.GotoAdvSettings.CheckState = System.Windows.Forms.CheckState.Checked
        Me.GotoAdvSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GotoAdvSettings.ForeColor = System.Drawing.SystemColors.Highlight
        Me.GotoAdvSettings.Location = New System.Drawing.Point(147, 110)
        Me.GotoAdvSettings.Name = "GotoAdvSettings"
        Me.GotoAdvSettings.Size = New System.Drawing.Size(236, 20)
        Me.GotoAdvSettings.TabIndex = 4
        Me.GotoAdvSettings.Text = "Goto Advanced SMTP Settings"
        Me.GotoAdvSettings.UseVisualStyleBackColor = False
        '
        'GrEmailUsing
        '
        Me.GrEmailUsing.BackColor = System.Drawing.Color.Transparent
        Me.GrEmailUsing.Controls.Add(Me.optUseSMTP)
        Me.GrEmailUsing.Controls.Add(Me.optUseMAPI)
        Me.GrEmailUsing.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrEmailUsing.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GrEmailUsing.Location = New System.Drawing.Point(8, 120)
        Me.GrEmailUsing.Name = "GrEmailUsing"
        Me.GrEmailUsing.Size = New System.Drawing.Size(430, 52)
        Me.GrEmailUsing.TabIndex = 165
        Me.GrEmailUsing.TabStop = False
        Me.GrEmailUsing.Text = "Send Email Using"
        '
        'optUseSMTP
        '
        Me.optUseSMTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optUseSMTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optUseSMTP.Location = New System.Drawing.Point(191, 19)
        Me.optUseSMTP.Name = "optUseSMTP"
        Me.optUseSMTP.Size = New System.Drawing.Size(56, 18)
        Me.optUseSMTP.TabIndex = 1
        Me.optUseSMTP.Text = "SMTP"
        '
        'optUseMAPI
        '
        Me.optUseMAPI.Checked = True
        Me.optUseMAPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optUseMAPI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optUseMAPI.Location = New System.Drawing.Point(63, 19)
        Me.optUseMAPI.Name = "optUseMAPI"
        Me.optUseMAPI.Size = New System.Drawing.Size(56, 18)
        Me.optUseMAPI.TabIndex = 0
        Me.optUseMAPI.TabStop = True
        Me.optUseMAPI.Text = "MAPI"
        '
        'Label60
        '
        Me.Label60.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.ForeColor = System.Drawing.SystemColors.Info
        Me.Label60.Location = New System.Drawing.Point(-1, 0)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(450, 42)
        Me.Label60.TabIndex = 163
        Me.Label60.Text = "Send eTools Data - Settings"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label30.Location = New System.Drawing.Point(9, 53)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(406, 64)
        Me.Label30.TabIndex = 130
        Me.Label30.Tag = ""
        Me.Label30.Text = "eTools has the ability to send data via email. This requires you to provide SMTP " & _
            "server name  and the email address of the sender . (You can ask your System Admin" & _
            "istrator for the details)"
        '
        'UltraTabPageControl14
        '
        Me.UltraTabPageControl14.Controls.Add(Me.Label66)
        Me.UltraTabPageControl14.Controls.Add(Me.GroupBox5)
        Me.UltraTabPageControl14.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl14.Name = "UltraTabPageControl14"
        Me.UltraTabPageControl14.Size = New System.Drawing.Size(449, 331)
        '
        'Label66
        '
        Me.Label66.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.ForeColor = System.Drawing.SystemColors.Info
        Me.Label66.Location = New System.Drawing.Point(0, 6)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(450, 44)
        Me.Label66.TabIndex = 53
        Me.Label66.Text = "Advanced SMTP Server Authentication Settings"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.cmbDelivery)
        Me.GroupBox5.Controls.Add(Me.cmdPickDir)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Controls.Add(Me.txtDirName)
        Me.GroupBox5.Controls.Add(Me.lblDelivery)
        Me.GroupBox5.Controls.Add(Me.chkUseSMTPAuth)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Controls.Add(Me.Label21)
        Me.GroupBox5.Controls.Add(Me.cmbAuthenticate)
        Me.GroupBox5.Controls.Add(Me.txtSMTPUserName)
        Me.GroupBox5.Controls.Add(Me.txtSMTPPassword)
        Me.GroupBox5.Controls.Add(Me.Label32)
        Me.GroupBox5.Controls.Add(Me.txtSMTPPort)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.SystemColors.Highlight
        Me.GroupBox5.Location = New System.Drawing.Point(8, 64)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(434, 263)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        '
        'cmbDelivery
        '
        Me.cmbDelivery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDelivery.Items.AddRange(New Object() {"Network", "Specified Pickup Directory", "Pickup from IIS"})
        Me.cmbDelivery.Location = New System.Drawing.Point(186, 89)
        Me.cmbDelivery.Name = "cmbDelivery"
        Me.cmbDelivery.Size = New System.Drawing.Size(198, 21)
        Me.cmbDelivery.TabIndex = 200
        '
        'cmdPickDir
        '
        Me.cmdPickDir.Enabled = False
        Me.cmdPickDir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPickDir.Location = New System.Drawing.Point(387, 117)
        Me.cmdPickDir.Name = "cmdPickDir"
        Me.cmdPickDir.Size = New System.Drawing.Size(32, 25)
        Me.cmdPickDir.TabIndex = 198
        Me.cmdPickDir.Text = ". . . "
        Me.cmdPickDir.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPickDir.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(20, 122)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 16)
        Me.Label1.TabIndex = 199
        Me.Label1.Text = "Folder Name :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDirName
        '
        Me.txtDirName.Enabled = False
        Me.txtDirName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDirName.Location = New System.Drawing.Point(186, 120)
        Me.txtDirName.Name = "txtDirName"
        Me.txtDirName.Size = New System.Drawing.Size(198, 20)
        Me.txtDirName.TabIndex = 197
        '
        'lblDelivery
        '
        Me.lblDelivery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDelivery.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDelivery.Location = New System.Drawing.Point(20, 90)
        Me.lblDelivery.Name = "lblDelivery"
        Me.lblDelivery.Size = New System.Drawing.Size(160, 19)
        Me.lblDelivery.TabIndex = 184
        Me.lblDelivery.Text = "Delivery Method :"
        Me.lblDelivery.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkUseSMTPAuth
        '
        Me.chkUseSMTPAuth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseSMTPAuth.ForeColor = System.Drawing.SystemColors.Highlight
        Me.chkUseSMTPAuth.Location = New System.Drawing.Point(46, 18)
        Me.chkUseSMTPAuth.Name = "chkUseSMTPAuth"
        Me.chkUseSMTPAuth.Size = New System.Drawing.Size(224, 27)
        Me.chkUseSMTPAuth.TabIndex = 0
        Me.chkUseSMTPAuth.Text = "Use SMTP Server Authentication"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(20, 58)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(160, 16)
        Me.Label7.TabIndex = 181
        Me.Label7.Text = "Authenticate :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(20, 152)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(160, 16)
        Me.Label13.TabIndex = 180
        Me.Label13.Text = "User Name :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(20, 178)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(160, 16)
        Me.Label21.TabIndex = 179
        Me.Label21.Text = "Password :"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbAuthenticate
        '
        Me.cmbAuthenticate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAuthenticate.Items.AddRange(New Object() {"Anonymous", "Basic", "NTLM"})
        Me.cmbAuthenticate.Location = New System.Drawing.Point(186, 56)
        Me.cmbAuthenticate.Name = "cmbAuthenticate"
        Me.cmbAuthenticate.Size = New System.Drawing.Size(198, 21)
        Me.cmbAuthenticate.TabIndex = 1
        Me.cmbAuthenticate.Text = "Basic"
        '
        'txtSMTPUserName
        '
        Me.txtSMTPUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSMTPUserName.Location = New System.Drawing.Point(186, 150)
        Me.txtSMTPUserName.Name = "txtSMTPUserName"
        Me.txtSMTPUserName.Size = New System.Drawing.Size(198, 20)
        Me.txtSMTPUserName.TabIndex = 3
        Me.txtSMTPUserName.Tag = ""
        '
        'txtSMTPPassword
        '
        Me.txtSMTPPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSMTPPassword.Location = New System.Drawing.Point(186, 176)
        Me.txtSMTPPassword.Name = "txtSMTPPassword"
        Me.txtSMTPPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSMTPPassword.Size = New System.Drawing.Size(198, 20)
        Me.txtSMTPPassword.TabIndex = 4
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(20, 210)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(160, 16)
        Me.Label32.TabIndex = 178
        Me.Label32.Text = "SMTP Server Port :"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSMTPPort
        '
        Me.txtSMTPPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSMTPPort.Location = New System.Drawing.Point(186, 206)
        Me.txtSMTPPort.Name = "txtSMTPPort"
        Me.txtSMTPPort.Size = New System.Drawing.Size(48, 20)
        Me.txtSMTPPort.TabIndex = 7
        Me.txtSMTPPort.Text = "25"
        Me.txtSMTPPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'UltraTabPageControl9
        '
        Me.UltraTabPageControl9.Controls.Add(Me.TxtEmailFrom)
        Me.UltraTabPageControl9.Controls.Add(Me.Label3)
        Me.UltraTabPageControl9.Controls.Add(Me.chkUseSSLPOP)
        Me.UltraTabPageControl9.Controls.Add(Me.Label61)
        Me.UltraTabPageControl9.Controls.Add(Me.lblPort)
        Me.UltraTabPageControl9.Controls.Add(Me.txtPort)
        Me.UltraTabPageControl9.Controls.Add(Me.txtPOPServer)
        Me.UltraTabPageControl9.Controls.Add(Me.txtUserPassword)
        Me.UltraTabPageControl9.Controls.Add(Me.txtUserName)
        Me.UltraTabPageControl9.Controls.Add(Me.Label26)
        Me.UltraTabPageControl9.Controls.Add(Me.Label27)
        Me.UltraTabPageControl9.Controls.Add(Me.Label28)
        Me.UltraTabPageControl9.Controls.Add(Me.Label37)
        Me.UltraTabPageControl9.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl9.Name = "UltraTabPageControl9"
        Me.UltraTabPageControl9.Size = New System.Drawing.Size(449, 331)
        '
        'TxtEmailFrom
        '
        Me.TxtEmailFrom.AcceptsReturn = True
        Me.TxtEmailFrom.BackColor = System.Drawing.SystemColors.Window
        Me.TxtEmailFrom.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtEmailFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtEmailFrom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtEmailFrom.Location = New System.Drawing.Point(134, 268)
        Me.TxtEmailFrom.MaxLength = 95
        Me.TxtEmailFrom.Name = "TxtEmailFrom"
        Me.TxtEmailFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtEmailFrom.Size = New System.Drawing.Size(267, 20)
        Me.TxtEmailFrom.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 269)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(120, 19)
        Me.Label3.TabIndex = 129
        Me.Label3.Text = "Email Address:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkUseSSLPOP
        '
        Me.chkUseSSLPOP.AutoSize = True
        Me.chkUseSSLPOP.BackColor = System.Drawing.Color.Transparent
        Me.chkUseSSLPOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseSSLPOP.ForeColor = System.Drawing.Color.RoyalBlue
        Me.chkUseSSLPOP.Location = New System.Drawing.Point(134, 228)
        Me.chkUseSSLPOP.Name = "chkUseSSLPOP"
        Me.chkUseSSLPOP.Size = New System.Drawing.Size(108, 17)
        Me.chkUseSSLPOP.TabIndex = 166
        Me.chkUseSSLPOP.Text = "Use SSL for POP"
        Me.chkUseSSLPOP.UseVisualStyleBackColor = False
        '
        'Label61
        '
        Me.Label61.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.ForeColor = System.Drawing.SystemColors.Info
        Me.Label61.Location = New System.Drawing.Point(0, 0)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(450, 41)
        Me.Label61.TabIndex = 154
        Me.Label61.Text = "Receive eTools Data - Settings"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPort
        '
        Me.lblPort.BackColor = System.Drawing.Color.Transparent
        Me.lblPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPort.Location = New System.Drawing.Point(330, 201)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(36, 16)
        Me.lblPort.TabIndex = 145
        Me.lblPort.Text = "Port :"
        '
        'txtPort
        '
        Me.txtPort.Location = New System.Drawing.Point(373, 198)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(48, 22)
        Me.txtPort.TabIndex = 3
        Me.txtPort.Text = "110"
        Me.txtPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPOPServer
        '
        Me.txtPOPServer.Location = New System.Drawing.Point(134, 138)
        Me.txtPOPServer.Name = "txtPOPServer"
        Me.txtPOPServer.Size = New System.Drawing.Size(287, 22)
        Me.txtPOPServer.TabIndex = 0
        '
        'txtUserPassword
        '
        Me.txtUserPassword.Location = New System.Drawing.Point(134, 198)
        Me.txtUserPassword.Name = "txtUserPassword"
        Me.txtUserPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtUserPassword.Size = New System.Drawing.Size(175, 22)
        Me.txtUserPassword.TabIndex = 2
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(134, 168)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(287, 22)
        Me.txtUserName.TabIndex = 1
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(8, 141)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(120, 16)
        Me.Label26.TabIndex = 144
        Me.Label26.Text = "POP3 Server Name :"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(8, 201)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(120, 16)
        Me.Label27.TabIndex = 143
        Me.Label27.Text = "Password :"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(8, 171)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(120, 16)
        Me.Label28.TabIndex = 142
        Me.Label28.Text = "User Account :"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label37.Location = New System.Drawing.Point(19, 46)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label37.Size = New System.Drawing.Size(402, 95)
        Me.Label37.TabIndex = 128
        Me.Label37.Tag = ""
        Me.Label37.Text = resources.GetString("Label37.Text")
        '
        'UltraTabPageControl10
        '
        Me.UltraTabPageControl10.Controls.Add(Me.Label62)
        Me.UltraTabPageControl10.Controls.Add(Me.GroupBox1)
        Me.UltraTabPageControl10.Controls.Add(Me.Label20)
        Me.UltraTabPageControl10.Controls.Add(Me.txtDBEmailTo)
        Me.UltraTabPageControl10.Controls.Add(Me.Label25)
        Me.UltraTabPageControl10.Controls.Add(Me.Label11)
        Me.UltraTabPageControl10.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl10.Name = "UltraTabPageControl10"
        Me.UltraTabPageControl10.Size = New System.Drawing.Size(449, 331)
        '
        'Label62
        '
        Me.Label62.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.ForeColor = System.Drawing.SystemColors.Info
        Me.Label62.Location = New System.Drawing.Point(-1, 0)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(450, 42)
        Me.Label62.TabIndex = 136
        Me.Label62.Text = "Distribute Database"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.optmailyes)
        Me.GroupBox1.Controls.Add(Me.optmailno)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.Highlight
        Me.GroupBox1.Location = New System.Drawing.Point(58, 213)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(320, 62)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Send your Database?"
        '
        'optmailyes
        '
        Me.optmailyes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optmailyes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optmailyes.Location = New System.Drawing.Point(103, 27)
        Me.optmailyes.Name = "optmailyes"
        Me.optmailyes.Size = New System.Drawing.Size(61, 20)
        Me.optmailyes.TabIndex = 0
        Me.optmailyes.Text = "Yes"
        '
        'optmailno
        '
        Me.optmailno.Checked = True
        Me.optmailno.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optmailno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optmailno.Location = New System.Drawing.Point(173, 27)
        Me.optmailno.Name = "optmailno"
        Me.optmailno.Size = New System.Drawing.Size(45, 20)
        Me.optmailno.TabIndex = 1
        Me.optmailno.TabStop = True
        Me.optmailno.Text = "No"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label20.Location = New System.Drawing.Point(9, 54)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(409, 77)
        Me.Label20.TabIndex = 134
        Me.Label20.Tag = ""
        Me.Label20.Text = resources.GetString("Label20.Text")
        '
        'txtDBEmailTo
        '
        Me.txtDBEmailTo.AcceptsReturn = True
        Me.txtDBEmailTo.BackColor = System.Drawing.SystemColors.Window
        Me.txtDBEmailTo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDBEmailTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDBEmailTo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDBEmailTo.Location = New System.Drawing.Point(60, 149)
        Me.txtDBEmailTo.MaxLength = 95
        Me.txtDBEmailTo.Name = "txtDBEmailTo"
        Me.txtDBEmailTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDBEmailTo.Size = New System.Drawing.Size(318, 20)
        Me.txtDBEmailTo.TabIndex = 0
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(60, 131)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(112, 17)
        Me.Label25.TabIndex = 133
        Me.Label25.Text = "Email addresses :"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(60, 172)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(336, 19)
        Me.Label11.TabIndex = 63
        Me.Label11.Text = "Separate multiple email addresses with a comma"
        '
        'UltraTabPageControl11
        '
        Me.UltraTabPageControl11.Controls.Add(Me.Label63)
        Me.UltraTabPageControl11.Controls.Add(Me.optNever)
        Me.UltraTabPageControl11.Controls.Add(Me.optCheckemail)
        Me.UltraTabPageControl11.Controls.Add(Me.ChkAskMe)
        Me.UltraTabPageControl11.Controls.Add(Me.Frame5)
        Me.UltraTabPageControl11.Controls.Add(Me._lblStep_6)
        Me.UltraTabPageControl11.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl11.Name = "UltraTabPageControl11"
        Me.UltraTabPageControl11.Size = New System.Drawing.Size(449, 331)
        '
        'Label63
        '
        Me.Label63.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.ForeColor = System.Drawing.SystemColors.Info
        Me.Label63.Location = New System.Drawing.Point(-3, 0)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(451, 43)
        Me.Label63.TabIndex = 137
        Me.Label63.Text = "Automatic Email"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optNever
        '
        Me.optNever.BackColor = System.Drawing.Color.Transparent
        Me.optNever.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNever.Location = New System.Drawing.Point(191, 104)
        Me.optNever.Name = "optNever"
        Me.optNever.Size = New System.Drawing.Size(151, 23)
        Me.optNever.TabIndex = 0
        Me.optNever.Text = "Never"
        Me.optNever.UseVisualStyleBackColor = False
        '
        'optCheckemail
        '
        Me.optCheckemail.BackColor = System.Drawing.Color.Transparent
        Me.optCheckemail.Checked = True
        Me.optCheckemail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCheckemail.Location = New System.Drawing.Point(27, 104)
        Me.optCheckemail.Name = "optCheckemail"
        Me.optCheckemail.Size = New System.Drawing.Size(103, 23)
        Me.optCheckemail.TabIndex = 1
        Me.optCheckemail.TabStop = True
        Me.optCheckemail.Text = "Check email"
        Me.optCheckemail.UseVisualStyleBackColor = False
        '
        'ChkAskMe
        '
        Me.ChkAskMe.BackColor = System.Drawing.Color.Transparent
        Me.ChkAskMe.Checked = True
        Me.ChkAskMe.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkAskMe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkAskMe.Location = New System.Drawing.Point(27, 300)
        Me.ChkAskMe.Name = "ChkAskMe"
        Me.ChkAskMe.Size = New System.Drawing.Size(352, 19)
        Me.ChkAskMe.TabIndex = 10
        Me.ChkAskMe.Text = "Ask me before downloading data."
        Me.ChkAskMe.UseVisualStyleBackColor = False
        '
        'Frame5
        '
        Me.Frame5.BackColor = System.Drawing.Color.Transparent
        Me.Frame5.Controls.Add(Me.optQBStartup)
        Me.Frame5.Controls.Add(Me.optExit)
        Me.Frame5.Controls.Add(Me.optDaily)
        Me.Frame5.Controls.Add(Me.optWeekly)
        Me.Frame5.Controls.Add(Me.optMonthly)
        Me.Frame5.Controls.Add(Me.Label29)
        Me.Frame5.Controls.Add(Me.txtNotifyMinutes)
        Me.Frame5.Controls.Add(Me.cmbDayOn)
        Me.Frame5.Controls.Add(Me.cmbWeeklyOn)
        Me.Frame5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame5.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Frame5.Location = New System.Drawing.Point(25, 132)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame5.Size = New System.Drawing.Size(368, 162)
        Me.Frame5.TabIndex = 2
        Me.Frame5.TabStop = False
        Me.Frame5.Text = "Select frequency"
        '
        'optQBStartup
        '
        Me.optQBStartup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optQBStartup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optQBStartup.Location = New System.Drawing.Point(128, 30)
        Me.optQBStartup.Name = "optQBStartup"
        Me.optQBStartup.Size = New System.Drawing.Size(93, 19)
        Me.optQBStartup.TabIndex = 1
        Me.optQBStartup.Text = "On StartUp"
        '
        'optExit
        '
        Me.optExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optExit.Location = New System.Drawing.Point(15, 30)
        Me.optExit.Name = "optExit"
        Me.optExit.Size = New System.Drawing.Size(93, 19)
        Me.optExit.TabIndex = 0
        Me.optExit.Text = "On Exit"
        '
        'optDaily
        '
        Me.optDaily.Checked = True
        Me.optDaily.CheckState = System.Windows.Forms.CheckState.Checked
        Me.optDaily.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDaily.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDaily.Location = New System.Drawing.Point(15, 60)
        Me.optDaily.Name = "optDaily"
        Me.optDaily.Size = New System.Drawing.Size(87, 19)
        Me.optDaily.TabIndex = 2
        Me.optDaily.Text = "Daily every"
        '
        'optWeekly
        '
        Me.optWeekly.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optWeekly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optWeekly.Location = New System.Drawing.Point(15, 90)
        Me.optWeekly.Name = "optWeekly"
        Me.optWeekly.Size = New System.Drawing.Size(105, 19)
        Me.optWeekly.TabIndex = 4
        Me.optWeekly.Text = "Weekly every"
        '
        'optMonthly
        '
        Me.optMonthly.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optMonthly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMonthly.Location = New System.Drawing.Point(15, 120)
        Me.optMonthly.Name = "optMonthly"
        Me.optMonthly.Size = New System.Drawing.Size(111, 19)
        Me.optMonthly.TabIndex = 6
        Me.optMonthly.Text = "Monthly on"
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(180, 57)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(58, 24)
        Me.Label29.TabIndex = 18
        Me.Label29.Text = "minutes"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNotifyMinutes
        '
        Me.txtNotifyMinutes.Location = New System.Drawing.Point(126, 59)
        Me.txtNotifyMinutes.Name = "txtNotifyMinutes"
        Me.txtNotifyMinutes.Size = New System.Drawing.Size(48, 21)
        Me.txtNotifyMinutes.TabIndex = 3
        Me.txtNotifyMinutes.Text = "60"
        Me.txtNotifyMinutes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmbDayOn
        '
        Me.cmbDayOn.Location = New System.Drawing.Point(126, 119)
        Me.cmbDayOn.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.cmbDayOn.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.cmbDayOn.Name = "cmbDayOn"
        Me.cmbDayOn.Size = New System.Drawing.Size(64, 21)
        Me.cmbDayOn.TabIndex = 7
        Me.cmbDayOn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.cmbDayOn.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmbWeeklyOn
        '
        Me.cmbWeeklyOn.BackColor = System.Drawing.SystemColors.Window
        Me.cmbWeeklyOn.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbWeeklyOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbWeeklyOn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbWeeklyOn.Items.AddRange(New Object() {"Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday"})
        Me.cmbWeeklyOn.Location = New System.Drawing.Point(126, 89)
        Me.cmbWeeklyOn.Name = "cmbWeeklyOn"
        Me.cmbWeeklyOn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbWeeklyOn.Size = New System.Drawing.Size(88, 21)
        Me.cmbWeeklyOn.TabIndex = 5
        Me.cmbWeeklyOn.Text = "Friday"
        '
        '_lblStep_6
        '
        Me._lblStep_6.BackColor = System.Drawing.Color.Transparent
        Me._lblStep_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStep_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblStep_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblStep_6.Location = New System.Drawing.Point(9, 48)
        Me._lblStep_6.Name = "_lblStep_6"
        Me._lblStep_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStep_6.Size = New System.Drawing.Size(400, 60)
        Me._lblStep_6.TabIndex = 82
        Me._lblStep_6.Tag = "2011"
        Me._lblStep_6.Text = "If you have assigned a dedicated email address for eTools, it can automatically c" & _
            "heck email and save the attached eTools files. Please specify how often you woul" & _
            "d like eTools to check email."
        '
        'UltraTabPageControl12
        '
        Me.UltraTabPageControl12.Controls.Add(Me.GroupBox2)
        Me.UltraTabPageControl12.Controls.Add(Me.Label64)
        Me.UltraTabPageControl12.Controls.Add(Me.Label22)
        Me.UltraTabPageControl12.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl12.Name = "UltraTabPageControl12"
        Me.UltraTabPageControl12.Size = New System.Drawing.Size(449, 331)
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.cmdAutoUpdate)
        Me.GroupBox2.Controls.Add(Me.txtAutoUpdatefolder)
        Me.GroupBox2.Controls.Add(Me.chkAutoUpdateLoc)
        Me.GroupBox2.Controls.Add(Me.OptupdateYes)
        Me.GroupBox2.Controls.Add(Me.OptupdateNo)
        Me.GroupBox2.Location = New System.Drawing.Point(30, 126)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(382, 124)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'cmdAutoUpdate
        '
        Me.cmdAutoUpdate.BackColor = System.Drawing.Color.AliceBlue
        Me.cmdAutoUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAutoUpdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAutoUpdate.Image = CType(resources.GetObject("cmdAutoUpdate.Image"), System.Drawing.Image)
        Me.cmdAutoUpdate.Location = New System.Drawing.Point(333, 82)
        Me.cmdAutoUpdate.Name = "cmdAutoUpdate"
        Me.cmdAutoUpdate.Size = New System.Drawing.Size(30, 26)
        Me.cmdAutoUpdate.TabIndex = 4
        Me.cmdAutoUpdate.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAutoUpdate.UseVisualStyleBackColor = False
        '
        'txtAutoUpdatefolder
        '
        Me.txtAutoUpdatefolder.BackColor = System.Drawing.Color.AliceBlue
        Me.txtAutoUpdatefolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAutoUpdatefolder.Location = New System.Drawing.Point(23, 88)
        Me.txtAutoUpdatefolder.Name = "txtAutoUpdatefolder"
        Me.txtAutoUpdatefolder.ReadOnly = True
        Me.txtAutoUpdatefolder.Size = New System.Drawing.Size(304, 20)
        Me.txtAutoUpdatefolder.TabIndex = 3
        '
        'chkAutoUpdateLoc
        '
        Me.chkAutoUpdateLoc.BackColor = System.Drawing.Color.Transparent
        Me.chkAutoUpdateLoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutoUpdateLoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoUpdateLoc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAutoUpdateLoc.Location = New System.Drawing.Point(24, 64)
        Me.chkAutoUpdateLoc.Name = "chkAutoUpdateLoc"
        Me.chkAutoUpdateLoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutoUpdateLoc.Size = New System.Drawing.Size(296, 19)
        Me.chkAutoUpdateLoc.TabIndex = 2
        Me.chkAutoUpdateLoc.Text = "Use this Location for Automatic Update Files"
        Me.chkAutoUpdateLoc.UseVisualStyleBackColor = False
        '
        'OptupdateYes
        '
        Me.OptupdateYes.ForeColor = System.Drawing.SystemColors.Highlight
        Me.OptupdateYes.Location = New System.Drawing.Point(88, 25)
        Me.OptupdateYes.Name = "OptupdateYes"
        Me.OptupdateYes.Size = New System.Drawing.Size(56, 24)
        Me.OptupdateYes.TabIndex = 0
        Me.OptupdateYes.Text = "Yes"
        '
        'OptupdateNo
        '
        Me.OptupdateNo.Checked = True
        Me.OptupdateNo.ForeColor = System.Drawing.SystemColors.Highlight
        Me.OptupdateNo.Location = New System.Drawing.Point(176, 25)
        Me.OptupdateNo.Name = "OptupdateNo"
        Me.OptupdateNo.Size = New System.Drawing.Size(48, 24)
        Me.OptupdateNo.TabIndex = 1
        Me.OptupdateNo.TabStop = True
        Me.OptupdateNo.Text = "No"
        '
        'Label64
        '
        Me.Label64.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.ForeColor = System.Drawing.SystemColors.Info
        Me.Label64.Location = New System.Drawing.Point(-1, 0)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(451, 50)
        Me.Label64.TabIndex = 113
        Me.Label64.Text = "Automatic Version Update"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(28, 57)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(414, 48)
        Me.Label22.TabIndex = 111
        Me.Label22.Tag = "2011"
        Me.Label22.Text = "eTools has the ability to automatically check for updates. Do you want to activat" & _
            "e the automatic update feature?"
        '
        'UltraTabPageControl13
        '
        Me.UltraTabPageControl13.Controls.Add(Me.lblBQ)
        Me.UltraTabPageControl13.Controls.Add(Me.Label65)
        Me.UltraTabPageControl13.Controls.Add(Me.Label58)
        Me.UltraTabPageControl13.Controls.Add(Me.Label57)
        Me.UltraTabPageControl13.Controls.Add(Me.Label56)
        Me.UltraTabPageControl13.Controls.Add(Me.Label55)
        Me.UltraTabPageControl13.Controls.Add(Me.Label54)
        Me.UltraTabPageControl13.Controls.Add(Me.Label53)
        Me.UltraTabPageControl13.Controls.Add(Me.Label52)
        Me.UltraTabPageControl13.Controls.Add(Me.Label51)
        Me.UltraTabPageControl13.Controls.Add(Me.Label50)
        Me.UltraTabPageControl13.Controls.Add(Me.Label49)
        Me.UltraTabPageControl13.Controls.Add(Me._lblStep_8)
        Me.UltraTabPageControl13.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl13.Name = "UltraTabPageControl13"
        Me.UltraTabPageControl13.Size = New System.Drawing.Size(449, 331)
        '
        'lblBQ
        '
        Me.lblBQ.ActiveLinkColor = System.Drawing.Color.Red
        Me.lblBQ.AutoSize = True
        Me.lblBQ.BackColor = System.Drawing.Color.Transparent
        Me.lblBQ.LinkColor = System.Drawing.SystemColors.Highlight
        Me.lblBQ.Location = New System.Drawing.Point(217, 251)
        Me.lblBQ.Name = "lblBQ"
        Me.lblBQ.Size = New System.Drawing.Size(119, 16)
        Me.lblBQ.TabIndex = 156
        Me.lblBQ.TabStop = True
        Me.lblBQ.Text = "www.vendor.example"
        '
        'Label65
        '
        Me.Label65.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label65.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.ForeColor = System.Drawing.SystemColors.Info
        Me.Label65.Location = New System.Drawing.Point(-1, 0)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(451, 43)
        Me.Label65.TabIndex = 155
        Me.Label65.Text = "Finish!"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.BackColor = System.Drawing.Color.Transparent
        Me.Label58.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label58.Location = New System.Drawing.Point(217, 219)
        Me.Label58.Name = "Label58"
        Me.Label58.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label58.Size = New System.Drawing.Size(96, 15)
        Me.Label58.TabIndex = 153
        Me.Label58.Tag = "3001"
        Me.Label58.Text = "sales@vendor.example"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.BackColor = System.Drawing.Color.Transparent
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(217, 197)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(92, 15)
        Me.Label57.TabIndex = 152
        Me.Label57.Text = "(555) 555-0102"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(217, 177)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(92, 15)
        Me.Label56.TabIndex = 151
        Me.Label56.Text = "(555) 555-0101"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label55.Location = New System.Drawing.Point(217, 147)
        Me.Label55.Name = "Label55"
        Me.Label55.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label55.Size = New System.Drawing.Size(108, 15)
        Me.Label55.TabIndex = 150
        Me.Label55.Tag = "3001"
        Me.Label55.Text = "support@vendor.example"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label54.Location = New System.Drawing.Point(217, 129)
        Me.Label54.Name = "Label54"
        Me.Label54.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label54.Size = New System.Drawing.Size(92, 15)
        Me.Label54.TabIndex = 149
        Me.Label54.Tag = "3001"
        Me.Label54.Text = "(555) 555-0100"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(81, 197)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(123, 16)
        Me.Label53.TabIndex = 148
        Me.Label53.Text = "(Outside the U.S.A.)"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.BackColor = System.Drawing.Color.Transparent
        Me.Label52.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label52.Location = New System.Drawing.Point(81, 251)
        Me.Label52.Name = "Label52"
        Me.Label52.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label52.Size = New System.Drawing.Size(124, 16)
        Me.Label52.TabIndex = 147
        Me.Label52.Tag = "3001"
        Me.Label52.Text = "BillQuick Web Site :"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label51.Location = New System.Drawing.Point(81, 177)
        Me.Label51.Name = "Label51"
        Me.Label51.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label51.Size = New System.Drawing.Size(58, 16)
        Me.Label51.TabIndex = 146
        Me.Label51.Tag = "3001"
        Me.Label51.Text = "Sales :   "
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label50.Location = New System.Drawing.Point(81, 129)
        Me.Label50.Name = "Label50"
        Me.Label50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label50.Size = New System.Drawing.Size(126, 16)
        Me.Label50.TabIndex = 145
        Me.Label50.Tag = "3001"
        Me.Label50.Text = "Technical Support : "
        '
        'Label49
        '
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label49.Location = New System.Drawing.Point(15, 104)
        Me.Label49.Name = "Label49"
        Me.Label49.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label49.Size = New System.Drawing.Size(392, 24)
        Me.Label49.TabIndex = 144
        Me.Label49.Tag = "3001"
        Me.Label49.Text = "Please note down the following important contact information:"
        '
        '_lblStep_8
        '
        Me._lblStep_8.BackColor = System.Drawing.Color.Transparent
        Me._lblStep_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStep_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblStep_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me._lblStep_8.Location = New System.Drawing.Point(8, 50)
        Me._lblStep_8.Name = "_lblStep_8"
        Me._lblStep_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStep_8.Size = New System.Drawing.Size(409, 40)
        Me._lblStep_8.TabIndex = 131
        Me._lblStep_8.Tag = "3001"
        Me._lblStep_8.Text = "Thank you for taking time to complete the eTools interview. To update your inform" & _
            "ation, please click the Finish button."
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Location = New System.Drawing.Point(0, 323)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(626, 4)
        Me.Label18.TabIndex = 54
        '
        'lblsenddatabse
        '
        Me.lblsenddatabse.BackColor = System.Drawing.Color.Transparent
        Me.lblsenddatabse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsenddatabse.ForeColor = System.Drawing.Color.Crimson
        Me.lblsenddatabse.Location = New System.Drawing.Point(21, 341)
        Me.lblsenddatabse.Name = "lblsenddatabse"
        Me.lblsenddatabse.Size = New System.Drawing.Size(294, 32)
        Me.lblsenddatabse.TabIndex = 55
        Me.lblsenddatabse.Text = "Sending Database to the specified email address.This may take some time,  please " & _
            "wait..."
        Me.lblsenddatabse.Visible = False
        '
        'btnFinish
        '
        Me.btnFinish.BackColor = System.Drawing.Color.AliceBlue
        Me.btnFinish.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnFinish.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFinish.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFinish.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFinish.Image = CType(resources.GetObject("btnFinish.Image"), System.Drawing.Image)
        Me.btnFinish.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFinish.Location = New System.Drawing.Point(566, 341)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnFinish.Size = New System.Drawing.Size(48, 48)
        Me.btnFinish.TabIndex = 4
        Me.btnFinish.Tag = "104"
        Me.btnFinish.Text = "&Finish"
        Me.btnFinish.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnFinish.UseVisualStyleBackColor = False
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.Color.AliceBlue
        Me.btnNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNext.Image = CType(resources.GetObject("btnNext.Image"), System.Drawing.Image)
        Me.btnNext.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnNext.Location = New System.Drawing.Point(512, 341)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNext.Size = New System.Drawing.Size(48, 48)
        Me.btnNext.TabIndex = 3
        Me.btnNext.Tag = "103"
        Me.btnNext.Text = "&Next "
        Me.btnNext.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'btnPrevious
        '
        Me.btnPrevious.BackColor = System.Drawing.Color.AliceBlue
        Me.btnPrevious.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrevious.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrevious.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrevious.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPrevious.Image = CType(resources.GetObject("btnPrevious.Image"), System.Drawing.Image)
        Me.btnPrevious.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPrevious.Location = New System.Drawing.Point(458, 341)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrevious.Size = New System.Drawing.Size(48, 48)
        Me.btnPrevious.TabIndex = 2
        Me.btnPrevious.Tag = "102"
        Me.btnPrevious.Text = " &Back"
        Me.btnPrevious.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPrevious.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.AliceBlue
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(404, 341)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(48, 48)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Tag = "101"
        Me.btnCancel.Text = "&Close"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnHelp
        '
        Me.btnHelp.BackColor = System.Drawing.Color.AliceBlue
        Me.btnHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnHelp.Location = New System.Drawing.Point(350, 341)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnHelp.Size = New System.Drawing.Size(48, 48)
        Me.btnHelp.TabIndex = 0
        Me.btnHelp.Tag = "100"
        Me.btnHelp.Text = "&Help"
        Me.btnHelp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnHelp.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.lblAutoUpdate)
        Me.Panel1.Controls.Add(Me.lblReceiveData)
        Me.Panel1.Controls.Add(Me.I)
        Me.Panel1.Controls.Add(Me.A)
        Me.Panel1.Controls.Add(Me.lblWelcome)
        Me.Panel1.Controls.Add(Me.lblDBType)
        Me.Panel1.Controls.Add(Me.lblBQDB)
        Me.Panel1.Controls.Add(Me.lblCoName)
        Me.Panel1.Controls.Add(Me.lblFinish)
        Me.Panel1.Controls.Add(Me.lblSendData)
        Me.Panel1.Controls.Add(Me.B)
        Me.Panel1.Controls.Add(Me.C)
        Me.Panel1.Controls.Add(Me.D)
        Me.Panel1.Controls.Add(Me.F)
        Me.Panel1.Controls.Add(Me.H)
        Me.Panel1.Controls.Add(Me.G)
        Me.Panel1.Location = New System.Drawing.Point(-1, -1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(179, 325)
        Me.Panel1.TabIndex = 61
        '
        'lblAutoUpdate
        '
        Me.lblAutoUpdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoUpdate.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblAutoUpdate.Location = New System.Drawing.Point(30, 200)
        Me.lblAutoUpdate.Name = "lblAutoUpdate"
        Me.lblAutoUpdate.Size = New System.Drawing.Size(103, 17)
        Me.lblAutoUpdate.TabIndex = 6
        Me.lblAutoUpdate.Text = "Automatic Update"
        '
        'lblReceiveData
        '
        Me.lblReceiveData.AutoSize = True
        Me.lblReceiveData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReceiveData.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblReceiveData.Location = New System.Drawing.Point(30, 172)
        Me.lblReceiveData.Name = "lblReceiveData"
        Me.lblReceiveData.Size = New System.Drawing.Size(127, 15)
        Me.lblReceiveData.TabIndex = 2
        Me.lblReceiveData.Text = "Receive Data Settings"
        '
        'I
        '
        Me.I.Image = CType(resources.GetObject("I.Image"), System.Drawing.Image)
        Me.I.Location = New System.Drawing.Point(4, 230)
        Me.I.Name = "I"
        Me.I.Size = New System.Drawing.Size(28, 14)
        Me.I.TabIndex = 3
        Me.I.Visible = False
        '
        'A
        '
        Me.A.Image = CType(resources.GetObject("A.Image"), System.Drawing.Image)
        Me.A.Location = New System.Drawing.Point(4, 27)
        Me.A.Name = "A"
        Me.A.Size = New System.Drawing.Size(28, 14)
        Me.A.TabIndex = 1
        Me.A.Visible = False
        '
        'lblWelcome
        '
        Me.lblWelcome.AutoSize = True
        Me.lblWelcome.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWelcome.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblWelcome.Location = New System.Drawing.Point(30, 27)
        Me.lblWelcome.Name = "lblWelcome"
        Me.lblWelcome.Size = New System.Drawing.Size(59, 15)
        Me.lblWelcome.TabIndex = 0
        Me.lblWelcome.Text = "Welcome"
        '
        'lblDBType
        '
        Me.lblDBType.AutoSize = True
        Me.lblDBType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDBType.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblDBType.Location = New System.Drawing.Point(30, 55)
        Me.lblDBType.Name = "lblDBType"
        Me.lblDBType.Size = New System.Drawing.Size(126, 15)
        Me.lblDBType.TabIndex = 0
        Me.lblDBType.Text = "Select Database Type"
        '
        'lblBQDB
        '
        Me.lblBQDB.AutoSize = True
        Me.lblBQDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBQDB.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblBQDB.Location = New System.Drawing.Point(30, 83)
        Me.lblBQDB.Name = "lblBQDB"
        Me.lblBQDB.Size = New System.Drawing.Size(148, 15)
        Me.lblBQDB.TabIndex = 0
        Me.lblBQDB.Text = "Select BillQuick Database"
        '
        'lblCoName
        '
        Me.lblCoName.AutoSize = True
        Me.lblCoName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCoName.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblCoName.Location = New System.Drawing.Point(30, 111)
        Me.lblCoName.Name = "lblCoName"
        Me.lblCoName.Size = New System.Drawing.Size(96, 15)
        Me.lblCoName.TabIndex = 0
        Me.lblCoName.Text = "Company Name"
        '
        'lblFinish
        '
        Me.lblFinish.AutoSize = True
        Me.lblFinish.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFinish.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblFinish.Location = New System.Drawing.Point(30, 228)
        Me.lblFinish.Name = "lblFinish"
        Me.lblFinish.Size = New System.Drawing.Size(40, 15)
        Me.lblFinish.TabIndex = 0
        Me.lblFinish.Text = "Finish"
        '
        'lblSendData
        '
        Me.lblSendData.AutoSize = True
        Me.lblSendData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSendData.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblSendData.Location = New System.Drawing.Point(30, 144)
        Me.lblSendData.Name = "lblSendData"
        Me.lblSendData.Size = New System.Drawing.Size(112, 15)
        Me.lblSendData.TabIndex = 0
        Me.lblSendData.Text = "Send Data Settings"
        '
        'B
        '
        Me.B.Image = CType(resources.GetObject("B.Image"), System.Drawing.Image)
        Me.B.Location = New System.Drawing.Point(4, 55)
        Me.B.Name = "B"
        Me.B.Size = New System.Drawing.Size(28, 14)
        Me.B.TabIndex = 1
        Me.B.Visible = False
        '
        'C
        '
        Me.C.Image = CType(resources.GetObject("C.Image"), System.Drawing.Image)
        Me.C.Location = New System.Drawing.Point(4, 85)
        Me.C.Name = "C"
        Me.C.Size = New System.Drawing.Size(28, 14)
        Me.C.TabIndex = 1
        Me.C.Visible = False
        '
        'D
        '
        Me.D.Image = CType(resources.GetObject("D.Image"), System.Drawing.Image)
        Me.D.Location = New System.Drawing.Point(4, 113)
        Me.D.Name = "D"
        Me.D.Size = New System.Drawing.Size(28, 14)
        Me.D.TabIndex = 1
        Me.D.Visible = False
        '
        'F
        '
        Me.F.Image = CType(resources.GetObject("F.Image"), System.Drawing.Image)
        Me.F.Location = New System.Drawing.Point(4, 146)
        Me.F.Name = "F"
        Me.F.Size = New System.Drawing.Size(28, 14)
        Me.F.TabIndex = 1
        Me.F.Visible = False
        '
        'H
        '
        Me.H.Image = CType(resources.GetObject("H.Image"), System.Drawing.Image)
        Me.H.Location = New System.Drawing.Point(4, 202)
        Me.H.Name = "H"
        Me.H.Size = New System.Drawing.Size(28, 14)
        Me.H.TabIndex = 1
        Me.H.Visible = False
        '
        'G
        '
        Me.G.Image = CType(resources.GetObject("G.Image"), System.Drawing.Image)
        Me.G.Location = New System.Drawing.Point(4, 174)
        Me.G.Name = "G"
        Me.G.Size = New System.Drawing.Size(28, 14)
        Me.G.TabIndex = 1
        Me.G.Visible = False
        '
        'WzTabcontrol
        '
        Me.WzTabcontrol.Controls.Add(Me.UltraTabPageControl1)
        Me.WzTabcontrol.Controls.Add(Me.UltraTabPageControl2)
        Me.WzTabcontrol.Controls.Add(Me.UltraTabPageControl3)
        Me.WzTabcontrol.Controls.Add(Me.UltraTabPageControl4)
        Me.WzTabcontrol.Controls.Add(Me.UltraTabPageControl5)
        Me.WzTabcontrol.Controls.Add(Me.UltraTabPageControl8)
        Me.WzTabcontrol.Controls.Add(Me.UltraTabPageControl9)
        Me.WzTabcontrol.Controls.Add(Me.UltraTabPageControl10)
        Me.WzTabcontrol.Controls.Add(Me.UltraTabPageControl11)
        Me.WzTabcontrol.Controls.Add(Me.UltraTabPageControl12)
        Me.WzTabcontrol.Controls.Add(Me.UltraTabPageControl13)
        Me.WzTabcontrol.Controls.Add(Me.UltraTabPageControl14)
        Me.WzTabcontrol.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.WzTabcontrol.Location = New System.Drawing.Point(175, -29)
        Me.WzTabcontrol.Name = "WzTabcontrol"
        Me.WzTabcontrol.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.WzTabcontrol.Size = New System.Drawing.Size(451, 353)
        Me.WzTabcontrol.Style = CType(7, Infragistics.Win.UltraWinTabControl.UltraTabControlStyle)
        Me.WzTabcontrol.TabIndex = 6
        UltraTab1.Key = "Welcome"
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "Welcome"
        UltraTab2.Key = "BQDB"
        UltraTab2.TabPage = Me.UltraTabPageControl2
        UltraTab2.Text = "Select BillQuick Database"
        UltraTab3.Key = "DBName"
        UltraTab3.TabPage = Me.UltraTabPageControl3
        UltraTab3.Text = "Database Name"
        UltraTab4.Key = "CoName"
        UltraTab4.TabPage = Me.UltraTabPageControl4
        UltraTab4.Text = "Company Name"
        UltraTab5.Key = "LicReg"
        UltraTab5.TabPage = Me.UltraTabPageControl5
        UltraTab5.Text = "Licensing && Registration"
        UltraTab6.Key = "SendData"
        UltraTab6.TabPage = Me.UltraTabPageControl8
        UltraTab6.Text = "Send eTools Data"
        UltraTab7.Key = "SMTPSettings"
        UltraTab7.TabPage = Me.UltraTabPageControl14
        UltraTab7.Text = "SMTP Server Settings"
        UltraTab8.Key = "ReceiveData"
        UltraTab8.TabPage = Me.UltraTabPageControl9
        UltraTab8.Text = "Receive eTools Data"
        UltraTab9.Key = "DistDF"
        UltraTab9.TabPage = Me.UltraTabPageControl10
        UltraTab9.Text = "Distribute Database"
        UltraTab12.Key = "AutoEmail"
        UltraTab12.TabPage = Me.UltraTabPageControl11
        UltraTab12.Text = "Automatic Email"
        UltraTab10.Key = "AutoUpdate"
        UltraTab10.TabPage = Me.UltraTabPageControl12
        UltraTab10.Text = "Automatic Update"
        UltraTab11.Key = "Finish"
        UltraTab11.TabPage = Me.UltraTabPageControl13
        UltraTab11.Text = "Finish"
        Me.WzTabcontrol.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4, UltraTab5, UltraTab6, UltraTab7, UltraTab8, UltraTab9, UltraTab12, UltraTab10, UltraTab11})
        Me.WzTabcontrol.ViewStyle = CType(4, Infragistics.Win.UltraWinTabControl.ViewStyle)
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(449, 331)
        '
        'FrmStartUp
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(628, 401)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.WzTabcontrol)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnFinish)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.lblsenddatabse)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmStartUp"
        Me.Text = "BillQuick eTools 2009 StartUp Interview"
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.GrpSQL.ResumeLayout(False)
        Me.GrpSQL.PerformLayout()
        Me.GrpAccess.ResumeLayout(False)
        Me.GrpAccess.PerformLayout()
        Me.UltraTabPageControl4.ResumeLayout(False)
        Me.UltraTabPageControl4.PerformLayout()
        Me.UltraTabPageControl5.ResumeLayout(False)
        Me.UltraTabPageControl5.PerformLayout()
        Me.UltraTabPageControl8.ResumeLayout(False)
        Me.GrSMTP.ResumeLayout(False)
        Me.GrSMTP.PerformLayout()
        Me.GrEmailUsing.ResumeLayout(False)
        Me.UltraTabPageControl14.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.UltraTabPageControl9.ResumeLayout(False)
        Me.UltraTabPageControl9.PerformLayout()
        Me.UltraTabPageControl10.ResumeLayout(False)
        Me.UltraTabPageControl10.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.UltraTabPageControl11.ResumeLayout(False)
        Me.Frame5.ResumeLayout(False)
        Me.Frame5.PerformLayout()
        CType(Me.cmbDayOn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl12.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.UltraTabPageControl13.ResumeLayout(False)
        Me.UltraTabPageControl13.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.WzTabcontrol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WzTabcontrol.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
