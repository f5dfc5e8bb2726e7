' Main MDI window of the tool: it restores its placement from the registry, hosts the time entry,
' expense entry, data update and receive forms as children, and routes both toolbar clicks and
' explorer bar clicks to the same Send helpers and ReceiveData calls. One shared instance is
' reached through DefInstance, and module-level IsLoaded flags tell the helpers which child forms
' to close before another is shown. A timer compares the minutes since the last mail query with a
' registry setting and starts a download, asking first when configured. On exit, Closing asks for
' confirmation, then Closed logs off, saves placement, runs any scheduled download, closes the
' children and clears the shared instance.
Imports System.Diagnostics
Imports System.ComponentModel
Imports Infragistics.Win.UltraWinToolbars
Imports BQUserManagment100
Imports System.Object
Public Class frmNavigator

    Dim fb_GlowisON As Boolean
    Private fl_Top As Long
    Private fl_Left As Long
    ''' <summary>
    ''' Late-bound values used by tmrTC_Tick; only fv_lastQueryTime carries state from one tick to
    ''' the next, and the rest are recomputed on each tick from the registry and the clock.
    ''' </summary>
    Dim fv_lastQueryTime, lv_NotifyMinutes, lv_MinuteDiff, lv_SecDiff, lv_NextNotifySec As Object
    ''' <summary>
    ''' Msg and li_response hold the timer's reminder text and the MsgBox answer, where 6 is the Yes
    ''' result.
    ''' </summary>
    Private Msg As String
    Dim li_response As Integer
    ''' <summary>
    ''' Backing store for DefInstance; frmNavigator_Closed sets it to Nothing so a later read builds
    ''' a new form.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmNavigator
    ''' <summary>
    ''' True only while the DefInstance getter is running the constructor.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Returns the shared form, creating a new one when none exists or the previous one has been
    ''' disposed; the setter lets callers replace or clear it, as Closed does with Nothing.
    ''' </summary>
    Public Shared Property DefInstance() As frmNavigator
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmNavigator()
                m_InitializingDefInstance = False
            End If
            Return m_vb6FormDefInstance
        End Get
        Set(ByVal value As frmNavigator)
            m_vb6FormDefInstance = value
        End Set
    End Property
    ''' <summary>
    ''' form_load runs inside the constructor after InitializeComponent has built the controls, so
    ''' the loaded flag, AppPath and saved placement are set before the Load event and before the
    ''' form is first shown.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        form_load()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Shows the time entry form as an MDI child, then closes the expense, update and receive
    ''' children whose IsLoaded flags are set, clearing their DefInstance so the next use builds a
    ''' fresh form. Errors go to gp_ExceptionHandler and the Finally always restores the cursor.
    ''' </summary>
    Private Sub SendTimeEntry()
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' MdiParent is set before Show so the form opens inside this window rather than as a
            ' separate top-level window.
            frmMaintime.DefInstance.MdiParent = Me
            frmMaintime.DefInstance.Show()
            frmMaintime.DefInstance.Focus()

            If IsLoaded_frmMainExpense = True Then
                frmMainExpense.DefInstance.Close()
                frmMainExpense.DefInstance = Nothing
            End If

            If IsLoaded_frmMainUpdate = True Then
                frmMainUpdate.DefInstance.Close()
                frmMainUpdate.DefInstance = Nothing
            End If
            ' IsLoaded_frmMainReceive is the flag paired with frmeToolsReceive in every helper of
            ' this form.
            If IsLoaded_frmMainReceive = True Then
                frmeToolsReceive.DefInstance.Close()
                frmeToolsReceive.DefInstance = Nothing
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Runs only after Closing was confirmed: logs the user off, saves placement, decides from
    ''' registry flags whether to download mail on exit, then closes open child forms and clears the
    ''' shared instance.
    ''' </summary>
    Private Sub frmNavigator_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        Dim li_UpdateOrNot As Integer
        Dim li_freq As Integer
        Dim li_Dayofweek As Integer
        Dim lv_WeekDay As String
        Dim lv_DayOn As Object
        Dim lc_ScreenName As String

        Dim lv_temp, lv_Dayofweekon As Object
        Dim lv_WantingTo As String
        Try
            Dim li_RetVal As Integer
            li_RetVal = gf_UserLog(gs_UserID, "LOGOFF")

            'Save the form's last values here instead of in the function attached to the Form_Closing event,
            'because the Closing event will not execute after the MsgBox which asks to send Hrs, Exps, etc. and the
            'state setting would not get saved correctly because the Form.State would be set to Minimized.

            If Me.WindowState = FormWindowState.Normal Then
                ' Position is stored only for a normal window; a minimized window writes nothing,
                ' so the previously saved Top, Left and State stay as they were.
                gf_SaveRegSetting(gs_BQKey, Me.Name, "Top", Me.Top)
                gf_SaveRegSetting(gs_BQKey, Me.Name, "Left", Me.Left)
                gf_SaveRegSetting(gs_BQKey, Me.Name, "State", "0")
            End If


            '----- Save the maximized state of the form in the Registry
            If Me.WindowState = FormWindowState.Maximized Then
                ' State 2 is the value form_load checks to reopen maximized; the last normal Top
                ' and Left are left untouched.
                gf_SaveRegSetting(gs_BQKey, Me.Name, "State", "2")
            End If

            ' The DOWNLOAD_* flags are read in order: EXIT wins outright, then NEVER; otherwise
            ' each later flag that is TRUE overrides the earlier one, so with both DAILY and
            ' MONTHLY true the result is MONTHLY, which is then turned into DAYON.
            lv_temp = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_EXIT", "FALSE")

            If UCase(lv_temp) = "TRUE" Then
                lv_WantingTo = "EXIT"
            Else
                lv_temp = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_NEVER", "FALSE")
                If UCase(lv_temp) = "TRUE" Then
                    lv_WantingTo = "NEVER"
                Else
                    lv_temp = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY", "FALSE")
                    If UCase(lv_temp) = "TRUE" Then
                        lv_WantingTo = "DAILY"
                    End If
                    lv_temp = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_WEEKLY", "FALSE")
                    If UCase(lv_temp) = "TRUE" Then
                        lv_WantingTo = "WEEKLY"
                    End If
                    ' WEEKLYON is read with default FALSE and any non-empty value is kept as the
                    ' day name; the weekday check below matches only when it equals an upper-case
                    ' English day name such as MONDAY.
                    lv_temp = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_WEEKLYON", "FALSE")
                    If UCase(lv_temp) <> "" And lv_WantingTo = "WEEKLY" Then
                        lv_WantingTo = "WEEKLYON"
                        lv_Dayofweekon = lv_temp
                    End If
                    ' An empty stored day falls back to MONDAY.
                    If UCase(lv_temp) = "" And lv_WantingTo = "WEEKLY" Then
                        lv_WantingTo = "WEEKLYON"
                        lv_Dayofweekon = "MONDAY"
                    End If
                    lv_temp = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_MONTHLY", "FALSE")
                    If UCase(lv_temp) = "TRUE" Then
                        lv_WantingTo = "MONTHLY"
                    End If
                    ' DAYON holds the day of the month that Val reads below; an empty value falls
                    ' back to 1, and any non-empty text is kept as stored.
                    lv_temp = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAYON", "FALSE")
                    If UCase(lv_temp) <> "" And lv_WantingTo = "MONTHLY" Then
                        lv_WantingTo = "DAYON"
                        lv_DayOn = lv_temp
                    End If
                    If UCase(lv_temp) = "" And lv_WantingTo = "MONTHLY" Then
                        lv_WantingTo = "DAYON"
                        lv_DayOn = "1"
                    End If
                End If
            End If

            ' li_UpdateOrNot starts at 0, and only EXIT, a matching weekday or a matching day of
            ' the month set it to -1; DAILY and NEVER leave it at 0, so neither downloads on exit.
            Select Case lv_WantingTo
                Case "EXIT"
                    li_UpdateOrNot = -1
                Case "NEVER"
                    li_UpdateOrNot = 0
                Case "WEEKLYON"
                    ' Weekday with Sunday as first day gives 1 for Sunday through 7 for Saturday;
                    ' a Wednesday yields 4, mapped to WEDNESDAY.
                    li_Dayofweek = Weekday(Now, FirstDayOfWeek.Sunday)
                    Select Case li_Dayofweek
                        Case 1
                            lv_WeekDay = "SUNDAY"
                        Case 2
                            lv_WeekDay = "MONDAY"
                        Case 3
                            lv_WeekDay = "TUESDAY"
                        Case 4
                            lv_WeekDay = "WEDNESDAY"
                        Case 5
                            lv_WeekDay = "THURSDAY"
                        Case 6
                            lv_WeekDay = "FRIDAY"
                        Case 7
                            lv_WeekDay = "SATURDAY"
                    End Select
                    If UCase(lv_Dayofweekon) = lv_WeekDay Then
                        li_UpdateOrNot = -1
                    End If
                Case "DAYON"
                    ' With DAYON stored as 15, Now.Day equals Val("15") only on the 15th, so the
                    ' exit download runs only when the app closes on that day.
                    li_freq = Now.Day
                    If li_freq = Val(lv_DayOn) Then
                        li_UpdateOrNot = -1
                    End If
            End Select

            If li_UpdateOrNot = -1 Then
                ' AskMe set to 1 means confirm first and only a Yes (6) downloads; this exit path
                ' passes True as the second ReceiveData argument, while the startup, timer and
                ' menu paths pass False.
                If gf_GetRegSetting(gs_BQKey, "GENERAL", "AskMe", "0") = "1" Then
                    lc_ScreenName = " Reminder: Do you want to check your mail, for" & vbLf
                    lc_ScreenName = lc_ScreenName & " eTool attachment files? "
                    li_RetVal = MsgBox(lc_ScreenName, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "eTools Download Reminder...")
                    If li_RetVal = 6 Then ReceiveData("Download", True) 'Yes pressed...downloading emails and attchments.
                Else
                    ReceiveData("Download", True)
                End If
            End If

            'Set flag so Timer Control doesn't try to kick in Download after the Form is closed
            IsLoaded_FrmNavigator = False

            ' Each child whose IsLoaded flag is set is closed; unlike the Send helpers, their
            ' DefInstance values are not reset here.
            If IsLoaded_frmMainTime = True Then
                frmMaintime.DefInstance.Close()
            End If
            If IsLoaded_frmMainExpense = True Then
                frmMainExpense.DefInstance.Close()
            End If
            If IsLoaded_frmMainUpdate = True Then
                frmMainUpdate.DefInstance.Close()
            End If
            If IsLoaded_frmMainReceive = True Then
                frmeToolsReceive.DefInstance.Close()
            End If

            ' Clearing the shared instance makes the next DefInstance read construct a new
            ' navigator.
            DefInstance = Nothing

            ' As the last step, writes an information entry with the user, the application folder
            ' and the database name.
            WriteToLogFile("User logged in = " & gs_UserID, EventLogEntryType.Information, "Application Path = " & gs_directory, "Database Worked on = " & gs_DBName)

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the expense entry form as an MDI child and closes only the update and receive
    ''' children, so an open time entry form stays open beside it.
    ''' </summary>
    Private Sub SendExpenseEntry()
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            frmMainExpense.DefInstance.MdiParent = Me
            frmMainExpense.DefInstance.Show()
            frmMainExpense.DefInstance.Focus()

            If IsLoaded_frmMainUpdate = True Then
                frmMainUpdate.DefInstance.Close()
                frmMainUpdate.DefInstance = Nothing
            End If
            If IsLoaded_frmMainReceive = True Then
                frmeToolsReceive.DefInstance.Close()
                frmeToolsReceive.DefInstance = Nothing
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Closes the time, expense and receive children, then shows the update form and picks its tab
    ''' from data: Employees and Vendors share the Employee/Vendor tab and differ in which option is
    ''' clicked and which checkbox is visible, while each other code selects one named tab. Any
    ''' other value shows the form on whatever tab it already has.
    ''' </summary>
    Private Sub SendOtherData(ByVal data As String)
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' Closing these first leaves the update form as the only one of the four children
            ' open.
            If IsLoaded_frmMainTime = True Then
                frmMaintime.DefInstance.Close()
                frmMaintime.DefInstance = Nothing
            End If
            If IsLoaded_frmMainExpense = True Then
                frmMainExpense.DefInstance.Close()
                frmMainExpense.DefInstance = Nothing
            End If

            If IsLoaded_frmMainReceive = True Then
                frmeToolsReceive.DefInstance.Close()
                frmeToolsReceive.DefInstance = Nothing
            End If

            frmMainUpdate.DefInstance.MdiParent = Me
            frmMainUpdate.DefInstance.Show()
            frmMainUpdate.DefInstance.Focus()
            If data = "Employees" Then
                frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Employee/Vendor").Selected = True
                frmMainUpdate.DefInstance.OptEmployee.Checked = True
                ' Checked is set before PerformClick, so the option's own click handling in the
                ' update form runs with the option already selected.
                frmMainUpdate.DefInstance.OptEmployee.PerformClick()
                ' The first entry of gs_Employee_CusLabels is put into the caption, and the &
                ' before List makes L the keyboard access key of the checkbox.
                frmMainUpdate.DefInstance.ChkEmpVen.Text = "Do not send " + mdlGCustomLabels.gs_Employee_CusLabels(0) + " &List"
                frmMainUpdate.DefInstance.chkVendor.Visible = False
                frmMainUpdate.DefInstance.ChkEmpVen.Visible = True
                frmMainUpdate.DefInstance.Frev1.Enabled = True
                frmMainUpdate.DefInstance.Frev2.Enabled = True
                frmMainUpdate.DefInstance.Frev3.Enabled = True
            ElseIf data = "Vendors" Then
                frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Employee/Vendor").Selected = True
                frmMainUpdate.DefInstance.OptVendor.Checked = True
                ' ChkEmpVen is unchecked before it is hidden, so a choice made in the Employees
                ' view is not carried into the Vendors view.
                frmMainUpdate.DefInstance.ChkEmpVen.Checked = False
                frmMainUpdate.DefInstance.OptVendor.PerformClick()
                frmMainUpdate.DefInstance.chkVendor.Visible = True
                frmMainUpdate.DefInstance.ChkEmpVen.Visible = False
                frmMainUpdate.DefInstance.Frev1.Enabled = True
                frmMainUpdate.DefInstance.Frev2.Enabled = True
                frmMainUpdate.DefInstance.Frev3.Enabled = True
            ElseIf data = "Clients" Then
                frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Client List").Selected = True
            ElseIf data = "AC" Then
                frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Activity Codes").Selected = True
            ElseIf data = "EC" Then
                frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Expense Codes").Selected = True
            ElseIf data = "Projects" Then
                frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Project List").Selected = True
            ElseIf data = "PC" Then
                frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Project Control").Selected = True
            ElseIf data = "TER" Then
                frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Terms").Selected = True
            ElseIf data = "EmpCtrl" Then
                frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Employee Control").Selected = True

            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Called from the constructor, before Load: marks the navigator as loaded, derives AppPath and
    ''' restores placement. A saved State of 2 reopens maximized; any other value restores Top and
    ''' Left, falling back to ll_Top and ll_frmLeft when nothing is stored.
    ''' </summary>
    Private Sub form_load()
        Try
            'Set flags to see if FrmNavigator is loaded
            IsLoaded_FrmNavigator = True
            ' AppPath is the executable path cut at its last separator, so C:\App\prog.exe gives
            ' C:\App with no trailing separator.
            AppPath = Application.ExecutablePath.Substring(0, Application.ExecutablePath.LastIndexOf(IO.Path.DirectorySeparatorChar))
            If gf_GetRegSetting(gs_BQKey, Me.Name, "State", "0") <> "2" Then
                Me.Top = gf_GetRegSetting(gs_BQKey, Me.Name, "Top", ll_Top)
                Me.Left = gf_GetRegSetting(gs_BQKey, Me.Name, "Left", ll_frmLeft)
                Application.DoEvents()
            Else
                Me.WindowState = FormWindowState.Maximized
            End If

            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
        End Try
    End Sub

    Private Sub frmNavigator_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim control As Control
        ' Each control is converted to MdiClient; for any other control the conversion throws and
        ' the empty Catch skips it, so only the MDI client area gets the Azure background.
        For Each control In Me.Controls
            Try
                Dim mdiClient As MdiClient = control
                mdiClient.BackColor = Color.Azure
            Catch ex As Exception
            End Try
        Next
        ' Label arrays are filled here, before any Send helper reads them.
        gp_FillCustomLabelsArrays()
        'Sets global vars and fills Labels arrays
        fp_CustomLabelsOnNavigatorLoad()

        ' Shows the shared instance from DefInstance, which is this form when it was created
        ' through that property.
        DefInstance.Show()

        ' txtNotifyMinutes mirrors the DOWNLOAD_DAILY_MIN setting, default 60, and the timer
        ' rereads it on each tick.
        txtNotifyMinutes.Text = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY_MIN", "60")


        ' The last query time starts ten days back, because OLE dates count in days, so the first
        ' tick already exceeds any interval up to 14400 minutes.
        fv_lastQueryTime = System.DateTime.FromOADate(Now.ToOADate - 10)
        gs_DownloadFolder = gf_GetRegSetting(gs_BQKey, "GENERAL", "FOLDER_LOC", "")

        '---Displaying the update dialog if "Download eTools Email Attachments At Startup" option is on
        Dim lv_temp As Object
        Dim lv_NotifyMinutes As Object
        ' Startup download: ToUpper makes true, True and TRUE all match; with AskMe set to 1 only
        ' a Yes (6) calls ReceiveData.
        lv_temp = gf_GetRegSetting(gs_BQKey, "FrmStartup", "DOWNLOAD_STARTUP", "false")
        If CStr(lv_temp).ToUpper() = "TRUE" Then
            If gf_GetRegSetting(gs_BQKey, "GENERAL", "AskMe", "0") = "1" Then

                Dim Msg As String
                Dim iResponse As Integer
                Msg = " Reminder: Do you want to check your mail, for" & vbLf
                Msg = Msg & " eTool attachment files? "
                iResponse = MsgBox(Msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "eTools Message")
                If iResponse = 6 Then ReceiveData("Download", False)

                'Yes pressed...downloading emails and attchments.
            Else
                ReceiveData("Download", False)
            End If
            lv_temp = ""
        End If

        ' The timer is enabled only when DOWNLOAD_DAILY is true and the minute setting is not
        ' empty; tmrTC_Tick rereads both settings on each run, so later registry changes take
        ' effect without a restart.
        lv_temp = gf_GetRegSetting(gs_BQKey, "FrmStartup", "DOWNLOAD_DAILY", "false")
        lv_NotifyMinutes = gf_GetRegSetting(gs_BQKey, "FrmStartup", "DOWNLOAD_DAILY_MIN", "60")
        If lv_NotifyMinutes <> "" Then
            If CStr(lv_temp).ToUpper() = "TRUE" Then
                tmrTC.Enabled = True
            End If
        End If

        StatusStrip1.Items(0).Text = "eTools Navigation Screen"

        ' Opens the time entry form as the child shown at startup.
        Me.SendTimeEntry()

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Starts a mail download once the minutes since fv_lastQueryTime reach DOWNLOAD_DAILY_MIN.
    ''' gi_TimerinProgress stops a tick from running while another is busy, which matters because
    ''' the reminder MsgBox keeps processing messages and the timer can fire again while it is open.
    ''' </summary>
    Private Sub tmrTC_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrTC.Tick
        If gi_TimerinProgress = True Then Exit Sub
        ' With On Error Resume Next a failing statement is skipped, so the flag and cursor resets
        ' at the end still run.
        On Error Resume Next

        ' Only the exact string False stops the tick here; an empty or missing value goes on to
        ' the minute check.
        If gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY", "") = "False" Then Exit Sub

        txtNotifyMinutes.Text = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY_MIN", "60")
        lv_NotifyMinutes = Trim(txtNotifyMinutes.Text)

        ' An empty or 0 interval skips the download on this tick but leaves the timer running.
        If lv_NotifyMinutes = "" Or lv_NotifyMinutes = "0" Then Exit Sub

        ' DateDiff counts crossed minute boundaries: a last query at 10:00:30 and now 11:00:05
        ' give 60, enough for an interval of 60.
        lv_MinuteDiff = DateDiff(Microsoft.VisualBasic.DateInterval.Minute, fv_lastQueryTime, Now)
        lv_SecDiff = DateDiff(Microsoft.VisualBasic.DateInterval.Second, fv_lastQueryTime, Now)
        ' Seconds left until the next reminder: with 60 minutes and 1500 seconds elapsed, 3600 -
        ' 1500 = 2100.
        lv_NextNotifySec = (lv_NotifyMinutes * 60) - lv_SecDiff

        If lv_MinuteDiff >= CInt(lv_NotifyMinutes) Then
            gi_TimerinProgress = True
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' While gb_frmreceiveLoad is False, the first due tick only sets it and restarts the
            ' interval without downloading; later due ticks go on to the download.
            If gb_frmreceiveLoad = False Then
                gb_frmreceiveLoad = True
                fv_lastQueryTime = Now
                gi_TimerinProgress = False
            Else
                If gf_GetRegSetting(gs_BQKey, "GENERAL", "AskMe", "0") = "1" Then
                    Msg = " Reminder: Do you want to check your mail, for" & vbLf
                    Msg = Msg & " eTool attachment files? "
                    li_response = MsgBox(Msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Email Reminder")
                    If li_response = 6 Then ReceiveData("Download", False)
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    ' The clock restarts after the prompt whether the answer was Yes or No, so a
                    ' No postpones the next reminder by a full interval.
                    fv_lastQueryTime = Now
                Else
                    ReceiveData("Download", False)
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    fv_lastQueryTime = Now
                End If
            End If
        End If

        ' Reached by every tick that passed the entry checks; the early exits above all happen
        ' before the flag is set.
        gi_TimerinProgress = False
        On Error Resume Next
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Dispatches toolbar and menu tools by key. Most Send and Receive entries run the same action
    ''' as the explorer bar, then select and expand the matching explorer group and mark its item
    ''' active so the side panel matches the menu choice.
    ''' </summary>
    Private Sub UltraToolbarsManager1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager1.ToolClick
        Try
            Select Case e.Tool.Key
                ' The database kind is passed as Access or SQL to gp_SelectDatabase.
                Case "mnuSelectBQStandard"
                    gp_SelectDatabase("Access")
                Case "mnuSelectBQSQLServer"
                    gp_SelectDatabase("SQL")
                Case "mnuStartupWizard"
                    ' Open children are closed before the startup wizard runs modally, and
                    ' gp_cnGlobal runs only after that dialog returns.
                    If IsLoaded_frmMainTime = True Then
                        frmMaintime.DefInstance.Close()
                    End If
                    If IsLoaded_frmMainExpense = True Then
                        frmMainExpense.DefInstance.Close()
                    End If
                    If IsLoaded_frmMainUpdate = True Then
                        frmMainUpdate.DefInstance.Close()
                    End If
                    If IsLoaded_frmMainReceive = True Then
                        frmeToolsReceive.DefInstance.Close()
                    End If
                    Dim lcf_FrmStartUp As FrmStartUp = New FrmStartUp
                    lcf_FrmStartUp.ShowDialog()
                    lcf_FrmStartUp.Close()
                    gp_cnGlobal(True, "")
                Case "mnuLicUsr"
                    Dim lb_succeeded As Boolean
                    lb_succeeded = False
                    ' A supervisor password prompt gates the user management dialog: an empty
                    ' entry does nothing, and a password that checkLogin rejects shows the
                    ' permission message.
                    Dim lcfrmPrompt As frmPrompt = New frmPrompt()
                    lcfrmPrompt.TopMost = True
                    lcfrmPrompt.Text = "Supervisor Login!"
                    lcfrmPrompt.Label1.Text = "Please Enter Password for Supervisor:"
                    lcfrmPrompt.ShowDialog()

                    Dim lc_password As String
                    lc_password = lcfrmPrompt.TextBox1.Text.Trim()
                    lcfrmPrompt.Dispose()
                    If (lc_password <> "") Then
                        lb_succeeded = checkLogin("SUPERVISOR", lc_password)
                        If (lb_succeeded = True) Then
                            ' The user management dialog gets the current connection string plus
                            ' fixed product, help and data values, and is disposed once it closes.
                            Dim lcfrmUser As New frmUserManagment
                            lcfrmUser.connectionString = gs_ConnectString       'Provide Connection String to Admin Screen
                            lcfrmUser.gs_prodVersion = "09"
                            lcfrmUser.gs_ProdCode = "ET"
                            lcfrmUser.gs_GroupHelpMapID = 72
                            lcfrmUser.gsHelpFilePath = "\eTools10.chm"
                            lcfrmUser.gsDwData = 61
                            lcfrmUser.ShowDialog()

                            lcfrmUser.Dispose()
                        Else
                            MessageBox.Show("You do not have permission to view this screen!", "eTools Licensing & User Management Console", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    End If

                Case "mnuRegistration"
                    Dim ls_RegKey, ls_Title As String
                    ls_Title = "Company Name: " & gs_CoName & vbCrLf
                    ls_Title = ls_Title & "Enter Registration Key:"
                    ' InputBox returns an empty string on Cancel, so a cancelled or blank entry
                    ' skips validation after Trim.
                    ls_RegKey = InputBox(ls_Title, "Registration Key")
                    ls_RegKey = Trim(ls_RegKey)
                    If ls_RegKey <> "" Then
                        gp_ValidateRegistration(ls_RegKey)
                    End If
                Case "mnuLogin"
                    ' gb_ClickedFromLoginMenu is True only while the password dialog opened from
                    ' this menu is showing.
                    gb_ClickedFromLoginMenu = True
                    frmPassword.DefInstance.ShowDialog()
                    gb_ClickedFromLoginMenu = False
                Case "mnuExit"
                    ' Closing goes through frmNavigator_Closing, so the exit confirmation still
                    ' applies.
                    Me.Close()
                Case "mnuSendTE"
                    Me.SendTimeEntry()
                    If Not UltraExplorerBar1.Groups("SendData").Selected Then
                        UltraExplorerBar1.Groups("SendData").Selected = True
                        UltraExplorerBar1.Groups("SendData").Expanded = True
                    End If
                    UltraExplorerBar1.Groups("SendData").Items("mnuSendTE").Active = True
                Case "mnuSendEE"
                    Me.SendExpenseEntry()
                    If Not UltraExplorerBar1.Groups("SendData").Selected Then
                        UltraExplorerBar1.Groups("SendData").Selected = True
                        UltraExplorerBar1.Groups("SendData").Expanded = True
                    End If
                    UltraExplorerBar1.Groups("SendData").Items("mnuSendEE").Active = True

                Case "mnuSendEmployees"
                    Me.SendOtherData("Employees")
                    If Not UltraExplorerBar1.Groups("SendData").Selected Then
                        UltraExplorerBar1.Groups("SendData").Selected = True
                        UltraExplorerBar1.Groups("SendData").Expanded = True
                    End If
                    UltraExplorerBar1.Groups("SendData").Items("mnuSendEmployees").Active = True
                Case "mnuSendVendors"
                    Me.SendOtherData("Vendors")
                    If Not UltraExplorerBar1.Groups("SendData").Selected Then
                        UltraExplorerBar1.Groups("SendData").Selected = True
                        UltraExplorerBar1.Groups("SendData").Expanded = True
                    End If
                    UltraExplorerBar1.Groups("SendData").Items("mnuSendVendors").Active = True
                Case "mnuSendClients"
                    Me.SendOtherData("Clients")
                    If Not UltraExplorerBar1.Groups("SendData").Selected Then
                        UltraExplorerBar1.Groups("SendData").Selected = True
                        UltraExplorerBar1.Groups("SendData").Expanded = True
                    End If
                    UltraExplorerBar1.Groups("SendData").Items("mnuSendClients").Active = True
                Case "mnuSendActivityCodes"
                    Me.SendOtherData("AC")
                    If Not UltraExplorerBar1.Groups("SendData").Selected Then
                        UltraExplorerBar1.Groups("SendData").Selected = True
                        UltraExplorerBar1.Groups("SendData").Expanded = True
                    End If
                    UltraExplorerBar1.Groups("SendData").Items("mnuSendActivityCodes").Active = True
                Case "mnuSendExpenseCodes"
                    Me.SendOtherData("EC")
                    If Not UltraExplorerBar1.Groups("SendData").Selected Then
                        UltraExplorerBar1.Groups("SendData").Selected = True
                        UltraExplorerBar1.Groups("SendData").Expanded = True
                    End If
                    UltraExplorerBar1.Groups("SendData").Items("mnuSendExpenseCodes").Active = True
                Case "mnuSendProjects"
                    Me.SendOtherData("Projects")
                    If Not UltraExplorerBar1.Groups("SendData").Selected Then
                        UltraExplorerBar1.Groups("SendData").Selected = True
                        UltraExplorerBar1.Groups("SendData").Expanded = True
                    End If
                    UltraExplorerBar1.Groups("SendData").Items("mnuSendProjects").Active = True
                Case "mnuSendProjectCtrl"
                    Me.SendOtherData("PC")
                    If Not UltraExplorerBar1.Groups("SendData").Selected Then
                        UltraExplorerBar1.Groups("SendData").Selected = True
                        UltraExplorerBar1.Groups("SendData").Expanded = True
                    End If
                    UltraExplorerBar1.Groups("SendData").Items("mnuSendProjectCtrl").Active = True
                Case "mnuSendEmpCtrl"
                    Me.SendOtherData("EmpCtrl")
                    If Not UltraExplorerBar1.Groups("SendData").Selected Then
                        UltraExplorerBar1.Groups("SendData").Selected = True
                        UltraExplorerBar1.Groups("SendData").Expanded = True
                    End If
                    UltraExplorerBar1.Groups("SendData").Items("mnuSendEmpCtrl").Active = True
                Case "mnuDownloademail"
                    ReceiveData("Download", False)
                    If Not UltraExplorerBar1.Groups("ReceiveData").Selected Then
                        UltraExplorerBar1.Groups("ReceiveData").Selected = True
                        UltraExplorerBar1.Groups("ReceiveData").Expanded = True
                    End If
                    UltraExplorerBar1.Groups("ReceiveData").Items("mnuDownloademail").Active = True
                Case "mnuReceiveEmail"
                    ReceiveData("Receive", False)
                    If Not UltraExplorerBar1.Groups("ReceiveData").Selected Then
                        UltraExplorerBar1.Groups("ReceiveData").Selected = True
                        UltraExplorerBar1.Groups("ReceiveData").Expanded = True
                    End If
                    UltraExplorerBar1.Groups("ReceiveData").Items("mnuReceiveEmail").Active = True
                Case "mnuDownloadSettings"
                    ReceiveData("Settings", False)
                    If Not UltraExplorerBar1.Groups("ReceiveData").Selected Then
                        UltraExplorerBar1.Groups("ReceiveData").Selected = True
                        UltraExplorerBar1.Groups("ReceiveData").Expanded = True
                    End If
                    ' The menu key mnuDownloadSettings activates the explorer item keyed
                    ' mnuEmailSettings, which is the key ItemClick uses for the same Settings
                    ' action.
                    UltraExplorerBar1.Groups("ReceiveData").Items("mnuEmailSettings").Active = True
                Case "mnuReceiveRules"
                    ReceiveData("Rules", False)
                    If Not UltraExplorerBar1.Groups("ReceiveData").Selected Then
                        UltraExplorerBar1.Groups("ReceiveData").Selected = True
                        UltraExplorerBar1.Groups("ReceiveData").Expanded = True
                    End If
                    UltraExplorerBar1.Groups("ReceiveData").Items("mnuReceiveRules").Active = True
                Case "mnuEmailSettingsAndOptions"
                    ' A new settings dialog is created for each click and disposed after
                    ' ShowDialog returns.
                    Dim lb As frmEmailSettings = New frmEmailSettings
                    If Not UltraExplorerBar1.Groups("Options").Selected Then
                        UltraExplorerBar1.Groups("Options").Selected = True
                        UltraExplorerBar1.Groups("Options").Expanded = True
                    End If
                    UltraExplorerBar1.Groups("Options").Items("mnuEmailSettingsAndOptions").Active = True
                    lb.ShowDialog()
                    lb.Dispose()
                Case "mnuHelpIndex"
                    Try
                        gp_ShowHelp(1, Me)
                    Catch ex As Exception
                        gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
                    End Try

                Case "mnuCheckUpdates"
                    Try
                        gp_GetUpdates(False)
                    Catch ex As Exception
                        gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
                    Finally
                        Cursor.Current = Cursors.Default
                    End Try
                Case "mnuSendTerms"
                    Me.SendOtherData("TER")
                    If Not UltraExplorerBar1.Groups("SendData").Selected Then
                        UltraExplorerBar1.Groups("SendData").Selected = True
                        UltraExplorerBar1.Groups("SendData").Expanded = True
                    End If
                    UltraExplorerBar1.Groups("SendData").Items("mnuSendTerms").Active = True

                Case "mnuAbout"
                    Try
                        Cursor.Current = Cursors.WaitCursor

                        ' The splash form doubles as the About box: its progress bar and label are
                        ' hidden, the close button is shown, and it opens modelessly in front.
                        Dim login_form As New frmsplash()
                        If Not (login_form Is Nothing) Then
                            login_form.pbar.Visible = False
                            login_form.lblProgress.Visible = False
                            login_form.cmdClose.Visible = True
                            login_form.Visible = True
                            login_form.Show()
                            login_form.BringToFront()
                        End If

                    Catch ex As Exception
                        gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
                    Finally
                        Cursor.Current = Cursors.Default

                    End Try
            End Select

        Catch ex As Exception
            gp_ExceptionHandler(ex)
        Finally
            ' Explorer bar events are re-enabled here even when a case throws.
            UltraExplorerBar1.EventManager.AllEventsEnabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Explorer bar items map to the same Send and ReceiveData actions as the toolbar keys; the
    ''' only difference is that group selection is left to the explorer bar itself.
    ''' </summary>
    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Try
            Select Case e.Item.Key
                Case "mnuSendTE"
                    Me.SendTimeEntry()
                Case "mnuSendEE"
                    Me.SendExpenseEntry()
                Case "mnuSendEmployees"
                    Me.SendOtherData("Employees")
                Case "mnuSendVendors"
                    Me.SendOtherData("Vendors")
                Case "mnuSendClients"
                    Me.SendOtherData("Clients")
                Case "mnuSendActivityCodes"
                    Me.SendOtherData("AC")
                Case "mnuSendExpenseCodes"
                    Me.SendOtherData("EC")
                Case "mnuSendProjects"
                    Me.SendOtherData("Projects")
                Case "mnuSendProjectCtrl"
                    Me.SendOtherData("PC")
                Case "mnuSendEmpCtrl"
                    Me.SendOtherData("EmpCtrl")
                Case "mnuSendTerms"
                    Me.SendOtherData("TER")
                Case "mnuDownloademail"
                    ReceiveData("Download", False)
                Case "mnuReceiveEmail"
                    ReceiveData("Receive", False)
                Case "mnuEmailSettings"
                    ReceiveData("Settings", False)
                Case "mnuReceiveRules"
                    ReceiveData("Rules", False)
                Case "mnuEmailSettingsAndOptions"
                    Dim lb As frmEmailSettings = New frmEmailSettings
                    lb.ShowDialog()
                    lb.Dispose()

            End Select
        Catch ex As Exception
            gp_ExceptionHandler(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Asks before exiting; No cancels the close and keeps IsLoaded_FrmNavigator True, so Closed
    ''' and its logoff and download steps do not run.
    ''' </summary>
    Private Sub frmNavigator_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If MessageBox.Show("Are you sure you want to exit eTools?", "Alert...", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            IsLoaded_FrmNavigator = True
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Shows the password dialog once when security is on; gb_blnPassDialogShown blocks it on later
    ''' activations, and an unsuccessful login ends the message loop through ExitThread.
    ''' </summary>
    Private Sub frmNavigator_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        On Error Resume Next
        If gb_blnPassDialogShown Or Not CBool(gs_SecurityOn) Then Exit Sub
        frmPassword.DefInstance.ShowDialog()
        gb_blnPassDialogShown = True
        If Not gb_Success Then System.Windows.Forms.Application.ExitThread()
    End Sub

End Class
