Partial Class frmMainUpdate
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents UltraCombo1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents UltraCombo2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents frmMainUpdate_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents grpMailSettings As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_Subj As System.Windows.Forms.TextBox
    Friend WithEvents chkSkipEmail As System.Windows.Forms.CheckBox
    Friend WithEvents chkSaveEmailAddress As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_From As System.Windows.Forms.TextBox
    Friend WithEvents txt_To As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents UltraTabControl1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents chkVendor As System.Windows.Forms.CheckBox
    Friend WithEvents chkMemoEV As System.Windows.Forms.CheckBox
    Friend WithEvents Frev3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents cmbstateemp2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbstateemp1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents OptFromStateEmp As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllStateEmp As System.Windows.Forms.RadioButton
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents lblCurMulEmp As System.Windows.Forms.Label
    Friend WithEvents txtCurMulEmp As System.Windows.Forms.TextBox
    Friend WithEvents Frev2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cmbDateEmployee2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbDateEmployee1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents OptFromDateEmp As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllDateEmp As System.Windows.Forms.RadioButton
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Frev1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents cmbemployee2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbemployee1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents OptFromEmployee As System.Windows.Forms.RadioButton
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents OptAllEmployee As System.Windows.Forms.RadioButton
    Friend WithEvents Frev4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents cmbemployeeGrp2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbemployeeGrp1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents OptFromEmployeeGrp As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllEmployeeGrp As System.Windows.Forms.RadioButton
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents ChkSecurity As System.Windows.Forms.CheckBox

End Class
