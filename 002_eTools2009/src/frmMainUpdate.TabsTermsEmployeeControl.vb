' Keeps the update form's tabs, filter controls and View/Send buttons in step as the user picks
' record types and from/to ranges. Each tab has an "all records" checkbox, optional from/to combos
' and a dirty flag that edits set. When the user leaves a tab, SelectedTabChanged calls
' fp_BuildSQLString for that tab if its flag is set, then clears the flag. The tab's SQL string
' field, such as sSQLTR, then decides whether View and Send are switched on the next time the tab
' is shown. The combos strip apostrophes when left, select their text when entered, and pass
' keystrokes to gp_ddkeyup.
Imports System
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Collections.Generic
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Partial Public Class frmMainUpdate
    Inherits System.Windows.Forms.Form

#Region "tab management"
    ''' <summary>
    ''' Works in two passes: first it sets the buttons and focus for the tab just selected, then it
    ''' rebuilds the SQL for the tab just left. Because of that order, the button check for the new
    ''' tab reads the SQL string built when that tab was last left, never one rebuilt in this call.
    ''' </summary>
    Private Sub UltraTabControl1_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles UltraTabControl1.SelectedTabChanged
        Try
            ' A Static local is set up only on the first call and keeps its value between calls.
            ' It starts as the first tab, the one selected when the form opens, and then holds the
            ' tab that was selected when this handler last ran: either way, the tab now being left.
            Static prevTab As Object = Me.UltraTabControl1.Tabs(0)
            ' On a tab whose "all" checkbox is checked, View and Send are turned off. Otherwise
            ' they are turned on only when that tab's SQL string is non-empty, and an empty string
            ' leaves them as they were. For example, moving to Terms with chkTerms unchecked and
            ' sSQLTR = "" keeps whatever state the previous tab left.
            Select Case Me.UltraTabControl1.SelectedTab.Key
                Case "Client List"
                    If ChkClient.CheckState = CheckState.Checked Then
                        cmdView.Enabled = False
                        cmdSend.Enabled = False
                    Else
                        If sSQLCl <> "" Then
                            cmdView.Enabled = True
                            cmdSend.Enabled = True
                        End If
                    End If

                    ' Client List, Activity Codes and Project List focus their checkbox whether or
                    ' not it is checked. The other tabs do so only in the unchecked branch.
                    ChkClient.Focus()
                    ' Every case makes group 0 of the navigator's explorer bar the active one.
                    frmNavigator.DefInstance.UltraExplorerBar1.Groups(0).Active = True

                Case "Employee/Vendor"
                    If ChkEmpVen.CheckState = CheckState.Checked Then
                        cmdView.Enabled = False
                        cmdSend.Enabled = False
                    Else
                        If sSQLEV <> "" Then
                            cmdView.Enabled = True
                            cmdSend.Enabled = True
                        End If
                        ChkEmpVen.Focus()
                    End If
                    frmNavigator.DefInstance.UltraExplorerBar1.Groups(0).Active = True

                Case "Activity Codes"
                    If ChkActivity.CheckState = CheckState.Checked Then
                        cmdView.Enabled = False
                        cmdSend.Enabled = False
                    Else
                        If sSQLAc <> "" Then
                            cmdView.Enabled = True
                            cmdSend.Enabled = True
                        End If
                    End If
                    ChkActivity.Focus()
                    frmNavigator.DefInstance.UltraExplorerBar1.Groups(0).Active = True

                Case "Expense Codes"
                    If ChkExpense.CheckState = CheckState.Checked Then
                        cmdView.Enabled = False
                        cmdSend.Enabled = False
                    Else
                        If sSQLEx <> "" Then
                            cmdView.Enabled = True
                            cmdSend.Enabled = True
                        End If
                        ChkExpense.Focus()
                    End If
                    frmNavigator.DefInstance.UltraExplorerBar1.Groups(0).Active = True

                Case "Project List"
                    If ChkProject.CheckState = CheckState.Checked Then
                        cmdView.Enabled = False
                        cmdSend.Enabled = False
                    Else
                        If sSQLPr <> "" Then
                            cmdView.Enabled = True
                            cmdSend.Enabled = True
                        End If
                    End If
                    ChkProject.Focus()
                    frmNavigator.DefInstance.UltraExplorerBar1.Groups(0).Active = True

                Case "Project Control"
                    If ChkProjCnt.CheckState = CheckState.Checked Then
                        cmdView.Enabled = False
                        cmdSend.Enabled = False
                    Else
                        If sSQLPC <> "" Then
                            cmdView.Enabled = True
                            cmdSend.Enabled = True
                        End If
                        ChkProjCnt.Focus()
                    End If
                    frmNavigator.DefInstance.UltraExplorerBar1.Groups(0).Active = True

                ' This tab's dirty flag is isDirtEmpctn, set by ChkEmpCnt_Click and the EmpC combo
                ' handlers below.
                Case "Employee Control"
                    If ChkEmpCnt.CheckState = CheckState.Checked Then
                        cmdView.Enabled = False
                        cmdSend.Enabled = False
                    Else
                        If sSQLEC <> "" Then
                            cmdView.Enabled = True
                            cmdSend.Enabled = True
                        End If
                        ChkEmpCnt.Focus()
                    End If
                    frmNavigator.DefInstance.UltraExplorerBar1.Groups(0).Active = True


                Case "Terms"
                    If Me.chkTerms.CheckState = CheckState.Checked Then
                        cmdView.Enabled = False
                        cmdSend.Enabled = False
                    Else
                        If sSQLTR <> "" Then
                            cmdView.Enabled = True
                            cmdSend.Enabled = True
                        End If
                        Me.chkTerms.Focus()
                    End If
                    frmNavigator.DefInstance.UltraExplorerBar1.Groups(0).Active = True
            End Select

            ' prevTab is typed Object, so .key is resolved late, and VB's case-insensitive member
            ' lookup finds the tab's Key. SQL is rebuilt only for a tab marked dirty, and the flag
            ' is cleared only after fp_BuildSQLString returns. If the build throws, the flag stays
            ' set, so the next tab change tries again.
            Select Case prevTab.key
                Case "Employee/Vendor"
                    If isDirtyEmpVen Then
                        Cursor.Current = Cursors.WaitCursor
                        fp_BuildSQLString("EmpVen")
                        Cursor.Current = Cursors.Default
                        isDirtyEmpVen = False
                    End If

                Case "Client List"
                    If isDirtyClient Then
                        Cursor.Current = Cursors.WaitCursor
                        fp_BuildSQLString("CLIENT")
                        Cursor.Current = Cursors.Default
                        isDirtyClient = False
                    End If

                Case "Project List"
                    If isDirtyProject Then
                        Cursor.Current = Cursors.WaitCursor
                        fp_BuildSQLString("PROJ")
                        Cursor.Current = Cursors.Default
                        isDirtyProject = False
                    End If

                Case "Activity Codes"
                    If isDirtyActivity Then
                        Cursor.Current = Cursors.WaitCursor
                        fp_BuildSQLString("ACTIVITY")
                        Cursor.Current = Cursors.Default
                        isDirtyActivity = False
                    End If

                Case "Expense Codes"
                    If isDirtyExpense Then
                        Cursor.Current = Cursors.WaitCursor
                        fp_BuildSQLString("EXP")
                        Cursor.Current = Cursors.Default
                        isDirtyExpense = False
                    End If


                Case "Project Control"
                    If isDirtyProjctn Then
                        Cursor.Current = Cursors.WaitCursor
                        fp_BuildSQLString("Projctn")
                        Cursor.Current = Cursors.Default
                        isDirtyProjctn = False
                    End If
                Case "Employee Control"
                    ' The flag here is isDirtEmpctn, not an isDirty name like the others, and the
                    ' key passed is "EmpCtn".
                    If isDirtEmpctn Then
                        Cursor.Current = Cursors.WaitCursor
                        fp_BuildSQLString("EmpCtn")
                        Cursor.Current = Cursors.Default
                        isDirtEmpctn = False
                    End If

                Case "Terms"
                    If isDirtyTerms Then
                        Cursor.Current = Cursors.WaitCursor
                        fp_BuildSQLString("Terms")
                        Cursor.Current = Cursors.Default
                        isDirtyTerms = False

                    End If

            End Select


            ' Recorded last so the next change treats this tab as the one being left. If an
            ' exception skips this line, prevTab still holds the older tab, and that tab is
            ' treated as the one being left on the next change.
            prevTab = Me.UltraTabControl1.SelectedTab

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
        End Try
    End Sub

    ''' <summary>
    ''' When focus moves into the tab control, it goes to the current tab's "all" checkbox. There is
    ''' no case for Employee Control, so entering on that tab leaves focus where the control puts
    ''' it.
    ''' </summary>
    Private Sub UltraTabControl1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles UltraTabControl1.Enter
        Try
            Select Case Me.UltraTabControl1.SelectedTab.Key
                Case "Client List"
                    ChkClient.Focus()
                Case "Project List"
                    ChkProject.Focus()
                Case "Activity Codes"
                    ChkActivity.Focus()
                Case "Expense Codes"
                    ChkExpense.Focus()
                Case "Employee/Vendor"
                    ChkEmpVen.Focus()
                Case "Project Control"
                    ChkProjCnt.Focus()
                Case "Terms"
                    chkTerms.Focus()
            End Select
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
        End Try
    End Sub

    ''' <summary>
    ''' The two conditions are complements: with either combo blank the "all" option is chosen, and
    ''' with both filled the range option is chosen. VB's Or and And evaluate both sides here.
    ''' </summary>
    Private Sub cmbTerms1_AfterCloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTerms1.AfterCloseUp
        Try
            If Me.cmbTerms1.Text.Trim.Length = 0 Or Me.cmbTerms2.Text.Trim.Length = 0 Then
                Me.OptAllTerms.Checked = True
            End If
            If Me.cmbTerms1.Text.Trim.Length <> 0 And Me.cmbTerms2.Text.Trim.Length <> 0 Then
                Me.OptFromTerms.Checked = True
            End If


            ' The Integer length is used as a Boolean: any non-zero length counts as True, so only
            ' a non-blank first combo marks Terms dirty.
            If Me.cmbTerms1.Text.Trim.Length Then
                isDirtyTerms = True
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by both Terms combos. sender is late-bound, so this relies on each combo exposing
    ''' Textbox.
    ''' </summary>
    Private Sub cmbTerms1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTerms2.Enter, cmbTerms1.Enter
        ' Sets the selection length to the text length, so with the caret at the start the whole
        ' entry is selected and typing replaces it.
        sender.Textbox.SelectionLength = Len(sender.Text)
    End Sub

    ''' <summary>
    ''' Shared layout for both Terms dropdowns. Band 0 of the bound data must have TermID and
    ''' GraceDays columns, and this handler has no Try around the lookups.
    ''' </summary>
    Private Sub cmbTerms1_InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs) Handles cmbTerms2.InitializeLayout, cmbTerms1.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10)

        Dim ultraGridBand As UltraGridBand = e.Layout.Bands(0)
        ultraGridBand.Columns("TermID").Hidden = True
        ultraGridBand.Columns("GraceDays").Header.Caption = "Grace Days"
        ultraGridBand = Nothing

        ' Applied after the column changes above, for both dropdowns.
        fp_SetGridlayout(e)
    End Sub

    ''' <summary>
    ''' Both Terms combos pass their keystrokes to gp_ddkeyup. The empty Catch drops any error
    ''' without a message.
    ''' </summary>
    Private Sub cmbTerms1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTerms2.KeyUp, cmbTerms1.KeyUp
        Try
            Dim cmb As UltraCombo = DirectCast(sender, UltraCombo)
            gp_ddkeyup(e, cmb)
            sender = DirectCast(cmb, System.Object)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Every apostrophe is removed from the typed text.
    ''' </summary>
    Private Sub cmbTerms1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTerms1.Leave
        sender.Text = sender.Text.Replace("'", "")
        ' A From value with a blank To becomes a one-value range. For example, From "Net30" and To
        ' "" leave To as "Net30", and the range option is selected. Leaving the combo does not set
        ' isDirtyTerms; only the close-up and checkbox handlers do.
        If sender.Text.Trim <> "" And Me.cmbTerms2.Text.Trim = "" Then
            Me.cmbTerms2.Text = sender.Text.Trim
            Me.OptFromTerms.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The first assignment is overridden by the If below. The end state matches
    ''' cmbTerms1_AfterCloseUp: range only when both combos have text.
    ''' </summary>
    Private Sub cmbTerms2_AfterCloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTerms2.AfterCloseUp
        Try

            Me.OptFromTerms.Checked = True

            If Me.cmbTerms1.Text.Trim.Length = 0 Or Me.cmbTerms2.Text.Trim.Length = 0 Then
                Me.OptAllTerms.Checked = True

            Else
                Me.OptFromTerms.Checked = True
            End If


            ' As in cmbTerms1_AfterCloseUp, the length acts as a Boolean, so only a non-blank
            ' second combo marks Terms dirty.
            If Me.cmbTerms2.Text.Trim.Length Then
                isDirtyTerms = True
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike cmbTerms1_Leave, this only strips apostrophes and never fills the other combo.
    ''' </summary>
    Private Sub cmbTerms2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTerms2.Leave
        sender.Text = sender.Text.Replace("'", "")
    End Sub

    ''' <summary>
    ''' Checking "all" disables View and the Terms filter box. Unchecking re-enables View but leaves
    ''' cmdSend alone. The label text is the same in both branches. Any change marks Terms dirty, so
    ''' the SQL is rebuilt when the tab is left.
    ''' </summary>
    Private Sub chkTerms_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTerms.CheckedChanged
        If Me.chkTerms.CheckState = CheckState.Checked Then
            cmdView.Enabled = False
            gbTerms.Enabled = False
            Me.lblTerms.Text = " Selected Records ="

        Else
            cmdView.Enabled = True
            gbTerms.Enabled = True
            Me.lblTerms.Text = " Selected Records ="
        End If

        isDirtyTerms = True
    End Sub

#End Region

#Region "Employee/vendor"
    ''' <summary>
    ''' The branch depends on which group radio is set. With employees selected, ChkEmpVen's state,
    ''' not chkVendor's, toggles Frev4, FrEmpFil and txtCurMulEmp. With vendors selected, chkVendor
    ''' toggles Frev1 to Frev3, FrEmpFil, View, ChkSecurity and txtCurMulEmp. Both branches mark the
    ''' tab dirty.
    ''' </summary>
    Private Sub chkVendor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVendor.Click
        If OptEmpGrp.Checked = True Then
            If ChkEmpVen.CheckState = CheckState.Checked Then
                Me.Frev4.Enabled = False
                Me.FrEmpFil.Enabled = False
                txtCurMulEmp.Enabled = False
            Else
                Me.Frev4.Enabled = True
                Me.FrEmpFil.Enabled = True
                txtCurMulEmp.Enabled = True
            End If
        Else
            If chkVendor.CheckState = CheckState.Checked Then
                FrEmpFil.Enabled = False
                Me.Frev1.Enabled = False
                Me.Frev2.Enabled = False
                Me.Frev3.Enabled = False
                lblempven.Text = "Selected Records ="
                cmdView.Enabled = False
                ChkSecurity.Enabled = False
                txtCurMulEmp.Enabled = False
            Else
                FrEmpFil.Enabled = True
                Me.Frev1.Enabled = True
                Me.Frev2.Enabled = True
                Me.Frev3.Enabled = True
                cmdView.Enabled = True
                ChkSecurity.Enabled = True
                txtCurMulEmp.Enabled = True
            End If
        End If
        isDirtyEmpVen = True
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires on the radio being cleared, so each handler acts only when its own
    ''' radio is now checked. Vendors show chkVendor and hide ChkEmpVen.
    ''' </summary>
    Private Sub OptVenGrp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptVenGrp.CheckedChanged
        If OptVenGrp.Checked = True Then
            ChkEmpVen.Visible = False
            chkVendor.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The mirror of OptVenGrp_CheckedChanged: employees show ChkEmpVen and hide chkVendor.
    ''' </summary>
    Private Sub OptEmpGrp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptEmpGrp.CheckedChanged
        If OptEmpGrp.Checked = True Then
            chkVendor.Visible = False
            ChkEmpVen.Visible = True
        End If
    End Sub
#End Region

#Region "Employee Control"
    ''' <summary>
    ''' Unlike chkTerms_CheckedChanged, this also toggles Send and ChkAllitems together with the two
    ''' filter groups. The label text is the same either way.
    ''' </summary>
    Private Sub ChkEmpCnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkEmpCnt.Click
        If Me.ChkEmpCnt.CheckState = CheckState.Checked Then
            cmdView.Enabled = False
            cmdSend.Enabled = False
            GrEc1.Enabled = False
            GrEc2.Enabled = False
            ChkAllitems.Enabled = False
            lblEmpctn.Text = " Selected Records ="

        Else
            cmdView.Enabled = True
            cmdSend.Enabled = True
            GrEc1.Enabled = True
            GrEc2.Enabled = True
            ChkAllitems.Enabled = True
            lblEmpctn.Text = " Selected Records ="
        End If

        isDirtEmpctn = True

    End Sub

    ''' <summary>
    ''' Same rule as the Terms combos. Either box blank chooses all employees, and both filled
    ''' choose the range. Only a non-blank From marks the tab dirty.
    ''' </summary>
    Private Sub cmbEmpCFrom_AfterCloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEmpCFrom.AfterCloseUp
        Try

            If Me.cmbEmpCFrom.Text.Trim.Length = 0 Or Me.cmbEmpCTo.Text.Trim.Length = 0 Then
                Me.OptAllEmpCtn.Checked = True
            End If
            If Me.cmbEmpCFrom.Text.Trim.Length <> 0 And Me.cmbEmpCTo.Text.Trim.Length <> 0 Then
                Me.OptfromEmpctn.Checked = True
            End If

            If Me.cmbEmpCFrom.Text.Trim.Length Then
                isDirtEmpctn = True
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub

    ''' <summary>
    ''' The range option set first is overridden whenever either combo is blank. Only a non-blank To
    ''' marks the tab dirty.
    ''' </summary>
    Private Sub cmbEmpCTo_AfterCloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEmpCTo.AfterCloseUp
        Try
            Me.OptfromEmpctn.Checked = True

            If Me.cmbEmpCFrom.Text.Trim.Length = 0 Or Me.cmbEmpCTo.Text.Trim.Length = 0 Then
                Me.OptAllEmpCtn.Checked = True

            Else
                Me.OptfromEmpctn.Checked = True
            End If

            If Me.cmbEmpCTo.Text.Trim.Length Then
                isDirtEmpctn = True
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the named control rather than sender, so this handler serves only cmbEmpCFrom.
    ''' </summary>
    Private Sub cmbEmpCFrom_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEmpCFrom.Enter
        cmbEmpCFrom.Textbox.SelectionLength = Len(cmbEmpCFrom.Text)
    End Sub

    ''' <summary>
    ''' Band 0 must have an EmployeeID column. Its width is set to the From combo's width.
    ''' </summary>
    Private Sub cmbEmpCFrom_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbEmpCFrom.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10)

        Dim ultraGridBand As UltraGridBand = e.Layout.Bands(0)
        ultraGridBand.Columns("EmployeeID").Header.Caption = "EmployeeID"
        ultraGridBand.Columns("EmployeeID").Width = Me.cmbEmpCFrom.Width
        ultraGridBand = Nothing
        fp_SetGridlayout(e)
    End Sub

    Private Sub cmbEmpCTo_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEmpCTo.Enter
        cmbEmpCTo.Textbox.SelectionLength = Len(cmbEmpCTo.Text)
    End Sub

    ''' <summary>
    ''' Also sizes the column from cmbEmpCFrom, not cmbEmpCTo, so both dropdowns share the From
    ''' combo's width.
    ''' </summary>
    Private Sub cmbEmpCTo_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbEmpCTo.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10)
        Dim ultraGridBand As UltraGridBand = e.Layout.Bands(0)
        ultraGridBand.Columns("EmployeeID").Header.Caption = "EmployeeID"
        ultraGridBand.Columns("EmployeeID").Width = Me.cmbEmpCFrom.Width
        ultraGridBand = Nothing
        fp_SetGridlayout(e)
    End Sub

    Private Sub cmbEmpCTo_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbEmpCTo.KeyUp
        ' On Error Resume Next carries on past any failing statement, so key handling errors are
        ' never reported.
        On Error Resume Next
        Dim cmb As UltraCombo = cmbEmpCTo
        gp_ddkeyup(e, cmb)
        cmbEmpCTo = cmb
    End Sub

    ''' <summary>
    ''' After stripping apostrophes, focus moves on to ChkProj.
    ''' </summary>
    Private Sub cmbEmpCTo_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEmpCTo.Leave
        cmbEmpCTo.Text = cmbEmpCTo.Text.Replace("'", "")
        ChkProj.Focus()
    End Sub

    Private Sub cmbEmpCFrom_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbEmpCFrom.KeyUp
        On Error Resume Next
        Dim cmb As UltraCombo = cmbEmpCFrom
        gp_ddkeyup(e, cmb)
        cmbEmpCFrom = cmb

    End Sub

    ''' <summary>
    ''' Same rule as cmbTerms1_Leave. Apostrophes are removed, and a From value with a blank To is
    ''' copied across, choosing the range option. The tab is not marked dirty here.
    ''' </summary>
    Private Sub cmbEmpCFrom_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEmpCFrom.Leave
        cmbEmpCFrom.Text = cmbEmpCFrom.Text.Replace("'", "")

        If cmbEmpCFrom.Text.Trim <> "" And Me.cmbEmpCTo.Text.Trim = "" Then
            cmbEmpCTo.Text = cmbEmpCFrom.Text.Trim
            Me.OptfromEmpctn.Checked = True
        End If

    End Sub

#End Region

End Class
