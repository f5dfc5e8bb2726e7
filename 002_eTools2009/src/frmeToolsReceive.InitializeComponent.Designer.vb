Partial Class frmeToolsReceive
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmeToolsReceive))
        Dim EMPLOYEES__VENDORS__CLIENT_AND_SECURITY As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab26 As Infragistics.Win.UltraWinTabControl.UltraTab
        Dim TIME_AND_EXPENSE_ENTRIES As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim BUDGETS_AND_SCHEDULES As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab24 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim ACTIVITY_AND_EXPENSE_CODES As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        UltraTab26 = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim TERMS_AND_CURRENCY As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Receive_Data As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Download_Settings_and_Options As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Rules As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.GroupBox21 = New System.Windows.Forms.GroupBox
        Me.OptManagerNo = New System.Windows.Forms.RadioButton
        Me.OptCopyManager = New System.Windows.Forms.RadioButton
        Me.OptManagerAsk = New System.Windows.Forms.RadioButton
        Me.FrCliContact = New System.Windows.Forms.GroupBox
        Me.OptCliConO = New System.Windows.Forms.RadioButton
        Me.OptCliConABO = New System.Windows.Forms.RadioButton
        Me.OptCliConNO = New System.Windows.Forms.RadioButton
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.OptSecurityO = New System.Windows.Forms.RadioButton
        Me.OptSecurityABO = New System.Windows.Forms.RadioButton
        Me.OptSecurityNO = New System.Windows.Forms.RadioButton
        Me.Frclient = New System.Windows.Forms.GroupBox
        Me.OptClientO = New System.Windows.Forms.RadioButton
        Me.OptClientABO = New System.Windows.Forms.RadioButton
        Me.OptClientNO = New System.Windows.Forms.RadioButton
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.OptEmployeeO = New System.Windows.Forms.RadioButton
        Me.OptEmployeeABO = New System.Windows.Forms.RadioButton
        Me.OptEmployeeNO = New System.Windows.Forms.RadioButton
        Me.UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.GroupBox16 = New System.Windows.Forms.GroupBox
        Me.DupeTEUncheck = New System.Windows.Forms.GroupBox
        Me.chkDupeTEoverwrite = New System.Windows.Forms.RadioButton
        Me.chkDupeTENew = New System.Windows.Forms.RadioButton
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.optTENoCopy = New System.Windows.Forms.RadioButton
        Me.optTECopy = New System.Windows.Forms.RadioButton
        Me.optTEAskCopy = New System.Windows.Forms.RadioButton
        Me.chkTEDupe = New System.Windows.Forms.CheckBox
        Me.GroupBox17 = New System.Windows.Forms.GroupBox
        Me.DupeEEUncheck = New System.Windows.Forms.GroupBox
        Me.chkDupeEEOverwrite = New System.Windows.Forms.RadioButton
        Me.chkDupeEENew = New System.Windows.Forms.RadioButton
        Me.chkELDupe = New System.Windows.Forms.CheckBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.optELNoCopy = New System.Windows.Forms.RadioButton
        Me.optELCopy = New System.Windows.Forms.RadioButton
        Me.optELAskCopy = New System.Windows.Forms.RadioButton
        Me.UltraTabPageControl6 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.OptBudgetO = New System.Windows.Forms.RadioButton
        Me.OptBudgetABO = New System.Windows.Forms.RadioButton
        Me.OptBudgetNO = New System.Windows.Forms.RadioButton
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.OptEFSO = New System.Windows.Forms.RadioButton
        Me.OptEFSABO = New System.Windows.Forms.RadioButton
        Me.OptEFSNO = New System.Windows.Forms.RadioButton
        Me.Frfeeschedule = New System.Windows.Forms.GroupBox
        Me.OptFSO = New System.Windows.Forms.RadioButton
        Me.OptFSABO = New System.Windows.Forms.RadioButton
        Me.OptFSNO = New System.Windows.Forms.RadioButton
        Me.UltraTabPageControl7 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.OptProjctnNO = New System.Windows.Forms.RadioButton
        Me.OptProjctnABO = New System.Windows.Forms.RadioButton
        Me.OptProjctnO = New System.Windows.Forms.RadioButton
        Me.GroupBox18 = New System.Windows.Forms.GroupBox
        Me.Frproject = New System.Windows.Forms.GroupBox
        Me.OptProjectO = New System.Windows.Forms.RadioButton
        Me.OptProjectABO = New System.Windows.Forms.RadioButton
        Me.OptProjectNO = New System.Windows.Forms.RadioButton
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.OptMENC = New System.Windows.Forms.RadioButton
        Me.OptMEC = New System.Windows.Forms.RadioButton
        Me.OptMEABC = New System.Windows.Forms.RadioButton
        Me.Frclientm = New System.Windows.Forms.GroupBox
        Me.OptMCNC = New System.Windows.Forms.RadioButton
        Me.OptMCC = New System.Windows.Forms.RadioButton
        Me.OptMCABC = New System.Windows.Forms.RadioButton
        Me.UltraTabPageControl8 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Frexpense = New System.Windows.Forms.GroupBox
        Me.OptExpenseO = New System.Windows.Forms.RadioButton
        Me.OptExpenseABO = New System.Windows.Forms.RadioButton
        Me.OptExpenseNO = New System.Windows.Forms.RadioButton
        Me.Fractivity = New System.Windows.Forms.GroupBox
        Me.OptActivityO = New System.Windows.Forms.RadioButton
        Me.OptActivityABO = New System.Windows.Forms.RadioButton
        Me.OptActivityNO = New System.Windows.Forms.RadioButton
        Me.UltraTabPageControl10 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.GroupBox23 = New System.Windows.Forms.GroupBox
        Me.OptECNo = New System.Windows.Forms.RadioButton
        Me.OptECAsk = New System.Windows.Forms.RadioButton
        Me.OptECO = New System.Windows.Forms.RadioButton
        Me.UltraTabPageControl9 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.GroupBox20 = New System.Windows.Forms.GroupBox
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.OptTermOET = New System.Windows.Forms.RadioButton
        Me.OptTermABO = New System.Windows.Forms.RadioButton
        Me.OptTermDNO = New System.Windows.Forms.RadioButton
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.OptTermDNCT = New System.Windows.Forms.RadioButton
        Me.OptTermCTI = New System.Windows.Forms.RadioButton
        Me.OptTermABC = New System.Windows.Forms.RadioButton
        Me.GroupBox19 = New System.Windows.Forms.GroupBox
        Me.OptCurrencyDNCC = New System.Windows.Forms.RadioButton
        Me.OptCurrencyCCI = New System.Windows.Forms.RadioButton
        Me.OptCurrencyABC = New System.Windows.Forms.RadioButton
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.btndownloadmail = New System.Windows.Forms.Button
        Me.cmdreceive = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.txtPreview = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmdbrowse = New System.Windows.Forms.Button
        Me.txtBQFile = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.File1 = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox
        Me.Drive1 = New Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
        Me.Dir1 = New Microsoft.VisualBasic.Compatibility.VB6.DirListBox
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.ButtonRestore = New System.Windows.Forms.Button
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.chkOnExit = New System.Windows.Forms.CheckBox
        Me.chkOnStartup = New System.Windows.Forms.CheckBox
        Me.ChkAskMe = New System.Windows.Forms.CheckBox
        Me.ChkADData = New System.Windows.Forms.CheckBox
        Me.ChkDelete = New System.Windows.Forms.CheckBox
        Me.ChkDelete2 = New System.Windows.Forms.CheckBox
        Me.chkfollocation = New System.Windows.Forms.CheckBox
        Me.txtAutoFolder = New System.Windows.Forms.TextBox
        Me.cmdCreate = New System.Windows.Forms.Button
        Me.txtnotifymin = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ChkMinutes = New System.Windows.Forms.CheckBox
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.chkAutoUpdateLoc = New System.Windows.Forms.CheckBox
        Me.cmdAutoUpdate = New System.Windows.Forms.Button
        Me.txtAutoUpdatefolder = New System.Windows.Forms.TextBox
        Me.chkAutoUpdate = New System.Windows.Forms.CheckBox
        Me.cmdSaveSettings = New System.Windows.Forms.Button
        Me.lblUpdate = New System.Windows.Forms.Label
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.UltraTabControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage2 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.diaFileOpen = New System.Windows.Forms.OpenFileDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.UltraTabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.UltraTabPageControl4.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.FrCliContact.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.Frclient.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.UltraTabPageControl5.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.DupeTEUncheck.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.DupeEEUncheck.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.UltraTabPageControl6.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.Frfeeschedule.SuspendLayout()
        Me.UltraTabPageControl7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.Frproject.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.Frclientm.SuspendLayout()
        Me.UltraTabPageControl8.SuspendLayout()
        Me.Frexpense.SuspendLayout()
        Me.Fractivity.SuspendLayout()
        Me.UltraTabPageControl10.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.UltraTabPageControl9.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.UltraTabPageControl1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.UltraTabPageControl2.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.UltraTabPageControl3.SuspendLayout()
        CType(Me.UltraTabControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabControl2.SuspendLayout()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.GroupBox21)
        Me.UltraTabPageControl4.Controls.Add(Me.FrCliContact)
        Me.UltraTabPageControl4.Controls.Add(Me.GroupBox6)
        Me.UltraTabPageControl4.Controls.Add(Me.Frclient)
        Me.UltraTabPageControl4.Controls.Add(Me.GroupBox7)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(538, 416)
        '
        'GroupBox21
        '
        Me.GroupBox21.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox21.Controls.Add(Me.OptManagerNo)
        Me.GroupBox21.Controls.Add(Me.OptCopyManager)
        Me.GroupBox21.Controls.Add(Me.OptManagerAsk)
        Me.GroupBox21.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox21.Location = New System.Drawing.Point(254, 124)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox21.Size = New System.Drawing.Size(278, 92)
        Me.GroupBox21.TabIndex = 29
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "Condition for Missing Manager"
        '
        'OptManagerNo
        '
        Me.OptManagerNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptManagerNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptManagerNo.Location = New System.Drawing.Point(6, 16)
        Me.OptManagerNo.Name = "OptManagerNo"
        Me.OptManagerNo.Size = New System.Drawing.Size(266, 24)
        Me.OptManagerNo.TabIndex = 0
        Me.OptManagerNo.Text = "Do Not Copy Manager for Employee"
        '
        'OptCopyManager
        '
        Me.OptCopyManager.Checked = True
        Me.OptCopyManager.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptCopyManager.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptCopyManager.Location = New System.Drawing.Point(6, 38)
        Me.OptCopyManager.Name = "OptCopyManager"
        Me.OptCopyManager.Size = New System.Drawing.Size(266, 24)
        Me.OptCopyManager.TabIndex = 1
        Me.OptCopyManager.TabStop = True
        Me.OptCopyManager.Text = "Copy Manager Info"
        '
        'OptManagerAsk
        '
        Me.OptManagerAsk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptManagerAsk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptManagerAsk.Location = New System.Drawing.Point(6, 60)
        Me.OptManagerAsk.Name = "OptManagerAsk"
        Me.OptManagerAsk.Size = New System.Drawing.Size(160, 24)
        Me.OptManagerAsk.TabIndex = 2
        Me.OptManagerAsk.Text = "Ask Before Copying"
        '
        'FrCliContact
        '
        Me.FrCliContact.BackColor = System.Drawing.Color.Transparent
        Me.FrCliContact.Controls.Add(Me.OptCliConO)
        Me.FrCliContact.Controls.Add(Me.OptCliConABO)
        Me.FrCliContact.Controls.Add(Me.OptCliConNO)
        Me.FrCliContact.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrCliContact.ForeColor = System.Drawing.Color.RoyalBlue
        Me.FrCliContact.Location = New System.Drawing.Point(10, 222)
        Me.FrCliContact.Name = "FrCliContact"
        Me.FrCliContact.Size = New System.Drawing.Size(522, 92)
        Me.FrCliContact.TabIndex = 28
        Me.FrCliContact.TabStop = False
        Me.FrCliContact.Text = "Condition for Client Contact Table"
        '
        'OptCliConO
        '
        Me.OptCliConO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptCliConO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptCliConO.Location = New System.Drawing.Point(36, 19)
        Me.OptCliConO.Name = "OptCliConO"
        Me.OptCliConO.Size = New System.Drawing.Size(437, 24)
        Me.OptCliConO.TabIndex = 0
        Me.OptCliConO.Text = "Overwrite Existing Client Contact"
        '
        'OptCliConABO
        '
        Me.OptCliConABO.Checked = True
        Me.OptCliConABO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptCliConABO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptCliConABO.Location = New System.Drawing.Point(36, 46)
        Me.OptCliConABO.Name = "OptCliConABO"
        Me.OptCliConABO.Size = New System.Drawing.Size(160, 24)
        Me.OptCliConABO.TabIndex = 1
        Me.OptCliConABO.TabStop = True
        Me.OptCliConABO.Text = "Ask Before Overwriting"
        '
        'OptCliConNO
        '
        Me.OptCliConNO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptCliConNO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptCliConNO.Location = New System.Drawing.Point(36, 68)
        Me.OptCliConNO.Name = "OptCliConNO"
        Me.OptCliConNO.Size = New System.Drawing.Size(160, 24)
        Me.OptCliConNO.TabIndex = 2
        Me.OptCliConNO.Text = "Do Not Overwrite"
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox6.Controls.Add(Me.OptSecurityO)
        Me.GroupBox6.Controls.Add(Me.OptSecurityABO)
        Me.GroupBox6.Controls.Add(Me.OptSecurityNO)
        Me.GroupBox6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox6.Location = New System.Drawing.Point(10, 320)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(516, 83)
        Me.GroupBox6.TabIndex = 26
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Condition for Security Table"
        '
        'OptSecurityO
        '
        Me.OptSecurityO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptSecurityO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptSecurityO.Location = New System.Drawing.Point(36, 19)
        Me.OptSecurityO.Name = "OptSecurityO"
        Me.OptSecurityO.Size = New System.Drawing.Size(228, 24)
        Me.OptSecurityO.TabIndex = 0
        Me.OptSecurityO.Text = "Overwrite Existing Security"
        '
        'OptSecurityABO
        '
        Me.OptSecurityABO.Checked = True
        Me.OptSecurityABO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptSecurityABO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptSecurityABO.Location = New System.Drawing.Point(36, 39)
        Me.OptSecurityABO.Name = "OptSecurityABO"
        Me.OptSecurityABO.Size = New System.Drawing.Size(160, 24)
        Me.OptSecurityABO.TabIndex = 1
        Me.OptSecurityABO.TabStop = True
        Me.OptSecurityABO.Text = "Ask Before Overwriting"
        '
        'OptSecurityNO
        '
        Me.OptSecurityNO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptSecurityNO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptSecurityNO.Location = New System.Drawing.Point(36, 61)
        Me.OptSecurityNO.Name = "OptSecurityNO"
        Me.OptSecurityNO.Size = New System.Drawing.Size(160, 24)
        Me.OptSecurityNO.TabIndex = 2
        Me.OptSecurityNO.Text = "Do Not Overwrite"
        '
        'Frclient
        '
        Me.Frclient.BackColor = System.Drawing.Color.Transparent
        Me.Frclient.Controls.Add(Me.OptClientO)
        Me.Frclient.Controls.Add(Me.OptClientABO)
        Me.Frclient.Controls.Add(Me.OptClientNO)
        Me.Frclient.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frclient.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Frclient.Location = New System.Drawing.Point(10, 124)
        Me.Frclient.Name = "Frclient"
        Me.Frclient.Size = New System.Drawing.Size(238, 92)
        Me.Frclient.TabIndex = 27
        Me.Frclient.TabStop = False
        Me.Frclient.Text = "Condition for Client Table"
        '
        'OptClientO
        '
        Me.OptClientO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptClientO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptClientO.Location = New System.Drawing.Point(36, 16)
        Me.OptClientO.Name = "OptClientO"
        Me.OptClientO.Size = New System.Drawing.Size(196, 24)
        Me.OptClientO.TabIndex = 0
        Me.OptClientO.Text = "Overwrite Existing Client"
        '
        'OptClientABO
        '
        Me.OptClientABO.Checked = True
        Me.OptClientABO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptClientABO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptClientABO.Location = New System.Drawing.Point(36, 38)
        Me.OptClientABO.Name = "OptClientABO"
        Me.OptClientABO.Size = New System.Drawing.Size(160, 24)
        Me.OptClientABO.TabIndex = 1
        Me.OptClientABO.TabStop = True
        Me.OptClientABO.Text = "Ask Before Overwriting"
        '
        'OptClientNO
        '
        Me.OptClientNO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptClientNO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptClientNO.Location = New System.Drawing.Point(36, 62)
        Me.OptClientNO.Name = "OptClientNO"
        Me.OptClientNO.Size = New System.Drawing.Size(160, 24)
        Me.OptClientNO.TabIndex = 2
        Me.OptClientNO.Text = "Do Not Overwrite"
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox7.Controls.Add(Me.OptEmployeeO)
        Me.GroupBox7.Controls.Add(Me.OptEmployeeABO)
        Me.GroupBox7.Controls.Add(Me.OptEmployeeNO)
        Me.GroupBox7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox7.Location = New System.Drawing.Point(11, 3)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(521, 115)
        Me.GroupBox7.TabIndex = 25
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Condition for Employee/Vendor Table"
        '
        'OptEmployeeO
        '
        Me.OptEmployeeO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptEmployeeO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptEmployeeO.Location = New System.Drawing.Point(35, 27)
        Me.OptEmployeeO.Name = "OptEmployeeO"
        Me.OptEmployeeO.Size = New System.Drawing.Size(330, 24)
        Me.OptEmployeeO.TabIndex = 0
        Me.OptEmployeeO.Text = "Overwrite Existing Employee / Vendor"
        '
        'OptEmployeeABO
        '
        Me.OptEmployeeABO.Checked = True
        Me.OptEmployeeABO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptEmployeeABO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptEmployeeABO.Location = New System.Drawing.Point(35, 49)
        Me.OptEmployeeABO.Name = "OptEmployeeABO"
        Me.OptEmployeeABO.Size = New System.Drawing.Size(160, 24)
        Me.OptEmployeeABO.TabIndex = 1
        Me.OptEmployeeABO.TabStop = True
        Me.OptEmployeeABO.Text = "Ask Before Overwriting"
        '
        'OptEmployeeNO
        '
        Me.OptEmployeeNO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptEmployeeNO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptEmployeeNO.Location = New System.Drawing.Point(35, 70)
        Me.OptEmployeeNO.Name = "OptEmployeeNO"
        Me.OptEmployeeNO.Size = New System.Drawing.Size(160, 24)
        Me.OptEmployeeNO.TabIndex = 2
        Me.OptEmployeeNO.Text = "Do Not Overwrite"
        '
        'UltraTabPageControl5
        '
        Me.UltraTabPageControl5.Controls.Add(Me.GroupBox16)
        Me.UltraTabPageControl5.Controls.Add(Me.GroupBox17)
        Me.UltraTabPageControl5.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl5.Name = "UltraTabPageControl5"
        Me.UltraTabPageControl5.Size = New System.Drawing.Size(538, 416)
        '
        'GroupBox16
        '
        Me.GroupBox16.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox16.Controls.Add(Me.DupeTEUncheck)
        Me.GroupBox16.Controls.Add(Me.GroupBox4)
        Me.GroupBox16.Controls.Add(Me.chkTEDupe)
        Me.GroupBox16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox16.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox16.Location = New System.Drawing.Point(10, 6)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(516, 198)
        Me.GroupBox16.TabIndex = 10
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Time Entry Receive Options"
        '
        'DupeTEUncheck
        '
        Me.DupeTEUncheck.Controls.Add(Me.chkDupeTEoverwrite)
        Me.DupeTEUncheck.Controls.Add(Me.chkDupeTENew)
        Me.DupeTEUncheck.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DupeTEUncheck.Location = New System.Drawing.Point(10, 28)
        Me.DupeTEUncheck.Name = "DupeTEUncheck"
        Me.DupeTEUncheck.Size = New System.Drawing.Size(500, 59)
        Me.DupeTEUncheck.TabIndex = 4
        Me.DupeTEUncheck.TabStop = False
        Me.DupeTEUncheck.Text = "Condition for Duplicate Entry"
        '
        'chkDupeTEoverwrite
        '
        Me.chkDupeTEoverwrite.Checked = True
        Me.chkDupeTEoverwrite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDupeTEoverwrite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDupeTEoverwrite.Location = New System.Drawing.Point(36, 15)
        Me.chkDupeTEoverwrite.Name = "chkDupeTEoverwrite"
        Me.chkDupeTEoverwrite.Size = New System.Drawing.Size(164, 18)
        Me.chkDupeTEoverwrite.TabIndex = 0
        Me.chkDupeTEoverwrite.TabStop = True
        Me.chkDupeTEoverwrite.Text = "Overwrite Existing Record"
        '
        'chkDupeTENew
        '
        Me.chkDupeTENew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDupeTENew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDupeTENew.Location = New System.Drawing.Point(36, 36)
        Me.chkDupeTENew.Name = "chkDupeTENew"
        Me.chkDupeTENew.Size = New System.Drawing.Size(170, 15)
        Me.chkDupeTENew.TabIndex = 1
        Me.chkDupeTENew.Text = "Insert As New Record"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.optTENoCopy)
        Me.GroupBox4.Controls.Add(Me.optTECopy)
        Me.GroupBox4.Controls.Add(Me.optTEAskCopy)
        Me.GroupBox4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(10, 91)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(500, 97)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Condition for Missing Project"
        '
        'optTENoCopy
        '
        Me.optTENoCopy.Checked = True
        Me.optTENoCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTENoCopy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTENoCopy.Location = New System.Drawing.Point(36, 17)
        Me.optTENoCopy.Name = "optTENoCopy"
        Me.optTENoCopy.Size = New System.Drawing.Size(260, 28)
        Me.optTENoCopy.TabIndex = 0
        Me.optTENoCopy.TabStop = True
        Me.optTENoCopy.Text = "Do &Not Copy Time Entry"
        '
        'optTECopy
        '
        Me.optTECopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTECopy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTECopy.Location = New System.Drawing.Point(36, 42)
        Me.optTECopy.Name = "optTECopy"
        Me.optTECopy.Size = New System.Drawing.Size(280, 24)
        Me.optTECopy.TabIndex = 1
        Me.optTECopy.Text = "Copy &Project And Related Data"
        '
        'optTEAskCopy
        '
        Me.optTEAskCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTEAskCopy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTEAskCopy.Location = New System.Drawing.Point(36, 64)
        Me.optTEAskCopy.Name = "optTEAskCopy"
        Me.optTEAskCopy.Size = New System.Drawing.Size(297, 27)
        Me.optTEAskCopy.TabIndex = 2
        Me.optTEAskCopy.Text = "&Ask Before Creating Missing Project"
        '
        'chkTEDupe
        '
        Me.chkTEDupe.BackColor = System.Drawing.Color.Transparent
        Me.chkTEDupe.Checked = True
        Me.chkTEDupe.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTEDupe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTEDupe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTEDupe.Location = New System.Drawing.Point(347, 9)
        Me.chkTEDupe.Name = "chkTEDupe"
        Me.chkTEDupe.Size = New System.Drawing.Size(146, 25)
        Me.chkTEDupe.TabIndex = 1
        Me.chkTEDupe.Text = "Check for &Duplicate(s)"
        Me.chkTEDupe.UseVisualStyleBackColor = False
        '
        'GroupBox17
        '
        Me.GroupBox17.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox17.Controls.Add(Me.DupeEEUncheck)
        Me.GroupBox17.Controls.Add(Me.chkELDupe)
        Me.GroupBox17.Controls.Add(Me.GroupBox5)
        Me.GroupBox17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox17.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox17.Location = New System.Drawing.Point(9, 214)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(517, 195)
        Me.GroupBox17.TabIndex = 11
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Expense Entry Receive Options"
        '
        'DupeEEUncheck
        '
        Me.DupeEEUncheck.Controls.Add(Me.chkDupeEEOverwrite)
        Me.DupeEEUncheck.Controls.Add(Me.chkDupeEENew)
        Me.DupeEEUncheck.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DupeEEUncheck.ForeColor = System.Drawing.Color.RoyalBlue
        Me.DupeEEUncheck.Location = New System.Drawing.Point(10, 28)
        Me.DupeEEUncheck.Name = "DupeEEUncheck"
        Me.DupeEEUncheck.Size = New System.Drawing.Size(501, 59)
        Me.DupeEEUncheck.TabIndex = 7
        Me.DupeEEUncheck.TabStop = False
        Me.DupeEEUncheck.Text = "Condition for Duplicate Entry"
        '
        'chkDupeEEOverwrite
        '
        Me.chkDupeEEOverwrite.Checked = True
        Me.chkDupeEEOverwrite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDupeEEOverwrite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDupeEEOverwrite.Location = New System.Drawing.Point(36, 19)
        Me.chkDupeEEOverwrite.Name = "chkDupeEEOverwrite"
        Me.chkDupeEEOverwrite.Size = New System.Drawing.Size(159, 18)
        Me.chkDupeEEOverwrite.TabIndex = 1
        Me.chkDupeEEOverwrite.TabStop = True
        Me.chkDupeEEOverwrite.Text = "Overwrite Existing Record"
        '
        'chkDupeEENew
        '
        Me.chkDupeEENew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDupeEENew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDupeEENew.Location = New System.Drawing.Point(36, 37)
        Me.chkDupeEENew.Name = "chkDupeEENew"
        Me.chkDupeEENew.Size = New System.Drawing.Size(160, 15)
        Me.chkDupeEENew.TabIndex = 2
        Me.chkDupeEENew.Text = "Insert As New Record"
        '
        'chkELDupe
        '
        Me.chkELDupe.BackColor = System.Drawing.Color.Transparent
        Me.chkELDupe.Checked = True
        Me.chkELDupe.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkELDupe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkELDupe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkELDupe.Location = New System.Drawing.Point(348, 6)
        Me.chkELDupe.Name = "chkELDupe"
        Me.chkELDupe.Size = New System.Drawing.Size(146, 25)
        Me.chkELDupe.TabIndex = 4
        Me.chkELDupe.Text = "Check for &Duplicate(s)"
        Me.chkELDupe.UseVisualStyleBackColor = False
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.optELNoCopy)
        Me.GroupBox5.Controls.Add(Me.optELCopy)
        Me.GroupBox5.Controls.Add(Me.optELAskCopy)
        Me.GroupBox5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox5.Location = New System.Drawing.Point(10, 91)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(501, 97)
        Me.GroupBox5.TabIndex = 5
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Condition for Missing Project"
        '
        'optELNoCopy
        '
        Me.optELNoCopy.Checked = True
        Me.optELNoCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optELNoCopy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optELNoCopy.Location = New System.Drawing.Point(36, 19)
        Me.optELNoCopy.Name = "optELNoCopy"
        Me.optELNoCopy.Size = New System.Drawing.Size(274, 25)
        Me.optELNoCopy.TabIndex = 0
        Me.optELNoCopy.TabStop = True
        Me.optELNoCopy.Text = "Do &Not Copy Expense Entry"
        '
        'optELCopy
        '
        Me.optELCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optELCopy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optELCopy.Location = New System.Drawing.Point(36, 43)
        Me.optELCopy.Name = "optELCopy"
        Me.optELCopy.Size = New System.Drawing.Size(285, 24)
        Me.optELCopy.TabIndex = 1
        Me.optELCopy.Text = "Copy &Project And Related Data"
        '
        'optELAskCopy
        '
        Me.optELAskCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optELAskCopy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optELAskCopy.Location = New System.Drawing.Point(36, 69)
        Me.optELAskCopy.Name = "optELAskCopy"
        Me.optELAskCopy.Size = New System.Drawing.Size(289, 23)
        Me.optELAskCopy.TabIndex = 2
        Me.optELAskCopy.Text = "&Ask Before Creating Missing Project"
        '
        'UltraTabPageControl6
        '
        Me.UltraTabPageControl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UltraTabPageControl6.Controls.Add(Me.GroupBox11)
        Me.UltraTabPageControl6.Controls.Add(Me.GroupBox10)
        Me.UltraTabPageControl6.Controls.Add(Me.Frfeeschedule)
        Me.UltraTabPageControl6.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl6.Name = "UltraTabPageControl6"
        Me.UltraTabPageControl6.Size = New System.Drawing.Size(538, 416)
        '
        'GroupBox11
        '
        Me.GroupBox11.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox11.Controls.Add(Me.OptBudgetO)
        Me.GroupBox11.Controls.Add(Me.OptBudgetABO)
        Me.GroupBox11.Controls.Add(Me.OptBudgetNO)
        Me.GroupBox11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox11.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox11.Location = New System.Drawing.Point(10, 15)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(513, 104)
        Me.GroupBox11.TabIndex = 21
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Condition for Budget Table"
        '
        'OptBudgetO
        '
        Me.OptBudgetO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptBudgetO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptBudgetO.Location = New System.Drawing.Point(36, 24)
        Me.OptBudgetO.Name = "OptBudgetO"
        Me.OptBudgetO.Size = New System.Drawing.Size(269, 24)
        Me.OptBudgetO.TabIndex = 0
        Me.OptBudgetO.Text = "Overwrite Existing  Budget"
        '
        'OptBudgetABO
        '
        Me.OptBudgetABO.Checked = True
        Me.OptBudgetABO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptBudgetABO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptBudgetABO.Location = New System.Drawing.Point(36, 48)
        Me.OptBudgetABO.Name = "OptBudgetABO"
        Me.OptBudgetABO.Size = New System.Drawing.Size(160, 24)
        Me.OptBudgetABO.TabIndex = 1
        Me.OptBudgetABO.TabStop = True
        Me.OptBudgetABO.Text = "Ask Before Overwriting"
        '
        'OptBudgetNO
        '
        Me.OptBudgetNO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptBudgetNO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptBudgetNO.Location = New System.Drawing.Point(36, 72)
        Me.OptBudgetNO.Name = "OptBudgetNO"
        Me.OptBudgetNO.Size = New System.Drawing.Size(160, 24)
        Me.OptBudgetNO.TabIndex = 2
        Me.OptBudgetNO.Text = "Do Not Overwrite"
        '
        'GroupBox10
        '
        Me.GroupBox10.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox10.Controls.Add(Me.OptEFSO)
        Me.GroupBox10.Controls.Add(Me.OptEFSABO)
        Me.GroupBox10.Controls.Add(Me.OptEFSNO)
        Me.GroupBox10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox10.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox10.Location = New System.Drawing.Point(10, 250)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(513, 126)
        Me.GroupBox10.TabIndex = 19
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Condition for Expense Fee Schedule Table"
        '
        'OptEFSO
        '
        Me.OptEFSO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptEFSO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptEFSO.Location = New System.Drawing.Point(36, 22)
        Me.OptEFSO.Name = "OptEFSO"
        Me.OptEFSO.Size = New System.Drawing.Size(168, 24)
        Me.OptEFSO.TabIndex = 0
        Me.OptEFSO.Text = "Overwrite Existing Schedule"
        '
        'OptEFSABO
        '
        Me.OptEFSABO.Checked = True
        Me.OptEFSABO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptEFSABO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptEFSABO.Location = New System.Drawing.Point(36, 48)
        Me.OptEFSABO.Name = "OptEFSABO"
        Me.OptEFSABO.Size = New System.Drawing.Size(160, 24)
        Me.OptEFSABO.TabIndex = 1
        Me.OptEFSABO.TabStop = True
        Me.OptEFSABO.Text = "Ask Before Overwriting"
        '
        'OptEFSNO
        '
        Me.OptEFSNO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptEFSNO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptEFSNO.Location = New System.Drawing.Point(36, 72)
        Me.OptEFSNO.Name = "OptEFSNO"
        Me.OptEFSNO.Size = New System.Drawing.Size(160, 24)
        Me.OptEFSNO.TabIndex = 2
        Me.OptEFSNO.Text = "Do Not Overwrite"
        '
        'Frfeeschedule
        '
        Me.Frfeeschedule.BackColor = System.Drawing.Color.Transparent
        Me.Frfeeschedule.Controls.Add(Me.OptFSO)
        Me.Frfeeschedule.Controls.Add(Me.OptFSABO)
        Me.Frfeeschedule.Controls.Add(Me.OptFSNO)
        Me.Frfeeschedule.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frfeeschedule.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Frfeeschedule.Location = New System.Drawing.Point(10, 132)
        Me.Frfeeschedule.Name = "Frfeeschedule"
        Me.Frfeeschedule.Size = New System.Drawing.Size(513, 104)
        Me.Frfeeschedule.TabIndex = 20
        Me.Frfeeschedule.TabStop = False
        Me.Frfeeschedule.Text = "Condition for Service Fee Schedule Table"
        '
        'OptFSO
        '
        Me.OptFSO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptFSO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptFSO.Location = New System.Drawing.Point(36, 24)
        Me.OptFSO.Name = "OptFSO"
        Me.OptFSO.Size = New System.Drawing.Size(168, 24)
        Me.OptFSO.TabIndex = 0
        Me.OptFSO.Text = "Overwrite Existing Schedule"
        '
        'OptFSABO
        '
        Me.OptFSABO.Checked = True
        Me.OptFSABO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptFSABO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptFSABO.Location = New System.Drawing.Point(36, 48)
        Me.OptFSABO.Name = "OptFSABO"
        Me.OptFSABO.Size = New System.Drawing.Size(160, 24)
        Me.OptFSABO.TabIndex = 1
        Me.OptFSABO.TabStop = True
        Me.OptFSABO.Text = "Ask Before Overwriting"
        '
        'OptFSNO
        '
        Me.OptFSNO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptFSNO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptFSNO.Location = New System.Drawing.Point(36, 72)
        Me.OptFSNO.Name = "OptFSNO"
        Me.OptFSNO.Size = New System.Drawing.Size(160, 24)
        Me.OptFSNO.TabIndex = 2
        Me.OptFSNO.Text = "Do Not Overwrite"
        '
        'UltraTabPageControl7
        '
        Me.UltraTabPageControl7.Controls.Add(Me.GroupBox8)
        Me.UltraTabPageControl7.Controls.Add(Me.GroupBox18)
        Me.UltraTabPageControl7.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl7.Name = "UltraTabPageControl7"
        Me.UltraTabPageControl7.Size = New System.Drawing.Size(538, 416)
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox8.Controls.Add(Me.OptProjctnNO)
        Me.GroupBox8.Controls.Add(Me.OptProjctnABO)
        Me.GroupBox8.Controls.Add(Me.OptProjctnO)
        Me.GroupBox8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox8.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox8.Location = New System.Drawing.Point(10, 316)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(506, 88)
        Me.GroupBox8.TabIndex = 27
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Condition for Project Control"
        '
        'OptProjctnNO
        '
        Me.OptProjctnNO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptProjctnNO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptProjctnNO.Location = New System.Drawing.Point(43, 59)
        Me.OptProjctnNO.Name = "OptProjctnNO"
        Me.OptProjctnNO.Size = New System.Drawing.Size(160, 24)
        Me.OptProjctnNO.TabIndex = 2
        Me.OptProjctnNO.Text = "Do Not Overwrite"
        '
        'OptProjctnABO
        '
        Me.OptProjctnABO.Checked = True
        Me.OptProjctnABO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptProjctnABO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptProjctnABO.Location = New System.Drawing.Point(43, 37)
        Me.OptProjctnABO.Name = "OptProjctnABO"
        Me.OptProjctnABO.Size = New System.Drawing.Size(160, 24)
        Me.OptProjctnABO.TabIndex = 1
        Me.OptProjctnABO.TabStop = True
        Me.OptProjctnABO.Text = "Ask Before Overwriting"
        '
        'OptProjctnO
        '
        Me.OptProjctnO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptProjctnO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptProjctnO.Location = New System.Drawing.Point(43, 16)
        Me.OptProjctnO.Name = "OptProjctnO"
        Me.OptProjctnO.Size = New System.Drawing.Size(291, 24)
        Me.OptProjctnO.TabIndex = 0
        Me.OptProjctnO.Text = "Overwrite Existing Project Control"
        '
        'GroupBox18
        '
        Me.GroupBox18.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox18.Controls.Add(Me.Frproject)
        Me.GroupBox18.Controls.Add(Me.GroupBox9)
        Me.GroupBox18.Controls.Add(Me.Frclientm)
        Me.GroupBox18.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox18.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox18.Location = New System.Drawing.Point(10, 11)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(506, 297)
        Me.GroupBox18.TabIndex = 26
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "Condition for Project "
        '
        'Frproject
        '
        Me.Frproject.Controls.Add(Me.OptProjectO)
        Me.Frproject.Controls.Add(Me.OptProjectABO)
        Me.Frproject.Controls.Add(Me.OptProjectNO)
        Me.Frproject.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frproject.Location = New System.Drawing.Point(10, 23)
        Me.Frproject.Name = "Frproject"
        Me.Frproject.Size = New System.Drawing.Size(479, 84)
        Me.Frproject.TabIndex = 26
        Me.Frproject.TabStop = False
        Me.Frproject.Text = "Project Data"
        '
        'OptProjectO
        '
        Me.OptProjectO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptProjectO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptProjectO.Location = New System.Drawing.Point(36, 17)
        Me.OptProjectO.Name = "OptProjectO"
        Me.OptProjectO.Size = New System.Drawing.Size(276, 24)
        Me.OptProjectO.TabIndex = 0
        Me.OptProjectO.Text = "Overwrite Existing Project"
        '
        'OptProjectABO
        '
        Me.OptProjectABO.Checked = True
        Me.OptProjectABO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptProjectABO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptProjectABO.Location = New System.Drawing.Point(36, 36)
        Me.OptProjectABO.Name = "OptProjectABO"
        Me.OptProjectABO.Size = New System.Drawing.Size(160, 24)
        Me.OptProjectABO.TabIndex = 1
        Me.OptProjectABO.TabStop = True
        Me.OptProjectABO.Text = "Ask Before Overwriting"
        '
        'OptProjectNO
        '
        Me.OptProjectNO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptProjectNO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptProjectNO.Location = New System.Drawing.Point(36, 55)
        Me.OptProjectNO.Name = "OptProjectNO"
        Me.OptProjectNO.Size = New System.Drawing.Size(160, 24)
        Me.OptProjectNO.TabIndex = 2
        Me.OptProjectNO.Text = "Do Not Overwrite"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.OptMENC)
        Me.GroupBox9.Controls.Add(Me.OptMEC)
        Me.GroupBox9.Controls.Add(Me.OptMEABC)
        Me.GroupBox9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox9.Location = New System.Drawing.Point(10, 203)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox9.Size = New System.Drawing.Size(479, 84)
        Me.GroupBox9.TabIndex = 28
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Condition for Missing Manager"
        '
        'OptMENC
        '
        Me.OptMENC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptMENC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptMENC.Location = New System.Drawing.Point(36, 18)
        Me.OptMENC.Name = "OptMENC"
        Me.OptMENC.Size = New System.Drawing.Size(292, 24)
        Me.OptMENC.TabIndex = 0
        Me.OptMENC.Text = "Do Not Copy Project"
        '
        'OptMEC
        '
        Me.OptMEC.Checked = True
        Me.OptMEC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptMEC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptMEC.Location = New System.Drawing.Point(36, 38)
        Me.OptMEC.Name = "OptMEC"
        Me.OptMEC.Size = New System.Drawing.Size(292, 24)
        Me.OptMEC.TabIndex = 1
        Me.OptMEC.TabStop = True
        Me.OptMEC.Text = "Copy Project And Employee Info"
        '
        'OptMEABC
        '
        Me.OptMEABC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptMEABC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptMEABC.Location = New System.Drawing.Point(36, 58)
        Me.OptMEABC.Name = "OptMEABC"
        Me.OptMEABC.Size = New System.Drawing.Size(160, 24)
        Me.OptMEABC.TabIndex = 2
        Me.OptMEABC.Text = "Ask Before Creating"
        '
        'Frclientm
        '
        Me.Frclientm.Controls.Add(Me.OptMCNC)
        Me.Frclientm.Controls.Add(Me.OptMCC)
        Me.Frclientm.Controls.Add(Me.OptMCABC)
        Me.Frclientm.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frclientm.Location = New System.Drawing.Point(10, 114)
        Me.Frclientm.Name = "Frclientm"
        Me.Frclientm.Size = New System.Drawing.Size(479, 84)
        Me.Frclientm.TabIndex = 27
        Me.Frclientm.TabStop = False
        Me.Frclientm.Text = "Condition for Missing Client"
        '
        'OptMCNC
        '
        Me.OptMCNC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptMCNC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptMCNC.Location = New System.Drawing.Point(36, 15)
        Me.OptMCNC.Name = "OptMCNC"
        Me.OptMCNC.Size = New System.Drawing.Size(292, 24)
        Me.OptMCNC.TabIndex = 0
        Me.OptMCNC.Text = "Do Not Copy Project"
        '
        'OptMCC
        '
        Me.OptMCC.Checked = True
        Me.OptMCC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptMCC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptMCC.Location = New System.Drawing.Point(36, 33)
        Me.OptMCC.Name = "OptMCC"
        Me.OptMCC.Size = New System.Drawing.Size(292, 24)
        Me.OptMCC.TabIndex = 1
        Me.OptMCC.TabStop = True
        Me.OptMCC.Text = "Copy Project And Client Info"
        '
        'OptMCABC
        '
        Me.OptMCABC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptMCABC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptMCABC.Location = New System.Drawing.Point(36, 51)
        Me.OptMCABC.Name = "OptMCABC"
        Me.OptMCABC.Size = New System.Drawing.Size(160, 24)
        Me.OptMCABC.TabIndex = 2
        Me.OptMCABC.Text = "Ask Before Creating"
        '
        'UltraTabPageControl8
        '
        Me.UltraTabPageControl8.Controls.Add(Me.Frexpense)
        Me.UltraTabPageControl8.Controls.Add(Me.Fractivity)
        Me.UltraTabPageControl8.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl8.Name = "UltraTabPageControl8"
        Me.UltraTabPageControl8.Size = New System.Drawing.Size(538, 416)
        '
        'Frexpense
        '
        Me.Frexpense.BackColor = System.Drawing.Color.Transparent
        Me.Frexpense.Controls.Add(Me.OptExpenseO)
        Me.Frexpense.Controls.Add(Me.OptExpenseABO)
        Me.Frexpense.Controls.Add(Me.OptExpenseNO)
        Me.Frexpense.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frexpense.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Frexpense.Location = New System.Drawing.Point(10, 143)
        Me.Frexpense.Name = "Frexpense"
        Me.Frexpense.Size = New System.Drawing.Size(505, 113)
        Me.Frexpense.TabIndex = 20
        Me.Frexpense.TabStop = False
        Me.Frexpense.Text = "Condition for Expense Table"
        '
        'OptExpenseO
        '
        Me.OptExpenseO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptExpenseO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptExpenseO.Location = New System.Drawing.Point(36, 24)
        Me.OptExpenseO.Name = "OptExpenseO"
        Me.OptExpenseO.Size = New System.Drawing.Size(280, 24)
        Me.OptExpenseO.TabIndex = 0
        Me.OptExpenseO.Text = "Overwrite Existing Expense"
        '
        'OptExpenseABO
        '
        Me.OptExpenseABO.Checked = True
        Me.OptExpenseABO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptExpenseABO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptExpenseABO.Location = New System.Drawing.Point(36, 48)
        Me.OptExpenseABO.Name = "OptExpenseABO"
        Me.OptExpenseABO.Size = New System.Drawing.Size(160, 24)
        Me.OptExpenseABO.TabIndex = 1
        Me.OptExpenseABO.TabStop = True
        Me.OptExpenseABO.Text = "Ask Before Overwriting"
        '
        'OptExpenseNO
        '
        Me.OptExpenseNO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptExpenseNO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptExpenseNO.Location = New System.Drawing.Point(36, 72)
        Me.OptExpenseNO.Name = "OptExpenseNO"
        Me.OptExpenseNO.Size = New System.Drawing.Size(160, 24)
        Me.OptExpenseNO.TabIndex = 2
        Me.OptExpenseNO.Text = "Do Not Overwrite"
        '
        'Fractivity
        '
        Me.Fractivity.BackColor = System.Drawing.Color.Transparent
        Me.Fractivity.Controls.Add(Me.OptActivityO)
        Me.Fractivity.Controls.Add(Me.OptActivityABO)
        Me.Fractivity.Controls.Add(Me.OptActivityNO)
        Me.Fractivity.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Fractivity.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Fractivity.Location = New System.Drawing.Point(10, 15)
        Me.Fractivity.Name = "Fractivity"
        Me.Fractivity.Size = New System.Drawing.Size(505, 113)
        Me.Fractivity.TabIndex = 19
        Me.Fractivity.TabStop = False
        Me.Fractivity.Text = "Condition for Activity Table"
        '
        'OptActivityO
        '
        Me.OptActivityO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptActivityO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptActivityO.Location = New System.Drawing.Point(36, 22)
        Me.OptActivityO.Name = "OptActivityO"
        Me.OptActivityO.Size = New System.Drawing.Size(270, 24)
        Me.OptActivityO.TabIndex = 0
        Me.OptActivityO.Text = "Overwrite Existing Activity"
        '
        'OptActivityABO
        '
        Me.OptActivityABO.Checked = True
        Me.OptActivityABO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptActivityABO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptActivityABO.Location = New System.Drawing.Point(36, 48)
        Me.OptActivityABO.Name = "OptActivityABO"
        Me.OptActivityABO.Size = New System.Drawing.Size(160, 24)
        Me.OptActivityABO.TabIndex = 1
        Me.OptActivityABO.TabStop = True
        Me.OptActivityABO.Text = "Ask before Overwriting"
        '
        'OptActivityNO
        '
        Me.OptActivityNO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptActivityNO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptActivityNO.Location = New System.Drawing.Point(36, 72)
        Me.OptActivityNO.Name = "OptActivityNO"
        Me.OptActivityNO.Size = New System.Drawing.Size(160, 24)
        Me.OptActivityNO.TabIndex = 2
        Me.OptActivityNO.Text = "Do Not Overwrite"
        '
        'UltraTabPageControl10
        '
        Me.UltraTabPageControl10.Controls.Add(Me.GroupBox23)
        Me.UltraTabPageControl10.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl10.Name = "UltraTabPageControl10"
        Me.UltraTabPageControl10.Size = New System.Drawing.Size(538, 416)
        '
        'GroupBox23
        '
        Me.GroupBox23.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox23.Controls.Add(Me.OptECNo)
        Me.GroupBox23.Controls.Add(Me.OptECAsk)
        Me.GroupBox23.Controls.Add(Me.OptECO)
        Me.GroupBox23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox23.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox23.Location = New System.Drawing.Point(11, 12)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(505, 123)
        Me.GroupBox23.TabIndex = 28
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Text = "Condition for Employee Control"
        '
        'OptECNo
        '
        Me.OptECNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptECNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptECNo.Location = New System.Drawing.Point(43, 76)
        Me.OptECNo.Name = "OptECNo"
        Me.OptECNo.Size = New System.Drawing.Size(160, 24)
        Me.OptECNo.TabIndex = 2
        Me.OptECNo.Text = "Do Not Overwrite"
        '
        'OptECAsk
        '
        Me.OptECAsk.Checked = True
        Me.OptECAsk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptECAsk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptECAsk.Location = New System.Drawing.Point(43, 46)
        Me.OptECAsk.Name = "OptECAsk"
        Me.OptECAsk.Size = New System.Drawing.Size(160, 24)
        Me.OptECAsk.TabIndex = 1
        Me.OptECAsk.TabStop = True
        Me.OptECAsk.Text = "Ask Before Overwriting"
        '
        'OptECO
        '
        Me.OptECO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptECO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptECO.Location = New System.Drawing.Point(43, 19)
        Me.OptECO.Name = "OptECO"
        Me.OptECO.Size = New System.Drawing.Size(291, 24)
        Me.OptECO.TabIndex = 0
        Me.OptECO.Text = "Overwrite Existing Employee  Control"
        '
        'UltraTabPageControl9
        '
        Me.UltraTabPageControl9.Controls.Add(Me.GroupBox20)
        Me.UltraTabPageControl9.Controls.Add(Me.GroupBox19)
        Me.UltraTabPageControl9.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl9.Name = "UltraTabPageControl9"
        Me.UltraTabPageControl9.Size = New System.Drawing.Size(538, 416)
        '
        'GroupBox20
        '
        Me.GroupBox20.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox20.Controls.Add(Me.GroupBox13)
        Me.GroupBox20.Controls.Add(Me.GroupBox14)
        Me.GroupBox20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox20.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox20.Location = New System.Drawing.Point(10, 15)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(509, 262)
        Me.GroupBox20.TabIndex = 0
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "Condition for Terms"
        '
        'GroupBox13
        '
        Me.GroupBox13.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox13.Controls.Add(Me.OptTermOET)
        Me.GroupBox13.Controls.Add(Me.OptTermABO)
        Me.GroupBox13.Controls.Add(Me.OptTermDNO)
        Me.GroupBox13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox13.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox13.Location = New System.Drawing.Point(13, 20)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(478, 110)
        Me.GroupBox13.TabIndex = 0
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Condition for Existing Terms"
        '
        'OptTermOET
        '
        Me.OptTermOET.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptTermOET.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptTermOET.Location = New System.Drawing.Point(36, 22)
        Me.OptTermOET.Name = "OptTermOET"
        Me.OptTermOET.Size = New System.Drawing.Size(148, 24)
        Me.OptTermOET.TabIndex = 0
        Me.OptTermOET.Text = "Overwrite Existing Term"
        '
        'OptTermABO
        '
        Me.OptTermABO.Checked = True
        Me.OptTermABO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptTermABO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptTermABO.Location = New System.Drawing.Point(36, 48)
        Me.OptTermABO.Name = "OptTermABO"
        Me.OptTermABO.Size = New System.Drawing.Size(148, 24)
        Me.OptTermABO.TabIndex = 1
        Me.OptTermABO.TabStop = True
        Me.OptTermABO.Text = "Ask before Overwriting"
        '
        'OptTermDNO
        '
        Me.OptTermDNO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptTermDNO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptTermDNO.Location = New System.Drawing.Point(36, 72)
        Me.OptTermDNO.Name = "OptTermDNO"
        Me.OptTermDNO.Size = New System.Drawing.Size(148, 24)
        Me.OptTermDNO.TabIndex = 2
        Me.OptTermDNO.Text = "Do Not Overwrite"
        '
        'GroupBox14
        '
        Me.GroupBox14.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox14.Controls.Add(Me.OptTermDNCT)
        Me.GroupBox14.Controls.Add(Me.OptTermCTI)
        Me.GroupBox14.Controls.Add(Me.OptTermABC)
        Me.GroupBox14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox14.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox14.Location = New System.Drawing.Point(12, 135)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(479, 112)
        Me.GroupBox14.TabIndex = 1
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Condition for Missing Terms"
        '
        'OptTermDNCT
        '
        Me.OptTermDNCT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptTermDNCT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptTermDNCT.Location = New System.Drawing.Point(36, 22)
        Me.OptTermDNCT.Name = "OptTermDNCT"
        Me.OptTermDNCT.Size = New System.Drawing.Size(149, 24)
        Me.OptTermDNCT.TabIndex = 0
        Me.OptTermDNCT.Text = "Do Not Copy Term"
        '
        'OptTermCTI
        '
        Me.OptTermCTI.Checked = True
        Me.OptTermCTI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptTermCTI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptTermCTI.Location = New System.Drawing.Point(36, 48)
        Me.OptTermCTI.Name = "OptTermCTI"
        Me.OptTermCTI.Size = New System.Drawing.Size(149, 24)
        Me.OptTermCTI.TabIndex = 1
        Me.OptTermCTI.TabStop = True
        Me.OptTermCTI.Text = "Copy Term Info"
        '
        'OptTermABC
        '
        Me.OptTermABC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptTermABC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptTermABC.Location = New System.Drawing.Point(36, 72)
        Me.OptTermABC.Name = "OptTermABC"
        Me.OptTermABC.Size = New System.Drawing.Size(149, 24)
        Me.OptTermABC.TabIndex = 2
        Me.OptTermABC.Text = "Ask Before Creating"
        '
        'GroupBox19
        '
        Me.GroupBox19.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox19.Controls.Add(Me.OptCurrencyDNCC)
        Me.GroupBox19.Controls.Add(Me.OptCurrencyCCI)
        Me.GroupBox19.Controls.Add(Me.OptCurrencyABC)
        Me.GroupBox19.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox19.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox19.Location = New System.Drawing.Point(10, 290)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(509, 113)
        Me.GroupBox19.TabIndex = 1
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "Condition for Missing Currencies"
        '
        'OptCurrencyDNCC
        '
        Me.OptCurrencyDNCC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptCurrencyDNCC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptCurrencyDNCC.Location = New System.Drawing.Point(49, 19)
        Me.OptCurrencyDNCC.Name = "OptCurrencyDNCC"
        Me.OptCurrencyDNCC.Size = New System.Drawing.Size(140, 24)
        Me.OptCurrencyDNCC.TabIndex = 0
        Me.OptCurrencyDNCC.Text = "Do Not Copy Currency"
        '
        'OptCurrencyCCI
        '
        Me.OptCurrencyCCI.Checked = True
        Me.OptCurrencyCCI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptCurrencyCCI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptCurrencyCCI.Location = New System.Drawing.Point(49, 49)
        Me.OptCurrencyCCI.Name = "OptCurrencyCCI"
        Me.OptCurrencyCCI.Size = New System.Drawing.Size(140, 24)
        Me.OptCurrencyCCI.TabIndex = 1
        Me.OptCurrencyCCI.TabStop = True
        Me.OptCurrencyCCI.Text = "Copy Currency Info"
        '
        'OptCurrencyABC
        '
        Me.OptCurrencyABC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptCurrencyABC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptCurrencyABC.Location = New System.Drawing.Point(49, 79)
        Me.OptCurrencyABC.Name = "OptCurrencyABC"
        Me.OptCurrencyABC.Size = New System.Drawing.Size(140, 24)
        Me.OptCurrencyABC.TabIndex = 2
        Me.OptCurrencyABC.Text = "Ask Before Creating"
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.GroupBox3)
        Me.UltraTabPageControl1.Controls.Add(Me.txtPreview)
        Me.UltraTabPageControl1.Controls.Add(Me.GroupBox2)
        Me.UltraTabPageControl1.Controls.Add(Me.GroupBox1)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(541, 440)
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.cmdDelete)
        Me.GroupBox3.Controls.Add(Me.btndownloadmail)
        Me.GroupBox3.Controls.Add(Me.cmdreceive)
        Me.GroupBox3.Controls.Add(Me.cmdClose)
        Me.GroupBox3.Controls.Add(Me.cmdHelp)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 366)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(521, 68)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.Color.AliceBlue
        Me.cmdDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelete.Image = CType(resources.GetObject("cmdDelete.Image"), System.Drawing.Image)
        Me.cmdDelete.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdDelete.Location = New System.Drawing.Point(182, 16)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(56, 46)
        Me.cmdDelete.TabIndex = 8
        Me.cmdDelete.Text = "&Delete"
        Me.cmdDelete.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdDelete, "Send data via Email / Save as attachment")
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'btndownloadmail
        '
        Me.btndownloadmail.BackColor = System.Drawing.Color.AliceBlue
        Me.btndownloadmail.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btndownloadmail.Image = CType(resources.GetObject("btndownloadmail.Image"), System.Drawing.Image)
        Me.btndownloadmail.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btndownloadmail.Location = New System.Drawing.Point(306, 16)
        Me.btndownloadmail.Name = "btndownloadmail"
        Me.btndownloadmail.Size = New System.Drawing.Size(64, 46)
        Me.btndownloadmail.TabIndex = 2
        Me.btndownloadmail.Text = "&Download"
        Me.btndownloadmail.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btndownloadmail, "Download eTools attachment files")
        Me.btndownloadmail.UseVisualStyleBackColor = False
        '
        'cmdreceive
        '
        Me.cmdreceive.BackColor = System.Drawing.Color.AliceBlue
        Me.cmdreceive.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdreceive.Image = CType(resources.GetObject("cmdreceive.Image"), System.Drawing.Image)
        Me.cmdreceive.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdreceive.Location = New System.Drawing.Point(376, 16)
        Me.cmdreceive.Name = "cmdreceive"
        Me.cmdreceive.Size = New System.Drawing.Size(56, 46)
        Me.cmdreceive.TabIndex = 3
        Me.cmdreceive.Text = "&Receive"
        Me.cmdreceive.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdreceive, "Receive the selected file")
        Me.cmdreceive.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.AliceBlue
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdClose.Location = New System.Drawing.Point(441, 16)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(56, 46)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdClose, "Close this form")
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.Color.AliceBlue
        Me.cmdHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdHelp.Image = CType(resources.GetObject("cmdHelp.Image"), System.Drawing.Image)
        Me.cmdHelp.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdHelp.Location = New System.Drawing.Point(244, 16)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(56, 46)
        Me.cmdHelp.TabIndex = 1
        Me.cmdHelp.Text = "&Help"
        Me.cmdHelp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdHelp, "Help for eTools")
        Me.cmdHelp.UseVisualStyleBackColor = False
        '
        'txtPreview
        '
        Me.txtPreview.Location = New System.Drawing.Point(11, 257)
        Me.txtPreview.Multiline = True
        Me.txtPreview.Name = "txtPreview"
        Me.txtPreview.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPreview.Size = New System.Drawing.Size(519, 104)
        Me.txtPreview.TabIndex = 2
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.cmdbrowse)
        Me.GroupBox2.Controls.Add(Me.txtBQFile)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox2.Location = New System.Drawing.Point(8, 187)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(522, 64)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "BillQuick Database"
        '
        'cmdbrowse
        '
        Me.cmdbrowse.BackColor = System.Drawing.Color.AliceBlue
        Me.cmdbrowse.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdbrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdbrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdbrowse.Image = CType(resources.GetObject("cmdbrowse.Image"), System.Drawing.Image)
        Me.cmdbrowse.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdbrowse.Location = New System.Drawing.Point(444, 12)
        Me.cmdbrowse.Name = "cmdbrowse"
        Me.cmdbrowse.Size = New System.Drawing.Size(56, 46)
        Me.cmdbrowse.TabIndex = 1
        Me.cmdbrowse.Text = "&Browse"
        Me.cmdbrowse.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdbrowse, "Browse for database file")
        Me.cmdbrowse.UseVisualStyleBackColor = False
        '
        'txtBQFile
        '
        Me.txtBQFile.BackColor = System.Drawing.Color.AliceBlue
        Me.txtBQFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBQFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBQFile.Location = New System.Drawing.Point(9, 24)
        Me.txtBQFile.Name = "txtBQFile"
        Me.txtBQFile.ReadOnly = True
        Me.txtBQFile.Size = New System.Drawing.Size(419, 20)
        Me.txtBQFile.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.File1)
        Me.GroupBox1.Controls.Add(Me.Drive1)
        Me.GroupBox1.Controls.Add(Me.Dir1)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox1.Location = New System.Drawing.Point(8, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(522, 174)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select eTools File to Receive"
        '
        'File1
        '
        Me.File1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.File1.FormattingEnabled = True
        Me.File1.Location = New System.Drawing.Point(210, 21)
        Me.File1.Name = "File1"
        Me.File1.Pattern = "*.ot;*.el;*.te"
        Me.File1.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.File1.Size = New System.Drawing.Size(290, 147)
        Me.File1.TabIndex = 2
        '
        'Drive1
        '
        Me.Drive1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Drive1.FormattingEnabled = True
        Me.Drive1.Location = New System.Drawing.Point(9, 21)
        Me.Drive1.Name = "Drive1"
        Me.Drive1.Size = New System.Drawing.Size(195, 21)
        Me.Drive1.TabIndex = 0
        '
        'Dir1
        '
        Me.Dir1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dir1.FormattingEnabled = True
        Me.Dir1.IntegralHeight = False
        Me.Dir1.Location = New System.Drawing.Point(9, 46)
        Me.Dir1.Name = "Dir1"
        Me.Dir1.Size = New System.Drawing.Size(195, 122)
        Me.Dir1.TabIndex = 1
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.ButtonRestore)
        Me.UltraTabPageControl2.Controls.Add(Me.GroupBox12)
        Me.UltraTabPageControl2.Controls.Add(Me.GroupBox15)
        Me.UltraTabPageControl2.Controls.Add(Me.cmdSaveSettings)
        Me.UltraTabPageControl2.Controls.Add(Me.lblUpdate)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(541, 440)
        '
        'ButtonRestore
        '
        Me.ButtonRestore.BackColor = System.Drawing.Color.AliceBlue
        Me.ButtonRestore.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonRestore.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonRestore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonRestore.Image = CType(resources.GetObject("ButtonRestore.Image"), System.Drawing.Image)
        Me.ButtonRestore.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButtonRestore.Location = New System.Drawing.Point(380, 376)
        Me.ButtonRestore.Name = "ButtonRestore"
        Me.ButtonRestore.Size = New System.Drawing.Size(56, 46)
        Me.ButtonRestore.TabIndex = 3
        Me.ButtonRestore.Text = "&Restore"
        Me.ButtonRestore.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.ButtonRestore, "Save The Download Settings && Options")
        Me.ButtonRestore.UseVisualStyleBackColor = False
        '
        'GroupBox12
        '
        Me.GroupBox12.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox12.Controls.Add(Me.chkOnExit)
        Me.GroupBox12.Controls.Add(Me.chkOnStartup)
        Me.GroupBox12.Controls.Add(Me.ChkAskMe)
        Me.GroupBox12.Controls.Add(Me.ChkADData)
        Me.GroupBox12.Controls.Add(Me.ChkDelete)
        Me.GroupBox12.Controls.Add(Me.ChkDelete2)
        Me.GroupBox12.Controls.Add(Me.chkfollocation)
        Me.GroupBox12.Controls.Add(Me.txtAutoFolder)
        Me.GroupBox12.Controls.Add(Me.cmdCreate)
        Me.GroupBox12.Controls.Add(Me.txtnotifymin)
        Me.GroupBox12.Controls.Add(Me.Label1)
        Me.GroupBox12.Controls.Add(Me.ChkMinutes)
        Me.GroupBox12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox12.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox12.Location = New System.Drawing.Point(8, 7)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(513, 252)
        Me.GroupBox12.TabIndex = 0
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Download Settings and Options"
        '
        'chkOnExit
        '
        Me.chkOnExit.BackColor = System.Drawing.Color.Transparent
        Me.chkOnExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOnExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOnExit.Location = New System.Drawing.Point(16, 228)
        Me.chkOnExit.Name = "chkOnExit"
        Me.chkOnExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkOnExit.Size = New System.Drawing.Size(280, 16)
        Me.chkOnExit.TabIndex = 10
        Me.chkOnExit.Text = "Check eTools mail on Exit"
        Me.chkOnExit.UseVisualStyleBackColor = False
        '
        'chkOnStartup
        '
        Me.chkOnStartup.BackColor = System.Drawing.Color.Transparent
        Me.chkOnStartup.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOnStartup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOnStartup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOnStartup.Location = New System.Drawing.Point(16, 204)
        Me.chkOnStartup.Name = "chkOnStartup"
        Me.chkOnStartup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkOnStartup.Size = New System.Drawing.Size(280, 16)
        Me.chkOnStartup.TabIndex = 9
        Me.chkOnStartup.Text = "Check eTools mail on Startup"
        Me.chkOnStartup.UseVisualStyleBackColor = False
        '
        'ChkAskMe
        '
        Me.ChkAskMe.BackColor = System.Drawing.Color.Transparent
        Me.ChkAskMe.Checked = True
        Me.ChkAskMe.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkAskMe.Cursor = System.Windows.Forms.Cursors.Default
        Me.ChkAskMe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkAskMe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkAskMe.Location = New System.Drawing.Point(16, 180)
        Me.ChkAskMe.Name = "ChkAskMe"
        Me.ChkAskMe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkAskMe.Size = New System.Drawing.Size(344, 16)
        Me.ChkAskMe.TabIndex = 8
        Me.ChkAskMe.Text = "Prompt me before downloading eTools emails"
        Me.ChkAskMe.UseVisualStyleBackColor = False
        '
        'ChkADData
        '
        Me.ChkADData.BackColor = System.Drawing.Color.Transparent
        Me.ChkADData.Cursor = System.Windows.Forms.Cursors.Default
        Me.ChkADData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkADData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkADData.Location = New System.Drawing.Point(16, 72)
        Me.ChkADData.Name = "ChkADData"
        Me.ChkADData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkADData.Size = New System.Drawing.Size(344, 16)
        Me.ChkADData.TabIndex = 3
        Me.ChkADData.Text = "Automatically download email and receive data in database"
        Me.ChkADData.UseVisualStyleBackColor = False
        '
        'ChkDelete
        '
        Me.ChkDelete.Checked = True
        Me.ChkDelete.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkDelete.Location = New System.Drawing.Point(16, 99)
        Me.ChkDelete.Name = "ChkDelete"
        Me.ChkDelete.Size = New System.Drawing.Size(387, 16)
        Me.ChkDelete.TabIndex = 4
        Me.ChkDelete.Text = "Delete all eTools email and corresponding attachments after download"
        '
        'ChkDelete2
        '
        Me.ChkDelete2.Checked = True
        Me.ChkDelete2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkDelete2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkDelete2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkDelete2.Location = New System.Drawing.Point(16, 126)
        Me.ChkDelete2.Name = "ChkDelete2"
        Me.ChkDelete2.Size = New System.Drawing.Size(360, 16)
        Me.ChkDelete2.TabIndex = 5
        Me.ChkDelete2.Text = "Delete all the emails that do not have valid eTools attachments"
        '
        'chkfollocation
        '
        Me.chkfollocation.BackColor = System.Drawing.Color.Transparent
        Me.chkfollocation.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkfollocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkfollocation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkfollocation.Location = New System.Drawing.Point(16, 21)
        Me.chkfollocation.Name = "chkfollocation"
        Me.chkfollocation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkfollocation.Size = New System.Drawing.Size(296, 19)
        Me.chkfollocation.TabIndex = 0
        Me.chkfollocation.Text = "Use this folder to save downloaded eTools attachments"
        Me.ToolTip1.SetToolTip(Me.chkfollocation, "Check for the available updates on Startup.")
        Me.chkfollocation.UseVisualStyleBackColor = False
        '
        'txtAutoFolder
        '
        Me.txtAutoFolder.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.txtAutoFolder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAutoFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAutoFolder.Location = New System.Drawing.Point(32, 42)
        Me.txtAutoFolder.Name = "txtAutoFolder"
        Me.txtAutoFolder.ReadOnly = True
        Me.txtAutoFolder.Size = New System.Drawing.Size(331, 20)
        Me.txtAutoFolder.TabIndex = 1
        '
        'cmdCreate
        '
        Me.cmdCreate.BackColor = System.Drawing.Color.AliceBlue
        Me.cmdCreate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCreate.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCreate.Image = CType(resources.GetObject("cmdCreate.Image"), System.Drawing.Image)
        Me.cmdCreate.Location = New System.Drawing.Point(372, 36)
        Me.cmdCreate.Name = "cmdCreate"
        Me.cmdCreate.Size = New System.Drawing.Size(30, 26)
        Me.cmdCreate.TabIndex = 2
        Me.cmdCreate.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdCreate, "Create folder for receiving eTools attachments")
        Me.cmdCreate.UseVisualStyleBackColor = False
        '
        'txtnotifymin
        '
        Me.txtnotifymin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnotifymin.Location = New System.Drawing.Point(228, 150)
        Me.txtnotifymin.MaxLength = 3
        Me.txtnotifymin.Name = "txtnotifymin"
        Me.txtnotifymin.Size = New System.Drawing.Size(32, 20)
        Me.txtnotifymin.TabIndex = 7
        Me.txtnotifymin.Text = "60"
        Me.txtnotifymin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(273, 153)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "minutes"
        '
        'ChkMinutes
        '
        Me.ChkMinutes.Checked = True
        Me.ChkMinutes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkMinutes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkMinutes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkMinutes.Location = New System.Drawing.Point(16, 153)
        Me.ChkMinutes.Name = "ChkMinutes"
        Me.ChkMinutes.Size = New System.Drawing.Size(219, 18)
        Me.ChkMinutes.TabIndex = 6
        Me.ChkMinutes.Text = "Check eTools files for download every"
        '
        'GroupBox15
        '
        Me.GroupBox15.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox15.Controls.Add(Me.chkAutoUpdateLoc)
        Me.GroupBox15.Controls.Add(Me.cmdAutoUpdate)
        Me.GroupBox15.Controls.Add(Me.txtAutoUpdatefolder)
        Me.GroupBox15.Controls.Add(Me.chkAutoUpdate)
        Me.GroupBox15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox15.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox15.Location = New System.Drawing.Point(8, 263)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(513, 104)
        Me.GroupBox15.TabIndex = 1
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Available Updates"
        '
        'chkAutoUpdateLoc
        '
        Me.chkAutoUpdateLoc.BackColor = System.Drawing.Color.Transparent
        Me.chkAutoUpdateLoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutoUpdateLoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoUpdateLoc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAutoUpdateLoc.Location = New System.Drawing.Point(16, 45)
        Me.chkAutoUpdateLoc.Name = "chkAutoUpdateLoc"
        Me.chkAutoUpdateLoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutoUpdateLoc.Size = New System.Drawing.Size(296, 19)
        Me.chkAutoUpdateLoc.TabIndex = 1
        Me.chkAutoUpdateLoc.Text = "Use this Location for Automatic Update Files"
        Me.ToolTip1.SetToolTip(Me.chkAutoUpdateLoc, "Check for the available updates on Startup.")
        Me.chkAutoUpdateLoc.UseVisualStyleBackColor = False
        '
        'cmdAutoUpdate
        '
        Me.cmdAutoUpdate.BackColor = System.Drawing.Color.AliceBlue
        Me.cmdAutoUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAutoUpdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAutoUpdate.Image = CType(resources.GetObject("cmdAutoUpdate.Image"), System.Drawing.Image)
        Me.cmdAutoUpdate.Location = New System.Drawing.Point(372, 60)
        Me.cmdAutoUpdate.Name = "cmdAutoUpdate"
        Me.cmdAutoUpdate.Size = New System.Drawing.Size(30, 26)
        Me.cmdAutoUpdate.TabIndex = 3
        Me.cmdAutoUpdate.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAutoUpdate, "Create a folder for saving Automatic Update Files")
        Me.cmdAutoUpdate.UseVisualStyleBackColor = False
        '
        'txtAutoUpdatefolder
        '
        Me.txtAutoUpdatefolder.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.txtAutoUpdatefolder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAutoUpdatefolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAutoUpdatefolder.Location = New System.Drawing.Point(32, 66)
        Me.txtAutoUpdatefolder.Name = "txtAutoUpdatefolder"
        Me.txtAutoUpdatefolder.ReadOnly = True
        Me.txtAutoUpdatefolder.Size = New System.Drawing.Size(331, 20)
        Me.txtAutoUpdatefolder.TabIndex = 2
        '
        'chkAutoUpdate
        '
        Me.chkAutoUpdate.BackColor = System.Drawing.Color.Transparent
        Me.chkAutoUpdate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutoUpdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoUpdate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAutoUpdate.Location = New System.Drawing.Point(16, 21)
        Me.chkAutoUpdate.Name = "chkAutoUpdate"
        Me.chkAutoUpdate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutoUpdate.Size = New System.Drawing.Size(257, 19)
        Me.chkAutoUpdate.TabIndex = 0
        Me.chkAutoUpdate.Text = "Check for available updates on startup"
        Me.ToolTip1.SetToolTip(Me.chkAutoUpdate, "Check for the available updates on Startup.")
        Me.chkAutoUpdate.UseVisualStyleBackColor = False
        '
        'cmdSaveSettings
        '
        Me.cmdSaveSettings.BackColor = System.Drawing.Color.AliceBlue
        Me.cmdSaveSettings.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSaveSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSaveSettings.Image = CType(resources.GetObject("cmdSaveSettings.Image"), System.Drawing.Image)
        Me.cmdSaveSettings.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdSaveSettings.Location = New System.Drawing.Point(451, 376)
        Me.cmdSaveSettings.Name = "cmdSaveSettings"
        Me.cmdSaveSettings.Size = New System.Drawing.Size(56, 46)
        Me.cmdSaveSettings.TabIndex = 2
        Me.cmdSaveSettings.Text = "&Save"
        Me.cmdSaveSettings.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdSaveSettings, "Save The Download Settings && Options")
        Me.cmdSaveSettings.UseVisualStyleBackColor = False
        '
        'lblUpdate
        '
        Me.lblUpdate.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblUpdate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdate.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdate.Location = New System.Drawing.Point(37, 406)
        Me.lblUpdate.Name = "lblUpdate"
        Me.lblUpdate.Size = New System.Drawing.Size(222, 16)
        Me.lblUpdate.TabIndex = 4
        Me.lblUpdate.Tag = "http://www.updates.example/UserService/eTools2009Updates.asp"
        Me.lblUpdate.Text = "Click here to check for available updates..."
        Me.lblUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.UltraTabControl2)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(1, 22)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(541, 440)
        '
        'UltraTabControl2
        '
        Me.UltraTabControl2.Controls.Add(Me.UltraTabSharedControlsPage2)
        Me.UltraTabControl2.Controls.Add(Me.UltraTabPageControl4)
        Me.UltraTabControl2.Controls.Add(Me.UltraTabPageControl5)
        Me.UltraTabControl2.Controls.Add(Me.UltraTabPageControl6)
        Me.UltraTabControl2.Controls.Add(Me.UltraTabPageControl7)
        Me.UltraTabControl2.Controls.Add(Me.UltraTabPageControl8)
        Me.UltraTabControl2.Controls.Add(Me.UltraTabPageControl9)
        Me.UltraTabControl2.Controls.Add(Me.UltraTabPageControl10)
        Me.UltraTabControl2.Location = New System.Drawing.Point(-1, 2)
        Me.UltraTabControl2.Name = "UltraTabControl2"
        Me.UltraTabControl2.SharedControlsPage = Me.UltraTabSharedControlsPage2
        Me.UltraTabControl2.Size = New System.Drawing.Size(542, 442)
        Me.UltraTabControl2.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Flat
        Me.UltraTabControl2.TabIndex = 3
        Me.UltraTabControl2.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.TopLeft
        EMPLOYEES__VENDORS__CLIENT_AND_SECURITY.Key = "Employees, Vendors, Client and Security"
        EMPLOYEES__VENDORS__CLIENT_AND_SECURITY.TabPage = Me.UltraTabPageControl4
        EMPLOYEES__VENDORS__CLIENT_AND_SECURITY.Text = "Employees, Vendors, Client and Security"
        TIME_AND_EXPENSE_ENTRIES.Key = "Time and Expense Entries"
        TIME_AND_EXPENSE_ENTRIES.TabPage = Me.UltraTabPageControl5
        TIME_AND_EXPENSE_ENTRIES.Text = "Time and Expense Entries"
        BUDGETS_AND_SCHEDULES.Key = "Budgets and Schedules"
        BUDGETS_AND_SCHEDULES.TabPage = Me.UltraTabPageControl6
        BUDGETS_AND_SCHEDULES.Text = "Budgets and Schedules"
        UltraTab24.Key = "Projects and Project Control"
        UltraTab24.TabPage = Me.UltraTabPageControl7
        UltraTab24.Text = "Projects and Project Control"
        ACTIVITY_AND_EXPENSE_CODES.Key = "Activity and Expense Codes"
        ACTIVITY_AND_EXPENSE_CODES.TabPage = Me.UltraTabPageControl8
        ACTIVITY_AND_EXPENSE_CODES.Text = "Activity and Expense Codes"
        UltraTab26.Key = "Employee Control"
        UltraTab26.TabPage = Me.UltraTabPageControl10
        UltraTab26.Text = "Employee Control"
        TERMS_AND_CURRENCY.Key = "Terms and Currency"
        TERMS_AND_CURRENCY.TabPage = Me.UltraTabPageControl9
        TERMS_AND_CURRENCY.Text = "Terms and Currency"
        Me.UltraTabControl2.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {EMPLOYEES__VENDORS__CLIENT_AND_SECURITY, TIME_AND_EXPENSE_ENTRIES, BUDGETS_AND_SCHEDULES, UltraTab24, ACTIVITY_AND_EXPENSE_CODES, UltraTab26, TERMS_AND_CURRENCY})
        '
        'UltraTabSharedControlsPage2
        '
        Me.UltraTabSharedControlsPage2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage2.Name = "UltraTabSharedControlsPage2"
        Me.UltraTabSharedControlsPage2.Size = New System.Drawing.Size(538, 416)
        '
        'UltraTabControl1
        '
        Me.UltraTabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl2)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl3)
        Me.UltraTabControl1.Location = New System.Drawing.Point(0, 0)
        Me.UltraTabControl1.Name = "UltraTabControl1"
        Me.UltraTabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.UltraTabControl1.Size = New System.Drawing.Size(543, 463)
        Me.UltraTabControl1.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Office2010Ribbon
        Me.UltraTabControl1.TabIndex = 2
        Me.UltraTabControl1.TabLayoutStyle = Infragistics.Win.UltraWinTabs.TabLayoutStyle.SingleRowSizeToFit
        Me.UltraTabControl1.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.TopLeft
        Receive_Data.Key = "Receive Data"
        Receive_Data.TabPage = Me.UltraTabPageControl1
        Receive_Data.Text = "Receive Data"
        Download_Settings_and_Options.Key = "Download Settings and Options"
        Download_Settings_and_Options.TabPage = Me.UltraTabPageControl2
        Download_Settings_and_Options.Text = "Download Settings and Options"
        Rules.Key = "Rules"
        Rules.TabPage = Me.UltraTabPageControl3
        Rules.Text = "Rules"
        Me.UltraTabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {Receive_Data, Download_Settings_and_Options, Rules})
        Me.UltraTabControl1.UseHotTracking = Infragistics.Win.DefaultableBoolean.True
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(541, 440)
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'frmeToolsReceive
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(545, 462)
        Me.ControlBox = False
        Me.Controls.Add(Me.UltraTabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(554, 520)
        Me.MinimizeBox = False
        Me.Name = "frmeToolsReceive"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmeToolsReceive"
        Me.UltraTabPageControl4.ResumeLayout(False)
        Me.GroupBox21.ResumeLayout(False)
        Me.FrCliContact.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.Frclient.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.UltraTabPageControl5.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.DupeTEUncheck.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.DupeEEUncheck.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.UltraTabPageControl6.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.Frfeeschedule.ResumeLayout(False)
        Me.UltraTabPageControl7.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox18.ResumeLayout(False)
        Me.Frproject.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.Frclientm.ResumeLayout(False)
        Me.UltraTabPageControl8.ResumeLayout(False)
        Me.Frexpense.ResumeLayout(False)
        Me.Fractivity.ResumeLayout(False)
        Me.UltraTabPageControl10.ResumeLayout(False)
        Me.GroupBox23.ResumeLayout(False)
        Me.UltraTabPageControl9.ResumeLayout(False)
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox19.ResumeLayout(False)
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.UltraTabPageControl3.ResumeLayout(False)
        CType(Me.UltraTabControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabControl2.ResumeLayout(False)
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
