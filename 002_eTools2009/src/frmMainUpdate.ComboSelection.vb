' Event handlers on the main update form keep each filter panel's paired combo boxes and their
' option buttons consistent as the user edits them, and record which panels changed. Leaving the
' first box of a pair strips apostrophes and copies its value into an empty second box. Closing
' either dropdown picks the OptAll… or OptFrom… option, depending on whether both boxes hold text.
' The handlers set the isDirtyClient, isDirtyProject, isDirtyActivity and isDirtyExpense flags
' shared with the rest of the class, and several panels feed the same isDirtyProject flag. Check
' boxes on the expense and activity panels disable their range controls, and the refresh button
' maps the selected tab's key to a code passed to fp_BuildSQLString.
#Region "Imports"
Imports System.IO.Path
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Shared
Imports BQTimeLock100Net
#End Region

Partial Public Class frmMainUpdate
    Inherits System.Windows.Forms.Form
#Region "Expense Codes"

    ''' <summary>
    ''' When optExpenseGrp is on, checking ChkExpense disables FrEC3, GroupBox2 and txtCurMulExp.
    ''' Otherwise it disables FrEC1, FrEC2, GroupBox2, cmdView and txtCurMulExp. The branch is
    ''' chosen by optExpenseGrp at the moment of the click, and unchecking re-enables only the
    ''' controls of that same branch.
    ''' </summary>
    Private Sub ChkExpense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkExpense.Click
        ' In the group branch, FrEC1, FrEC2, cmdView and LblExpense are left exactly as they are.
        If optExpenseGrp.Checked = True Then
            If ChkExpense.CheckState = CheckState.Checked Then
                FrEC3.Enabled = False
                GroupBox2.Enabled = False
                txtCurMulExp.Enabled = False
            Else
                FrEC3.Enabled = True
                GroupBox2.Enabled = True
                txtCurMulExp.Enabled = True
            End If
        Else
            If ChkExpense.CheckState = CheckState.Checked Then
                ' The label text is set only when checking; the Else branch does not change it, so
                ' it keeps this text after the box is unchecked.
                LblExpense.Text = " Selected Records ="
                FrEC1.Enabled = False
                FrEC2.Enabled = False
                GroupBox2.Enabled = False
                ' cmdView is also switched by ChkActivity_Click, so whichever of the two check
                ' boxes was clicked last decides its state; unchecking either one re-enables it.
                cmdView.Enabled = False
                txtCurMulExp.Enabled = False
            Else
                FrEC1.Enabled = True
                FrEC2.Enabled = True
                GroupBox2.Enabled = True
                cmdView.Enabled = True
                txtCurMulExp.Enabled = True
            End If
        End If
        ' Set on every click, checked or unchecked, so even toggling the box twice leaves the
        ' expense panel marked as changed.
        isDirtyExpense = True
    End Sub
#End Region
#Region "Activity Codes"
    ''' <summary>
    ''' Mirrors ChkExpense_Click for the activity panel: optActiivtyGrp picks the branch, with
    ''' FrAC3, GroupBox3 and txtCurMulAct in the group case and FrAC1, FrAC2, GroupBox3, cmdView and
    ''' txtCurMulAct otherwise.
    ''' </summary>
    Private Sub ChkActivity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkActivity.Click

        If optActiivtyGrp.Checked = True Then
            If ChkActivity.CheckState = CheckState.Checked Then
                FrAC3.Enabled = False
                GroupBox3.Enabled = False
                txtCurMulAct.Enabled = False
            Else
                FrAC3.Enabled = True
                GroupBox3.Enabled = True
                txtCurMulAct.Enabled = True
            End If
        Else
            If ChkActivity.CheckState = CheckState.Checked Then
                FrAC1.Enabled = False
                FrAC2.Enabled = False
                ' Set only on checking and never reset on unchecking; unlike the LblExpense text,
                ' this one has no leading space.
                LblActivity.Text = "Selected Records ="
                cmdView.Enabled = False
                GroupBox3.Enabled = False
                txtCurMulAct.Enabled = False
            Else
                FrAC1.Enabled = True
                FrAC2.Enabled = True
                cmdView.Enabled = True
                GroupBox3.Enabled = True
                txtCurMulAct.Enabled = True
            End If
        End If
        ' Set on every click regardless of the new state, like isDirtyExpense above.
        isDirtyActivity = True
    End Sub
#End Region
#Region "Client"

    ''' <summary>
    ''' On leaving the first client box, apostrophes are removed from its text, and if the second
    ''' box is blank it receives the trimmed first value, giving a one-value range. For example,
    ''' first = " AB'C " and second = "" leaves first = " ABC " and second = "ABC", with
    ''' OptFromClient selected.
    ''' </summary>
    Private Sub cmbclient1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbclient1.Leave
        ' Only this first box is stripped; text typed directly into cmbclient2 keeps any
        ' apostrophes unless it was copied from here.
        cmbclient1.Text = cmbclient1.Text.Replace("'", "")
        ' VB's And does not short-circuit, so both Trim calls always run; a second box holding
        ' only spaces counts as blank and is overwritten.
        If cmbclient1.Text.Trim <> "" And cmbclient2.Text.Trim = "" Then
            cmbclient2.Text = cmbclient1.Text.Trim
            OptFromClient.Checked = True

        End If
    End Sub
    ''' <summary>
    ''' Closing the first client dropdown re-derives the option from both boxes: OptAllClient when
    ''' either is blank, OptFromClient when both hold text.
    ''' </summary>
    Private Sub cmbclient1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbclient1.AfterCloseUp
        Try
            ' The two If blocks test complementary conditions, so exactly one option is set each
            ' time. For example, first = "A" and second = "" selects OptAllClient even though a
            ' value was just picked.
            If cmbclient1.Text.Trim.Length = 0 Or cmbclient2.Text.Trim.Length = 0 Then
                OptAllClient.Checked = True
            End If
            If cmbclient1.Text.Trim.Length <> 0 And cmbclient2.Text.Trim.Length <> 0 Then
                OptFromClient.Checked = True
            End If
            ' The panel is marked dirty only when this box has text; closing it empty leaves
            ' isDirtyClient unchanged, even though the option may have switched to OptAllClient.
            If cmbclient1.Text.Trim.Length <> 0 Then isDirtyClient = True
        Catch Ex As Exception
            ' Errors go to gp_ExceptionHandler with True as the second argument, as in every combo
            ' handler here, whereas the email and refresh handlers pass False.
            gp_ExceptionHandler(Ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub

    ''' <summary>
    ''' Same rule as cmbclient1_AfterCloseUp, written as a single If/Else; the dirty flag here
    ''' depends only on the second box.
    ''' </summary>
    Private Sub cmbclient2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbclient2.AfterCloseUp
        Try
            If cmbclient1.Text.Trim.Length = 0 Or cmbclient2.Text.Trim.Length = 0 Then
                OptAllClient.Checked = True
            Else
                OptFromClient.Checked = True
            End If
            If cmbclient2.Text.Trim.Length <> 0 Then isDirtyClient = True
        Catch Ex As Exception
            gp_ExceptionHandler(Ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub



    ''' <summary>
    ''' The state pair on the client panel follows the client pair's rules with OptAllStateCL and
    ''' OptFromStateCL. It also sets isDirtyClient, so a change in either pair marks the whole
    ''' client panel.
    ''' </summary>
    Private Sub cmbstatecl1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstatecl1.AfterCloseUp
        Try
            If cmbstatecl1.Text.Trim.Length = 0 Or cmbstatecl2.Text.Trim.Length = 0 Then
                OptAllStateCL.Checked = True
            End If
            If cmbstatecl1.Text.Trim.Length <> 0 And cmbstatecl2.Text.Trim.Length <> 0 Then
                OptFromStateCL.Checked = True
            End If
            If cmbstatecl1.Text.Trim.Length <> 0 Then isDirtyClient = True
        Catch Ex As Exception
            gp_ExceptionHandler(Ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub
    ''' <summary>
    ''' Strips apostrophes and fills an empty cmbstatecl2 from cmbstatecl1, as cmbclient1_Leave does
    ''' for the client pair.
    ''' </summary>
    Private Sub cmbstatecl1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstatecl1.Leave
        cmbstatecl1.Text = cmbstatecl1.Text.Replace("'", "")
        If cmbstatecl1.Text.Trim <> "" And cmbstatecl2.Text.Trim = "" Then
            cmbstatecl2.Text = cmbstatecl1.Text.Trim
            OptFromStateCL.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Second-box counterpart of cmbstatecl1_AfterCloseUp, using If/Else over the same blank test.
    ''' </summary>
    Private Sub cmbstatecl2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstatecl2.AfterCloseUp
        Try
            If cmbstatecl1.Text.Trim.Length = 0 Or cmbstatecl2.Text.Trim.Length = 0 Then
                OptAllStateCL.Checked = True
            Else
                OptFromStateCL.Checked = True
            End If
            If cmbstatecl2.Text.Trim.Length <> 0 Then isDirtyClient = True
        Catch Ex As Exception
            gp_ExceptionHandler(Ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub
    ''' <summary>
    ''' Any date pick selects OptFromDateCL and marks the client panel dirty, without checking the
    ''' picked value or the other date; cmbDateClient2 behaves identically.
    ''' </summary>
    Private Sub cmbDateClient1_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDateClient1.CloseUp
        OptFromDateCL.Checked = True
        isDirtyClient = True
    End Sub
    Private Sub cmbDateClient2_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDateClient2.CloseUp
        OptFromDateCL.Checked = True
        isDirtyClient = True
    End Sub
#End Region
#Region "Traveler Email"
    ''' <summary>
    ''' Checking skip turns the send action into a save: the To, From, subject and save-address
    ''' controls are disabled and the button's caption and image change. Unchecking restores them.
    ''' </summary>
    Private Sub chkSkipEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSkipEmail.Click

        ' eTrav 1.8 change : Added if-then-else condition when the skip option is checked. 
        ' Button is set to "save" instead of send when the skip option is checked.
        Try
            ' Both captions put the ampersand before S, so the button's access key stays Alt+S in
            ' either mode.
            If chkSkipEmail.CheckState = CheckState.Checked Then
                txt_To.Enabled = False
                Txt_From.Enabled = False
                Txt_Subj.Enabled = False
                chkSaveEmailAddress.Enabled = False

                'eTrav 1.8 change  : Changed cmdSend.Text to "&Save"
                cmdSend.Text = "&Save"
                ' The image is read from the Misc folder under AppPath on every click. If the file
                ' is missing or unreadable, FromFile throws after the caption has already changed,
                ' so the old image stays and the Catch reports the error.
                cmdSend.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "save.gif"))

            Else
                txt_To.Enabled = True
                Txt_From.Enabled = True
                Txt_Subj.Enabled = True
                chkSaveEmailAddress.Enabled = True

                'eTrav 1.8 change : Changed cmdSend.Text to "&Send"
                cmdSend.Text = "&Send"
                ' Same load path as the save image; a failure here likewise leaves the new caption
                ' with the previous image.
                cmdSend.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "email.gif"))


            End If
            ' Processes pending window messages so the new caption, image and enabled states
            ' repaint before the handler returns.
            Application.DoEvents()

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)

        End Try

    End Sub
#End Region
#Region "Activity Codes"
    ''' <summary>
    ''' The activity pair uses the client pair's rules with OptAllActivity and OptFromActivity, and
    ''' feeds isDirtyActivity, which ChkActivity_Click also sets.
    ''' </summary>
    Private Sub cmbActivity1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbActivity1.AfterCloseUp
        Try
            If cmbActivity1.Text.Trim.Length = 0 Or cmbActivity2.Text.Trim.Length = 0 Then
                OptAllActivity.Checked = True
            End If
            If cmbActivity1.Text.Trim.Length <> 0 And cmbActivity2.Text.Trim.Length <> 0 Then
                OptFromActivity.Checked = True
            End If
            If cmbActivity1.Text.Trim.Length <> 0 Then isDirtyActivity = True
        Catch Ex As Exception
            gp_ExceptionHandler(Ex, True, "BillQuick eTools 2008", True)
        End Try

    End Sub

    ''' <summary>
    ''' Strips apostrophes from cmbActivity1 and copies its trimmed text into a blank cmbActivity2,
    ''' selecting OptFromActivity.
    ''' </summary>
    Private Sub cmbActivity1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbActivity1.Leave
        cmbActivity1.Text = cmbActivity1.Text.Replace("'", "")
        If cmbActivity1.Text.Trim <> "" And cmbActivity2.Text.Trim = "" Then
            cmbActivity2.Text = cmbActivity1.Text.Trim
            OptFromActivity.Checked = True
        End If

    End Sub
    ''' <summary>
    ''' Second-box handler for the activity pair; only cmbActivity2 having text marks
    ''' isDirtyActivity.
    ''' </summary>
    Private Sub cmbActivity2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbActivity2.AfterCloseUp
        Try
            ' The If/Else below always assigns one of the two options, so this assignment is
            ' superseded. Whenever either box is blank, the final choice is OptAllActivity.
            OptFromActivity.Checked = True

            If cmbActivity1.Text.Trim.Length = 0 Or cmbActivity2.Text.Trim.Length = 0 Then
                OptAllActivity.Checked = True
            Else
                OptFromActivity.Checked = True
            End If
            If cmbActivity2.Text.Trim.Length <> 0 Then isDirtyActivity = True
        Catch Ex As Exception
            gp_ExceptionHandler(Ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub
#End Region
#Region "Expense Codes"
    ''' <summary>
    ''' The expense pair follows the same rules with OptAllExpense and OptFromExpense, feeding
    ''' isDirtyExpense, which ChkExpense_Click also sets.
    ''' </summary>
    Private Sub cmbexpense1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbexpense1.AfterCloseUp
        Try
            If cmbexpense1.Text.Trim.Length = 0 Or cmbexpense2.Text.Trim.Length = 0 Then
                OptAllExpense.Checked = True
            End If
            If cmbexpense1.Text.Trim.Length <> 0 And cmbexpense2.Text.Trim.Length <> 0 Then
                OptFromExpense.Checked = True
            End If
            If cmbexpense1.Text.Trim.Length <> 0 Then isDirtyExpense = True
        Catch Ex As Exception
            gp_ExceptionHandler(Ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub
    ''' <summary>
    ''' Strips apostrophes from cmbexpense1 and, if cmbexpense2 is blank, copies the trimmed value
    ''' there and selects OptFromExpense.
    ''' </summary>
    Private Sub cmbexpense1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbexpense1.Leave
        cmbexpense1.Text = cmbexpense1.Text.Replace("'", "")
        If cmbexpense1.Text.Trim <> "" And cmbexpense2.Text.Trim = "" Then
            cmbexpense2.Text = cmbexpense1.Text.Trim
            OptFromExpense.Checked = True

        End If
    End Sub
    ''' <summary>
    ''' Second-box handler for the expense pair: If/Else over the blank test, with the dirty flag
    ''' set only when cmbexpense2 has text.
    ''' </summary>
    Private Sub cmbexpense2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbexpense2.AfterCloseUp
        Try
            If cmbexpense1.Text.Trim.Length = 0 Or cmbexpense2.Text.Trim.Length = 0 Then
                OptAllExpense.Checked = True
            Else
                OptFromExpense.Checked = True
            End If
            If cmbexpense2.Text.Trim.Length <> 0 Then isDirtyExpense = True
        Catch Ex As Exception
            gp_ExceptionHandler(Ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub
#End Region
#Region "Project List"

    ''' <summary>
    ''' The project list pair uses OptAllIDPR and OptFromIDPR and marks isDirtyProject when this box
    ''' has text.
    ''' </summary>
    Private Sub cmbproject1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbproject1.AfterCloseUp
        Try
            If cmbproject1.Text.Trim.Length = 0 Or cmbproject2.Text.Trim.Length = 0 Then
                OptAllIDPR.Checked = True
            End If
            If cmbproject1.Text.Trim.Length <> 0 And cmbproject2.Text.Trim.Length <> 0 Then
                OptFromIDPR.Checked = True
            End If
            If cmbproject1.Text.Trim.Length <> 0 Then isDirtyProject = True
        Catch Ex As Exception
            gp_ExceptionHandler(Ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub
    ''' <summary>
    ''' Apostrophes are stripped before the copy, so cmbproject2 receives the cleaned and trimmed
    ''' text.
    ''' </summary>
    Private Sub cmbproject1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbproject1.Leave
        cmbproject1.Text = cmbproject1.Text.Replace("'", "")
        If cmbproject1.Text.Trim <> "" And cmbproject2.Text.Trim = "" Then

            cmbproject2.Text = cmbproject1.Text.Trim

            OptFromIDPR.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Second-box counterpart; sets OptAllIDPR when either box is blank and OptFromIDPR otherwise.
    ''' </summary>
    Private Sub cmbproject2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbproject2.AfterCloseUp
        Try
            If cmbproject1.Text.Trim.Length = 0 Or cmbproject2.Text.Trim.Length = 0 Then
                OptAllIDPR.Checked = True
            Else
                OptFromIDPR.Checked = True
            End If
            If cmbproject2.Text.Trim.Length <> 0 Then isDirtyProject = True
        Catch Ex As Exception
            gp_ExceptionHandler(Ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub
#End Region
#Region "Project Control"
    ''' <summary>
    ''' The project control state pair uses OptAllSPR and OptFromSPR but the same isDirtyProject
    ''' flag as the project list, so edits on either panel mark one shared flag.
    ''' </summary>
    Private Sub cmbstate1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstate1.AfterCloseUp
        Try
            If cmbstate1.Text.Trim.Length = 0 Or cmbstate2.Text.Trim.Length = 0 Then
                OptAllSPR.Checked = True
            End If
            If cmbstate1.Text.Trim.Length <> 0 And cmbstate2.Text.Trim.Length <> 0 Then
                OptFromSPR.Checked = True
            End If
            If cmbstate1.Text.Trim.Length <> 0 Then isDirtyProject = True
        Catch Ex As Exception
            gp_ExceptionHandler(Ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub
    ''' <summary>
    ''' Strips apostrophes and fills a blank cmbstate2 from cmbstate1, selecting OptFromSPR.
    ''' </summary>
    Private Sub cmbstate1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstate1.Leave
        cmbstate1.Text = cmbstate1.Text.Replace("'", "")
        If cmbstate1.Text.Trim <> "" And cmbstate2.Text.Trim = "" Then
            cmbstate2.Text = cmbstate1.Text.Trim
            OptFromSPR.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Second-box handler for the state pair; isDirtyProject is set only when cmbstate2 has text.
    ''' </summary>
    Private Sub cmbstate2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstate2.AfterCloseUp
        Try
            If cmbstate1.Text.Trim.Length = 0 Or cmbstate2.Text.Trim.Length = 0 Then
                OptAllSPR.Checked = True
            Else
                OptFromSPR.Checked = True
            End If
            If cmbstate2.Text.Trim.Length <> 0 Then isDirtyProject = True
        Catch Ex As Exception
            gp_ExceptionHandler(Ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub
#End Region
#Region "Employee/Vendor"

    ''' <summary>
    ''' The cid pair in the Employee/Vendor region uses OptAllCIDPR and OptFromCIDPR and also sets
    ''' isDirtyProject rather than a separate flag.
    ''' </summary>
    Private Sub cmbcid1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbcid1.AfterCloseUp
        Try
            If cmbcid1.Text.Trim.Length = 0 Or cmbcid2.Text.Trim.Length = 0 Then
                OptAllCIDPR.Checked = True
            End If
            If cmbcid1.Text.Trim.Length <> 0 And cmbcid2.Text.Trim.Length <> 0 Then
                OptFromCIDPR.Checked = True
            End If
            If cmbcid1.Text.Trim.Length <> 0 Then isDirtyProject = True
        Catch Ex As Exception
            gp_ExceptionHandler(Ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub

    ''' <summary>
    ''' Strips apostrophes and fills a blank cmbcid2 from cmbcid1, selecting OptFromCIDPR.
    ''' </summary>
    Private Sub cmbcid1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbcid1.Leave
        cmbcid1.Text = cmbcid1.Text.Replace("'", "")
        If cmbcid1.Text.Trim <> "" And cmbcid2.Text.Trim = "" Then
            cmbcid2.Text = cmbcid1.Text.Trim

            OptFromCIDPR.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Second box of the eid pair; If/Else over the blank test chooses OptAllEIDPR or OptFromEIDPR.
    ''' </summary>
    Private Sub cmbeid2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbeid2.AfterCloseUp
        Try
            If cmbeid1.Text.Trim.Length = 0 Or cmbeid2.Text.Trim.Length = 0 Then
                OptAllEIDPR.Checked = True
            Else
                OptFromEIDPR.Checked = True
            End If
            If cmbeid2.Text.Trim.Length <> 0 Then isDirtyProject = True
        Catch Ex As Exception
            gp_ExceptionHandler(Ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub
  
    ''' <summary>
    ''' Unlike the other second-box handlers, this one uses the two-If form of the first-box
    ''' handler; because the conditions are complementary, the resulting option is the same.
    ''' </summary>
    Private Sub cmbcid2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbcid2.AfterCloseUp
        Try
            If cmbcid1.Text.Trim.Length = 0 Or cmbcid2.Text.Trim.Length = 0 Then
                OptAllCIDPR.Checked = True
            End If
            If cmbcid1.Text.Trim.Length <> 0 And cmbcid2.Text.Trim.Length <> 0 Then
                OptFromCIDPR.Checked = True
            End If
            If cmbcid2.Text.Trim.Length <> 0 Then isDirtyProject = True
        Catch Ex As Exception
            gp_ExceptionHandler(Ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub
    ''' <summary>
    ''' First box of the eid pair; it follows the cid rules with OptAllEIDPR and OptFromEIDPR and
    ''' also feeds isDirtyProject.
    ''' </summary>
    Private Sub cmbeid1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbeid1.AfterCloseUp
        Try
            If cmbeid1.Text.Trim.Length = 0 Or cmbeid2.Text.Trim.Length = 0 Then
                OptAllEIDPR.Checked = True
            End If
            If cmbeid1.Text.Trim.Length <> 0 And cmbeid2.Text.Trim.Length <> 0 Then
                OptFromEIDPR.Checked = True
            End If
            If cmbeid1.Text.Trim.Length <> 0 Then isDirtyProject = True
        Catch Ex As Exception
            gp_ExceptionHandler(Ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub
    ''' <summary>
    ''' Strips apostrophes and fills a blank cmbeid2 from cmbeid1, selecting OptFromEIDPR.
    ''' </summary>
    Private Sub cmbeid1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbeid1.Leave
        cmbeid1.Text = cmbeid1.Text.Replace("'", "")
        If cmbeid1.Text.Trim <> "" And cmbeid2.Text.Trim = "" Then
            cmbeid2.Text = cmbeid1.Text.Trim

            OptFromEIDPR.Checked = True
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The PR date controls select OptFromDatePR and mark isDirtyProject on every close, whatever
    ''' date was picked; CmbDatePR2 behaves identically.
    ''' </summary>
    Private Sub CmbDatePR1_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbDatePR1.CloseUp
        OptFromDatePR.Checked = True
        isDirtyProject = True
    End Sub
    Private Sub CmbDatePR2_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbDatePR2.CloseUp
        OptFromDatePR.Checked = True
        isDirtyProject = True
    End Sub
    ' =================================================================================
    ' Procedure   - cmbActivity1_KeyUP
    '              This allows the cursor to drop down which will achieve autocomplete
    ' =================================================================================
    Private Sub cmbActivity1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbActivity1.KeyUp
        ' On Error Resume Next discards any error from gp_ddkeyup, so a failure while handling a
        ' keystroke is silent rather than reaching gp_ExceptionHandler. Every KeyUp handler below
        ' uses the same pattern for its own combo.
        On Error Resume Next
        gp_ddkeyup(e, cmbActivity1)
    End Sub

    Private Sub cmbexpense1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbexpense1.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbexpense1)
    End Sub
    Private Sub cmbexpense2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbexpense2.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbexpense2)
    End Sub
    Private Sub cmbActivity2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbActivity2.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbActivity2)
    End Sub
    Private Sub cmbclient1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbclient1.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbclient1)
    End Sub
    Private Sub cmbstatecl2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbstatecl2.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbstatecl2)
    End Sub
    Private Sub cmbstatecl1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbstatecl1.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbstatecl1)
    End Sub
    Private Sub cmbclient2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbclient2.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbclient2)
    End Sub
    Private Sub cmbproject1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbproject1.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbproject1)
    End Sub
    Private Sub cmbproject2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbproject2.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbproject2)
    End Sub
    Private Sub cmbstate1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbstate1.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbstate1)
    End Sub
    Private Sub cmbstate2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbstate2.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbstate2)
    End Sub
    Private Sub cmbcid1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbcid1.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbcid1)
    End Sub
    Private Sub cmbeid2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbeid2.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbeid2)
    End Sub
    Private Sub cmbcid2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbcid2.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbcid2)
    End Sub
    Private Sub cmbeid1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbeid1.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbeid1)
    End Sub
    ''' <summary>
    ''' Maps the selected tab's key to the code string passed to fp_BuildSQLString. A tab whose key
    ''' is not listed falls through the Select Case and nothing is rebuilt.
    ''' </summary>
    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click

        ' The wait cursor is set before the Try so the Finally restores it on every path,
        ' including when fp_BuildSQLString throws.
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Keys must match these literal strings exactly. SelectedTab is read without a null
            ' test, so when no tab is selected the resulting exception goes to the Catch below.
            Select Case Me.UltraTabControl1.SelectedTab.Key

                Case "Client List"
                    fp_BuildSQLString("CLIENT")


                Case "Employee/Vendor"
                    fp_BuildSQLString("EmpVen")

                Case "Project List"
                    fp_BuildSQLString("PROJ")

                Case "Project Control"
                    fp_BuildSQLString("Projctn")


                Case "Activity Codes"
                    fp_BuildSQLString("ACTIVITY")


                Case "Expense Codes"
                    fp_BuildSQLString("EXP")


                Case "Employee Control"
                    fp_BuildSQLString("EmpCtn")

                Case "Terms"
                    fp_BuildSQLString("Terms")

            End Select
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
        Finally
            ' Runs after both success and a caught exception, so the wait cursor never outlives
            ' the refresh.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

End Class
