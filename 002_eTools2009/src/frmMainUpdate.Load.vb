Imports BQTimeLock100Net
Imports BQUserManagment100
Imports BQInstrument100

Imports AxInterop.MSMAPI
Imports System.Net.Mail
Imports Microsoft.VisualBasic.Compatibility
Imports System.Drawing.Drawing2D

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinDock
Imports Infragistics.Win.UltraWinTabbedMdi
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinCalendarCombo
Imports Infragistics.Win.UltraWinMaskedEdit

Imports Infragistics.Win.UltraWinTree
Imports System.Data.SqlClient

Partial Public Class frmMainUpdate
	Inherits System.Windows.Forms.Form


	''' <summary>
	''' Runs once when the form loads: it sets control defaults, restores saved choices through
	''' gf_GetRegSetting, clears the module check boxes, resets the shared counters and SQL strings,
	''' fills the combos, applies the labels and sets the navigator's status text, in that order.
	''' Usage tracking runs last, outside the Try.
	''' </summary>
	Private Sub frmMainUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Everything except the usage-tracking call sits inside this Try. Any exception thrown by
		' a step below jumps straight to the Catch, and none of the later steps run.
		Try
			' Cursor.Current is set once here, and the Finally puts it back whether the load
			' succeeds or fails.
			Cursor.Current = Cursors.WaitCursor

			' The tab control is set up before any control values are touched, so every later step
			' works on tabs that are already configured.
			gp_SetTabs(Me.UltraTabControl1)

			' The flag is raised before the saved settings are read. It therefore stays True even
			' when a bad stored value sends the load into the Catch.
			IsLoaded_frmMainUpdate = True
			'Disable View and Send button until a module is checked
			Me.cmdView.Enabled = False
			' Nothing later in this handler enables cmdSend, so the form always opens with Send
			' unavailable.
			Me.cmdSend.Enabled = False

			' Frev4, FrAC3 and FrEC3 start disabled, and this handler never re-enables them. Frev1
			' to Frev3 are enabled a few steps further down.
			Me.Frev4.Enabled = False
			Me.FrAC3.Enabled = False
			Me.FrEC3.Enabled = False

			'Version 8.0.3
			Me.cmbDateClient1.Value = System.DateTime.Now.Date
			' Every date combo defaults to today, with no time part. A saved date replaces the
			' default only when the restore block under chkSaveEmailAddress runs and a value is
			' stored.
			Me.cmbDateClient2.Value = System.DateTime.Now.Date
			Me.cmbDateEmployee1.Value = System.DateTime.Now.Date
			Me.cmbDateEmployee2.Value = System.DateTime.Now.Date
			Me.CmbDatePR1.Value = System.DateTime.Now.Date
			Me.CmbDatePR2.Value = System.DateTime.Now.Date
			' FrEmpFil and Frev1 to Frev3 are enabled unconditionally, before any saved setting is
			' read, so no stored value can leave them disabled.
			FrEmpFil.Enabled = True
			Frev1.Enabled = True		'VERSION 8.0.1 
			Frev2.Enabled = True
			Frev3.Enabled = True

			' After load, cmdView is always enabled and cmdSend stays disabled.
			Me.cmdView.Enabled = True

			' ChkSecurity and txtCurMulEmp are enabled here in every case. The checked state of
			' ChkSecurity is restored only on the "1" path below.
			ChkSecurity.Enabled = True
			txtCurMulEmp.Enabled = True
			' The same variable takes every value read below, and each call overwrites the
			' previous result before that result is tested.
			Dim sReturn As String

			' Settings are read from subkeys named after this form plus a section, for example
			' "frmMainUpdate\EmployeeVendor". An empty string means no value was saved, and the
			' control keeps its current state.
			sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "EmployeeVendor", "chkMemoEV", "")
			' The memo check boxes are restored whether or not chkSaveEmailAddress is set.
			' Everything inside the If below depends on it.
			If sReturn <> "" Then
				' CBool accepts "True"/"False" or a numeric string. Any other non-empty value
				' throws and ends the load through the Catch below, the same as a bad date.
				Me.chkMemoEV.Checked = CBool(sReturn)
			End If

			sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Client", "chkMemoC", "")
			If sReturn <> "" Then
				Me.chkMemoC.Checked = CBool(sReturn)
			End If

			sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Activity", "chkMemoAC", "")
			If sReturn <> "" Then
				Me.chkMemoAC.Checked = CBool(sReturn)
			End If

			sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Expenses", "chkMemoEC", "")
			If sReturn <> "" Then
				Me.chkMemoEC.Checked = CBool(sReturn)
			End If

			sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Projects", "chkMemoPL", "")
			If sReturn <> "" Then
				Me.chkMemoPL.Checked = CBool(sReturn)
			End If

			' The flag and the address values sit directly under the form's own key, not under a
			' section subkey.
			sReturn = gf_GetRegSetting(gs_BQKey, Me.Name, "chkSaveEmailAddress", "")
			' Val("") is 0, so when nothing is stored the box is left unticked and the restore
			' block is skipped. A stored "1" ticks the box and restores everything below.
			Me.chkSaveEmailAddress.Checked = Val(sReturn) <> 0
			' The check box is ticked for any value Val reads as non-zero, but the saved addresses
			' and selections are restored only when the trimmed setting is exactly "1". A stored
			' "2" ticks the box yet restores nothing.
			If sReturn.Trim = "1" Then
				' To and From are assigned even when the stored value is empty, which clears them.
				' The GENERAL fallbacks after fp_combofilleUpdate then fill them.
				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name, "txt_To", "")
				Me.txt_To.Text = sReturn
				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name, "txt_From", "")
				Me.Txt_From.Text = sReturn

				' The subject is set only when a non-empty value is stored, so the control
				' otherwise keeps its designer text.
				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name, "txt_subj", "")
				If sReturn <> "" Then
					Me.Txt_Subj.Text = sReturn
				End If

				' The EmployeeVendor settings are all read from the same subkey, and each value
				' name matches its control name.
				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "EmployeeVendor", "ChkEmpVen", "")
				If sReturn <> "" Then
					ChkEmpVen.Checked = CBool(sReturn)
				End If


				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "EmployeeVendor", "OptEmployee", "")
				If sReturn <> "" Then
					' Each option value is applied on its own, in the order read. If several
					' related options are stored as True, the last assignment made is the one
					' applied last.
					OptEmployee.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "EmployeeVendor", "OptVendor", "")
				If sReturn <> "" Then
					OptVendor.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "EmployeeVendor", "OptBothEmpVen", "")
				If sReturn <> "" Then
					OptBothEmpVen.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "EmployeeVendor", "OptEmpGrp", "")
				If sReturn <> "" Then
					OptEmpGrp.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "EmployeeVendor", "OptVenGrp", "")
				If sReturn <> "" Then
					OptVenGrp.Checked = CBool(sReturn)
				End If


				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "EmployeeVendor", "OptAllEmployee", "")
				If sReturn <> "" Then
					OptAllEmployee.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "EmployeeVendor", "OptFromEmployee", "")
				If sReturn <> "" Then
					OptFromEmployee.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "EmployeeVendor", "OptAllDateEmp", "")
				If sReturn <> "" Then
					OptAllDateEmp.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "EmployeeVendor", "OptFromDateEmp", "")
				If sReturn <> "" Then
					OptFromDateEmp.Checked = CBool(sReturn)
				End If


				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "EmployeeVendor", "OptAllEmployeeGrp", "")
				If sReturn <> "" Then
					OptAllEmployeeGrp.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "EmployeeVendor", "OptFromEmployeeGrp", "")
				If sReturn <> "" Then
					OptFromEmployeeGrp.Checked = CBool(sReturn)
				End If

				' ChkSecurity is stored under the EmployeeVendor subkey, not a section of its own,
				' so it is saved and restored together with the employee and vendor choices.
				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "EmployeeVendor", "ChkSecurity", "")
				If sReturn <> "" Then
					ChkSecurity.Checked = CBool(sReturn)
				End If

				' The combo text is set here, before fp_combofilleUpdate fills the lists further
				' down, so at this point the saved text is assigned to a combo whose list has not
				' yet been filled.
				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "EmployeeVendor", "cmbemployee1", "")
				If sReturn <> "" Then
					Me.cmbemployee1.Text = sReturn
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "EmployeeVendor", "cmbemployee2", "")
				If sReturn <> "" Then
					Me.cmbemployee2.Text = sReturn
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "EmployeeVendor", "cmbemployeeGrp1", "")
				If sReturn <> "" Then
					Me.cmbemployeeGrp1.Text = sReturn
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "EmployeeVendor", "cmbemployeeGrp2", "")
				If sReturn <> "" Then
					Me.cmbemployeeGrp2.Text = sReturn
				End If

				'Version 8.0.1
				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "EmployeeVendor", "cmbDateEmployee1", "")
				If sReturn <> "" Then
					Dim sDate() As String = sReturn.Split("/")
					' Saved dates are read as month/day/year split on "/". For example,
					' "3/14/2012" gives DateSerial(2012, 3, 14). A value with fewer than three
					' parts or a non-numeric part throws, and the Catch below then skips every
					' later step of the load, including the counter reset, the list fill and the
					' status bar text.
					Dim FormarDate As Date = DateSerial(Int32.Parse(sDate(2)), Int32.Parse(sDate(0)), Int32.Parse(sDate(1)))
					Me.cmbDateEmployee1.Value = FormarDate
				End If

				' The end date of the employee range follows the same month/day/year parsing as
				' the start date above.
				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "EmployeeVendor", "cmbDateEmployee2", "")
				If sReturn <> "" Then
					Dim sDate() As String = sReturn.Split("/")
					Dim FormarDate As Date = DateSerial(Int32.Parse(sDate(2)), Int32.Parse(sDate(0)), Int32.Parse(sDate(1)))
					Me.cmbDateEmployee2.Value = FormarDate
				End If

				' The client options are read from the Client subkey. The ChkClient value restored
				' here is later forced to False with the other module check boxes.
				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Client", "ChkClient", "")
				If sReturn <> "" Then
					ChkClient.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Client", "ChkClientAddress", "")
				If sReturn <> "" Then
					ChkClientAddress.Checked = CBool(sReturn)
				End If
				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Client", "ChkClientContact", "")
				If sReturn <> "" Then
					ChkClientContact.Checked = CBool(sReturn)
				End If
				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Client", "OptAllClient", "")
				If sReturn <> "" Then
					OptAllClient.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Client", "OptFromClient", "")
				If sReturn <> "" Then
					OptFromClient.Checked = CBool(sReturn)
				End If


				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Client", "OptAllDateCL", "")
				If sReturn <> "" Then
					OptAllDateCL.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Client", "OptFromDateCL", "")
				If sReturn <> "" Then
					OptFromDateCL.Checked = CBool(sReturn)
				End If


				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Client", "OptAllStateCL", "")
				If sReturn <> "" Then
					OptAllStateCL.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Client", "OptFromStateCL", "")
				If sReturn <> "" Then
					OptFromStateCL.Checked = CBool(sReturn)
				End If

				' The client range bounds are stored as plain text and restored without checking
				' them against the list contents.
				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Client", "cmbclient1", "")
				If sReturn <> "" Then
					Me.cmbclient1.Text = sReturn
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Client", "cmbclient2", "")
				If sReturn <> "" Then
					Me.cmbclient2.Text = sReturn
				End If


				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Client", "cmbstatecl1", "")
				If sReturn <> "" Then
					Me.cmbstatecl1.Text = sReturn
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Client", "cmbstatecl2", "")
				If sReturn <> "" Then
					Me.cmbstatecl2.Text = sReturn
				End If


				'Version 8.0.1
				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Client", "cmbDateClient1", "")
				' The client dates use the same split-and-DateSerial parsing, so a malformed
				' stored client date also ends the load in the Catch.
				If sReturn <> "" Then
					Dim sDate() As String = sReturn.Split("/")
					Dim FormarDate As Date = DateSerial(Int32.Parse(sDate(2)), Int32.Parse(sDate(0)), Int32.Parse(sDate(1)))
					Me.cmbDateClient1.Value = FormarDate
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Client", "cmbDateClient2", "")
				If sReturn <> "" Then
					Dim sDate() As String = sReturn.Split("/")
					Dim FormarDate As Date = DateSerial(Int32.Parse(sDate(2)), Int32.Parse(sDate(0)), Int32.Parse(sDate(1)))
					Me.cmbDateClient2.Value = FormarDate
				End If

				' The Activity section is restored next. Its option and range value names are the
				' control names as they stand.
				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Activity", "ChkActivity", "")
				If sReturn <> "" Then
					ChkActivity.Checked = CBool(sReturn)
				End If


				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Activity", "optActiivty", "")
				If sReturn <> "" Then
					optActiivty.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Activity", "optActiivtyGrp", "")
				If sReturn <> "" Then
					optActiivtyGrp.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Activity", "OptActivityB", "")
				If sReturn <> "" Then
					OptActivityB.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Activity", "OptActivityNB", "")
				If sReturn <> "" Then
					OptActivityNB.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Activity", "OptActivityBoth", "")
				If sReturn <> "" Then
					OptActivityBoth.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Activity", "OptAllActivity", "")
				If sReturn <> "" Then
					OptAllActivity.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Activity", "OptFromActivity", "")
				If sReturn <> "" Then
					OptFromActivity.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Activity", "OptAllActivityGrp", "")
				If sReturn <> "" Then
					OptAllActivityGrp.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Activity", "OptFromActivityGrp", "")
				If sReturn <> "" Then
					OptFromActivityGrp.Checked = CBool(sReturn)
				End If


				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Activity", "cmbActivity1", "")
				If sReturn <> "" Then
					Me.cmbActivity1.Text = sReturn
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Activity", "cmbActivity2", "")
				If sReturn <> "" Then
					Me.cmbActivity2.Text = sReturn
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Activity", "cmbActivityGrp1", "")
				If sReturn <> "" Then
					Me.cmbActivityGrp1.Text = sReturn
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Activity", "cmbActivityGrp2", "")
				If sReturn <> "" Then
					Me.cmbActivityGrp2.Text = sReturn
				End If

				' The Expenses section is restored with the same pattern: a check box, type
				' options, all-or-from options, then four combo texts.
				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Expenses", "ChkExpense", "")
				If sReturn <> "" Then
					ChkExpense.Checked = CBool(sReturn)
				End If
				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Expenses", "optExpense", "")
				If sReturn <> "" Then
					optExpense.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Expenses", "optExpenseGrp", "")
				If sReturn <> "" Then
					optExpenseGrp.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Expenses", "OptExpenseB", "")
				If sReturn <> "" Then
					OptExpenseB.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Expenses", "OptExpenseNB", "")
				If sReturn <> "" Then
					OptExpenseNB.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Expenses", "OptExpenseBoth", "")
				If sReturn <> "" Then
					OptExpenseBoth.Checked = CBool(sReturn)
				End If


				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Expenses", "OptAllExpense", "")
				If sReturn <> "" Then
					OptAllExpense.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Expenses", "OptFromExpense", "")
				If sReturn <> "" Then
					OptFromExpense.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Expenses", "OptAllExpenseGrp", "")
				If sReturn <> "" Then
					OptAllExpenseGrp.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Expenses", "OptFromExpenseGrp", "")
				If sReturn <> "" Then
					OptFromExpenseGrp.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Expenses", "cmbexpense1", "")
				If sReturn <> "" Then
					Me.cmbexpense1.Text = sReturn
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Expenses", "cmbexpense2", "")
				If sReturn <> "" Then
					Me.cmbexpense2.Text = sReturn
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Expenses", "cmbexpenseGrp1", "")
				If sReturn <> "" Then
					Me.cmbexpenseGrp1.Text = sReturn
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Expenses", "cmbexpenseGrp2", "")
				If sReturn <> "" Then
					Me.cmbexpenseGrp2.Text = sReturn
				End If


				' The Projects section covers ID, status, client ID, employee ID and date ranges,
				' and each range has an All option and a From option.
				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Projects", "ChkProject", "")
				If sReturn <> "" Then
					ChkProject.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Projects", "ChkFSPR", "")
				If sReturn <> "" Then
					ChkFSPR.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Projects", "ChkESPR", "")
				If sReturn <> "" Then
					ChkESPR.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Projects", "ChkBPR", "")
				If sReturn <> "" Then
					ChkBPR.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Projects", "OptAllIDPR", "")
				If sReturn <> "" Then
					OptAllIDPR.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Projects", "OptFromIDPR", "")
				If sReturn <> "" Then
					OptFromIDPR.Checked = CBool(sReturn)
				End If


				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Projects", "OptAllSPR", "")
				If sReturn <> "" Then
					OptAllSPR.Checked = CBool(sReturn)
				End If


				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Projects", "OptFromSPR", "")
				If sReturn <> "" Then
					OptFromSPR.Checked = CBool(sReturn)
				End If


				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Projects", "OptAllCIDPR", "")
				If sReturn <> "" Then
					OptAllCIDPR.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Projects", "OptFromCIDPR", "")
				If sReturn <> "" Then
					OptFromCIDPR.Checked = CBool(sReturn)
				End If
				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Projects", "OptAllEIDPR", "")
				If sReturn <> "" Then
					OptAllEIDPR.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Projects", "OptFromEIDPR", "")
				If sReturn <> "" Then
					OptFromEIDPR.Checked = CBool(sReturn)
				End If


				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Projects", "OptAllDatePR", "")
				If sReturn <> "" Then
					OptAllDatePR.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Projects", "OptFromDatePR", "")
				If sReturn <> "" Then
					OptFromDatePR.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Projects", "cmbproject1", "")
				If sReturn <> "" Then
					Me.cmbproject1.Text = sReturn
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Projects", "cmbproject2", "")
				If sReturn <> "" Then
					Me.cmbproject2.Text = sReturn
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Projects", "cmbstate1", "")
				If sReturn <> "" Then
					Me.cmbstate1.Text = sReturn
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Projects", "cmbstate2", "")
				If sReturn <> "" Then
					Me.cmbstate2.Text = sReturn
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Projects", "cmbcid1", "")
				If sReturn <> "" Then
					Me.cmbcid1.Text = sReturn
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Projects", "cmbcid2", "")
				If sReturn <> "" Then
					Me.cmbcid2.Text = sReturn
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Projects", "cmbeid1", "")
				If sReturn <> "" Then
					Me.cmbeid1.Text = sReturn
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Projects", "cmbeid2", "")
				If sReturn <> "" Then
					Me.cmbeid2.Text = sReturn
				End If

				' CmbStatusPR holds a single saved value, not a from/to pair like the other
				' project combos.
				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Projects", "CmbStatusPR", "")
				If sReturn <> "" Then
					Me.CmbStatusPR.Text = sReturn
				End If

				' The project dates use the same month/day/year parsing as the employee and client
				' dates.
				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Projects", "CmbDatePR1", "")
				If sReturn <> "" Then
					Dim sDate() As String = sReturn.Split("/")
					Dim FormarDate As Date = DateSerial(Int32.Parse(sDate(2)), Int32.Parse(sDate(0)), Int32.Parse(sDate(1)))
					Me.CmbDatePR1.Value = FormarDate
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Projects", "CmbDatePR2", "")
				If sReturn <> "" Then
					Dim sDate() As String = sReturn.Split("/")
					Dim FormarDate As Date = DateSerial(Int32.Parse(sDate(2)), Int32.Parse(sDate(0)), Int32.Parse(sDate(1)))
					Me.CmbDatePR2.Value = FormarDate
				End If


				' The ProjectControl values are read from their own subkey. ChkProjCnt is cleared
				' later together with the other module check boxes.
				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "ProjectControl", "ChkProjCnt", "")
				If sReturn <> "" Then
					Me.ChkProjCnt.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "ProjectControl", "ChkPCEmp", "")
				If sReturn <> "" Then
					Me.ChkPCEmp.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "ProjectControl", "ChkPCAct", "")
				If sReturn <> "" Then
					Me.ChkPCAct.Checked = CBool(sReturn)
				End If
				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "ProjectControl", "ChkPCExp", "")
				If sReturn <> "" Then
					Me.ChkPCExp.Checked = CBool(sReturn)
				End If

				' The value names here differ in case from the control names ("OptAllprojectctn"
				' for OptAllProjectctn). Keep them as they are so that existing saved values are
				' still found.
				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "ProjectControl", "OptAllprojectctn", "")
				If sReturn <> "" Then
					Me.OptAllProjectctn.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "ProjectControl", "OptFromprojectctn", "")
				If sReturn <> "" Then
					Me.OptFromProjectctn.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "ProjectControl", "cmbProjctn1", "")
				If sReturn <> "" Then
					Me.cmbProjctn1.Text = sReturn
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "ProjectControl", "cmbProjctn2", "")
				If sReturn <> "" Then
					Me.cmbProjctn2.Text = sReturn
				End If

				' ChkEmpCnt is restored here and is not among the check boxes cleared after the
				' restore, so its saved state survives the load.
				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "EmployeeControl", "ChkEmpCnt", "")
				If sReturn <> "" Then
					Me.ChkEmpCnt.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "EmployeeControl", "ChkProj", "")
				If sReturn <> "" Then
					Me.ChkProj.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "EmployeeControl", "ChkAct", "")
				If sReturn <> "" Then
					Me.ChkAct.Checked = CBool(sReturn)
				End If
				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "EmployeeControl", "ChkExp", "")
				If sReturn <> "" Then
					Me.ChkExp.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "EmployeeControl", "OptAllEmpCtn", "")
				If sReturn <> "" Then
					Me.OptAllEmpCtn.Checked = CBool(sReturn)
				End If

				' The value name "OptfromEmpctn" differs in case from the control OptFromEmpCtn.
				' Keep it as is to match saved values.
				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "EmployeeControl", "OptfromEmpctn", "")
				If sReturn <> "" Then
					Me.OptFromEmpCtn.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "EmployeeControl", "cmbEmpCFrom", "")
				If sReturn <> "" Then
					Me.cmbEmpCFrom.Text = sReturn
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "EmployeeControl", "cmbEmpCTo", "")
				If sReturn <> "" Then
					Me.cmbEmpCTo.Text = sReturn
				End If

				' Terms is the last section restored. chkTerms is restored here and then forced to
				' False.
				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Terms", "chkTerms", "")
				If sReturn <> "" Then
					Me.chkTerms.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Terms", "OptAllTerms", "")
				If sReturn <> "" Then
					Me.OptAllTerms.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Terms", "OptFromTerms", "")
				If sReturn <> "" Then
					Me.OptFromTerms.Checked = CBool(sReturn)
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Terms", "cmbTerms1", "")
				If sReturn <> "" Then
					Me.cmbTerms1.Text = sReturn
				End If

				sReturn = gf_GetRegSetting(gs_BQKey, Me.Name & "\" & "Terms", "cmbTerms2", "")
				If sReturn <> "" Then
					Me.cmbTerms2.Text = sReturn
				End If

			End If

			' Module check boxes are always cleared after the restore above, so their saved
			' Checked values never survive the load. Only the sub-options, ranges and dates under
			' each module keep their saved state. ChkEmpCnt is not in this list and keeps whatever
			' was restored.
			Me.ChkClient.Checked = False
			Me.ChkProject.Checked = False
			Me.ChkActivity.Checked = False
			Me.ChkExpense.Checked = False
			Me.ChkEmpVen.Checked = False
			Me.ChkProjCnt.Checked = False
			Me.chkTerms.Checked = False

			' Record counts and query text start empty on every load, and this reset runs before
			' fp_combofilleUpdate.
			rsCLCount = 0
			' These counters and the SQL strings below are not declared in this handler. They keep
			' their values between calls, so each load zeroes whatever was left from earlier use
			' of the form.
			rsCliContactCount = 0
			rsPRCount = 0
			rsACCount = 0
			rsECCount = 0
			rsEVCount = 0
			rsSecCount = 0
			rsPCCount = 0
			rsTRCount = 0
			rsEmpCntlCount = 0
			rsAcctCount = 0
			' Each SQL string starts empty, so code that builds queries later begins from blank
			' text rather than from a previous selection.
			sSQLCl = ""
			sSQLAc = ""
			sSQLAGID = ""
			sSQLAGD = ""
			sSQLEx = ""
			sSQLEXGID = ""
			sSQLEXGD = ""
			sSQLPr = ""
			sSQLEV = ""
			sSQLEGID = ""
			sSQLEGD = ""
			sSQLPC = ""
			sSQLTR = ""
			sSQLSec = ""
			sSQLAI = ""
			sSQLEC = ""
			sSQlEcAI = ""

			sSQLAcct = ""

			'VERSION 8.0.1
			sSQLFSD = ""
			sSQLFSID = ""
			sSqlEFSD = ""
			sSqlEFSID = ""

			sSQLBud = ""
			sSQLBudA = ""
			sSQLBudE = ""


			' fp_combofilleUpdate runs only after the restore and the resets, so it sees zeroed
			' counters and empty SQL strings. The saved combo text was assigned before this call.
			fp_combofilleUpdate()

			'On the eTools2009 page
			If Me.txt_To.Text = "" Then
				' The GENERAL value is used only when To is still empty. That happens when the
				' restore block was skipped or when the saved address was blank.
				Me.txt_To.Text = gf_GetRegSetting(gs_BQKey, "GENERAL", "txtSSendTo", "")
			End If

			'On the eTools2009 page
			If Me.Txt_From.Text = "" Then
				' The From fallback works the same way: a saved From address takes precedence over
				' the GENERAL default.
				Me.Txt_From.Text = gf_GetRegSetting(gs_BQKey, "GENERAL", "txtSSendFrom", "")
			End If


			' The custom labels are applied after the combos are filled and the addresses
			' defaulted.
			fp_CustomLabelsOnMainUpdateLoad() 'VERSION 8.0.1
			' Long data folder paths are shortened for the status bar to the first 17 characters,
			' "...", and the last segment with its leading backslash. For example, a 75-character
			' path ending in "\Data.mdb" shows as its first 17 characters + "..." + "\Data.mdb".
			' Paths of 70 characters or fewer are shown in full.
			If gs_DBDir.Length > 70 Then
				' LastIndexOf returns -1 when the path contains no separator, and Substring(-1)
				' then throws. That exception goes to the Catch, and the status text is left
				' unchanged.
				frmNavigator.DefInstance.StatusStrip1.Items(0).Text = "Send Other (" & gs_DBDir.Substring(0, 17) & "..." & gs_DBDir.Substring(gs_DBDir.LastIndexOf(IO.Path.DirectorySeparatorChar)) & ")"

			Else
				' The status text is written to the first item of the navigator's status strip,
				' the same item the long-path branch writes to.
				frmNavigator.DefInstance.StatusStrip1.Items(0).Text = "Send Other (" & gs_DBDir & ")"
			End If


		Catch ex As System.Exception
			' Any failure above is reported here and the rest of the Try block is skipped. The
			' controls keep whatever state they had reached at that point.
			gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
		Finally
			' The wait cursor set at the start is restored on both the success and the failure
			' path.
			Cursor.Current = Cursors.Default

		End Try


		'Replacing _alt_counter_ref with BQInstrument Reference
		If Not objBQInstrumentGlobal Is Nothing Then
			' This call sits after the Finally, so it runs even when the load failed. An exception
			' thrown here is not handled by the Catch above.
			objBQInstrumentGlobal.StartUsageTrack(Me.Name)
		End If

	End Sub


End Class
