Partial Class frmNavigator
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents panelMain As System.Windows.Forms.Panel
    Friend WithEvents tmrTC As System.Windows.Forms.Timer
    Friend WithEvents txtNotifyMinutes As System.Windows.Forms.TextBox
    Friend WithEvents UltraToolbarsManager1 As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmNavigator_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmNavigator_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmNavigator_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmNavigator_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents UltraExplorerBar1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim UltraExplorerBarGroup1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarItem1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNavigator))
        Dim UltraExplorerBarItem2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem3 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem4 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem5 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem6 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem7 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem8 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem9 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem10 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem11 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarGroup2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarItem12 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem13 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem14 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem15 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarGroup3 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarItem16 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim RibbonTab1 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("ribbon2")
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("ImportedMainMenuBar")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuFile")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuSendData")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuReceiveData")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuOptions")
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuHelp")
        Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuFile")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSelectBQStandard")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSelectBQSQLServer")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuStartupWizard")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuLicUsr")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuRegistration")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuLogin")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuExit")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSelectBQStandard")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSelectBQSQLServer")
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuStartupWizard")
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuLicUsr")
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuLogin")
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuExit")
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuSendData")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendTE")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendEE")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendEmployees")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendVendors")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendClients")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendActivityCodes")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendExpenseCodes")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendProjects")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendProjectCtrl")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendTerms")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendEmpCtrl")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendEmployees")
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendActivityCodes")
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendExpenseCodes")
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendProjects")
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendProjectCtrl")
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendTE")
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendEE")
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool8 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuReceiveData")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDownloademail")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuReceiveEmail")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDownloadSettings")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuReceiveRules")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDownloademail")
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuReceiveEmail")
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDownloadSettings")
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuReceiveRules")
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool9 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuHelp")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpIndex")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuCheckUpdates")
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAbout")
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpIndex")
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuCheckUpdates")
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAbout")
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendVendors")
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendClients")
        Dim Appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool10 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuOptions")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmailSettingsAndOptions")
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuEmailSettingsAndOptions")
        Dim Appearance53 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuRegistration")
        Dim Appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendTerms")
        Dim Appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuSendEmpCtrl")
        Dim Appearance67 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.UltraExplorerBar1 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar()
        Me.tmrTC = New System.Windows.Forms.Timer(Me.components)
        Me.txtNotifyMinutes = New System.Windows.Forms.TextBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me._frmNavigator_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmNavigator_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmNavigator_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmNavigator_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.UltraToolbarsManager1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.panelMain.SuspendLayout()
        CType(Me.UltraExplorerBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panelMain
        '
        Me.panelMain.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panelMain.Controls.Add(Me.UltraExplorerBar1)
        Me.panelMain.Dock = System.Windows.Forms.DockStyle.Left
        Me.panelMain.Location = New System.Drawing.Point(0, 20)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.panelMain.Size = New System.Drawing.Size(156, 466)
        Me.panelMain.TabIndex = 0
        '
        'UltraExplorerBar1
        '
        Me.UltraExplorerBar1.Cursor = System.Windows.Forms.Cursors.Hand
        UltraExplorerBarItem1.Checked = True
        UltraExplorerBarItem1.Key = "mnuSendTE"
        Appearance1.BackColor = System.Drawing.Color.PaleGoldenrod
        UltraExplorerBarItem1.Settings.AppearancesSmall.ActiveAppearance = Appearance1
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        UltraExplorerBarItem1.Settings.AppearancesSmall.Appearance = Appearance2
        UltraExplorerBarItem1.Text = "Time Entries"
        UltraExplorerBarItem2.Key = "mnuSendEE"
        Appearance3.BackColor = System.Drawing.Color.PaleGoldenrod
        UltraExplorerBarItem2.Settings.AppearancesSmall.ActiveAppearance = Appearance3
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        UltraExplorerBarItem2.Settings.AppearancesSmall.Appearance = Appearance4
        UltraExplorerBarItem2.Text = "Expense Entries"
        UltraExplorerBarItem3.Key = "mnuSendEmployees"
        Appearance5.BackColor = System.Drawing.Color.PaleGoldenrod
        UltraExplorerBarItem3.Settings.AppearancesSmall.ActiveAppearance = Appearance5
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        UltraExplorerBarItem3.Settings.AppearancesSmall.Appearance = Appearance6
        UltraExplorerBarItem3.Text = "Employees"
        UltraExplorerBarItem4.Key = "mnuSendVendors"
        Appearance7.BackColor = System.Drawing.Color.PaleGoldenrod
        UltraExplorerBarItem4.Settings.AppearancesSmall.ActiveAppearance = Appearance7
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        UltraExplorerBarItem4.Settings.AppearancesSmall.Appearance = Appearance8
        UltraExplorerBarItem4.Text = "Vendors"
        UltraExplorerBarItem5.Key = "mnuSendClients"
        Appearance9.BackColor = System.Drawing.Color.PaleGoldenrod
        UltraExplorerBarItem5.Settings.AppearancesSmall.ActiveAppearance = Appearance9
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        UltraExplorerBarItem5.Settings.AppearancesSmall.Appearance = Appearance10
        UltraExplorerBarItem5.Text = "Clients"
        UltraExplorerBarItem6.Key = "mnuSendActivityCodes"
        Appearance11.BackColor = System.Drawing.Color.PaleGoldenrod
        UltraExplorerBarItem6.Settings.AppearancesSmall.ActiveAppearance = Appearance11
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        UltraExplorerBarItem6.Settings.AppearancesSmall.Appearance = Appearance12
        UltraExplorerBarItem6.Text = "Activity Codes"
        UltraExplorerBarItem7.Key = "mnuSendExpenseCodes"
        Appearance13.BackColor = System.Drawing.Color.PaleGoldenrod
        UltraExplorerBarItem7.Settings.AppearancesSmall.ActiveAppearance = Appearance13
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        UltraExplorerBarItem7.Settings.AppearancesSmall.Appearance = Appearance14
        UltraExplorerBarItem7.Text = "Expense Codes"
        UltraExplorerBarItem8.Key = "mnuSendProjects"
        Appearance15.BackColor = System.Drawing.Color.PaleGoldenrod
        UltraExplorerBarItem8.Settings.AppearancesSmall.ActiveAppearance = Appearance15
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        UltraExplorerBarItem8.Settings.AppearancesSmall.Appearance = Appearance16
        UltraExplorerBarItem8.Text = "Projects"
        UltraExplorerBarItem9.Key = "mnuSendProjectCtrl"
        Appearance17.BackColor = System.Drawing.Color.PaleGoldenrod
        UltraExplorerBarItem9.Settings.AppearancesSmall.ActiveAppearance = Appearance17
        Appearance18.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        UltraExplorerBarItem9.Settings.AppearancesSmall.Appearance = Appearance18
        UltraExplorerBarItem9.Text = "Project Control"
        UltraExplorerBarItem10.Key = "mnuSendTerms"
        Appearance19.BackColor = System.Drawing.Color.PaleGoldenrod
        UltraExplorerBarItem10.Settings.AppearancesSmall.ActiveAppearance = Appearance19
        Appearance20.Image = CType(resources.GetObject("Appearance20.Image"), Object)
        UltraExplorerBarItem10.Settings.AppearancesSmall.Appearance = Appearance20
        UltraExplorerBarItem10.Text = "Terms"
        UltraExplorerBarItem11.Key = "mnuSendEmpCtrl"
        Appearance56.Image = CType(resources.GetObject("Appearance56.Image"), Object)
        UltraExplorerBarItem11.Settings.AppearancesSmall.Appearance = Appearance56
        UltraExplorerBarItem11.Text = "Employee Control"
        UltraExplorerBarGroup1.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem1, UltraExplorerBarItem2, UltraExplorerBarItem3, UltraExplorerBarItem4, UltraExplorerBarItem5, UltraExplorerBarItem6, UltraExplorerBarItem7, UltraExplorerBarItem8, UltraExplorerBarItem9, UltraExplorerBarItem10, UltraExplorerBarItem11})
        UltraExplorerBarGroup1.Key = "SendData"
        UltraExplorerBarGroup1.Text = "Send Data"
        UltraExplorerBarItem12.Key = "mnuDownloademail"
        Appearance21.BackColor = System.Drawing.Color.PaleGoldenrod
        Appearance21.Image = CType(resources.GetObject("Appearance21.Image"), Object)
        UltraExplorerBarItem12.Settings.AppearancesSmall.ActiveAppearance = Appearance21
        Appearance22.Image = CType(resources.GetObject("Appearance22.Image"), Object)
        UltraExplorerBarItem12.Settings.AppearancesSmall.Appearance = Appearance22
        UltraExplorerBarItem12.Text = "Download"
        UltraExplorerBarItem12.ToolTipText = "Download attachments"
        UltraExplorerBarItem13.Key = "mnuReceiveEmail"
        Appearance23.BackColor = System.Drawing.Color.PaleGoldenrod
        Appearance23.Image = CType(resources.GetObject("Appearance23.Image"), Object)
        UltraExplorerBarItem13.Settings.AppearancesSmall.ActiveAppearance = Appearance23
        Appearance24.Image = CType(resources.GetObject("Appearance24.Image"), Object)
        UltraExplorerBarItem13.Settings.AppearancesSmall.Appearance = Appearance24
        UltraExplorerBarItem13.Text = "Receive"
        UltraExplorerBarItem13.ToolTipText = "Receive data into BillQuick Database"
        UltraExplorerBarItem14.Key = "mnuEmailSettings"
        Appearance25.BackColor = System.Drawing.Color.PaleGoldenrod
        Appearance25.Image = CType(resources.GetObject("Appearance25.Image"), Object)
        UltraExplorerBarItem14.Settings.AppearancesSmall.ActiveAppearance = Appearance25
        Appearance26.Image = CType(resources.GetObject("Appearance26.Image"), Object)
        UltraExplorerBarItem14.Settings.AppearancesSmall.Appearance = Appearance26
        UltraExplorerBarItem14.Text = "Settings"
        UltraExplorerBarItem14.ToolTipText = "Download Settings and Options"
        UltraExplorerBarItem15.Key = "mnuReceiveRules"
        Appearance27.BackColor = System.Drawing.Color.PaleGoldenrod
        Appearance27.Image = CType(resources.GetObject("Appearance27.Image"), Object)
        UltraExplorerBarItem15.Settings.AppearancesSmall.ActiveAppearance = Appearance27
        Appearance28.Image = CType(resources.GetObject("Appearance28.Image"), Object)
        UltraExplorerBarItem15.Settings.AppearancesSmall.Appearance = Appearance28
        UltraExplorerBarItem15.Text = "Rules"
        UltraExplorerBarItem15.ToolTipText = "Receive Data Rules"
        UltraExplorerBarGroup2.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem12, UltraExplorerBarItem13, UltraExplorerBarItem14, UltraExplorerBarItem15})
        UltraExplorerBarGroup2.Key = "ReceiveData"
        UltraExplorerBarGroup2.Text = "Receive Data"
        UltraExplorerBarItem16.Key = "mnuEmailSettingsAndOptions"
        Appearance29.BackColor = System.Drawing.Color.PaleGoldenrod
        Appearance29.Image = CType(resources.GetObject("Appearance29.Image"), Object)
        UltraExplorerBarItem16.Settings.AppearancesSmall.ActiveAppearance = Appearance29
        Appearance30.Image = CType(resources.GetObject("Appearance30.Image"), Object)
        UltraExplorerBarItem16.Settings.AppearancesSmall.Appearance = Appearance30
        UltraExplorerBarItem16.Text = "Server Options"
        UltraExplorerBarItem16.ToolTipText = "Email Settings And Server Options"
        UltraExplorerBarGroup3.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem16})
        UltraExplorerBarGroup3.Key = "Options"
        UltraExplorerBarGroup3.Text = "Options"
        Me.UltraExplorerBar1.Groups.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup() {UltraExplorerBarGroup1, UltraExplorerBarGroup2, UltraExplorerBarGroup3})
        Me.UltraExplorerBar1.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.UltraExplorerBar1.Location = New System.Drawing.Point(1, 0)
        Me.UltraExplorerBar1.Name = "UltraExplorerBar1"
        Me.UltraExplorerBar1.ShowDefaultContextMenu = False
        Me.UltraExplorerBar1.Size = New System.Drawing.Size(155, 463)
        Me.UltraExplorerBar1.Style = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle.Listbar
        Me.UltraExplorerBar1.TabIndex = 0
        Me.UltraExplorerBar1.ViewStyle = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarViewStyle.XPExplorerBar
        '
        'tmrTC
        '
        Me.tmrTC.Interval = 1000
        '
        'txtNotifyMinutes
        '
        Me.txtNotifyMinutes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNotifyMinutes.Location = New System.Drawing.Point(8, 32)
        Me.txtNotifyMinutes.Name = "txtNotifyMinutes"
        Me.txtNotifyMinutes.Size = New System.Drawing.Size(56, 13)
        Me.txtNotifyMinutes.TabIndex = 1
        Me.txtNotifyMinutes.Visible = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 486)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StatusStrip1.Size = New System.Drawing.Size(707, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 9
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(38, 17)
        Me.ToolStripStatusLabel.Text = "eTools"
        '
        '_frmNavigator_Toolbars_Dock_Area_Left
        '
        Me._frmNavigator_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmNavigator_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmNavigator_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmNavigator_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmNavigator_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 20)
        Me._frmNavigator_Toolbars_Dock_Area_Left.Name = "_frmNavigator_Toolbars_Dock_Area_Left"
        Me._frmNavigator_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 466)
        Me._frmNavigator_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_frmNavigator_Toolbars_Dock_Area_Right
        '
        Me._frmNavigator_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmNavigator_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmNavigator_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmNavigator_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmNavigator_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(707, 20)
        Me._frmNavigator_Toolbars_Dock_Area_Right.Name = "_frmNavigator_Toolbars_Dock_Area_Right"
        Me._frmNavigator_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 466)
        Me._frmNavigator_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_frmNavigator_Toolbars_Dock_Area_Top
        '
        Me._frmNavigator_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmNavigator_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmNavigator_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmNavigator_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmNavigator_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmNavigator_Toolbars_Dock_Area_Top.Name = "_frmNavigator_Toolbars_Dock_Area_Top"
        Me._frmNavigator_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(707, 20)
        Me._frmNavigator_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_frmNavigator_Toolbars_Dock_Area_Bottom
        '
        Me._frmNavigator_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmNavigator_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmNavigator_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmNavigator_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmNavigator_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 486)
        Me._frmNavigator_Toolbars_Dock_Area_Bottom.Name = "_frmNavigator_Toolbars_Dock_Area_Bottom"
        Me._frmNavigator_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(707, 0)
        Me._frmNavigator_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager1
        '
        'UltraToolbarsManager1
        '
        Me.UltraToolbarsManager1.DesignerFlags = 1
        Me.UltraToolbarsManager1.DockWithinContainer = Me
        Me.UltraToolbarsManager1.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager1.ImageSizeSmall = New System.Drawing.Size(20, 20)
        Me.UltraToolbarsManager1.MenuAnimationStyle = Infragistics.Win.UltraWinToolbars.MenuAnimationStyle.Fade
        Me.UltraToolbarsManager1.Office2007UICompatibility = False
        RibbonTab1.Caption = "ribbon2"
        Me.UltraToolbarsManager1.Ribbon.NonInheritedRibbonTabs.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonTab() {RibbonTab1})
        Me.UltraToolbarsManager1.RuntimeCustomizationOptions = Infragistics.Win.UltraWinToolbars.RuntimeCustomizationOptions.None
        Me.UltraToolbarsManager1.ShowFullMenusDelay = 500
        Me.UltraToolbarsManager1.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingLocation = New System.Drawing.Point(245, 310)
        UltraToolbar1.FloatingSize = New System.Drawing.Size(240, 40)
        UltraToolbar1.IsMainMenuBar = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, PopupMenuTool2, PopupMenuTool3, PopupMenuTool4, PopupMenuTool5})
        UltraToolbar1.Text = "ImportedMainMenuBar"
        Me.UltraToolbarsManager1.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.UltraToolbarsManager1.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraToolbarsManager1.ToolbarSettings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager1.ToolbarSettings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager1.ToolbarSettings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager1.ToolbarSettings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraToolbarsManager1.ToolbarSettings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager1.ToolbarSettings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        PopupMenuTool6.SharedProps.Caption = "&File"
        PopupMenuTool6.SharedProps.Category = "Imported"
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool6.InstanceProps.IsFirstInGroup = True
        ButtonTool7.InstanceProps.IsFirstInGroup = True
        PopupMenuTool6.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7})
        Appearance31.Image = CType(resources.GetObject("Appearance31.Image"), Object)
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance31
        ButtonTool8.SharedProps.Caption = "Select BillQuick 2009 Standard Database"
        ButtonTool8.SharedProps.Category = "Imported"
        Appearance32.Image = CType(resources.GetObject("Appearance32.Image"), Object)
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance32
        ButtonTool9.SharedProps.Caption = "Select BillQuick 2009 Enterprise Database"
        ButtonTool9.SharedProps.Category = "Imported"
        Appearance33.Image = CType(resources.GetObject("Appearance33.Image"), Object)
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance33
        ButtonTool10.SharedProps.Caption = "Startup Wizard ..."
        ButtonTool10.SharedProps.Category = "Imported"
        Appearance34.Image = CType(resources.GetObject("Appearance34.Image"), Object)
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance34
        ButtonTool11.SharedProps.Caption = "Licensing && User Management ..."
        ButtonTool11.SharedProps.Category = "Imported"
        Appearance35.Image = CType(resources.GetObject("Appearance35.Image"), Object)
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance35
        ButtonTool12.SharedProps.Caption = "Login ..."
        ButtonTool12.SharedProps.Category = "Imported"
        Appearance36.Image = CType(resources.GetObject("Appearance36.Image"), Object)
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance36
        ButtonTool13.SharedProps.Caption = "E&xit"
        ButtonTool13.SharedProps.Category = "Imported"
        PopupMenuTool7.SharedProps.Caption = "&Send Data"
        PopupMenuTool7.SharedProps.Category = "Imported"
        ButtonTool16.InstanceProps.IsFirstInGroup = True
        PopupMenuTool7.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24})
        Appearance37.Image = CType(resources.GetObject("Appearance37.Image"), Object)
        ButtonTool25.SharedProps.AppearancesSmall.Appearance = Appearance37
        ButtonTool25.SharedProps.Caption = "Employees ..."
        ButtonTool25.SharedProps.Category = "Imported"
        Appearance38.Image = CType(resources.GetObject("Appearance38.Image"), Object)
        ButtonTool26.SharedProps.AppearancesSmall.Appearance = Appearance38
        ButtonTool26.SharedProps.Caption = "Activity Codes ..."
        ButtonTool26.SharedProps.Category = "Imported"
        Appearance39.Image = CType(resources.GetObject("Appearance39.Image"), Object)
        ButtonTool27.SharedProps.AppearancesSmall.Appearance = Appearance39
        ButtonTool27.SharedProps.Caption = "Expense Codes ..."
        ButtonTool27.SharedProps.Category = "Imported"
        Appearance40.Image = CType(resources.GetObject("Appearance40.Image"), Object)
        ButtonTool28.SharedProps.AppearancesSmall.Appearance = Appearance40
        ButtonTool28.SharedProps.Caption = "Projects ..."
        ButtonTool28.SharedProps.Category = "Imported"
        Appearance41.Image = CType(resources.GetObject("Appearance41.Image"), Object)
        ButtonTool29.SharedProps.AppearancesSmall.Appearance = Appearance41
        ButtonTool29.SharedProps.Caption = "Project Control ..."
        ButtonTool29.SharedProps.Category = "Imported"
        Appearance42.Image = CType(resources.GetObject("Appearance42.Image"), Object)
        ButtonTool30.SharedProps.AppearancesSmall.Appearance = Appearance42
        ButtonTool30.SharedProps.Caption = "Time Entries ..."
        ButtonTool30.SharedProps.Category = "Imported"
        Appearance43.Image = CType(resources.GetObject("Appearance43.Image"), Object)
        ButtonTool31.SharedProps.AppearancesSmall.Appearance = Appearance43
        ButtonTool31.SharedProps.Caption = "Expense Entries ..."
        ButtonTool31.SharedProps.Category = "Imported"
        PopupMenuTool8.SharedProps.Caption = "&Receive Data"
        PopupMenuTool8.SharedProps.Category = "Imported"
        ButtonTool34.InstanceProps.IsFirstInGroup = True
        ButtonTool35.InstanceProps.IsFirstInGroup = True
        PopupMenuTool8.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35})
        Appearance44.Image = CType(resources.GetObject("Appearance44.Image"), Object)
        ButtonTool36.SharedProps.AppearancesSmall.Appearance = Appearance44
        ButtonTool36.SharedProps.Caption = "Download email ..."
        ButtonTool36.SharedProps.Category = "Imported"
        Appearance45.Image = CType(resources.GetObject("Appearance45.Image"), Object)
        ButtonTool37.SharedProps.AppearancesSmall.Appearance = Appearance45
        ButtonTool37.SharedProps.Caption = "Receive Data ..."
        ButtonTool37.SharedProps.Category = "Imported"
        Appearance46.Image = CType(resources.GetObject("Appearance46.Image"), Object)
        ButtonTool38.SharedProps.AppearancesSmall.Appearance = Appearance46
        ButtonTool38.SharedProps.Caption = "Download Settings && Options ..."
        ButtonTool38.SharedProps.Category = "Imported"
        Appearance47.Image = CType(resources.GetObject("Appearance47.Image"), Object)
        ButtonTool39.SharedProps.AppearancesSmall.Appearance = Appearance47
        ButtonTool39.SharedProps.Caption = "Receive Data Rules ..."
        ButtonTool39.SharedProps.Category = "Imported"
        PopupMenuTool9.SharedProps.Caption = "&Help"
        PopupMenuTool9.SharedProps.Category = "Imported"
        ButtonTool42.InstanceProps.IsFirstInGroup = True
        PopupMenuTool9.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool40, ButtonTool41, ButtonTool42})
        Appearance48.Image = CType(resources.GetObject("Appearance48.Image"), Object)
        ButtonTool43.SharedProps.AppearancesSmall.Appearance = Appearance48
        ButtonTool43.SharedProps.Caption = "Contents"
        ButtonTool43.SharedProps.Category = "Imported"
        Appearance49.Image = CType(resources.GetObject("Appearance49.Image"), Object)
        ButtonTool44.SharedProps.AppearancesSmall.Appearance = Appearance49
        ButtonTool44.SharedProps.Caption = "Check for Latest Updates"
        ButtonTool44.SharedProps.Category = "Imported"
        Appearance50.Image = CType(resources.GetObject("Appearance50.Image"), Object)
        ButtonTool45.SharedProps.AppearancesSmall.Appearance = Appearance50
        ButtonTool45.SharedProps.Caption = "About"
        ButtonTool45.SharedProps.Category = "Imported"
        Appearance51.Image = CType(resources.GetObject("Appearance51.Image"), Object)
        ButtonTool46.SharedProps.AppearancesSmall.Appearance = Appearance51
        ButtonTool46.SharedProps.Caption = "Vendors ..."
        ButtonTool46.SharedProps.Category = "Imported"
        Appearance52.Image = CType(resources.GetObject("Appearance52.Image"), Object)
        ButtonTool47.SharedProps.AppearancesSmall.Appearance = Appearance52
        ButtonTool47.SharedProps.Caption = "Clients ..."
        ButtonTool47.SharedProps.Category = "Imported"
        PopupMenuTool10.SharedProps.Caption = "&Options"
        PopupMenuTool10.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool48})
        Appearance53.Image = CType(resources.GetObject("Appearance53.Image"), Object)
        ButtonTool49.SharedProps.AppearancesSmall.Appearance = Appearance53
        ButtonTool49.SharedProps.Caption = "E-mail Settings && Server Options..."
        Appearance54.Image = CType(resources.GetObject("Appearance54.Image"), Object)
        ButtonTool50.SharedProps.AppearancesSmall.Appearance = Appearance54
        ButtonTool50.SharedProps.Caption = "Registration"
        Appearance55.Image = CType(resources.GetObject("Appearance55.Image"), Object)
        ButtonTool51.SharedProps.AppearancesSmall.Appearance = Appearance55
        ButtonTool51.SharedProps.Caption = "&Terms"
        ButtonTool51.SharedProps.Category = "Imported"
        Appearance67.Image = CType(resources.GetObject("Appearance67.Image"), Object)
        ButtonTool52.SharedProps.AppearancesSmall.Appearance = Appearance67
        ButtonTool52.SharedProps.Caption = "Employee Control"
        Me.UltraToolbarsManager1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool6, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, PopupMenuTool7, ButtonTool25, ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, PopupMenuTool8, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, PopupMenuTool9, ButtonTool43, ButtonTool44, ButtonTool45, ButtonTool46, ButtonTool47, PopupMenuTool10, ButtonTool49, ButtonTool50, ButtonTool51, ButtonTool52})
        '
        'frmNavigator
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Azure
        Me.ClientSize = New System.Drawing.Size(707, 508)
        Me.Controls.Add(Me.panelMain)
        Me.Controls.Add(Me.txtNotifyMinutes)
        Me.Controls.Add(Me._frmNavigator_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmNavigator_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmNavigator_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmNavigator_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(550, 538)
        Me.Name = "frmNavigator"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "BillQuick eTools 2009 "
        Me.panelMain.ResumeLayout(False)
        CType(Me.UltraExplorerBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
