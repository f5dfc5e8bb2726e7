' Handles the expense-group range combos, a sort-by menu for the lookup combos, two
' currency-multiplier text boxes, and renaming of captions from configured labels. Leaving the
' first expense-group combo with the second empty copies the value across so the range covers one
' group; leaving the second moves focus to the refresh button. The currency boxes filter
' keystrokes by country on KeyPress, hand the box to chk_currency_data on Leave, and undo an
' unparsable or oversized value on Validating. fp_CustomLabelsOnMainUpdateLoad reads element 0 of
' each gs_*_CusLabels array and writes it into tab, option, checkbox and label captions.
Imports infragistics.Win.UltraWinExplorerBar
Imports System.ComponentModel
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Partial Public Class frmMainUpdate
    Inherits System.Windows.Forms.Form
    
    
    ''' <summary>
    ''' On Error Resume Next discards any exception raised by gp_ddkeyup, so a failing key handler
    ''' never reaches the user.
    ''' </summary>
    Private Sub cmbexpenseGrp1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbexpenseGrp1.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbexpenseGrp1)
    End Sub

    Private Sub cmbexpenseGrp2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbexpenseGrp2.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbexpenseGrp2)
    End Sub

    ''' <summary>
    ''' Apostrophes are stripped from the text first. If the second combo is blank, it gets the
    ''' trimmed first value and the expense-group range option is checked. For example, first
    ''' "TRAVEL" and second blank gives both "TRAVEL". The first combo's own text is not trimmed.
    ''' </summary>
    Private Sub cmbexpenseGrp1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbexpenseGrp1.Leave
        cmbexpenseGrp1.Text = cmbexpenseGrp1.Text.Replace("'", "")
        If cmbexpenseGrp1.Text.Trim <> "" And cmbexpenseGrp2.Text.Trim = "" Then
            cmbexpenseGrp2.Text = cmbexpenseGrp1.Text.Trim
            OptFromExpenseGrp.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Only apostrophes are removed here; nothing is copied back to the first combo. Focus then
    ''' moves to cmdRefresh.
    ''' </summary>
    Private Sub cmbexpenseGrp2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbexpenseGrp2.Leave
        cmbexpenseGrp2.Text = cmbexpenseGrp2.Text.Replace("'", "")
        cmdRefresh.Focus()
    End Sub

    ''' <summary>
    ''' Dispatches on the name of the focused control's parent, so the combo whose edit portion has
    ''' focus gets the ascending sort indicator. If no name matches, the click does nothing.
    ''' </summary>
    Private Sub MnuOther_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles MnuOther.ToolClick
        Select Case e.Tool.Key
            ' "ID" always sorts on column 0 of band 0 for every listed combo.
            Case "ID"
                Select Case ActiveControl.Parent.Name
                    Case "cmbemployee1"
                        cmbemployee1.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                    Case "cmbemployee2"
                        cmbemployee2.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                    Case "cmbemployeeGrp1"
                        cmbemployeeGrp1.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                    Case "cmbemployeeGrp2"
                        cmbemployeeGrp2.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                    Case "cmbclient1"
                        cmbclient1.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                    Case "cmbclient2"
                        cmbclient2.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                    Case "cmbproject1"
                        cmbproject1.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                    Case "cmbproject2"
                        cmbproject2.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                    Case "cmbcid1"
                        cmbcid1.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                    Case "cmbcid2"
                        cmbcid2.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                    Case "cmbeid1"
                        cmbeid1.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                    Case "cmbeid2"
                        cmbeid2.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                    Case "cmbActivity1"
                        cmbActivity1.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                    Case "cmbActivity2"
                        cmbActivity2.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                    Case "cmbActivityGrp1"
                        cmbActivityGrp1.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                    Case "cmbActivityGrp2"
                        cmbActivityGrp2.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                    Case "cmbexpense1"
                        cmbexpense1.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                    Case "cmbexpense2"
                        cmbexpense2.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                    Case "cmbexpenseGrp1"
                        cmbexpenseGrp1.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                    Case "cmbexpenseGrp2"
                        cmbexpenseGrp2.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                    Case "cmbProjctn1"
                        cmbProjctn1.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                    Case "cmbProjctn2"
                        cmbProjctn2.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                End Select
            ' "Name" sorts on column 1, except the two employee combos, which use column 2.
            ' cmbProjctn1 and cmbProjctn2 have no entry here, so "Name" leaves them unchanged.
            Case "Name"
                Select Case ActiveControl.Parent.Name
                    Case "cmbemployee1"
                        cmbemployee1.DisplayLayout.Bands(0).Columns(2).SortIndicator = SortIndicator.Ascending
                    Case "cmbemployee2"
                        cmbemployee2.DisplayLayout.Bands(0).Columns(2).SortIndicator = SortIndicator.Ascending
                    Case "cmbemployeeGrp1"
                        cmbemployeeGrp1.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
                    Case "cmbemployeeGrp2"
                        cmbemployeeGrp2.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
                    Case "cmbclient1"
                        cmbclient1.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
                    Case "cmbclient2"
                        cmbclient2.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
                    Case "cmbproject1"
                        cmbproject1.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
                    Case "cmbproject2"
                        cmbproject2.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
                    Case "cmbcid1"
                        cmbcid1.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
                    Case "cmbcid2"
                        cmbcid2.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
                    Case "cmbeid1"
                        cmbeid1.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
                    Case "cmbeid2"
                        cmbeid2.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
                    Case "cmbActivity1"
                        cmbActivity1.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
                    Case "cmbActivity2"
                        cmbActivity2.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
                    Case "cmbActivityGrp1"
                        cmbActivityGrp1.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
                    Case "cmbActivityGrp2"
                        cmbActivityGrp2.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
                    Case "cmbexpense1"
                        cmbexpense1.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
                    Case "cmbexpense2"
                        cmbexpense2.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
                    Case "cmbexpenseGrp1"
                        cmbexpenseGrp1.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
                    Case "cmbexpenseGrp2"
                        cmbexpenseGrp2.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
                End Select
        End Select
    End Sub


    ''' <summary>
    ''' Shared by both currency boxes. It selects Len(Text) characters from the current selection
    ''' start, which covers the whole text when the caret sits at position 0.
    ''' </summary>
    Private Sub txtCurMulEmp_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurMulEmp.Enter, txtCurMulAct.Enter
        Dim objText As TextBox

        objText = sender
        objText.SelectionLength = Len(objText.Text)
    End Sub

    Private Sub txtCurMulEmp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCurMulEmp.KeyPress, txtCurMulAct.KeyPress
        'For Numeric Text Boxes enter numbers and backspace
        Dim KeyAscii As Short = Asc(e.KeyChar)

        ' ToUpper makes the country test case-insensitive. Tab passes through, and "." is rejected
        ' because this branch uses the comma as the decimal separator.
        If gs_CountrySetting.ToUpper = "FINLAND" Then
            Select Case KeyAscii
                Case 9 'TAB
                Case 46 ' DOT
                    e.Handled = True
                Case Else
                    ' Every other key goes to gp_DoNumKeyPressFinland. The key is swallowed when
                    ' KeyAscii is 0 after the call.
                    gp_DoNumKeyPressFinland(sender, KeyAscii)
                    If KeyAscii = 0 Then
                        e.Handled = True
                    End If
            End Select
        Else
            ' Here "." is the decimal point, so comma (44) is rejected. Tab passes untouched.
            Select Case KeyAscii
                Case 9 'TAB
                Case 44 ' Comma
                    e.Handled = True
                Case Else
                    ' Digits and "." are accepted and everything else is rejected. For example,
                    ' "7" leaves Handled False, while "a" sets it True.
                    If Char.IsDigit(e.KeyChar) Or e.KeyChar = "." Then ' Decimal point
                        e.Handled = False
                    Else
                        e.Handled = True
                    End If
                    ' Backspace is checked after the digit test, so it overrides the rejection set
                    ' just above.
                    If KeyAscii = 8 Then 'Backspace
                        e.Handled = False
                    End If
                    If KeyAscii = 0 Then
                        e.Handled = True
                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' The text box is passed to chk_currency_data typed as Control.
    ''' </summary>
    Private Sub txtCurMulEmp_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurMulEmp.Leave, txtCurMulAct.Leave
        Dim objText As TextBox
        Dim objControl As Control
        objText = sender
        objControl = objText
        chk_currency_data(objControl)
        objText = objControl
    End Sub
    ''' <summary>
    ''' Shared by both currency boxes. e.Cancel is set False on every path, so focus can always
    ''' leave; bad input is reverted instead of blocked.
    ''' </summary>
    Private Sub txtCurMulEmp_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCurMulEmp.Validating, txtCurMulAct.Validating
        Dim objText As TextBox
        objText = CType(sender, TextBox)
        Try
            If IsDBNull(objText.Text) Then Exit Sub
            ' An empty box is accepted without any numeric check.
            If objText.Text = String.Empty Then Exit Sub
            ' CDbl parses with the current culture. A value above 922337203685477.5 reverts to the
            ' text before the last edit.
            If CDbl(objText.Text) > 922337203685477.5 Then
                objText.Undo()
                e.Cancel = False
            End If
        Catch exp As Exception
            objText.Undo()
            e.Cancel = False
        End Try
    End Sub

    ''' <summary>
    ''' Every caption uses element 0 of its gs_*_CusLabels array. The tab-page texts are padded with
    ''' spaces on both sides.
    ''' </summary>
    Private Sub fp_CustomLabelsOnMainUpdateLoad()
        UltraTabPageControl1.Text = "   " & gs_Employee_CusLabels(0) & "/" & gs_Vendor_CusLabels(0) & "   "
        UltraTabPageControl2.Text = "    " & gs_Client_CusLabels(0) & "    "
        UltraTabPageControl3.Text = "   " & gs_ActivityCode_CusLabels(0) & "   "
        UltraTabPageControl4.Text = "   " & gs_ExpenseCode_CusLabels(0) & "   "
        UltraTabPageControl5.Text = "    " & gs_Project_CusLabels(0) & "    "
        UltraTabPageControl6.Text = "   " & gs_Project_CusLabels(0) & " Control   "

        ' Tabs are looked up by key, and only the default word inside the current caption is
        ' replaced. With a project label of "Job", "Project List" becomes "Job List". A second
        ' call then finds no "Project" and leaves it as is.
        UltraTabControl1.Tabs("Project List").Text = UltraTabControl1.Tabs("Project List").Text.Replace("Project", gs_Project_CusLabels(0))
        UltraTabControl1.Tabs("Client List").Text = UltraTabControl1.Tabs("Client List").Text.Replace("Client", gs_Client_CusLabels(0))
        UltraTabControl1.Tabs("Activity Codes").Text = UltraTabControl1.Tabs("Activity Codes").Text.Replace("Activity", gs_ActivityCode_CusLabels(0))
        UltraTabControl1.Tabs("Employee/Vendor").Text = UltraTabControl1.Tabs("Employee/Vendor").Text.Replace("Employee/Vendor", gs_Employee_CusLabels(0) & "/" & gs_Vendor_CusLabels(0))
        UltraTabControl1.Tabs("Expense Codes").Text = UltraTabControl1.Tabs("Expense Codes").Text.Replace("Expense", gs_ExpenseCode_CusLabels(0))
        UltraTabControl1.Tabs("Project Control").Text = UltraTabControl1.Tabs("Project Control").Text.Replace("Project", gs_Project_CusLabels(0))
        UltraTabControl1.Tabs("Employee Control").Text = UltraTabControl1.Tabs("Employee Control").Text.Replace("Employee", gs_Employee_CusLabels(0))

        ' Employee captions over 8 characters keep 8 and gain "..", so "Contractor" (10) becomes
        ' "Contract..".
        OptEmployee.Text = gs_Employee_CusLabels(0)
        If OptEmployee.Text.Length > 8 Then
            OptEmployee.Text = OptEmployee.Text.Remove(8)
            OptEmployee.Text += ".."
        End If
        ' Vendor captions are tested against 8 but cut to 6, so "Suppliers" (9) becomes
        ' "Suppli..". A 7- or 8-character label is kept whole.
        OptVendor.Text = gs_Vendor_CusLabels(0)
        If OptVendor.Text.Length > 8 Then
            OptVendor.Text = OptVendor.Text.Remove(6)
            OptVendor.Text += ".."
        End If
        ' Replace only changes the default word if it is still in the caption, so these checkbox
        ' texts keep their surrounding wording.
        ChkEmpVen.Text = ChkEmpVen.Text.Replace("Employee", gs_Employee_CusLabels(0))
        chkVendor.Text = chkVendor.Text.Replace("Vendor", gs_Vendor_CusLabels(0))
        ' Both branches produce the label plus " Grp", so the length test does not change the
        ' result; the same holds for the vendor, activity and expense tests below.
        If gs_Employee_CusLabels(0).Length > 2 Then
            OptEmpGrp.Text = gs_Employee_CusLabels(0) + " Grp"
        Else
            OptEmpGrp.Text = gs_Employee_CusLabels(0) + " Grp"
        End If
        If gs_Vendor_CusLabels(0).Length > 2 Then
            OptVenGrp.Text = gs_Vendor_CusLabels(0) + " Grp"
        Else
            OptVenGrp.Text = gs_Vendor_CusLabels(0) + " Grp"
        End If
        ' The ID, Since and Grp labels follow whichever of the vendor or employee options is
        ' checked. If neither is checked, they keep their current text.
        If OptVendor.Checked Then
            ' chkVendor was already replaced above, so this finds "Vendor" again only if the
            ' vendor label itself contains that word.
            chkVendor.Text = chkVendor.Text.Replace("Vendor", gs_Vendor_CusLabels(0))
            If gs_Vendor_CusLabels(0).Length > 2 Then
                Label30.Text = gs_Vendor_CusLabels(0) + " ID"
                Label26.Text = gs_Vendor_CusLabels(0) + " Since"
                Label35.Text = gs_Vendor_CusLabels(0) + " Grp"
            Else
                Label30.Text = gs_Vendor_CusLabels(0) + " ID"
                Label26.Text = gs_Vendor_CusLabels(0) + " Since"
                Label35.Text = gs_Vendor_CusLabels(0) + " Grp"
            End If
        ElseIf OptEmployee.Checked Then
            If gs_Employee_CusLabels(0).Length > 2 Then
                Label30.Text = gs_Employee_CusLabels(0) + " ID"
                Label26.Text = gs_Employee_CusLabels(0) + " Since"
                Label35.Text = gs_Employee_CusLabels(0) + " Grp"
            Else
                Label30.Text = gs_Employee_CusLabels(0) + " ID"
                Label26.Text = gs_Employee_CusLabels(0) + " Since"
                Label35.Text = gs_Employee_CusLabels(0) + " Grp"
            End If
        End If

        ' Client checkboxes keep their wording with the word swapped, while the ID and Since
        ' labels are rebuilt from the client label alone.
        ChkClient.Text = ChkClient.Text.Replace("Client", gs_Client_CusLabels(0))
        ChkClientAddress.Text = ChkClientAddress.Text.Replace("Client", gs_Client_CusLabels(0))
        ChkClientContact.Text = ChkClientContact.Text.Replace("Client", gs_Client_CusLabels(0))
        Label7.Text = gs_Client_CusLabels(0) + " ID"
        Label6.Text = gs_Client_CusLabels(0) + " Since"

        ' The activity option gets the bare label, and its group option appends " Groups".
        ChkActivity.Text = ChkActivity.Text.Replace("Activity", gs_ActivityCode_CusLabels(0))
        optActiivty.Text = gs_ActivityCode_CusLabels(0)
        optActiivtyGrp.Text = gs_ActivityCode_CusLabels(0) + " Groups"
        If gs_ActivityCode_CusLabels(0).Length > 2 Then
            Label32.Text = gs_ActivityCode_CusLabels(0) + " ID"
            Label33.Text = gs_ActivityCode_CusLabels(0) + " Grp"
        Else
            Label32.Text = gs_ActivityCode_CusLabels(0) + " ID"
            Label33.Text = gs_ActivityCode_CusLabels(0) + " Grp"
        End If


        ' The expense captions follow the same pattern as the activity ones, with the expense
        ' label.
        ChkExpense.Text = ChkExpense.Text.Replace("Expense", gs_ExpenseCode_CusLabels(0))
        optExpense.Text = gs_ExpenseCode_CusLabels(0)
        optExpenseGrp.Text = gs_ExpenseCode_CusLabels(0) + " Groups"
        If gs_ExpenseCode_CusLabels(0).Length > 2 Then
            Label38.Text = gs_ExpenseCode_CusLabels(0) + " ID"
            Label36.Text = gs_ExpenseCode_CusLabels(0) + " Grp"
        Else
            Label38.Text = gs_ExpenseCode_CusLabels(0) + " ID"
            Label36.Text = gs_ExpenseCode_CusLabels(0) + " Grp"
        End If

        ChkProject.Text = ChkProject.Text.Replace("Project", gs_Project_CusLabels(0))

        ' These captions are overwritten outright with the bare label, not substituted. ChkBPR
        ' takes element 0 of gs_Budget_Cuslabels.
        Label11.Text = gs_Project_CusLabels(0)
        Label13.Text = gs_Client_CusLabels(0)
        Label14.Text = gs_Employee_CusLabels(0)
        ChkBPR.Text = gs_Budget_Cuslabels(0)

        ' The control-tab checkboxes keep their wording with only the project or employee word
        ' swapped.
        ChkProjCnt.Text = ChkProjCnt.Text.Replace("Project", gs_Project_CusLabels(0))
        ChkEmpCnt.Text = ChkEmpCnt.Text.Replace("Employee", gs_Employee_CusLabels(0))

        ' The project-control frame and its ID labels use the project and employee labels. The
        ' employee checkbox gets a "(s)" suffix.
        FrPc1.Text = FrPc1.Text.Replace("Project", gs_Project_CusLabels(0))
        Label31.Text = gs_Project_CusLabels(0) & " ID"
        lblEmpID.Text = gs_Employee_CusLabels(0) & " ID"
        ChkPCEmp.Text = gs_Employee_CusLabels(0) & "(s)"
        ChkPCAct.Text = gs_ActivityCode_CusLabels(0)
        ChkPCExp.Text = gs_ExpenseCode_CusLabels(0)

        ' The project checkbox also gets "(s)", while the expense and activity checkboxes show the
        ' bare label.
        ChkProj.Text = gs_Project_CusLabels(0) & "(s)"
        ChkExp.Text = gs_ExpenseCode_CusLabels(0)
        ChkAct.Text = gs_ActivityCode_CusLabels(0)

    End Sub

End Class
