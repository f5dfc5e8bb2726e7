' Handles closing and folder browsing for the receive form. On close, it saves the window
' geometry, the browsing folders and every option choice through gf_SaveRegSetting under gs_BQKey
' and the form's Name, so a later load can restore them. It then disposes the form's datasets and
' clears DefInstance, so the next open builds a fresh instance. Drive1, Dir1 and File1 form a
' chain: picking a drive sets Dir1.Path, whose Change event sets File1.Path, which raises File1's
' PathChange and walks the listed files.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Public Class frmeToolsReceive
    Inherits System.Windows.Forms.Form

#Region "Form Closing Events"
    ''' <summary>
    ''' Saves run in a fixed order. Any exception jumps to gp_ExceptionHandler and skips the
    ''' remaining saves and dataset disposals. Finally still clears DefInstance and resets the
    ''' navigator's status text, so the form is released either way.
    ''' </summary>
    Private Sub frmeToolsReceive_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim d_minute As String
        Try
            ' The loaded flag is cleared first, so it is already false even if a later save
            ' throws.
            IsLoaded_frmMainReceive = False
            ' Bounds are saved only in Normal state, because when maximized or minimized Top,
            ' Left, Width and Height report those bounds rather than the normal window's. A
            ' minimized close matches neither test, so the previously stored State value is kept.
            If WindowState = System.Windows.Forms.FormWindowState.Normal Then
                gf_SaveRegSetting(gs_BQKey, Name, "Top", CStr(Top))
                gf_SaveRegSetting(gs_BQKey, Name, "Height", CStr(Height))
                gf_SaveRegSetting(gs_BQKey, Name, "Width", CStr(Width))
                gf_SaveRegSetting(gs_BQKey, Name, "Left", CStr(Left))
                gf_SaveRegSetting(gs_BQKey, Name, "State", "0")
            End If
            ' A maximized close writes only State "2" and leaves the bounds from an earlier normal
            ' close untouched, so restoring from maximized returns to them.
            If WindowState = System.Windows.Forms.FormWindowState.Maximized Then
                gf_SaveRegSetting(gs_BQKey, Name, "State", "2")
            End If
            ' Without the download folder, Load reopens the last folder browsed; with it, Load
            ' starts in that folder and these keys keep the startup folder.
            If chkfollocation.CheckState <> System.Windows.Forms.CheckState.Checked Then
                gf_SaveRegSetting(gs_BQKey, Name, "Dir1", Dir1.Path)
                gf_SaveRegSetting(gs_BQKey, Name, "File1", File1.Path)
            Else
                gf_SaveRegSetting(gs_BQKey, Name, "Dir1", Application.StartupPath)
                gf_SaveRegSetting(gs_BQKey, Name, "File1", Application.StartupPath)
            End If
            ' Each option button is stored as its Checked Boolean converted to text ("True" or
            ' "False"), one key per button. A group of three buttons therefore yields three keys,
            ' and the loader can check whichever one reads "True".
            gf_SaveRegSetting(gs_BQKey, Name, "optTENoCopy", CStr(optTENoCopy.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "optTECopy", CStr(optTECopy.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "optTEAskCopy", CStr(optTEAskCopy.Checked))
            ' This checkbox is saved from CheckState, an enum, so CStr writes its numeric value
            ' (0, 1 or 2). The keys around it hold Boolean text instead.
            gf_SaveRegSetting(gs_BQKey, Name, "chkTEDupe", CStr(chkTEDupe.CheckState))
            gf_SaveRegSetting(gs_BQKey, Name, "chkDupeTEoverwrite", CStr(chkDupeTEoverwrite.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "chkDupeTENew", CStr(chkDupeTENew.Checked))

            gf_SaveRegSetting(gs_BQKey, Name, "optELNoCopy", CStr(optELNoCopy.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "optELCopy", CStr(optELCopy.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "optELAskCopy", CStr(optELAskCopy.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "chkELDupe", CStr(chkELDupe.CheckState))
            gf_SaveRegSetting(gs_BQKey, Name, "chkDupeEEOverwrite", CStr(chkDupeEEOverwrite.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "chkDupeEENew", CStr(chkDupeEENew.Checked))

            gf_SaveRegSetting(gs_BQKey, Name, "OptProjectNO", CStr(OptProjectNO.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptProjectABO", CStr(OptProjectABO.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptProjectO", CStr(OptProjectO.Checked))

            gf_SaveRegSetting(gs_BQKey, Name, "OptClientNO", CStr(OptClientNO.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptClientABO", CStr(OptClientABO.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptClientO", CStr(OptClientO.Checked))

            gf_SaveRegSetting(gs_BQKey, Name, "OptCliConABO", CStr(OptCliConABO.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptCliConNO", CStr(OptCliConNO.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptCliConO", CStr(OptCliConO.Checked))

            gf_SaveRegSetting(gs_BQKey, Name, "OptActivityNO", CStr(OptActivityNO.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptActivityABO", CStr(OptActivityABO.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptActivityO", CStr(OptActivityO.Checked))

            gf_SaveRegSetting(gs_BQKey, Name, "OptTermOET", CStr(OptTermOET.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptTermABO", CStr(OptTermABO.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptTermDNO", CStr(OptTermDNO.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptTermDNCT", CStr(OptTermDNCT.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptTermCTI", CStr(OptTermCTI.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptTermABC", CStr(OptTermABC.Checked))

            gf_SaveRegSetting(gs_BQKey, Name, "OptCurrencyDNCC", CStr(OptCurrencyDNCC.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptCurrencyCCI", CStr(OptCurrencyCCI.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptCurrencyABC", CStr(OptCurrencyABC.Checked))

            gf_SaveRegSetting(gs_BQKey, Name, "OptExpenseNO", CStr(OptExpenseNO.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptExpenseABO", CStr(OptExpenseABO.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptExpenseO", CStr(OptExpenseO.Checked))

            gf_SaveRegSetting(gs_BQKey, Name, "OptMCNC", CStr(OptMCNC.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptMCABC", CStr(OptMCABC.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptMCC", CStr(OptMCC.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptMENC", CStr(OptMENC.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptMEABC", CStr(OptMEABC.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptMEC", CStr(OptMEC.Checked))

            gf_SaveRegSetting(gs_BQKey, Name, "OptFSNO", CStr(OptFSNO.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptFSABO", CStr(OptFSABO.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptFSO", CStr(OptFSO.Checked))

            gf_SaveRegSetting(gs_BQKey, Name, "OptEFSNO", CStr(OptEFSNO.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptEFSABO", CStr(OptEFSABO.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptEFSO", CStr(OptEFSO.Checked))

            gf_SaveRegSetting(gs_BQKey, Name, "OptBudgetNO", CStr(OptBudgetNO.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptBudgetABO", CStr(OptBudgetABO.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptBudgetO", CStr(OptBudgetO.Checked))

            gf_SaveRegSetting(gs_BQKey, Name, "OptProjctnNO", CStr(OptProjctnNO.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptProjctnABO", CStr(OptProjctnABO.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptProjctnO", CStr(OptProjctnO.Checked))

            gf_SaveRegSetting(gs_BQKey, Name, "OptECO", CStr(OptECO.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptECAsk", CStr(OptECAsk.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptECNo", CStr(OptECNo.Checked))

            gf_SaveRegSetting(gs_BQKey, Name, "OptEmployeeNO", CStr(OptEmployeeNO.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptEmployeeABO", CStr(OptEmployeeABO.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptEmployeeO", CStr(OptEmployeeO.Checked))

            gf_SaveRegSetting(gs_BQKey, Name, "OptManagerNo", CStr(OptManagerNo.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptCopyManager", CStr(OptCopyManager.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptManagerAsk", CStr(OptManagerAsk.Checked))

            gf_SaveRegSetting(gs_BQKey, Name, "OptSecurityNO", CStr(OptSecurityNO.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptSecurityABO", CStr(OptSecurityABO.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "OptSecurityO", CStr(OptSecurityO.Checked))

            ' The key "ChkDelete1" differs from the control name ChkDelete, so the loading code
            ' must read this exact key.
            gf_SaveRegSetting(gs_BQKey, Name, "ChkDelete1", CStr(ChkDelete.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "ChkDelete2", CStr(ChkDelete2.Checked))
            gf_SaveRegSetting(gs_BQKey, Name, "Chkfollocation", CStr(chkfollocation.Checked))
            ' The daily-download settings go under the "FrmStartUp" section rather than this
            ' form's Name, so they are shared with whatever reads that section instead of being
            ' tied to this form.
            d_minute = CStr(ChkMinutes.Checked)
            gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY", d_minute)
            gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY_MIN", txtnotifymin.Text & "")
            ' The navigator is activated before teardown so focus returns to it as this form goes
            ' away.
            frmNavigator.DefInstance.Activate()
            ' Each Dispose call requires its dataset to be non-Nothing. If one is Nothing, the
            ' resulting exception sends control to Catch and the datasets after it stay
            ' undisposed.
            dsBudget.Dispose() : dsBudget = Nothing
            dsEFsid.Dispose() : dsEFsid = Nothing
            dsEFsd.Dispose() : dsEFsd = Nothing
            dsClient.Dispose() : dsClient = Nothing
            dsEmployee.Dispose() : dsEmployee = Nothing
            dsProject.Dispose() : dsProject = Nothing
            dsTimeEntry.Dispose() : dsTimeEntry = Nothing
            dsExpenseLog.Dispose() : dsExpenseLog = Nothing
            dsActivity.Dispose() : dsActivity = Nothing
            dsExpense.Dispose() : dsExpense = Nothing
            dsFsd.Dispose() : dsFsid.Dispose()
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        Finally
            ' Clearing DefInstance in Finally means the next access creates a new form even when a
            ' save or dispose above failed.
            frmeToolsReceive.DefInstance = Nothing
            frmNavigator.DefInstance.StatusStrip1.Items.Item(0).Text = "eTools Navigation Screen"
        End Try
    End Sub
#End Region

#Region "Drive and Folder Events"
    ''' <summary>
    ''' On Error sends any failure while setting Dir1.Path to L0. On success, execution also falls
    ''' through to L0 with Err.Number 0, so no message appears. Error 68, Visual Basic's
    ''' device-unavailable error (for example a removable drive with no media), shows the warning.
    ''' Any other error is dropped silently, and Dir1 keeps its previous path.
    ''' </summary>
    Private Sub Drive1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Drive1.SelectedIndexChanged
        On Error GoTo L0
        Dir1.Path = Drive1.Drive
L0:
        If Err.Number = 68 Then
            Call MsgBox("Missing disk or Invaid media ", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly + MsgBoxStyle.ApplicationModal, "eUpdate Warning ...")
        End If
    End Sub

    ''' <summary>
    ''' Keeps the file list on the folder shown in Dir1. Setting File1.Path raises File1.PathChange
    ''' below.
    ''' </summary>
    Private Sub Dir1_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Dir1.Change
        File1.Path = Dir1.Path
    End Sub
#End Region

    ''' <summary>
    ''' Looks at each listed file name and tests whether the fifth character from the end is a
    ''' digit. For example, "data1.xml" gives a right-five of "1.xml", whose first character "1" is
    ''' numeric, while "data.xml" gives "a.xml" and fails the test.
    ''' </summary>
    Private Sub File1_PathChange(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles File1.PathChange
        Dim i As Short
        Try
            ' The loop runs over the current File1 items, so an empty folder skips it entirely.
            ' Any exception inside goes to gp_ExceptionHandler.
            For i = 0 To File1.Items.Count - 1
                If IsNumeric(VB.Left(VB.Right(File1.Items(i), 5), 1)) Then
                Else
                End If
            Next i
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
        End Try
    End Sub

End Class
