' Restores the Receive form's folder and option settings when it opens and brackets its lifetime
' with usage tracking. Load sets the shared IsLoaded_frmMainReceive flag, picks the download
' folder and the Dir1/File1 paths from the chkfollocation setting, and fills many option controls
' from per-form values read through gf_GetRegSetting. It may then start a download and apply
' custom labels, and starts usage tracking after its Try block. The close button calls Close,
' which raises FormClosing to end the tracking, and then clears the loaded flag.
#Region " Imports "

Imports System.IO
Imports System.Data.OleDb
Imports System.ComponentModel

#End Region

Partial Public Class frmeToolsReceive
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Restored from the shared GENERAL section's Auto_Update value rather than from this form's
    ''' own section.
    ''' </summary>
    Public WithEvents chkAutoUpdate As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Its checked state decides where the download folder and the Dir1/File1 paths come from
    ''' during Load.
    ''' </summary>
    Public WithEvents chkfollocation As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Ends the usage tracking that Load starts under the same key, Me.Name; the Nothing check lets
    ''' the form close when no tracking object exists.
    ''' </summary>
    Private Sub frmeToolsReceive_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If

    End Sub

    Private Sub frmeToolsReceive_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
    End Sub

    ''' <summary>
    ''' Steps run in a fixed order: folder choice first, because gs_DownloadFolder feeds both Dir1
    ''' and File1, then options, then the optional download, then labels. An exception at any step
    ''' skips the rest of the Try, but tracking still starts afterwards.
    ''' </summary>
    Private Sub frmeToolsReceive_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ls_TemporaryPath As String

        Try

            Cursor.Current = Cursors.WaitCursor
            ' Set before any step that can fail, so the flag stays True even if loading throws;
            ' only cmdClose clears it.
            IsLoaded_frmMainReceive = True
            gp_SetTabs(UltraTabControl1)
            gp_SetTabs(UltraTabControl2)

            ' The stored text is used directly as a condition, so "1" checks the box and the
            ' default "0" leaves it unchecked on first use.
            If gf_GetRegSetting(gs_BQKey, Me.Name, "Chkfollocation", "0") Then
                chkfollocation.CheckState = CheckState.Checked
            Else
                chkfollocation.CheckState = CheckState.Unchecked
            End If

            If chkfollocation.CheckState = CheckState.Checked Then

                ' With the shared-folder option on, gs_DownloadFolder comes from the GENERAL section.
                ' With it off, gs_DownloadFolder becomes the startup folder and the folder box is
                ' cleared.
                gs_DownloadFolder = gf_GetRegSetting(gs_BQKey, "GENERAL", "FOLDER_LOC", "")
                txtAutoFolder.Text = gs_DownloadFolder
            Else
                gs_DownloadFolder = Application.StartupPath
                txtAutoFolder.Text = ""
            End If

            ' When the shared folder is blank, Dir1 keeps whatever path it already had instead of
            ' falling back to the startup folder.
            If chkfollocation.CheckState = CheckState.Checked Then
                If Not Trim(gs_DownloadFolder) = "" Then
                    Dir1.Path = gs_DownloadFolder
                End If
            Else
                ' These paths are read from a section named by the trimmed, upper-cased form name,
                ' while the options below use Me.Name as it stands.
                ls_TemporaryPath = gf_GetRegSetting(gs_BQKey, Me.Name.Trim.ToUpper, "Dir1", "")
                If Not Trim(ls_TemporaryPath) = "" Then
                    Dir1.Path = ls_TemporaryPath
                Else
                    Dir1.Path = Application.StartupPath
                End If
            End If

            ' Same choice as for Dir1, so with the option on both lists point at one folder. For
            ' example, FOLDER_LOC of C:\Data sets Dir1, File1 and txtAutoFolder to C:\Data.
            If chkfollocation.CheckState = CheckState.Checked Then
                If Not Trim(gs_DownloadFolder) = "" Then
                    File1.Path = gs_DownloadFolder
                End If
            Else

                ls_TemporaryPath = gf_GetRegSetting(gs_BQKey, Me.Name.Trim.ToUpper, "File1", "")
                If Not Trim(ls_TemporaryPath) = "" Then
                    File1.Path = ls_TemporaryPath
                Else
                    File1.Path = Application.StartupPath
                End If
            End If

            ' fs_dbdir keeps its own copy of gs_DBDir, so later changes to either do not carry
            ' over.
            fs_dbdir = gs_DBDir
            txtBQFile.Text = fs_dbdir

            ' On first use only the overwrite choice ("1") is checked, and the "new" choice ("0")
            ' is not.
            chkDupeTEoverwrite.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "chkDupeTEoverwrite", "1")
            chkDupeTENew.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "chkDupeTENew", "0")
            optTENoCopy.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "optTENoCopy", "1")
            optTECopy.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "optTECopy", "0")
            optTEAskCopy.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "optTEAskCopy", "0")
            ' Read as text and passed through Val, so "1" gives 1, which checks the box.
            ' DupeTEUncheck is enabled only while chkTEDupe is unchecked.
            ls_TemporaryPath = gf_GetRegSetting(gs_BQKey, Me.Name, "chkTEDupe", "1")
            chkTEDupe.Checked = Val(ls_TemporaryPath)
            If chkTEDupe.Checked = True Then
                DupeTEUncheck.Enabled = False
            Else
                DupeTEUncheck.Enabled = True
            End If

            ' This mirrors the TE block above, with separate keys and the same defaults for the
            ' EE/EL options.
            chkDupeEEOverwrite.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "chkDupeEEoverwrite", "1")
            chkDupeEENew.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "chkDupeEENew", "0")
            optELNoCopy.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "optELNoCopy", "1")
            optELCopy.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "optELCopy", "0")
            optELAskCopy.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "optELAskCopy", "0")
            ls_TemporaryPath = gf_GetRegSetting(gs_BQKey, Me.Name, "chkELDupe", "1")
            chkELDupe.Checked = Val(ls_TemporaryPath)
            If chkELDupe.Checked = True Then
                DupeEEUncheck.Enabled = False
            Else
                DupeEEUncheck.Enabled = True
            End If

            ' Each group is read key by key with a default of "1" for the option chosen on first
            ' use. In the Term group both OptTermABO and OptTermCTI default to "1".
            OptProjectNO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptProjectNO", "0")
            OptProjectABO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptProjectABO", "1")
            OptProjectO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptProjectO", "0")

            OptClientNO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptClientNO", "0")
            OptClientABO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptClientABO", "1")
            OptClientO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptClientO", "0")

            OptCliConNO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptCliConNO", "0")
            OptCliConABO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptCliConABO", "1")
            OptCliConO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptCliConO", "0")

            OptActivityNO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptActivityNO", "0")
            OptActivityABO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptActivityABO", "1")
            OptActivityO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptActivityO", "0")

            OptTermOET.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptTermOET", "0")
            OptTermABO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptTermABO", "1")
            OptTermDNO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptTermDNO", "0")
            OptTermDNCT.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptTermDNCT", "0")
            OptTermCTI.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptTermCTI", "1")
            OptTermABC.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptTermABC", "0")

            OptCurrencyDNCC.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptCurrencyDNCC", "0")
            OptCurrencyCCI.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptCurrencyCCI", "1")
            OptCurrencyABC.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptCurrencyABC", "0")

            OptExpenseNO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptExpenseNO", "0")
            OptExpenseABO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptExpenseABO", "1")
            OptExpenseO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptExpenseO", "0")

            OptMCNC.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptMCNC", "0")
            OptMCABC.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptMCABC", "0")
            OptMCC.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptMCC", "1")

            OptMENC.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptMENC", "0")
            OptMEABC.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptMEABC", "0")
            OptMEC.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptMEC", "1")

            OptFSO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptFSO", "0")
            OptFSABO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptFSABO", "1")
            OptFSNO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptFSNO", "0")

            OptEFSO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptEFSO", "0")
            OptEFSABO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptEFSABO", "1")
            OptEFSNO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptEFSNO", "0")

            OptBudgetO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptBudgetO", "0")
            OptBudgetABO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptBudgetABO", "1")
            OptBudgetNO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptBudgetNO", "0")

            OptProjctnO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptProjctnO", "0")
            OptProjctnABO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptProjctnABO", "1")
            OptProjctnNO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptProjctnNO", "0")

            OptECO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptECO", "0")
            OptECAsk.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptECAsk", "1")
            OptECNo.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptECNo", "0")

            OptEmployeeO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptEmployeeO", "0")
            OptEmployeeABO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptEmployeeABO", "1")
            OptEmployeeNO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptEmployeeNO", "0")

            OptManagerNo.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptManagerNo", "0")
            OptCopyManager.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptCopyManager", "1")
            OptManagerAsk.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptManagerAsk", "0")

            OptSecurityO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptSecurityO", "0")
            OptSecurityABO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptSecurityABO", "1")
            OptSecurityNO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptSecurityNO", "0")

            ' A read-only TextBox normally takes the grey control colour; painting it white keeps
            ' it looking like a normal field.
            If txtBQFile.ReadOnly Then
                txtBQFile.BackColor = Color.White
            End If

            ' The value is stored under the key ChkDelete1, not under the control's own name.
            If gf_GetRegSetting(gs_BQKey, Me.Name, "ChkDelete1", "1") Then
                ChkDelete.CheckState = CheckState.Checked
            Else
                ChkDelete.CheckState = CheckState.Unchecked
            End If

            If gf_GetRegSetting(gs_BQKey, Me.Name, "ChkDelete2", "1") Then
                ChkDelete2.CheckState = CheckState.Checked
            Else
                ChkDelete2.CheckState = CheckState.Unchecked
            End If

            ' Compared with the number 1, so stored "1" converts and matches; AskMe further down
            ' is compared with the text "1" instead.
            If gf_GetRegSetting(gs_BQKey, "GENERAL", "Auto_Update", "0") = 1 Then
                chkAutoUpdate.CheckState = CheckState.Checked
            Else
                chkAutoUpdate.CheckState = CheckState.Unchecked
            End If

            If gf_GetRegSetting(gs_BQKey, "GENERAL", "chkAutoUpdateLoc", "0") = 1 Then
                chkAutoUpdateLoc.CheckState = CheckState.Checked
            Else
                chkAutoUpdateLoc.CheckState = CheckState.Unchecked
            End If

            txtAutoUpdatefolder.Text = gf_GetRegSetting(gs_BQKey, "GENERAL", "UPDATE_FOLDER", "")

            If gf_GetRegSetting(gs_BQKey, "GENERAL", "Automatically_Download", "0") = 1 Then
                ChkADData.CheckState = CheckState.Checked
            Else
                ChkADData.CheckState = CheckState.Unchecked
            End If

            'Download Never 
            If CBool(gf_GetRegSetting(gs_BQKey, "FrmStartup", "DOWNLOAD_NEVER", "False")) Then

                ' DOWNLOAD_NEVER takes priority over CHECK_EMAIL. When both are False, none of the
                ' three schedule boxes is set here and they keep their current state.
                chkOnExit.Checked = False
                chkOnStartup.Checked = False
                ChkMinutes.Checked = False

            ElseIf CBool(gf_GetRegSetting(gs_BQKey, "FrmStartup", "CHECK_EMAIL", "False")) Then

                ' The UCase comparison makes "true", "True" and "TRUE" all check the box.
                If UCase(gf_GetRegSetting(gs_BQKey, "FrmStartup", "DOWNLOAD_EXIT", "False")) = "TRUE" Then
                    chkOnExit.Checked = True
                Else
                    chkOnExit.Checked = False
                End If

                If UCase(gf_GetRegSetting(gs_BQKey, "FrmStartup", "DOWNLOAD_STARTUP", "False")) = "TRUE" Then
                    chkOnStartup.Checked = True
                Else
                    chkOnStartup.Checked = False
                End If

                ' Read from section "FrmStartUp" with an empty default, so a missing value gives
                ' "" and leaves ChkMinutes unchecked.
                If UCase(gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY", "")) = "TRUE" Then
                    ChkMinutes.Checked = True
                Else
                    ChkMinutes.Checked = False
                End If

            End If

            If gf_GetRegSetting(gs_BQKey, "GENERAL", "AskMe", "0") = "1" Then
                ChkAskMe.Checked = True
            Else
                ChkAskMe.Checked = False
            End If

            ' Copies the current text of the navigator form's notify-minutes box; it is not read
            ' from stored settings.
            txtnotifymin.Text = frmNavigator.DefInstance.txtNotifyMinutes.Text

            '-- Code for calling Auto-Download function if Auto-Download flag is Checked in Receive Menu - Information tab
            If Me.ChkADData.CheckState = CheckState.Checked Then
                ' Runs inside Load while the wait cursor is showing and before custom labels are
                ' applied. Any exception it raises lands in the Catch and skips the label step.
                ReceiveData("Download", False)
            End If

            '-- To Show Custom Labels 
            fp_CustomLabelsOnToolsReceiveLoad()

        Catch ex As Exception

            ' InStr returns the match position, so any non-zero value counts as True. Both
            ' branches report the error the same way, but a missing path also resets the database
            ' box to gs_DBDir.
            If InStr(ex.Message, "Path not found:") Then
                gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
                txtBQFile.Text = gs_DBDir
            Else
                gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
            End If

        Finally

            ' Restores the cursor whether Load finished or failed.
            Cursor.Current = Cursors.Default

        End Try

        ' Placed after the Try so tracking starts even when loading failed; FormClosing ends it
        ' under the same name.
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        Try

            ' Close raises FormClosing, which ends usage tracking, before the flag is cleared.
            ' Closing the form any other way leaves IsLoaded_frmMainReceive True, and errors here
            ' are ignored.
            Me.Close()
            IsLoaded_frmMainReceive = False

        Catch ex As Exception

        End Try

    End Sub

End Class
