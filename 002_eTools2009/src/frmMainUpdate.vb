Imports BQTimeLock100Net

Imports eTools2009.Utilities
Partial Public Class frmMainUpdate
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

    ''' <summary>
    ''' Every field here is Friend WithEvents, so Handles clauses in this partial class can bind to
    ''' that control's events, and assigning a new object to a field moves those handler bindings to
    ''' the new object.
    ''' </summary>
    Friend WithEvents cmbproject2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbproject1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents OptFromIDPR As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllIDPR As System.Windows.Forms.RadioButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents LblProject As System.Windows.Forms.Label
    Friend WithEvents ChkProject As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Tab pages are Infragistics UltraTabPageControl objects rather than the standard WinForms
    ''' TabPage type, so they belong to an Infragistics tab control.
    ''' </summary>
    Friend WithEvents UltraTabPageControl5 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    ''' <summary>
    ''' A CheckBox is read through its Checked Boolean or its CheckState, which can also be
    ''' Indeterminate when three-state mode is on.
    ''' </summary>
    Friend WithEvents chkAllocateItems As System.Windows.Forms.CheckBox
    Friend WithEvents FrPc2 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkPCExp As System.Windows.Forms.CheckBox
    Friend WithEvents ChkPCAct As System.Windows.Forms.CheckBox
    Friend WithEvents ChkPCEmp As System.Windows.Forms.CheckBox
    Friend WithEvents FrPc1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' UltraCombo is an Infragistics grid-backed drop-down, so each list row can carry several
    ''' columns rather than a single text item.
    ''' </summary>
    Friend WithEvents cmbProjctn2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbProjctn1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents OptFromprojectctn As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllprojectctn As System.Windows.Forms.RadioButton
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents lblProjctn As System.Windows.Forms.Label
    Friend WithEvents ChkProjCnt As System.Windows.Forms.CheckBox
    Friend WithEvents UltraTabPageControl6 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents chkMemoAC As System.Windows.Forms.CheckBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    ''' <summary>
    ''' A TextBox yields a String, so any numeric use of what is typed here needs parsing and a plan
    ''' for empty or non-numeric text.
    ''' </summary>
    Friend WithEvents txtCurMulAct As System.Windows.Forms.TextBox
    ''' <summary>
    ''' WinForms makes radio buttons that share one direct parent mutually exclusive, so the
    ''' GroupBox each RadioButton is placed in decides which options exclude one another.
    ''' </summary>
    Friend WithEvents FrAC1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cmbActivity2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbActivity1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents OptFromActivity As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllActivity As System.Windows.Forms.RadioButton
    Friend WithEvents FrAC2 As System.Windows.Forms.GroupBox
    Friend WithEvents OptActivityB As System.Windows.Forms.RadioButton
    Friend WithEvents OptActivityNB As System.Windows.Forms.RadioButton
    Friend WithEvents OptActivityBoth As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents optActiivtyGrp As System.Windows.Forms.RadioButton
    Friend WithEvents optActiivty As System.Windows.Forms.RadioButton
    Friend WithEvents FrAC3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbActivityGrp2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbActivityGrp1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents OptFromActivityGrp As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' These declarations only create references, and each stays Nothing until a control is
    ''' assigned, so using one earlier raises a NullReferenceException.
    ''' </summary>
    Friend WithEvents OptAllActivityGrp As System.Windows.Forms.RadioButton

#End Region

End Class
