' Form that lets a user pick date, employee, project and expense-code ranges plus billable and
' flag filters. It turns those choices into a query over expense log rows that are not yet tied to
' a transaction, shows the matching rows in a grid, and hands the form to gp_CreateExp to send or
' save them. Load fills six picker combos from the Employee, Project and Expense tables into one
' shared DataSet and restores the last choices from saved settings; Closing writes those choices
' back. cmdRefresh_Click has to run before cmdView_Click, because the view runs whatever statement
' is in the global gs_sSQLExp. Sending can chain into the time-entry and update forms when they
' are open and address the same recipient.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmMainExpense
    Inherits System.Windows.Forms.Form


    'Recordset object Of grid only
    Dim CmbAdapterExpense As System.Data.OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Holds the Employee, Project and Expense tables behind the picker combos and the ExpenseLog
    ''' table behind the view grid. Each Fill first clears its named table, so reloading never
    ''' stacks rows. CmbAdapterExpense above is created anew by fp_combofill and by cmdView_Click
    ''' before each use.
    ''' </summary>
    Private f_dsCombosExpense As New DataSet

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Upgrade Support "
    ''' <summary>
    ''' Lazily created single instance that the rest of the program reaches through DefInstance;
    ''' Closing sets it to Nothing, so the next access builds a fresh form.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmMainExpense
    ''' <summary>
    ''' True only while DefInstance is constructing a new form.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared Property DefInstance() As frmMainExpense
        Get
            ' A disposed form cannot be shown again, so it is replaced just as a missing one is.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmMainExpense()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmMainExpense)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

#Region "Closing..Controls..Dll"

    ''' <summary>
    ''' Ends the usage tracking that Load starts; skipped when no tracking object exists.
    ''' </summary>
    Private Sub frmMainExpense_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If Not objBQInstrumentGlobal Is Nothing Then objBQInstrumentGlobal.EndUsageTrack(Me.Name)
    End Sub


    ''' <summary>
    ''' Restores the form before the user sees it: defaults first, then saved per-form values, then
    ''' shared fallback addresses, then combo data and custom captions.
    ''' </summary>
    Private Sub frmMainExpense_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim stemp_name As String
        Try
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
            ' Global flag read by other code; cmdSend_Click checks it before closing this form,
            ' and Closing and cmdclose_Click clear it again.
            IsLoaded_frmMainExpense = True
            ' Both buttons start disabled on every load.
            cmdSend.Enabled = False
            cmdView.Enabled = False

            'populate the date values with the current date
            cmbDate1.Value = VB.Now.Date
            ' Today is the default for both dates; saved dates below replace it only when the
            ' remembered-settings option was on.
            cmbDate2.Value = VB.Now.Date

            stemp_name = gf_GetRegSetting(gs_BQKey, Me.Name, "chkSaveEmailAddress", "") 'read last Local e-mail usage
            ' The setting holds the saved CheckState as text, "1" for checked and "0" for
            ' unchecked. Val turns any non-zero number into a tick, and an empty or missing value
            ' gives 0, so the box starts clear.
            chkSaveEmailAddress.Checked = Not (Val(stemp_name) = 0.0#)


            ' Saved choices are restored only when the stored value is exactly "1"; for any other
            ' value the controls keep their designer defaults and today's dates.
            If stemp_name.Trim = "1" Then 'if user previously checked user default values
                Dim s_temp As String
                Dim dte As Date
                Dim sArr() As String
                Dim dteToDate As Date
                Dim stoArr() As String

                stemp_name = gf_GetRegSetting(gs_BQKey, Me.Name, "txt_To", "")            'Email TO
                txt_To.Text = stemp_name

                stemp_name = gf_GetRegSetting(gs_BQKey, Me.Name, "txt_from", "")     'Email From
                Txt_From.Text = stemp_name

                stemp_name = gf_GetRegSetting(gs_BQKey, Me.Name, "txt_subj", "")     'Email Subject
                If stemp_name <> "" Then
                    Txt_Subj.Text = stemp_name
                End If

                stemp_name = gf_GetRegSetting(gs_BQKey, Me.Name, "optAllEmp", "")  'GB3/Radio button Select "All" 
                If stemp_name <> "" Then
                    ' Radio buttons are saved as "True" or "False" and check boxes as CheckState
                    ' numbers such as "1"; CBool accepts both forms. An empty value leaves the
                    ' control as it is.
                    optAllEmp.Checked = CBool(stemp_name)
                End If

                stemp_name = gf_GetRegSetting(gs_BQKey, Me.Name, "optFromEmp", "") 'GB3/Radio button Select "Range" 
                If stemp_name <> "" Then
                    optFromEmp.Checked = CBool(stemp_name)
                End If

                stemp_name = gf_GetRegSetting(gs_BQKey, Me.Name, "cmbEmp1", "")    'GB3/Recent Range Employee Picklist Code1 (First instance)
                If stemp_name <> "" Then
                    cmbEmp1.Text = stemp_name
                End If

                stemp_name = gf_GetRegSetting(gs_BQKey, Me.Name, "cmbEmp2", "")   'GB3/Recent Range Employee Picklist Code2 (Last instance)
                If stemp_name <> "" Then
                    cmbEmp2.Text = stemp_name
                End If

                stemp_name = gf_GetRegSetting(gs_BQKey, Me.Name, "optAllProj", "")  'GB4/Radio button Select "All" 
                If stemp_name <> "" Then
                    optAllProj.Checked = CBool(stemp_name)
                End If

                stemp_name = gf_GetRegSetting(gs_BQKey, Me.Name, "optFromProj", "") 'GB4/Radio button Select "Range" 
                If stemp_name <> "" Then
                    optFromProj.Checked = CBool(stemp_name)
                End If

                stemp_name = gf_GetRegSetting(gs_BQKey, Me.Name, "cmbProj1", "")   'GB4/Recent Range Project Picklist Code1 (First instance)
                If stemp_name <> "" Then
                    cmbProj1.Text = stemp_name
                End If

                stemp_name = gf_GetRegSetting(gs_BQKey, Me.Name, "cmbProj2", "")     'GB4/Recent Range Project Picklist Code2 (Last instance)
                If stemp_name <> "" Then
                    cmbProj2.Text = stemp_name
                End If

                ' These keys carry Activity in their names while driving the expense-code options;
                ' Closing writes under the same names, so renaming one side alone would stop the
                ' value being found.
                stemp_name = gf_GetRegSetting(gs_BQKey, Me.Name, "optAllActivity", "")   'GB5/Radio button Select "All" 
                If stemp_name <> "" Then
                    optAllExpense.Checked = CBool(stemp_name)
                End If

                stemp_name = gf_GetRegSetting(gs_BQKey, Me.Name, "optFromActivity", "")  'GB5/Radio button Select "Range" 
                If stemp_name <> "" Then
                    optFromExpense.Checked = CBool(stemp_name)
                End If

                stemp_name = gf_GetRegSetting(gs_BQKey, Me.Name, "cmbExpense1", "") 'GB5/Recent Range Activity Picklist Code1 (First instance)
                If stemp_name <> "" Then
                    cmbExpense1.Text = stemp_name
                End If

                stemp_name = gf_GetRegSetting(gs_BQKey, Me.Name, "cmbExpense2", "")  'GB5/Recent Range Activity Picklist Code2 (Last instance)
                If stemp_name <> "" Then
                    cmbExpense2.Text = stemp_name
                End If


                'GB6/Record filtre (Billable OT and XT related)
                '------------------------------------------------

                stemp_name = gf_GetRegSetting(gs_BQKey, Me.Name, "chkOT", "")     'GB6/Check box "OT billable only"
                If stemp_name <> "" Then
                    chkOT.Checked = CBool(stemp_name)
                End If

                stemp_name = gf_GetRegSetting(gs_BQKey, Me.Name, "chkXT", "")      'GB6/Check box "XT billable only"
                If stemp_name <> "" Then
                    chkXT.Checked = CBool(stemp_name)
                End If

                stemp_name = gf_GetRegSetting(gs_BQKey, Me.Name, "chkMemo", "")      'GB6/Check box "Memo billable only"
                If stemp_name <> "" Then
                    chkMemo.Checked = CBool(stemp_name)
                End If

                stemp_name = gf_GetRegSetting(gs_BQKey, Me.Name, "chkBillable", "") 'GB6/Check box "Billable only"
                If stemp_name <> "" Then
                    chkBillable.Checked = CBool(stemp_name)
                End If

                stemp_name = gf_GetRegSetting(gs_BQKey, Me.Name, "chkFlag1", "")    'GB6/Check box "Flag1"
                If stemp_name <> "" Then
                    chkFlag1.Checked = CBool(stemp_name)
                End If

                stemp_name = gf_GetRegSetting(gs_BQKey, Me.Name, "chkFlag2", "")       'GB6/Check box "Flag2"
                If stemp_name <> "" Then
                    chkFlag2.Checked = CBool(stemp_name)
                End If

                stemp_name = gf_GetRegSetting(gs_BQKey, Me.Name, "chkFlag3", "")     'GB6/Check box "Flag3"
                If stemp_name <> "" Then
                    chkFlag3.Checked = CBool(stemp_name)
                End If

                stemp_name = gf_GetRegSetting(gs_BQKey, Me.Name, "chkMemo", "")       'GB6/Check box "do not send memo"
                If stemp_name <> "" Then
                    chkMemo.Checked = CBool(stemp_name)
                End If


                'GB7 DATE filter
                '---------------

                stemp_name = gf_GetRegSetting(gs_BQKey, Me.Name, "optAllDate", "")  'GB7/Radio button Select "All" 
                If stemp_name <> "" Then
                    optAllDate.Checked = CBool(stemp_name)
                End If

                stemp_name = gf_GetRegSetting(gs_BQKey, Me.Name, "optFromDate", "")  'GB7/Radio button Select "Range" 
                If stemp_name <> "" Then
                    optFromDate.Checked = CBool(stemp_name)
                End If

                stemp_name = gf_GetRegSetting(gs_BQKey, Me.Name, "cmbDate1", "")    'GB7/Last use Date Calendar Code1 (First instance)
                If stemp_name <> "" Then
                    s_temp = stemp_name
                    sArr = s_temp.Split("/")
                    ' The stored date is split on "/" and read as month/day/year: "03/15/2009"
                    ' gives sArr = {"03","15","2009"} and DateSerial(2009, 3, 15). A value without
                    ' two slashes or with non-numeric parts throws, and the Catch below then skips
                    ' the rest of the load, combo filling included.
                    dte = DateSerial(Integer.Parse(sArr(2)), Integer.Parse(sArr(0)), Integer.Parse(sArr(1)))
                    cmbDate1.Value = dte
                End If

                stemp_name = gf_GetRegSetting(gs_BQKey, Me.Name, "cmbDate2", "")      'GB7/Last use Date Calendar Code2 (Last instance)
                If stemp_name <> "" Then
                    s_temp = stemp_name
                    stoArr = s_temp.Split("/")
                    dteToDate = DateSerial(Integer.Parse(stoArr(2)), Integer.Parse(stoArr(0)), Integer.Parse(stoArr(1)))
                    cmbDate2.Value = dteToDate
                End If


            End If
            'Most used email addr
            If txt_To.Text = "" Then
                ' Per-form addresses win; the shared GENERAL values fill the boxes only when they
                ' are still empty, whether or not saved choices were restored.
                txt_To.Text = gf_GetRegSetting(gs_BQKey, "GENERAL", "txtSSendTo", "")
            End If

            If Txt_From.Text = "" Then
                Txt_From.Text = gf_GetRegSetting(gs_BQKey, "GENERAL", "txtSSendFrom", "")
            End If
            ' Loads the picker lists from cnGlobal; a failure there is reported inside
            ' fp_combofill and does not stop the rest of Load.
            fp_combofill()

            Me.Top = 0
            Me.Left = 0
            fp_CustomLabelsOnMainExpenseLoad()

            ' Paths over 70 characters show their first 17 characters, then "...", then the part
            ' from the last path separator, for example the first 17 characters + "...\Books.mdb".
            If gs_DBDir.Length > 70 Then
                frmNavigator.DefInstance.StatusStrip1.Items(0).Text = "Send Expenses (" & gs_DBDir.Substring(0, 17) & "..." & gs_DBDir.Substring(gs_DBDir.LastIndexOf(IO.Path.DirectorySeparatorChar)) & ")"
            Else
                frmNavigator.DefInstance.StatusStrip1.Items(0).Text = "Send Expenses (" & gs_DBDir & ")"
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        Finally
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        End Try
        ' Sits outside the Try, so tracking starts even when the load failed and was reported.
        If Not objBQInstrumentGlobal Is Nothing Then objBQInstrumentGlobal.StartUsageTrack(Me.Name)
    End Sub

    ''' <summary>
    ''' Runs on every close, including the one from cmdclose_Click and the one cmdSend_Click
    ''' triggers. It saves window placement and, when chkSaveEmailAddress is ticked, the filter
    ''' choices under the same keys Load reads.
    ''' </summary>
    Private Sub frmMainExpense_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            IsLoaded_frmMainExpense = False

            ' Geometry is saved only for a normal window. A maximized one records just state "2",
            ' so the last normal size and position stay stored; a minimized one saves neither.
            If Me.WindowState = FormWindowState.Normal Then
                gf_SaveRegSetting(gs_BQKey, Me.Name, "Top", Me.Top) 'save form top location
                gf_SaveRegSetting(gs_BQKey, Me.Name, "Height", Me.Height) 'save form height
                gf_SaveRegSetting(gs_BQKey, Me.Name, "Width", Me.Width) 'save form width
                gf_SaveRegSetting(gs_BQKey, Me.Name, "Left", Me.Left) 'save form left location
                gf_SaveRegSetting(gs_BQKey, Me.Name, "State", "0") 'save form state
            End If

            If Me.WindowState = FormWindowState.Maximized Then
                gf_SaveRegSetting(gs_BQKey, Me.Name, "State", "2") 'save form state
            End If

            'Save Local setting
            gf_SaveRegSetting(gs_BQKey, Me.Name, "chkSaveEmailAddress", CStr(chkSaveEmailAddress.CheckState))
            ' Addresses, subject and filter choices are written only while the box is ticked;
            ' otherwise the earlier values stay in storage but Load ignores them.
            If chkSaveEmailAddress.Checked Then
                gf_SaveRegSetting(gs_BQKey, Me.Name, "txt_To", txt_To.Text.Trim)
                gf_SaveRegSetting(gs_BQKey, Me.Name, "Txt_From", Txt_From.Text.Trim)
                gf_SaveRegSetting(gs_BQKey, Me.Name, "Txt_Subj", Txt_Subj.Text.Trim)

                'GB7 DATE filter
                '---------------

                gf_SaveRegSetting(gs_BQKey, Me.Name, "optAllDate", CStr(optAllDate.Checked))      'GB7/Radio button Select "All" 

                gf_SaveRegSetting(gs_BQKey, Me.Name, "optFromDate", CStr(optFromDate.Checked))      'GB7/Radio button Select "Range" 

                ' Dates go through MakeUSDATE, and Load splits the stored text on "/" as
                ' month/day/year, so the two formats have to agree.
                gf_SaveRegSetting(gs_BQKey, Me.Name, "cmbDate1", MakeUSDATE(cmbDate1.Value.Date, False))      'GB7/Recent Range Date Calendar Code1 (First instance)

                gf_SaveRegSetting(gs_BQKey, Me.Name, "cmbDate2", MakeUSDATE(cmbDate2.Value.Date, False))      'GB7/Recent Range Date Calendar Code2 (Last instance)


                'GB3 / User selection "All" Or "From - To".
                '-------------------------------------------

                gf_SaveRegSetting(gs_BQKey, Me.Name, "optAllEmp", CStr(optAllEmp.Checked))     'GB3/Radio button Select "All" 

                gf_SaveRegSetting(gs_BQKey, Me.Name, "optFromEmp", CStr(optFromEmp.Checked))   'GB3/Radio button Select "Range" 

                gf_SaveRegSetting(gs_BQKey, Me.Name, "cmbEmp1", CStr(cmbEmp1.Text))                  'GB3/Recent Range Employee Picklist Code1 (First instance)

                gf_SaveRegSetting(gs_BQKey, Me.Name, "cmbEmp2", CStr(cmbEmp2.Text))                  'GB3/Recent Range Employee Picklist Code2 (Last instance)


                'GB4 / User selection "All" Or "From - To".
                '-------------------------------------------

                gf_SaveRegSetting(gs_BQKey, Me.Name, "optAllProj", CStr(optAllProj.Checked))    'GB4/Radio button Select "All" 

                gf_SaveRegSetting(gs_BQKey, Me.Name, "optFromProj", CStr(optFromProj.Checked))  'GB4/Radio button Select "Range" 

                gf_SaveRegSetting(gs_BQKey, Me.Name, "cmbProj1", CStr(cmbProj1.Text))                  'GB4/Recent Range Project Picklist Code1 (First instance)

                gf_SaveRegSetting(gs_BQKey, Me.Name, "cmbProj2", CStr(cmbProj2.Text))                  'GB4/Recent Range Project Picklist Code2 (Last instance)

                'GB5 / User selection "All" Or "From - To".
                '-------------------------------------------

                gf_SaveRegSetting(gs_BQKey, Me.Name, "optAllActivity", CStr(optAllExpense.Checked))  'GB5/Radio button Select "All" 

                gf_SaveRegSetting(gs_BQKey, Me.Name, "optFromActivity", CStr(optFromExpense.Checked))  'GB5/Radio button Select "Range" 

                gf_SaveRegSetting(gs_BQKey, Me.Name, "cmbExpense1", CStr(cmbExpense1.Text))                  'GB5/Recent Range Activity Picklist Code1 (First instance)

                gf_SaveRegSetting(gs_BQKey, Me.Name, "cmbExpense2", CStr(cmbExpense2.Text))                  'GB5/Recent Range Activity Picklist Code2 (Last instance)

                'GB6 / User selection  (Billable OT and XT related)
                '--------------------------------------------------
                gf_SaveRegSetting(gs_BQKey, Me.Name, "chkBillable", CStr(chkBillable.CheckState))  'GB6/Check box "Billable only" 

                gf_SaveRegSetting(gs_BQKey, Me.Name, "chkFlag1", CStr(chkFlag1.CheckState))  'GB6/Check box "Flag1" 

                gf_SaveRegSetting(gs_BQKey, Me.Name, "chkFlag2", CStr(chkFlag2.CheckState))  'GB6/Check box "Flag2" 

                gf_SaveRegSetting(gs_BQKey, Me.Name, "chkFlag3", CStr(chkFlag3.CheckState))  'GB6/Check box "Flag3" 

                gf_SaveRegSetting(gs_BQKey, Me.Name, "chkMemo", CStr(chkMemo.CheckState))  'GB6/Check box "do not send memo" 

            End If


        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        Finally
            ' Finally runs even if saving failed: the singleton is dropped, and the navigator gets
            ' focus and its default status text back.
            DefInstance = Nothing
            frmNavigator.DefInstance.Focus()
            frmNavigator.DefInstance.StatusStrip1.Items(0).Text = "eTools Navigation Screen"
        End Try
    End Sub

    ''' <summary>
    ''' With the box ticked the e-mail fields are locked and the button becomes Save; cmdSend_Click
    ''' then skips the address check and stops after gp_CreateExp.
    ''' </summary>
    Private Sub chkSkipEmail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSkipEmail.Click
        Try
            If chkSkipEmail.Checked = True Then 'User will create eml file only
                txt_To.Enabled = False
                Txt_From.Enabled = False
                Txt_Subj.Enabled = False
                chkSaveEmailAddress.Enabled = False
                cmdSend.Text = "&Save"
                ' The image is loaded from the Misc folder under AppPath; a missing file throws
                ' after the caption has already changed, and the handler reports it.
                cmdSend.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "save.gif"))
            Else 'user will send e-mail
                txt_To.Enabled = True
                Txt_From.Enabled = True
                Txt_Subj.Enabled = True
                chkSaveEmailAddress.Enabled = True
                cmdSend.Text = "&Send"
                cmdSend.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "email.gif"))
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
        End Try
    End Sub

    ''' <summary>
    ''' Closing this form also closes the time-entry form when its loaded flag is set; any error
    ''' here is swallowed without a message.
    ''' </summary>
    Private Sub cmdclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdclose.Click
        Try
            Me.Close()
            IsLoaded_frmMainExpense = False
            If IsLoaded_frmMainTime Then frmMaintime.DefInstance.Close()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills the three pairs of picker combos with one reused command object. For each query the
    ''' combos are unbound, the matching table is cleared if it exists, refilled from cnGlobal and
    ''' bound again, so both combos of a pair share a single DataTable.
    ''' </summary>
    Private Sub fp_combofill()
        Dim sTmpSQL As String
        Dim CmbCmdExpense As New System.Data.OleDb.OleDbCommand
        CmbAdapterExpense = New System.Data.OleDb.OleDbDataAdapter

        Try

            With CmbCmdExpense
                .CommandType = CommandType.Text
                .Connection = cnGlobal
            End With

            ' Unbinding first keeps the combos from showing a table while it is being emptied and
            ' refilled.
            cmbEmp1.DataSource = Nothing 'detach data source
            cmbEmp2.DataSource = Nothing
            ' Column names here must match the keys used in the cmbEmp InitializeLayout handlers
            ' and the positions used in MnuExpense_ToolClick; a missing column makes Columns(...)
            ' throw there.
            sTmpSQL = "SELECT EmployeeID, EmpLName, EmpFName, EmpTitle FROM Employee ORDER BY Employeeid;"
            CmbCmdExpense.CommandText = sTmpSQL

            CmbAdapterExpense.SelectCommand = CmbCmdExpense
            'clear out dataset before filling it to prevent duplicates
            If Not f_dsCombosExpense.Tables("Employee") Is Nothing Then 'if table exists, clear it
                f_dsCombosExpense.Tables("Employee").Clear()
            End If
            CmbAdapterExpense.Fill(f_dsCombosExpense, "Employee")
            cmbEmp1.DataSource = f_dsCombosExpense.Tables("Employee") 'attach data source
            cmbEmp2.DataSource = f_dsCombosExpense.Tables("Employee")
            ' Lets the form repaint between the three loads.
            System.Windows.Forms.Application.DoEvents()

            cmbProj1.DataSource = Nothing 'detach data source
            cmbProj2.DataSource = Nothing
            sTmpSQL = "SELECT ProjectID,ProjectName FROM Project ORDER BY ProjectID;"
            CmbCmdExpense.CommandText = sTmpSQL

            CmbAdapterExpense.SelectCommand = CmbCmdExpense
            'clear out dataset before filling it to prevent duplicates
            If Not f_dsCombosExpense.Tables("Project") Is Nothing Then 'if table exists, clear it
                f_dsCombosExpense.Tables("Project").Clear()
            End If
            CmbAdapterExpense.Fill(f_dsCombosExpense, "Project")
            cmbProj1.DataSource = f_dsCombosExpense.Tables("Project") 'attach data source
            cmbProj2.DataSource = f_dsCombosExpense.Tables("Project")
            System.Windows.Forms.Application.DoEvents()

            cmbExpense1.DataSource = Nothing 'detach data source
            cmbExpense2.DataSource = Nothing
            sTmpSQL = "SELECT ExpID,ExpDescription FROM Expense ORDER BY ExpID;"
            CmbCmdExpense.CommandText = sTmpSQL

            CmbAdapterExpense.SelectCommand = CmbCmdExpense
            'clear out dataset before filling it to prevent duplicates
            If Not f_dsCombosExpense.Tables("Expense") Is Nothing Then 'if table exists, clear it
                f_dsCombosExpense.Tables("Expense").Clear()
            End If
            CmbAdapterExpense.Fill(f_dsCombosExpense, "Expense")
            cmbExpense1.DataSource = f_dsCombosExpense.Tables("Expense") 'attach data source
            cmbExpense2.DataSource = f_dsCombosExpense.Tables("Expense")

        Catch ex As Exception
            ' A connection failure, recognized by its message text, is reported under a connection
            ' caption; other errors get the general caption. Either way the queries after the
            ' failing one are skipped.
            If InStr(ex.Message, "[DBNETLIB][ConnectionOpen (Connect()).]") Or ex.Message = "Connection failure" Then
                gp_ExceptionHandler(ex, False, "Connect Error...", True)
            Else
                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
            End If
        Finally
            CmbCmdExpense.Dispose()
            f_dsCombosExpense.Dispose()
            CmbAdapterExpense.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sets Range, then falls back to All when either box is empty: E01 with the second box blank
    ''' ends on All, and both boxes filled ends on Range.
    ''' </summary>
    Private Sub cmbEmp1_AfterCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbEmp1.AfterCloseUp
        Try
            optFromEmp.Checked = True
            If cmbEmp1.Text.Trim.Length = 0 Or cmbEmp2.Text.Trim.Length = 0 Then optAllEmp.Checked = True
            If cmbEmp1.Text.Trim.Length > 0 And cmbEmp2.Text.Trim.Length > 0 Then optFromEmp.Checked = True
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the first-box handler, this one chooses All only when both boxes are empty; one
    ''' filled box is enough for Range.
    ''' </summary>
    Private Sub cmbEmp2_AfterCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbEmp2.AfterCloseUp
        Try
            optFromEmp.Checked = True
            If cmbEmp1.Text.Trim.Length = 0 And cmbEmp2.Text.Trim.Length = 0 Then
                optAllEmp.Checked = True
            Else
                optFromEmp.Checked = True
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub
    ''' <summary>
    ''' Same rule as cmbEmp1_AfterCloseUp: All unless both expense-code boxes hold text.
    ''' </summary>
    Private Sub cmbExpense1_AfterCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbExpense1.AfterCloseUp
        Try
            optFromExpense.Checked = True
            If cmbExpense1.Text.Trim.Length = 0 Or cmbExpense2.Text.Trim.Length = 0 Then optAllExpense.Checked = True
            If cmbExpense1.Text.Trim.Length > 0 And cmbExpense2.Text.Trim.Length > 0 Then optFromExpense.Checked = True
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub

    ''' <summary>
    ''' Same rule as cmbEmp2_AfterCloseUp: Range unless both expense-code boxes are empty.
    ''' </summary>
    Private Sub cmbExpense2_AfterCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbExpense2.AfterCloseUp
        Try
            optFromExpense.Checked = True
            If cmbExpense1.Text.Trim.Length = 0 And cmbExpense2.Text.Trim.Length = 0 Then
                optAllExpense.Checked = True
            Else
                optFromExpense.Checked = True
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        End Try

    End Sub
    ''' <summary>
    ''' Same rule as cmbEmp1_AfterCloseUp for the project boxes.
    ''' </summary>
    Private Sub cmbProj1_AfterCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbProj1.AfterCloseUp
        Try
            optFromProj.Checked = True
            If cmbProj1.Text.Trim.Length = 0 Or cmbProj2.Text.Trim.Length = 0 Then optAllProj.Checked = True
            If cmbProj1.Text.Trim.Length > 0 And cmbProj2.Text.Trim.Length > 0 Then optFromProj.Checked = True
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub

    ''' <summary>
    ''' Same rule as cmbEmp2_AfterCloseUp for the project boxes.
    ''' </summary>
    Private Sub cmbProj2_AfterCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbProj2.AfterCloseUp
        Try
            optFromProj.Checked = True
            If cmbProj1.Text.Trim.Length = 0 And cmbProj2.Text.Trim.Length = 0 Then
                optAllProj.Checked = True
            Else
                optFromProj.Checked = True
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        End Try
    End Sub


    ''' <summary>
    ''' Styles the drop-down and names its columns; the keys have to exist in the Employee query of
    ''' fp_combofill. The ID column takes the full combo width, while the other three get 90 each.
    ''' </summary>
    Private Sub cmbEmp1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbEmp1.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10)

        Dim band As Infragistics.Win.UltraWinGrid.UltraGridBand = e.Layout.Bands(0)

        band.Columns("EmployeeID").Header.Caption = "ID"
        band.Columns("EmployeeID").Width = cmbEmp1.Width

        band.Columns("EmpFName").Header.Caption = "First Name"
        band.Columns("EmpFName").Width = 90

        band.Columns("EmpLName").Header.Caption = "Last Name"
        band.Columns("EmpLName").Width = 90

        band.Columns("EmpTitle").Header.Caption = "Title"
        band.Columns("EmpTitle").Width = 90
        band = Nothing

        fp_SetGridlayout(e)

    End Sub

    ''' <summary>
    ''' Same layout as cmbEmp1; each combo sizes its ID column to its own width.
    ''' </summary>
    Private Sub cmbEmp2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbEmp2.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10)

        Dim band As Infragistics.Win.UltraWinGrid.UltraGridBand = e.Layout.Bands(0)

        band.Columns("EmployeeID").Header.Caption = "ID"
        band.Columns("EmployeeID").Width = cmbEmp2.Width

        band.Columns("EmpFName").Header.Caption = "First Name"
        band.Columns("EmpFName").Width = 90

        band.Columns("EmpLName").Header.Caption = "Last Name"
        band.Columns("EmpLName").Width = 90

        band.Columns("EmpTitle").Header.Caption = "Title"
        band.Columns("EmpTitle").Width = 90
        band = Nothing

        fp_SetGridlayout(e)

    End Sub

    ''' <summary>
    ''' ExpID fills the combo width and the description gets 180; the keys follow the Expense query.
    ''' </summary>
    Private Sub cmbExpense1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbExpense1.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10)

        Dim band As Infragistics.Win.UltraWinGrid.UltraGridBand = e.Layout.Bands(0)

        band.Columns("ExpID").Header.Caption = "ID"
        band.Columns("ExpID").Width = cmbExpense1.Width

        band.Columns("ExpDescription").Header.Caption = "Description"
        band.Columns("ExpDescription").Width = 180
        band = Nothing

        fp_SetGridlayout(e)

    End Sub

    ''' <summary>
    ''' Mirror of cmbExpense1_InitializeLayout for the second box.
    ''' </summary>
    Private Sub cmbExpense2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbExpense2.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10)

        Dim band As Infragistics.Win.UltraWinGrid.UltraGridBand = e.Layout.Bands(0)

        band.Columns("ExpID").Header.Caption = "ID"
        band.Columns("ExpID").Width = cmbExpense2.Width

        band.Columns("ExpDescription").Header.Caption = "Description"
        band.Columns("ExpDescription").Width = 180
        band = Nothing

        fp_SetGridlayout(e)

    End Sub


    ''' <summary>
    ''' The name caption uses the custom project label, so a label of Job shows "Job Name".
    ''' </summary>
    Private Sub cmbProj1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbProj1.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10)

        Dim band As Infragistics.Win.UltraWinGrid.UltraGridBand = e.Layout.Bands(0)

        band.Columns("ProjectID").Header.Caption = "ID"
        band.Columns("ProjectID").Width = cmbProj1.Width

        band.Columns("ProjectName").Header.Caption = gs_Project_CusLabels(0) & " Name"
        band.Columns("ProjectName").Width = 180
        band = Nothing

        fp_SetGridlayout(e)

    End Sub


    ''' <summary>
    ''' Mirror of cmbProj1_InitializeLayout for the second box.
    ''' </summary>
    Private Sub cmbProj2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbProj2.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10)

        Dim band As Infragistics.Win.UltraWinGrid.UltraGridBand = e.Layout.Bands(0)

        band.Columns("ProjectID").Header.Caption = "ID"
        band.Columns("ProjectID").Width = cmbProj2.Width

        band.Columns("ProjectName").Header.Caption = gs_Project_CusLabels(0) & " Name"
        band.Columns("ProjectName").Width = 180
        band = Nothing

        fp_SetGridlayout(e)

    End Sub


    ''' <summary>
    ''' Builds the selection statement into the global gs_sSQLExp and calls BuildRS; cmdView_Click
    ''' later runs the same text, so this has to happen first. Only rows with a null TransactionID
    ''' are selected, and each active filter adds one AND clause.
    ''' </summary>
    Private Sub cmdRefresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRefresh.Click
        Dim cDateFrom, cDateThru, sCostEmpFrom, sCostEmpThru, sCostActFrom, sCostActThru, sCostProjFrom, sCostProjThru As String
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            'check for no matching

            gs_sSQLExp = ""
            ' The base condition is always present, so every later clause can start with AND.
            gs_sSQLExp = "SELECT * FROM ExpenseLog WHERE "
            gs_sSQLExp &= "((ExpenseLog.TransactionID) Is Null)"

            If optFromDate.Checked Then
                cDateFrom = cmbDate1.Value.Date
                cDateThru = cmbDate2.Value.Date

                ' The dates sit in String variables; with Option Strict Off the Date values
                ' convert implicitly before MakeUSDATE formats them.
                cDateFrom = MakeUSDATE(cDateFrom, False)
                cDateThru = MakeUSDATE(cDateThru, False)

                ' The SQL provider takes quoted date literals, and any other provider gets #
                ' delimiters. With MakeUSDATE giving 03/01/2009 and 03/31/2009, the non-SQL clause
                ' reads AND ( ELDate BETWEEN #03/01/2009# AND #03/31/2009# ).
                If UCase(gs_DataProvider) = "SQL" Then
                    cDateFrom = " AND ( ElDate BETWEEN '" & cDateFrom & "'"
                    cDateThru = " AND '" & cDateThru & "' )"
                Else
                    cDateFrom = " AND ( ELDate BETWEEN #" & cDateFrom & "#"
                    cDateThru = " AND #" & cDateThru & "# )"
                End If
                gs_sSQLExp = gs_sSQLExp & cDateFrom & cDateThru
            End If

            If optFromEmp.Checked Then
                ' Single quotes are doubled so a name with an apostrophe stays inside the literal.
                ' BETWEEN compares the IDs as text and includes both ends, so E01 to E01 picks
                ' that employee alone.
                sCostEmpFrom = " AND ( EmployeeID BETWEEN '" & cmbEmp1.Text.Trim.Replace("'", "''") & "'"
                sCostEmpThru = " AND '" & cmbEmp2.Text.Trim.Replace("'", "''") & "' )"
                gs_sSQLExp = gs_sSQLExp & sCostEmpFrom & sCostEmpThru
            End If

            If optFromProj.Checked Then
                sCostProjFrom = " AND ( ProjectID BETWEEN '" & cmbProj1.Text.Trim.Replace("'", "''") & "'"
                sCostProjThru = " AND '" & cmbProj2.Text.Trim.Replace("'", "''") & "' )"
                gs_sSQLExp = gs_sSQLExp & sCostProjFrom & sCostProjThru
            End If

            If optFromExpense.Checked Then
                sCostActFrom = " AND ( ExpID BETWEEN '" & cmbExpense1.Text.Trim.Replace("'", "''") & "'"
                sCostActThru = " AND '" & cmbExpense2.Text.Trim.Replace("'", "''") & "' )"
                gs_sSQLExp = gs_sSQLExp & sCostActFrom & sCostActThru
            End If

            ' Billable and flag columns are compared with -1, the true value of a Yes/No field; an
            ' unticked box adds no condition.
            If chkBillable.CheckState = System.Windows.Forms.CheckState.Checked Then
                gs_sSQLExp = gs_sSQLExp & " AND (" & "ELBillable = -1 )"
            End If


            If chkFlag1.CheckState = System.Windows.Forms.CheckState.Checked Then
                gs_sSQLExp = gs_sSQLExp & " AND (" & "ELFlag1 = -1 )"
            End If


            If chkFlag2.CheckState = System.Windows.Forms.CheckState.Checked Then
                gs_sSQLExp = gs_sSQLExp & " AND (" & "ELFlag2 = -1 )"
            End If

            If chkFlag3.CheckState = System.Windows.Forms.CheckState.Checked Then
                gs_sSQLExp = gs_sSQLExp & " AND (" & "ELFlag3 = -1 )"
            End If


            ' Rows come back in date order, and BuildRS is called only once the full statement is
            ' assembled.
            gs_sSQLExp = gs_sSQLExp & " ORDER BY ExpenseLog.ELDate;"

            BuildRS()

        Catch ex As Exception
            'catch error and report it 
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008", True)
        Finally
            'clean up code..resume here
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Runs the statement from gs_sSQLExp into the ExpenseLog table of the shared DataSet and shows
    ''' it in frmViewGrid. The text comes only from that global, so the grid reflects the filters as
    ''' of the last refresh, not the current controls.
    ''' </summary>
    Private Sub cmdView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdView.Click
        Dim CmdViewExpense As System.Data.OleDb.OleDbCommand

        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            CmdViewExpense = New System.Data.OleDb.OleDbCommand
            CmbAdapterExpense = New System.Data.OleDb.OleDbDataAdapter


            With CmdViewExpense
                .CommandType = CommandType.Text
                .Connection = cnGlobal
            End With

            CmdViewExpense.CommandText = gs_sSQLExp

            CmbAdapterExpense.SelectCommand = CmdViewExpense
            ' The global flag is set before the fill, so it is True even if the fill then fails.
            gs_chkViewExp = True

            'clear out dataset before filling it to prevent duplicates
            If Not f_dsCombosExpense.Tables("ExpenseLog") Is Nothing Then 'if table exists, clear it
                f_dsCombosExpense.Tables("ExpenseLog").Clear()
            End If
            CmbAdapterExpense.Fill(f_dsCombosExpense, "ExpenseLog")
            frmViewGrid.DefInstance.Grid_data.DataSource = f_dsCombosExpense.Tables("ExpenseLog") 'attach data source
            frmViewGrid.DefInstance.Grid_data.Refresh()
            frmViewGrid.DefInstance.Show()
            frmViewGrid.DefInstance.Text = "Selected Expense Entries .."
            System.Windows.Forms.Application.DoEvents()
            CmdViewExpense.Dispose()
            ' A minimized grid window is restored and raised, so repeated views stay visible.
            If frmViewGrid.DefInstance.WindowState = FormWindowState.Minimized Then frmViewGrid.DefInstance.WindowState = FormWindowState.Normal
            frmViewGrid.DefInstance.BringToFront()

        Catch ex As Exception
            If InStr(ex.Message, "[DBNETLIB][ConnectionOpen (Connect()).]") Or ex.Message = "Connection failure" Then
                gp_ExceptionHandler(ex, False, "Connect Error...", True)
            Else
                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
            End If
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
            CmbAdapterExpense.Dispose()
            f_dsCombosExpense.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Checks the addresses, picks MAPI or SMTP and passes this form to gp_CreateExp. Unless only a
    ''' file is being saved, it then offers to add data from the update and time-entry forms when
    ''' they are open, ready to send and addressed to the same recipient.
    ''' </summary>
    Private Sub cmdSend_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSend.Click

        Dim bTimeFound, bExpenseFound As Boolean

        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' Exit Sub inside the Try still runs Finally, so the cursor is reset; the check is
            ' skipped when only a file is saved.
            If Me.chkSkipEmail.CheckState = CheckState.Unchecked And (Me.Txt_From.Text.Trim = "" Or Me.txt_To.Text.Trim = "") Then
                MessageBox.Show("Email From and To cannot be blank", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            'read first option from ini file
            If (gf_GetRegSetting("ET100", "frmEmailSettings", "EmailUsing", "") = "MAPI") Then
                gs_EmailUsing = "MAPI"
            Else
                gs_EmailUsing = "SMTP"
            End If

            gp_CreateExp(DefInstance)

            If chkSkipEmail.CheckState = CheckState.Checked Then Exit Sub 'if user didn't choose email or save file

            If IsLoaded_frmMainTime AndAlso (frmMaintime.DefInstance.cmdSend.Enabled = True And frmMaintime.DefInstance.chkSkipEmail.CheckState = CheckState.Unchecked And frmMaintime.DefInstance.txt_To.Text.Trim.ToUpper = Me.txt_To.Text.Trim.ToUpper) Then
                bTimeFound = True
            End If

            ' The flag set from the update form leads to gp_CreateOther below.
            If IsLoaded_frmMainUpdate AndAlso (frmMainUpdate.DefInstance.cmdSend.Enabled = True And frmMainUpdate.DefInstance.chkSkipEmail.CheckState = CheckState.Unchecked And frmMainUpdate.DefInstance.txt_To.Text.Trim.ToUpper = Me.txt_To.Text.Trim.ToUpper) Then
                bExpenseFound = True
            End If

            ' The other-info question comes before the time-entry one.
            If bExpenseFound Then

                If MessageBox.Show("Do you like to send other info data too?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    gp_CreateOther(frmMainUpdate.DefInstance)
                End If

            End If

            If bTimeFound Then

                If MessageBox.Show("Do you like to send " & gs_TimeEntry_CusLabels(0) & " records too?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    System.Windows.Forms.Application.DoEvents()
                    ' This form closes before gp_CreateTE runs, so Closing saves its settings and
                    ' drops DefInstance; gp_CreateTE receives the time-entry form, which stays
                    ' open.
                    If IsLoaded_frmMainExpense Then DefInstance.Close()
                    gp_CreateTE(frmMaintime.DefInstance)
                End If

            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex)

        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Apostrophes are removed as the box loses focus. A lone first value is copied into the empty
    ''' second box and Range is chosen, giving a one-item range such as E01 to E01.
    ''' </summary>
    Private Sub cmbEmp1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmp1.Leave
        cmbEmp1.Text = cmbEmp1.Text.Replace("'", "")

        If cmbEmp1.Text.Trim <> "" And cmbEmp2.Text.Trim = "" Then
            cmbEmp2.Text = cmbEmp1.Text.Trim
            optFromEmp.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Same copy rule for projects.
    ''' </summary>
    Private Sub cmbProj1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProj1.Leave
        cmbProj1.Text = cmbProj1.Text.Replace("'", "")

        If cmbProj1.Text.Trim <> "" And cmbProj2.Text.Trim = "" Then
            cmbProj2.Text = cmbProj1.Text.Trim
            optFromProj.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Same copy rule for expense codes.
    ''' </summary>
    Private Sub cmbExpense1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbExpense1.Leave
        cmbExpense1.Text = cmbExpense1.Text.Replace("'", "")

        If cmbExpense1.Text.Trim <> "" And cmbExpense2.Text.Trim = "" Then
            cmbExpense2.Text = cmbExpense1.Text.Trim
            optFromExpense.Checked = True
        End If

    End Sub

    Private Sub cmbEmp1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbEmp1.KeyUp
        'if user presses Delete or Backspace key, clear combo text and reload the original liste
        On Error Resume Next
        gp_ddkeyup(e, cmbEmp1)

    End Sub

    Private Sub cmbEmp2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbEmp2.KeyUp
        'if user presses Delete or Backspace key, clear combo text and reload the original liste
        On Error Resume Next
        gp_ddkeyup(e, cmbEmp2)

    End Sub

    Private Sub cmbProj1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbProj1.KeyUp
        'if user presses Delete or Backspace key, clear combo text and reload the original liste
        On Error Resume Next
        gp_ddkeyup(e, cmbProj1)

    End Sub

    Private Sub cmbProj2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbProj2.KeyUp
        'if user presses Delete or Backspace key, clear combo text and reload the original liste
        On Error Resume Next
        gp_ddkeyup(e, cmbProj2)

    End Sub

    Private Sub cmbExpense1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbExpense1.KeyUp
        'if user presses Delete or Backspace key, clear combo text and reload the original liste
        On Error Resume Next
        gp_ddkeyup(e, cmbExpense1)

    End Sub

    Private Sub cmbExpense2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbExpense2.KeyUp
        'if user presses Delete or Backspace key, clear combo text and reload the original liste
        On Error Resume Next
        gp_ddkeyup(e, cmbExpense2)

    End Sub

    ''' <summary>
    ''' Picking a first date switches the date filter to Range; the second date picker has no such
    ''' handler.
    ''' </summary>
    Private Sub cmbDate1_CloseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDate1.CloseUp
        optFromDate.Checked = True
    End Sub

    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        Try

            gp_ShowHelp(19, Me)

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by the To and From boxes. Semicolons become commas, the text is split, and each piece
    ''' goes to gf_ValidateEmailAddress; the first failure shows the message, selects the whole text
    ''' and returns focus without setting e.Cancel. An empty box is not checked.
    ''' </summary>
    Private Sub txt_To_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_To.Validating, Txt_From.Validating
        Dim Textbox1 As System.Windows.Forms.TextBox, strEmailAdd As String
        Dim arr_bill As String()
        Dim i As Int16

        Textbox1 = CType(sender, System.Windows.Forms.TextBox)

        strEmailAdd = ""

        If Textbox1.Text.Trim.Contains(";") Then
            strEmailAdd = Textbox1.Text.Trim.Replace(";", ",")
        Else
            strEmailAdd = Textbox1.Text.Trim
        End If


        If Textbox1.TextLength > 0 Then
            'break The string with , or ;
            arr_bill = Split(strEmailAdd, ",")
            For i = 0 To UBound(arr_bill)
                If Not gf_ValidateEmailAddress(arr_bill(i)) Then
                    MessageBox.Show("E-mail address must be in valid e-mail address format." & vbCrLf & "For example 'someone@company.example'", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Textbox1.Select(0, Textbox1.Text.Length)
                    Textbox1.Focus()
                    Exit For
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Besides stripping apostrophes, leaving the last employee box moves focus to the project All
    ''' option, as the next two handlers do for the groups after it.
    ''' </summary>
    Private Sub cmbEmp2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmp2.Leave
        cmbEmp2.Text = cmbEmp2.Text.Replace("'", "")
        optAllProj.Focus()
    End Sub

    Private Sub cmbProj2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProj2.Leave
        cmbProj2.Text = cmbProj2.Text.Replace("'", "")
        optAllExpense.Focus()
    End Sub

    Private Sub cmbExpense2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbExpense2.Leave
        cmbExpense2.Text = cmbExpense2.Text.Replace("'", "")
        chkBillable.Focus()
    End Sub

    ''' <summary>
    ''' Sort menu for the pickers. The active control is the edit part inside a combo, so its Parent
    ''' name tells which combo to sort. ID sorts column 0; Name sorts column 2 for employees and
    ''' column 1 for projects and expense codes, positions that follow the column order of the
    ''' fp_combofill queries. Any other active control matches no case and nothing changes.
    ''' </summary>
    Private Sub MnuExpense_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles MnuExpense.ToolClick
        Dim ctlCombo As String

        Select Case e.Tool.Key
            Case "ID"
                ctlCombo = Me.ActiveControl.Parent.Name
                Select Case ctlCombo
                    Case "cmbEmp1"
                        Me.cmbEmp1.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbEmp2"
                        Me.cmbEmp2.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbProj1"
                        Me.cmbProj1.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbProj2"
                        Me.cmbProj2.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbExpense1"
                        Me.cmbExpense1.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbExpense2"
                        Me.cmbExpense2.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                End Select

            Case "Name"
                ctlCombo = Me.ActiveControl.Parent.Name
                Select Case ctlCombo
                    Case "cmbEmp1"
                        Me.cmbEmp1.DisplayLayout.Bands(0).Columns(2).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbEmp2"
                        Me.cmbEmp2.DisplayLayout.Bands(0).Columns(2).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbProj1"
                        Me.cmbProj1.DisplayLayout.Bands(0).Columns(1).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbProj2"
                        Me.cmbProj2.DisplayLayout.Bands(0).Columns(1).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbExpense1"
                        Me.cmbExpense1.DisplayLayout.Bands(0).Columns(1).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbExpense2"
                        Me.cmbExpense2.DisplayLayout.Bands(0).Columns(1).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                End Select
        End Select
    End Sub

    Private Sub txtCurMul_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurMul.Enter
        txtCurMul.SelectionLength = Len(txtCurMul.Text)
    End Sub

    ''' <summary>
    ''' Finland input allows comma decimals and rejects the period; other settings allow digits and
    ''' the period, reject the comma and keep Backspace. Tab passes in both cases.
    ''' </summary>
    Private Sub txtCurMul_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCurMul.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If gs_CountrySetting.ToUpper = "FINLAND" Then
            If KeyAscii = 9 Then Exit Sub 'allow to tab around
            If KeyAscii = 46 Then
                e.Handled = True
            Else
                ' The helper can set KeyAscii to 0 to reject the key, which is checked right
                ' after.
                Call gp_DoNumKeyPressFinland(sender, KeyAscii)
                If KeyAscii = 0 Then
                    e.Handled = True
                End If
            End If
        Else
            If KeyAscii = 9 Then Exit Sub 'allow to tab around
            If KeyAscii = 44 Then
                e.Handled = True
            Else
                ' Outside Finland, typing 12,5 keeps 1, 2 and 5 and drops the comma, giving 125.
                If Char.IsDigit(e.KeyChar) Or e.KeyChar = "." Then
                    e.Handled = False
                Else
                    e.Handled = True
                End If
                If KeyAscii = System.Windows.Forms.Keys.Back Then e.Handled = False
                If KeyAscii = 0 Then e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtCurMul_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurMul.Leave
        chk_currency_data(txtCurMul)
    End Sub

    ''' <summary>
    ''' Empty text is accepted. Text that CDbl cannot read, or a value above 9.223372036854775E+14,
    ''' is reverted with Undo while focus is still allowed to leave; 1000000000000000 exceeds the
    ''' limit and is undone.
    ''' </summary>
    Private Sub txtCurMul_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCurMul.Validating
        Dim TextBox1 As System.Windows.Forms.TextBox
        TextBox1 = CType(sender, System.Windows.Forms.TextBox)

        Try 'check for out of range val
            If IsDBNull(TextBox1.Text) Then Exit Sub
            If TextBox1.Text = String.Empty Then Exit Sub
            If CDbl(TextBox1.Text) > 9.223372036854775E+14 Then
                TextBox1.Undo()
                e.Cancel = False
            End If
        Catch
            TextBox1.Undo()
            e.Cancel = False
        End Try
    End Sub

    ''' <summary>
    ''' Replaces fixed captions with the labels configured for this database. Empty flag labels are
    ''' filled with Flag1 to Flag3 in the global array itself, so later readers of
    ''' gs_FlagEL_CustLabels see the defaults too.
    ''' </summary>
    Private Sub fp_CustomLabelsOnMainExpenseLoad()
        'Expense tab
        Me.GroupBox2.Text = GroupBox2.Text.Replace("Expense Entry", gs_ExpenseLog_CusLabels(0))

        Me.Label7.Text = gs_Employee_CusLabels(0)
        Me.Label8.Text = gs_Project_CusLabels(0)
        Me.Label9.Text = gs_ExpenseCode_CusLabels(0)

        ' Comparing a String with Nothing is also true for an empty string, so "" gets the default
        ' as well.
        If gs_FlagEL_CustLabels(0) = Nothing Then
            gs_FlagEL_CustLabels(0) = "Flag1"
        End If

        If gs_FlagEL_CustLabels(1) = Nothing Then
            gs_FlagEL_CustLabels(1) = "Flag2"
        End If

        If gs_FlagEL_CustLabels(2) = Nothing Then
            gs_FlagEL_CustLabels(2) = "Flag3"
        End If

        Me.chkFlag1.Text = gs_FlagEL_CustLabels(0)
        Me.chkFlag2.Text = gs_FlagEL_CustLabels(1)
        Me.chkFlag3.Text = gs_FlagEL_CustLabels(2)

    End Sub

#End Region

End Class
