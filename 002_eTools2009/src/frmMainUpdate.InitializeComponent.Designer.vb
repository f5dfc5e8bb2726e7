Partial Class frmMainUpdate
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
	' NOTE: The following procedure is required by the Windows Form Designer
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Frev3 = New System.Windows.Forms.GroupBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.cmbstateemp2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbstateemp1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromStateEmp = New System.Windows.Forms.RadioButton
        Me.OptAllStateEmp = New System.Windows.Forms.RadioButton
        Me.Label28 = New System.Windows.Forms.Label
        Me.chkVendor = New System.Windows.Forms.CheckBox
        Me.chkMemoEV = New System.Windows.Forms.CheckBox
        Me.lblCurMulEmp = New System.Windows.Forms.Label
        Me.txtCurMulEmp = New System.Windows.Forms.TextBox
        Me.Frev2 = New System.Windows.Forms.GroupBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.cmbDateEmployee2 = New System.Windows.Forms.DateTimePicker
        Me.cmbDateEmployee1 = New System.Windows.Forms.DateTimePicker
        Me.OptFromDateEmp = New System.Windows.Forms.RadioButton
        Me.OptAllDateEmp = New System.Windows.Forms.RadioButton
        Me.Label26 = New System.Windows.Forms.Label
        Me.Frev1 = New System.Windows.Forms.GroupBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.cmbemployee2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbemployee1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromEmployee = New System.Windows.Forms.RadioButton
        Me.Label30 = New System.Windows.Forms.Label
        Me.OptAllEmployee = New System.Windows.Forms.RadioButton
        Me.Frev4 = New System.Windows.Forms.GroupBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.cmbemployeeGrp2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbemployeeGrp1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromEmployeeGrp = New System.Windows.Forms.RadioButton
        Me.OptAllEmployeeGrp = New System.Windows.Forms.RadioButton
        Me.Label35 = New System.Windows.Forms.Label
        Me.ChkSecurity = New System.Windows.Forms.CheckBox
        Me.FrEmpFil = New System.Windows.Forms.GroupBox
        Me.OptVenGrp = New System.Windows.Forms.RadioButton
        Me.OptEmpGrp = New System.Windows.Forms.RadioButton
        Me.OptEmployee = New System.Windows.Forms.RadioButton
        Me.OptVendor = New System.Windows.Forms.RadioButton
        Me.OptBothEmpVen = New System.Windows.Forms.RadioButton
        Me.ChkEmpVen = New System.Windows.Forms.CheckBox
        Me.lblempven = New System.Windows.Forms.Label
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.chkMemoC = New System.Windows.Forms.CheckBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.ChkClientContact = New System.Windows.Forms.CheckBox
        Me.Frcl2 = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmbDateClient2 = New System.Windows.Forms.DateTimePicker
        Me.cmbDateClient1 = New System.Windows.Forms.DateTimePicker
        Me.OptFromDateCL = New System.Windows.Forms.RadioButton
        Me.OptAllDateCL = New System.Windows.Forms.RadioButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.Frcl3 = New System.Windows.Forms.GroupBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.cmbstatecl2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbstatecl1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromStateCL = New System.Windows.Forms.RadioButton
        Me.OptAllStateCL = New System.Windows.Forms.RadioButton
        Me.Label8 = New System.Windows.Forms.Label
        Me.Frcl1 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmbclient2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbclient1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromClient = New System.Windows.Forms.RadioButton
        Me.OptAllClient = New System.Windows.Forms.RadioButton
        Me.Label7 = New System.Windows.Forms.Label
        Me.ChkClient = New System.Windows.Forms.CheckBox
        Me.lblClient = New System.Windows.Forms.Label
        Me.ChkClientAddress = New System.Windows.Forms.CheckBox
        Me.UltraTabPageControl6 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.chkMemoAC = New System.Windows.Forms.CheckBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.txtCurMulAct = New System.Windows.Forms.TextBox
        Me.FrAC1 = New System.Windows.Forms.GroupBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.cmbActivity2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbActivity1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromActivity = New System.Windows.Forms.RadioButton
        Me.OptAllActivity = New System.Windows.Forms.RadioButton
        Me.FrAC2 = New System.Windows.Forms.GroupBox
        Me.OptActivityB = New System.Windows.Forms.RadioButton
        Me.OptActivityNB = New System.Windows.Forms.RadioButton
        Me.OptActivityBoth = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.optActiivtyGrp = New System.Windows.Forms.RadioButton
        Me.optActiivty = New System.Windows.Forms.RadioButton
        Me.FrAC3 = New System.Windows.Forms.GroupBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbActivityGrp2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbActivityGrp1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromActivityGrp = New System.Windows.Forms.RadioButton
        Me.OptAllActivityGrp = New System.Windows.Forms.RadioButton
        Me.ChkActivity = New System.Windows.Forms.CheckBox
        Me.LblActivity = New System.Windows.Forms.Label
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.chkMemoEC = New System.Windows.Forms.CheckBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.txtCurMulExp = New System.Windows.Forms.TextBox
        Me.FrEC3 = New System.Windows.Forms.GroupBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.cmbexpenseGrp2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbexpenseGrp1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromExpenseGrp = New System.Windows.Forms.RadioButton
        Me.OptAllExpenseGrp = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.optExpenseGrp = New System.Windows.Forms.RadioButton
        Me.optExpense = New System.Windows.Forms.RadioButton
        Me.FrEC2 = New System.Windows.Forms.GroupBox
        Me.OptExpenseB = New System.Windows.Forms.RadioButton
        Me.OptExpenseNB = New System.Windows.Forms.RadioButton
        Me.OptExpenseBoth = New System.Windows.Forms.RadioButton
        Me.FrEC1 = New System.Windows.Forms.GroupBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.cmbexpense2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbexpense1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromExpense = New System.Windows.Forms.RadioButton
        Me.OptAllExpense = New System.Windows.Forms.RadioButton
        Me.ChkExpense = New System.Windows.Forms.CheckBox
        Me.LblExpense = New System.Windows.Forms.Label
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.chkMemoPL = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtCurMulProj = New System.Windows.Forms.TextBox
        Me.Frpr6 = New System.Windows.Forms.GroupBox
        Me.CmbStatusPR = New System.Windows.Forms.ComboBox
        Me.Frpr7 = New System.Windows.Forms.GroupBox
        Me.ChkBPR = New System.Windows.Forms.CheckBox
        Me.ChkESPR = New System.Windows.Forms.CheckBox
        Me.ChkFSPR = New System.Windows.Forms.CheckBox
        Me.Frpr5 = New System.Windows.Forms.GroupBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.CmbDatePR2 = New System.Windows.Forms.DateTimePicker
        Me.CmbDatePR1 = New System.Windows.Forms.DateTimePicker
        Me.OptFromDatePR = New System.Windows.Forms.RadioButton
        Me.OptAllDatePR = New System.Windows.Forms.RadioButton
        Me.Label15 = New System.Windows.Forms.Label
        Me.Frpr4 = New System.Windows.Forms.GroupBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.cmbeid2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbeid1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromEIDPR = New System.Windows.Forms.RadioButton
        Me.OptAllEIDPR = New System.Windows.Forms.RadioButton
        Me.Label14 = New System.Windows.Forms.Label
        Me.Frpr3 = New System.Windows.Forms.GroupBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.cmbcid2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbcid1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromCIDPR = New System.Windows.Forms.RadioButton
        Me.OptAllCIDPR = New System.Windows.Forms.RadioButton
        Me.Label13 = New System.Windows.Forms.Label
        Me.Frpr2 = New System.Windows.Forms.GroupBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmbstate2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbstate1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromSPR = New System.Windows.Forms.RadioButton
        Me.OptAllSPR = New System.Windows.Forms.RadioButton
        Me.Frpr1 = New System.Windows.Forms.GroupBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.cmbproject2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbproject1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromIDPR = New System.Windows.Forms.RadioButton
        Me.OptAllIDPR = New System.Windows.Forms.RadioButton
        Me.Label11 = New System.Windows.Forms.Label
        Me.LblProject = New System.Windows.Forms.Label
        Me.ChkProject = New System.Windows.Forms.CheckBox
        Me.UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.chkAllocateItems = New System.Windows.Forms.CheckBox
        Me.FrPc2 = New System.Windows.Forms.GroupBox
        Me.ChkPCExp = New System.Windows.Forms.CheckBox
        Me.ChkPCAct = New System.Windows.Forms.CheckBox
        Me.ChkPCEmp = New System.Windows.Forms.CheckBox
        Me.FrPc1 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbProjctn2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbProjctn1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromprojectctn = New System.Windows.Forms.RadioButton
        Me.OptAllprojectctn = New System.Windows.Forms.RadioButton
        Me.Label31 = New System.Windows.Forms.Label
        Me.lblProjctn = New System.Windows.Forms.Label
        Me.ChkProjCnt = New System.Windows.Forms.CheckBox
        Me.UltraTabPageControl8 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.ChkAllitems = New System.Windows.Forms.CheckBox
        Me.GrEc2 = New System.Windows.Forms.GroupBox
        Me.ChkExp = New System.Windows.Forms.CheckBox
        Me.ChkAct = New System.Windows.Forms.CheckBox
        Me.ChkProj = New System.Windows.Forms.CheckBox
        Me.GrEc1 = New System.Windows.Forms.GroupBox
        Me.OpttoEmpctn = New System.Windows.Forms.Label
        Me.cmbEmpCTo = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbEmpCFrom = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptfromEmpctn = New System.Windows.Forms.RadioButton
        Me.OptAllEmpCtn = New System.Windows.Forms.RadioButton
        Me.lblEmpID = New System.Windows.Forms.Label
        Me.lblEmpctn = New System.Windows.Forms.Label
        Me.ChkEmpCnt = New System.Windows.Forms.CheckBox
        Me.UltraTabPageControl7 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.gbTerms = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbTerms2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbTerms1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromTerms = New System.Windows.Forms.RadioButton
        Me.OptAllTerms = New System.Windows.Forms.RadioButton
        Me.lblTermName = New System.Windows.Forms.Label
        Me.lblTerms = New System.Windows.Forms.Label
        Me.chkTerms = New System.Windows.Forms.CheckBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.cmdSend = New System.Windows.Forms.Button
        Me.cmdView = New System.Windows.Forms.Button
        Me.cmdclose = New System.Windows.Forms.Button
        Me.cmdRefresh = New System.Windows.Forms.Button
        Me.txt_To = New System.Windows.Forms.TextBox
        Me.Txt_From = New System.Windows.Forms.TextBox
        Me.chkSaveEmailAddress = New System.Windows.Forms.CheckBox
        Me.chkSkipEmail = New System.Windows.Forms.CheckBox
        Me.Txt_Subj = New System.Windows.Forms.TextBox
        Me._frmMainUpdate_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.MnuOther = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.UltraCombo1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.UltraCombo2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me._frmMainUpdate_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMainUpdate_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMainUpdate_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.grpMailSettings = New System.Windows.Forms.GroupBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.UltraTabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.frmMainUpdate_Fill_Panel = New System.Windows.Forms.Panel
        Me.UltraTabPageControl1.SuspendLayout()
        Me.Frev3.SuspendLayout()
        CType(Me.cmbstateemp2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbstateemp1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frev2.SuspendLayout()
        Me.Frev1.SuspendLayout()
        CType(Me.cmbemployee2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbemployee1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frev4.SuspendLayout()
        CType(Me.cmbemployeeGrp2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbemployeeGrp1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FrEmpFil.SuspendLayout()
        Me.UltraTabPageControl3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Frcl2.SuspendLayout()
        Me.Frcl3.SuspendLayout()
        CType(Me.cmbstatecl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbstatecl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frcl1.SuspendLayout()
        CType(Me.cmbclient2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbclient1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl6.SuspendLayout()
        Me.FrAC1.SuspendLayout()
        CType(Me.cmbActivity2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbActivity1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FrAC2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.FrAC3.SuspendLayout()
        CType(Me.cmbActivityGrp2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbActivityGrp1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        Me.FrEC3.SuspendLayout()
        CType(Me.cmbexpenseGrp2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbexpenseGrp1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.FrEC2.SuspendLayout()
        Me.FrEC1.SuspendLayout()
        CType(Me.cmbexpense2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbexpense1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl4.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Frpr6.SuspendLayout()
        Me.Frpr7.SuspendLayout()
        Me.Frpr5.SuspendLayout()
        Me.Frpr4.SuspendLayout()
        CType(Me.cmbeid2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbeid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frpr3.SuspendLayout()
        CType(Me.cmbcid2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbcid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frpr2.SuspendLayout()
        CType(Me.cmbstate2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbstate1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frpr1.SuspendLayout()
        CType(Me.cmbproject2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbproject1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl5.SuspendLayout()
        Me.FrPc2.SuspendLayout()
        Me.FrPc1.SuspendLayout()
        CType(Me.cmbProjctn2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbProjctn1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl8.SuspendLayout()
        Me.GrEc2.SuspendLayout()
        Me.GrEc1.SuspendLayout()
        CType(Me.cmbEmpCTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbEmpCFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl7.SuspendLayout()
        Me.gbTerms.SuspendLayout()
        CType(Me.cmbTerms2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTerms1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MnuOther, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraCombo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraCombo2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.grpMailSettings.SuspendLayout()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabControl1.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.frmMainUpdate_Fill_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.Frev3)
        Me.UltraTabPageControl1.Controls.Add(Me.chkVendor)
        Me.UltraTabPageControl1.Controls.Add(Me.chkMemoEV)
        Me.UltraTabPageControl1.Controls.Add(Me.lblCurMulEmp)
        Me.UltraTabPageControl1.Controls.Add(Me.txtCurMulEmp)
        Me.UltraTabPageControl1.Controls.Add(Me.Frev2)
        Me.UltraTabPageControl1.Controls.Add(Me.Frev1)
        Me.UltraTabPageControl1.Controls.Add(Me.Frev4)
        Me.UltraTabPageControl1.Controls.Add(Me.ChkSecurity)
        Me.UltraTabPageControl1.Controls.Add(Me.FrEmpFil)
        Me.UltraTabPageControl1.Controls.Add(Me.ChkEmpVen)
        Me.UltraTabPageControl1.Controls.Add(Me.lblempven)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(1, 22)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(533, 244)
        '
        'Frev3
        '
        Me.Frev3.Controls.Add(Me.Label27)
        Me.Frev3.Controls.Add(Me.cmbstateemp2)
        Me.Frev3.Controls.Add(Me.cmbstateemp1)
        Me.Frev3.Controls.Add(Me.OptFromStateEmp)
        Me.Frev3.Controls.Add(Me.OptAllStateEmp)
        Me.Frev3.Controls.Add(Me.Label28)
        Me.Frev3.Location = New System.Drawing.Point(3, 206)
        Me.Frev3.Name = "Frev3"
        Me.Frev3.Size = New System.Drawing.Size(511, 34)
        Me.Frev3.TabIndex = 4
        Me.Frev3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Frev3, "This panel allows to limit the records to a certain State range.")
        Me.Frev3.Visible = False
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(356, 11)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(24, 16)
        Me.Label27.TabIndex = 5
        Me.Label27.Text = "To"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbstateemp2
        '
        Appearance1.BackColor = System.Drawing.Color.White
        Me.cmbstateemp2.Appearance = Appearance1
        Me.cmbstateemp2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbstateemp2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbstateemp2.Location = New System.Drawing.Point(382, 9)
        Me.cmbstateemp2.Name = "cmbstateemp2"
        Me.cmbstateemp2.Size = New System.Drawing.Size(112, 20)
        Me.cmbstateemp2.TabIndex = 4
        Me.cmbstateemp2.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        '
        'cmbstateemp1
        '
        Appearance7.BackColor = System.Drawing.Color.White
        Me.cmbstateemp1.Appearance = Appearance7
        Me.cmbstateemp1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbstateemp1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbstateemp1.Location = New System.Drawing.Point(237, 9)
        Me.cmbstateemp1.Name = "cmbstateemp1"
        Me.cmbstateemp1.Size = New System.Drawing.Size(112, 20)
        Me.cmbstateemp1.TabIndex = 3
        Me.cmbstateemp1.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        '
        'OptFromStateEmp
        '
        Me.OptFromStateEmp.Location = New System.Drawing.Point(190, 11)
        Me.OptFromStateEmp.Name = "OptFromStateEmp"
        Me.OptFromStateEmp.Size = New System.Drawing.Size(50, 16)
        Me.OptFromStateEmp.TabIndex = 2
        Me.OptFromStateEmp.Text = "From"
        '
        'OptAllStateEmp
        '
        Me.OptAllStateEmp.Checked = True
        Me.OptAllStateEmp.Location = New System.Drawing.Point(144, 8)
        Me.OptAllStateEmp.Name = "OptAllStateEmp"
        Me.OptAllStateEmp.Size = New System.Drawing.Size(40, 16)
        Me.OptAllStateEmp.TabIndex = 1
        Me.OptAllStateEmp.TabStop = True
        Me.OptAllStateEmp.Text = "All"
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(8, 12)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(121, 15)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "State"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkVendor
        '
        Me.chkVendor.BackColor = System.Drawing.Color.Transparent
        Me.chkVendor.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkVendor.Location = New System.Drawing.Point(16, 8)
        Me.chkVendor.Name = "chkVendor"
        Me.chkVendor.Size = New System.Drawing.Size(207, 15)
        Me.chkVendor.TabIndex = 20
        Me.chkVendor.Text = "Do not send Vendor &List"
        Me.chkVendor.UseVisualStyleBackColor = False
        '
        'chkMemoEV
        '
        Me.chkMemoEV.BackColor = System.Drawing.Color.Transparent
        Me.chkMemoEV.Location = New System.Drawing.Point(16, 23)
        Me.chkMemoEV.Name = "chkMemoEV"
        Me.chkMemoEV.Size = New System.Drawing.Size(126, 18)
        Me.chkMemoEV.TabIndex = 19
        Me.chkMemoEV.Text = "Do not send Memo"
        Me.chkMemoEV.UseVisualStyleBackColor = False
        '
        'lblCurMulEmp
        '
        Me.lblCurMulEmp.BackColor = System.Drawing.Color.Transparent
        Me.lblCurMulEmp.Location = New System.Drawing.Point(14, 210)
        Me.lblCurMulEmp.Name = "lblCurMulEmp"
        Me.lblCurMulEmp.Size = New System.Drawing.Size(143, 16)
        Me.lblCurMulEmp.TabIndex = 18
        Me.lblCurMulEmp.Text = "Currency Multiplier"
        Me.lblCurMulEmp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCurMulEmp
        '
        Me.txtCurMulEmp.Location = New System.Drawing.Point(163, 210)
        Me.txtCurMulEmp.MaxLength = 6
        Me.txtCurMulEmp.Name = "txtCurMulEmp"
        Me.txtCurMulEmp.Size = New System.Drawing.Size(111, 20)
        Me.txtCurMulEmp.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.txtCurMulEmp, "Enter the Currency Multiplier value")
        '
        'Frev2
        '
        Me.Frev2.BackColor = System.Drawing.Color.Transparent
        Me.Frev2.Controls.Add(Me.Label25)
        Me.Frev2.Controls.Add(Me.cmbDateEmployee2)
        Me.Frev2.Controls.Add(Me.cmbDateEmployee1)
        Me.Frev2.Controls.Add(Me.OptFromDateEmp)
        Me.Frev2.Controls.Add(Me.OptAllDateEmp)
        Me.Frev2.Controls.Add(Me.Label26)
        Me.Frev2.Location = New System.Drawing.Point(4, 126)
        Me.Frev2.Name = "Frev2"
        Me.Frev2.Size = New System.Drawing.Size(510, 40)
        Me.Frev2.TabIndex = 3
        Me.Frev2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Frev2, "This panel allows to limit the records to a certain Employee Since range.")
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(356, 15)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(21, 18)
        Me.Label25.TabIndex = 5
        Me.Label25.Text = "To"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbDateEmployee2
        '
        Me.cmbDateEmployee2.CustomFormat = ""
        Me.cmbDateEmployee2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.cmbDateEmployee2.Location = New System.Drawing.Point(380, 14)
        Me.cmbDateEmployee2.Name = "cmbDateEmployee2"
        Me.cmbDateEmployee2.Size = New System.Drawing.Size(112, 20)
        Me.cmbDateEmployee2.TabIndex = 4
        Me.cmbDateEmployee2.Value = New Date(2004, 5, 3, 0, 0, 0, 0)
        '
        'cmbDateEmployee1
        '
        Me.cmbDateEmployee1.CustomFormat = ""
        Me.cmbDateEmployee1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.cmbDateEmployee1.Location = New System.Drawing.Point(235, 14)
        Me.cmbDateEmployee1.Name = "cmbDateEmployee1"
        Me.cmbDateEmployee1.Size = New System.Drawing.Size(112, 20)
        Me.cmbDateEmployee1.TabIndex = 3
        Me.cmbDateEmployee1.Value = New Date(2004, 5, 1, 0, 0, 0, 0)
        '
        'OptFromDateEmp
        '
        Me.OptFromDateEmp.Location = New System.Drawing.Point(189, 14)
        Me.OptFromDateEmp.Name = "OptFromDateEmp"
        Me.OptFromDateEmp.Size = New System.Drawing.Size(50, 16)
        Me.OptFromDateEmp.TabIndex = 2
        Me.OptFromDateEmp.Text = "From"
        '
        'OptAllDateEmp
        '
        Me.OptAllDateEmp.Checked = True
        Me.OptAllDateEmp.Location = New System.Drawing.Point(143, 16)
        Me.OptAllDateEmp.Name = "OptAllDateEmp"
        Me.OptAllDateEmp.Size = New System.Drawing.Size(40, 16)
        Me.OptAllDateEmp.TabIndex = 1
        Me.OptAllDateEmp.TabStop = True
        Me.OptAllDateEmp.Text = "All"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(8, 16)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(121, 16)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Emp Since"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Frev1
        '
        Me.Frev1.BackColor = System.Drawing.Color.Transparent
        Me.Frev1.Controls.Add(Me.Label29)
        Me.Frev1.Controls.Add(Me.cmbemployee2)
        Me.Frev1.Controls.Add(Me.cmbemployee1)
        Me.Frev1.Controls.Add(Me.OptFromEmployee)
        Me.Frev1.Controls.Add(Me.Label30)
        Me.Frev1.Controls.Add(Me.OptAllEmployee)
        Me.Frev1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frev1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Frev1.Location = New System.Drawing.Point(3, 86)
        Me.Frev1.Name = "Frev1"
        Me.Frev1.Size = New System.Drawing.Size(511, 40)
        Me.Frev1.TabIndex = 2
        Me.Frev1.TabStop = False
        Me.Frev1.Text = "Filters"
        Me.ToolTip1.SetToolTip(Me.Frev1, "This panel allows to limit the records to a certain EmployeeID range.")
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(356, 13)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(22, 21)
        Me.Label29.TabIndex = 4
        Me.Label29.Text = "To"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbemployee2
        '
        Appearance13.BackColor = System.Drawing.Color.White
        Me.cmbemployee2.Appearance = Appearance13
        Me.cmbemployee2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.cmbemployee2, "MnuOther")
        Me.cmbemployee2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbemployee2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbemployee2.Location = New System.Drawing.Point(382, 13)
        Me.cmbemployee2.Name = "cmbemployee2"
        Me.cmbemployee2.Size = New System.Drawing.Size(112, 20)
        Me.cmbemployee2.TabIndex = 4
        Me.cmbemployee2.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        '
        'cmbemployee1
        '
        Appearance15.BackColor = System.Drawing.Color.White
        Me.cmbemployee1.Appearance = Appearance15
        Me.cmbemployee1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.cmbemployee1, "MnuOther")
        Me.cmbemployee1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbemployee1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbemployee1.Location = New System.Drawing.Point(236, 13)
        Me.cmbemployee1.Name = "cmbemployee1"
        Me.cmbemployee1.Size = New System.Drawing.Size(112, 20)
        Me.cmbemployee1.TabIndex = 3
        Me.cmbemployee1.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        '
        'OptFromEmployee
        '
        Me.OptFromEmployee.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptFromEmployee.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptFromEmployee.Location = New System.Drawing.Point(190, 15)
        Me.OptFromEmployee.Name = "OptFromEmployee"
        Me.OptFromEmployee.Size = New System.Drawing.Size(50, 16)
        Me.OptFromEmployee.TabIndex = 2
        Me.OptFromEmployee.Text = "From"
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(8, 13)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(121, 21)
        Me.Label30.TabIndex = 0
        Me.Label30.Text = "Emp ID"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OptAllEmployee
        '
        Me.OptAllEmployee.Checked = True
        Me.OptAllEmployee.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptAllEmployee.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptAllEmployee.Location = New System.Drawing.Point(144, 15)
        Me.OptAllEmployee.Name = "OptAllEmployee"
        Me.OptAllEmployee.Size = New System.Drawing.Size(40, 17)
        Me.OptAllEmployee.TabIndex = 1
        Me.OptAllEmployee.TabStop = True
        Me.OptAllEmployee.Text = "All"
        '
        'Frev4
        '
        Me.Frev4.BackColor = System.Drawing.Color.Transparent
        Me.Frev4.Controls.Add(Me.Label34)
        Me.Frev4.Controls.Add(Me.cmbemployeeGrp2)
        Me.Frev4.Controls.Add(Me.cmbemployeeGrp1)
        Me.Frev4.Controls.Add(Me.OptFromEmployeeGrp)
        Me.Frev4.Controls.Add(Me.OptAllEmployeeGrp)
        Me.Frev4.Controls.Add(Me.Label35)
        Me.Frev4.Location = New System.Drawing.Point(3, 166)
        Me.Frev4.Name = "Frev4"
        Me.Frev4.Size = New System.Drawing.Size(511, 38)
        Me.Frev4.TabIndex = 16
        Me.Frev4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Frev4, "This panel allows to limit the records to a certain Employee Group range.")
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(356, 14)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(21, 16)
        Me.Label34.TabIndex = 4
        Me.Label34.Text = "To"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbemployeeGrp2
        '
        Appearance33.BackColor = System.Drawing.Color.White
        Me.cmbemployeeGrp2.Appearance = Appearance33
        Me.cmbemployeeGrp2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.cmbemployeeGrp2, "MnuOther")
        Me.cmbemployeeGrp2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbemployeeGrp2.Location = New System.Drawing.Point(382, 12)
        Me.cmbemployeeGrp2.Name = "cmbemployeeGrp2"
        Me.cmbemployeeGrp2.Size = New System.Drawing.Size(112, 20)
        Me.cmbemployeeGrp2.TabIndex = 4
        Me.cmbemployeeGrp2.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        '
        'cmbemployeeGrp1
        '
        Appearance36.BackColor = System.Drawing.Color.White
        Me.cmbemployeeGrp1.Appearance = Appearance36
        Me.cmbemployeeGrp1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.cmbemployeeGrp1, "MnuOther")
        Me.cmbemployeeGrp1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbemployeeGrp1.Location = New System.Drawing.Point(237, 12)
        Me.cmbemployeeGrp1.Name = "cmbemployeeGrp1"
        Me.cmbemployeeGrp1.Size = New System.Drawing.Size(112, 20)
        Me.cmbemployeeGrp1.TabIndex = 3
        Me.cmbemployeeGrp1.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        '
        'OptFromEmployeeGrp
        '
        Me.OptFromEmployeeGrp.Location = New System.Drawing.Point(190, 12)
        Me.OptFromEmployeeGrp.Name = "OptFromEmployeeGrp"
        Me.OptFromEmployeeGrp.Size = New System.Drawing.Size(50, 16)
        Me.OptFromEmployeeGrp.TabIndex = 2
        Me.OptFromEmployeeGrp.Text = "From"
        '
        'OptAllEmployeeGrp
        '
        Me.OptAllEmployeeGrp.Checked = True
        Me.OptAllEmployeeGrp.Location = New System.Drawing.Point(144, 14)
        Me.OptAllEmployeeGrp.Name = "OptAllEmployeeGrp"
        Me.OptAllEmployeeGrp.Size = New System.Drawing.Size(40, 16)
        Me.OptAllEmployeeGrp.TabIndex = 1
        Me.OptAllEmployeeGrp.TabStop = True
        Me.OptAllEmployeeGrp.Text = "All"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(8, 14)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(121, 16)
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "Emp Grp"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkSecurity
        '
        Me.ChkSecurity.BackColor = System.Drawing.Color.Transparent
        Me.ChkSecurity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkSecurity.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ChkSecurity.Location = New System.Drawing.Point(280, 206)
        Me.ChkSecurity.Name = "ChkSecurity"
        Me.ChkSecurity.Size = New System.Drawing.Size(228, 29)
        Me.ChkSecurity.TabIndex = 15
        Me.ChkSecurity.Text = "&Include Security Settings"
        Me.ToolTip1.SetToolTip(Me.ChkSecurity, "Allows you to Send the Security Settings info of the Current Employee")
        Me.ChkSecurity.UseVisualStyleBackColor = False
        '
        'FrEmpFil
        '
        Me.FrEmpFil.BackColor = System.Drawing.Color.Transparent
        Me.FrEmpFil.Controls.Add(Me.OptVenGrp)
        Me.FrEmpFil.Controls.Add(Me.OptEmpGrp)
        Me.FrEmpFil.Controls.Add(Me.OptEmployee)
        Me.FrEmpFil.Controls.Add(Me.OptVendor)
        Me.FrEmpFil.Controls.Add(Me.OptBothEmpVen)
        Me.FrEmpFil.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrEmpFil.ForeColor = System.Drawing.Color.RoyalBlue
        Me.FrEmpFil.Location = New System.Drawing.Point(5, 45)
        Me.FrEmpFil.Name = "FrEmpFil"
        Me.FrEmpFil.Size = New System.Drawing.Size(509, 35)
        Me.FrEmpFil.TabIndex = 1
        Me.FrEmpFil.TabStop = False
        Me.FrEmpFil.Text = "Show"
        Me.ToolTip1.SetToolTip(Me.FrEmpFil, "Allows you to filter the record selection")
        '
        'OptVenGrp
        '
        Me.OptVenGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptVenGrp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptVenGrp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OptVenGrp.Location = New System.Drawing.Point(387, 8)
        Me.OptVenGrp.Name = "OptVenGrp"
        Me.OptVenGrp.Size = New System.Drawing.Size(122, 24)
        Me.OptVenGrp.TabIndex = 4
        Me.OptVenGrp.Text = "Ven Grp"
        '
        'OptEmpGrp
        '
        Me.OptEmpGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptEmpGrp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptEmpGrp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OptEmpGrp.Location = New System.Drawing.Point(261, 8)
        Me.OptEmpGrp.Name = "OptEmpGrp"
        Me.OptEmpGrp.Size = New System.Drawing.Size(120, 24)
        Me.OptEmpGrp.TabIndex = 3
        Me.OptEmpGrp.Text = "Emp Grp"
        '
        'OptEmployee
        '
        Me.OptEmployee.Checked = True
        Me.OptEmployee.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptEmployee.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptEmployee.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OptEmployee.Location = New System.Drawing.Point(10, 8)
        Me.OptEmployee.Name = "OptEmployee"
        Me.OptEmployee.Size = New System.Drawing.Size(91, 24)
        Me.OptEmployee.TabIndex = 0
        Me.OptEmployee.TabStop = True
        Me.OptEmployee.Text = "Employee"
        '
        'OptVendor
        '
        Me.OptVendor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptVendor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptVendor.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OptVendor.Location = New System.Drawing.Point(107, 8)
        Me.OptVendor.Name = "OptVendor"
        Me.OptVendor.Size = New System.Drawing.Size(77, 24)
        Me.OptVendor.TabIndex = 1
        Me.OptVendor.Text = "Vendor"
        '
        'OptBothEmpVen
        '
        Me.OptBothEmpVen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptBothEmpVen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptBothEmpVen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OptBothEmpVen.Location = New System.Drawing.Point(190, 8)
        Me.OptBothEmpVen.Name = "OptBothEmpVen"
        Me.OptBothEmpVen.Size = New System.Drawing.Size(59, 24)
        Me.OptBothEmpVen.TabIndex = 2
        Me.OptBothEmpVen.Text = "Both"
        '
        'ChkEmpVen
        '
        Me.ChkEmpVen.BackColor = System.Drawing.Color.Transparent
        Me.ChkEmpVen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ChkEmpVen.Location = New System.Drawing.Point(16, 3)
        Me.ChkEmpVen.Name = "ChkEmpVen"
        Me.ChkEmpVen.Size = New System.Drawing.Size(207, 24)
        Me.ChkEmpVen.TabIndex = 0
        Me.ChkEmpVen.Text = "Do not send Employee &List"
        Me.ChkEmpVen.UseVisualStyleBackColor = False
        '
        'lblempven
        '
        Me.lblempven.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblempven.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblempven.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblempven.ForeColor = System.Drawing.Color.Black
        Me.lblempven.Location = New System.Drawing.Point(344, 8)
        Me.lblempven.Name = "lblempven"
        Me.lblempven.Size = New System.Drawing.Size(170, 20)
        Me.lblempven.TabIndex = 9
        Me.lblempven.Text = " Selected Records ="
        Me.lblempven.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.chkMemoC)
        Me.UltraTabPageControl3.Controls.Add(Me.GroupBox5)
        Me.UltraTabPageControl3.Controls.Add(Me.Frcl2)
        Me.UltraTabPageControl3.Controls.Add(Me.Frcl3)
        Me.UltraTabPageControl3.Controls.Add(Me.Frcl1)
        Me.UltraTabPageControl3.Controls.Add(Me.ChkClient)
        Me.UltraTabPageControl3.Controls.Add(Me.lblClient)
        Me.UltraTabPageControl3.Controls.Add(Me.ChkClientAddress)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(533, 244)
        '
        'chkMemoC
        '
        Me.chkMemoC.BackColor = System.Drawing.Color.Transparent
        Me.chkMemoC.Location = New System.Drawing.Point(24, 42)
        Me.chkMemoC.Name = "chkMemoC"
        Me.chkMemoC.Size = New System.Drawing.Size(126, 18)
        Me.chkMemoC.TabIndex = 14
        Me.chkMemoC.Text = "Do not send Memo"
        Me.chkMemoC.UseVisualStyleBackColor = False
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.ChkClientContact)
        Me.GroupBox5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox5.Location = New System.Drawing.Point(262, 205)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(252, 36)
        Me.GroupBox5.TabIndex = 13
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Include"
        '
        'ChkClientContact
        '
        Me.ChkClientContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkClientContact.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkClientContact.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ChkClientContact.Location = New System.Drawing.Point(38, 15)
        Me.ChkClientContact.Name = "ChkClientContact"
        Me.ChkClientContact.Size = New System.Drawing.Size(198, 16)
        Me.ChkClientContact.TabIndex = 12
        Me.ChkClientContact.Text = "Client Co&ntact"
        '
        'Frcl2
        '
        Me.Frcl2.BackColor = System.Drawing.Color.Transparent
        Me.Frcl2.Controls.Add(Me.Label10)
        Me.Frcl2.Controls.Add(Me.cmbDateClient2)
        Me.Frcl2.Controls.Add(Me.cmbDateClient1)
        Me.Frcl2.Controls.Add(Me.OptFromDateCL)
        Me.Frcl2.Controls.Add(Me.OptAllDateCL)
        Me.Frcl2.Controls.Add(Me.Label6)
        Me.Frcl2.Location = New System.Drawing.Point(3, 120)
        Me.Frcl2.Name = "Frcl2"
        Me.Frcl2.Size = New System.Drawing.Size(511, 40)
        Me.Frcl2.TabIndex = 6
        Me.Frcl2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Frcl2, "This panel allows to limit the records to a certain Client Since range.")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(359, 14)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(24, 20)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "To"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbDateClient2
        '
        Me.cmbDateClient2.CustomFormat = ""
        Me.cmbDateClient2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.cmbDateClient2.Location = New System.Drawing.Point(383, 14)
        Me.cmbDateClient2.Name = "cmbDateClient2"
        Me.cmbDateClient2.Size = New System.Drawing.Size(112, 20)
        Me.cmbDateClient2.TabIndex = 3
        Me.cmbDateClient2.Value = New Date(2004, 5, 3, 0, 0, 0, 0)
        '
        'cmbDateClient1
        '
        Me.cmbDateClient1.CustomFormat = ""
        Me.cmbDateClient1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.cmbDateClient1.Location = New System.Drawing.Point(247, 14)
        Me.cmbDateClient1.Name = "cmbDateClient1"
        Me.cmbDateClient1.Size = New System.Drawing.Size(112, 20)
        Me.cmbDateClient1.TabIndex = 2
        Me.cmbDateClient1.Value = New Date(2004, 5, 1, 0, 0, 0, 0)
        '
        'OptFromDateCL
        '
        Me.OptFromDateCL.Location = New System.Drawing.Point(199, 14)
        Me.OptFromDateCL.Name = "OptFromDateCL"
        Me.OptFromDateCL.Size = New System.Drawing.Size(50, 20)
        Me.OptFromDateCL.TabIndex = 1
        Me.OptFromDateCL.Text = "From"
        '
        'OptAllDateCL
        '
        Me.OptAllDateCL.Checked = True
        Me.OptAllDateCL.Location = New System.Drawing.Point(153, 14)
        Me.OptAllDateCL.Name = "OptAllDateCL"
        Me.OptAllDateCL.Size = New System.Drawing.Size(40, 20)
        Me.OptAllDateCL.TabIndex = 0
        Me.OptAllDateCL.TabStop = True
        Me.OptAllDateCL.Text = "All"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(137, 20)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Client Since"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Frcl3
        '
        Me.Frcl3.BackColor = System.Drawing.Color.Transparent
        Me.Frcl3.Controls.Add(Me.Label17)
        Me.Frcl3.Controls.Add(Me.cmbstatecl2)
        Me.Frcl3.Controls.Add(Me.cmbstatecl1)
        Me.Frcl3.Controls.Add(Me.OptFromStateCL)
        Me.Frcl3.Controls.Add(Me.OptAllStateCL)
        Me.Frcl3.Controls.Add(Me.Label8)
        Me.Frcl3.Location = New System.Drawing.Point(3, 160)
        Me.Frcl3.Name = "Frcl3"
        Me.Frcl3.Size = New System.Drawing.Size(511, 40)
        Me.Frcl3.TabIndex = 7
        Me.Frcl3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Frcl3, "This panel allows to limit the records to a certain State range.")
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(359, 16)
        Me.Label17.Name = "Label17"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub

#End Region

End Class
