' Handles focus, keystroke and drop-down events for the form's paired range combos, where each
' filter has a start box ending in 1 and an end box ending in 2. It also handles the radio options
' that switch the employee, vendor, activity and expense filters between single items and groups.
' Entering a combo highlights its text. Leaving an end combo strips apostrophes and moves focus to
' a fixed next control, which sets the keyboard path through the filter panels. Closing a group
' drop-down picks the All or From radio from whether both ends hold text, and sets the matching
' isDirty flag. Picking a group option clears the item filters and their SQL string, disables View
' and Send, and rebinds both group combos to a fresh OleDb query on cnGlobal; picking the item
' option reverses the panel states.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports System.Data
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Partial Public Class frmMainUpdate
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Each end-of-range Leave handler follows one pattern: it removes every apostrophe from the
	''' typed text, so O'Neil becomes ONeil, and then moves focus to the control that comes next on
	''' the form. Changing the Focus target changes the keyboard path through the filter panels.
	''' </summary>
	Private Sub cmbstateemp2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbstateemp2.Leave
		cmbstateemp2.Text = cmbstateemp2.Text.Replace("'", "")
		ChkSecurity.Focus()
	End Sub
	
	''' <summary>
	''' Leaving the end client box sends focus to the client date options.
	''' </summary>
	Private Sub cmbclient2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbclient2.Leave
		cmbclient2.Text = cmbclient2.Text.Replace("'", "")
		OptAllDateCL.Focus()
	End Sub
	
	''' <summary>
	''' Focus goes to cmdRefresh because the client state end box is the last field of its panel.
	''' </summary>
	Private Sub cmbstatecl2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbstatecl2.Leave
		cmbstatecl2.Text = cmbstatecl2.Text.Replace("'", "")
		cmdRefresh.Focus()
	End Sub

    ''' <summary>
    ''' Every Enter handler in this file sets SelectionLength to the length of the current text,
    ''' starting at the caret position. With the caret at the start, text such as "ABC" gets a
    ''' selection of 3, so the whole entry is highlighted and typing replaces it. An empty box gets
    ''' a length of 0, so nothing is selected.
    ''' </summary>
    Private Sub cmbemployee1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbemployee1.Enter
        cmbemployee1.Textbox.SelectionLength = Len(cmbemployee1.Text)
    End Sub

    Private Sub cmbemployee2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbemployee2.Enter
        cmbemployee2.Textbox.SelectionLength = Len(cmbemployee2.Text)
        ' Entering the end employee box while it already holds a value switches the employee
        ' filter to the From range option. An empty end box leaves the current option as it is.
        If cmbemployee2.Text <> "" Then
            OptFromEmployee.Checked = True
        End If
    End Sub

    Private Sub cmbstateemp1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbstateemp1.Enter
        cmbstateemp1.Textbox.SelectionLength = Len(cmbstateemp1.Text)
    End Sub

    Private Sub cmbstateemp2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbstateemp2.Enter
        cmbstateemp2.Textbox.SelectionLength = Len(cmbstateemp2.Text)
    End Sub

    Private Sub cmbclient1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbclient1.Enter
        cmbclient1.Textbox.SelectionLength = Len(cmbclient1.Text)
    End Sub

    Private Sub cmbclient2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbclient2.Enter
        cmbclient2.Textbox.SelectionLength = Len(cmbclient2.Text)
    End Sub

    Private Sub cmbstatecl1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbstatecl1.Enter
        cmbstatecl1.Textbox.SelectionLength = Len(cmbstatecl1.Text)
    End Sub

    Private Sub cmbstatecl2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbstatecl2.Enter
        cmbstatecl2.Textbox.SelectionLength = Len(cmbstatecl2.Text)
    End Sub

	''' <summary>
	''' On Error Resume Next discards any error raised inside gp_ddkeyup, so a failed key lookup
	''' never interrupts typing in the combo.
	''' </summary>
	Private Sub cmbstateemp2_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbstateemp2.KeyUp
		On Error Resume Next
        mdlGproc.gp_ddkeyup(e, cmbstateemp2)
    End Sub

    ''' <summary>
    ''' The project end box hands focus to the SPR All option after its apostrophes are removed.
    ''' </summary>
    Private Sub cmbproject2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbproject2.Leave
        cmbproject2.Text = cmbproject2.Text.Replace("'", "")
        OptAllSPR.Focus()
    End Sub

	Private Sub cmbproject1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbproject1.Enter
		cmbproject1.Textbox.SelectionLength = Len(cmbproject1.Text)
	End Sub
	
	Private Sub cmbproject2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbproject2.Enter
		cmbproject2.Textbox.SelectionLength = Len(cmbproject2.Text)
	End Sub
	
	Private Sub cmbstate1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbstate1.Enter
		cmbstate1.Textbox.SelectionLength = Len(cmbstate1.Text)
	End Sub
	
	Private Sub cmbstate2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbstate2.Enter
		cmbstate2.Textbox.SelectionLength = Len(cmbstate2.Text)
	End Sub
	
	''' <summary>
	''' The state end box moves focus on to the CID All option.
	''' </summary>
	Private Sub cmbstate2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbstate2.Leave
        cmbstate2.Text = cmbstate2.Text.Replace("'", "")
        OptAllCIDPR.Focus()
    End Sub
	
	Private Sub cmbcid1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbcid1.Enter
		cmbcid1.Textbox.SelectionLength = Len(cmbcid1.Text)
	End Sub
	
	Private Sub cmbcid2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbcid2.Enter
		cmbcid2.Textbox.SelectionLength = Len(cmbcid2.Text)
	End Sub
	
	''' <summary>
	''' The CID end box passes focus to the EID All option.
	''' </summary>
	Private Sub cmbcid2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbcid2.Leave
        cmbcid2.Text = cmbcid2.Text.Replace("'", "")
        OptAllEIDPR.Focus()
    End Sub
	
	Private Sub cmbeid1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbeid1.Enter
		cmbeid1.Textbox.SelectionLength = Len(cmbeid1.Text)
	End Sub
	
	Private Sub cmbeid2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbeid2.Enter
		cmbeid2.Textbox.SelectionLength = Len(cmbeid2.Text)
	End Sub
	
	''' <summary>
	''' The EID end box passes focus to the project date All option.
	''' </summary>
	Private Sub cmbeid2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbeid2.Leave
        cmbeid2.Text = cmbeid2.Text.Replace("'", "")
        OptAllDatePR.Focus()
    End Sub
	
	Private Sub cmbActivity1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbActivity1.Enter
		cmbActivity1.Textbox.SelectionLength = Len(cmbActivity1.Text)
	End Sub
	
	Private Sub cmbActivity2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbActivity2.Enter
		cmbActivity2.Textbox.SelectionLength = Len(cmbActivity2.Text)
	End Sub
	''' <summary>
	''' The activity end box moves focus to the activity billing option group.
	''' </summary>
	Private Sub cmbActivity2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbActivity2.Leave
        cmbActivity2.Text = cmbActivity2.Text.Replace("'", "")
        OptActivityB.Focus()
    End Sub
	
	Private Sub cmbexpense1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbexpense1.Enter
		cmbexpense1.Textbox.SelectionLength = Len(cmbexpense1.Text)
	End Sub
	Private Sub cmbexpense2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbexpense2.Enter
		cmbexpense2.Textbox.SelectionLength = Len(cmbexpense2.Text)
	End Sub
	''' <summary>
	''' The expense end box moves focus to the expense billing option group.
	''' </summary>
	Private Sub cmbexpense2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbexpense2.Leave
        cmbexpense2.Text = cmbexpense2.Text.Replace("'", "")
        OptExpenseB.Focus()
    End Sub
	
	Private Sub cmbProjctn1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProjctn1.Enter
		cmbProjctn1.Textbox.SelectionLength = Len(cmbProjctn1.Text)
	End Sub
	Private Sub cmbProjctn2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProjctn2.Enter
		cmbProjctn2.Textbox.SelectionLength = Len(cmbProjctn2.Text)
	End Sub
	''' <summary>
	''' The projection end box moves focus to the PC employee checkbox.
	''' </summary>
	Private Sub cmbProjctn2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProjctn2.Leave
        cmbProjctn2.Text = cmbProjctn2.Text.Replace("'", "")
        ChkPCEmp.Focus()
    End Sub

	''' <summary>
	''' After the state drop-down closes, the final radio state depends only on the If below. If
	''' either state box is blank after trimming, OptAllStateEmp is chosen; for example, "CA" and ""
	''' give All. Only when both boxes are filled does OptFromStateEmp stay checked.
	''' </summary>
	Private Sub cmbstateemp2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstateemp2.AfterCloseUp
		
		Try
			OptFromStateEmp.Checked = True
			If cmbstateemp1.Text.Trim.Length = 0 Or cmbstateemp2.Text.Trim.Length = 0 Then
                OptAllStateEmp.Checked = True
            Else
                OptFromStateEmp.Checked = True
            End If
            ' The employee and vendor filter is marked dirty only when the end box holds non-blank
            ' text. Clearing the box never resets the flag here.
            If cmbstateemp2.Text.Trim.Length <> 0 Then isDirtyEmpVen = True
		Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        End Try
	End Sub

	''' <summary>
	''' Switches the employee panel to group mode. It resets every individual employee, state and
	''' date filter and clears the cached SQL string sSQLEV. It then enables only the Frev4 group
	''' frame and disables View and Send until the user refreshes.
	''' </summary>
	Private Sub OptEmpGrp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptEmpGrp.Click
		
		Dim rsEmpGroup As OleDb.OleDbDataAdapter
		Dim dsEmpGroup As New DataSet
		
		Try
			' Both branches build the same caption, so the label always reads as the first custom
			' employee label followed by " Grp".
			If gs_Employee_CusLabels(0).Length > 2 Then
				Label35.Text = gs_Employee_CusLabels(0) & " Grp"
			Else
                Label35.Text = gs_Employee_CusLabels(0) & " Grp"
            End If
            sSQLEV = ""
			cmbemployee1.Text = ""
			cmbemployee2.Text = ""
			cmbstateemp1.Text = ""
			cmbstateemp2.Text = ""
			cmbDateEmployee1.Text = ""
			cmbDateEmployee2.Text = ""
			OptAllEmployee.Checked = True
			OptAllDateEmp.Checked = True
			ChkSecurity.Visible = False
			Frev1.Enabled = False
			Frev2.Enabled = False
			Frev4.Enabled = True
			cmdView.Enabled = False
			cmdSend.Enabled = False
			
			' The group combos are unbound before the query runs, so they never show the previous
			' group list, whether vendor or employee, while the new one loads.
			cmbemployeeGrp1.DataSource = Nothing
			cmbemployeeGrp2.DataSource = Nothing
			' Employee groups are the rows whose IsVendorGroup is 0 or NULL, which keeps them
			' apart from the vendor list that OptVenGrp_Click loads. The selected column names
			' EGID and EGName must match those referenced in the InitializeLayout handlers.
			rsEmpGroup = New OleDb.OleDbDataAdapter("SELECT EGID, EGName FROM EmployeeGroup WHERE IsVendorGroup=0 OR IsVendorGroup IS NULL ORDER BY EmployeeGroup.EGID;", cnGlobal)
			
			If Not dsEmpGroup.Tables("rsEmpGrpTab1_CFill") Is Nothing Then dsEmpGroup.Tables("rsEmpGrpTab1_CFill").Clear()
			rsEmpGroup.Fill(dsEmpGroup, "rsEmpGrpTab1_CFill")
			
			' Both combos share the same DataTable instance, so the start and end boxes list
			' identical rows in EGID order.
			cmbemployeeGrp1.DataSource = dsEmpGroup.Tables("rsEmpGrpTab1_CFill")
			cmbemployeeGrp2.DataSource = dsEmpGroup.Tables("rsEmpGrpTab1_CFill")
			
		Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
        Finally
            ' The Finally block runs whether the fill succeeded or not. DoEvents lets pending
            ' repaints from the rebinding run before the adapter reference is dropped and the
            ' DataSet is disposed; the combos still hold their own reference to the table.
            Application.DoEvents()
            rsEmpGroup = Nothing
            dsEmpGroup.Dispose()
        End Try
    End Sub
	
	''' <summary>
	''' Mirrors OptEmpGrp_Click for vendors. It uses the same controls, clears the same filters and
	''' fills the same two group combos, so picking either option replaces the list the other one
	''' loaded.
	''' </summary>
	Private Sub OptVenGrp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptVenGrp.Click
		Dim rsVenGroup As OleDb.OleDbDataAdapter
		Dim dsVenGroup As New DataSet
		
		Try
			If gs_Vendor_CusLabels(0).Length > 2 Then
				Label35.Text = gs_Vendor_CusLabels(0) & " Grp"
			Else
                Label35.Text = gs_Vendor_CusLabels(0) & " Grp"
            End If
            sSQLEV = ""
			cmbemployee1.Text = ""
			cmbemployee2.Text = ""
			cmbstateemp1.Text = ""
			cmbstateemp2.Text = ""
			cmbDateEmployee1.Text = ""
			cmbDateEmployee2.Text = ""
			OptAllEmployee.Checked = True
			OptAllDateEmp.Checked = True
			ChkSecurity.Visible = False
			Frev1.Enabled = False
			Frev2.Enabled = False
			Frev4.Enabled = True
			cmdView.Enabled = False
			cmdSend.Enabled = False
			
			cmbemployeeGrp1.DataSource = Nothing
			cmbemployeeGrp2.DataSource = Nothing
			' Vendor groups are only the rows with IsVendorGroup = -1. Rows that are 0 or NULL
			' belong to the employee list instead.
			rsVenGroup = New OleDb.OleDbDataAdapter("SELECT EGID, EGName FROM EmployeeGroup WHERE IsVendorGroup=-1 ORDER BY EmployeeGroup.EGID;", cnGlobal)
			
			If Not dsVenGroup.Tables("rsVenGrpTab1_CFill") Is Nothing Then dsVenGroup.Tables("rsVenGrpTab1_CFill").Clear()
			rsVenGroup.Fill(dsVenGroup, "rsVenGrpTab1_CFill")
			
			cmbemployeeGrp1.DataSource = dsVenGroup.Tables("rsVenGrpTab1_CFill")
			cmbemployeeGrp2.DataSource = dsVenGroup.Tables("rsVenGrpTab1_CFill")
			
		Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
        Finally
            Application.DoEvents()
            rsVenGroup = Nothing
            dsVenGroup.Dispose()
        End Try
    End Sub
	''' <summary>
	''' Switches the activity panel to group mode. It clears the individual activity range and
	''' sSQLAc, resets the activity and billing options to All and Both, enables only FrAC3, and
	''' rebinds both activity group combos from ActivityGroup.
	''' </summary>
	Private Sub optActiivtyGrp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optActiivtyGrp.Click
		
		Try
			Dim rsActGroup As OleDb.OleDbDataAdapter
			Dim dsActGroup As New DataSet
			
			sSQLAc = ""
			cmbActivity1.Text = ""
			cmbActivity2.Text = ""
			OptAllActivity.Checked = True
			OptActivityBoth.Checked = True
			FrAC1.Enabled = False
			FrAC2.Enabled = False
			FrAC3.Enabled = True
			cmdView.Enabled = False
			cmdSend.Enabled = False
			
			rsActGroup = New OleDb.OleDbDataAdapter("SELECT AGID, AGDesc FROM ActivityGroup ORDER BY ActivityGroup.AGID;", cnGlobal)
			
			If Not dsActGroup.Tables("rsActGrp_CFill") Is Nothing Then dsActGroup.Tables("rsActGrp_CFill").Clear()
			rsActGroup.Fill(dsActGroup, "rsActGrp_CFill")
			
			cmbActivityGrp1.DataSource = dsActGroup.Tables("rsActGrp_CFill")
			cmbActivityGrp2.DataSource = dsActGroup.Tables("rsActGrp_CFill")
			
			' Here DoEvents and the cleanup sit inside the Try, so they run only when the fill and
			' binding succeed.
			System.Windows.Forms.Application.DoEvents()
			
			rsActGroup = Nothing
			dsActGroup.Dispose()
			
		Catch ex As Exception
			gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
		End Try
	End Sub
	''' <summary>
	''' Returns the activity panel to single-activity mode by re-enabling the item frames, disabling
	''' the group frame and blanking both group boxes. The group DataSource itself is left bound.
	''' </summary>
	Private Sub optActiivty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optActiivty.Click
		FrAC1.Enabled = True
		FrAC2.Enabled = True
		FrAC3.Enabled = False
		cmbActivityGrp1.Text = ""
		cmbActivityGrp2.Text = ""
		OptAllActivityGrp.Checked = True
		cmdView.Enabled = False
		cmdSend.Enabled = False
	End Sub

	''' <summary>
	''' Runs when the combo's grid layout is built after binding. The column keys must exist in the
	''' bound table, or Columns() fails. The ID column is as wide as the combo control itself, and
	''' the name column is fixed at 250 pixels.
	''' </summary>
	Private Sub cmbemployeeGrp1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbemployeeGrp1.InitializeLayout
		gp_SetColorScheme(sender, False, False, True, True, 10)
		With e.Layout.Bands(0)
			.Columns("EGID").Header.Caption = "Group ID"
			.Columns("EGID").Width = cmbemployeeGrp1.Width
			.Columns("EGName").Header.Caption = "Name"
			.Columns("EGName").Width = 250
		End With
		fp_SetGridlayout(e)
	End Sub
	Private Sub cmbemployeeGrp2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbemployeeGrp2.InitializeLayout
		gp_SetColorScheme(sender, False, False, True, True, 10)
		With e.Layout.Bands(0)
			.Columns("EGID").Header.Caption = "Group ID"
			.Columns("EGID").Width = cmbemployeeGrp2.Width
			
			.Columns("EGName").Header.Caption = "Name"
			.Columns("EGName").Width = 250
		End With
		fp_SetGridlayout(e)
	End Sub
	
	''' <summary>
	''' When the start group drop-down closes, either box being blank selects All, and both being
	''' filled selects From. For example, "G1" and "G3" give the From range G1 to G3.
	''' </summary>
	Private Sub cmbemployeeGrp1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbemployeeGrp1.AfterCloseUp
		Try
			If cmbemployeeGrp1.Text.Trim.Length = 0 Or cmbemployeeGrp2.Text.Trim.Length = 0 Then OptAllEmployeeGrp.Checked = True
			If (Not cmbemployeeGrp1.Text.Trim.Length = 0) And (Not cmbemployeeGrp2.Text.Trim.Length = 0) Then OptFromEmployeeGrp.Checked = True
            ' The dirty test here uses the untrimmed length, so text made only of spaces still
            ' sets isDirtyEmpVen.
            If cmbemployeeGrp1.Text.Length <> 0 Then isDirtyEmpVen = True
		Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        End Try
	End Sub
	''' <summary>
	''' Same All or From rule as the start box, written as If and Else. The dirty flag is keyed to
	''' the end box's own text.
	''' </summary>
	Private Sub cmbemployeeGrp2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbemployeeGrp2.AfterCloseUp
		Try
			If cmbemployeeGrp1.Text.Trim.Length = 0 Or cmbemployeeGrp2.Text.Trim.Length = 0 Then
                OptAllEmployeeGrp.Checked = True
            Else
                OptFromEmployeeGrp.Checked = True
            End If
            If cmbemployeeGrp2.Text.Length <> 0 Then isDirtyEmpVen = True
		Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        End Try
	End Sub
	Private Sub cmbemployeeGrp1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbemployeeGrp1.Enter
		cmbemployeeGrp1.Textbox.SelectionLength = Len(cmbemployeeGrp1.Text)
	End Sub
	Private Sub cmbemployeeGrp2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbemployeeGrp2.Enter
		cmbemployeeGrp2.Textbox.SelectionLength = Len(cmbemployeeGrp2.Text)
	End Sub
	
	''' <summary>
	''' Both group combos pass key releases to the shared gp_ddkeyup helper, and any error it raises
	''' is ignored.
	''' </summary>
	Private Sub cmbemployeeGrp1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbemployeeGrp1.KeyUp
		On Error Resume Next
		gp_ddkeyup(e, cmbemployeeGrp1)
	End Sub
	
	Private Sub cmbemployeeGrp2_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbemployeeGrp2.KeyUp
		On Error Resume Next
		gp_ddkeyup(e, cmbemployeeGrp2)
	End Sub
	
	''' <summary>
	''' After stripping apostrophes, a filled start box with a blank end box is copied into the end
	''' box and the From option is set. For example, "G2" and "" become the range G2 to G2, a single
	''' group. An end box that is already filled is never overwritten.
	''' </summary>
	Private Sub cmbemployeeGrp1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbemployeeGrp1.Leave
		
		cmbemployeeGrp1.Text = cmbemployeeGrp1.Text.Replace("'", "")
		If (Not cmbemployeeGrp1.Text.Trim = "") And (cmbemployeeGrp2.Text.Trim = "") Then
			cmbemployeeGrp2.Text = cmbemployeeGrp1.Text.Trim
            OptFromEmployeeGrp.Checked = True
        End If
	End Sub
	
	''' <summary>
	''' Leaving the end group box sends focus straight to cmdRefresh, the last stop in this panel.
	''' </summary>
	Private Sub cmbemployeeGrp2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbemployeeGrp2.Leave
		cmbemployeeGrp2.Text = cmbemployeeGrp2.Text.Replace("'", "")
		cmdRefresh.Focus()
	End Sub
	
	''' <summary>
	''' Activity group layout: AGID is captioned Group ID and sized to the combo's width, and AGDesc
	''' is shown as Name at 250 pixels. These keys must match the ActivityGroup query.
	''' </summary>
	Private Sub cmbActivityGrp1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbActivityGrp1.InitializeLayout
		gp_SetColorScheme(sender, False, False, True, True, 10)
		With e.Layout.Bands(0)
			.Columns("AGID").Header.Caption = "Group ID"
			.Columns("AGID").Width = cmbActivityGrp1.Width
			
			.Columns("AGDesc").Header.Caption = "Name"
			.Columns("AGDesc").Width = 250
		End With
		fp_SetGridlayout(e)
	End Sub
	
	Private Sub cmbActivityGrp2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbActivityGrp2.InitializeLayout
		gp_SetColorScheme(sender, False, False, True, True, 10)
		With e.Layout.Bands(0)
			.Columns("AGID").Header.Caption = "Group ID"
			.Columns("AGID").Width = cmbActivityGrp2.Width
			
			.Columns("AGDesc").Header.Caption = "Name"
			.Columns("AGDesc").Width = 250
		End With
		fp_SetGridlayout(e)
	End Sub
	
	''' <summary>
	''' Applies the same All or From rule as the employee groups. Non-blank trimmed text in the
	''' start box sets isDirtyActivity.
	''' </summary>
	Private Sub cmbActivityGrp1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbActivityGrp1.AfterCloseUp
		Try
			If cmbActivityGrp1.Text.Trim.Length = 0 Or cmbActivityGrp2.Text.Trim.Length = 0 Then OptAllActivityGrp.Checked = True
            If (Not cmbActivityGrp1.Text.Trim.Length = 0) And (Not cmbActivityGrp2.Text.Trim.Length = 0) Then OptFromActivityGrp.Checked = True
            If cmbActivityGrp1.Text.Trim.Length <> 0 Then isDirtyActivity = True
		Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        End Try
	End Sub
	
	''' <summary>
	''' The first assignment is replaced by the If below, so the radio ends as All whenever either
	''' activity group box is blank after trimming.
	''' </summary>
	Private Sub cmbActivityGrp2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbActivityGrp2.AfterCloseUp
		Try
			OptFromActivityGrp.Checked = True
			If cmbActivityGrp1.Text.Trim.Length = 0 Or cmbActivityGrp2.Text.Trim.Length = 0 Then
                OptAllActivityGrp.Checked = True
            Else
                OptFromActivityGrp.Checked = True
            End If
            If cmbActivityGrp2.Text.Trim.Length <> 0 Then isDirtyActivity = True
		Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        End Try
	End Sub
	
	Private Sub cmbActivityGrp1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbActivityGrp1.Enter
		cmbActivityGrp1.Textbox.SelectionLength = Len(cmbActivityGrp1.Text)
	End Sub
	
	Private Sub cmbActivityGrp2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbActivityGrp2.Enter
		cmbActivityGrp2.Textbox.SelectionLength = Len(cmbActivityGrp2.Text)
	End Sub
	
	''' <summary>
	''' CStr on an already-string value changes nothing. A lone start value is copied into a blank
	''' end box, as in cmbemployeeGrp1_Leave.
	''' </summary>
	Private Sub cmbActivityGrp1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbActivityGrp1.Leave
		cmbActivityGrp1.Text = cmbActivityGrp1.Text.Replace("'", "")
		If (Not CStr(cmbActivityGrp1.Text.Trim) = "") And CStr(cmbActivityGrp2.Text.Trim) = "" Then
			cmbActivityGrp2.Text = cmbActivityGrp1.Text.Trim
            OptFromActivityGrp.Checked = True
        End If
	End Sub
	
	Private Sub cmbActivityGrp2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbActivityGrp2.Leave
		cmbActivityGrp2.Text = cmbActivityGrp2.Text.Replace("'", "")
		cmdRefresh.Focus()
	End Sub
	
	
	''' <summary>
	''' Returns the expense panel to single-expense mode: the item frames are enabled, the group
	''' frame is disabled, both group boxes are blanked and the group option is reset to All.
	''' </summary>
	Private Sub optExpense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optExpense.Click
		FrEC1.Enabled = True
		FrEC2.Enabled = True
		FrEC3.Enabled = False
		cmbexpenseGrp1.Text = ""
		cmbexpenseGrp2.Text = ""
		OptAllExpenseGrp.Checked = True
		cmdView.Enabled = False
		cmdSend.Enabled = False
	End Sub
	''' <summary>
	''' Switches expenses to group mode. It clears sSQLEx and the item range, resets the options to
	''' All and Both, enables only FrEC3, and fills both expense group combos from ExpenseGroup
	''' ordered by XGID.
	''' </summary>
	Private Sub optExpenseGrp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optExpenseGrp.Click
		
		Try
			Dim rsExpGroup As OleDb.OleDbDataAdapter
			Dim dsExpGroup As New DataSet
			
			sSQLEx = ""
			cmbexpense1.Text = ""
			cmbexpense2.Text = ""
			OptAllExpense.Checked = True
			OptExpenseBoth.Checked = True
			FrEC1.Enabled = False
			FrEC2.Enabled = False
			FrEC3.Enabled = True
			cmdView.Enabled = False
			cmdSend.Enabled = False
			
			rsExpGroup = New OleDb.OleDbDataAdapter("SELECT XGID, XGName FROM ExpenseGroup ORDER BY ExpenseGroup.XGID;", cnGlobal)
			
			If Not dsExpGroup.Tables("rsExpGrp_CFill") Is Nothing Then dsExpGroup.Tables("rsExpGrp_CFill").Clear()
			rsExpGroup.Fill(dsExpGroup, "rsExpGrp_CFill")
			
			cmbexpenseGrp1.DataSource = dsExpGroup.Tables("rsExpGrp_CFill")
			cmbexpenseGrp2.DataSource = dsExpGroup.Tables("rsExpGrp_CFill")
			
			System.Windows.Forms.Application.DoEvents()
			
			rsExpGroup = Nothing
			dsExpGroup.Dispose()
			
		Catch ex As Exception
			gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
		End Try
	End Sub
	
	''' <summary>
	''' Closing the start expense group list sets All when either end is blank and From when both
	''' hold text. Only non-blank trimmed text sets isDirtyExpense.
	''' </summary>
	Private Sub cmbexpenseGrp1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbexpenseGrp1.AfterCloseUp
		Try
			
			If cmbexpenseGrp1.Text.Trim.Length = 0 Or cmbexpenseGrp2.Text.Trim.Length = 0 Then OptAllExpenseGrp.Checked = True
			If (Not cmbexpenseGrp1.Text.Trim.Length = 0) And (Not cmbexpenseGrp2.Text.Trim.Length = 0) Then OptFromExpenseGrp.Checked = True
			
            If cmbexpenseGrp1.Text.Trim.Length <> 0 Then isDirtyExpense = True
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub
	
	''' <summary>
	''' The end box uses the same rule as If and Else. Clearing it sets All but leaves
	''' isDirtyExpense as it was.
	''' </summary>
	Private Sub cmbexpenseGrp2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbexpenseGrp2.AfterCloseUp
		Try
			
			If cmbexpenseGrp1.Text.Trim.Length = 0 Or cmbexpenseGrp2.Text.Trim.Length = 0 Then
                OptAllExpenseGrp.Checked = True
            Else
                OptFromExpenseGrp.Checked = True
            End If

            If cmbexpenseGrp2.Text.Trim.Length <> 0 Then isDirtyExpense = True
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub
	
	''' <summary>
	''' XGID and XGName must match the ExpenseGroup SELECT. The ID column takes the combo's width
	''' and the name column is 250 pixels.
	''' </summary>
	Private Sub cmbexpenseGrp1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbexpenseGrp1.InitializeLayout
		gp_SetColorScheme(sender, False, False, True, True, 10)
		With e.Layout.Bands(0)
			.Columns("XGID").Header.Caption = "Group ID"
			.Columns("XGID").Width = cmbexpenseGrp1.Width
			
			.Columns("XGName").Header.Caption = "Name"
			.Columns("XGName").Width = 250
		End With
		fp_SetGridlayout(e)
	End Sub
	Private Sub cmbexpenseGrp2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbexpenseGrp2.InitializeLayout
		gp_SetColorScheme(sender, False, False, True, True, 10)
		With e.Layout.Bands(0)
			.Columns("XGID").Header.Caption = "Group ID"
			.Columns("XGID").Width = cmbexpenseGrp2.Width
			
			.Columns("XGName").Header.Caption = "Name"
			.Columns("XGName").Width = 250
		End With
		fp_SetGridlayout(e)
	End Sub
	Private Sub cmbexpenseGrp1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbexpenseGrp1.Enter
		cmbexpenseGrp1.Textbox.SelectionLength = Len(cmbexpenseGrp1.Text)
	End Sub
	Private Sub cmbexpenseGrp2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbexpenseGrp2.Enter
		cmbexpenseGrp2.Textbox.SelectionLength = Len(cmbexpenseGrp2.Text)
	End Sub
End Class
