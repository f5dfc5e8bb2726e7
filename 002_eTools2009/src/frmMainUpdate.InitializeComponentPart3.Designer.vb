Imports Infragistics.Shared
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Partial Public Class frmMainUpdate
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainUpdate))
        ChkESPR.Location = New System.Drawing.Point(103, 14)
        ChkESPR.Name = "ChkESPR"
        ChkESPR.Size = New System.Drawing.Size(56, 18)
        ChkESPR.TabIndex = 14
        ChkESPR.Text = "&EFS"
        ChkFSPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChkFSPR.ForeColor = System.Drawing.SystemColors.ControlText
        ChkFSPR.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        ChkFSPR.Location = New System.Drawing.Point(25, 14)
        ChkFSPR.Name = "ChkFSPR"
        ChkFSPR.Size = New System.Drawing.Size(56, 18)
        ChkFSPR.TabIndex = 13
        ChkFSPR.Text = "S&FS"
        Frpr5.BackColor = System.Drawing.Color.Transparent
        Frpr5.Controls.Add(Label22)
        Frpr5.Controls.Add(CmbDatePR2)
        Frpr5.Controls.Add(CmbDatePR1)
        Frpr5.Controls.Add(OptFromDatePR)
        Frpr5.Controls.Add(OptAllDatePR)
        Frpr5.Controls.Add(Label15)
        Frpr5.Location = New System.Drawing.Point(3, 159)
        Frpr5.Name = "Frpr5"
        Frpr5.Size = New System.Drawing.Size(511, 40)
        Frpr5.TabIndex = 11
        Frpr5.TabStop = False
        ToolTip1.SetToolTip(Frpr5, "This panel allows to limit the records to a certain Date range.")
        Label22.Location = New System.Drawing.Point(356, 18)
        Label22.Name = "Label22"
        Label22.Size = New System.Drawing.Size(24, 16)
        Label22.TabIndex = 7
        Label22.Text = "To"
        Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        CmbDatePR2.CustomFormat = ""
        CmbDatePR2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        CmbDatePR2.Location = New System.Drawing.Point(380, 14)
        CmbDatePR2.Name = "CmbDatePR2"
        CmbDatePR2.Size = New System.Drawing.Size(112, 20)
        CmbDatePR2.TabIndex = 6
        CmbDatePR2.Value = New Date(2004, 5, 3, 0, 0, 0, 0)
        CmbDatePR1.CustomFormat = ""
        CmbDatePR1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        CmbDatePR1.Location = New System.Drawing.Point(244, 14)
        CmbDatePR1.Name = "CmbDatePR1"
        CmbDatePR1.Size = New System.Drawing.Size(112, 20)
        CmbDatePR1.TabIndex = 5
        CmbDatePR1.Value = New Date(2004, 5, 1, 0, 0, 0, 0)
        OptFromDatePR.Location = New System.Drawing.Point(196, 14)
        OptFromDatePR.Name = "OptFromDatePR"
        OptFromDatePR.Size = New System.Drawing.Size(56, 16)
        OptFromDatePR.TabIndex = 2
        OptFromDatePR.Text = "From"
        OptAllDatePR.Checked = True
        OptAllDatePR.Location = New System.Drawing.Point(151, 14)
        OptAllDatePR.Name = "OptAllDatePR"
        OptAllDatePR.Size = New System.Drawing.Size(40, 16)
        OptAllDatePR.TabIndex = 1
        OptAllDatePR.TabStop = True
        OptAllDatePR.Text = "All"
        Label15.Location = New System.Drawing.Point(2, 9)
        Label15.Name = "Label15"
        Label15.Size = New System.Drawing.Size(117, 21)
        Label15.TabIndex = 0
        Label15.Text = "Start Date"
        Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Frpr4.BackColor = System.Drawing.Color.Transparent
        Frpr4.Controls.Add(Label21)
        Frpr4.Controls.Add(cmbeid2)
        Frpr4.Controls.Add(cmbeid1)
        Frpr4.Controls.Add(OptFromEIDPR)
        Frpr4.Controls.Add(OptAllEIDPR)
        Frpr4.Controls.Add(Label14)
        Frpr4.Location = New System.Drawing.Point(3, 128)
        Frpr4.Name = "Frpr4"
        Frpr4.Size = New System.Drawing.Size(511, 40)
        Frpr4.TabIndex = 10
        Frpr4.TabStop = False
        ToolTip1.SetToolTip(Frpr4, "This panel allows to limit the records to a certain employee range.")
        Label21.Location = New System.Drawing.Point(356, 13)
        Label21.Name = "Label21"
        Label21.Size = New System.Drawing.Size(24, 16)
        Label21.TabIndex = 5
        Label21.Text = "To"
        Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Appearance1.BackColor = System.Drawing.Color.White
        cmbeid2.Appearance = Appearance1
        cmbeid2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        MnuOther.SetContextMenuUltra(cmbeid2, "MnuOther")
        cmbeid2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        cmbeid2.Location = New System.Drawing.Point(380, 11)
        cmbeid2.Name = "cmbeid2"
        cmbeid2.Size = New System.Drawing.Size(112, 20)
        cmbeid2.TabIndex = 4
        cmbeid2.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        Appearance2.BackColor = System.Drawing.Color.White
        cmbeid1.Appearance = Appearance2
        cmbeid1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        MnuOther.SetContextMenuUltra(cmbeid1, "MnuOther")
        cmbeid1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        cmbeid1.Location = New System.Drawing.Point(244, 11)
        cmbeid1.Name = "cmbeid1"
        cmbeid1.Size = New System.Drawing.Size(112, 20)
        cmbeid1.TabIndex = 3
        cmbeid1.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        OptFromEIDPR.Location = New System.Drawing.Point(196, 13)
        OptFromEIDPR.Name = "OptFromEIDPR"
        OptFromEIDPR.Size = New System.Drawing.Size(56, 16)
        OptFromEIDPR.TabIndex = 2
        OptFromEIDPR.Text = "From"
        OptAllEIDPR.Checked = True
        OptAllEIDPR.Location = New System.Drawing.Point(151, 13)
        OptAllEIDPR.Name = "OptAllEIDPR"
        OptAllEIDPR.Size = New System.Drawing.Size(40, 16)
        OptAllEIDPR.TabIndex = 1
        OptAllEIDPR.TabStop = True
        OptAllEIDPR.Text = "All"
        Label14.Location = New System.Drawing.Point(2, 12)
        Label14.Name = "Label14"
        Label14.Size = New System.Drawing.Size(117, 19)
        Label14.TabIndex = 0
        Label14.Text = "Employee"
        Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Frpr3.BackColor = System.Drawing.Color.Transparent
        Frpr3.Controls.Add(Label20)
        Frpr3.Controls.Add(cmbcid2)
        Frpr3.Controls.Add(cmbcid1)
        Frpr3.Controls.Add(OptFromCIDPR)
        Frpr3.Controls.Add(OptAllCIDPR)
        Frpr3.Controls.Add(Label13)
        Frpr3.Location = New System.Drawing.Point(3, 97)
        Frpr3.Name = "Frpr3"
        Frpr3.Size = New System.Drawing.Size(511, 37)
        Frpr3.TabIndex = 9
        Frpr3.TabStop = False
        ToolTip1.SetToolTip(Frpr3, "This panel allows to limit the records to a certain client range.")
        Label20.Location = New System.Drawing.Point(356, 13)
        Label20.Name = "Label20"
        Label20.Size = New System.Drawing.Size(24, 16)
        Label20.TabIndex = 5
        Label20.Text = "To"
        Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Appearance4.BackColor = System.Drawing.Color.White
        cmbcid2.Appearance = Appearance4
        cmbcid2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        MnuOther.SetContextMenuUltra(cmbcid2, "MnuOther")
        cmbcid2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        cmbcid2.Location = New System.Drawing.Point(380, 11)
        cmbcid2.Name = "cmbcid2"
        cmbcid2.Size = New System.Drawing.Size(112, 20)
        cmbcid2.TabIndex = 4
        cmbcid2.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        Appearance5.BackColor = System.Drawing.Color.White
        cmbcid1.Appearance = Appearance5
        cmbcid1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        MnuOther.SetContextMenuUltra(cmbcid1, "MnuOther")
        cmbcid1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        cmbcid1.Location = New System.Drawing.Point(244, 11)
        cmbcid1.Name = "cmbcid1"
        cmbcid1.Size = New System.Drawing.Size(112, 20)
        cmbcid1.TabIndex = 3
        cmbcid1.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        OptFromCIDPR.Location = New System.Drawing.Point(196, 13)
        OptFromCIDPR.Name = "OptFromCIDPR"
        OptFromCIDPR.Size = New System.Drawing.Size(56, 16)
        OptFromCIDPR.TabIndex = 2
        OptFromCIDPR.Text = "From"
        OptAllCIDPR.Checked = True
        OptAllCIDPR.Location = New System.Drawing.Point(151, 13)
        OptAllCIDPR.Name = "OptAllCIDPR"
        OptAllCIDPR.Size = New System.Drawing.Size(40, 16)
        OptAllCIDPR.TabIndex = 1
        OptAllCIDPR.TabStop = True
        OptAllCIDPR.Text = "All"
        Label13.Location = New System.Drawing.Point(2, 11)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(126, 20)
        Label13.TabIndex = 0
        Label13.Text = "Client ID"
        Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Frpr2.BackColor = System.Drawing.Color.Transparent
        Frpr2.Controls.Add(Label19)
        Frpr2.Controls.Add(Label12)
        Frpr2.Controls.Add(cmbstate2)
        Frpr2.Controls.Add(cmbstate1)
        Frpr2.Controls.Add(OptFromSPR)
        Frpr2.Controls.Add(OptAllSPR)
        Frpr2.Location = New System.Drawing.Point(3, 66)
        Frpr2.Name = "Frpr2"
        Frpr2.Size = New System.Drawing.Size(511, 37)
        Frpr2.TabIndex = 8
        Frpr2.TabStop = False
        ToolTip1.SetToolTip(Frpr2, "This panel allows to limit the records to a certain State range.")
        Label19.Location = New System.Drawing.Point(356, 13)
        Label19.Name = "Label19"
        Label19.Size = New System.Drawing.Size(24, 16)
        Label19.TabIndex = 5
        Label19.Text = "To"
        Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Label12.Location = New System.Drawing.Point(2, 12)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(117, 19)
        Label12.TabIndex = 0
        Label12.Text = "State"
        Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Appearance6.BackColor = System.Drawing.Color.White
        cmbstate2.Appearance = Appearance6
        cmbstate2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        cmbstate2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        cmbstate2.Location = New System.Drawing.Point(380, 11)
        cmbstate2.Name = "cmbstate2"
        cmbstate2.Size = New System.Drawing.Size(112, 20)
        cmbstate2.TabIndex = 4
        cmbstate2.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        Appearance7.BackColor = System.Drawing.Color.White
        cmbstate1.Appearance = Appearance7
        cmbstate1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        cmbstate1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        cmbstate1.Location = New System.Drawing.Point(244, 11)
        cmbstate1.Name = "cmbstate1"
        cmbstate1.Size = New System.Drawing.Size(112, 20)
        cmbstate1.TabIndex = 3
        cmbstate1.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        OptFromSPR.Location = New System.Drawing.Point(196, 13)
        OptFromSPR.Name = "OptFromSPR"
        OptFromSPR.Size = New System.Drawing.Size(56, 16)
        OptFromSPR.TabIndex = 2
        OptFromSPR.Text = "From"
        OptAllSPR.Checked = True
        OptAllSPR.Location = New System.Drawing.Point(151, 13)
        OptAllSPR.Name = "OptAllSPR"
        OptAllSPR.Size = New System.Drawing.Size(40, 16)
        OptAllSPR.TabIndex = 1
        OptAllSPR.TabStop = True
        OptAllSPR.Text = "All"
        Frpr1.BackColor = System.Drawing.Color.Transparent
        Frpr1.Controls.Add(Label18)
        Frpr1.Controls.Add(cmbproject2)
        Frpr1.Controls.Add(cmbproject1)
        Frpr1.Controls.Add(OptFromIDPR)
        Frpr1.Controls.Add(OptAllIDPR)
        Frpr1.Controls.Add(Label11)
        Frpr1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Frpr1.ForeColor = System.Drawing.Color.RoyalBlue
        Frpr1.Location = New System.Drawing.Point(3, 35)
        Frpr1.Name = "Frpr1"
        Frpr1.Size = New System.Drawing.Size(511, 56)
        Frpr1.TabIndex = 6
        Frpr1.TabStop = False
        Frpr1.Text = "Filters"
        ToolTip1.SetToolTip(Frpr1, "This panel allows to limit the records to a certain project range.")
        Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Label18.Location = New System.Drawing.Point(356, 13)
        Label18.Name = "Label18"
        Label18.Size = New System.Drawing.Size(24, 16)
        Label18.TabIndex = 5
        Label18.Text = "To"
        Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Appearance8.BackColor = System.Drawing.Color.White
        cmbproject2.Appearance = Appearance8
        cmbproject2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        MnuOther.SetContextMenuUltra(cmbproject2, "MnuOther")
        cmbproject2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        cmbproject2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmbproject2.Location = New System.Drawing.Point(380, 11)
        cmbproject2.Name = "cmbproject2"
        cmbproject2.Size = New System.Drawing.Size(112, 20)
        cmbproject2.TabIndex = 4
        cmbproject2.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        Appearance9.BackColor = System.Drawing.Color.White
        cmbproject1.Appearance = Appearance9
        cmbproject1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        MnuOther.SetContextMenuUltra(cmbproject1, "MnuOther")
        cmbproject1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        cmbproject1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmbproject1.Location = New System.Drawing.Point(244, 11)
        cmbproject1.Name = "cmbproject1"
        cmbproject1.Size = New System.Drawing.Size(112, 20)
        cmbproject1.TabIndex = 3
        cmbproject1.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        OptFromIDPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        OptFromIDPR.ForeColor = System.Drawing.SystemColors.ControlText
        OptFromIDPR.Location = New System.Drawing.Point(196, 13)
        OptFromIDPR.Name = "OptFromIDPR"
        OptFromIDPR.Size = New System.Drawing.Size(56, 16)
        OptFromIDPR.TabIndex = 2
        OptFromIDPR.Text = "From"
        OptAllIDPR.Checked = True
        OptAllIDPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        OptAllIDPR.ForeColor = System.Drawing.SystemColors.ControlText
        OptAllIDPR.Location = New System.Drawing.Point(151, 13)
        OptAllIDPR.Name = "OptAllIDPR"
        OptAllIDPR.Size = New System.Drawing.Size(40, 16)
        OptAllIDPR.TabIndex = 1
        OptAllIDPR.TabStop = True
        OptAllIDPR.Text = "All"
        Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Label11.Location = New System.Drawing.Point(2, 13)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(143, 17)
        Label11.TabIndex = 0
        Label11.Text = "Project"
        Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label11.UseCompatibleTextRendering = True
        LblProject.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        LblProject.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        LblProject.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        LblProject.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        LblProject.ForeColor = System.Drawing.Color.Black
        LblProject.Location = New System.Drawing.Point(344, 12)
        LblProject.Name = "LblProject"
        LblProject.Size = New System.Drawing.Size(170, 20)
        LblProject.TabIndex = 2
        LblProject.Text = " Selected Records ="
        LblProject.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ChkProject.BackColor = System.Drawing.Color.Transparent
        ChkProject.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        ChkProject.Location = New System.Drawing.Point(16, 0)
        ChkProject.Name = "ChkProject"
        ChkProject.Size = New System.Drawing.Size(218, 18)
        ChkProject.TabIndex = 0
        ChkProject.Text = "Do not send Project L&ist"
        ChkProject.UseVisualStyleBackColor = False
        UltraTabPageControl5.Controls.Add(chkAllocateItems)
        UltraTabPageControl5.Controls.Add(FrPc2)
        UltraTabPageControl5.Controls.Add(FrPc1)
        UltraTabPageControl5.Controls.Add(lblProjctn)
        UltraTabPageControl5.Controls.Add(ChkProjCnt)
        UltraTabPageControl5.Location = New System.Drawing.Point(-10000, -10000)
        UltraTabPageControl5.Name = "UltraTabPageControl5"
        UltraTabPageControl5.Size = New System.Drawing.Size(533, 244)
        chkAllocateItems.AutoSize = True
        chkAllocateItems.BackColor = System.Drawing.Color.Transparent
        chkAllocateItems.Checked = True
        chkAllocateItems.CheckState = System.Windows.Forms.CheckState.Checked
        chkAllocateItems.Location = New System.Drawing.Point(10, 215)
        chkAllocateItems.Name = "chkAllocateItems"
        chkAllocateItems.Size = New System.Drawing.Size(130, 17)
        chkAllocateItems.TabIndex = 15
        chkAllocateItems.Text = "Include Allocate Items"
        chkAllocateItems.UseVisualStyleBackColor = False
        FrPc2.BackColor = System.Drawing.Color.Transparent
        FrPc2.Controls.Add(ChkPCExp)
        FrPc2.Controls.Add(ChkPCAct)
        FrPc2.Controls.Add(ChkPCEmp)
        FrPc2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        FrPc2.ForeColor = System.Drawing.Color.RoyalBlue
        FrPc2.Location = New System.Drawing.Point(4, 142)
        FrPc2.Name = "FrPc2"
        FrPc2.Size = New System.Drawing.Size(523, 56)
        FrPc2.TabIndex = 13
        FrPc2.TabStop = False
        FrPc2.Text = "Filters"
        ToolTip1.SetToolTip(FrPc2, "Allows you to filter the record selection")
        ChkPCExp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChkPCExp.ForeColor = System.Drawing.SystemColors.ControlText
        ChkPCExp.Location = New System.Drawing.Point(337, 19)
        ChkPCExp.Name = "ChkPCExp"
        ChkPCExp.Size = New System.Drawing.Size(145, 26)
        ChkPCExp.TabIndex = 2
        ChkPCExp.Text = "Expenses"
        ChkPCAct.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChkPCAct.ForeColor = System.Drawing.SystemColors.ControlText
        ChkPCAct.Location = New System.Drawing.Point(206, 19)
        ChkPCAct.Name = "ChkPCAct"
        ChkPCAct.Size = New System.Drawing.Size(145, 26)
        ChkPCAct.TabIndex = 1
        ChkPCAct.Text = "Activities"
        ChkPCEmp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChkPCEmp.ForeColor = System.Drawing.SystemColors.ControlText
        ChkPCEmp.Location = New System.Drawing.Point(55, 19)
        ChkPCEmp.Name = "ChkPCEmp"
        ChkPCEmp.Size = New System.Drawing.Size(145, 26)
        ChkPCEmp.TabIndex = 0
        ChkPCEmp.Text = "Employees"
        FrPc1.BackColor = System.Drawing.Color.Transparent
        FrPc1.Controls.Add(Label5)
        FrPc1.Controls.Add(cmbProjctn2)
        FrPc1.Controls.Add(cmbProjctn1)
        FrPc1.Controls.Add(OptFromprojectctn)
        FrPc1.Controls.Add(OptAllprojectctn)
        FrPc1.Controls.Add(Label31)
        FrPc1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        FrPc1.ForeColor = System.Drawing.Color.RoyalBlue
        FrPc1.Location = New System.Drawing.Point(5, 70)
        FrPc1.Name = "FrPc1"
        FrPc1.Size = New System.Drawing.Size(522, 56)
        FrPc1.TabIndex = 12
        FrPc1.TabStop = False
        FrPc1.Text = "Project Control List"
        ToolTip1.SetToolTip(FrPc1, "This panel allows to limit the records to a certain ClientID range.")
        Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Label5.Location = New System.Drawing.Point(358, 24)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(24, 16)
        Label5.TabIndex = 4
        Label5.Text = "To"
        Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        cmbProjctn2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        MnuOther.SetContextMenuUltra(cmbProjctn2, "MnuOther")
        cmbProjctn2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmbProjctn2.Location = New System.Drawing.Point(389, 24)
        cmbProjctn2.Name = "cmbProjctn2"
        cmbProjctn2.Size = New System.Drawing.Size(104, 20)
        cmbProjctn2.TabIndex = 3
        cmbProjctn2.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        cmbProjctn1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        MnuOther.SetContextMenuUltra(cmbProjctn1, "MnuOther")
        cmbProjctn1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmbProjctn1.Location = New System.Drawing.Point(240, 24)
        cmbProjctn1.Name = "cmbProjctn1"
        cmbProjctn1.Size = New System.Drawing.Size(110, 20)
        cmbProjctn1.TabIndex = 2
        cmbProjctn1.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        OptFromprojectctn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        OptFromprojectctn.ForeColor = System.Drawing.SystemColors.ControlText
        OptFromprojectctn.Location = New System.Drawing.Point(194, 24)
        OptFromprojectctn.Name = "OptFromprojectctn"
        OptFromprojectctn.Size = New System.Drawing.Size(54, 16)
        OptFromprojectctn.TabIndex = 1
        OptFromprojectctn.Text = "From"
        OptAllprojectctn.Checked = True
        OptAllprojectctn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        OptAllprojectctn.ForeColor = System.Drawing.SystemColors.ControlText
        OptAllprojectctn.Location = New System.Drawing.Point(148, 24)
        OptAllprojectctn.Name = "OptAllprojectctn"
        OptAllprojectctn.Size = New System.Drawing.Size(40, 16)
        OptAllprojectctn.TabIndex = 0
        OptAllprojectctn.TabStop = True
        OptAllprojectctn.Text = "All"
        Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Label31.Location = New System.Drawing.Point(6, 19)
        Label31.Name = "Label31"
        Label31.Size = New System.Drawing.Size(131, 26)
        Label31.TabIndex = 0
        Label31.Text = "Project ID"
        Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        lblProjctn.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        lblProjctn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblProjctn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblProjctn.ForeColor = System.Drawing.Color.Black
        lblProjctn.Location = New System.Drawing.Point(339, 33)
        lblProjctn.Name = "lblProjctn"
        lblProjctn.Size = New System.Drawing.Size(170, 20)
        lblProjctn.TabIndex = 11
        lblProjctn.Text = " Selected Records ="
        lblProjctn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ChkProjCnt.BackColor = System.Drawing.Color.Transparent
        ChkProjCnt.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        ChkProjCnt.Location = New System.Drawing.Point(12, 24)
        ChkProjCnt.Name = "ChkProjCnt"
        ChkProjCnt.Size = New System.Drawing.Size(226, 40)
        ChkProjCnt.TabIndex = 10
        ChkProjCnt.Text = "Do not send Project Control &List"
        ChkProjCnt.UseVisualStyleBackColor = False
        UltraTabPageControl8.Controls.Add(ChkAllitems)
        UltraTabPageControl8.Controls.Add(GrEc2)
        UltraTabPageControl8.Controls.Add(GrEc1)
        UltraTabPageControl8.Controls.Add(lblEmpctn)
        UltraTabPageControl8.Controls.Add(ChkEmpCnt)
        UltraTabPageControl8.Location = New System.Drawing.Point(-10000, -10000)
        UltraTabPageControl8.Name = "UltraTabPageControl8"
        UltraTabPageControl8.Size = New System.Drawing.Size(533, 244)
        ChkAllitems.AutoSize = True
        ChkAllitems.BackColor = System.Drawing.Color.Transparent
        ChkAllitems.Checked = True
        ChkAllitems.CheckState = System.Windows.Forms.CheckState.Checked
        ChkAllitems.Location = New System.Drawing.Point(10, 218)
        ChkAllitems.Name = "ChkAllitems"
        ChkAllitems.Size = New System.Drawing.Size(130, 17)
        ChkAllitems.TabIndex = 16
        ChkAllitems.Text = "Include Allocate Items"
        ChkAllitems.UseVisualStyleBackColor = False
        GrEc2.BackColor = System.Drawing.Color.Transparent
        GrEc2.Controls.Add(ChkExp)
        GrEc2.Controls.Add(ChkAct)
        GrEc2.Controls.Add(ChkProj)
        GrEc2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GrEc2.ForeColor = System.Drawing.Color.RoyalBlue
        GrEc2.Location = New System.Drawing.Point(2, 156)
        GrEc2.Name = "GrEc2"
        GrEc2.Size = New System.Drawing.Size(512, 56)
        GrEc2.TabIndex = 15
        GrEc2.TabStop = False
        GrEc2.Text = "Filters"
        ToolTip1.SetToolTip(GrEc2, "Allows you to filter the record selection")
        ChkExp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChkExp.ForeColor = System.Drawing.SystemColors.ControlText
        ChkExp.Location = New System.Drawing.Point(365, 19)
        ChkExp.Name = "ChkExp"
        ChkExp.Size = New System.Drawing.Size(129, 31)
        ChkExp.TabIndex = 2
        ChkExp.Text = "Expenses"
        ChkAct.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChkAct.ForeColor = System.Drawing.SystemColors.ControlText
        ChkAct.Location = New System.Drawing.Point(218, 19)
        ChkAct.Name = "ChkAct"
        ChkAct.Size = New System.Drawing.Size(121, 31)
        ChkAct.TabIndex = 1
        ChkAct.Text = "Activities"
        ChkProj.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChkProj.ForeColor = System.Drawing.SystemColors.ControlText
        ChkProj.Location = New System.Drawing.Point(53, 19)
        ChkProj.Name = "ChkProj"
        ChkProj.Size = New System.Drawing.Size(107, 31)
        ChkProj.TabIndex = 0
        ChkProj.Text = "Projects"
        GrEc1.BackColor = System.Drawing.Color.Transparent
        GrEc1.Controls.Add(OpttoEmpctn)
        GrEc1.Controls.Add(cmbEmpCTo)
        GrEc1.Controls.Add(cmbEmpCFrom)
        GrEc1.Controls.Add(OptfromEmpctn)
        GrEc1.Controls.Add(OptAllEmpCtn)
        GrEc1.Controls.Add(lblEmpID)
        GrEc1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GrEc1.ForeColor = System.Drawing.Color.RoyalBlue
        GrEc1.Location = New System.Drawing.Point(3, 80)
        GrEc1.Name = "GrEc1"
        GrEc1.Size = New System.Drawing.Size(511, 55)
        GrEc1.TabIndex = 14
        GrEc1.TabStop = False
        GrEc1.Text = "Employee Control List"
        ToolTip1.SetToolTip(GrEc1, "This panel allows to limit the records to a certain ClientID range.")
        OpttoEmpctn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        OpttoEmpctn.ForeColor = System.Drawing.SystemColors.ControlText
        OpttoEmpctn.Location = New System.Drawing.Point(364, 22)
        OpttoEmpctn.Name = "OpttoEmpctn"
        OpttoEmpctn.Size = New System.Drawing.Size(24, 16)
        OpttoEmpctn.TabIndex = 4
        OpttoEmpctn.Text = "To"
        OpttoEmpctn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        cmbEmpCTo.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        MnuOther.SetContextMenuUltra(cmbEmpCTo, "MnuOther")
        cmbEmpCTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmbEmpCTo.Location = New System.Drawing.Point(394, 20)
        cmbEmpCTo.Name = "cmbEmpCTo"
        cmbEmpCTo.Size = New System.Drawing.Size(104, 20)
        cmbEmpCTo.TabIndex = 3
        cmbEmpCTo.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        cmbEmpCFrom.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        MnuOther.SetContextMenuUltra(cmbEmpCFrom, "MnuOther")
        cmbEmpCFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmbEmpCFrom.Location = New System.Drawing.Point(248, 20)
        cmbEmpCFrom.Name = "cmbEmpCFrom"
        cmbEmpCFrom.Size = New System.Drawing.Size(110, 20)
        cmbEmpCFrom.TabIndex = 2
        cmbEmpCFrom.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        OptfromEmpctn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        OptfromEmpctn.ForeColor = System.Drawing.SystemColors.ControlText
        OptfromEmpctn.Location = New System.Drawing.Point(188, 22)
        OptfromEmpctn.Name = "OptfromEmpctn"
        OptfromEmpctn.Size = New System.Drawing.Size(54, 16)
        OptfromEmpctn.TabIndex = 1
        OptfromEmpctn.Text = "From"
        OptAllEmpCtn.Checked = True
        OptAllEmpCtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        OptAllEmpCtn.ForeColor = System.Drawing.SystemColors.ControlText
        OptAllEmpCtn.Location = New System.Drawing.Point(132, 22)
        OptAllEmpCtn.Name = "OptAllEmpCtn"
        OptAllEmpCtn.Size = New System.Drawing.Size(40, 16)
        OptAllEmpCtn.TabIndex = 0
        OptAllEmpCtn.TabStop = True
        OptAllEmpCtn.Text = "All"
        lblEmpID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblEmpID.ForeColor = System.Drawing.SystemColors.ControlText
        lblEmpID.Location = New System.Drawing.Point(6, 16)
        lblEmpID.Name = "lblEmpID"
        lblEmpID.Size = New System.Drawing.Size(109, 26)
        lblEmpID.TabIndex = 0
        lblEmpID.Text = "Employee  ID"
        lblEmpID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        lblEmpctn.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        lblEmpctn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblEmpctn.Cursor = System.Windows.Forms.Cursors.Arrow
        lblEmpctn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblEmpctn.ForeColor = System.Drawing.Color.Black
        lblEmpctn.Location = New System.Drawing.Point(344, 43)
        lblEmpctn.Name = "lblEmpctn"
        lblEmpctn.Size = New System.Drawing.Size(170, 20)
        lblEmpctn.TabIndex = 13
        lblEmpctn.Text = " Selected Records ="
        lblEmpctn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ChkEmpCnt.BackColor = System.Drawing.Color.Transparent
        ChkEmpCnt.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        ChkEmpCnt.Location = New System.Drawing.Point(10, 34)
        ChkEmpCnt.Name = "ChkEmpCnt"
        ChkEmpCnt.Size = New System.Drawing.Size(312, 40)
        ChkEmpCnt.TabIndex = 12
        ChkEmpCnt.Text = "Do not send Employee Control &List"
        ChkEmpCnt.UseVisualStyleBackColor = False
        UltraTabPageControl7.Controls.Add(gbTerms)
        UltraTabPageControl7.Controls.Add(lblTerms)
        UltraTabPageControl7.Controls.Add(chkTerms)
        UltraTabPageControl7.Location = New System.Drawing.Point(-10000, -10000)
        UltraTabPageControl7.Name = "UltraTabPageControl7"
        UltraTabPageControl7.Size = New System.Drawing.Size(533, 244)
        gbTerms.BackColor = System.Drawing.Color.Transparent
        gbTerms.Controls.Add(Label2)
        gbTerms.Controls.Add(cmbTerms2)
        gbTerms.Controls.Add(cmbTerms1)
        gbTerms.Controls.Add(OptFromTerms)
        gbTerms.Controls.Add(OptAllTerms)
        gbTerms.Controls.Add(lblTermName)
        gbTerms.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        gbTerms.ForeColor = System.Drawing.Color.RoyalBlue
        gbTerms.Location = New System.Drawing.Point(8, 86)
        gbTerms.Name = "gbTerms"
        gbTerms.Size = New System.Drawing.Size(506, 71)
        gbTerms.TabIndex = 15
        gbTerms.TabStop = False
        gbTerms.Text = "Filters"
        ToolTip1.SetToolTip(gbTerms, "This panel allows to limit the records to a certain ClientID range.")
        Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Label2.Location = New System.Drawing.Point(356, 24)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(24, 20)
        Label2.TabIndex = 4
        Label2.Text = "To"
        Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        cmbTerms2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        MnuOther.SetContextMenuUltra(cmbTerms2, "MnuOther")
        cmbTerms2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmbTerms2.Location = New System.Drawing.Point(385, 24)
        cmbTerms2.Name = "cmbTerms2"
        cmbTerms2.Size = New System.Drawing.Size(104, 20)
        cmbTerms2.TabIndex = 3
        cmbTerms2.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        cmbTerms1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        MnuOther.SetContextMenuUltra(cmbTerms1, "MnuOther")
        cmbTerms1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmbTerms1.Location = New System.Drawing.Point(225, 24)
        cmbTerms1.Name = "cmbTerms1"
        cmbTerms1.Size = New System.Drawing.Size(110, 20)
        cmbTerms1.TabIndex = 2
        cmbTerms1.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        OptFromTerms.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        OptFromTerms.ForeColor = System.Drawing.SystemColors.ControlText
        OptFromTerms.Location = New System.Drawing.Point(170, 24)
        OptFromTerms.Name = "OptFromTerms"
        OptFromTerms.Size = New System.Drawing.Size(54, 20)
        OptFromTerms.TabIndex = 1
        OptFromTerms.Text = "From"
        OptAllTerms.Checked = True
        OptAllTerms.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        OptAllTerms.ForeColor = System.Drawing.SystemColors.ControlText
        OptAllTerms.Location = New System.Drawing.Point(110, 24)
        OptAllTerms.Name = "OptAllTerms"
        OptAllTerms.Size = New System.Drawing.Size(40, 20)
        OptAllTerms.TabIndex = 0
        OptAllTerms.TabStop = True
        OptAllTerms.Text = "All"
        lblTermName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblTermName.ForeColor = System.Drawing.SystemColors.ControlText
        lblTermName.Location = New System.Drawing.Point(6, 24)
        lblTermName.Name = "lblTermName"
        lblTermName.Size = New System.Drawing.Size(98, 20)
        lblTermName.TabIndex = 0
        lblTermName.Text = "Term Name :"
        lblTermName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        lblTerms.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        lblTerms.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblTerms.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblTerms.ForeColor = System.Drawing.Color.Black
        lblTerms.Location = New System.Drawing.Point(344, 32)
        lblTerms.Name = "lblTerms"
        lblTerms.Size = New System.Drawing.Size(170, 20)
        lblTerms.TabIndex = 14
        lblTerms.Text = " Selected Records ="
        lblTerms.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        chkTerms.BackColor = System.Drawing.Color.Transparent
        chkTerms.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        chkTerms.Location = New System.Drawing.Point(17, 24)
        chkTerms.Name = "chkTerms"
        chkTerms.Size = New System.Drawing.Size(243, 38)
        chkTerms.TabIndex = 13
        chkTerms.Text = "Do not send &Terms List"
        chkTerms.UseVisualStyleBackColor = False
        cmdHelp.BackColor = System.Drawing.Color.AliceBlue
        cmdHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        cmdHelp.Image = CType(resources.GetObject("cmdHelp.Image"), System.Drawing.Image)
        cmdHelp.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        cmdHelp.Location = New System.Drawing.Point(203, 14)
        cmdHelp.Name = "cmdHelp"
        cmdHelp.Size = New System.Drawing.Size(56, 46)
        cmdHelp.TabIndex = 4
        cmdHelp.Text = "&Help"
        cmdHelp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        ToolTip1.SetToolTip(cmdHelp, "Help for eTools")
        cmdHelp.UseVisualStyleBackColor = False
    End Sub

End Class
