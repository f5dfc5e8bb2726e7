' Drives the screen that selects unsent time entries and then sends them by e-mail or saves them.
' On load it restores the filter and address fields saved in the previous session. It then fills
' three pairs of lookup combos from the Employee, Project and Activity tables and applies custom
' labels; on close it writes those fields back. Refresh turns the date, employee, project,
' activity and flag choices into a SELECT, keeps it in the shared gs_sSQLTE and calls gp_BuildRS,
' and View runs that same text into another form's grid. Send passes this form to gp_CreateTE and
' may then offer to add other-info or expense data from other open forms, while the combo handlers
' keep each range's From/All option pair in step with what the combos hold.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms.MessageBox
Imports System.Data.OleDb


Public Class frmMaintime

    ''' <summary>
    ''' Recreated at the start of fp_combofill and cmdView_Click, pointed at a command on cnGlobal,
    ''' and disposed in each of their Finally blocks, so no adapter survives from one call to the
    ''' next.
    ''' </summary>
    Dim CmbAdapter As OleDbDataAdapter    'Binding
    ''' <summary>
    ''' Holds the Employee, Project and Activity tables bound to the combo pairs, plus the TimeEntry
    ''' table shown by View. Each fill clears any table of the same name first.
    ''' </summary>
    Dim f_dsCombos As New DataSet

#Region "DefInstance"
    ''' <summary>
    ''' Shared instance handed out by DefInstance; the Closing handler sets it back to Nothing so
    ''' the next access builds a fresh form.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmMaintime
    ''' <summary>
    ''' True only while the DefInstance getter is constructing a new form.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' Returns the shared form, building a new one when there is none or the previous one has been
    ''' disposed. Assigning Nothing forces the next Get to construct a new form.
    ''' </summary>
    Public Shared Property DefInstance() As frmMaintime
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmMaintime()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmMaintime)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub
#End Region

#Region "frmMainTime_Closing"
    ''' <summary>
    ''' Persists window geometry, then every filter and address field under this form's name when
    ''' chkSaveEmailAddress is ticked, so frmMaintime_Load can restore them. Geometry is written
    ''' only in the Normal state, so a maximized window keeps the last normal size and records State
    ''' 2, while a minimized window writes neither geometry nor State.
    ''' </summary>
    Private Sub frmMaintime_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            ' Cleared first so code that checks the flag, such as cmdSend_Click, sees this form as
            ' gone even if a save below fails.
            IsLoaded_frmMainTime = False
            If WindowState = FormWindowState.Normal Then
                gf_SaveRegSetting(gs_BQKey, Me.Name, "Top", Me.Top)
                gf_SaveRegSetting(gs_BQKey, Me.Name, "Height", Me.Height)
                gf_SaveRegSetting(gs_BQKey, Me.Name, "Width", Me.Width)
                gf_SaveRegSetting(gs_BQKey, Me.Name, "Left", Me.Left)
                gf_SaveRegSetting(gs_BQKey, Me.Name, "State", CStr(0))
            End If
            If WindowState = FormWindowState.Maximized Then
                gf_SaveRegSetting(gs_BQKey, Me.Name, "State", CStr(2))
            End If

         ' The checkbox itself is saved either way; Load restores the other fields only when this
         ' reads back as the text "1", the integer value of a checked box, so unticking it stops
         ' restoring without erasing older values.
         gf_SaveRegSetting(gs_BQKey, Me.Name, "chkSaveEmailAddress", CStr(chkSaveEmailAddress.CheckState))

         If chkSaveEmailAddress.Checked = True Then
            gf_SaveRegSetting(gs_BQKey, Me.Name, "txt_To", CStr(txt_To.Text.Trim))
            gf_SaveRegSetting(gs_BQKey, Me.Name, "Txt_From", CStr(Txt_From.Text.Trim))
            gf_SaveRegSetting(gs_BQKey, Me.Name, "Txt_Subj", CStr(Txt_Subj.Text.Trim))

            gf_SaveRegSetting(gs_BQKey, Me.Name, "optAllDate", CStr(optAllDate.Checked))
            gf_SaveRegSetting(gs_BQKey, Me.Name, "optFromDate", CStr(optFromDate.Checked))
            ' Dates go through MakeUSDATE before saving. Load splits the stored text on "/" and
            ' reads the parts as month, day and year, so both sides must keep that format.
            gf_SaveRegSetting(gs_BQKey, Me.Name, "cmbDate1", CStr(MakeUSDATE(cmbDate1.Value.Date, False)))
            gf_SaveRegSetting(gs_BQKey, Me.Name, "cmbDate2", CStr(MakeUSDATE(cmbDate2.Value.Date, False)))

            gf_SaveRegSetting(gs_BQKey, Me.Name, "optAllEmp", CStr(optAllEmp.Checked))
            gf_SaveRegSetting(gs_BQKey, Me.Name, "optFromEmp", CStr(optFromEmp.Checked))
            ' The combo text is saved, not a selected row, so a typed value that matches no row
            ' comes back exactly as typed.
            gf_SaveRegSetting(gs_BQKey, Me.Name, "cmbEmp1", CStr(cmbEmp1.Text))
            gf_SaveRegSetting(gs_BQKey, Me.Name, "cmbEmp2", CStr(cmbEmp2.Text))

            gf_SaveRegSetting(gs_BQKey, Me.Name, "optAllProj", CStr(optAllProj.Checked))
            gf_SaveRegSetting(gs_BQKey, Me.Name, "optFromProj", CStr(optFromProj.Checked))
            gf_SaveRegSetting(gs_BQKey, Me.Name, "cmbProj1", CStr(cmbProj1.Text))
            gf_SaveRegSetting(gs_BQKey, Me.Name, "cmbProj2", CStr(cmbProj2.Text))

            gf_SaveRegSetting(gs_BQKey, Me.Name, "optAllActivity", CStr(optAllActivity.Checked))
            gf_SaveRegSetting(gs_BQKey, Me.Name, "optFromActivity", CStr(optFromActivity.Checked))
            gf_SaveRegSetting(gs_BQKey, Me.Name, "cmbActivity1", CStr(cmbActivity1.Text))
            gf_SaveRegSetting(gs_BQKey, Me.Name, "cmbActivity2", CStr(cmbActivity2.Text))

            ' CheckState is stored as its integer text ("0" unchecked, "1" checked); Load converts
            ' it back with CBool, where "0" gives False and any other number gives True.
            gf_SaveRegSetting(gs_BQKey, Me.Name, "chkBillable", CStr(chkBillable.CheckState))
            gf_SaveRegSetting(gs_BQKey, Me.Name, "chkOT", CStr(chkOT.CheckState))
            gf_SaveRegSetting(gs_BQKey, Me.Name, "chkXT", CStr(chkXT.CheckState))
            gf_SaveRegSetting(gs_BQKey, Me.Name, "chkFlag1", CStr(chkFlag1.CheckState))
            gf_SaveRegSetting(gs_BQKey, Me.Name, "chkFlag2", CStr(chkFlag2.CheckState))
            gf_SaveRegSetting(gs_BQKey, Me.Name, "chkFlag3", CStr(chkFlag3.CheckState))
            gf_SaveRegSetting(gs_BQKey, Me.Name, "chkMemo", CStr(chkMemo.CheckState))
         End If

        Catch ex As Exception
            ' Any error while saving is passed to gp_ExceptionHandler, and the Finally block below
            ' still runs.
            gp_ExceptionHandler(ex, True, "VelroVio eTools 2008", True)
      Finally
         ' Dropping the shared reference makes the next DefInstance call build a new form instead
         ' of returning this closing one.
         DefInstance = Nothing

         'reset task bar info
         frmNavigator.DefInstance.Focus()
         ' Puts back the navigator's status text that frmMaintime_Load replaced with the database
         ' path.
         frmNavigator.DefInstance.StatusStrip1.Items(0).Text = "eTools Navigation Screen"
      End Try
    End Sub
#End Region

#Region "cmdclose_Click"
    ''' <summary>
    ''' Closes this form, which raises the Closing handler above, and also closes the expense form
    ''' when its loaded flag is set. Errors raised in this handler are ignored.
    ''' </summary>
    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Try
            Me.Close()
            IsLoaded_frmMainTime = False
            If IsLoaded_frmMainExpense = True Then
                frmMainExpense.DefInstance.Close()
            End If
        Catch excep As Exception

        End Try


    End Sub
#End Region

#Region "cmbEmp1_InitializeLayout"
    ''' <summary>
    ''' Each InitializeLayout handler colours the dropdown, captions its columns and sets the ID
    ''' column to the combo's own width before calling fp_SetGridlayout. The column keys must match
    ''' the field names selected in fp_combofill, or the Columns lookup fails.
    ''' </summary>
    Private Sub cmbEmp1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbEmp1.InitializeLayout

        Call gp_SetColorScheme(sender, False, False, True, True, 10)

        With e.Layout.Bands(0)

            .Columns("EmployeeID").Header.Caption = "ID"             'Set Captions
            .Columns("EmployeeID").Width = cmbEmp1.Width

            .Columns("EmpFName").Header.Caption = "First Name"
            .Columns("EmpFName").Width = 90

            .Columns("EmpLName").Header.Caption = "Last Name"
            .Columns("EmpLName").Width = 90

            .Columns("EmpTitle").Header.Caption = "Title"
            .Columns("EmpTitle").Width = 90
        End With
        fp_SetGridlayout(e)
    End Sub
#End Region

#Region "cmbEmp2_InitializeLayout"
    ''' <summary>
    ''' Same layout as the first employee combo, with the ID column sized to this combo's width.
    ''' </summary>
    Private Sub cmbEmp2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbEmp2.InitializeLayout

        Call gp_SetColorScheme(sender, False, False, True, True, 10)

        With e.Layout.Bands(0)

            .Columns("EmployeeID").Header.Caption = "ID"             'Set Captions
            .Columns("EmployeeID").Width = cmbEmp2.Width

            .Columns("EmpFName").Header.Caption = "First Name"
            .Columns("EmpFName").Width = 90

            .Columns("EmpLName").Header.Caption = "Last Name"
            .Columns("EmpLName").Width = 90

            .Columns("EmpTitle").Header.Caption = "Title"
            .Columns("EmpTitle").Width = 90
        End With
        fp_SetGridlayout(e)
    End Sub
#End Region

#Region "cmbProj1_InitializeLayout"
    ''' <summary>
    ''' Project dropdown: ID sized to the combo, name column fixed at 180.
    ''' </summary>
    Private Sub cmbProj1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbProj1.InitializeLayout

        Call gp_SetColorScheme(sender, False, False, True, True, 10)

        With e.Layout.Bands(0)

            .Columns("ProjectID").Header.Caption = "ID"             'Set Captions
            .Columns("ProjectID").Width = cmbProj1.Width

            ' The name caption is built from the first custom project label; a label of "Job"
            ' gives "Job Name".
            .Columns("ProjectName").Header.Caption = gs_Project_CusLabels(0) & " Name"
            .Columns("ProjectName").Width = 180

        End With
        fp_SetGridlayout(e)
    End Sub
#End Region

#Region "cmbProj2_InitializeLayout"
    ''' <summary>
    ''' Same layout as the first project combo, sized to this combo's width.
    ''' </summary>
    Private Sub cmbProj2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbProj2.InitializeLayout

        Call gp_SetColorScheme(sender, False, False, True, True, 10)

        With e.Layout.Bands(0)

            .Columns("ProjectID").Header.Caption = "ID"             'Set Captions
            .Columns("ProjectID").Width = cmbProj2.Width

            .Columns("ProjectName").Header.Caption = gs_Project_CusLabels(0) & " Name"
            .Columns("ProjectName").Width = 180

        End With
        fp_SetGridlayout(e)
    End Sub
#End Region

#Region "cmbActivity1_InitializeLayout"
    ''' <summary>
    ''' Activity dropdown: ID sized to the combo, description column fixed at 180.
    ''' </summary>
    Private Sub cmbActivity1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbActivity1.InitializeLayout

        Call gp_SetColorScheme(sender, False, False, True, True, 10)

        With e.Layout.Bands(0)

            .Columns("ActivityID").Header.Caption = "ID"             'Set Captions
            .Columns("ActivityID").Width = cmbActivity1.Width

            .Columns("ActivityDescription").Header.Caption = "Description"
            .Columns("ActivityDescription").Width = 180
        End With
        fp_SetGridlayout(e)
    End Sub
#End Region

#Region "cmbActivity2_InitializeLayout"
    ''' <summary>
    ''' Same layout as the first activity combo, sized to this combo's width.
    ''' </summary>
    Private Sub cmbActivity2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbActivity2.InitializeLayout

        Call gp_SetColorScheme(sender, False, False, True, True, 10)

        With e.Layout.Bands(0)

            .Columns("ActivityID").Header.Caption = "ID"             'Set Captions
            .Columns("ActivityID").Width = cmbActivity2.Width

            .Columns("ActivityDescription").Header.Caption = "Description"
            .Columns("ActivityDescription").Width = 180
        End With
        fp_SetGridlayout(e)
    End Sub
#End Region

#Region "cmbEmp1_AfterCloseUp"
    ''' <summary>
    ''' After a pick in the start combo, the From option stays checked only when both combos hold
    ''' text; if either is blank the range falls back to All. Picking E1 while the end combo is
    ''' empty leaves All checked until cmbEmp1_Leave copies E1 into the end combo and checks From
    ''' again.
    ''' </summary>
    Private Sub cmbEmp1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmp1.AfterCloseUp
        Try
            optFromEmp.Checked = True

            If cmbEmp1.Text.Trim.Length = 0 Or _
                cmbEmp2.Text.Trim.Length = 0 Then
                optAllEmp.Checked = True
            End If
            If cmbEmp1.Text.Trim.Length <> 0 And _
                cmbEmp2.Text.Trim.Length <> 0 Then
                optFromEmp.Checked = True
            End If

        Catch exp As Exception
            gp_ExceptionHandler(exp, True, "VelroVio eTools 2008", True)
        End Try

    End Sub
#End Region

#Region "cmbEmp2_AfterCloseUp"
    ''' <summary>
    ''' Unlike the start combo's handler, this one falls back to All only when both combos are
    ''' empty; one filled combo is enough to keep From checked.
    ''' </summary>
    Private Sub cmbEmp2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmp2.AfterCloseUp
        Try
            optFromEmp.Checked = True

            If cmbEmp1.Text.Trim.Length = 0 And _
                cmbEmp2.Text.Trim.Length = 0 Then
                optAllEmp.Checked = True
            Else
                optFromEmp.Checked = True
            End If

        Catch exp As Exception
            gp_ExceptionHandler(exp, True, "VelroVio eTools 2008", True)
        End Try

    End Sub
#End Region

#Region "cmbProj1_AfterCloseUp"
    ''' <summary>
    ''' Same rule as the start employee combo, applied to the project range.
    ''' </summary>
    Private Sub cmbProj1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProj1.AfterCloseUp
        Try
            optFromProj.Checked = True

            If cmbProj1.Text.Trim.Length = 0 Or _
                cmbProj2.Text.Trim.Length = 0 Then
                optAllProj.Checked = True
            End If
            If cmbProj1.Text.Trim.Length <> 0 And _
                cmbProj2.Text.Trim.Length <> 0 Then
                optFromProj.Checked = True
            End If

        Catch exp As Exception
            gp_ExceptionHandler(exp, True, "VelroVio eTools 2008", True)
        End Try

    End Sub
#End Region

#Region "cmbProj2_AfterCloseUp"
    ''' <summary>
    ''' Same rule as the end employee combo, applied to the project range.
    ''' </summary>
    Private Sub cmbProj2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProj2.AfterCloseUp
        Try
            optFromProj.Checked = True

            If cmbProj1.Text.Trim.Length = 0 And _
                cmbProj2.Text.Trim.Length = 0 Then
                optAllProj.Checked = True
            Else
                optFromProj.Checked = True
            End If

        Catch exp As Exception
            gp_ExceptionHandler(exp, True, "VelroVio eTools 2008", True)
        End Try

    End Sub
#End Region

#Region "cmbActivity1_AfterCloseUp"
    ''' <summary>
    ''' Same rule as the start employee combo, applied to the activity range.
    ''' </summary>
    Private Sub cmbActivity1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbActivity1.AfterCloseUp
        Try
            optFromActivity.Checked = True

            If cmbActivity1.Text.Trim.Length = 0 Or _
                cmbActivity2.Text.Trim.Length = 0 Then
                optAllActivity.Checked = True
            End If
            If cmbActivity1.Text.Trim.Length <> 0 And _
                cmbActivity2.Text.Trim.Length <> 0 Then
                optFromActivity.Checked = True
            End If

        Catch exp As Exception
            gp_ExceptionHandler(exp, True, "VelroVio eTools 2008", True)
        End Try
    End Sub
#End Region

#Region "cmbActivity2_AfterCloseUp"
    ''' <summary>
    ''' Same rule as the end employee combo, applied to the activity range.
    ''' </summary>
    Private Sub cmbActivity2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbActivity2.AfterCloseUp
        Try
            optFromActivity.Checked = True

            If cmbActivity1.Text.Trim.Length = 0 And _
                cmbActivity2.Text.Trim.Length = 0 Then
                optAllActivity.Checked = True
            Else
                optFromActivity.Checked = True
            End If

        Catch exp As Exception
            gp_ExceptionHandler(exp, True, "VelroVio eTools 2008", True)
        End Try
    End Sub
#End Region

#Region "cmdRefresh_Click"

   ''' <summary>
   ''' Builds the selection query in the shared gs_sSQLTE, which cmdView_Click later runs as is, and
   ''' then calls gp_BuildRS. Every filter is ANDed onto a null-TransactionID condition, so only
   ''' entries not yet sent qualify. With a date range and Billable ticked under the SQL provider,
   ''' the text becomes ...Is Null) AND ( TEDate BETWEEN 'd1' AND 'd2' ) AND (TEBill = -1 ) ORDER BY
   ''' TimeEntry.TEDate;
   ''' </summary>
   Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
      Dim lssqlAct1, lssqlAct2, lssqlDate1, lssqlDate2, lssqlemp1, lssqlemp2 As String
      Dim lssqlProj1, lssqlProj2 As String
      Try

         Cursor.Current = Cursors.WaitCursor
         ' Reset before rebuilding, so conditions from an earlier Refresh never carry over.
         gs_sSQLTE = "" 'Clear the String ,before a new instructuion
         gs_sSQLTE = "SELECT * FROM TimeEntry WHERE "
         gs_sSQLTE = gs_sSQLTE & "((TimeEntry.TransactionID) Is Null)" 'Take only unsend records,i.e TransactionID should be Null

         'Filter Date Range
         If optFromDate.Checked = True Then
            ' Only the date part of each picker is used; MakeUSDATE then formats it for the
            ' literal.
            lssqlDate1 = cmbDate1.Value.Date
            lssqlDate2 = cmbDate2.Value.Date
            lssqlDate1 = MakeUSDATE(CDate(lssqlDate1), False)
            lssqlDate2 = MakeUSDATE(CDate(lssqlDate2), False)
            ' The SQL provider takes dates as quoted strings and any other provider as #-delimited
            ' literals. BETWEEN includes both end dates, so a start and end of the same day
            ' selects that whole day's entries.
            If gs_DataProvider.ToUpper = "SQL" Then
               lssqlDate1 = " AND ( TEDate BETWEEN '" & lssqlDate1 & "'"
               lssqlDate2 = " AND '" & lssqlDate2 & "' )"
            Else
               lssqlDate1 = " AND ( TEDate BETWEEN #" & lssqlDate1 & "#"
               lssqlDate2 = " AND #" & lssqlDate2 & "# )"
            End If
            gs_sSQLTE = gs_sSQLTE & lssqlDate1 & lssqlDate2
         End If

         'Filter Employee Range
         If optFromEmp.Checked = True Then
            ' Single quotes are doubled so a quote in the combo text stays inside the literal. IDs
            ' are compared as text, so BETWEEN 'A' AND 'C' also takes 'B10'.
            lssqlemp1 = " AND ( EmployeeID BETWEEN '" & cmbEmp1.Text.Trim.Replace("'", "''") & "'"
            lssqlemp2 = " AND '" & cmbEmp2.Text.Trim.Replace("'", "''") & "' )"
            gs_sSQLTE = gs_sSQLTE & lssqlemp1 & lssqlemp2
         End If

         'Filter Project Range
         If optFromProj.Checked = True Then
            lssqlProj1 = " AND ( ProjectID BETWEEN '" & cmbProj1.Text.Trim.Replace("'", "''") & "'"
            lssqlProj2 = " AND '" & cmbProj2.Text.Trim.Replace("'", "''") & "' )"
            gs_sSQLTE = gs_sSQLTE & lssqlProj1 & lssqlProj2
         End If

         'Filter Activity Range
         If optFromActivity.Checked = True Then
            lssqlAct1 = " AND ( ActivityID BETWEEN '" & cmbActivity1.Text.Trim.Replace("'", "''") & "'"
            lssqlAct2 = " AND '" & cmbActivity2.Text.Trim.Replace("'", "''") & "' )"
            gs_sSQLTE = gs_sSQLTE & lssqlAct1 & lssqlAct2
         End If

         'Filter Billable/OT/XT
         If chkBillable.CheckState = CheckState.Checked Then
            gs_sSQLTE = gs_sSQLTE & " AND (TEBill = -1 )"
         End If
         If chkOT.CheckState = CheckState.Checked Then
            gs_sSQLTE = gs_sSQLTE & " AND (TEOT = -1 )"
         End If
         If chkXT.CheckState = CheckState.Checked Then
            gs_sSQLTE = gs_sSQLTE & " AND (TExtraWork = -1 )"
         End If

         'Filter Flag1/Flage2/Flag3
         If chkFlag1.CheckState = CheckState.Checked Then
            gs_sSQLTE = gs_sSQLTE & " AND (TEFlag1 = -1 )"
         End If
         If chkFlag2.CheckState = CheckState.Checked Then
            gs_sSQLTE = gs_sSQLTE & " AND (TEFlag2 = -1 )"
         End If
         If chkFlag3.CheckState = CheckState.Checked Then
            gs_sSQLTE = gs_sSQLTE & " AND (TEFlag3 = -1 )"
         End If

         ' Ordering and the closing semicolon are appended after every condition.
         gs_sSQLTE = gs_sSQLTE & " ORDER BY TimeEntry.TEDate;"
         ' The finished query stays in gs_sSQLTE for this call and for a later View.
         gp_BuildRS()

      Catch exp As Exception
         gp_ExceptionHandler(exp, False, "Refresh Error...", True)
      Finally
         Cursor.Current = Cursors.Default
      End Try
   End Sub
#End Region

#Region "frmMaintime_FormClosing"
   ''' <summary>
   ''' Ends the usage tracking started at the end of frmMaintime_Load; when the global tracker
   ''' object does not exist, this step is skipped.
   ''' </summary>
   Private Sub frmMaintime_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
      'End usage tracking
      If objBQInstrumentGlobal IsNot Nothing Then
         objBQInstrumentGlobal.EndUsageTrack(Me.Name)
      End If
   End Sub
#End Region

#Region "frmMaintime_Load"
   ''' <summary>
   ''' Restores the last session's fields when they were saved, fills the lookup combos and falls
   ''' back to the general send-to and send-from settings for empty addresses. It then places the
   ''' form at the top-left and shows the database path in the navigator. View and Send start
   ''' disabled here.
   ''' </summary>
   Private Sub frmMaintime_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
      Try
         Dim lsvalue As String
         Dim ldDate1Value As Date, larrDate1() As String
         Dim ldDate2Value As Date, larrDate2() As String
         IsLoaded_frmMainTime = True
         cmdView.Enabled = False : cmdSend.Enabled = False

         'show wait cursor, this may take some time
         Cursor.Current = Cursors.WaitCursor

         'cmbdate1/2 set to user's today date
         cmbDate1.Value = Now.Date
         ' Both pickers default to today, so choosing From date without changing them selects a
         ' single day.
         cmbDate2.Value = Now.Date

         'read back the setting

         lsvalue = gf_GetRegSetting(gs_BQKey, Me.Name, "chkSaveEmailAddress", "")
         ' Val gives 0 for an empty or non-numeric value, so on a first run the box stays
         ' unchecked.
         If Val(lsvalue) = 0 Then
            chkSaveEmailAddress.Checked = False
         Else
            chkSaveEmailAddress.Checked = True
         End If


         ' Restoring needs the exact text "1", the value Closing writes for a checked box.
         If lsvalue.Trim = "1" Then

            ' Each restored field keeps its designer default when nothing was saved for it.
            lsvalue = gf_GetRegSetting(gs_BQKey, Me.Name, "txt_To", "")
            If lsvalue <> "" Then txt_To.Text = lsvalue

            lsvalue = gf_GetRegSetting(gs_BQKey, Me.Name, "txt_from", "")
            If lsvalue <> "" Then Txt_From.Text = lsvalue

            lsvalue = gf_GetRegSetting(gs_BQKey, Me.Name, "txt_subj", "")
            If lsvalue <> "" Then Txt_Subj.Text = lsvalue


            lsvalue = gf_GetRegSetting(gs_BQKey, Me.Name, "optAllEmp", "")
            ' Option values were saved as "True" or "False" by CStr of a Boolean, which CBool
            ' reads back; within a pair, the option assigned last wins.
            If lsvalue <> "" Then optAllEmp.Checked = CBool(lsvalue)

            lsvalue = gf_GetRegSetting(gs_BQKey, Me.Name, "optFromEmp", "")
            If lsvalue <> "" Then optFromEmp.Checked = CBool(lsvalue)

            lsvalue = gf_GetRegSetting(gs_BQKey, Me.Name, "cmbEmp1", "")
            ' Combo text is restored before fp_combofill binds the lists below.
            If lsvalue <> "" Then cmbEmp1.Text = lsvalue

            lsvalue = gf_GetRegSetting(gs_BQKey, Me.Name, "cmbEmp2", "")
            If lsvalue <> "" Then cmbEmp2.Text = lsvalue

            lsvalue = gf_GetRegSetting(gs_BQKey, Me.Name, "optAllProj", "")
            If lsvalue <> "" Then optAllProj.Checked = CBool(lsvalue)

            lsvalue = gf_GetRegSetting(gs_BQKey, Me.Name, "optFromProj", "")
            If lsvalue <> "" Then optFromProj.Checked = CBool(lsvalue)

            lsvalue = gf_GetRegSetting(gs_BQKey, Me.Name, "cmbProj1", "")
            If lsvalue <> "" Then cmbProj1.Text = lsvalue

            lsvalue = gf_GetRegSetting(gs_BQKey, Me.Name, "cmbProj2", "")
            If lsvalue <> "" Then cmbProj2.Text = lsvalue

            lsvalue = gf_GetRegSetting(gs_BQKey, Me.Name, "optAllActivity", "")
            If lsvalue <> "" Then optAllActivity.Checked = CBool(lsvalue)

            lsvalue = gf_GetRegSetting(gs_BQKey, Me.Name, "optFromActivity", "")
            If lsvalue <> "" Then optFromActivity.Checked = CBool(lsvalue)

            lsvalue = gf_GetRegSetting(gs_BQKey, Me.Name, "cmbActivity1", "")
            If lsvalue <> "" Then cmbActivity1.Text = lsvalue

            lsvalue = gf_GetRegSetting(gs_BQKey, Me.Name, "cmbActivity2", "")
            If lsvalue <> "" Then cmbActivity2.Text = lsvalue

            lsvalue = gf_GetRegSetting(gs_BQKey, Me.Name, "chkBillable", "")
            If lsvalue <> "" Then chkBillable.Checked = CBool(lsvalue)

            lsvalue = gf_GetRegSetting(gs_BQKey, Me.Name, "chkOT", "")
            If lsvalue <> "" Then chkOT.Checked = CBool(lsvalue)

            lsvalue = gf_GetRegSetting(gs_BQKey, Me.Name, "chkXT", "")
            If lsvalue <> "" Then chkXT.Checked = CBool(lsvalue)

            lsvalue = gf_GetRegSetting(gs_BQKey, Me.Name, "chkMemo", "")
            If lsvalue <> "" Then chkMemo.Checked = CBool(lsvalue)

            ' Flag2 and Flag3 are read only when a Flag1 value exists; Closing writes all three
            ' together.
            lsvalue = gf_GetRegSetting(gs_BQKey, Me.Name, "chkFlag1", "")
            If lsvalue <> "" Then
               chkFlag1.Checked = CBool(lsvalue)
               lsvalue = gf_GetRegSetting(gs_BQKey, Me.Name, "chkFlag2", "")
               chkFlag2.Checked = CBool(lsvalue)
               lsvalue = gf_GetRegSetting(gs_BQKey, Me.Name, "chkFlag3", "")
               chkFlag3.Checked = CBool(lsvalue)
            End If

            ' The date options are restored after all other fields, All first and then From.
            lsvalue = gf_GetRegSetting(gs_BQKey, Me.Name, "optAllDate", "")
            If lsvalue <> "" Then optAllDate.Checked = CBool(lsvalue)

            lsvalue = gf_GetRegSetting(gs_BQKey, Me.Name, "optFromDate", "")
            If lsvalue <> "" Then optFromDate.Checked = CBool(lsvalue)

            lsvalue = gf_GetRegSetting(gs_BQKey, Me.Name, "cmbDate1", "")
            If lsvalue <> "" Then
               ' The stored text is split into month, day and year parts that are passed to
               ' DateSerial as (year, month, day). Text without two slashes or with non-numeric
               ' parts throws here, and the Catch reports it.
               larrDate1 = lsvalue.Split("/"c)
               ldDate1Value = DateSerial(Integer.Parse(larrDate1(2)), Integer.Parse(larrDate1(0)), Integer.Parse(larrDate1(1)))
               cmbDate1.Value = ldDate1Value
            End If

            lsvalue = gf_GetRegSetting(gs_BQKey, Me.Name, "cmbDate2", "")
            If lsvalue <> "" Then
               larrDate2 = lsvalue.Split("/"c)
               ldDate2Value = DateSerial(Integer.Parse(larrDate2(2)), Integer.Parse(larrDate2(0)), Integer.Parse(larrDate2(1)))
               cmbDate2.Value = ldDate2Value
            End If

         End If

         'fill transalction combos
         fp_combofill()

        ' Addresses that are still empty, whether never saved or not restored, take the GENERAL
        ' section's send-to and send-from values.
        If txt_To.Text = "" Then txt_To.Text = gf_GetRegSetting(gs_BQKey, "GENERAL", "txtSSendTo", "")
         If Txt_From.Text = "" Then Txt_From.Text = gf_GetRegSetting(gs_BQKey, "GENERAL", "txtSSendFrom", "")
         ' The position is fixed at the top-left on every load; saved Top and Left are not read
         ' here.
         Me.Top = 0 : Me.Left = 0

         'Load the Custom Labels on frmMainTime
         fp_CustomLabelsOnMainTimeLoad()

         ' Long paths are shortened to the first 17 characters, then "...", then the text from the
         ' last path separator. An 80-character path ending in "\data.mdb" shows 17 + 3 + 9 = 29
         ' characters.
         If gs_DBDir.Length > 70 Then
            frmNavigator.DefInstance.StatusStrip1.Items(0).Text = "Send Time (" & gs_DBDir.Substring(0, 17) & "..." & gs_DBDir.Substring(gs_DBDir.LastIndexOf(IO.Path.DirectorySeparatorChar)) & ")"
         Else
            frmNavigator.DefInstance.StatusStrip1.Items(0).Text = "Send Time (" & gs_DBDir & ")"
         End If

      Catch excep As Exception
         gp_ExceptionHandler(excep, True, "VelroVio eTools 2008", True)
      Finally
         Cursor.Current = Cursors.Default
      End Try

      'start usage tracking
      If objBQInstrumentGlobal IsNot Nothing Then
            ' Tracking starts after the Try block, so it begins even when loading failed and the
            ' error was reported.
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
         End If
   End Sub
#End Region

#Region "fp_combofill"
   '*************************************************************
   'SUB NAME: fp_combofill()
   '
   'PURPOSE:  This Fills all the comboitem in the combiBox
   '          before the form is displayed.
   'INPUT:    none
   'RETURNS:  none
   '*************************************************************
   Private Sub fp_combofill()
      Dim cmdTemp As New OleDbCommand
      Dim sTemp As String

      ' One command and one adapter serve all three queries by swapping CommandText. The adapter
      ' is created anew on every call because the Finally block disposes it.
      CmbAdapter = New OleDbDataAdapter

      Try
         With cmdTemp
            .CommandType = CommandType.Text
            .Connection = cnGlobal
         End With

         sTemp = "SELECT EmployeeID, EmpLName, EmpFName, EmpTitle FROM Employee ORDER BY EmployeeID;"
         cmdTemp.CommandText = sTemp
         CmbAdapter.SelectCommand = cmdTemp
         ' Fill adds rows to a table that already exists, so clearing it first keeps a repeated
         ' call from duplicating the list.
         If (Not f_dsCombos.Tables("Employee") Is Nothing) Then
            f_dsCombos.Tables("Employee").Clear()
         End If
         CmbAdapter.Fill(f_dsCombos, "Employee")
         ' Both combos of a pair bind to the same DataTable, so one query feeds both ends of the
         ' range.
         cmbEmp1.DataSource = f_dsCombos.Tables("Employee")
         cmbEmp2.DataSource = f_dsCombos.Tables("Employee")
         ' Lets the form repaint between queries.
         Application.DoEvents()

         sTemp = "SELECT ProjectID,ProjectName FROM Project ORDER BY ProjectID;"
         cmdTemp.CommandText = sTemp
         CmbAdapter.SelectCommand = cmdTemp
         If (Not f_dsCombos.Tables("Project") Is Nothing) Then
            f_dsCombos.Tables("Project").Clear()
         End If
         CmbAdapter.Fill(f_dsCombos, "Project")
         cmbProj1.DataSource = f_dsCombos.Tables("Project")
         cmbProj2.DataSource = f_dsCombos.Tables("Project")
         Application.DoEvents()

         sTemp = "SELECT ActivityID,ActivityDescription FROM Activity ORDER BY ActivityID;"
         cmdTemp.CommandText = sTemp
         CmbAdapter.SelectCommand = cmdTemp
         If (Not f_dsCombos.Tables("Activity") Is Nothing) Then
            f_dsCombos.Tables("Activity").Clear()
         End If
         CmbAdapter.Fill(f_dsCombos, "Activity")
         cmbActivity1.DataSource = f_dsCombos.Tables("Activity")
         cmbActivity2.DataSource = f_dsCombos.Tables("Activity")

      Catch Excep As Exception
         ' Connection failures are recognised by their message text and shown under a separate
         ' caption from other errors.
         If InStr(Excep.Message, "[DBNETLIB][ConnectionOpen (Connect()).]") _
             Or Excep.Message = "Connection failure" Then
            gp_ExceptionHandler(Excep, False, "Connect Error...", True)
         Else
            gp_ExceptionHandler(Excep, False, "VelroVio eTools 2008", True)
         End If
      Finally
            cmdTemp.Dispose()
            f_dsCombos.Dispose()
            CmbAdapter.Dispose() 'Binding Data Adapter
         End Try
   End Sub
#End Region

#Region "cmbEmp1_Enter"
   ''' <summary>
   ''' Sets the selection length to the whole text length on entry, so typing from the start
   ''' replaces the previous value.
   ''' </summary>
   Private Sub cmbEmp1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmp1.Enter
      cmbEmp1.Textbox.SelectionLength = Len(cmbEmp1.Text)
   End Sub
#End Region

#Region "cmbEmp1_KeyUp"
   Private Sub cmbEmp1_KeyUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbEmp1.KeyUp
      On Error Resume Next
      ' On Error Resume Next discards any error from gp_ddkeyup, so typing in the combo never
      ' shows a message.
      Call gp_ddkeyup(eventArgs, cmbEmp1)

   End Sub
#End Region

#Region "cmbEmp1_Validating"
   Private Sub cmbEmp1_Validating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cmbEmp1.Validating
      Dim Cancel As Boolean = eventArgs.Cancel
      eventArgs.Cancel = Cancel

   End Sub
#End Region

#Region "cmbEmp2_Enter"
   Private Sub cmbEmp2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmp2.Enter
      cmbEmp2.Textbox.SelectionLength = Len(cmbEmp2.Text)
   End Sub
#End Region

#Region "cmbEmp2_Validating"
   Private Sub cmbEmp2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbEmp2.Validating
      Dim Cancel As Boolean = e.Cancel
      e.Cancel = Cancel

   End Sub
#End Region

#Region "cmbEmp2_KeyUp"
   Private Sub cmbEmp2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbEmp2.KeyUp
      On Error Resume Next
      Call gp_ddkeyup(e, cmbEmp2)

   End Sub
#End Region

#Region "cmbProj1_Enter"
   Private Sub cmbProj1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProj1.Enter
      cmbProj1.Textbox.SelectionLength = Len(cmbProj1.Text)
   End Sub
#End Region

#Region "cmbProj1_KeyUp"
   Private Sub cmbProj1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbProj1.KeyUp
      On Error Resume Next
      Call gp_ddkeyup(e, cmbProj1)

   End Sub
#End Region

#Region "cmbProj1_Validating"
   Private Sub cmbProj1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbProj1.Validating
      Dim Cancel As Boolean = e.Cancel
      e.Cancel = Cancel

   End Sub
#End Region

#Region "cmbProj2_Enter"
   Private Sub cmbProj2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProj2.Enter
      cmbProj2.Textbox.SelectionLength = Len(cmbProj2.Text)
   End Sub
#End Region

#Region "cmbProj2_Validating"
   Private Sub cmbProj2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbProj2.Validating
      Dim Cancel As Boolean = e.Cancel
      e.Cancel = Cancel

   End Sub
#End Region

#Region "cmbProj2_KeyUp"
   Private Sub cmbProj2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbProj2.KeyUp
      On Error Resume Next
      Call gp_ddkeyup(e, cmbProj2)

   End Sub
#End Region

#Region "cmbActivity1_Enter"
   Private Sub cmbActivity1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbActivity1.Enter
      cmbActivity1.Textbox.SelectionLength = Len(cmbActivity1.Text)
   End Sub
#End Region

#Region "cmbActivity1_Validating"
   Private Sub cmbActivity1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbActivity1.Validating
      Dim Cancel As Boolean = e.Cancel
      e.Cancel = Cancel

  End Sub
#End Region

#Region "cmbActivity1_KeyUp"
   Private Sub cmbActivity1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbActivity1.KeyUp
      On Error Resume Next
      Call gp_ddkeyup(e, cmbActivity1)
   End Sub
#End Region

#Region "cmbActivity2_Enter"
   Private Sub cmbActivity2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbActivity2.Enter
      cmbActivity2.Textbox.SelectionLength = Len(cmbActivity2.Text)
  End Sub
#End Region

#Region "cmbActivity2_Validating"
   Private Sub cmbActivity2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbActivity2.Validating
      Dim Cancel As Boolean = e.Cancel
      e.Cancel = Cancel

   End Sub
#End Region

#Region "cmbActivity2_KeyUp"
   Private Sub cmbActivity2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbActivity2.KeyUp
      On Error Resume Next
      Call gp_ddkeyup(e, cmbActivity2)
  End Sub
#End Region

#Region "chkSkipEmail_Click"
   ''' <summary>
   ''' Skipping e-mail turns Send into a local Save: the address fields and the save-address box are
   ''' disabled, and the button text and icon are swapped. The icons are loaded from the Misc folder
   ''' under AppPath; a missing file raises an error that is reported after the text has already
   ''' changed.
   ''' </summary>
   Private Sub chkSkipEmail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSkipEmail.Click

      Try
         If chkSkipEmail.Checked = True Then

            txt_To.Enabled = False : Txt_From.Enabled = False : Txt_Subj.Enabled = False
            chkSaveEmailAddress.Enabled = False : cmdSend.Text = "&Save"
            cmdSend.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "save.gif"))
         Else

            txt_To.Enabled = True : Txt_From.Enabled = True : Txt_Subj.Enabled = True
            chkSaveEmailAddress.Enabled = True : cmdSend.Text = "&Send"
            cmdSend.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "email.gif"))

         End If

         Application.DoEvents()

      Catch excep As Exception
         gp_ExceptionHandler(excep, False, "VelroVio eTools 2008", True)

      End Try

   End Sub
#End Region

#Region "cmdView_Click"
    ''' <summary>
    ''' Runs the query last built in gs_sSQLTE and shows the rows in frmViewGrid's grid, reusing
    ''' this form's DataSet under the table name TimeEntry.
    ''' </summary>
    Private Sub cmdView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdView.Click
        Dim dr As DataRow
        Dim cmdpersoninfo As OleDbCommand
        Try
            Cursor.Current = Cursors.WaitCursor
            cmdpersoninfo = New OleDbCommand
            CmbAdapter = New OleDbDataAdapter

            With cmdpersoninfo
                .CommandType = CommandType.Text
                .Connection = cnGlobal
            End With
            cmdpersoninfo.CommandText = gs_sSQLTE
            CmbAdapter.SelectCommand = cmdpersoninfo
            gs_chkViewTime = True
            ' Cleared before Fill so a second View shows only the current result instead of
            ' appending to the previous one.
            If (Not f_dsCombos.Tables("TimeEntry") Is Nothing) Then
                f_dsCombos.Tables("TimeEntry").Clear()
            End If

            CmbAdapter.Fill(f_dsCombos, "TimeEntry")
            ' The grid binds directly to this form's table, so it shows exactly the rows just
            ' filled.
            frmViewGrid.DefInstance.Grid_data.DataSource = f_dsCombos.Tables("TimeEntry")
            frmViewGrid.DefInstance.Grid_data.Refresh()

            frmViewGrid.DefInstance.Show()
            frmViewGrid.DefInstance.Text = "Selected Time Entries .."

            Application.DoEvents()

            cmdpersoninfo = Nothing
            dr = Nothing
        
            ' A minimized grid window is restored before BringToFront, which on its own would
            ' leave it minimized.
            If frmViewGrid.DefInstance.WindowState = FormWindowState.Minimized Then
                frmViewGrid.DefInstance.WindowState = FormWindowState.Normal
            End If

            frmViewGrid.DefInstance.BringToFront()
        Catch Excep As Exception
            ' Same connection-error test as fp_combofill.
            If InStr(Excep.Message, "[DBNETLIB][ConnectionOpen (Connect()).]") _
                Or Excep.Message = "Connection failure" Then
                gp_ExceptionHandler(Excep, False, "Connect Error...", True)
            Else
                gp_ExceptionHandler(Excep, False, "VelroVio eTools 2008", True)
            End If
        Finally
            Cursor.Current = Cursors.Default

            f_dsCombos.Dispose()
            CmbAdapter.Dispose() 'Binding Data Adapter
        End Try

    End Sub
#End Region

#Region "cmdSend_Click"
    ''' <summary>
    ''' Checks the addresses and sets gs_EmailUsing to MAPI or SMTP from the stored setting; any
    ''' value other than "MAPI", including none, means SMTP. It then calls gp_CreateTE with this
    ''' form and stops if e-mail is skipped. Otherwise it offers other-info and expense data, but
    ''' only from forms that are loaded, have Send enabled, are not skipping e-mail and use the same
    ''' To address, compared ignoring case and outer spaces.
    ''' </summary>
    Private Sub cmdSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSend.Click
        Dim lbFlagOtherInfo As Boolean

        Dim lbFlagExpenseEntry As Boolean

        Try


            ' Both addresses are required only when sending by e-mail; the Save path needs
            ' neither.
            If (chkSkipEmail.CheckState = CheckState.Unchecked And (Txt_From.Text.Trim = "" Or txt_To.Text.Trim = "")) Then
                MessageBox.Show("Email From and To cannot be blank", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            'Added For Mapi or Smtp Select
            If gf_GetRegSetting("ET100", "frmEmailSettings", "EmailUsing", "") = "MAPI" Then
                gs_EmailUsing = "MAPI"
            Else
                gs_EmailUsing = "SMTP"
            End If

            ''Time Entry
            gp_CreateTE(DefInstance)
            ''If not send email then return

            If chkSkipEmail.CheckState = CheckState.Checked Then
                Exit Sub
            End If


            'check other info
            If IsLoaded_frmMainExpense = True Then
                If frmMainExpense.DefInstance.cmdSend.Enabled = True And frmMainExpense.DefInstance.chkSkipEmail.CheckState = CheckState.Unchecked Then
                    If frmMainExpense.DefInstance.txt_To.Text.Trim.ToUpper = txt_To.Text.Trim.ToUpper Then
                        lbFlagExpenseEntry = True
                    End If
                End If
            End If
            If IsLoaded_frmMainUpdate = True Then
                If frmMainUpdate.DefInstance.cmdSend.Enabled = True And frmMainUpdate.DefInstance.chkSkipEmail.CheckState = CheckState.Unchecked Then
                    If frmMainUpdate.DefInstance.txt_To.Text.Trim.ToUpper = txt_To.Text.Trim.ToUpper Then
                        lbFlagOtherInfo = True
                    End If
                End If
            End If

            ' The other-info question is asked before the expense question, and each is offered
            ' independently.
            If lbFlagOtherInfo = True Then
                If MessageBox.Show("Do you like to send other info data too?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    gp_CreateOther(frmMainUpdate.DefInstance)
                End If
            End If

            If lbFlagExpenseEntry = True Then
            If MessageBox.Show("Do you like to send " & gs_ExpenseLog_CusLabels(0) & " records too?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
               Application.DoEvents()
               ' This form is closed before the expense data is created, which runs its Closing
               ' handler and clears its shared instance; the expense form is then reached through
               ' its own DefInstance.
               If IsLoaded_frmMainTime = True Then
                  DefInstance.Close()
               End If
               gp_CreateExp(frmMainExpense.DefInstance)
            End If
         End If

        Catch excep As Exception
            gp_ExceptionHandler(excep)
        Finally
            Cursor.Current = Cursors.Default

        End Try


    End Sub
#End Region

#Region "cmbEmp1_Leave"
    ''' <summary>
    ''' Strips quotes from the start value and copies a lone start value into the empty end combo,
    ''' so a single employee becomes a one-item range: E7 alone gives BETWEEN 'E7' AND 'E7'.
    ''' </summary>
    Private Sub cmbEmp1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmp1.Leave

        cmbEmp1.Text = cmbEmp1.Text.Replace("'", "")
        If cmbEmp1.Text.Trim <> "" And cmbEmp2.Text.Trim = "" Then
            cmbEmp2.Text = cmbEmp1.Text.Trim
            optFromEmp.Checked = True
        End If

    End Sub
#End Region

#Region "cmbProj1_Leave"
    ''' <summary>
    ''' Same single-value range rule for projects.
    ''' </summary>
    Private Sub cmbProj1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProj1.Leave

        cmbProj1.Text = cmbProj1.Text.Replace("'", "")
        If cmbProj1.Text.Trim <> "" And cmbProj2.Text.Trim = "" Then
            cmbProj2.Text = cmbProj1.Text.Trim
            optFromProj.Checked = True
        End If

    End Sub
#End Region

#Region "cmbActivity1_Leave"
    ''' <summary>
    ''' Same single-value range rule for activities.
    ''' </summary>
    Private Sub cmbActivity1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbActivity1.Leave

        cmbActivity1.Text = cmbActivity1.Text.Replace("'", "")
        If cmbActivity1.Text.Trim <> "" And cmbActivity2.Text.Trim = "" Then
            cmbActivity2.Text = cmbActivity1.Text.Trim
            optFromActivity.Checked = True
        End If

    End Sub
#End Region

#Region "cmbDate1_CloseUp"
    ''' <summary>
    ''' Closing the date dropdown selects the From date option even if the date was not changed.
    ''' </summary>
    Private Sub cmbDate1_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDate1.CloseUp
        optFromDate.Checked = True

    End Sub




#End Region

#Region "cmdHelp_Click"
    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        Try
            gp_ShowHelp(7, Me)
        Catch excep As Exception
            gp_ExceptionHandler(excep, False, "VelroVio eTools 2008", True)
        End Try
    End Sub
#End Region

#Region "txt_To_Validating"
    Private Sub txt_To_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_To.Validating, Txt_From.Validating

        Dim txtBox As TextBox
        Dim lsText As String
        Dim larrEmails() As String
        Dim liIndex As Int16

        txtBox = CType(sender, TextBox)
        lsText = ""
        If txtBox.Text.Trim.Contains(";") Then
            lsText = txtBox.Text.Trim.Replace(";", ",")
        Else
            lsText = txtBox.Text.Trim
        End If

        If txtBox.TextLength > 0 Then
            larrEmails = Split(lsText, ",")
            For liIndex = 0 To UBound(larrEmails)
                If gf_ValidateEmailAddress(larrEmails(liIndex)) = False Then
                    MessageBox.Show("E-mail address must be in valid e-mail address format." & vbNewLine & _
                                    "For example 'someone@company.example'", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtBox.Select(0, txtBox.Text.Length)
                    txtBox.Focus()
                    Exit For
                End If
            Next liIndex
        End If
    End Sub
#End Region

#Region "Leave Combo"

    ''' <summary>
    ''' Leaving an end combo strips its quotes and sends focus to the next group's All option, which
    ''' sets the field order in code.
    ''' </summary>
    Private Sub cmbEmp2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmp2.Leave

        cmbEmp2.Text = cmbEmp2.Text.Replace("'", "")
        optAllProj.Focus()

    End Sub

    Private Sub cmbProj2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProj2.Leave

        cmbProj2.Text = cmbProj2.Text.Replace("'", "")
        optAllActivity.Focus()

    End Sub

    Private Sub cmbActivity2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbActivity2.Leave

        cmbActivity2.Text = cmbActivity2.Text.Replace("'", "")
        chkBillable.Focus()

    End Sub

#End Region

#Region "frmMainTime_ToolClick"
    ''' <summary>
    ''' The toolbar keys ID and Name mark an ascending sort column on the combo that owns the active
    ''' control. The Parent of the active control is used because focus sits inside the combo's own
    ''' text box. Column indexes follow the field order of fp_combofill's SELECTs: for employees
    ''' index 2 is EmpFName, and index 1 is ProjectName or ActivityDescription. A parent that is not
    ''' one of the six combos changes nothing.
    ''' </summary>
    Private Sub MnuTime_ToolClick(ByVal sender As Object, _
           ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles MnuTime.ToolClick
      Dim ctlName As String

      Select Case e.Tool.Key

         Case "ID"
            ctlName = ActiveControl.Parent.Name
            Select Case ctlName
               Case "cmbEmp1"
                  cmbEmp1.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
               Case "cmbEmp2"
                  cmbEmp2.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
               Case "cmbProj1"
                  cmbProj1.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
               Case "cmbProj2"
                  cmbProj2.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
               Case "cmbActivity1"
                  cmbActivity1.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
               Case "cmbActivity2"
                  cmbActivity2.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
            End Select

         Case "Name"
            ctlName = ActiveControl.Parent.Name
            Select Case ctlName
               Case "cmbEmp1"
                  cmbEmp1.DisplayLayout.Bands(0).Columns(2).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
               Case "cmbEmp2"
                  cmbEmp2.DisplayLayout.Bands(0).Columns(2).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
               Case "cmbProj1"
                  cmbProj1.DisplayLayout.Bands(0).Columns(1).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
               Case "cmbProj2"
                  cmbProj2.DisplayLayout.Bands(0).Columns(1).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
               Case "cmbActivity1"
                  cmbActivity1.DisplayLayout.Bands(0).Columns(1).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
               Case "cmbActivity2"
                  cmbActivity2.DisplayLayout.Bands(0).Columns(1).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
            End Select
      End Select

    End Sub
#End Region

#Region "txtCurMul_Enter"
   ''' <summary>
   ''' Selects the whole text length on entry, so typing from the start replaces the value.
   ''' </summary>
   Private Sub txtCurMul_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurMul.Enter
      txtCurMul.SelectionLength = Len(txtCurMul.Text)

   End Sub
#End Region

#Region "txtCurMul_KeyPress"
    ''' <summary>
    ''' Filters keys for the multiplier box. Under the Finland setting the comma is the decimal
    ''' separator: the dot is blocked, tab passes, and every other key goes to
    ''' gp_DoNumKeyPressFinland, where a KeyAscii of 0 after the call blocks it. Under any other
    ''' setting the comma is blocked and only digits, the dot and backspace get through.
    ''' </summary>
    Private Sub txtCurMul_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCurMul.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        'to tab to next field
        If gs_CountrySetting.ToUpper = "FINLAND" Then
            If KeyAscii = 9 Then Exit Sub
            If KeyAscii = 46 Then  'allow only coma instaed of dot
                e.Handled = True
            Else
                Call gp_DoNumKeyPressFinland(sender, KeyAscii)
                If KeyAscii = 0 Then e.Handled = True
            End If
            Exit Sub
        End If
        If KeyAscii = 9 Then Exit Sub

        If KeyAscii = 44 Then  'don't allow coma , instaed of dot
            e.Handled = True
        Else
            If Char.IsDigit(e.KeyChar) Or e.KeyChar = "." Then
                e.Handled = False
            Else
                e.Handled = True
            End If

            If KeyAscii = 8 Then e.Handled = False ' allow backspace allways
            If KeyAscii = 0 Then e.Handled = True
        End If
    End Sub
#End Region

#Region "txtCurMul_Leave"
   Private Sub txtCurMul_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurMul.Leave
        chk_currency_data(txtCurMul)

  End Sub
#End Region

#Region "txtCurMul_Validating"
    ''' <summary>
    ''' Reverts the last edit when the value exceeds the limit or CDbl cannot convert it; for
    ''' "1.2.3" CDbl throws and Undo brings back the previous text. In both cases focus is allowed
    ''' to leave the box.
    ''' </summary>
    Private Sub txtCurMul_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCurMul.Validating
        Dim ctl As TextBox : ctl = CType(sender, TextBox)
        Try
            If (IsDBNull(ctl.Text) = False) AndAlso (ctl.Text = String.Empty) = False Then
                If CDbl(ctl.Text) > 922337203685477.5 Then
                    ctl.Undo()
                    e.Cancel = False
                End If
            End If

        Catch
            ctl.Undo()
            e.Cancel = False
        End Try
    End Sub
#End Region

#Region "Custom Labels"
   ''' <summary>
   ''' Replaces the default captions with element 0 of each shared custom label array. A VB string
   ''' equals Nothing when it is empty as well, so blank or missing flag labels get the defaults
   ''' "Flag1" to "Flag3", which are written back into the shared array itself.
   ''' </summary>
   Private Sub fp_CustomLabelsOnMainTimeLoad()

        ' Only the literal "Time Entry" inside the group caption is replaced; the rest of the
        ' designer text is kept.
        GroupBox2.Text = GroupBox2.Text.Replace("Time Entry", gs_TimeEntry_CusLabels(0))
        Label7.Text = gs_Employee_CusLabels(0)
        Label8.Text = gs_Project_CusLabels(0)
        Label9.Text = gs_ActivityCode_CusLabels(0)

        'Labels for the flag1/flag2/flag3
        If (gs_Flag_CustLabels(0) = Nothing) Then
            gs_Flag_CustLabels(0) = "Flag1"
        End If
        If (gs_Flag_CustLabels(1) = Nothing) Then
            gs_Flag_CustLabels(1) = "Flag2"
        End If
        If (gs_Flag_CustLabels(2) = Nothing) Then
            gs_Flag_CustLabels(2) = "Flag3"
        End If

        chkFlag1.Text = gs_Flag_CustLabels(0)
        chkFlag2.Text = gs_Flag_CustLabels(1)
        chkFlag3.Text = gs_Flag_CustLabels(2)
   End Sub
#End Region

End Class
