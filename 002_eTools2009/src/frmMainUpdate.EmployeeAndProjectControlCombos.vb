' Handles events on the form's employee/vendor and project-control tabs: it picks a help topic
' from the selected tab, checks e-mail text, and sets the dropdown layouts. The employee option
' handlers reload the employee and state dropdowns from cnGlobal and reset the filter options each
' time the user switches between vendors, employees or both. The dropdowns come in from/to pairs,
' and their close-up and leave handlers switch between the "all" and "from" range options from
' whether both ends hold text. The layout handlers look up columns by the names the option
' handlers' queries return, so a query and its layout must change together. The flags
' isDirtyEmpVen and isDirtyProjctn are set here whenever a filter control on the matching tab
' changes.
Option Strict Off
Option Explicit On
Imports Infragistics.Win.UltraWinGrid
Imports System.Data.OleDb

Partial Public Class frmMainUpdate
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds the selected tab of DefInstance's tab control by key and shows its help topic number.
    ''' The tabs are tested in the order written and the first selected one wins; if none of these
    ''' keys is selected, no help is shown. An unknown key or a failing help call goes to
    ''' gp_ExceptionHandler.
    ''' </summary>
    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        Try
            If DefInstance.UltraTabControl1.Tabs("Employee/Vendor").Selected Then
                gp_ShowHelp(63, Me)
            ElseIf DefInstance.UltraTabControl1.Tabs("Client List").Selected Then
                gp_ShowHelp(8, Me)
            ElseIf DefInstance.UltraTabControl1.Tabs("Activity Codes").Selected Then
                gp_ShowHelp(9, Me)
            ElseIf DefInstance.UltraTabControl1.Tabs("Expense Codes").Selected Then
                gp_ShowHelp(10, Me)
            ElseIf DefInstance.UltraTabControl1.Tabs("Project List").Selected Then
                gp_ShowHelp(11, Me)
            ElseIf DefInstance.UltraTabControl1.Tabs("Project Control").Selected Then
                gp_ShowHelp(12, Me)
            ElseIf DefInstance.UltraTabControl1.Tabs("Employee Control").Selected Then
                gp_ShowHelp(74, Me)
            ElseIf DefInstance.UltraTabControl1.Tabs("Terms").Selected Then
                gp_ShowHelp(66, Me)
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Shared by Txt_From and txt_To. Semicolons become commas, the list is split, and each piece
    ''' goes to gf_ValidateEmailAddress. On the first failing piece it shows one message, selects
    ''' the whole text, puts focus back and stops checking. e.Cancel is left unchanged, so only the
    ''' Focus call brings the user back.
    ''' </summary>
    Private Sub txt_To_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Txt_From.Validating, txt_To.Validating

        Dim txtBox As TextBox
        Dim sEmail As String
        txtBox = DirectCast(sender, System.Windows.Forms.TextBox)
        Dim arrMail() As String
        Dim CtorMail As Short

        sEmail = ""

        If txtBox.Text.Trim.Contains(";") Then
            sEmail = txtBox.Text.Trim.Replace(";", ",")
        Else
            sEmail = txtBox.Text.Trim
        End If
        ' TextLength counts the untrimmed text, so a box holding only spaces passes this test. It
        ' then splits to a single empty piece, and that empty piece is validated.
        If txtBox.TextLength > 0 Then
            arrMail = Split(sEmail, ",")
            For CtorMail = 0 To UBound(arrMail)
                If gf_ValidateEmailAddress(arrMail(CtorMail)) = False Then
                    MessageBox.Show("E-mail address must be in valid e-mail address format." & vbNewLine & "For example 'someone@brinomex.com'", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtBox.Select(0, txtBox.Text.Length)
                    txtBox.Focus()
                    Exit For
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' The column keys must match the columns that the option handlers' queries return. Only the
    ''' query in OptBothEmpVen_Click selects IsSub, so IsSub gets its checkbox style only when that
    ''' option is checked.
    ''' </summary>
    Private Sub cmbemployee1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbemployee1.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10)

        With e.Layout.Bands(0)
            .Columns("EmployeeID").Header.Caption = "ID"
            ' The ID column is as wide as the closed combo, so the other columns lie beyond the
            ' control's own width in the dropdown.
            .Columns("EmployeeID").Width = cmbemployee1.Width
            .Columns("EmpFName").Header.Caption = "First Name"
            .Columns("EmpFName").Width = 100
            .Columns("EmpLName").Header.Caption = "Last Name"
            .Columns("EmpLName").Width = 100
            .Columns("EmpTitle").Header.Caption = "Title"
            .Columns("EmpTitle").Width = 90
            If OptBothEmpVen.Checked = True Then
                .Columns("IsSub").Style = ColumnStyle.CheckBox
            End If
        End With

        fp_SetGridlayout(e)
    End Sub


    ''' <summary>
    ''' Same layout as the first employee dropdown while employees or both are listed. When the
    ''' group option is checked, the bound table must instead supply EGID and EGName, which get
    ''' their own captions and widths.
    ''' </summary>
    Private Sub cmbemployee2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbemployee2.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10)
        If OptEmployee.Checked = True Or OptBothEmpVen.Checked Then
            With e.Layout.Bands(0)
                .Columns("EmployeeID").Header.Caption = "ID"
                .Columns("EmployeeID").Width = cmbemployee2.Width
                .Columns("EmpFName").Header.Caption = "First Name"
                .Columns("EmpFName").Width = 100
                .Columns("EmpLName").Header.Caption = "Last Name"
                .Columns("EmpLName").Width = 100
                .Columns("EmpTitle").Header.Caption = "Title"
                .Columns("EmpTitle").Width = 90
                If OptBothEmpVen.Checked = True Then
                    .Columns("IsSub").Style = ColumnStyle.CheckBox
                End If
            End With
        ElseIf OptEmpGrp.Checked = True Then
            With e.Layout.Bands(0)
                .Columns("EGID").Header.Caption = "ID"
                .Columns("EGID").Width = 75
                .Columns("EGName").Header.Caption = "Name"
                .Columns("EGName").Width = 100
            End With
        End If

        fp_SetGridlayout(e)
    End Sub

    ''' <summary>
    ''' The state dropdowns are bound to the single-column Distinct EmpState result, so that one
    ''' column is made as wide as the combo.
    ''' </summary>
    Private Sub cmbstateemp1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbstateemp1.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10)

        With e.Layout.Bands(0)
            .Columns("EmpState").Header.Caption = "State"
            .Columns("EmpState").Width = cmbstateemp1.Width
        End With
        fp_SetGridlayout(e)
    End Sub
    Private Sub cmbstateemp2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbstateemp2.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10)

        With e.Layout.Bands(0)
            .Columns("EmpState").Header.Caption = "State"
            .Columns("EmpState").Width = cmbstateemp2.Width
        End With
        fp_SetGridlayout(e)
    End Sub
    ''' <summary>
    ''' CheckState 1 means checked. In group mode it disables only Frev4, FrEmpFil and txtCurMulEmp;
    ''' in the other modes it also disables Frev1 to Frev3, cmdView and ChkSecurity. Unchecking
    ''' enables the same set again. Either way the tab is marked dirty.
    ''' </summary>
    Private Sub ChkEmpVen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChkEmpVen.Click
        If OptEmpGrp.Checked = True Then
            If ChkEmpVen.CheckState = 1 Then
                Frev4.Enabled = False
                FrEmpFil.Enabled = False
                txtCurMulEmp.Enabled = False
            Else
                Frev4.Enabled = True
                FrEmpFil.Enabled = True
                txtCurMulEmp.Enabled = True
            End If
        Else
            If ChkEmpVen.CheckState = 1 Then
                FrEmpFil.Enabled = False
                Frev1.Enabled = False
                Frev2.Enabled = False
                Frev3.Enabled = False
                ' The label text is set only when the box is checked; unchecking leaves it as it
                ' is.
                lblempven.Text = "Selected Records ="
                cmdView.Enabled = False
                ChkSecurity.Enabled = False
                txtCurMulEmp.Enabled = False
            Else
                FrEmpFil.Enabled = True
                Frev1.Enabled = True
                Frev2.Enabled = True
                Frev3.Enabled = True
                cmdView.Enabled = True
                ChkSecurity.Enabled = True
                txtCurMulEmp.Enabled = True
            End If
        End If
        isDirtyEmpVen = True
    End Sub

    ''' <summary>
    ''' Vendor mode: it clears the four range combos, resets the employee, date and state options to
    ''' "all", shows chkVendor in place of ChkEmpVen, and turns off cmdView and cmdSend. It then
    ''' rebinds the combos to rows with IsSub = -1; OptEmployee_Click uses 0 and OptBothEmpVen_Click
    ''' uses no filter.
    ''' </summary>
    Private Sub OptVendor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptVendor.Click
        Try
            cmbemployee1.Text = ""
            cmbemployee2.Text = ""
            cmbstateemp1.Text = ""
            cmbstateemp2.Text = ""
            OptAllEmployee.Checked = True
            OptAllDateEmp.Checked = True
            OptAllStateEmp.Checked = True
            ChkSecurity.Visible = True
            Frev1.Enabled = True
            Frev2.Enabled = True
            Frev4.Enabled = False
            chkVendor.Visible = True
            ChkEmpVen.Visible = False

            Dim daEmp As OleDbDataAdapter
            Dim dsEmp As DataSet = New DataSet()


            ' Both combos are unbound before the new table is filled, so neither shows the
            ' previous list while the query runs.
            cmbemployee1.DataSource = Nothing
            cmbemployee2.DataSource = Nothing
            ' The label texts come from the first entry of gs_Vendor_CusLabels, e.g. "Vendor"
            ' gives "Vendor ID" and "Vendor Since".
            Label30.Text = gs_Vendor_CusLabels(0) & " ID"
            Label26.Text = gs_Vendor_CusLabels(0) & " Since"
            If gs_Vendor_CusLabels(0).Length > 2 Then
                Label35.Text = gs_Vendor_CusLabels(0) & " Grp"
            Else
                Label35.Text = gs_Vendor_CusLabels(0) & " Grp"
            End If

            cmdView.Enabled = False
            cmdSend.Enabled = False

            ' This query omits IsSub, which agrees with cmbemployee1's layout styling IsSub only
            ' in "both" mode.
            daEmp = New OleDbDataAdapter(("SELECT EmployeeID, EmpLName, EmpFName, EmpTitle FROM Employee Where IsSub = -1  ORDER BY Employeeid;"), cnGlobal)
            If dsEmp.Tables("rsEmpTab1_CFill") IsNot Nothing Then dsEmp.Tables("rsEmpTab1_CFill").Clear()

            daEmp.Fill(dsEmp, "rsEmpTab1_CFill")
            ' Both employee combos share one DataTable, and the ID is used as both the value and
            ' the displayed text.
            cmbemployee1.DataSource = dsEmp.Tables("rsEmpTab1_CFill")

            cmbemployee2.DataSource = dsEmp.Tables("rsEmpTab1_CFill")

            cmbemployee1.ValueMember = "EmployeeID"
            cmbemployee1.DisplayMember = "EmployeeID"

            cmbemployee2.ValueMember = "EmployeeID"
            cmbemployee2.DisplayMember = "EmployeeID"
            ' DoEvents lets queued window messages such as repaints run before the second query.
            System.Windows.Forms.Application.DoEvents()

            ' The state list uses the same IsSub filter as the employee list and drops null and
            ' empty states. Distinct gives one row per state, and both state combos share that
            ' table.
            daEmp = New OleDbDataAdapter("SELECT Distinct(EmpState) FROM Employee WHERE EmpState IS NOT NULL AND EmpState<>'' And IsSub=-1", cnGlobal)
            If dsEmp.Tables("rsEmp_EFill") IsNot Nothing Then dsEmp.Tables("rsEmp_EFill").Clear()

            daEmp.Fill(dsEmp, "rsEmp_EFill")
            cmbstateemp1.DataSource = dsEmp.Tables("rsEmp_EFill")
            cmbstateemp2.DataSource = dsEmp.Tables("rsEmp_EFill")

            System.Windows.Forms.Application.DoEvents()

            daEmp = Nothing
            dsEmp.Dispose()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
        End Try
    End Sub

    ''' <summary>
    ''' "Both" mode: the queries have no IsSub filter, and the employee query also returns IsSub so
    ''' the layout can show it as a checkbox. The labels use the employee wording. Unlike the other
    ''' two option handlers, it leaves Label35, cmdView, cmdSend, chkVendor and ChkEmpVen as they
    ''' were.
    ''' </summary>
    Private Sub OptBothEmpVen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptBothEmpVen.Click
        Try
            cmbemployee1.Text = ""
            cmbemployee2.Text = ""
            cmbstateemp1.Text = ""
            cmbstateemp2.Text = ""
            OptAllEmployee.Checked = True
            OptAllDateEmp.Checked = True
            OptAllStateEmp.Checked = True
            ChkSecurity.Visible = True
            Frev1.Enabled = True
            Frev2.Enabled = True
            Frev4.Enabled = False
            Label30.Text = gs_Employee_CusLabels(0) & " ID"
            Label26.Text = gs_Employee_CusLabels(0) & " Since"

            Dim daEmp As OleDbDataAdapter
            Dim dsEmp As DataSet = New DataSet()


            cmbemployee1.DataSource = Nothing
            cmbemployee2.DataSource = Nothing

            ' Every row of Employee is listed, ordered by ID, so vendors and employees appear
            ' together.
            daEmp = New OleDbDataAdapter(("SELECT EmployeeID, EmpLName, EmpFName, EmpTitle,IsSub FROM Employee  ORDER BY Employeeid;"), cnGlobal)
            If dsEmp.Tables("rsEmpTab1_CFill") IsNot Nothing Then dsEmp.Tables("rsEmpTab1_CFill").Clear()

            daEmp.Fill(dsEmp, "rsEmpTab1_CFill")
            cmbemployee1.DataSource = dsEmp.Tables("rsEmpTab1_CFill")

            cmbemployee2.DataSource = dsEmp.Tables("rsEmpTab1_CFill")

            cmbemployee1.ValueMember = "EmployeeID"
            cmbemployee1.DisplayMember = "EmployeeID"

            cmbemployee2.ValueMember = "EmployeeID"
            cmbemployee2.DisplayMember = "EmployeeID"
            System.Windows.Forms.Application.DoEvents()

            ' Every non-empty state is listed, whatever the IsSub value.
            daEmp = New OleDbDataAdapter("SELECT Distinct(EmpState) FROM Employee WHERE EmpState IS NOT NULL AND EmpState<>''", cnGlobal)
            If dsEmp.Tables("rsEmp_EFill") IsNot Nothing Then dsEmp.Tables("rsEmp_EFill").Clear()

            daEmp.Fill(dsEmp, "rsEmp_EFill")
            cmbstateemp1.DataSource = dsEmp.Tables("rsEmp_EFill")
            cmbstateemp2.DataSource = dsEmp.Tables("rsEmp_EFill")

            System.Windows.Forms.Application.DoEvents()

            daEmp = Nothing
            dsEmp.Dispose()

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
        End Try
    End Sub

    ''' <summary>
    ''' Employee mode: it clears the two group combos and resets the employee and group options to
    ''' "all". It shows ChkEmpVen in place of chkVendor and loads only rows with IsSub = 0. This
    ''' handler does not clear the employee or state range combos, and it does not set ValueMember
    ''' or DisplayMember.
    ''' </summary>
    Private Sub OptEmployee_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptEmployee.Click
        Try
            cmbemployeeGrp1.Text = ""
            cmbemployeeGrp2.Text = ""
            OptAllEmployee.Checked = True
            ChkSecurity.Visible = True
            Frev1.Enabled = True
            Frev2.Enabled = True
            Frev4.Enabled = False
            OptAllEmployeeGrp.Checked = True
            Label30.Text = gs_Employee_CusLabels(0) & " ID"
            Label26.Text = gs_Employee_CusLabels(0) & " Since"
            If gs_Employee_CusLabels(0).Length > 2 Then
                Label35.Text = gs_Employee_CusLabels(0) & " Grp"
            Else
                Label35.Text = gs_Employee_CusLabels(0) & " Grp"
            End If
            cmdView.Enabled = False
            cmdSend.Enabled = False
            chkVendor.Visible = False
            ChkEmpVen.Visible = True

            Dim daEmp As OleDbDataAdapter
            Dim dsEmp As DataSet = New DataSet()


            cmbemployee1.DataSource = Nothing
            cmbemployee2.DataSource = Nothing

            ' Rows with IsSub = 0 only; the result has no IsSub column, in line with the layout
            ' handlers.
            daEmp = New OleDbDataAdapter(("SELECT EmployeeID, EmpLName, EmpFName, EmpTitle FROM Employee Where IsSub = 0 ORDER BY Employeeid;"), cnGlobal)
            If dsEmp.Tables("rsEmpTab1_CFill") IsNot Nothing Then dsEmp.Tables("rsEmpTab1_CFill").Clear()

            daEmp.Fill(dsEmp, "rsEmpTab1_CFill")
            cmbemployee1.DataSource = dsEmp.Tables("rsEmpTab1_CFill")

            cmbemployee2.DataSource = dsEmp.Tables("rsEmpTab1_CFill")

            System.Windows.Forms.Application.DoEvents()

            daEmp = New OleDbDataAdapter("SELECT Distinct(EmpState) FROM Employee WHERE EmpState IS NOT NULL AND EmpState<>'' And IsSub=0", cnGlobal)
            If dsEmp.Tables("rsEmp_EFill") IsNot Nothing Then dsEmp.Tables("rsEmp_EFill").Clear()

            daEmp.Fill(dsEmp, "rsEmp_EFill")
            cmbstateemp1.DataSource = dsEmp.Tables("rsEmp_EFill")
            cmbstateemp2.DataSource = dsEmp.Tables("rsEmp_EFill")

            System.Windows.Forms.Application.DoEvents()

            daEmp = Nothing
            dsEmp.Dispose()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)

        End Try
    End Sub

    ''' <summary>
    ''' Picks the range option from both ends. Example: from "E01" with an empty "to" gives
    ''' OptAllEmployee; from "E01" with "to" "E09" gives OptFromEmployee. The tab is marked dirty
    ''' only when the "from" combo holds text.
    ''' </summary>
    Private Sub cmbemployee1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbemployee1.AfterCloseUp
        Try
            If cmbemployee1.Text.Trim.Length = 0 Or cmbemployee2.Text.Trim.Length = 0 Then
                OptAllEmployee.Checked = True
            End If
            If cmbemployee1.Text.Trim.Length <> 0 And cmbemployee2.Text.Trim.Length <> 0 Then
                OptFromEmployee.Checked = True
            End If
            If cmbemployee1.Text.Length <> 0 Then
                isDirtyEmpVen = True
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub

    ''' <summary>
    ''' Removes apostrophes from the typed text. If "from" has a value and "to" is blank, "to" gets
    ''' the trimmed "from" value, so picking one ID, e.g. "E05", gives the range "E05" to "E05". Not
    ''' binds tighter than And here, so the test reads as "from not blank and to blank".
    ''' </summary>
    Private Sub cmbemployee1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbemployee1.Leave
        cmbemployee1.Text = cmbemployee1.Text.Replace("'", "")
        If Not cmbemployee1.Text.Trim = "" And cmbemployee2.Text.Trim = "" Then
            cmbemployee2.Text = cmbemployee1.Text.Trim
            OptFromEmployee.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Passes the key to gp_ddkeyup; On Error Resume Next discards any error it raises.
    ''' </summary>
    Private Sub cmbemployee1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbemployee1.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbemployee1)
    End Sub
    ''' <summary>
    ''' The "to" end chooses "all" or "from" in a single If/Else from whether both ends are
    ''' non-blank. The tab is marked dirty when "to" has any text.
    ''' </summary>
    Private Sub cmbemployee2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbemployee2.AfterCloseUp
        Try
            If cmbemployee1.Text.Trim.Length = 0 Or cmbemployee2.Text.Trim.Length = 0 Then
                OptAllEmployee.Checked = True
            Else
                OptFromEmployee.Checked = True
            End If
            If cmbemployee2.Text.Length <> 0 Then
                isDirtyEmpVen = True
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub
    Private Sub cmbemployee2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbemployee2.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbemployee2)
    End Sub
    ''' <summary>
    ''' Same from/to rule for the states. Example: "CA" and "NY" give OptFromStateEmp; "CA" with an
    ''' empty "to" gives OptAllStateEmp.
    ''' </summary>
    Private Sub cmbstateemp1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstateemp1.AfterCloseUp
        Try
            If cmbstateemp1.Text.Trim.Length = 0 Or cmbstateemp2.Text.Trim.Length = 0 Then
                OptAllStateEmp.Checked = True
            End If
            If cmbstateemp1.Text.Trim.Length <> 0 And cmbstateemp2.Text.Trim.Length <> 0 Then
                OptFromStateEmp.Checked = True
            End If
            If cmbstateemp1.Text.Trim.Length <> 0 Then
                isDirtyEmpVen = True
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub

    Private Sub cmbstateemp1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbstateemp1.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbstateemp1)
    End Sub

    ''' <summary>
    ''' Removes apostrophes and, as with the employee pair, copies a lone "from" state into the
    ''' empty "to" combo so the range covers that one state.
    ''' </summary>
    Private Sub cmbstateemp1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstateemp1.Leave
        cmbstateemp1.Text = cmbstateemp1.Text.Replace("'", "")
        If Not cmbstateemp1.Text.Trim = "" And cmbstateemp2.Text.Trim = "" Then
            cmbstateemp2.Text = cmbstateemp1.Text.Trim
            OptFromStateEmp.Checked = True
        End If
    End Sub

    Private Sub cmbProjctn1_FilterCellValueChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.FilterCellValueChangedEventArgs) Handles cmbProjctn1.FilterCellValueChanged
    End Sub
    ''' <summary>
    ''' The caption uses the first entry of gs_Project_CusLabels, e.g. "Project" gives "Project ID",
    ''' and the column fills the width of the combo.
    ''' </summary>
    Private Sub cmbProjctn1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbProjctn1.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10)

        With e.Layout.Bands(0)
            .Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) & " ID"
            .Columns("ProjectID").Width = cmbProjctn1.Width
        End With
        fp_SetGridlayout(e)
    End Sub
    Private Sub cmbProjctn2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbProjctn2.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10)

        With e.Layout.Bands(0)
            .Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) & " ID"
            .Columns("ProjectID").Width = cmbProjctn2.Width
        End With
        fp_SetGridlayout(e)
    End Sub
    ''' <summary>
    ''' Checking the box disables cmdView, both project frames and chkAllocateItems; unchecking
    ''' enables them again. The project-control tab is marked dirty in both cases.
    ''' </summary>
    Private Sub ChkProjCnt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChkProjCnt.Click
        If ChkProjCnt.CheckState = 1 Then
            cmdView.Enabled = False
            FrPc1.Enabled = False
            FrPc2.Enabled = False
            chkAllocateItems.Enabled = False
            lblProjctn.Text = " Selected Records ="
        Else
            cmdView.Enabled = True
            FrPc1.Enabled = True
            FrPc2.Enabled = True
            chkAllocateItems.Enabled = True
            lblProjctn.Text = " Selected Records ="
        End If
        isDirtyProjctn = True

    End Sub

    Private Sub cmbProjctn1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbProjctn1.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbProjctn1)

    End Sub

    Private Sub cmbProjctn2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbProjctn2.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbProjctn2)
    End Sub

    ''' <summary>
    ''' Same from/to rule as the employee pair, but for the project-control range options and the
    ''' isDirtyProjctn flag.
    ''' </summary>
    Private Sub cmbProjctn1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProjctn1.AfterCloseUp

        Try
            If cmbProjctn1.Text.Trim.Length = 0 Or cmbProjctn2.Text.Trim.Length = 0 Then
                OptAllprojectctn.Checked = True
            End If
            If cmbProjctn1.Text.Trim.Length <> 0 And cmbProjctn2.Text.Trim.Length <> 0 Then
                OptFromprojectctn.Checked = True
            End If
            If cmbProjctn1.Text.Trim.Length <> 0 Then
                isDirtyProjctn = True
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub

    ''' <summary>
    ''' Removes apostrophes and copies a lone "from" project into the empty "to" combo, so the range
    ''' becomes that single project.
    ''' </summary>
    Private Sub cmbProjctn1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProjctn1.Leave
        cmbProjctn1.Text = cmbProjctn1.Text.Replace("'", "")
        If Not cmbProjctn1.Text.Trim = "" And cmbProjctn2.Text.Trim = "" Then
            cmbProjctn2.Text = cmbProjctn1.Text.Trim
            OptFromprojectctn.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The If/Else decides the final option. Example: "P1" and "P2" end with OptFromprojectctn;
    ''' "P1" with an empty "to" ends with OptAllprojectctn, even though the first line picked
    ''' "from".
    ''' </summary>
    Private Sub cmbProjctn2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProjctn2.AfterCloseUp
        Try
            OptFromprojectctn.Checked = True
            If cmbProjctn1.Text.Trim.Length = 0 Or cmbProjctn2.Text.Trim.Length = 0 Then
                OptAllprojectctn.Checked = True
            Else
                OptFromprojectctn.Checked = True
            End If
            If cmbProjctn2.Text.Trim.Length <> 0 Then
                isDirtyProjctn = True
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub

    ''' <summary>
    ''' Shows frmsplash without a modal loop, as an about box: the progress bar and label are hidden
    ''' and the close button is shown. The Finally block restores the default cursor even when the
    ''' dialog fails.
    ''' </summary>
    Private Sub lblAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Dim dlg As New frmsplash
            If Not dlg Is Nothing Then
                dlg.pbar.Visible = False
                dlg.lblProgress.Visible = False
                dlg.cmdClose.Visible = True
                dlg.Visible = True
                dlg.Show()
                dlg.BringToFront()
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Removes apostrophes from the "to" employee. Focus then goes straight to OptAllDateEmp,
    ''' whatever the tab order says; nothing is copied back to the "from" combo.
    ''' </summary>
    Private Sub cmbemployee2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbemployee2.Leave
        cmbemployee2.Text = cmbemployee2.Text.Replace("'", "")
        OptAllDateEmp.Focus()
    End Sub

End Class
