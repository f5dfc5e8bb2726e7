Imports System
Imports System.Math
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Win32
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Partial Public Class frmMainUpdate
    Inherits System.Windows.Forms.Form


    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()

        Dim AppearanceDup As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim AppearanceDROne As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance

        Label17.Size = New System.Drawing.Size(24, 16)
        Label17.TabIndex = 5
        Label17.Text = "To"
        Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        AppearanceDup.BackColor = System.Drawing.Color.White
        cmbstatecl2.Appearance = AppearanceDup
        cmbstatecl2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        cmbstatecl2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        cmbstatecl2.Location = New System.Drawing.Point(383, 14)
        cmbstatecl2.Name = "cmbstatecl2"
        cmbstatecl2.Size = New System.Drawing.Size(112, 20)
        cmbstatecl2.TabIndex = 3
        cmbstatecl2.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        AppearanceDROne.BackColor = System.Drawing.Color.White
        cmbstatecl1.Appearance = AppearanceDROne
        cmbstatecl1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        cmbstatecl1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        cmbstatecl1.Location = New System.Drawing.Point(247, 14)
        cmbstatecl1.Name = "cmbstatecl1"
        cmbstatecl1.Size = New System.Drawing.Size(112, 20)
        cmbstatecl1.TabIndex = 2
        cmbstatecl1.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        OptFromStateCL.Location = New System.Drawing.Point(199, 16)
        OptFromStateCL.Name = "OptFromStateCL"
        OptFromStateCL.Size = New System.Drawing.Size(50, 16)
        OptFromStateCL.TabIndex = 1
        OptFromStateCL.Text = "From"
        OptAllStateCL.Checked = True
        OptAllStateCL.Location = New System.Drawing.Point(153, 16)
        OptAllStateCL.Name = "OptAllStateCL"
        OptAllStateCL.Size = New System.Drawing.Size(40, 16)
        OptAllStateCL.TabIndex = 0
        OptAllStateCL.TabStop = True
        OptAllStateCL.Text = "All"
        Label8.Location = New System.Drawing.Point(6, 16)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(137, 16)
        Label8.TabIndex = 0
        Label8.Text = "State"
        Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Frcl1.BackColor = System.Drawing.Color.Transparent
        Frcl1.Controls.Add(Me.Label9)
        Frcl1.Controls.Add(Me.cmbclient2)
        Frcl1.Controls.Add(Me.cmbclient1)
        Frcl1.Controls.Add(Me.OptFromClient)
        Frcl1.Controls.Add(Me.OptAllClient)
        Frcl1.Controls.Add(Me.Label7)
        Frcl1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Frcl1.ForeColor = System.Drawing.Color.RoyalBlue
        Frcl1.Location = New System.Drawing.Point(3, 66)
        Frcl1.Name = "Frcl1"
        Frcl1.Size = New System.Drawing.Size(511, 48)
        Frcl1.TabIndex = 5
        Frcl1.TabStop = False
        Frcl1.Text = "Filters"
        ToolTip1.SetToolTip(Me.Frcl1, "This panel allows to limit the records to a certain ClientID range.")
        Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Label9.Location = New System.Drawing.Point(359, 21)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(24, 16)
        Label9.TabIndex = 4
        Label9.Text = "To"
        Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Appearance6.BackColor = System.Drawing.Color.White
        cmbclient2.Appearance = Appearance6
        cmbclient2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(cmbclient2, "MnuOther")
        cmbclient2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        cmbclient2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmbclient2.Location = New System.Drawing.Point(383, 19)
        cmbclient2.Name = "cmbclient2"
        cmbclient2.Size = New System.Drawing.Size(112, 20)
        cmbclient2.TabIndex = 3
        cmbclient2.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        Appearance7.BackColor = System.Drawing.Color.White
        cmbclient1.Appearance = Appearance7
        cmbclient1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(cmbclient1, "MnuOther")
        cmbclient1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        cmbclient1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmbclient1.Location = New System.Drawing.Point(247, 19)
        cmbclient1.Name = "cmbclient1"
        cmbclient1.Size = New System.Drawing.Size(112, 20)
        cmbclient1.TabIndex = 2
        cmbclient1.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        OptFromClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        OptFromClient.ForeColor = System.Drawing.SystemColors.ControlText
        OptFromClient.Location = New System.Drawing.Point(199, 23)
        OptFromClient.Name = "OptFromClient"
        OptFromClient.Size = New System.Drawing.Size(50, 16)
        OptFromClient.TabIndex = 1
        OptFromClient.Text = "From"
        OptAllClient.Checked = True
        OptAllClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        OptAllClient.ForeColor = System.Drawing.SystemColors.ControlText
        OptAllClient.Location = New System.Drawing.Point(153, 22)
        OptAllClient.Name = "OptAllClient"
        OptAllClient.Size = New System.Drawing.Size(40, 16)
        OptAllClient.TabIndex = 0
        OptAllClient.TabStop = True
        OptAllClient.Text = "All"
        Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Label7.Location = New System.Drawing.Point(6, 20)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(137, 18)
        Label7.TabIndex = 0
        Label7.Text = "Client ID"
        Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ChkClient.BackColor = System.Drawing.Color.Transparent
        ChkClient.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        ChkClient.Location = New System.Drawing.Point(24, 8)
        ChkClient.Name = "ChkClient"
        ChkClient.Size = New System.Drawing.Size(255, 18)
        ChkClient.TabIndex = 0
        ChkClient.Text = "Do not send Client &List"
        ChkClient.UseVisualStyleBackColor = False
        lblClient.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        lblClient.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblClient.ForeColor = System.Drawing.Color.Black
        lblClient.Location = New System.Drawing.Point(339, 25)
        lblClient.Name = "lblClient"
        lblClient.Size = New System.Drawing.Size(170, 20)
        lblClient.TabIndex = 1
        lblClient.Text = " Selected Records ="
        lblClient.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ChkClientAddress.BackColor = System.Drawing.Color.Transparent
        ChkClientAddress.Location = New System.Drawing.Point(24, 25)
        ChkClientAddress.Name = "ChkClientAddress"
        ChkClientAddress.Size = New System.Drawing.Size(281, 18)
        ChkClientAddress.TabIndex = 1
        ChkClientAddress.Text = "Include Client Address Info"
        ChkClientAddress.UseVisualStyleBackColor = False
        Me.UltraTabPageControl6.Controls.Add(Me.chkMemoAC)
        Me.UltraTabPageControl6.Controls.Add(Me.Label39)
        Me.UltraTabPageControl6.Controls.Add(Me.txtCurMulAct)
        Me.UltraTabPageControl6.Controls.Add(Me.FrAC1)
        Me.UltraTabPageControl6.Controls.Add(Me.FrAC2)
        Me.UltraTabPageControl6.Controls.Add(Me.GroupBox3)
        Me.UltraTabPageControl6.Controls.Add(Me.FrAC3)
        Me.UltraTabPageControl6.Controls.Add(Me.ChkActivity)
        Me.UltraTabPageControl6.Controls.Add(Me.LblActivity)
        Me.UltraTabPageControl6.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl6.Name = "UltraTabPageControl6"
        Me.UltraTabPageControl6.Size = New System.Drawing.Size(533, 244)
        chkMemoAC.BackColor = System.Drawing.Color.Transparent
        chkMemoAC.Location = New System.Drawing.Point(16, 24)
        chkMemoAC.Name = "chkMemoAC"
        chkMemoAC.Size = New System.Drawing.Size(126, 18)
        chkMemoAC.TabIndex = 21
        chkMemoAC.Text = "Do not send Memo"
        chkMemoAC.UseVisualStyleBackColor = False
        Label39.BackColor = System.Drawing.Color.Transparent
        Label39.Location = New System.Drawing.Point(109, 216)
        Label39.Name = "Label39"
        Label39.Size = New System.Drawing.Size(125, 16)
        Label39.TabIndex = 20
        Label39.Text = "Currency Multiplier"
        Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        txtCurMulAct.Location = New System.Drawing.Point(240, 214)
        txtCurMulAct.MaxLength = 6
        txtCurMulAct.Name = "txtCurMulAct"
        txtCurMulAct.Size = New System.Drawing.Size(112, 20)
        txtCurMulAct.TabIndex = 19
        ToolTip1.SetToolTip(Me.txtCurMulAct, "Enter the Currency Multiplier value")
        FrAC1.BackColor = System.Drawing.Color.Transparent
        FrAC1.Controls.Add(Me.Label32)
        FrAC1.Controls.Add(Me.Label23)
        FrAC1.Controls.Add(Me.cmbActivity2)
        FrAC1.Controls.Add(Me.cmbActivity1)
        FrAC1.Controls.Add(Me.OptFromActivity)
        FrAC1.Controls.Add(Me.OptAllActivity)
        FrAC1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        FrAC1.ForeColor = System.Drawing.Color.RoyalBlue
        FrAC1.Location = New System.Drawing.Point(3, 89)
        FrAC1.Name = "FrAC1"
        FrAC1.Size = New System.Drawing.Size(511, 40)
        FrAC1.TabIndex = 7
        FrAC1.TabStop = False
        FrAC1.Text = "Filters"
        ToolTip1.SetToolTip(Me.FrAC1, "This panel allows to limit the records to a certain Activity range.")
        Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Label32.Location = New System.Drawing.Point(10, 10)
        Label32.Name = "Label32"
        Label32.Size = New System.Drawing.Size(113, 27)
        Label32.TabIndex = 7
        Label32.Text = "Act ID"
        Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Label23.Location = New System.Drawing.Point(339, 15)
        Label23.Name = "Label23"
        Label23.Size = New System.Drawing.Size(24, 16)
        Label23.TabIndex = 6
        Label23.Text = "To"
        Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Appearance11.BackColor = System.Drawing.Color.White
        cmbActivity2.Appearance = Appearance11
        cmbActivity2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(cmbActivity2, "MnuOther")
        cmbActivity2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        cmbActivity2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmbActivity2.Location = New System.Drawing.Point(367, 13)
        cmbActivity2.Name = "cmbActivity2"
        cmbActivity2.Size = New System.Drawing.Size(112, 20)
        cmbActivity2.TabIndex = 4
        cmbActivity2.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        Appearance12.BackColor = System.Drawing.Color.White
        cmbActivity1.Appearance = Appearance12
        cmbActivity1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(cmbActivity1, "MnuOther")
        cmbActivity1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        cmbActivity1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmbActivity1.Location = New System.Drawing.Point(223, 13)
        cmbActivity1.Name = "cmbActivity1"
        cmbActivity1.Size = New System.Drawing.Size(112, 20)
        cmbActivity1.TabIndex = 3
        cmbActivity1.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        OptFromActivity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        OptFromActivity.ForeColor = System.Drawing.SystemColors.ControlText
        OptFromActivity.Location = New System.Drawing.Point(175, 15)
        OptFromActivity.Name = "OptFromActivity"
        OptFromActivity.Size = New System.Drawing.Size(54, 16)
        OptFromActivity.TabIndex = 2
        OptFromActivity.Text = "From"
        OptAllActivity.Checked = True
        OptAllActivity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        OptAllActivity.ForeColor = System.Drawing.SystemColors.ControlText
        OptAllActivity.Location = New System.Drawing.Point(126, 15)
        OptAllActivity.Name = "OptAllActivity"
        OptAllActivity.Size = New System.Drawing.Size(40, 16)
        OptAllActivity.TabIndex = 1
        OptAllActivity.TabStop = True
        OptAllActivity.Text = "All"
        FrAC2.BackColor = System.Drawing.Color.Transparent
        FrAC2.Controls.Add(Me.OptActivityB)
        FrAC2.Controls.Add(Me.OptActivityNB)
        FrAC2.Controls.Add(Me.OptActivityBoth)
        FrAC2.Location = New System.Drawing.Point(3, 128)
        FrAC2.Name = "FrAC2"
        FrAC2.Size = New System.Drawing.Size(511, 40)
        FrAC2.TabIndex = 8
        FrAC2.TabStop = False
        ToolTip1.SetToolTip(Me.FrAC2, "Allows you to filter the record selection ")
        OptActivityB.Location = New System.Drawing.Point(247, 14)
        OptActivityB.Name = "OptActivityB"
        OptActivityB.Size = New System.Drawing.Size(72, 16)
        OptActivityB.TabIndex = 0
        OptActivityB.Text = "Billable"
        OptActivityNB.Location = New System.Drawing.Point(381, 14)
        OptActivityNB.Name = "OptActivityNB"
        OptActivityNB.Size = New System.Drawing.Size(104, 16)
        OptActivityNB.TabIndex = 1
        OptActivityNB.Text = "Non-Billable"
        OptActivityBoth.Checked = True
        OptActivityBoth.Location = New System.Drawing.Point(126, 19)
        OptActivityBoth.Name = "OptActivityBoth"
        OptActivityBoth.Size = New System.Drawing.Size(69, 16)
        OptActivityBoth.TabIndex = 2
        OptActivityBoth.TabStop = True
        OptActivityBoth.Text = "Both"
        GroupBox3.BackColor = System.Drawing.Color.Transparent
        GroupBox3.Controls.Add(Me.optActiivtyGrp)
        GroupBox3.Controls.Add(Me.optActiivty)
        GroupBox3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GroupBox3.ForeColor = System.Drawing.Color.RoyalBlue
        GroupBox3.Location = New System.Drawing.Point(3, 40)
        GroupBox3.Name = "GroupBox3"
        GroupBox3.Size = New System.Drawing.Size(511, 48)
        GroupBox3.TabIndex = 10
        GroupBox3.TabStop = False
        GroupBox3.Text = "Show"
        ToolTip1.SetToolTip(Me.GroupBox3, "Allows you to filter the record selection")
        optActiivtyGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        optActiivtyGrp.ForeColor = System.Drawing.SystemColors.ControlText
        optActiivtyGrp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        optActiivtyGrp.Location = New System.Drawing.Point(286, 19)
        optActiivtyGrp.Name = "optActiivtyGrp"
        optActiivtyGrp.Size = New System.Drawing.Size(130, 24)
        optActiivtyGrp.TabIndex = 3
        optActiivtyGrp.Text = "Activity Group"
        optActiivty.Checked = True
        optActiivty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        optActiivty.ForeColor = System.Drawing.SystemColors.ControlText
        optActiivty.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        optActiivty.Location = New System.Drawing.Point(126, 19)
        optActiivty.Name = "optActiivty"
        optActiivty.Size = New System.Drawing.Size(141, 24)
        optActiivty.TabIndex = 0
        optActiivty.TabStop = True
        optActiivty.Text = "Activity"
        FrAC3.BackColor = System.Drawing.Color.Transparent
        FrAC3.Controls.Add(Me.Label33)
        FrAC3.Controls.Add(Me.Label1)
        FrAC3.Controls.Add(Me.cmbActivityGrp2)
        FrAC3.Controls.Add(Me.cmbActivityGrp1)
        FrAC3.Controls.Add(Me.OptFromActivityGrp)
        FrAC3.Controls.Add(Me.OptAllActivityGrp)
        FrAC3.Location = New System.Drawing.Point(3, 168)
        FrAC3.Name = "FrAC3"
        FrAC3.Size = New System.Drawing.Size(511, 40)
        FrAC3.TabIndex = 9
        FrAC3.TabStop = False
        ToolTip1.SetToolTip(Me.FrAC3, "This panel allows to limit the records to a certain Activity range.")
        Label33.Location = New System.Drawing.Point(8, 14)
        Label33.Name = "Label33"
        Label33.Size = New System.Drawing.Size(115, 17)
        Label33.TabIndex = 8
        Label33.Text = "Act Grp"
        Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label1.Location = New System.Drawing.Point(339, 15)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(24, 16)
        Label1.TabIndex = 6
        Label1.Text = "To"
        Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Appearance13.BackColor = System.Drawing.Color.White
        cmbActivityGrp2.Appearance = Appearance13
        cmbActivityGrp2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(cmbActivityGrp2, "MnuOther")
        cmbActivityGrp2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        cmbActivityGrp2.Location = New System.Drawing.Point(367, 12)
        cmbActivityGrp2.Name = "cmbActivityGrp2"
        cmbActivityGrp2.Size = New System.Drawing.Size(112, 20)
        cmbActivityGrp2.TabIndex = 4
        cmbActivityGrp2.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        Appearance14.BackColor = System.Drawing.Color.White
        cmbActivityGrp1.Appearance = Appearance14
        cmbActivityGrp1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(cmbActivityGrp1, "MnuOther")
        cmbActivityGrp1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        cmbActivityGrp1.Location = New System.Drawing.Point(223, 12)
        cmbActivityGrp1.Name = "cmbActivityGrp1"
        cmbActivityGrp1.Size = New System.Drawing.Size(112, 20)
        cmbActivityGrp1.TabIndex = 3
        cmbActivityGrp1.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        OptFromActivityGrp.Location = New System.Drawing.Point(175, 16)
        OptFromActivityGrp.Name = "OptFromActivityGrp"
        OptFromActivityGrp.Size = New System.Drawing.Size(54, 16)
        OptFromActivityGrp.TabIndex = 2
        OptFromActivityGrp.Text = "From"
        OptAllActivityGrp.Checked = True
        OptAllActivityGrp.Location = New System.Drawing.Point(126, 15)
        OptAllActivityGrp.Name = "OptAllActivityGrp"
        OptAllActivityGrp.Size = New System.Drawing.Size(40, 16)
        OptAllActivityGrp.TabIndex = 1
        OptAllActivityGrp.TabStop = True
        OptAllActivityGrp.Text = "All"
        ChkActivity.BackColor = System.Drawing.Color.Transparent
        ChkActivity.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        ChkActivity.Location = New System.Drawing.Point(16, 6)
        ChkActivity.Name = "ChkActivity"
        ChkActivity.Size = New System.Drawing.Size(218, 18)
        ChkActivity.TabIndex = 3
        ChkActivity.Text = "Do not send Activity Co&des"
        ChkActivity.UseVisualStyleBackColor = False
        LblActivity.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        LblActivity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        LblActivity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        LblActivity.ForeColor = System.Drawing.Color.Black
        LblActivity.Location = New System.Drawing.Point(344, 17)
        LblActivity.Name = "LblActivity"
        LblActivity.Size = New System.Drawing.Size(170, 20)
        LblActivity.TabIndex = 2
        LblActivity.Text = " Selected Records ="
        LblActivity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UltraTabPageControl2.Controls.Add(Me.chkMemoEC)
        Me.UltraTabPageControl2.Controls.Add(Me.Label40)
        Me.UltraTabPageControl2.Controls.Add(Me.txtCurMulExp)
        Me.UltraTabPageControl2.Controls.Add(Me.FrEC3)
        Me.UltraTabPageControl2.Controls.Add(Me.GroupBox2)
        Me.UltraTabPageControl2.Controls.Add(Me.FrEC2)
        Me.UltraTabPageControl2.Controls.Add(Me.FrEC1)
        Me.UltraTabPageControl2.Controls.Add(Me.ChkExpense)
        Me.UltraTabPageControl2.Controls.Add(Me.LblExpense)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(533, 244)
        chkMemoEC.BackColor = System.Drawing.Color.Transparent
        chkMemoEC.Location = New System.Drawing.Point(16, 24)
        chkMemoEC.Name = "chkMemoEC"
        chkMemoEC.Size = New System.Drawing.Size(126, 18)
        chkMemoEC.TabIndex = 23
        chkMemoEC.Text = "Do not send Memo"
        chkMemoEC.UseVisualStyleBackColor = False
        Label40.BackColor = System.Drawing.Color.Transparent
        Label40.Location = New System.Drawing.Point(94, 215)
        Label40.Name = "Label40"
        Label40.Size = New System.Drawing.Size(127, 16)
        Label40.TabIndex = 22
        Label40.Text = "Currency Multiplier"
        Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        txtCurMulExp.Location = New System.Drawing.Point(235, 216)
        txtCurMulExp.MaxLength = 6
        txtCurMulExp.Name = "txtCurMulExp"
        txtCurMulExp.Size = New System.Drawing.Size(112, 20)
        txtCurMulExp.TabIndex = 21
        ToolTip1.SetToolTip(Me.txtCurMulExp, "Enter the Currency Multiplier value")
        FrEC3.BackColor = System.Drawing.Color.Transparent
        FrEC3.Controls.Add(Me.Label36)
        FrEC3.Controls.Add(Me.Label37)
        FrEC3.Controls.Add(Me.cmbexpenseGrp2)
        FrEC3.Controls.Add(Me.cmbexpenseGrp1)
        FrEC3.Controls.Add(Me.OptFromExpenseGrp)
        FrEC3.Controls.Add(Me.OptAllExpenseGrp)
        FrEC3.Location = New System.Drawing.Point(3, 169)
        FrEC3.Name = "FrEC3"
        FrEC3.Size = New System.Drawing.Size(511, 40)
        FrEC3.TabIndex = 14
        FrEC3.TabStop = False
        ToolTip1.SetToolTip(Me.FrEC3, "This panel allows to limit the records to a certain Activity range.")
        Label36.Location = New System.Drawing.Point(4, 14)
        Label36.Name = "Label36"
        Label36.Size = New System.Drawing.Size(108, 20)
        Label36.TabIndex = 8
        Label36.Text = "Exp Grp"
        Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label37.Location = New System.Drawing.Point(343, 16)
        Label37.Name = "Label37"
        Label37.Size = New System.Drawing.Size(32, 16)
        Label37.TabIndex = 6
        Label37.Text = "To"
        Label37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Appearance18.BackColor = System.Drawing.Color.White
        cmbexpenseGrp2.Appearance = Appearance18
        cmbexpenseGrp2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(cmbexpenseGrp2, "MnuOther")
        cmbexpenseGrp2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        cmbexpenseGrp2.Location = New System.Drawing.Point(375, 14)
        cmbexpenseGrp2.Name = "cmbexpenseGrp2"
        cmbexpenseGrp2.Size = New System.Drawing.Size(112, 20)
        cmbexpenseGrp2.TabIndex = 4
        cmbexpenseGrp2.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        Appearance19.BackColor = System.Drawing.Color.White
        cmbexpenseGrp1.Appearance = Appearance19
        cmbexpenseGrp1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(cmbexpenseGrp1, "MnuOther")
        cmbexpenseGrp1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        cmbexpenseGrp1.Location = New System.Drawing.Point(231, 14)
        cmbexpenseGrp1.Name = "cmbexpenseGrp1"
        cmbexpenseGrp1.Size = New System.Drawing.Size(112, 20)
        cmbexpenseGrp1.TabIndex = 3
        cmbexpenseGrp1.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        OptFromExpenseGrp.Location = New System.Drawing.Point(184, 16)
        OptFromExpenseGrp.Name = "OptFromExpenseGrp"
        OptFromExpenseGrp.Size = New System.Drawing.Size(54, 16)
        OptFromExpenseGrp.TabIndex = 2
        OptFromExpenseGrp.Text = "From"
        OptAllExpenseGrp.Checked = True
        OptAllExpenseGrp.Location = New System.Drawing.Point(123, 16)
        OptAllExpenseGrp.Name = "OptAllExpenseGrp"
        OptAllExpenseGrp.Size = New System.Drawing.Size(40, 16)
        OptAllExpenseGrp.TabIndex = 1
        OptAllExpenseGrp.TabStop = True
        OptAllExpenseGrp.Text = "All"
        GroupBox2.BackColor = System.Drawing.Color.Transparent
        GroupBox2.Controls.Add(Me.optExpenseGrp)
        GroupBox2.Controls.Add(Me.optExpense)
        GroupBox2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GroupBox2.ForeColor = System.Drawing.Color.RoyalBlue
        GroupBox2.Location = New System.Drawing.Point(3, 40)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Size = New System.Drawing.Size(511, 48)
        GroupBox2.TabIndex = 13
        GroupBox2.TabStop = False
        GroupBox2.Text = "Show"
        ToolTip1.SetToolTip(Me.GroupBox2, "Allows you to filter the record selection")
        optExpenseGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        optExpenseGrp.ForeColor = System.Drawing.SystemColors.ControlText
        optExpenseGrp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        optExpenseGrp.Location = New System.Drawing.Point(283, 10)
        optExpenseGrp.Name = "optExpenseGrp"
        optExpenseGrp.Size = New System.Drawing.Size(200, 38)
        optExpenseGrp.TabIndex = 3
        optExpenseGrp.Text = "Expense Group"
        optExpense.Checked = True
        optExpense.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        optExpense.ForeColor = System.Drawing.SystemColors.ControlText
        optExpense.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        optExpense.Location = New System.Drawing.Point(123, 12)
        optExpense.Name = "optExpense"
        optExpense.Size = New System.Drawing.Size(152, 35)
        optExpense.TabIndex = 0
        optExpense.TabStop = True
        optExpense.Text = "Expense"
        FrEC2.BackColor = System.Drawing.Color.Transparent
        FrEC2.Controls.Add(Me.OptExpenseB)
        FrEC2.Controls.Add(Me.OptExpenseNB)
        FrEC2.Controls.Add(Me.OptExpenseBoth)
        FrEC2.Location = New System.Drawing.Point(3, 128)
        FrEC2.Name = "FrEC2"
        FrEC2.Size = New System.Drawing.Size(511, 40)
        FrEC2.TabIndex = 12
        FrEC2.TabStop = False
        ToolTip1.SetToolTip(Me.FrEC2, "Allows you to filter the record selection")
        OptExpenseB.Location = New System.Drawing.Point(263, 16)
        OptExpenseB.Name = "OptExpenseB"
        OptExpenseB.Size = New System.Drawing.Size(88, 16)
        OptExpenseB.TabIndex = 0
        OptExpenseB.Text = "Billable"
        OptExpenseNB.Location = New System.Drawing.Point(391, 16)
        OptExpenseNB.Name = "OptExpenseNB"
        OptExpenseNB.Size = New System.Drawing.Size(104, 16)
        OptExpenseNB.TabIndex = 1
        OptExpenseNB.Text = "Non-Billable"
        OptExpenseBoth.Checked = True
        OptExpenseBoth.Location = New System.Drawing.Point(123, 16)
        OptExpenseBoth.Name = "OptExpenseBoth"
        OptExpenseBoth.Size = New System.Drawing.Size(96, 16)
        OptExpenseBoth.TabIndex = 2
        OptExpenseBoth.TabStop = True
        OptExpenseBoth.Text = "Both"
        FrEC1.BackColor = System.Drawing.Color.Transparent
        FrEC1.Controls.Add(Me.Label38)
        FrEC1.Controls.Add(Me.Label24)
        FrEC1.Controls.Add(Me.cmbexpense2)
        FrEC1.Controls.Add(Me.cmbexpense1)
        FrEC1.Controls.Add(Me.OptFromExpense)
        FrEC1.Controls.Add(Me.OptAllExpense)
        FrEC1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        FrEC1.ForeColor = System.Drawing.Color.RoyalBlue
        FrEC1.Location = New System.Drawing.Point(3, 88)
        FrEC1.Name = "FrEC1"
        FrEC1.Size = New System.Drawing.Size(511, 40)
        FrEC1.TabIndex = 11
        FrEC1.TabStop = False
        FrEC1.Text = "Filters"
        ToolTip1.SetToolTip(Me.FrEC1, "This panel allows to limit the records to a certain Expense range.")
        Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Label38.Location = New System.Drawing.Point(4, 16)
        Label38.Name = "Label38"
        Label38.Size = New System.Drawing.Size(108, 16)
        Label38.TabIndex = 8
        Label38.Text = "Exp ID"
        Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Label24.Location = New System.Drawing.Point(343, 16)
        Label24.Name = "Label24"
        Label24.Size = New System.Drawing.Size(32, 16)
        Label24.TabIndex = 7
        Label24.Text = "To"
        Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Appearance20.BackColor = System.Drawing.Color.White
        cmbexpense2.Appearance = Appearance20
        cmbexpense2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(cmbexpense2, "MnuOther")
        cmbexpense2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        cmbexpense2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmbexpense2.Location = New System.Drawing.Point(375, 14)
        cmbexpense2.Name = "cmbexpense2"
        cmbexpense2.Size = New System.Drawing.Size(112, 20)
        cmbexpense2.TabIndex = 4
        cmbexpense2.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        Appearance21.BackColor = System.Drawing.Color.White
        cmbexpense1.Appearance = Appearance21
        cmbexpense1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(cmbexpense1, "MnuOther")
        cmbexpense1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        cmbexpense1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmbexpense1.Location = New System.Drawing.Point(231, 14)
        cmbexpense1.Name = "cmbexpense1"
        cmbexpense1.Size = New System.Drawing.Size(112, 20)
        cmbexpense1.TabIndex = 3
        cmbexpense1.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        OptFromExpense.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        OptFromExpense.ForeColor = System.Drawing.SystemColors.ControlText
        OptFromExpense.Location = New System.Drawing.Point(184, 16)
        OptFromExpense.Name = "OptFromExpense"
        OptFromExpense.Size = New System.Drawing.Size(54, 16)
        OptFromExpense.TabIndex = 2
        OptFromExpense.Text = "From"
        OptAllExpense.Checked = True
        OptAllExpense.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        OptAllExpense.ForeColor = System.Drawing.SystemColors.ControlText
        OptAllExpense.Location = New System.Drawing.Point(123, 16)
        OptAllExpense.Name = "OptAllExpense"
        OptAllExpense.Size = New System.Drawing.Size(40, 16)
        OptAllExpense.TabIndex = 1
        OptAllExpense.TabStop = True
        OptAllExpense.Text = "All"
        ChkExpense.BackColor = System.Drawing.Color.Transparent
        ChkExpense.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        ChkExpense.Location = New System.Drawing.Point(16, 6)
        ChkExpense.Name = "ChkExpense"
        ChkExpense.Size = New System.Drawing.Size(209, 18)
        ChkExpense.TabIndex = 10
        ChkExpense.Text = "Do not send Expense Co&des"
        ChkExpense.UseVisualStyleBackColor = False
        LblExpense.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        LblExpense.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        LblExpense.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        LblExpense.ForeColor = System.Drawing.Color.Black
        LblExpense.Location = New System.Drawing.Point(339, 17)
        LblExpense.Name = "LblExpense"
        LblExpense.Size = New System.Drawing.Size(170, 20)
        LblExpense.TabIndex = 9
        LblExpense.Text = " Selected Records ="
        LblExpense.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UltraTabPageControl4.Controls.Add(Me.chkMemoPL)
        Me.UltraTabPageControl4.Controls.Add(Me.GroupBox4)
        Me.UltraTabPageControl4.Controls.Add(Me.Frpr6)
        Me.UltraTabPageControl4.Controls.Add(Me.Frpr7)
        Me.UltraTabPageControl4.Controls.Add(Me.Frpr5)
        Me.UltraTabPageControl4.Controls.Add(Me.Frpr4)
        Me.UltraTabPageControl4.Controls.Add(Me.Frpr3)
        Me.UltraTabPageControl4.Controls.Add(Me.Frpr2)
        Me.UltraTabPageControl4.Controls.Add(Me.Frpr1)
        Me.UltraTabPageControl4.Controls.Add(Me.LblProject)
        Me.UltraTabPageControl4.Controls.Add(Me.ChkProject)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(533, 244)
        chkMemoPL.BackColor = System.Drawing.Color.Transparent
        chkMemoPL.Location = New System.Drawing.Point(16, 17)
        chkMemoPL.Name = "chkMemoPL"
        chkMemoPL.Size = New System.Drawing.Size(126, 18)
        chkMemoPL.TabIndex = 16
        chkMemoPL.Text = "Do not send Memo"
        chkMemoPL.UseVisualStyleBackColor = False
        GroupBox4.BackColor = System.Drawing.Color.Transparent
        GroupBox4.Controls.Add(Me.txtCurMulProj)
        GroupBox4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GroupBox4.ForeColor = System.Drawing.Color.RoyalBlue
        GroupBox4.Location = New System.Drawing.Point(112, 199)
        GroupBox4.Name = "GroupBox4"
        GroupBox4.Size = New System.Drawing.Size(82, 38)
        GroupBox4.TabIndex = 13
        GroupBox4.TabStop = False
        GroupBox4.Text = "Cur Mult."
        ToolTip1.SetToolTip(Me.GroupBox4, "Currency Multiplier")
        txtCurMulProj.Location = New System.Drawing.Point(8, 14)
        txtCurMulProj.MaxLength = 6
        txtCurMulProj.Name = "txtCurMulProj"
        txtCurMulProj.Size = New System.Drawing.Size(62, 20)
        txtCurMulProj.TabIndex = 18
        ToolTip1.SetToolTip(Me.txtCurMulProj, "Enter the Currency Multiplier value")
        Frpr6.BackColor = System.Drawing.Color.Transparent
        Frpr6.Controls.Add(Me.CmbStatusPR)
        Frpr6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Frpr6.ForeColor = System.Drawing.Color.RoyalBlue
        Frpr6.Location = New System.Drawing.Point(3, 199)
        Frpr6.Name = "Frpr6"
        Frpr6.Size = New System.Drawing.Size(101, 38)
        Frpr6.TabIndex = 12
        Frpr6.TabStop = False
        Frpr6.Text = "Status"
        ToolTip1.SetToolTip(Me.Frpr6, "Status")
        CmbStatusPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CmbStatusPR.Items.AddRange(New Object() {"All", "Active", "Cancelled", "Completed", "Hold", "Inactive", "Main"})
        CmbStatusPR.Location = New System.Drawing.Point(9, 14)
        CmbStatusPR.Name = "CmbStatusPR"
        CmbStatusPR.Size = New System.Drawing.Size(84, 21)
        CmbStatusPR.TabIndex = 1
        CmbStatusPR.Text = "All"
        ToolTip1.SetToolTip(Me.CmbStatusPR, "Select the Status of the Project")
        Frpr7.BackColor = System.Drawing.Color.Transparent
        Frpr7.Controls.Add(Me.ChkBPR)
        Frpr7.Controls.Add(Me.ChkESPR)
        Frpr7.Controls.Add(Me.ChkFSPR)
        Frpr7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Frpr7.ForeColor = System.Drawing.Color.RoyalBlue
        Frpr7.Location = New System.Drawing.Point(200, 199)
        Frpr7.Name = "Frpr7"
        Frpr7.Size = New System.Drawing.Size(314, 38)
        Frpr7.TabIndex = 14
        Frpr7.TabStop = False
        Frpr7.Text = "Include"
        ChkBPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChkBPR.ForeColor = System.Drawing.SystemColors.ControlText
        ChkBPR.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        ChkBPR.Location = New System.Drawing.Point(194, 14)
        ChkBPR.Name = "ChkBPR"
        ChkBPR.Size = New System.Drawing.Size(114, 18)
        ChkBPR.TabIndex = 15
        ChkBPR.Text = "&Budget"
        ChkESPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChkESPR.ForeColor = System.Drawing.SystemColors.ControlText
        ChkESPR.ImageAlign = System.Drawing.ContentAlignment.MiddleRight

    End Sub

End Class
