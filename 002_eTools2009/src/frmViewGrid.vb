Option Explicit On
Imports System.Resources
Imports System.Data.OleDb

''' <summary>
''' Pop-up form that shows one data grid and shapes its columns for whatever the caller has bound:
''' time entries, expense entries, or one list from the update screen. It also remembers its own
''' window size, position and column auto-fit setting between sessions.
''' </summary>
Public Class frmViewGrid
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared single instance handed out by DefInstance. It is rebuilt whenever it is Nothing or
    ''' has been disposed, so a closed form is never handed back.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmViewGrid
    ''' <summary>
    ''' True only while the DefInstance getter is running the constructor. It is False at every
    ''' other time.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' Getter that creates the form on first use and again after the previous one has been closed
    ''' and disposed. Callers that go through this property therefore all share one live window. The
    ''' setter lets a caller replace or clear the stored instance.
    ''' </summary>
    Public Shared Property DefInstance() As frmViewGrid
        Get
            ' A closed WinForms form is disposed, so IsDisposed is checked as well as Nothing.
            ' Without it a second open would get back an unusable form.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmViewGrid()
                m_InitializingDefInstance = False
            End If
            ' Assigning to the property name sets the getter's return value. It does not call the
            ' setter.
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmViewGrid)
            ' Assigning Nothing here makes the next read of DefInstance build a fresh form.
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' InitializeComponent creates Grid_data, CmdClose and chkAutoFitColumns. Every handler below
    ''' depends on these controls existing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Closing raises frmViewGrid_Closed, which stores the window position and the auto-fit choice
    ''' before the form goes away.
    ''' </summary>
    Private Sub CmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs when the grid's layout is first built for bound data. At most one of three branches
    ''' runs, picked by global flags and by which main form is loaded: time entries, expense
    ''' entries, or the update screen's selected tab. Each branch hides columns, sets captions and
    ''' widths and attaches dropdowns. Every column key a branch names must exist in the bound data.
    ''' The shared color scheme and layout are then applied, and the two view flags are cleared.
    ''' When no branch matches, only row layout, colors and layout are applied.
    ''' </summary>
    Private Sub Grid_data_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles Grid_data.InitializeLayout

        ' Row layout is switched on before the branches run. chkAutoFitColumns_CheckedChanged may
        ' turn it off again later.
        Grid_data.DisplayLayout.Bands(0).UseRowLayout = True

        ' The time view wins over the expense view when both flags are set. Both flags must be set
        ' by the caller before the grid is bound, because they are reset to False at the end of
        ' this handler.
        If IsLoaded_frmMainTime And gs_chkViewTime = True Then
            Dim lb_Secured As Boolean = False
            ' The security lookup runs only when gs_SecurityOn converts to True. When security is
            ' off, lb_Secured stays False and the rate columns stay visible.
            If CBool(gs_SecurityOn) Then
                'check security
                Dim cmd As New OleDbCommand
                Try
                    With cmd
                        .Connection = cnGlobal
                        .CommandType = CommandType.Text
                    End With
                    ' The OleDb provider uses positional ? markers, so the parameter name "?"
                    ' matters less than the order in which parameters are added. The user ID is
                    ' passed as a parameter rather than joined into the SQL text.
                    cmd.CommandText = "SELECT Settings FROM SecurityTable WHERE ModuleID=8 AND EmployeeID=?;"
                    cmd.Parameters.AddWithValue("?", gs_UserID)

                    Dim ls_SettingNum As String
                    ' ExecuteScalar returns only the first column of the first row, so only one
                    ' Settings string is read even if several rows match.
                    ls_SettingNum = cmd.ExecuteScalar

                    ' Takes the single character six places from the end of the string. For
                    ' example, an eight-character value has Length-6 = 2, so the character at
                    ' index 2, its third character, is kept. If the query fails, returns no row,
                    ' or the value is shorter than six characters, the exception is caught below
                    ' and lb_Secured stays False.
                    ls_SettingNum = ls_SettingNum.Substring(ls_SettingNum.Length - 6, 1)

                    ' Only the character "0" hides the rates. Any other character leaves them
                    ' shown.
                    If ls_SettingNum = "0" Then
                        lb_Secured = True
                    End If

                Catch ex As Exception

                Finally
                    ' The command is disposed on every path, including after a caught exception.
                    ' cnGlobal itself is left open for other callers.
                    cmd.Dispose()
                End Try
            End If

            ' Only band 0 is configured, so this handler only styles the top level of the bound
            ' data.
            With Grid_data.DisplayLayout.Bands(0)

                ' Captions for ID columns are built from element 0 of each custom label array plus
                ' a fixed suffix, so the headers follow the user's own naming of employees,
                ' projects and activities.
                .Columns("EmployeeID").Header.Caption = gs_Employee_CusLabels(0) & "ID"
                .Columns("EmployeeID").Width = 90
                .Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) & "ID"
                .Columns("ProjectID").Width = 75
                .Columns("ActivityID").Header.Caption = gs_ActivityCode_CusLabels(0) & "ID"
                .Columns("ActivityID").Width = 90
                .Columns("TEDescription").Header.Caption = "Description"
                .Columns("TEDescription").Width = 120
                .Columns("TEDate").Header.Caption = "Date"
                .Columns("TEDate").Width = 100
                ' This is where the security check takes effect. A secured user gets both rate
                ' columns hidden, while everyone else sees them with captions and widths.
                If lb_Secured Then
                    .Columns("TEBillRate").Hidden = True
                    .Columns("TECostRate").Hidden = True

                Else
                    .Columns("TEBillRate").Header.Caption = "Bill Rate"
                    .Columns("TEBillRate").Width = 75
                    .Columns("TECostRate").Header.Caption = "Cost Rate"
                    .Columns("TECostRate").Width = 75
                End If
                ' These two captions tell apart the TEHours and aHours columns. Both are kept
                ' visible at the same time.
                .Columns("TEHours").Header.Caption = "B-Hrs"
                .Columns("TEHours").Width = 75
                .Columns("aHours").Header.Caption = "A-Hrs"
                .Columns("aHours").Width = 90
                .Columns("ProjectName").Header.Caption = gs_Project_CusLabels(0) & " Name "
                .Columns("ProjectName").Width = 120
                .Columns("TEPosted").Header.Caption = "Approved"
                .Columns("TEPosted").Width = 60

                ' Keys, link IDs, flags, tax and memo fields are hidden. The data still carries
                ' them, so saving through the grid keeps their values.
                .Columns("TEID").Hidden = True
                .Columns("TransactionID").Hidden = True
                .Columns("TransNumOld").Hidden = True
                .Columns("TEMemoExists").Hidden = True
                .Columns("TECompTime").Hidden = True
                .Columns("TEMemo").Hidden = True
                .Columns("LastUpdated").Hidden = True
                .Columns("QBLinkID").Hidden = True
                .Columns("ApprovedBy").Hidden = True
                .Columns("TEOT").Hidden = True
                .Columns("TEBillStatus").Hidden = True
                .Columns("TEFlag1").Hidden = True
                .Columns("TEFlag2").Hidden = True
                .Columns("TEFlag3").Hidden = True
                .Columns("TETax1").Hidden = True
                .Columns("TETax2").Hidden = True
                .Columns("TETax3").Hidden = True
                .Columns("TEBill").Hidden = True
                .Columns("TEBillStatus").Hidden = True
                .Columns("TEXtraWork").Hidden = True
                .Columns("TETaxFlag").Hidden = True
                .Columns("isSub").Hidden = True
                .Columns("StartTime").Hidden = True
                .Columns("StopTime").Hidden = True
                .Columns("WUD").Hidden = True
                .Columns("SBALinkID").Hidden = True
                .Columns("MYOBLinkID").Hidden = True
                .Columns("PTLinkID").Hidden = True
                ' These Boolean columns are drawn as check boxes instead of True/False text.
                .Columns("TEBill").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
                .Columns("TEPosted").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
                .Columns("ShowMemoOnInvoice").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
                .Columns("ShowMemoOnJournal").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
                .Columns("Other1").Hidden = True
                .Columns("Other2").Hidden = True
                .Columns("Other3").Hidden = True
                .Columns("LineNumber").Hidden = True
                .Columns("CreatedOn").Header.Caption = "Date of creation"
                .Columns("ApprovalStatus").Hidden = True
                ' The vendor bill column takes its caption from element 0 of gs_Vendor_CusLabels,
                ' like the other custom-labelled headers.
                .Columns("VendorBillID").Header.Caption = gs_Vendor_CusLabels(0) & "BillID"
            End With
        ElseIf IsLoaded_frmMainExpense And gs_chkViewExp = True Then
            ' Expense-entry view. It is reached only when the time view did not match,
            ' frmMainExpense is loaded, and gs_chkViewExp is set.
            With Grid_data.DisplayLayout.Bands(0)

                ' Project ID is 90 wide here, compared with 75 in the time view.
                .Columns("EmployeeID").Header.Caption = gs_Employee_CusLabels(0) & "ID"
                .Columns("EmployeeID").Width = 90
                .Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) & "ID"
                .Columns("ProjectID").Width = 90
                .Columns("ExpID").Header.Caption = "ID"
                .Columns("ExpID").Width = 90
                .Columns("ELDescription").Header.Caption = "Description"
                .Columns("ELDescription").Width = 125
                .Columns("ELCost").Header.Caption = "Cost"
                .Columns("ELCost").Width = 100
                .Columns("ELMarkup").Header.Caption = "MU"
                .Columns("ELMarkup").Width = 90
                .Columns("ELChgAmt").Header.Caption = "Charge Amt"
                .Columns("ELChgAmt").Width = 100
                .Columns("ELDate").Header.Caption = "Date"
                .Columns("ELDate").Width = 90
                .Columns("ELUnits").Header.Caption = "Units"
                .Columns("ELUnits").Width = 50
                .Columns("ELPosted").Header.Caption = "Approved"
                .Columns("ELPosted").Width = 60

                ' As in the time view, internal keys, link IDs, tax and flag fields stay in the
                ' data but are not shown.
                .Columns("ELID").Hidden = True
                .Columns("LastUpdated").Hidden = True
                .Columns("QBLinkID").Hidden = True
                .Columns("ApprovedBy").Hidden = True
                .Columns("TransactionID").Hidden = True
                .Columns("ELMemo").Hidden = True
                .Columns("TransNumOld").Hidden = True
                .Columns("ELMemoFlag").Hidden = True
                .Columns("ELFlag1").Hidden = True
                .Columns("ELFlag2").Hidden = True
                .Columns("ELFlag3").Hidden = True
                .Columns("ELTax1").Hidden = True
                .Columns("ELTax2").Hidden = True
                .Columns("ELTax3").Hidden = True
                .Columns("Reimbursable").Hidden = True
                .Columns("isSub").Hidden = True
                .Columns("ELBilled").Hidden = True
                .Columns("ELPaid").Hidden = True
                .Columns("ELTaxFlag").Hidden = True
                .Columns("IsProduct").Hidden = True
                .Columns("ELBillable").Hidden = True
                .Columns("WUD").Hidden = True
                .Columns("SBALinkID").Hidden = True
                .Columns("MYOBLinkID").Hidden = True
                .Columns("PTLinkID").Hidden = True
                .Columns("ELBillable").Header.Caption = "Billable"
                .Columns("ELBillable").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
                .Columns("ELPosted").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
                .Columns("ShowMemoOnInvoice").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
                .Columns("ShowMemoOnJournal").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
                ' This caption is overwritten further down by the label-based one, so the later
                ' assignment is what the user sees.
                .Columns("VendorBillID").Header.Caption = "Vendor Bill ID"
                .Columns("ExpType").Header.Caption = "Type"
                .Columns("ApprovalStatus").Hidden = True
                .Columns("Other1").Hidden = True
                .Columns("Other2").Hidden = True
                .Columns("Other3").Hidden = True
                .Columns("LineNumber").Hidden = True
                .Columns("CreatedOn").Header.Caption = "Date of creation"
                .Columns("ELXtra").Hidden = True
                .Columns("VendorBillID").Header.Caption = gs_Vendor_CusLabels(0) & "BillID"
                ' Adds only the expense-type dropdown. The "EXPENSELOG" name makes
                ' fp_AttachGridDropDowns return before the account lookups run.
                fp_AttachGridDropDowns("EXPENSELOG", Grid_data)
            End With
        ElseIf IsLoaded_frmMainUpdate Then
            ' Update-screen view. The layout depends on which tab of frmMainUpdate's tab control
            ' is selected, and on its option buttons, read through its DefInstance when this
            ' handler runs.
            With Grid_data.DisplayLayout.Bands(0)

                ' Tabs are looked up by their key text. A tab key that does not exist in
                ' frmMainUpdate would throw here instead of falling through.
                If frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Client List").Selected = True Then

                    ' Both branches hide the same address and contact columns. Only the unchecked
                    ' branch also styles the tax columns and captions ClientCountry, so those
                    ' three columns are needed only when the box is clear.
                    If frmMainUpdate.DefInstance.ChkClientAddress.CheckState = CheckState.Checked Then
                        .Columns("ClientFedID").Hidden = True
                        .Columns("ClientMainSalt").Hidden = True
                        .Columns("ClientMainPhone").Hidden = True
                        .Columns("ClientMainExt").Hidden = True
                        .Columns("ClientMainFax").Hidden = True
                        .Columns("Status").Hidden = True
                        .Columns("ClientStreet").Hidden = True
                        .Columns("ClientStreet2").Hidden = True
                        .Columns("ClientCity").Hidden = True
                        .Columns("ClientState").Hidden = True
                        .Columns("ClientZip").Hidden = True
                        .Columns("ClientPhone").Hidden = True
                        .Columns("ClientFax").Hidden = True
                        .Columns("ClientEmail").Hidden = True
                        .Columns("ClientURL").Hidden = True
                        .Columns("ClientSince").Hidden = True
                        .Columns("Joint_Invoice").Hidden = True
                        .Columns("Email_Invoice").Hidden = True
                        .Columns("LastUpdated").Hidden = True
                        .Columns("QBLinkID").Hidden = True
                        .Columns("TermID").Hidden = True
                        .Columns("CurrencyID").Hidden = True
                        .Columns("ClientMemo").Hidden = True
                    Else
                        .Columns("ClientFedID").Hidden = True
                        .Columns("ClientMainSalt").Hidden = True
                        .Columns("ClientMainPhone").Hidden = True
                        .Columns("ClientMainExt").Hidden = True
                        .Columns("ClientMainFax").Hidden = True
                        .Columns("Status").Hidden = True
                        .Columns("ClientStreet").Hidden = True
                        .Columns("ClientStreet2").Hidden = True
                        .Columns("ClientCity").Hidden = True
                        .Columns("ClientState").Hidden = True
                        .Columns("ClientZip").Hidden = True
                        .Columns("ClientPhone").Hidden = True
                        .Columns("ClientFax").Hidden = True
                        .Columns("ClientEmail").Hidden = True
                        .Columns("ClientURL").Hidden = True
                        .Columns("ClientSince").Hidden = True
                        .Columns("Joint_Invoice").Hidden = True
                        .Columns("Email_Invoice").Hidden = True
                        .Columns("LastUpdated").Hidden = True
                        .Columns("QBLinkID").Hidden = True
                        .Columns("TermID").Hidden = True
                        .Columns("CurrencyID").Hidden = True
                        .Columns("ClientMemo").Hidden = True

                        ' MSTNoItemTax and METNoItemTax become check boxes with short captions in
                        ' the client layout, and the same treatment is repeated for projects
                        ' below.
                        .Columns("MSTNoItemTax").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
                        .Columns("METNoItemTax").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox

                        .Columns("MSTNoItemTax").Header.Caption = "No MST Tax"
                        .Columns("METNoItemTax").Header.Caption = "No MET Tax"

                        .Columns("ClientCountry").Header.Caption = gs_Client_CusLabels(0) & "Country"
                    End If

                    ' These captions and widths apply whichever way ChkClientAddress is set. The
                    ' MI column is only 3 wide, so it shows little more than a sliver unless
                    ' auto-fit widens it.
                    .Columns("ClientID").Header.Caption = gs_Client_CusLabels(0) & "ID"
                    .Columns("ClientID").Width = 90
                    .Columns("ClientCompany").Header.Caption = "Company"
                    .Columns("ClientCompany").Width = 120
                    .Columns("ClientLName").Header.Caption = "Last Name"
                    .Columns("ClientLName").Width = 100
                    .Columns("ClientFName").Header.Caption = "First Name"
                    .Columns("ClientFName").Width = 100
                    .Columns("ClientMI").Header.Caption = "MI"
                    .Columns("ClientMI").Width = 3
                    .Columns("EmployeeID").Header.Caption = gs_Employee_CusLabels(0) & "ID"

                ElseIf frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Project List").Selected = True Then

                    ' Project list: address, contract, budget-rule, approval and invoice-trigger
                    ' settings are hidden, leaving identification, client, staff and fee-schedule
                    ' columns in view.
                    .Columns("ParentProjectID").Hidden = True
                    .Columns("ProjectStreet").Hidden = True
                    .Columns("ProjectStreet2").Hidden = True
                    .Columns("ProjectCity").Hidden = True
                    .Columns("ProjectState").Hidden = True
                    .Columns("ProjectZip").Hidden = True
                    .Columns("ProjectStatus").Hidden = True
                    .Columns("ProjectConType").Hidden = True
                    .Columns("ProjectConAmt").Hidden = True
                    .Columns("ProjectStartDate").Hidden = True
                    .Columns("ProjectIRateDays").Hidden = True
                    .Columns("MainServiceTax").Hidden = True
                    .Columns("MainExpenseTax").Hidden = True
                    .Columns("Joint_Invoice").Hidden = True
                    .Columns("Email_Invoice").Hidden = True
                    .Columns("ACRateSwitch").Hidden = True
                    .Columns("Use_ACfromBudgetOnly").Hidden = True
                    .Columns("Use_ECfromBudgetOnly").Hidden = True
                    .Columns("Use_EmpfromBudgetOnly").Hidden = True
                    .Columns("SkipTEEVal").Hidden = True
                    .Columns("SkipELEval").Hidden = True
                    .Columns("PreventTEEL").Hidden = True
                    .Columns("StopatLimit").Hidden = True
                    .Columns("ProjectRecurrExpFlag").Hidden = True
                    .Columns("ProjectIsPhase").Hidden = True
                    .Columns("QBLinkID").Hidden = True
                    .Columns("AutoApproveTE").Hidden = True
                    .Columns("AutoApproveEL").Hidden = True
                    .Columns("SendInvToContact").Hidden = True
                    .Columns("DelayFSTriggerType").Hidden = True
                    .Columns("DelayFSTriggerValue").Hidden = True
                    .Columns("MessageOnInvoice").Hidden = True


                    ' Project ID and Code captions both start with the project label, for example
                    ' the label followed by "ID" and by "Code".
                    .Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) & "ID"
                    .Columns("ProjectID").Width = 90
                    .Columns("ProjectCode").Header.Caption = gs_Project_CusLabels(0) & "Code"
                    .Columns("ProjectCode").Width = 90
                    .Columns("ProjectPhase").Header.Caption = "Phase"
                    .Columns("ProjectPhase").Width = 90
                    .Columns("ProjectName").Header.Caption = "Name"
                    .Columns("ProjectName").Width = 120
                    .Columns("ClientID").Header.Caption = gs_Client_CusLabels(0) & "ID"
                    .Columns("ClientID").Width = 90
                    .Columns("EmployeeID").Header.Caption = gs_Employee_CusLabels(0) & "ID"
                    .Columns("EmployeeID").Width = 90
                    .Columns("FSID").Header.Caption = "SFS ID"
                    .Columns("FSID").Width = 90
                    .Columns("FSExpID").Header.Caption = "EFS ID"
                    .Columns("FSExpID").Width = 90
                    .Columns("FSID2").Hidden = True
                    .Columns("ProjectPONum").Hidden = True
                    .Columns("ProjectCountry").Header.Caption = gs_Project_CusLabels(0) & " Country"
                    .Columns("BudgetID").Header.Caption = gs_Budget_Cuslabels(0) & "ID"
                    .Columns("BudgetID").Width = 90
                    .Columns("TermID").Hidden = True
                    .Columns("CurrencyID").Hidden = True
                    .Columns("ProjectOther1").Hidden = True
                    .Columns("ProjectOther2").Hidden = True
                    .Columns("ProjectOther3").Hidden = True
                    .Columns("ProjectOther4").Hidden = True
                    .Columns("ProjectOther5").Hidden = True
                    .Columns("ProjectMemo").Hidden = True
                    .Columns("ProjectBillSchedRecurrAmt").Hidden = True
                    .Columns("ProjectBillSchedFreq").Hidden = True

                    ' NoTax, AlwaysInBR and the lock and memo flags are Booleans, so they are
                    ' shown as check boxes.
                    .Columns("NoTax").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
                    .Columns("AlwaysInBR").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox

                    .Columns("UseProjectMemoOnInv").Header.Caption = "Use Memo on Inv"
                    .Columns("StopatCtrlHrs").Header.Caption = "Lock at control hrs"
                    .Columns("StopatCtrlExp").Header.Caption = "Lock at control Units"
                    .Columns("StopatCtrlHrs").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
                    .Columns("StopatCtrlExp").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
                    .Columns("UseProjectMemoOnInv").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox

                    .Columns("DelayFSTriggerType").Hidden = True
                    .Columns("DelayFSTriggerValue").Hidden = True

                    .Columns("MSTNoItemTax").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
                    .Columns("METNoItemTax").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox

                    ' ProjectIRate and ProjectConSettlementPercent take the project label as a
                    ' prefix. The retainage column keeps a fixed "Retainage %" caption.
                    .Columns("ProjectIRate").Header.Caption = gs_Project_CusLabels(0) & "IRate"
                    .Columns("MSTNoItemTax").Header.Caption = "No MST Tax"
                    .Columns("METNoItemTax").Header.Caption = "No MET Tax"

                    .Columns("ExpPartofContract").Hidden = True
                    .Columns("InvPrefix").Hidden = True
                    .Columns("InvNum").Hidden = True
                    .Columns("InvPostFix").Hidden = True
                    .Columns("MaxRetainageAmt").Hidden = True
                    .Columns("RetainagePercent").Header.Caption = "Retainage %"
                    .Columns("ProjectConSettlementPercent").Header.Caption = gs_Project_CusLabels(0) & " ConPercent"

                ElseIf frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Activity Codes").Selected = True Then

                    ' The group option swaps the bound data between activity groups and activity
                    ' codes. Each case therefore names only the columns of its own table.
                    If frmMainUpdate.DefInstance.optActiivtyGrp.Checked = True Then

                        .Columns("AGID").Header.Caption = "Group ID"
                        .Columns("AGID").Width = 100
                        .Columns("AGDesc").Header.Caption = "Group Name"
                        .Columns("AGDesc").Width = 160
                    Else
                        .Columns("ActivityID").Header.Caption = "ID"
                        .Columns("ActivityID").Width = 90
                        .Columns("ActivityCode").Header.Caption = "Code"
                        .Columns("ActivityCode").Width = 90
                        .Columns("ActivitySub").Header.Caption = "Sub"
                        .Columns("ActivitySub").Width = 90
                        .Columns("ActivityBillable").Header.Caption = "Billable"
                        .Columns("ActivityBillable").Width = 60
                        .Columns("ActivityDescription").Header.Caption = "Description"
                        .Columns("ActivityDescription").Width = 130

                        .Columns("ActivityBillable").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
                        .Columns("ActivityBillable").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox


                        .Columns("IncomeAccountID").Header.Caption = "Income Account"
                        .Columns("ExpenseAccountID").Header.Caption = "Expense Account"
                        .Columns("OTBR").Header.Caption = "OT Bill Rate"
                        ' "c" and "C" both apply the standard currency format of the current
                        ' culture to the numeric value.
                        .Columns("OTBR").Format = "c"
                        .Columns("Tax1_Rate").Hidden = True
                        .Columns("Tax2_Rate").Hidden = True
                        .Columns("Tax3_Rate").Hidden = True
                        .Columns("QBLinkID").Hidden = True
                        .Columns("AC_CostRate").Hidden = True
                        .Columns("AC_BillRate").Header.Caption = "BillRate"
                        .Columns("AC_BillRate").Format = "C"
                        .Columns("IsInActive").Hidden = True
                        .Columns("AC_MinHours").Hidden = True
                        .Columns("AC_Memo").Hidden = True
                        .Columns("Other1").Hidden = True
                        .Columns("Other2").Hidden = True
                        .Columns("Other3").Hidden = True
                        ' The account dropdowns are attached only for activity codes, not for
                        ' activity groups, because only the code table carries the account ID
                        ' columns.
                        fp_AttachGridDropDowns("ACTIVITY", Grid_data)
                    End If
                ElseIf frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Expense Codes").Selected = True Then

                    ' Same pattern as activities: groups show just ID and name, while codes get
                    ' captions, hidden tax and link fields, and account dropdowns.
                    If frmMainUpdate.DefInstance.optExpenseGrp.Checked = True Then
                        .Columns("XGID").Header.Caption = "Group ID"
                        .Columns("XGID").Width = 100
                        .Columns("XGName").Header.Caption = "Group Name"
                        .Columns("XGName").Width = 160
                    Else
                        ' Expense code captions are prefixed with element 0 of
                        ' gs_ExpenseCode_CusLabels, so renaming expense codes changes every one of
                        ' these headers.
                        .Columns("ExpID").Header.Caption = gs_ExpenseCode_CusLabels(0) & "ID"
                        .Columns("ExpID").Width = 90
                        .Columns("ExpCode").Header.Caption = "Code "
                        .Columns("ExpCode").Width = 90
                        .Columns("ExpSub").Header.Caption = "Sub"
                        .Columns("ExpSub").Width = 90
                        .Columns("ExpBillable").Header.Caption = "Billable"
                        .Columns("ExpBillable").Width = 60
                        .Columns("ExpDescription").Header.Caption = "Description"
                        .Columns("ExpDescription").Width = 130
                        .Columns("ExpCost").Header.Caption = gs_ExpenseCode_CusLabels(0) & " Cost"
                        .Columns("ExpCost").Width = 90
                        .Columns("ExpMarkup").Header.Caption = "MarkUp"
                        .Columns("ExpMarkup").Width = 90
                        .Columns("ExpType").Header.Caption = gs_ExpenseCode_CusLabels(0) & "Type"
                        .Columns("IncomeAccountID").Header.Caption = "Income Account"
                        .Columns("ExpenseAccountID").Header.Caption = gs_ExpenseCode_CusLabels(0) & "Account"
                        .Columns("ExpBillable").Header.Caption = gs_ExpenseCode_CusLabels(0) & "Billable"
                        .Columns("ExpBillable").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
                        .Columns("ExpBillable").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
                        .Columns("Tax1_Rate").Hidden = True
                        .Columns("Tax2_Rate").Hidden = True
                        .Columns("Tax3_Rate").Hidden = True
                        .Columns("QBLinkID").Hidden = True
                        .Columns("Reimbursable").Hidden = True
                        .Columns("IsInActive").Hidden = True
                        .Columns("Exp_memo").Hidden = True
                        .Columns("Other1").Hidden = True
                        .Columns("Other2").Hidden = True
                        .Columns("Other3").Hidden = True
                        ' The "EXPENSE" module name runs the full dropdown set: expense type plus
                        ' income and expense account lists built from accounts already used by
                        ' Expense rows.
                        fp_AttachGridDropDowns("EXPENSE", Grid_data)
                    End If


                ElseIf frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Employee/Vendor").Selected = True Then

                    ' Either group option, employee or vendor, shows the same group table.
                    ' IsVendorGroup is hidden because the chosen option already tells the two
                    ' apart.
                    If frmMainUpdate.DefInstance.OptEmpGrp.Checked = True Or frmMainUpdate.DefInstance.OptVenGrp.Checked = True Then
                        .Columns("EGID").Header.Caption = "Group ID"
                        .Columns("EGID").Width = 100
                        .Columns("EGName").Header.Caption = "Group Name"
                        .Columns("EGName").Width = 160
                        .Columns("IsVendorGroup").Hidden = True
                    Else
                        ' Employee or vendor detail rows: address, pay, tax and reminder fields
                        ' are hidden. IsSub is hidden here and may be shown again below.
                        .Columns("EmpStreet").Hidden = True
                        .Columns("EmpStreet2").Hidden = True
                        .Columns("Status").Hidden = True
                        .Columns("EmpCity").Hidden = True
                        .Columns("EmpState").Hidden = True
                        .Columns("EmpZip").Hidden = True
                        .Columns("EmpHPhone").Hidden = True
                        .Columns("EmpExtension").Hidden = True
                        .Columns("EmpHFax").Hidden = True
                        .Columns("EmpEmail").Hidden = True
                        .Columns("EmpCostRate").Hidden = True
                        .Columns("EmpBillRate").Hidden = True
                        .Columns("EPFedTax").Hidden = True
                        .Columns("EmpReminderOnOff").Hidden = True
                        .Columns("EPSSec").Hidden = True
                        .Columns("EPMCare").Hidden = True
                        .Columns("EPFuta").Hidden = True
                        .Columns("EPPension").Hidden = True
                        .Columns("EPDeferred").Hidden = True
                        .Columns("EmpAutoDeposit").Hidden = True
                        .Columns("BQUser").Hidden = True
                        .Columns("EmpLoadReminder").Hidden = True
                        .Columns("EmpJobStatus").Hidden = True
                        .Columns("EmpCompTimeAvailable").Hidden = True
                        .Columns("StandardHours").Hidden = True
                        .Columns("SelectionFlag").Hidden = True
                        .Columns("IsSub").Hidden = True
                        .Columns("QBLinkID").Hidden = True
                        .Columns("EmpOther1").Hidden = True
                        .Columns("EmpOther2").Hidden = True
                        .Columns("EPFedExtra").Hidden = True
                        .Columns("EPFedAllow").Hidden = True
                        .Columns("EmpSalt").Hidden = True

                        .Columns("EmpDepartment").Header.Caption = "Department"
                        .Columns("EmpTitle").Header.Caption = "Title"
                        .Columns("EmpDateReleased").Header.Caption = "Date Released"
                        .Columns("EmpDateHired").Header.Caption = "Date Hired"
                        .Columns("EmpContact").Header.Caption = "Contact"
                        .Columns("EmpURL").Header.Caption = "URL"
                        .Columns("EmpMemo").Hidden = True
                        .Columns("EmpRole").Header.Caption = "Role"
                        .Columns("AutoOTCheck").Hidden = True
                        .Columns("EmpNSS").Hidden = True
                        .Columns("StandardDayHours").Hidden = True
                        .Columns("EmpOTCostRate").Hidden = True
                        .Columns("EmpOTBillRate").Hidden = True

                        ' These captions are set before the vendor check below, which can
                        ' overwrite the EmployeeID caption with the vendor label.
                        .Columns("EmployeeID").Header.Caption = gs_Employee_CusLabels(0) & "ID"
                        .Columns("EmployeeID").Width = 90
                        .Columns("EmpLName").Header.Caption = "Last Name"
                        .Columns("EmpLName").Width = 90
                        .Columns("EmpFName").Header.Caption = "First Name"
                        .Columns("EmpFName").Width = 90
                        .Columns("EmpMI").Header.Caption = "MI"
                        .Columns("EmpMI").Width = 3
                        .Columns("EmpManager").Header.Caption = "Manager"
                        .Columns("EmpCountry").Header.Caption = "Country"
                        ' Attaches the Submit To and Role dropdowns. EmpRole's stored numbers 0 to
                        ' 3 are then shown as the role names.
                        fp_AttachGridDropDowns("EMPLOYEE/VEN", Grid_data)

                        ' Company is shown only for vendors, and in that case the ID caption
                        ' switches to the vendor label.
                        If frmMainUpdate.DefInstance.OptVendor.Checked = True Then
                            .Columns("EmpCompany").Header.Caption = "Company"
                            .Columns("EmpCompany").Width = 70
                            .Columns("EmployeeID").Header.Caption = gs_Vendor_CusLabels(0) & "ID"
                        Else
                            .Columns("EmpCompany").Hidden = True
                        End If

                        ' This must run after the IsSub hide above. Showing both employees and
                        ' vendors un-hides IsSub as a check box so the user can tell the two kinds
                        ' of row apart.
                        If frmMainUpdate.DefInstance.OptBothEmpVen.Checked = True Then
                            .Columns("IsSub").Hidden = False
                            .Columns("IsSub").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
                            .Columns("IsSub").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
                        End If
                    End If


                ElseIf frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Project Control").Selected = True Then

                    ' Project control rows: the numeric ControlType gets a name dropdown and
                    ' Billable becomes a check box.
                    .Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) & "ID "
                    .Columns("ProjectID").Width = 90
                    .Columns("ControlType").Header.Caption = "Control Type"
                    .Columns("ControlType").Width = 90
                    .Columns("ControlID").Header.Caption = "Control ID"
                    .Columns("ControlID").Width = 90
                    .Columns("ProjectControlID").Hidden = True
                    .Columns("Billable").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
                    fp_AttachGridDropDowns("PROJECT CONTROL", Grid_data)

                ElseIf frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Employee Control").Selected = True Then

                    ' Employee control mirrors project control, but its ControlType dropdown lists
                    ' project, activity and expense.
                    .Columns("EmployeeControlID").Hidden = True
                    .Columns("EmployeeID").Header.Caption = gs_Employee_CusLabels(0) & "ID "
                    .Columns("ControlType").Header.Caption = "Control Type"
                    .Columns("ControlType").Width = 90
                    .Columns("ControlID").Header.Caption = "Control ID"
                    .Columns("ControlID").Width = 90
                    .Columns("Billable").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
                    fp_AttachGridDropDowns("EMPLOYEE CONTROL", Grid_data)

                ElseIf frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Terms").Selected = True Then

                    ' Terms list: only the grace-days caption is set and the term key is hidden.
                    .Columns("GraceDays").Header.Caption = "Grace Days"
                    .Columns("TermID").Hidden = True

                End If
            End With
        End If

        ' Runs after whichever branch applied, and also when none did, so every grid opened
        ' through this form gets the shared look.
        gp_SetColorScheme(sender, False, False, True, True, 10)
        fp_SetGridlayout(e)

        ' Clearing both flags means the next grid opened here falls through to the update-screen
        ' or no-branch layout unless the caller sets a flag again.
        gs_chkViewTime = False
        gs_chkViewExp = False
    End Sub
    ''' <summary>
    ''' Restores the window from settings saved by frmViewGrid_Closed, keyed by gs_BQKey and the
    ''' form's Name. Each setting's default is the current designer value, so a first run keeps the
    ''' designed size and position.
    ''' </summary>
    Private Sub frmViewGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' State "2" is the value frmViewGrid_Closed writes for a maximized window. Any other
        ' value, including the default "0", restores the saved bounds.
        If gf_GetRegSetting(gs_BQKey, Me.Name, "State", "0") <> "2" Then
            Me.Top = CInt(gf_GetRegSetting(gs_BQKey, Me.Name, "Top", CStr(Me.Top)))
            Me.Left = CInt(gf_GetRegSetting(gs_BQKey, Me.Name, "Left", CStr(Me.Left)))
            Me.Height = CInt(gf_GetRegSetting(gs_BQKey, Me.Name, "Height", CStr(Me.Height)))
            Me.Width = CInt(gf_GetRegSetting(gs_BQKey, Me.Name, "Width", CStr(Me.Width)))
            ' Lets pending window messages run so the new bounds take effect before the form
            ' continues loading.
            System.Windows.Forms.Application.DoEvents()
        Else
            ' A maximized window ignores the saved bounds, because Closed does not write them when
            ' the window was maximized.
            Me.WindowState = FormWindowState.Maximized
        End If
        ' The stored value is the CheckState number, 0 for Unchecked and 1 for Checked, with 1 as
        ' the default. A change from the current state raises chkAutoFitColumns_CheckedChanged,
        ' which applies the matching grid fit.
        chkAutoFitColumns.CheckState = CInt(gf_GetRegSetting(gs_BQKey, Me.Name, "AFC", "1"))
    End Sub

    ''' <summary>
    ''' Saves what frmViewGrid_Load reads back: the bounds and "0" for a normal window, only "2" for
    ''' a maximized one, and the auto-fit state in every case.
    ''' </summary>
    Private Sub frmViewGrid_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' A minimized window is first set back to Normal so it falls into the branch below. That
        ' way the next open is never minimized and real bounds are stored.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If

        ' Top, Left, Height and Width are written only for a normal window. For a maximized window
        ' the previously saved bounds are left as they were.
        If Me.WindowState = FormWindowState.Normal Then
            gf_SaveRegSetting(gs_BQKey, Me.Name, "Top", Me.Top)
            gf_SaveRegSetting(gs_BQKey, Me.Name, "Height", Me.Height)
            gf_SaveRegSetting(gs_BQKey, Me.Name, "Width", Me.Width)
            gf_SaveRegSetting(gs_BQKey, Me.Name, "Left", Me.Left)
            gf_SaveRegSetting(gs_BQKey, Me.Name, "State", "0")
        ElseIf Me.WindowState = FormWindowState.Maximized Then
            ' Only the state is written here, so Load will maximize the window and ignore the old
            ' bounds.
            gf_SaveRegSetting(gs_BQKey, Me.Name, "State", "2")
        End If
        ' The CheckState is saved as its number, which is the form in which Load converts it back
        ' with CInt.
        gf_SaveRegSetting(gs_BQKey, Me.Name, "AFC", chkAutoFitColumns.CheckState)
    End Sub

    ''' <summary>
    ''' Ties the grid's fit to the check box. When checked, columns are resized to fill the grid
    ''' width and row layout is on. When clear, columns keep their own widths and row layout is off,
    ''' which undoes the row-layout setting made in Grid_data_InitializeLayout.
    ''' </summary>
    Private Sub chkAutoFitColumns_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoFitColumns.CheckedChanged
        ' sender is typed Object, so .checked is resolved at run time. This works because the
        ' handler is wired only to chkAutoFitColumns.
        Select Case sender.checked
            Case True
                ' ResizeAllColumns stretches or shrinks every visible column to fill the grid, so
                ' the widths set in InitializeLayout act only as proportions.
                Grid_data.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
                Grid_data.DisplayLayout.Bands(0).UseRowLayout = True
            Case Else
                ' With auto-fit off and row layout off, the widths from InitializeLayout are used
                ' as they are, and a horizontal scroll can appear.
                Grid_data.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
                Grid_data.DisplayLayout.Bands(0).UseRowLayout = False
        End Select
    End Sub

    ''' <summary>
    ''' Builds lookup tables for coded grid columns and passes each one to gp_BindDropDownToGrid
    ''' with the grid, the value column and the display column. The module name is upper-cased, so
    ''' matching ignores case. An unknown name binds nothing. Any exception is shown to the user in
    ''' a message box instead of being thrown to the caller.
    ''' </summary>
    Public Sub fp_AttachGridDropDowns(ByVal pModuleName As String, ByVal gridView As Infragistics.Win.UltraWinGrid.UltraGrid)

        Dim lsSQL As String
        lsSQL = ""

        Dim rs As DataTable
        rs = Nothing
        Try
            ' "EXPENSE" and "EXPENSELOG" share the expense-type list. Only "EXPENSE" goes on to
            ' the account lists.
            If pModuleName.ToUpper = "EXPENSE" Or pModuleName.ToUpper = "EXPENSELOG" Then
                '                   create exp.type dropdown
                Dim dtExpenseType As New DataTable
                ' The value column is named ExpType, the same as the grid column whose stored
                ' numbers it names. The account tables below alias AccountID the same way.
                dtExpenseType.Columns.Add("ExpType", Type.GetType("System.Int32"))
                dtExpenseType.Columns.Add("ExpenseTypeName", Type.GetType("System.String"))
                dtExpenseType.TableName = "ExpTypeTable"

                Dim expenseTypeArr() As String
                ' Array position is the stored value: 0 is "Other Charge Item", 1 "Inventory", 2
                ' "Non-Inventory".
                expenseTypeArr = New String() {"Other Charge Item", "Inventory", "Non-Inventory"}

                Dim dr As DataRow
                Dim I As Short = 0
                Do
                    dr = dtExpenseType.NewRow()
                    dr("ExpType") = I
                    dr("ExpenseTypeName") = expenseTypeArr(I)
                    dtExpenseType.Rows.Add(dr)
                    I = CShort(I + 1)
                Loop Until I > 2

                ' Marks the built rows as unchanged, so the table holds no pending additions when
                ' it is bound.
                dtExpenseType.AcceptChanges()
                ' ExpType values are shown as type names in the grid. The underlying numbers are
                ' what get stored.
                gp_BindDropDownToGrid(gridView, dtExpenseType, "ExpType", "ExpenseTypeName")
                dtExpenseType = Nothing

                ' Expense log entries need only the type list. Exit Sub still runs the Finally
                ' block.
                If pModuleName.ToUpper = "EXPENSELOG" Then
                    Exit Sub
                End If


                ' Lists only accounts that some Expense row already uses as its income account, so
                ' an unused account is not offered. "AS IncomeAccountID" gives the value column
                ' the grid column's name.
                lsSQL = "SELECT AccountID AS IncomeAccountID, AccountName FROM AccountList WHERE AccountID IN "
                lsSQL = lsSQL & "(SELECT IncomeAccountID  FROM Expense)"

                ' rs is reused for the second query below. Each table is bound before rs is
                ' overwritten.
                rs = gf_GetDataTable(lsSQL, cnGlobal)
                gp_BindDropDownToGrid(gridView, rs, "IncomeAccountID", "AccountName")

                ' fill ExpenseAccountID column
                lsSQL = "SELECT AccountID AS ExpenseAccountID, AccountName FROM AccountList WHERE AccountID IN "
                lsSQL = lsSQL & "(SELECT ExpenseAccountID FROM Expense)"

                ' Same shape as the income query, but for the expense account column of Expense.
                rs = gf_GetDataTable(lsSQL, cnGlobal)
                gp_BindDropDownToGrid(gridView, rs, "ExpenseAccountID", "AccountName")

            ElseIf pModuleName.ToUpper = "ACTIVITY" Then

                ' fill IncomeAccountID column
                lsSQL = "SELECT AccountID AS IncomeAccountID, AccountName FROM AccountList WHERE AccountID IN "
                ' Activity codes get the same two account lists, drawn from the accounts already
                ' used by Activity rows.
                lsSQL = lsSQL & "(SELECT IncomeAccountID  FROM Activity)"

                rs = gf_GetDataTable(lsSQL, cnGlobal)
                gp_BindDropDownToGrid(gridView, rs, "IncomeAccountID", "AccountName")

                ' fill ExpenseAccountID column
                lsSQL = "SELECT AccountID AS ExpenseAccountID, AccountName FROM AccountList WHERE AccountID IN "
                lsSQL = lsSQL & "(SELECT ExpenseAccountID FROM Activity)"

                rs = gf_GetDataTable(lsSQL, cnGlobal)
                gp_BindDropDownToGrid(gridView, rs, "ExpenseAccountID", "AccountName")

            ElseIf pModuleName.ToUpper = "EMPLOYEE/VEN" Then

                ' Two lookups are built for employee and vendor rows: Submit To (0 to 3) and Role
                ' (0 to 3). Each uses its array index as the stored number.
                Dim dtRole As DataTable = New DataTable

                '--Submit Selector
                Dim rowSubmit As DataRow
                Dim dtSubmitTo As DataTable = New DataTable

                ' The value column is named SubmitTo, so the dropdown is meant for the grid's
                ' SubmitTo column.
                dtSubmitTo.Columns.Add("SubmitTo", Type.GetType("System.Int32"))
                dtSubmitTo.Columns.Add("SubmitName", Type.GetType("System.String"))

                dtSubmitTo.TableName = "EmployeeTable"

                Dim selMethodArr() As String
                selMethodArr = New String() {"Default", "Principal/Management", "Billing", "Time and Expense"}

                Dim submitArr() As String
                ' The manager entries take their wording from element 0 of the custom label
                ' arrays. Index 0 is always "Anyone".
                submitArr = New String() {"Anyone", gs_Client_CusLabels(0) & " Manager", gs_Project_CusLabels(0) & " Manager", gs_Employee_CusLabels(0) & " Manager"}

                Dim I As Short

                ' Indexes 0 to 3 cover exactly the four entries of submitArr.
                For I = 0 To 3
                    rowSubmit = dtSubmitTo.NewRow
                    rowSubmit("SubmitTo") = I
                    rowSubmit("SubmitName") = submitArr(I)
                    dtSubmitTo.Rows.Add(rowSubmit)
                Next I
                dtSubmitTo.AcceptChanges()

                ' The Submit To table is released after binding. dtRole is built next in the same
                ' way.
                gp_BindDropDownToGrid(gridView, dtSubmitTo, "SubmitTo", "SubmitName")
                dtSubmitTo = Nothing

                '--Role
                dtRole.Columns.Add("EmpRole", Type.GetType("System.Int32"))
                ' Role values come from selMethodArr by index: 0 "Default" up to 3 "Time and
                ' Expense".
                dtRole.Columns.Add("RoleName", Type.GetType("System.String"))
                dtRole.TableName = "Role"
                Dim rowRole As DataRow

                Dim J As Short

                ' Indexes 0 to 3 match the four role names.
                For J = 0 To 3
                    rowRole = dtRole.NewRow()
                    rowRole("EmpRole") = J
                    rowRole("RoleName") = selMethodArr(J)
                    dtRole.Rows.Add(rowRole)
                Next J

                dtRole.AcceptChanges()

                ' The grid's EmpRole column, captioned "Role" in InitializeLayout, now shows these
                ' names in place of numbers.
                gp_BindDropDownToGrid(gridView, dtRole, "EmpRole", "RoleName")

            ElseIf pModuleName.ToUpper = "PROJECT CONTROL" Then

                ' Project control types are numbered from 1, not 0. Each type names the kind of
                ' item a control row refers to.
                Dim dtControl As DataTable = New DataTable

                dtControl.Columns.Add("ControlType", Type.GetType("System.Int32"))
                dtControl.Columns.Add("ControlName", Type.GetType("System.String"))
                dtControl.TableName = "Controls"

                Dim ControlArr() As String
                ControlArr = New String() {"Employee", "Activity", "Expense"}

                Dim rowControl As DataRow
                Dim I As Short
                For I = 0 To 2
                    rowControl = dtControl.NewRow()
                    ' Stored value is the index plus one, so 1 is "Employee", 2 "Activity" and 3
                    ' "Expense". A stored 0 has no matching entry in the list.
                    rowControl("ControlType") = I + 1
                    rowControl("ControlName") = ControlArr(I)
                    dtControl.Rows.Add(rowControl)
                Next I

                dtControl.AcceptChanges()

                ' ControlType is a column of both control tabs, and each tab binds its own
                ' three-name list to it.
                gp_BindDropDownToGrid(gridView, dtControl, "ControlType", "ControlName")
                dtControl = Nothing


            ElseIf pModuleName.ToUpper = "EMPLOYEE CONTROL" Then


                ' Same table shape and name as the project control list, but the names differ
                ' because an employee control points at a project, activity or expense.
                Dim dtControl As DataTable = New DataTable
                dtControl.Columns.Add("ControlType", Type.GetType("System.Int32"))
                dtControl.Columns.Add("ControlName", Type.GetType("System.String"))
                dtControl.TableName = "Controls"

                Dim ControlArr() As String
                ' With the plus-one numbering below, 1 is "Project", 2 "Activity" and 3 "Expense".
                ControlArr = New String() {"Project", "Activity", "Expense"}

                Dim rowControl As DataRow
                Dim I As Short
                For I = 0 To 2
                    rowControl = dtControl.NewRow()
                    ' Uses the same 1-based numbering as the project control list, so the same
                    ' stored number means a different kind of item depending on the tab.
                    rowControl("ControlType") = I + 1
                    rowControl("ControlName") = ControlArr(I)
                    dtControl.Rows.Add(rowControl)
                Next I

                dtControl.AcceptChanges()

                ' Binds the employee-control names to the grid's ControlType column, then drops
                ' the local table reference.
                gp_BindDropDownToGrid(gridView, dtControl, "ControlType", "ControlName")
                dtControl = Nothing

                ' End Employee Control

            End If

        Catch ex As System.Exception
            ' Only the message text is shown. The grid keeps whatever dropdowns were bound before
            ' the failure.
            MessageBox.Show(ex.Message)
        Finally
            ' Clears the reference to the last query table on every exit path, including the early
            ' Exit Sub for "EXPENSELOG".
            rs = Nothing
        End Try
    End Sub

End Class
