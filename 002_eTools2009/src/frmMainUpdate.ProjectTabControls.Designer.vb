Partial Class frmMainUpdate
    Inherits System.Windows.Forms.Form

    Friend WithEvents OptAllStateCL As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Frcl1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbclient2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbclient1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents OptFromClient As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllClient As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ChkClient As System.Windows.Forms.CheckBox
    Friend WithEvents lblClient As System.Windows.Forms.Label
    Friend WithEvents ChkClientAddress As System.Windows.Forms.CheckBox
    Friend WithEvents UltraTabPageControl4 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents chkMemoPL As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCurMulProj As System.Windows.Forms.TextBox
    Friend WithEvents Frpr6 As System.Windows.Forms.GroupBox
    Friend WithEvents CmbStatusPR As System.Windows.Forms.ComboBox
    Friend WithEvents Frpr7 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkBPR As System.Windows.Forms.CheckBox
    Friend WithEvents ChkESPR As System.Windows.Forms.CheckBox
    Friend WithEvents ChkFSPR As System.Windows.Forms.CheckBox
    Friend WithEvents Frpr5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents CmbDatePR2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CmbDatePR1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents OptFromDatePR As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllDatePR As System.Windows.Forms.RadioButton
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Frpr4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cmbeid2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbeid1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents OptFromEIDPR As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllEIDPR As System.Windows.Forms.RadioButton
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Frpr3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cmbcid2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbcid1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents OptFromCIDPR As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllCIDPR As System.Windows.Forms.RadioButton
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Frpr2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmbstate2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbstate1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents OptFromSPR As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllSPR As System.Windows.Forms.RadioButton
    Friend WithEvents Frpr1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label

End Class
