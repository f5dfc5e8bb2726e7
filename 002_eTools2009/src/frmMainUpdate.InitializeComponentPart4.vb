#Region "Imports"
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.Compatibility
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinToolbars
#End Region

Partial Public Class frmMainUpdate
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainUpdate))
        Dim Toolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("MnuOther")
        Dim ContextMenu As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("MnuOther")
        Dim _ToolSort As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("MnuOther")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Name")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Name")
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab8 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        '
        'cmdSend
        '
        Me.cmdSend.BackColor = System.Drawing.Color.AliceBlue
        Me.cmdSend.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSend.Image = CType(resources.GetObject("cmdSend.Image"), System.Drawing.Image)
        Me.cmdSend.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdSend.Location = New System.Drawing.Point(265, 14)
        Me.cmdSend.Name = "cmdSend"
        Me.cmdSend.Size = New System.Drawing.Size(56, 46)
        Me.cmdSend.TabIndex = 3
        Me.cmdSend.Text = "&Send"
        Me.cmdSend.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdSend, "Send data via Email / Save as attachment")
        Me.cmdSend.UseVisualStyleBackColor = False
        '
        'cmdView
        '
        Me.cmdView.BackColor = System.Drawing.Color.AliceBlue
        Me.cmdView.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdView.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdView.Image = CType(resources.GetObject("cmdView.Image"), System.Drawing.Image)
        Me.cmdView.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdView.Location = New System.Drawing.Point(329, 14)
        Me.cmdView.Name = "cmdView"
        Me.cmdView.Size = New System.Drawing.Size(56, 46)
        Me.cmdView.TabIndex = 2
        Me.cmdView.Text = "&View"
        Me.cmdView.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdView, "View the selected records")
        Me.cmdView.UseVisualStyleBackColor = False
        '
        'cmdclose
        '
        Me.cmdclose.BackColor = System.Drawing.Color.AliceBlue
        Me.cmdclose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdclose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdclose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdclose.Image = CType(resources.GetObject("cmdclose.Image"), System.Drawing.Image)
        Me.cmdclose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdclose.Location = New System.Drawing.Point(393, 14)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(56, 46)
        Me.cmdclose.TabIndex = 1
        Me.cmdclose.Text = "&Close"
        Me.cmdclose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdclose, "Close this form")
        Me.cmdclose.UseVisualStyleBackColor = False
        '
        'cmdRefresh
        '
        Me.cmdRefresh.BackColor = System.Drawing.Color.AliceBlue
        Me.cmdRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefresh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRefresh.Image = CType(resources.GetObject("cmdRefresh.Image"), System.Drawing.Image)
        Me.cmdRefresh.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdRefresh.Location = New System.Drawing.Point(457, 14)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(56, 46)
        Me.cmdRefresh.TabIndex = 0
        Me.cmdRefresh.Text = "&Refresh"
        Me.cmdRefresh.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdRefresh, "Click on this button prior to sending your data via email.")
        Me.cmdRefresh.UseVisualStyleBackColor = False
        '
        'txt_To
        '
        Me.txt_To.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_To.Location = New System.Drawing.Point(88, 24)
        Me.txt_To.Name = "txt_To"
        Me.txt_To.Size = New System.Drawing.Size(296, 20)
        Me.txt_To.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txt_To, "Email address of the person receiving this data.")
        '
        'Txt_From
        '
        Me.Txt_From.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_From.Location = New System.Drawing.Point(88, 52)
        Me.Txt_From.Name = "Txt_From"
        Me.Txt_From.Size = New System.Drawing.Size(296, 20)
        Me.Txt_From.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Txt_From, "Email address of the sender. (You)")
        '
        'chkSaveEmailAddress
        '
        Me.chkSaveEmailAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSaveEmailAddress.ForeColor = System.Drawing.Color.RoyalBlue
        Me.chkSaveEmailAddress.Location = New System.Drawing.Point(433, 24)
        Me.chkSaveEmailAddress.Name = "chkSaveEmailAddress"
        Me.chkSaveEmailAddress.Size = New System.Drawing.Size(80, 16)
        Me.chkSaveEmailAddress.TabIndex = 12
        Me.chkSaveEmailAddress.Text = "Re&member"
        Me.ToolTip1.SetToolTip(Me.chkSaveEmailAddress, "Check to remember Email data")
        '
        'chkSkipEmail
        '
        Me.chkSkipEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSkipEmail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSkipEmail.Location = New System.Drawing.Point(433, 52)
        Me.chkSkipEmail.Name = "chkSkipEmail"
        Me.chkSkipEmail.Size = New System.Drawing.Size(83, 16)
        Me.chkSkipEmail.TabIndex = 13
        Me.chkSkipEmail.Text = "&Email Later"
        Me.ToolTip1.SetToolTip(Me.chkSkipEmail, "Allows you to mail or save user info")
        '
        'Txt_Subj
        '
        Me.Txt_Subj.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Subj.Location = New System.Drawing.Point(88, 80)
        Me.Txt_Subj.Name = "Txt_Subj"
        Me.Txt_Subj.Size = New System.Drawing.Size(296, 20)
        Me.Txt_Subj.TabIndex = 3
        Me.Txt_Subj.Text = "BillQuick Update via BillQuick eTools"
        Me.ToolTip1.SetToolTip(Me.Txt_Subj, "BillQuick Timecard via BillQuick eTools")
        '
        '_frmMainUpdate_Toolbars_Dock_Area_Left
        '
        Me._frmMainUpdate_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMainUpdate_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.AliceBlue
        Me._frmMainUpdate_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmMainUpdate_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMainUpdate_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 0)
        Me._frmMainUpdate_Toolbars_Dock_Area_Left.Name = "_frmMainUpdate_Toolbars_Dock_Area_Left"
        Me._frmMainUpdate_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 462)
        Me._frmMainUpdate_Toolbars_Dock_Area_Left.ToolbarsManager = Me.MnuOther
        '
        'MnuOther
        '
        Me.MnuOther.DesignerFlags = 1
        Me.MnuOther.DockWithinContainer = Me
        Me.MnuOther.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.MnuOther.ShowFullMenusDelay = 500
        Toolbar1.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Floating
        Toolbar1.FloatingLocation = New System.Drawing.Point(201, 539)
        Toolbar1.FloatingSize = New System.Drawing.Size(72, 22)
        Toolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ContextMenu})
        Toolbar1.Text = "MnuOther"
        Toolbar1.Visible = False
        Me.MnuOther.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {Toolbar1})
        _ToolSort.SharedProps.Caption = "MnuOther"
        _ToolSort.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2})
        ButtonTool3.SharedProps.Caption = "Sort by ID"
        ButtonTool4.SharedProps.Caption = "Sort by Name"
        Me.MnuOther.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {_ToolSort, ButtonTool3, ButtonTool4})
        '
        'UltraCombo1
        '
        Me.UltraCombo1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.UltraCombo1, "MnuOther")
        Me.UltraCombo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraCombo1.Location = New System.Drawing.Point(304, 24)
        Me.UltraCombo1.Name = "UltraCombo1"
        Me.UltraCombo1.Size = New System.Drawing.Size(104, 22)
        Me.UltraCombo1.TabIndex = 3
        Me.UltraCombo1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraCombo2
        '
        Me.UltraCombo2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.UltraCombo2, "MnuOther")
        Me.UltraCombo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraCombo2.Location = New System.Drawing.Point(162, 24)
        Me.UltraCombo2.Name = "UltraCombo2"
        Me.UltraCombo2.Size = New System.Drawing.Size(110, 22)
        Me.UltraCombo2.TabIndex = 2
        Me.UltraCombo2.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        '_frmMainUpdate_Toolbars_Dock_Area_Right
        '
        Me._frmMainUpdate_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMainUpdate_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.AliceBlue
        Me._frmMainUpdate_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmMainUpdate_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMainUpdate_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(544, 0)
        Me._frmMainUpdate_Toolbars_Dock_Area_Right.Name = "_frmMainUpdate_Toolbars_Dock_Area_Right"
        Me._frmMainUpdate_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 462)
        Me._frmMainUpdate_Toolbars_Dock_Area_Right.ToolbarsManager = Me.MnuOther
        '
        '_frmMainUpdate_Toolbars_Dock_Area_Top
        '
        Me._frmMainUpdate_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMainUpdate_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.AliceBlue
        Me._frmMainUpdate_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMainUpdate_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMainUpdate_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmMainUpdate_Toolbars_Dock_Area_Top.Name = "_frmMainUpdate_Toolbars_Dock_Area_Top"
        Me._frmMainUpdate_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(544, 0)
        Me._frmMainUpdate_Toolbars_Dock_Area_Top.ToolbarsManager = Me.MnuOther
        '
        '_frmMainUpdate_Toolbars_Dock_Area_Bottom
        '
        Me._frmMainUpdate_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMainUpdate_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.AliceBlue
        Me._frmMainUpdate_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmMainUpdate_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMainUpdate_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 462)
        Me._frmMainUpdate_Toolbars_Dock_Area_Bottom.Name = "_frmMainUpdate_Toolbars_Dock_Area_Bottom"
        Me._frmMainUpdate_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(544, 0)
        Me._frmMainUpdate_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.MnuOther
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(4, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 26)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Project ID"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(280, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 16)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "To"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton1
        '
        Me.RadioButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton1.Location = New System.Drawing.Point(116, 24)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(54, 16)
        Me.RadioButton1.TabIndex = 1
        Me.RadioButton1.Text = "From"
        '
        'RadioButton2
        '
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton2.Location = New System.Drawing.Point(77, 24)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(40, 16)
        Me.RadioButton2.TabIndex = 0
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "All"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.grpMailSettings)
        Me.Panel1.Controls.Add(Me.UltraTabControl1)
        Me.Panel1.Controls.Add(Me.GroupBox7)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.MaximumSize = New System.Drawing.Size(552, 472)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(552, 472)
        Me.Panel1.TabIndex = 0
        '
        'grpMailSettings
        '
        Me.grpMailSettings.BackColor = System.Drawing.Color.AliceBlue
        Me.grpMailSettings.Controls.Add(Me.Txt_Subj)
        Me.grpMailSettings.Controls.Add(Me.chkSkipEmail)
        Me.grpMailSettings.Controls.Add(Me.chkSaveEmailAddress)
        Me.grpMailSettings.Controls.Add(Me.Txt_From)
        Me.grpMailSettings.Controls.Add(Me.txt_To)
        Me.grpMailSettings.Controls.Add(Me.Label44)
        Me.grpMailSettings.Controls.Add(Me.Label45)
        Me.grpMailSettings.Controls.Add(Me.Label46)
        Me.grpMailSettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpMailSettings.ForeColor = System.Drawing.Color.RoyalBlue
        Me.grpMailSettings.Location = New System.Drawing.Point(6, 6)
        Me.grpMailSettings.Name = "grpMailSettings"
        Me.grpMailSettings.Size = New System.Drawing.Size(533, 107)
        Me.grpMailSettings.TabIndex = 11
        Me.grpMailSettings.TabStop = False
        Me.grpMailSettings.Text = "Delivery Settings "
        '
        'Label44
        '
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label44.Location = New System.Drawing.Point(22, 26)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(64, 16)
        Me.Label44.TabIndex = 0
        Me.Label44.Text = "To :"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label45
        '
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label45.Location = New System.Drawing.Point(22, 54)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(64, 16)
        Me.Label45.TabIndex = 0
        Me.Label45.Text = "From :"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label46
        '
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label46.Location = New System.Drawing.Point(22, 82)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(64, 16)
        Me.Label46.TabIndex = 0
        Me.Label46.Text = "Subject :"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UltraTabControl1
        '
        Me.UltraTabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl2)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl3)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl4)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl5)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl6)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl7)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl8)
        Me.UltraTabControl1.Location = New System.Drawing.Point(4, 119)
        Me.UltraTabControl1.Name = "UltraTabControl1"
        Me.UltraTabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.UltraTabControl1.Size = New System.Drawing.Size(535, 267)
        Me.UltraTabControl1.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Office2007Ribbon
        Me.UltraTabControl1.TabIndex = 12
        Me.UltraTabControl1.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.TopLeft
        UltraTab5.Key = "Employee/Vendor"
        UltraTab5.TabPage = Me.UltraTabPageControl1
        UltraTab5.Text = "Employee/Vendor"
        UltraTab6.Key = "Client List"
        UltraTab6.TabPage = Me.UltraTabPageControl3
        UltraTab6.Text = "Client List"
        UltraTab7.Key = "Activity Codes"
        UltraTab7.TabPage = Me.UltraTabPageControl6
        UltraTab7.Text = "Activity Codes"
        UltraTab2.Key = "Expense Codes"
        UltraTab2.TabPage = Me.UltraTabPageControl2
        UltraTab2.Text = "Expense Codes"
        UltraTab3.Key = "Project List"
        UltraTab3.TabPage = Me.UltraTabPageControl4
        UltraTab3.Text = "Project List"
        UltraTab4.Key = "Project Control"
        UltraTab4.TabPage = Me.UltraTabPageControl5
        UltraTab4.Text = "Project Control"
        UltraTab8.Key = "Employee Control"
        UltraTab8.TabPage = Me.UltraTabPageControl8
        UltraTab8.Text = "Employee Control"
        UltraTab1.Key = "Terms"
        UltraTab1.TabPage = Me.UltraTabPageControl7
        UltraTab1.Text = "Terms"
        Me.UltraTabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab5, UltraTab6, UltraTab7, UltraTab2, UltraTab3, UltraTab4, UltraTab8, UltraTab1})
        Me.UltraTabControl1.UseHotTracking = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(533, 244)
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.cmdRefresh)
        Me.GroupBox7.Controls.Add(Me.cmdclose)
        Me.GroupBox7.Controls.Add(Me.cmdView)
        Me.GroupBox7.Controls.Add(Me.cmdSend)
        Me.GroupBox7.Controls.Add(Me.cmdHelp)
        Me.GroupBox7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox7.Location = New System.Drawing.Point(6, 392)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(533, 68)
        Me.GroupBox7.TabIndex = 2
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Preview"
        '
        'frmMainUpdate_Fill_Panel
        '
        Me.frmMainUpdate_Fill_Panel.Controls.Add(Me.Panel1)
        Me.frmMainUpdate_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmMainUpdate_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.frmMainUpdate_Fill_Panel.Name = "frmMainUpdate_Fill_Panel"
        Me.frmMainUpdate_Fill_Panel.Size = New System.Drawing.Size(543, 462)
        Me.frmMainUpdate_Fill_Panel.TabIndex = 0
        '
        'frmMainUpdate
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(544, 462)
        Me.ControlBox = False
        Me.Controls.Add(Me.frmMainUpdate_Fill_Panel)
        Me.Controls.Add(Me._frmMainUpdate_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmMainUpdate_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmMainUpdate_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmMainUpdate_Toolbars_Dock_Area_Bottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(555, 462)
        Me.MinimizeBox = False
        Me.Name = "frmMainUpdate"
        Me.ShowInTaskbar = False
        Me.Text = "frmMainUpdate"
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl1.PerformLayout()
        Me.Frev3.ResumeLayout(False)
        Me.Frev3.PerformLayout()
        CType(Me.cmbstateemp2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbstateemp1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frev2.ResumeLayout(False)
        Me.Frev1.ResumeLayout(False)
        Me.Frev1.PerformLayout()
        CType(Me.cmbemployee2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbemployee1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frev4.ResumeLayout(False)
        Me.Frev4.PerformLayout()
        CType(Me.cmbemployeeGrp2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbemployeeGrp1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FrEmpFil.ResumeLayout(False)
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.Frcl2.ResumeLayout(False)
        Me.Frcl3.ResumeLayout(False)
        Me.Frcl3.PerformLayout()
        CType(Me.cmbstatecl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbstatecl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frcl1.ResumeLayout(False)
        Me.Frcl1.PerformLayout()
        CType(Me.cmbclient2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbclient1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl6.ResumeLayout(False)
        Me.UltraTabPageControl6.PerformLayout()
        Me.FrAC1.ResumeLayout(False)
        Me.FrAC1.PerformLayout()
        CType(Me.cmbActivity2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbActivity1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FrAC2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.FrAC3.ResumeLayout(False)
        Me.FrAC3.PerformLayout()
        CType(Me.cmbActivityGrp2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbActivityGrp1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl2.PerformLayout()
        Me.FrEC3.ResumeLayout(False)
        Me.FrEC3.PerformLayout()
        CType(Me.cmbexpenseGrp2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbexpenseGrp1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.FrEC2.ResumeLayout(False)
        Me.FrEC1.ResumeLayout(False)
        Me.FrEC1.PerformLayout()
        CType(Me.cmbexpense2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbexpense1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl4.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Frpr6.ResumeLayout(False)
        Me.Frpr7.ResumeLayout(False)
        Me.Frpr5.ResumeLayout(False)
        Me.Frpr4.ResumeLayout(False)
        Me.Frpr4.PerformLayout()
        CType(Me.cmbeid2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbeid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frpr3.ResumeLayout(False)
        Me.Frpr3.PerformLayout()
        CType(Me.cmbcid2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbcid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frpr2.ResumeLayout(False)
        Me.Frpr2.PerformLayout()
        CType(Me.cmbstate2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbstate1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frpr1.ResumeLayout(False)
        Me.Frpr1.PerformLayout()
        CType(Me.cmbproject2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbproject1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl5.ResumeLayout(False)
        Me.UltraTabPageControl5.PerformLayout()
        Me.FrPc2.ResumeLayout(False)
        Me.FrPc1.ResumeLayout(False)
        Me.FrPc1.PerformLayout()
        CType(Me.cmbProjctn2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbProjctn1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl8.ResumeLayout(False)
        Me.UltraTabPageControl8.PerformLayout()
        Me.GrEc2.ResumeLayout(False)
        Me.GrEc1.ResumeLayout(False)
        Me.GrEc1.PerformLayout()
        CType(Me.cmbEmpCTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbEmpCFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl7.ResumeLayout(False)
        Me.gbTerms.ResumeLayout(False)
        Me.gbTerms.PerformLayout()
        CType(Me.cmbTerms2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTerms1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MnuOther, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraCombo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraCombo2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.grpMailSettings.ResumeLayout(False)
        Me.grpMailSettings.PerformLayout()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabControl1.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.frmMainUpdate_Fill_Panel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
