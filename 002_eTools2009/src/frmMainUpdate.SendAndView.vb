' Sends update data by email and previews the records chosen on each tab of this form. The Send
' handler picks MAPI or SMTP from a stored setting and checks the addresses. It then runs the
' shared gp_ build routines and offers to add expense and time records from those forms when they
' are open and their To address matches. The View handler runs the stored SQL string for the
' selected tab on cnGlobal and shows the rows in frmViewGrid; an empty string shows a prompt to
' click Refresh instead. OnMove keeps the window at a fixed position, and the Leave handlers pass
' focus along the option buttons.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmMainUpdate
	Inherits System.Windows.Forms.Form
	'-------------------------------------------------------------
	'Name       :frmMainUpdate
	'Type       :Form
	'Input      :None
	'Output     :None
	'Purpose    : For updating the changes to user's computer
	'-------------------------------------------------------------
	Private Sub cmdSend_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSend.Click
		' Any stored value other than "MAPI", including a missing setting that falls back to "",
		' selects SMTP.
		If gf_GetRegSetting("ET100", "frmEmailSettings", "EmailUsing", "") = "MAPI" Then
			gs_EmailUsing = "MAPI"
		Else
			gs_EmailUsing = "SMTP"
		End If
		
		' These flags stay False unless the matching form is loaded and passes every test below,
		' so neither prompt appears otherwise.
		Dim bTEExist As Boolean
		Dim bExpExist As Boolean
		
		Try 
		Cursor.Current = Cursors.WaitCursor
		
		' Whitespace-only addresses count as blank. Addresses are needed only when email is not
		' skipped. Exit Sub inside Try still runs Finally, so the cursor and counts are reset.
		If chkSkipEmail.CheckState = CheckState.Unchecked And (Txt_From.Text.Trim = "" Or txt_To.Text.Trim = "") Then
            MessageBox.Show("Email From and To cannot be blank", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Exit Sub
		End If
		
		' Time entries are offered only when that form is loaded, its Send button is enabled, its
		' skip box is clear, and its To address matches this one, both trimmed and upper-cased.
		If IsLoaded_frmMainTime Then
			If frmMaintime.DefInstance.cmdSend.Enabled And frmMaintime.DefInstance.chkSkipEmail.CheckState = CheckState.Unchecked And frmMaintime.DefInstance.txt_To.Text.Trim.ToUpper = Me.txt_To.Text.Trim.ToUpper Then
				bTEExist = True
			End If
		End If
		
		' Applies the same test as the time-entry check above, but to the expense form.
		If IsLoaded_frmMainExpense Then 
			If frmMainExpense.DefInstance.cmdSend.Enabled And frmMainExpense.DefInstance.chkSkipEmail.CheckState = CheckState.Unchecked And frmMainExpense.DefInstance.txt_To.Text.Trim.ToUpper = Me.txt_To.Text.Trim.ToUpper Then
				bExpExist = True
			End If
		End If
		
		' The data tables are filled and gp_CreateOther runs before the skip check, so with email
		' skipped this data is still built; only the expense and time prompts are left out.
		gp_FillTermsANDCurrencyDataTables(0)
		gp_CreateOther(DefInstance)
		
		If chkSkipEmail.CheckState = CheckState.Checked Then Exit Sub
		If bExpExist Then
			' The prompt names the records with the first entry of gs_ExpenseLog_CusLabels.
			' Expense is asked before time entries, so gp_CreateExp runs first when both are
			' accepted.
			If System.Windows.Forms.MessageBox.Show("Do you like to send " & gs_ExpenseLog_CusLabels(0) & " records too?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
				gp_CreateExp(frmMainExpense.DefInstance)
			End If
		End If
		If bTEExist Then
			If System.Windows.Forms.MessageBox.Show("Do you like to send " & gs_TimeEntry_CusLabels(0) & " records too?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
				gp_CreateTE(frmMaintime.DefInstance)
			End If
		End If
		
	Catch excep As Exception 
		gp_ExceptionHandler(excep)
	Finally
		System.Windows.Forms.Cursor.Current = Cursors.Default
		' Finally zeroes these shared rs...Count values on every path: success, early exit or
		' exception. The next send therefore starts from zero.
		rsCLCount = 0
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
	End Try 
	End Sub
	''' <summary>
	''' Each tab key maps to one stored SQL string and one table name in a DataSet created for this
	''' click. The grid's DataSource is replaced on each view.
	''' </summary>
	Private Sub cmdView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdView.Click
		Dim LastRow As DataRow
		Cursor.Current = Cursors.WaitCursor
		
		Dim cmdSrc As New OleDb.OleDbCommand
		' AdSr is typed Object, so SelectCommand and Fill are bound at run time, which Option
		' Strict Off allows.
		Dim AdSr As Object = New OleDb.OleDbDataAdapter
		Dim dsFrom As New DataSet
		Dim iEmpGroupWherePos As Integer
		Dim iGroupWherePos As Integer
		With cmdSrc
			.CommandType = CommandType.Text
			.Connection = cnGlobal
		End With
		
		Try   
		' A tab key that matches no Case runs no query, yet the grid form is still restored and
		' raised after the Select.
		Select Case UltraTabControl1.SelectedTab.Key
			Case "Client List"
				If sSQLCl <> "" Then 
					
					cmdSrc.CommandText = sSQLCl
					AdSr.SelectCommand = cmdSrc
					' dsFrom is created fresh in this method, so the table name is not yet present
					' on this fill.
					If dsFrom.Tables("Client") Is Nothing = False Then 
						dsFrom.Tables("Client").Clear()
					End If
					AdSr.Fill(dsFrom, "Client")
					frmViewGrid.DefInstance.Grid_data.DataSource = dsFrom.Tables("Client")
					frmViewGrid.DefInstance.Grid_data.Refresh()
					frmViewGrid.DefInstance.Text = "Selected Client Entries .."
					frmViewGrid.DefInstance.Show()
					' DoEvents lets the grid window paint before the handler continues.
					System.Windows.Forms.Application.DoEvents()
				End If				
			Case "Employee/Vendor"
				' The plain employee/vendor query is used only when neither group option is
				' checked. With either one checked, the group query below is used instead.
				If sSQLEV <> ""  And Not OptEmpGrp.Checked And Not OptVenGrp.Checked Then
					cmdSrc.CommandText = sSQLEV
					AdSr.SelectCommand = cmdSrc
					If dsFrom.Tables("EmpVen") Is Nothing = False Then 
						dsFrom.Tables("EmpVen").Clear()
					End If
					AdSr.Fill(dsFrom, "EmpVen")
					frmViewGrid.DefInstance.Grid_data.DataSource = dsFrom.Tables("EmpVen")
					frmViewGrid.DefInstance.Grid_data.Refresh()
					frmViewGrid.DefInstance.Text = "Selected Employee/Vendor Entries .."
					frmViewGrid.DefInstance.Show()
					System.Windows.Forms.Application.DoEvents()
				ElseIf (OptEmpGrp.Checked Or OptVenGrp.Checked) And sSQLEGID <> "" Then
					' IndexOf is case-sensitive, so a stored query with a lowercase "where" counts
					' as unfiltered. The shared sSQLEGID is overwritten with a select of all
					' employee groups, and later views use that string too.
					iEmpGroupWherePos = sSQLEGID.IndexOf("WHERE")
					If iEmpGroupWherePos < 0 Then sSQLEGID = "SELECT EGID,EGName From EmployeeGroup"
					cmdSrc.CommandText = sSQLEGID
					AdSr.SelectCommand = cmdSrc
					If dsFrom.Tables("EmpVen") Is Nothing = False Then 
						dsFrom.Tables("EmpVen").Clear()
					End If
					AdSr.Fill(dsFrom, "EmpVen")
					frmViewGrid.DefInstance.Grid_data.DataSource = dsFrom.Tables("EmpVen")
					frmViewGrid.DefInstance.Grid_data.Refresh()
					frmViewGrid.DefInstance.Text = "Selected Group Entries .."
					frmViewGrid.DefInstance.Show()
					System.Windows.Forms.Application.DoEvents()
				Else 
					' This message also appears when a group option is checked but sSQLEGID is
					' empty.
					System.Windows.Forms.MessageBox.Show("Click on the Refresh button before viewing the records.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
				End If 
			Case "Project List"
				If sSQLPr <> "" Then 
					
					cmdSrc.CommandText = sSQLPr
					AdSr.SelectCommand = cmdSrc
					If dsFrom.Tables("Project") Is Nothing = False Then 
						dsFrom.Tables("Project").Clear()
					End If
					AdSr.Fill(dsFrom, "Project")
					frmViewGrid.DefInstance.Grid_data.DataSource = dsFrom.Tables("Project")
					frmViewGrid.DefInstance.Grid_data.Refresh()
					frmViewGrid.DefInstance.Text = "Selected Project Entries .."
					frmViewGrid.DefInstance.Show()
					System.Windows.Forms.Application.DoEvents()
				End If
			Case "Project Control"
				If sSQLPC <> "" Then 
					
					cmdSrc.CommandText = sSQLPC
					AdSr.SelectCommand = cmdSrc
					If dsFrom.Tables("Projctn") Is Nothing = False Then 
						dsFrom.Tables("Projctn").Clear()
					End If
					AdSr.Fill(dsFrom, "Projctn")
					frmViewGrid.DefInstance.Grid_data.DataSource = dsFrom.Tables("Projctn")
					frmViewGrid.DefInstance.Grid_data.Refresh()
					frmViewGrid.DefInstance.Text = "Selected Project Control Entries .."
					frmViewGrid.DefInstance.Show()
					System.Windows.Forms.Application.DoEvents()
				End If
				
			Case "Employee Control"
				If sSQLEC <> "" Then 
					
					cmdSrc.CommandText = sSQLEC
					AdSr.SelectCommand = cmdSrc
					If dsFrom.Tables("EmpCtn") Is Nothing = False Then 
						dsFrom.Tables("EmpCtn").Clear()
					End If
					AdSr.Fill(dsFrom, "EmpCtn")
					frmViewGrid.DefInstance.Grid_data.DataSource = dsFrom.Tables("EmpCtn")
					frmViewGrid.DefInstance.Grid_data.Refresh()
					frmViewGrid.DefInstance.Text = "Selected Employee Control Entries .."
					frmViewGrid.DefInstance.Show()
				End If
				
			Case "Terms"
				If sSQLTR <> "" Then 
					cmdSrc.CommandText = sSQLTR
					AdSr.SelectCommand = cmdSrc
					If dsFrom.Tables("Terms") Is Nothing = False Then 
						dsFrom.Tables("Terms").Clear()
					End If
					AdSr.Fill(dsFrom, "Terms")
					frmViewGrid.DefInstance.Grid_data.DataSource = dsFrom.Tables("Terms")
					frmViewGrid.DefInstance.Grid_data.Refresh()
					frmViewGrid.DefInstance.Text = "Selected Terms Entries .."
					frmViewGrid.DefInstance.Show()
					System.Windows.Forms.Application.DoEvents()
				End If
			Case "Activity Codes"
				' This follows the same pattern as Employee/Vendor: the activity list when the
				' group option is clear, the activity-group query when it is checked.
				If sSQLAc <> "" And Not optActiivtyGrp.Checked Then 
					cmdSrc.CommandText = sSQLAc
					AdSr.SelectCommand = cmdSrc
					If dsFrom.Tables("Activity") Is Nothing = False Then 
						dsFrom.Tables("Activity").Clear()
					End If
					AdSr.Fill(dsFrom, "Activity")
					frmViewGrid.DefInstance.Grid_data.DataSource = dsFrom.Tables("Activity")
					frmViewGrid.DefInstance.Grid_data.Refresh()
					frmViewGrid.DefInstance.Text = "Selected Activity Entries .."
					frmViewGrid.DefInstance.Show()
					System.Windows.Forms.Application.DoEvents()
				ElseIf optActiivtyGrp.Checked And sSQLAGID <> "" Then 
					' With no "WHERE" in sSQLAGID, the shared string is replaced by an unfiltered
					' select of all activity groups.
					iGroupWherePos = sSQLAGID.IndexOf("WHERE")
					If iGroupWherePos < 0 Then sSQLAGID = "SELECT AGID,AGDesc From ActivityGroup"
					cmdSrc.CommandText = sSQLAGID
					AdSr.SelectCommand = cmdSrc
					If dsFrom.Tables("ACTGRP") Is Nothing = False Then 
						dsFrom.Tables("ACTGRP").Clear()
					End If
					AdSr.Fill(dsFrom, "ACTGRP")
					frmViewGrid.DefInstance.Grid_data.DataSource = dsFrom.Tables("ACTGRP")
					frmViewGrid.DefInstance.Grid_data.Refresh()
					frmViewGrid.DefInstance.Text = "Selected Activity Group Entries .."
					frmViewGrid.DefInstance.Show()
					System.Windows.Forms.Application.DoEvents()
				Else
					System.Windows.Forms.MessageBox.Show("Click on the Refresh button before viewing the records", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
				End If 
			Case "Expense Codes"
				' Expense codes follow the same list-or-group split, driven by optExpenseGrp.
				If sSQLEx <> "" And Not optExpenseGrp.Checked Then 
					cmdSrc.CommandText = sSQLEx
					AdSr.SelectCommand = cmdSrc
					If dsFrom.Tables("Expense") Is Nothing = False Then 
						dsFrom.Tables("Expense").Clear()
					End If
					AdSr.Fill(dsFrom, "Expense")
					frmViewGrid.DefInstance.Grid_data.DataSource = dsFrom.Tables("Expense")
					frmViewGrid.DefInstance.Grid_data.Refresh()
					frmViewGrid.DefInstance.Text = "Selected Expense Entries .."
					frmViewGrid.DefInstance.Show()
					System.Windows.Forms.Application.DoEvents()
				ElseIf optExpenseGrp.Checked And sSQLEXGID <> "" Then 
					' With no "WHERE" in sSQLEXGID, it is overwritten with a select of all expense
					' groups.
					iGroupWherePos = sSQLEXGID.IndexOf("WHERE")
					If iGroupWherePos < 0 Then sSQLEXGID = "SELECT XGID,XGName From ExpenseGroup"
					cmdSrc.CommandText = sSQLEXGID
					AdSr.SelectCommand = cmdSrc
					If dsFrom.Tables("EXPGRP") Is Nothing = False Then 
						dsFrom.Tables("EXPGRP").Clear()
					End If
					AdSr.Fill(dsFrom, "EXPGRP")
					frmViewGrid.DefInstance.Grid_data.DataSource = dsFrom.Tables("EXPGRP")
					frmViewGrid.DefInstance.Grid_data.Refresh()
					frmViewGrid.DefInstance.Text = "Selected Expense Group Entries .."
					frmViewGrid.DefInstance.Show()
					System.Windows.Forms.Application.DoEvents()
				Else
					System.Windows.Forms.MessageBox.Show("Click on the Refresh button before viewing the records", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
				End If 
		End Select 
		
		' A minimized grid is restored before it is raised, so a second view is visible even if
		' the user minimized the first.
		If frmViewGrid.DefInstance.WindowState = FormWindowState.Minimized Then 
			frmViewGrid.DefInstance.WindowState = FormWindowState.Normal
		End If
		frmViewGrid.DefInstance.BringToFront()
	Catch excep As Exception
        ' Connection failures, found by the driver's connect text or the "Connection failure"
        ' message, get a "Connect Error..." caption. Every other error gets the general caption.
        If InStr(excep.Message, "[DBNETLIB][ConnectionOpen (Connect()).]") Or excep.Message = "Connection failure" Then
            gp_ExceptionHandler(excep, False, "Connect Error...", True)
        Else
            gp_ExceptionHandler(excep, False, "BillQuick eTools 2008", True)
        End If
    Finally
        Cursor.Current = Cursors.Default
        LastRow = Nothing
		' The command, dataset and adapter are disposed on every path, including after a failed
		' Fill.
		cmdSrc.Dispose()
		cmdSrc = Nothing
		dsFrom.Dispose()
		AdSr.Dispose()
	End Try
	End Sub
	
	''' <summary>
	''' Any move snaps the form back to ll_frmLeft and ll_Top, keeping its size, so it cannot be
	''' dragged elsewhere. SetBounds raises another move only if the position changes, and that
	''' nested call finds the form already in place. MyBase.OnMove is not called, so Move event
	''' handlers are not raised.
	''' </summary>
	Protected Overrides Sub OnMove(ByVal e As EventArgs) 
		
		' The form is disabled while its bounds are reset, so it takes no input during the
		' snap-back; DoEvents then handles pending messages.
		Me.Enabled = False
		'UPGRADE_WARNING: Couldn't resolve default property of object ll_frmLeft. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object ll_Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		Me.SetBounds(ll_frmLeft, ll_Top, Me.Width, Me.Height)
		Me.Enabled = True
		System.Windows.Forms.Application.DoEvents()
		
	End Sub
	
	
	''' <summary>
	''' Leaving the first activity option always moves focus to the second, whether by Tab or by
	''' clicking elsewhere, so focus runs B, then NB, then Both.
	''' </summary>
	Private Sub optActivityB_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptActivityB.Leave
		OptActivityNB.Focus()
	End Sub
	
	Private Sub optActivityNB_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptActivityNB.Leave
		OptActivityBoth.Focus()
	End Sub
	
	''' <summary>
	''' The expense options use the same fixed chain: B to NB, then NB to Both.
	''' </summary>
	Private Sub OptExpenseB_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptExpenseB.Leave
		
		OptExpenseNB.Focus()
		
	End Sub
	
	Private Sub OptExpenseNB_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptExpenseNB.Leave
		
		OptExpenseBoth.Focus()
		
	End Sub
	
End Class
