Partial Class frmeToolsReceive
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Friend WithEvents OptExpenseNO As System.Windows.Forms.RadioButton
    Friend WithEvents Fractivity As System.Windows.Forms.GroupBox
    Friend WithEvents OptActivityO As System.Windows.Forms.RadioButton
    Friend WithEvents OptActivityABO As System.Windows.Forms.RadioButton
    Friend WithEvents OptActivityNO As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents OptBudgetO As System.Windows.Forms.RadioButton
    Friend WithEvents OptBudgetABO As System.Windows.Forms.RadioButton
    Friend WithEvents OptBudgetNO As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents OptEFSO As System.Windows.Forms.RadioButton
    Friend WithEvents OptEFSABO As System.Windows.Forms.RadioButton
    Friend WithEvents OptEFSNO As System.Windows.Forms.RadioButton
    Friend WithEvents Frfeeschedule As System.Windows.Forms.GroupBox
    Friend WithEvents OptFSO As System.Windows.Forms.RadioButton
    Friend WithEvents OptFSABO As System.Windows.Forms.RadioButton
    Friend WithEvents OptFSNO As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents Frproject As System.Windows.Forms.GroupBox
    Friend WithEvents OptProjectO As System.Windows.Forms.RadioButton
    Friend WithEvents OptProjectABO As System.Windows.Forms.RadioButton
    Friend WithEvents OptProjectNO As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents OptMENC As System.Windows.Forms.RadioButton
    Friend WithEvents OptMEC As System.Windows.Forms.RadioButton
    Friend WithEvents OptMEABC As System.Windows.Forms.RadioButton
    Friend WithEvents Frclientm As System.Windows.Forms.GroupBox
    Friend WithEvents OptMCNC As System.Windows.Forms.RadioButton
    Friend WithEvents OptMCC As System.Windows.Forms.RadioButton
    Friend WithEvents OptMCABC As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents OptProjctnO As System.Windows.Forms.RadioButton
    Friend WithEvents OptProjctnABO As System.Windows.Forms.RadioButton
    Friend WithEvents OptProjctnNO As System.Windows.Forms.RadioButton
    Public WithEvents ChkADData As System.Windows.Forms.CheckBox
    Friend WithEvents cmdSaveSettings As System.Windows.Forms.Button
    Public WithEvents ChkAskMe As System.Windows.Forms.CheckBox
    Public WithEvents chkOnStartup As System.Windows.Forms.CheckBox
    Public WithEvents chkOnExit As System.Windows.Forms.CheckBox
    Friend WithEvents chkDupeTEoverwrite As System.Windows.Forms.RadioButton
    Friend WithEvents chkDupeTENew As System.Windows.Forms.RadioButton
    Friend WithEvents DupeTEUncheck As System.Windows.Forms.GroupBox
    Friend WithEvents DupeEEUncheck As System.Windows.Forms.GroupBox
    Friend WithEvents chkDupeEENew As System.Windows.Forms.RadioButton
    Friend WithEvents chkDupeEEOverwrite As System.Windows.Forms.RadioButton
    Friend WithEvents FrCliContact As System.Windows.Forms.GroupBox
    Friend WithEvents OptCliConO As System.Windows.Forms.RadioButton
    Friend WithEvents OptCliConNO As System.Windows.Forms.RadioButton
    Friend WithEvents OptCliConABO As System.Windows.Forms.RadioButton
    Friend WithEvents UltraTabControl1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabControl2 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage2 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl4 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl5 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl6 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl7 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl8 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents cmdAutoUpdate As System.Windows.Forms.Button
    Public WithEvents chkAutoUpdateLoc As System.Windows.Forms.CheckBox
    Friend WithEvents txtAutoUpdatefolder As System.Windows.Forms.TextBox
    Friend WithEvents UltraTabPageControl9 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents OptTermABO As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents OptTermDNCT As System.Windows.Forms.RadioButton
    Friend WithEvents OptTermCTI As System.Windows.Forms.RadioButton
    Friend WithEvents OptTermABC As System.Windows.Forms.RadioButton
    Friend WithEvents OptTermOET As System.Windows.Forms.RadioButton
    Friend WithEvents OptTermDNO As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents OptCurrencyDNCC As System.Windows.Forms.RadioButton
    Friend WithEvents OptCurrencyCCI As System.Windows.Forms.RadioButton
    Friend WithEvents OptCurrencyABC As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
#End Region


End Class
