Partial Class frmMainUpdate
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmMainUpdate
    Private Shared m_InitializingDefInstance As Boolean
    Friend WithEvents ChkActivity As System.Windows.Forms.CheckBox
    Friend WithEvents LblActivity As System.Windows.Forms.Label
    Friend WithEvents UltraTabPageControl7 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents gbTerms As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbTerms2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbTerms1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents OptFromTerms As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllTerms As System.Windows.Forms.RadioButton
    Friend WithEvents lblTermName As System.Windows.Forms.Label
    Friend WithEvents lblTerms As System.Windows.Forms.Label
    Friend WithEvents chkTerms As System.Windows.Forms.CheckBox
    Friend WithEvents UltraTabPageControl8 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents ChkAllitems As System.Windows.Forms.CheckBox
    Friend WithEvents GrEc2 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkExp As System.Windows.Forms.CheckBox
    Friend WithEvents ChkAct As System.Windows.Forms.CheckBox
    Friend WithEvents ChkProj As System.Windows.Forms.CheckBox
    Friend WithEvents GrEc1 As System.Windows.Forms.GroupBox
    Friend WithEvents OpttoEmpctn As System.Windows.Forms.Label
    Friend WithEvents cmbEmpCTo As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbEmpCFrom As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents OptfromEmpctn As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllEmpCtn As System.Windows.Forms.RadioButton
    Friend WithEvents lblEmpID As System.Windows.Forms.Label
    Friend WithEvents lblEmpctn As System.Windows.Forms.Label
    Friend WithEvents ChkEmpCnt As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents cmdclose As System.Windows.Forms.Button
    Friend WithEvents cmdView As System.Windows.Forms.Button
    Friend WithEvents cmdSend As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button

    Public Shared Property DefInstance() As frmMainUpdate
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmMainUpdate()
                m_InitializingDefInstance = False
            End If
            Return m_vb6FormDefInstance
        End Get
        Set(ByVal value As frmMainUpdate)
            m_vb6FormDefInstance = value
        End Set
    End Property

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents MnuOther As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmMainUpdate_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMainUpdate_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMainUpdate_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMainUpdate_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
End Class
