' Loads lookup lists from the database into pairs of Infragistics combo grids on the update form,
' and formats each combo's dropdown columns as it binds. fp_combofilleUpdate runs one OleDb query
' per list into a single local DataSet, keeps each result under its own table name, and binds that
' same DataTable to both controls of a pair (1/2 or From/To). Assigning DataSource makes an
' UltraCombo raise InitializeLayout, where the matching handler below sets captions and widths,
' applies gp_SetColorScheme and ends with fp_SetGridlayout. Those handlers therefore depend on the
' column names chosen in the fill queries. Two check-box handlers enable or disable the client and
' project filter frames and mark that section dirty.
Imports VB = Microsoft.VisualBasic
Partial Public Class frmMainUpdate
    Inherits System.Windows.Forms.Form

#Region "Combo Appeareance"

    ''' <summary>
    ''' Rebinds every lookup combo pair in a fixed order. Each block unbinds the pair, runs its
    ''' query into a named table of Ws_CFill, then points both controls at that one table. Any
    ''' failure stops the remaining blocks and goes to the Catch below, so pairs after the failing
    ''' query keep no data source.
    ''' </summary>
    Private Sub fp_combofilleUpdate()
        'Combo filling
        'To fill the comboes with Codes values
        Dim cmbdt As System.Data.OleDb.OleDbDataAdapter
        ' Created fresh on each call. Tables are told apart only by the name passed to Fill, such
        ' as rsClS_CFill, so each pair reads its own rows from this one container.
        Dim Ws_CFill As New DataSet


        Try
            '----------------------------------
            'Filling State
            'Clear the grid
            cmbstatecl1.DataSource = Nothing
            cmbstatecl2.DataSource = Nothing
            'Fill the Client State combo (1) and (2)
            cmbdt = New OleDb.OleDbDataAdapter("SELECT Distinct(ClientState) FROM Client WHERE ClientState IS NOT NULL AND ClientState<>''", cnGlobal)
            ' Fill adds rows to a table that already exists under the given name, so any table of
            ' this name is emptied first. The same guard precedes every Fill below.
            If Not Ws_CFill.Tables("rsClS_CFill") Is Nothing Then
                Ws_CFill.Tables("rsClS_CFill").Clear()
            End If
            cmbdt.Fill(Ws_CFill, "rsClS_CFill")
            cmbstatecl1.DataSource = Ws_CFill.Tables("rsClS_CFill")
            cmbstatecl2.DataSource = Ws_CFill.Tables("rsClS_CFill")
            ' DoEvents lets the form handle pending messages between queries so it keeps
            ' repainting while the fills run one after another.
            System.Windows.Forms.Application.DoEvents()

            'Clear Client ID 1 grid
            cmbclient1.DataSource = Nothing
            'Clear Client ID 2 grid
            cmbclient2.DataSource = Nothing
            'Build the select statement
            cmbdt.SelectCommand.CommandText = "SELECT Client.ClientID,Client.ClientLName,Client.ClientFName,Client.ClientCompany FROM Client ORDER BY ClientID "
            If Not Ws_CFill.Tables("rsCl_CFill") Is Nothing Then
                Ws_CFill.Tables("rsCl_CFill").Clear()
            End If
            ' Only the query text of the existing adapter changes here, and the following blocks
            ' do the same until a new adapter is built. Connection and filling behaviour stay as
            ' set when the adapter was created.
            cmbdt.Fill(Ws_CFill, "rsCl_CFill")
            ' cmbclient1/2_InitializeLayout expects exactly the ClientID, ClientLName, ClientFName
            ' and ClientCompany columns selected for this table.
            cmbclient1.DataSource = Ws_CFill.Tables("rsCl_CFill")
            cmbclient2.DataSource = Ws_CFill.Tables("rsCl_CFill")
            System.Windows.Forms.Application.DoEvents()

            cmbActivity1.DataSource = Nothing
            cmbActivity2.DataSource = Nothing
            'Build the select statement
            cmbdt.SelectCommand.CommandText = "SELECT Activity.ActivityID,Activity.ActivityDescription FROM Activity ORDER By ActivityID"
            If Not Ws_CFill.Tables("rsAc_CFill") Is Nothing Then
                Ws_CFill.Tables("rsAc_CFill").Clear()
            End If
            ' ActivityID and ActivityDescription are the column keys that
            ' cmbActivity1/2_InitializeLayout captions and sizes.
            cmbdt.Fill(Ws_CFill, "rsAc_CFill")
            cmbActivity1.DataSource = Ws_CFill.Tables("rsAc_CFill")
            cmbActivity2.DataSource = Ws_CFill.Tables("rsAc_CFill")
            System.Windows.Forms.Application.DoEvents()

            'Clear Expense first grid
            cmbexpense1.DataSource = Nothing
            'Clear Expense second grid
            cmbexpense2.DataSource = Nothing
            'Build the select statement
            cmbdt.SelectCommand.CommandText = "SELECT Expense.ExpID,Expense.ExpDescription FROM Expense ORDER By ExpID"
            If Not Ws_CFill.Tables("rsEC_CFill") Is Nothing Then
                Ws_CFill.Tables("rsEC_CFill").Clear()
            End If
            ' ExpID and ExpDescription must keep these names for cmbexpense1/2_InitializeLayout.
            cmbdt.Fill(Ws_CFill, "rsEC_CFill")
            cmbexpense1.DataSource = Ws_CFill.Tables("rsEC_CFill")
            cmbexpense2.DataSource = Ws_CFill.Tables("rsEC_CFill")
            System.Windows.Forms.Application.DoEvents()

            'Clear Project first grid
            cmbproject1.DataSource = Nothing
            'Clear Project ID 2 grid
            cmbproject2.DataSource = Nothing
            'Build the select statement
            cmbdt.SelectCommand.CommandText = "SELECT Project.ProjectID,Project.ProjectName,Project.EmployeeID,Project.ClientID FROM Project ORDER By ProjectID"
            If Not Ws_CFill.Tables("rsPr_CFill") Is Nothing Then
                Ws_CFill.Tables("rsPr_CFill").Clear()
            End If
            ' EmployeeID and ClientID are carried along with each project so the project dropdowns
            ' can show the manager and client columns beside the name.
            cmbdt.Fill(Ws_CFill, "rsPr_CFill")
            cmbproject1.DataSource = Ws_CFill.Tables("rsPr_CFill")
            cmbproject2.DataSource = Ws_CFill.Tables("rsPr_CFill")
            System.Windows.Forms.Application.DoEvents()
            '----------------------------------
            'Filling State
            'Fill the project State combo (1) (2)
            cmbdt = New OleDb.OleDbDataAdapter("SELECT Distinct(ProjectState) FROM Project WHERE ProjectState IS NOT NULL AND ProjectState<>''", cnGlobal)
            If Not Ws_CFill.Tables("rsPr1_CFill") Is Nothing Then
                Ws_CFill.Tables("rsPr1_CFill").Clear()
            End If
            cmbdt.Fill(Ws_CFill, "rsPr1_CFill")
            ' cmbstate1/2_InitializeLayout captions the ProjectState column of this table as
            ' State.
            cmbstate1.DataSource = Ws_CFill.Tables("rsPr1_CFill")
            cmbstate2.DataSource = Ws_CFill.Tables("rsPr1_CFill")
            System.Windows.Forms.Application.DoEvents()

            'Clear Client ID 1 grid
            cmbcid1.DataSource = Nothing
            'Clear Client ID 2 grid
            cmbcid2.DataSource = Nothing
            'Build the select statement
            cmbdt.SelectCommand.CommandText = "SELECT Client.ClientID,Client.ClientLName,Client.ClientFName,Client.ClientCompany FROM Client ORDER BY ClientID;"
            If Not Ws_CFill.Tables("rsCl1_CFill") Is Nothing Then
                Ws_CFill.Tables("rsCl1_CFill").Clear()
            End If
            ' This runs the same client query as rsCl_CFill but into a separate table, so the
            ' cmbcid pair is bound independently of the cmbclient pair. Its layout uses wider
            ' 100-pixel name columns.
            cmbdt.Fill(Ws_CFill, "rsCl1_CFill")
            cmbcid1.DataSource = Ws_CFill.Tables("rsCl1_CFill")
            cmbcid2.DataSource = Ws_CFill.Tables("rsCl1_CFill")
            System.Windows.Forms.Application.DoEvents()

            cmbeid1.DataSource = Nothing
            'Clear Employee ID 2 grid
            cmbeid2.DataSource = Nothing
            'Build the select statement
            cmbdt.SelectCommand.CommandText = "SELECT EmployeeID, EmpLName, EmpFName, EmpTitle FROM Employee ORDER BY EmployeeID;"
            If Not Ws_CFill.Tables("rsEmp1_CFill") Is Nothing Then
                Ws_CFill.Tables("rsEmp1_CFill").Clear()
            End If
            ' Every employee row fills the eid pair. The employee pair below selects the same
            ' columns but keeps only rows with IsSub = 0.
            cmbdt.Fill(Ws_CFill, "rsEmp1_CFill")
            cmbeid1.DataSource = Ws_CFill.Tables("rsEmp1_CFill")
            cmbeid2.DataSource = Ws_CFill.Tables("rsEmp1_CFill")

            'Clear Employee ID 1 grid
            cmbemployee1.DataSource = Nothing
            'Clear Employee ID 2 grid
            cmbemployee2.DataSource = Nothing
            'Build the select statement
            cmbdt.SelectCommand.CommandText = "SELECT EmployeeID, EmpLName, EmpFName, EmpTitle FROM Employee Where IsSub = 0 ORDER BY EmployeeID; "
            If Not Ws_CFill.Tables("rsEmpTab1_CFill") Is Nothing Then
                Ws_CFill.Tables("rsEmpTab1_CFill").Clear()
            End If
            ' Only IsSub = 0 rows reach this pair. For example, an employee with IsSub = -1
            ' appears in cmbeid1/2 but not in cmbemployee1/2.
            cmbdt.Fill(Ws_CFill, "rsEmpTab1_CFill")
            cmbemployee1.DataSource = Ws_CFill.Tables("rsEmpTab1_CFill")
            cmbemployee2.DataSource = Ws_CFill.Tables("rsEmpTab1_CFill")
            System.Windows.Forms.Application.DoEvents()

            'filling the state
            'Clear the grid
            cmbstateemp1.DataSource = Nothing
            cmbstateemp2.DataSource = Nothing
            ' The state list follows OptEmployee. When it is checked, the states of IsSub = 0 rows
            ' are loaded; otherwise the states of IsSub = -1 rows, so rows with any other IsSub
            ' value never contribute a state. The project-control, employee-control and terms
            ' queries below also run through the adapter created here.
            If OptEmployee.Checked = True Then
                cmbdt = New OleDb.OleDbDataAdapter("SELECT Distinct(EmpState) FROM Employee WHERE EmpState IS NOT NULL AND EmpState<>''And IsSub=0", cnGlobal)
            Else
                cmbdt = New OleDb.OleDbDataAdapter("SELECT Distinct(EmpState) FROM Employee WHERE EmpState IS NOT NULL AND EmpState<>'' And IsSub=-1", cnGlobal)
            End If

            If Not Ws_CFill.Tables("rsEmp_EFill") Is Nothing Then
                Ws_CFill.Tables("rsEmp_EFill").Clear()
            End If
            cmbdt.Fill(Ws_CFill, "rsEmp_EFill")
            ' Both employee state combos share this table, whichever IsSub filter produced it.
            cmbstateemp1.DataSource = Ws_CFill.Tables("rsEmp_EFill")
            cmbstateemp2.DataSource = Ws_CFill.Tables("rsEmp_EFill")
            System.Windows.Forms.Application.DoEvents()

            'Filling the project control grid (1)(2)
            cmbdt.SelectCommand.CommandText = "SELECT distinct(ProjectID) FROM ProjectControl Where ProjectID IS NOT NULL And ProjectID <> '';"
            If Not Ws_CFill.Tables("rsProjCtn_CFill") Is Nothing Then
                Ws_CFill.Tables("rsProjCtn_CFill").Clear()
            End If
            ' ProjectID is compared with '' as well as NULL, so blank IDs are dropped and each
            ' remaining ID appears once.
            cmbdt.Fill(Ws_CFill, "rsProjCtn_CFill")
            cmbProjctn1.DataSource = Ws_CFill.Tables("rsProjCtn_CFill")
            cmbProjctn2.DataSource = Ws_CFill.Tables("rsProjCtn_CFill")

            'Filling the employee control grid (from)(to)
            cmbdt.SelectCommand.CommandText = "SELECT distinct(EmployeeID) FROM EmployeeControl Where EmployeeID IS NOT NULL And EmployeeID <> '' ; "
            If Not Ws_CFill.Tables("rsEmpCtn_CFill") Is Nothing Then
                Ws_CFill.Tables("rsEmpCtn_CFill").Clear()
            End If
            cmbdt.Fill(Ws_CFill, "rsEmpCtn_CFill")
            cmbEmpCFrom.DataSource = Ws_CFill.Tables("rsEmpCtn_CFill")
            cmbEmpCTo.DataSource = Ws_CFill.Tables("rsEmpCtn_CFill")
            ' With ValueMember set to EmployeeID, the From and To combos both return that column
            ' as their value.
            cmbEmpCFrom.ValueMember = "EmployeeID"
            cmbEmpCTo.ValueMember = "EmployeeID"

            'Filling the Terms Control grid
            cmbdt.SelectCommand.CommandText = "SELECT * FROM TermsTable ORDER BY NAME;"
            If Not Ws_CFill.Tables("rsTerms_CFill") Is Nothing Then
                Ws_CFill.Tables("rsTerms_CFill").Clear()
            End If
            ' SELECT * brings in every TermsTable column. The bindings below need Name and TermID
            ' among them: Name is shown in the list and TermID is returned as the value.
            cmbdt.Fill(Ws_CFill, "rsTerms_CFill")
            cmbTerms1.DataSource = Ws_CFill.Tables("rsTerms_CFill")
            cmbTerms1.DisplayMember = "Name"
            cmbTerms1.ValueMember = "TermID"
            cmbTerms2.DataSource = Ws_CFill.Tables("rsTerms_CFill")
            cmbTerms2.DisplayMember = "Name"
            cmbTerms2.ValueMember = "TermID"
        Catch Exc As Exception
            ' InStr returns the 1-based position of the DBNETLIB text, or 0 if it is absent. The
            ' Or makes the test true when that text appears anywhere in the message, or when the
            ' message is exactly Connection failure. For example, a message starting with the text
            ' gives 1, which counts as true.
            If InStr(Exc.Message, "[DBNETLIB][ConnectionOpen (Connect()).]") Or _
                Exc.Message = "Connection failure" Then
                ' Connection errors reach the shared handler with a Connect Error caption. Every
                ' other error takes the Else branch with the general caption.
                gp_ExceptionHandler(Exc, False, "Connect Error...", True)

            Else
                gp_ExceptionHandler(Exc, False, "BillQuick eTools 2008", True)
            End If
        Finally
            ' This runs whether or not a query threw: one last DoEvents, then disposal of the
            ' adapter cmbdt currently refers to and of the DataSet whose tables the combos are
            ' bound to.
            System.Windows.Forms.Application.DoEvents()
            cmbdt.Dispose()
            Ws_CFill.Dispose()
        End Try
    End Sub
#End Region

#Region "Client Views Combo Layout"

    ''' <summary>
    ''' Runs when cmbstatecl1 lays out its dropdown. Band 0 holds the single column from the
    ''' distinct ClientState query; it is captioned State and sized to the control's own width so
    ''' the list spans the combo. fp_SetGridlayout is called last, after the column settings.
    ''' </summary>
    Private Sub cmbstatecl1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbstatecl1.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10)
        Dim ws_BandState As Infragistics.Win.UltraWinGrid.UltraGridBand
        ws_BandState = e.Layout.Bands(0)
        ws_BandState.Columns("ClientState").Header.Caption = "State"
        ws_BandState.Columns("ClientState").Width = cmbstatecl1.Width
        ws_BandState = Nothing
        Call fp_SetGridlayout(e)
    End Sub

    ''' <summary>
    ''' Same layout as cmbstatecl1. The width is taken from cmbstatecl2, because each combo builds
    ''' its own layout even though both share one table.
    ''' </summary>
    Private Sub cmbstatecl2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbstatecl2.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10)
        Dim ws_BandState As Infragistics.Win.UltraWinGrid.UltraGridBand
        ws_BandState = e.Layout.Bands(0)
        ws_BandState.Columns("ClientState").Header.Caption = "State"
        ws_BandState.Columns("ClientState").Width = cmbstatecl2.Width
        ws_BandState = Nothing
        Call fp_SetGridlayout(e)
    End Sub

    ''' <summary>
    ''' The ID column takes the combo's width and Description a fixed 180 pixels, so the columns
    ''' total the control width plus 180. For example, a 120-pixel combo gives 300 pixels of
    ''' columns.
    ''' </summary>
    Private Sub cmbActivity1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbActivity1.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10)
        Dim ws_BandActivity1 As Infragistics.Win.UltraWinGrid.UltraGridBand
        ws_BandActivity1 = e.Layout.Bands(0)
        ws_BandActivity1.Columns("ActivityID").Header.Caption = "ID"
        ws_BandActivity1.Columns("ActivityID").Width = cmbActivity1.Width
        ws_BandActivity1.Columns("ActivityDescription").Header.Caption = "Description"
        ws_BandActivity1.Columns("ActivityDescription").Width = 180
        ws_BandActivity1 = Nothing
        Call fp_SetGridlayout(e)
    End Sub

    ''' <summary>
    ''' Mirrors cmbActivity1, with the ID width taken from cmbActivity2.
    ''' </summary>
    Private Sub cmbActivity2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbActivity2.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10)
        Dim ws_BandActivity2 As Infragistics.Win.UltraWinGrid.UltraGridBand
        ws_BandActivity2 = e.Layout.Bands(0)
        ws_BandActivity2.Columns("ActivityID").Header.Caption = "ID"
        ws_BandActivity2.Columns("ActivityID").Width = cmbActivity2.Width
        ws_BandActivity2.Columns("ActivityDescription").Header.Caption = "Description"
        ws_BandActivity2.Columns("ActivityDescription").Width = 180
        ws_BandActivity2 = Nothing
        Call fp_SetGridlayout(e)
    End Sub

    ''' <summary>
    ''' Same pattern as the activity combos: the ID column spans the control and ExpDescription is a
    ''' fixed 180 pixels. The keys must match the rsEC_CFill query.
    ''' </summary>
    Private Sub cmbexpense1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbexpense1.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10)
        Dim ws_BandExpense1 As Infragistics.Win.UltraWinGrid.UltraGridBand
        ws_BandExpense1 = e.Layout.Bands(0)
        ws_BandExpense1.Columns("ExpID").Header.Caption = "ID"
        ws_BandExpense1.Columns("ExpID").Width = cmbexpense1.Width
        ws_BandExpense1.Columns("ExpDescription").Header.Caption = "Description"
        ws_BandExpense1.Columns("ExpDescription").Width = 180
        ws_BandExpense1 = Nothing
        Call fp_SetGridlayout(e)
    End Sub

    ''' <summary>
    ''' Mirrors cmbexpense1, sized from cmbexpense2.
    ''' </summary>
    Private Sub cmbexpense2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbexpense2.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10)
        Dim ws_BandExpense2 As Infragistics.Win.UltraWinGrid.UltraGridBand
        ws_BandExpense2 = e.Layout.Bands(0)
        ws_BandExpense2.Columns("ExpID").Header.Caption = "ID"
        ws_BandExpense2.Columns("ExpID").Width = cmbexpense2.Width
        ws_BandExpense2.Columns("ExpDescription").Header.Caption = "Description"
        ws_BandExpense2.Columns("ExpDescription").Width = 180
        ws_BandExpense2 = Nothing
        Call fp_SetGridlayout(e)
    End Sub

    ''' <summary>
    ''' ID spans the combo width and the three name columns are 70 pixels each. A 100-pixel combo
    ''' therefore gives 310 pixels of columns. The keys must match the rsCl_CFill query.
    ''' </summary>
    Private Sub cmbclient1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbclient1.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10)
        Dim ws_BandClient1 As Infragistics.Win.UltraWinGrid.UltraGridBand
        ws_BandClient1 = e.Layout.Bands(0)
        ws_BandClient1.Columns("ClientID").Header.Caption = "ID"
        ws_BandClient1.Columns("ClientID").Width = cmbclient1.Width
        ws_BandClient1.Columns("ClientFName").Header.Caption = "First Name"
        ws_BandClient1.Columns("ClientFName").Width = 70
        ws_BandClient1.Columns("ClientLName").Header.Caption = "Last Name"
        ws_BandClient1.Columns("ClientLName").Width = 70
        ws_BandClient1.Columns("ClientCompany").Header.Caption = "Company"
        ws_BandClient1.Columns("ClientCompany").Width = 70
        ws_BandClient1 = Nothing
        Call fp_SetGridlayout(e)
    End Sub

    ''' <summary>
    ''' Mirrors cmbclient1, with the ID width taken from cmbclient2.
    ''' </summary>
    Private Sub cmbclient2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbclient2.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10)
        Dim ws_BandClient2 As Infragistics.Win.UltraWinGrid.UltraGridBand
        ws_BandClient2 = e.Layout.Bands(0)
        ws_BandClient2.Columns("ClientID").Header.Caption = "ID"
        ws_BandClient2.Columns("ClientID").Width = cmbclient2.Width
        ws_BandClient2.Columns("ClientFName").Header.Caption = "First Name"
        ws_BandClient2.Columns("ClientFName").Width = 70
        ws_BandClient2.Columns("ClientLName").Header.Caption = "Last Name"
        ws_BandClient2.Columns("ClientLName").Width = 70
        ws_BandClient2.Columns("ClientCompany").Header.Caption = "Company"
        ws_BandClient2.Columns("ClientCompany").Width = 70
        ws_BandClient2 = Nothing
        Call fp_SetGridlayout(e)
    End Sub

    ''' <summary>
    ''' Project and client captions come from the first entry of the custom label arrays. For
    ''' example, gs_Project_CusLabels(0) = "Job" gives the headers Job ID and Job Name. EmployeeID
    ''' is captioned Manager ID regardless of the labels.
    ''' </summary>
    Private Sub cmbproject1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbproject1.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10)
        Dim ws_BandProject1 As Infragistics.Win.UltraWinGrid.UltraGridBand
        ws_BandProject1 = e.Layout.Bands(0)
        ws_BandProject1.Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) + " ID"
        ws_BandProject1.Columns("ProjectID").Width = cmbproject1.Width
        ws_BandProject1.Columns("ProjectName").Header.Caption = gs_Project_CusLabels(0) + " Name"
        ws_BandProject1.Columns("ProjectName").Width = 180
        ws_BandProject1.Columns("EmployeeID").Header.Caption = "Manager ID"
        ws_BandProject1.Columns("EmployeeID").Width = 90
        ws_BandProject1.Columns("ClientID").Header.Caption = gs_Client_CusLabels(0) + " ID"
        ws_BandProject1.Columns("ClientID").Width = 90
        ws_BandProject1 = Nothing
        Call fp_SetGridlayout(e)
    End Sub

    ''' <summary>
    ''' Mirrors cmbproject1, sized from cmbproject2 and using the same custom label entries.
    ''' </summary>
    Private Sub cmbproject2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbproject2.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10)
        Dim ws_BandProject2 As Infragistics.Win.UltraWinGrid.UltraGridBand
        ws_BandProject2 = e.Layout.Bands(0)
        ws_BandProject2.Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) + " ID"
        ws_BandProject2.Columns("ProjectID").Width = cmbproject2.Width
        ws_BandProject2.Columns("ProjectName").Header.Caption = gs_Project_CusLabels(0) + " Name"

        ws_BandProject2.Columns("ProjectName").Width = 180
        ws_BandProject2.Columns("EmployeeID").Header.Caption = "Manager ID"
        ws_BandProject2.Columns("EmployeeID").Width = 90
        ws_BandProject2.Columns("ClientID").Header.Caption = gs_Client_CusLabels(0) + " ID"
        ws_BandProject2.Columns("ClientID").Width = 90
        ws_BandProject2 = Nothing
        Call fp_SetGridlayout(e)
    End Sub

    ''' <summary>
    ''' Band 0 holds only the distinct ProjectState column, captioned State and as wide as the
    ''' control.
    ''' </summary>
    Private Sub cmbstate1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbstate1.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10)
        Dim ws_BandState1 As Infragistics.Win.UltraWinGrid.UltraGridBand
        ws_BandState1 = e.Layout.Bands(0)
        ws_BandState1.Columns("ProjectState").Header.Caption = "State"
        ws_BandState1.Columns("ProjectState").Width = cmbstate1.Width
        ws_BandState1 = Nothing
        Call fp_SetGridlayout(e)
    End Sub

    ''' <summary>
    ''' Mirrors cmbstate1, sized from cmbstate2.
    ''' </summary>
    Private Sub cmbstate2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbstate2.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10)
        Dim ws_BandState2 As Infragistics.Win.UltraWinGrid.UltraGridBand
        ws_BandState2 = e.Layout.Bands(0)
        ws_BandState2.Columns("ProjectState").Header.Caption = "State"
        ws_BandState2.Columns("ProjectState").Width = cmbstate2.Width
        ws_BandState2 = Nothing
        Call fp_SetGridlayout(e)
    End Sub

    ''' <summary>
    ''' Same captions as the cmbclient pair, but the name columns are 100 pixels wide, so a
    ''' 100-pixel combo gives 400 pixels of columns.
    ''' </summary>
    Private Sub cmbcid1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbcid1.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10)
        Dim ws_BandCID1 As Infragistics.Win.UltraWinGrid.UltraGridBand
        ws_BandCID1 = e.Layout.Bands(0)
        ws_BandCID1.Columns("ClientID").Header.Caption = "ID"
        ws_BandCID1.Columns("ClientID").Width = cmbcid1.Width
        ws_BandCID1.Columns("ClientFName").Header.Caption = "First Name"
        ws_BandCID1.Columns("ClientFName").Width = 100
        ws_BandCID1.Columns("ClientLName").Header.Caption = "Last Name"
        ws_BandCID1.Columns("ClientLName").Width = 100
        ws_BandCID1.Columns("ClientCompany").Header.Caption = "Company"
        ws_BandCID1.Columns("ClientCompany").Width = 100
        ws_BandCID1 = Nothing
        Call fp_SetGridlayout(e)
    End Sub

    ''' <summary>
    ''' Mirrors cmbcid1, with the ID width taken from cmbcid2.
    ''' </summary>
    Private Sub cmbcid2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbcid2.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10)
        Dim ws_BandCID2 As Infragistics.Win.UltraWinGrid.UltraGridBand
        ws_BandCID2 = e.Layout.Bands(0)
        ws_BandCID2.Columns("ClientID").Header.Caption = "ID"
        ws_BandCID2.Columns("ClientID").Width = cmbcid2.Width
        ws_BandCID2.Columns("ClientFName").Header.Caption = "First Name"
        ws_BandCID2.Columns("ClientFName").Width = 100
        ws_BandCID2.Columns("ClientLName").Header.Caption = "Last Name"
        ws_BandCID2.Columns("ClientLName").Width = 100
        ws_BandCID2.Columns("ClientCompany").Header.Caption = "Company"
        ws_BandCID2.Columns("ClientCompany").Width = 100
        ws_BandCID2 = Nothing
        Call fp_SetGridlayout(e)
    End Sub

    ''' <summary>
    ''' The column keys come from the rsEmp1_CFill query. The name columns are 100 pixels and Title
    ''' is 90.
    ''' </summary>
    Private Sub cmbeid1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbeid1.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10)
        Dim ws_BandEID1 As Infragistics.Win.UltraWinGrid.UltraGridBand
        ws_BandEID1 = e.Layout.Bands(0)
        ws_BandEID1.Columns("EmployeeID").Header.Caption = "ID"
        ws_BandEID1.Columns("EmployeeID").Width = cmbeid1.Width
        ws_BandEID1.Columns("EmpFName").Header.Caption = "First Name"
        ws_BandEID1.Columns("EmpFName").Width = 100
        ws_BandEID1.Columns("EmpLName").Header.Caption = "Last Name"
        ws_BandEID1.Columns("EmpLName").Width = 100
        ws_BandEID1.Columns("EmpTitle").Header.Caption = "Title"
        ws_BandEID1.Columns("EmpTitle").Width = 90
        ws_BandEID1 = Nothing
        Call fp_SetGridlayout(e)
    End Sub

    ''' <summary>
    ''' Mirrors cmbeid1, sized from cmbeid2.
    ''' </summary>
    Private Sub cmbeid2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbeid2.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10)
        Dim ws_BandEID2 As Infragistics.Win.UltraWinGrid.UltraGridBand
        ws_BandEID2 = e.Layout.Bands(0)
        ws_BandEID2.Columns("EmployeeID").Header.Caption = "ID"
        ws_BandEID2.Columns("EmployeeID").Width = cmbeid2.Width
        ws_BandEID2.Columns("EmpFName").Header.Caption = "First Name"
        ws_BandEID2.Columns("EmpFName").Width = 100
        ws_BandEID2.Columns("EmpLName").Header.Caption = "Last Name"
        ws_BandEID2.Columns("EmpLName").Width = 100
        ws_BandEID2.Columns("EmpTitle").Header.Caption = "Title"
        ws_BandEID2.Columns("EmpTitle").Width = 90
        ws_BandEID2 = Nothing
        Call fp_SetGridlayout(e)
    End Sub

    ''' <summary>
    ''' Click is raised after the box toggles, so CheckState already holds the new state. Checking
    ''' disables cmdView, Frcl1 to Frcl3, ChkClientAddress and GroupBox5; unchecking enables them
    ''' again. The label gets the same text in both branches.
    ''' </summary>
    Private Sub ChkClient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkClient.Click
        If ChkClient.CheckState = CheckState.Checked Then
            cmdView.Enabled = False
            Frcl1.Enabled = False
            Frcl2.Enabled = False
            Frcl3.Enabled = False
            ChkClientAddress.Enabled = False
            GroupBox5.Enabled = False
            lblClient.Text = " Selected Records ="
        Else
            cmdView.Enabled = True
            Frcl1.Enabled = True
            Frcl2.Enabled = True
            Frcl3.Enabled = True
            ChkClientAddress.Enabled = True
            GroupBox5.Enabled = True
            lblClient.Text = " Selected Records ="
        End If
        ' This is set on every click, in either direction, so any toggle marks the client section
        ' as changed.
        isDirtyClient = True
    End Sub

    ''' <summary>
    ''' Works like ChkClient_Click for the project frames Frpr1 to Frpr7 and txtCurMulProj.
    ''' LblProject is rewritten only when the box becomes checked, so unchecking leaves its previous
    ''' text.
    ''' </summary>
    Private Sub ChkProject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkProject.Click
        If ChkProject.CheckState = CheckState.Checked Then
            cmdView.Enabled = False
            Frpr1.Enabled = False
            Frpr2.Enabled = False
            Frpr3.Enabled = False
            Frpr4.Enabled = False
            Frpr5.Enabled = False
            Frpr6.Enabled = False
            Frpr7.Enabled = False
            txtCurMulProj.Enabled = False
            LblProject.Text = " Records Selected = "
        Else
            cmdView.Enabled = True
            Frpr1.Enabled = True
            Frpr2.Enabled = True
            Frpr3.Enabled = True
            Frpr4.Enabled = True
            Frpr5.Enabled = True
            Frpr6.Enabled = True
            Frpr7.Enabled = True
            txtCurMulProj.Enabled = True
        End If
        ' This is set whether the box was checked or unchecked.
        isDirtyProject = True
    End Sub

#End Region

End Class
