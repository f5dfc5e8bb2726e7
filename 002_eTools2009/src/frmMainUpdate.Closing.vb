' Persists this form's layout and filter choices when it closes, then clears its dirty flags and
' returns focus to the navigator form. The Closing handler is the only routine here: it writes
' window geometry first, then option and checkbox values, then the typed filter ranges, each to a
' section under gs_BQKey named after the form. Values saved here are plain strings, so whatever
' reads them back must parse "True"/"False", numeric CheckState text and MakeUSDATE output.
' Cleanup in the Finally block runs whether or not a save fails.
#Region "Imports statements"

Imports System
Imports System.Math
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports BQ.Win.BusinessQuickPro
Imports BQ.Win.BusinessQuickPro_dbo
#End Region

Partial Public Class frmMainUpdate
	Inherits System.Windows.Forms.Form

#Region "Form close event"
	''' <summary>
	''' The handler never sets eventArgs.Cancel, so the close always goes ahead, even when saving
	''' throws.
	''' </summary>
	Private Sub frmMainUpdate_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		Try
			
			' Cleared first, before any setting is written, so the loaded flag is already False
			' even if a later save call throws.
			IsLoaded_frmMainUpdate = False
			
			' Position and size are saved only from the Normal state, because Top, Left, Width and
			' Height of a maximized window describe the screen, not the user's chosen layout. A
			' minimized window writes nothing here, leaving whatever was stored before.
			If Me.WindowState = FormWindowState.Normal Then
                gf_SaveRegSetting(gs_BQKey, Me.Name, "Top", Me.Top)
                gf_SaveRegSetting(gs_BQKey, Me.Name, "Height", Me.Height)
                gf_SaveRegSetting(gs_BQKey, Me.Name, "Width", Me.Width)
                gf_SaveRegSetting(gs_BQKey, Me.Name, "Left", Me.Left)
                gf_SaveRegSetting(gs_BQKey, Me.Name, "State", "0")
			End If
			' Only the state marker "2" is written for a maximized window, so the stored Normal
			' geometry from an earlier close is kept for restoring.
			If Me.WindowState = FormWindowState.Maximized Then
                gf_SaveRegSetting(gs_BQKey, Me.Name, "State", "2")
			End If
			' CStr of the CheckState enum gives its numeric value, e.g. "1" for Checked, unlike
			' the Boolean "True"/"False" text written by the memo checkboxes below.
			gf_SaveRegSetting(gs_BQKey, Me.Name, "chkSaveEmailAddress", CStr(chkSaveEmailAddress.CheckState))
			' Each section string is the form's Name, a backslash and a group name, giving one
			' sub-section per filter tab. These memo flags are written on every close, outside the
			' chkSaveEmailAddress condition.
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "chkMemoEV", CStr(chkMemoEV.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "chkMemoC", CStr(chkMemoC.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "chkMemoAC", CStr(chkMemoAC.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "chkMemoEC", CStr(chkMemoEC.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "chkMemoPL", CStr(chkMemoPL.Checked))
			
			' Everything from here down to the Terms group, all filter options included and not
			' only the three address fields, is saved only when this box is checked. If it is
			' unchecked, none of those values are written and earlier stored values stay as they
			' were.
			If chkSaveEmailAddress.Checked Then
				gf_SaveRegSetting(gs_BQKey, Me.Name, "txt_To", Me.txt_To.Text.Trim)
				gf_SaveRegSetting(gs_BQKey, Me.Name, "Txt_From", Me.Txt_From.Text.Trim)
				gf_SaveRegSetting(gs_BQKey, Me.Name, "Txt_Subj", Me.Txt_Subj.Text.Trim)
			'Employee Vendor
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "ChkEmpVen", CStr(ChkEmpVen.Checked))
			' The option buttons are saved one by one as "True"/"False" rather than as a single
			' choice, so a reader restoring them must pick the one stored as "True".
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptEmployee", CStr(OptEmployee.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptVendor", CStr(OptVendor.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptBothEmpVen", CStr(OptBothEmpVen.Checked))
            gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptEmpGrp", CStr(OptEmpGrp.Checked))
            gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptVenGrp", CStr(OptVenGrp.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptAllEmployee", CStr(OptAllEmployee.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptFromEmployee", CStr(OptFromEmployee.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptAllDateEmp", CStr(OptAllDateEmp.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptFromDateEmp", CStr(OptFromDateEmp.Checked))
            gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptAllEmployeeGrp", CStr(OptAllEmployeeGrp.Checked))
            gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptFromEmployeeGrp", CStr(OptFromEmployeeGrp.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "ChkSecurity", CStr(ChkSecurity.Checked))
			
			' The range ends are saved as the text typed or shown in each combo box, not as a
			' selected index, so they restore even when the list contents change.
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "cmbemployee1", CStr(cmbemployee1.Text))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "cmbemployee2", CStr(cmbemployee2.Text))
            gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "cmbemployeeGrp1", CStr(cmbemployeeGrp1.Text))
            gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "cmbemployeeGrp2", CStr(cmbemployeeGrp2.Text))
			' Value.Date drops the time of day before MakeUSDATE formats it, so two closes on the
			' same day store the same text.
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "cmbDateEmployee1", CStr(MakeUSDATE(Me.cmbDateEmployee1.Value.Date)))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "cmbDateEmployee2", CStr(MakeUSDATE(Me.cmbDateEmployee2.Value.Date)))
			'Client
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "ChkClient", CStr(ChkClient.Checked))
			' Client address and contact flags are stored beside the main client checkbox in the
			' same Client section.
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "ChkClientAddress", CStr(ChkClientAddress.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "ChkClientContact", CStr(ChkClientContact.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "OptAllClient", CStr(OptAllClient.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "OptFromClient", CStr(OptFromClient.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "OptAllDateCL", CStr(OptAllDateCL.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "OptFromDateCL", CStr(OptFromDateCL.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "OptAllStateCL", CStr(OptAllStateCL.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "OptFromStateCL", CStr(OptFromStateCL.Checked))
			
			' The paired 1 and 2 combo boxes hold the start and end of a From range, used together
			' with OptFromClient.
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "cmbclient1", CStr(cmbclient1.Text))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "cmbclient2", CStr(cmbclient2.Text))
			
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "cmbstatecl1", CStr(cmbstatecl1.Text))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "cmbstatecl2", CStr(cmbstatecl2.Text))
			
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "cmbDateClient1", CStr(MakeUSDATE(Me.cmbDateClient1.Value.Date)))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "cmbDateClient2", CStr(MakeUSDATE(Me.cmbDateClient2.Value.Date)))
            'Activity
            gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "ChkActivity", CStr(ChkActivity.Checked))
            ' The value names keep the spelling of the controls (optActiivty), so any code reading
            ' them back must use that exact spelling.
            gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "optActiivty", CStr(optActiivty.Checked))
            gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "optActiivtyGrp", CStr(optActiivtyGrp.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "OptActivityB", CStr(OptActivityB.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "OptActivityNB", CStr(OptActivityNB.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "OptActivityBoth", CStr(OptActivityBoth.Checked))
			
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "OptAllActivity", CStr(OptAllActivity.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "OptFromActivity", CStr(OptFromActivity.Checked))
            gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "OptAllActivityGrp", CStr(OptAllActivityGrp.Checked))
            gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "OptFromActivityGrp", CStr(OptFromActivityGrp.Checked))
			
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "cmbActivity1", CStr(cmbActivity1.Text))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "cmbActivity2", CStr(cmbActivity2.Text))
            gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "cmbActivityGrp1", CStr(cmbActivityGrp1.Text))
            gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "cmbActivityGrp2", CStr(cmbActivityGrp2.Text))

			'Expense
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "ChkExpense", CStr(ChkExpense.Checked))
            ' The Expenses group mirrors Activity: item or group choice, billing option,
            ' all-or-from selectors, then the range texts.
            gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "optExpense", CStr(optExpense.Checked))
            gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "optExpenseGrp", CStr(optExpenseGrp.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "OptExpenseB", CStr(OptExpenseB.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "OptExpenseNB", CStr(OptExpenseNB.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "OptExpenseBoth", CStr(OptExpenseBoth.Checked))
			
			
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "OptAllExpense", CStr(OptAllExpense.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "OptFromExpense", CStr(OptFromExpense.Checked))
            gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "OptAllExpenseGrp", CStr(OptAllExpenseGrp.Checked))
            gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "OptFromExpenseGrp", CStr(OptFromExpenseGrp.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "cmbexpense1", CStr(cmbexpense1.Text))
            gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "cmbexpense2", CStr(cmbexpense2.Text))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "cmbexpenseGrp1", CStr(cmbexpenseGrp1.Text))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "cmbexpenseGrp2", CStr(cmbexpenseGrp2.Text))
			
			'Project
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "ChkProject", CStr(ChkProject.Checked))
			' The Projects section holds the most values: four checkboxes, five all-or-from pairs,
			' and the matching range combos and dates.
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "ChkFSPR", CStr(ChkFSPR.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "ChkESPR", CStr(ChkESPR.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "ChkBPR", CStr(ChkBPR.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "OptAllIDPR", CStr(OptAllIDPR.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "OptFromIDPR", CStr(OptFromIDPR.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "OptAllSPR", CStr(OptAllSPR.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "OptFromSPR", CStr(OptFromSPR.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "OptAllCIDPR", CStr(OptAllCIDPR.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "OptFromCIDPR", CStr(OptFromCIDPR.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "OptAllEIDPR", CStr(OptAllEIDPR.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "OptFromEIDPR", CStr(OptFromEIDPR.Checked))
			
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "OptAllDatePR", CStr(OptAllDatePR.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "OptFromDatePR", CStr(OptFromDatePR.Checked))
			
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "cmbproject1", CStr(cmbproject1.Text))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "cmbproject2", CStr(cmbproject2.Text))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "cmbstate1", CStr(cmbstate1.Text))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "cmbstate2", CStr(cmbstate2.Text))
            gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "cmbcid1", CStr(cmbcid1.Text))
            gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "cmbcid2", CStr(cmbcid2.Text))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "cmbeid1", CStr(cmbeid1.Text))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "cmbeid2", CStr(cmbeid2.Text))
			' The status combo is a single value, not a range, so it has no partner.
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "CmbStatusPR", CStr(CmbStatusPR.Text))
            gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "CmbDatePR1", CStr(MakeUSDATE(Me.CmbDatePR1.Value.Date)))
            gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "CmbDatePR2", CStr(MakeUSDATE(Me.CmbDatePR2.Value.Date)))
			
			'ProjectControl
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\ProjectControl", "ChkProjCnt", CStr(ChkProjCnt.Checked))
			' The ProjectControl and EmployeeControl groups each store one main checkbox, three
			' include flags and one range.
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\ProjectControl", "ChkPCEmp", CStr(ChkPCEmp.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\ProjectControl", "ChkPCAct", CStr(ChkPCAct.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\ProjectControl", "ChkPCExp", CStr(ChkPCExp.Checked))
			
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\ProjectControl", "OptAllprojectctn", CStr(OptAllprojectctn.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\ProjectControl", "OptFromprojectctn", CStr(OptFromprojectctn.Checked))
			
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\ProjectControl", "cmbProjctn1", CStr(cmbProjctn1.Text))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\ProjectControl", "cmbProjctn2", CStr(cmbProjctn2.Text))
			
			
			'EmployeeControl
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeControl", "ChkEmpCnt", CStr(ChkEmpCnt.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeControl", "ChkProj", CStr(ChkProj.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeControl", "ChkAct", CStr(ChkAct.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeControl", "ChkExp", CStr(ChkExp.Checked))
			
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeControl", "OptAllEmpCtn", CStr(OptAllEmpCtn.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeControl", "OptfromEmpctn", CStr(OptfromEmpctn.Checked))
			
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeControl", "cmbEmpCFrom", CStr(cmbEmpCFrom.Text))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeControl", "cmbEmpCTo", CStr(cmbEmpCTo.Text))
			
			'Terms
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Terms", "chkTerms", CStr(chkTerms.Checked))
			' Terms is the last group inside the chkSaveEmailAddress condition.
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Terms", "OptAllTerms", CStr(OptAllTerms.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Terms", "OptFromTerms", CStr(OptFromTerms.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Terms", "cmbTerms1", CStr(cmbTerms1.Text))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Terms", "cmbTerms2", CStr(cmbTerms2.Text))
			End If
			
			' These flags are reset only when every save above succeeded. If a save throws,
			' control jumps to the Catch block and the flags keep their values.
			isDirtyClient = False
			isDirtyProject = False
			isDirtyActivity = False
			isDirtyExpense = False
			isDirtyEmpVen = False
			isDirtyProjctn = False
			isDirtEmpctn = False
			isDirtyTerms = False
			
		Catch ex As Exception
			' Any failure while saving is reported through the shared handler. The form still
			' closes, and the Finally block still runs.
			gp_ExceptionHandler(ex, True, "VelroVio eTools 2008", True)
			
		Finally
            ' Focus goes back to the navigator's shared instance whether the save succeeded or
            ' failed.
            frmNavigator.DefInstance.Focus()
			' Dropping the shared reference means later code no longer reaches this closing form
			' through DefInstance.
			DefInstance = Nothing
            ' The first status strip item is reset so the navigator no longer shows text set for
            ' this screen.
            frmNavigator.DefInstance.StatusStrip1.Items(0).Text = "eTools Navigation Screen"
		End Try
	End Sub
#End Region
End Class
