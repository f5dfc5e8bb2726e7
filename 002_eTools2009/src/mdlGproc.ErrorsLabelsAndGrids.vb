' Holds shared helpers for database upkeep, error reporting, menu captions, tab and grid styling,
' plus draw filters. The two gp_AddMissing routines run on cnGlobal: each counts rows for an ID
' and inserts a placeholder row when none exists. gp_FillTermsANDCurrencyDataTables refills the
' TERMS and CURRENCY tables of g_dsTC through the shared adapter g_daTC. gp_ExceptionHandler is
' the common sink for caught errors; gp_ShowHelp routes its failures there. gp_SetTabs installs
' NoFocusRect as a tab control's draw filter, and the NoRowBorders filters replace cell borders
' with a single right-hand line.
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports System.Windows
Imports System.Data.OleDb

Partial Module mdlGproc

    ''' <summary>
    ''' Shared by every call to gp_FillTermsANDCurrencyDataTables. Its SelectCommand is swapped on
    ''' each refill, so afterwards it holds whichever query ran last.
    ''' </summary>
    Public g_daTC As New OleDbDataAdapter

    ''' <summary>
    ''' Shared members keep one value for the whole application, whatever instance is used.
    ''' Connection is the only per-instance field.
    ''' </summary>
    Public Structure [Global]
        Friend Connection As OleDbConnection

        Friend Shared DecimalPlaces As Integer
        Friend Shared NumberFormat As String
        Friend Shared CurrencyFormat As String
        Friend Shared BQNumberFormatInfo As System.Globalization.NumberFormatInfo
        Friend Shared QBIncomeAccount As String
        Friend Shared QBExpenseAccount As String
        Friend Shared DecimalSeperator As String

    End Structure

    ''' <summary>
    ''' Adds a placeholder fee schedule row when none matches the ID. The ByRef argument is only
    ''' read, never changed. Any exception is caught and dropped, so a failed lookup or insert
    ''' leaves no trace for the caller.
    ''' </summary>
    Public Sub gp_AddMissingEFS(ByRef FSExpID As String)
        Dim cmd As New OleDbCommand
        Try
            Dim sSQL As String

            With cmd
                ' OleDb needs cnGlobal to be open before ExecuteScalar and ExecuteNonQuery.
                .Connection = cnGlobal
                .CommandType = CommandType.Text
            End With

            sSQL = "SELECT COUNT(*) FROM FeeScheduleExp WHERE " & _
            "FSExpID=?;"

            cmd.CommandText = sSQL
            ' OleDb binds "?" markers by position, so the parameter name is ignored. Example: " A1
            ' " is looked up as "A1".
            cmd.Parameters.AddWithValue("@FSExpID", Trim(FSExpID))

            ' COUNT(*) comes back as an Object, and the comparison with 0 is resolved at run time.
            ' A result of 1 or more skips the insert, so repeat calls are harmless.
            If cmd.ExecuteScalar = 0 Then
                'need to add this missing EFS
                sSQL = "INSERT INTO FeeScheduleExp(FSExpID,FSName,Status) " & _
                 "VALUES (?,'eTools created this EFS.','Active');"

                cmd.CommandText = sSQL
                cmd.Parameters.Clear()
                ' The stored ID is the trimmed value the lookup above uses.
                cmd.Parameters.AddWithValue("@FSExpID", FSExpID.Trim())
                cmd.ExecuteNonQuery()

            End If

        Catch ex As Exception

        Finally
            ' Runs on success and on a swallowed failure alike. The shared connection is left
            ' open.
            cmd.Dispose()
            cmd = Nothing

        End Try
    End Sub

    ''' <summary>
    ''' Same check-then-insert pattern as gp_AddMissingEFS, for a Budget row. The inserted row is
    ''' marked as not an estimate (IsEstimate 0). Exceptions are swallowed here too.
    ''' </summary>
    Public Sub gp_AddMissingBudget(ByRef BudgetID As String)
        Dim cmd As New OleDbCommand
        Try
            Dim sSQL As String

            With cmd
                .Connection = cnGlobal
                .CommandType = CommandType.Text
            End With

            sSQL = "SELECT COUNT(*) FROM Budget WHERE " & _
            "BudgetID=?;"

            cmd.CommandText = sSQL
            cmd.Parameters.AddWithValue("@BudgetID", Trim(BudgetID))

            ' A zero count is the only case that inserts. An ID that already exists does not
            ' change the table.
            If cmd.ExecuteScalar = 0 Then
                'need to add this missing Budget
                sSQL = "INSERT INTO Budget(BudgetID,BudgetGroupDesc,Status,IsEstimate) " & _
                 "VALUES (?,'eTools created this Budget.','Active',0);"

                cmd.CommandText = sSQL
                cmd.Parameters.Clear()
                ' The trimmed ID, as for the EFS insert. The positional parameter list was
                ' cleared first.
                cmd.Parameters.AddWithValue("@BudgetID", BudgetID.Trim())
                cmd.ExecuteNonQuery()

            End If

        Catch ex As Exception

        Finally
            ' Frees the command whether the insert ran, was skipped, or failed.
            cmd.Dispose()
            cmd = Nothing

        End Try
    End Sub

    ''' <summary>
    ''' noMessage hides only the dialog. Reporting is controlled separately by ReportToBRINOMEX, so
    ''' a silent call still sends the report unless that flag is False.
    ''' </summary>
    Public Sub gp_ExceptionHandler(ByRef ex As Exception,
                   Optional ByVal noMessage As Boolean = False,
                   Optional ByVal Caption As String = "BillQuick eTools 2008",
                   Optional ByVal ReportToBRINOMEX As Boolean = True)
        ' Centralized Exception handler for captured exceptions

        Dim strMessage, strStatus As String

        ' The text is built in two parts: a fixed support notice, then the status block. Only the
        ' combined text reaches the dialog.
        strMessage = "eTools has detected an error in the application. Please contact BillQuick" & vbNewLine
        strMessage += "technical support for assistance. You can do so by sending an email" & vbNewLine
        strMessage += "to ""support@helpdesk.example"" or by calling 555-0100. The error details are:" & vbNewLine & vbNewLine

        strStatus = "Error Message: " & ex.Message & vbNewLine
        strStatus += "Error Source: " & ex.Source & vbNewLine & vbNewLine

        ' The stack trace is included in full, so the dialog can grow long for deep call chains.
        strStatus += ex.StackTrace & vbNewLine & vbNewLine

        strMessage = strMessage & strStatus & "Thank You." & vbNewLine

        ' Modal when shown. Because reporting follows, a report is sent only after the user closes
        ' the dialog.
        If Not noMessage Then MessageBox.Show(strMessage, Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        ' ReportToBRINOMEX defaults to True so the report is sent automatically.
        Windows.Forms.Application.DoEvents()
        ' The report is built from the exception's message, source and stack. The location is
        ' taken from the declaring type of the method that threw.
        If ReportToBRINOMEX Then
            With New BQInstrument100.frmSendMessage
                ' Set BRINOMEX Server link to send errors to
                .SetBRINOMEXServerAddress = "http://errors.example/ExceptionData/SendExceptionData.asp"
                ' Send Errors and Exceptions to BRINOMEX
                ' Client #, Err#, Location, Product Code, Exception class
                .SendErrorsToBRINOMEX("", "", ex.TargetSite.DeclaringType.FullName, TimeLockRegLicProc.gs_ProdCode, ex)
            End With
        End If


        ' Beeps on every call, including silent ones with noMessage True.
        Beep()

    End Sub

    ''' <summary>
    ''' Copies the first entry of each custom-label array onto the navigator's toolbar tools and
    ''' then onto its explorer-bar items. Both controls must contain every key used here, because
    ''' lookups by key fail on a missing one.
    ''' </summary>
    Public Sub fp_CustomLabelsOnNavigatorLoad()
        ' Customizes the menu captions on either side.
        ' Will be called from the system only.

        With frmNavigator.DefInstance
            ' BeginUpdate and EndUpdate bracket the caption changes, so the toolbar repaints once
            ' at the end instead of once per tool.
            .UltraToolbarsManager1.BeginUpdate()
            .UltraToolbarsManager1.Tools("mnuSendTE").SharedProps.Caption = gs_TimeEntry_CusLabels(0)
            .UltraToolbarsManager1.Tools("mnuSendEE").SharedProps.Caption = gs_ExpenseLog_CusLabels(0)
            .UltraToolbarsManager1.Tools("mnuSendEmployees").SharedProps.Caption = gs_Employee_CusLabels(0)
            .UltraToolbarsManager1.Tools("mnuSendVendors").SharedProps.Caption = gs_Vendor_CusLabels(0)
            .UltraToolbarsManager1.Tools("mnuSendClients").SharedProps.Caption = gs_Client_CusLabels(0)
            .UltraToolbarsManager1.Tools("mnuSendActivityCodes").SharedProps.Caption = gs_ActivityCode_CusLabels(0)
            .UltraToolbarsManager1.Tools("mnuSendExpenseCodes").SharedProps.Caption = gs_ExpenseCode_CusLabels(0)
            .UltraToolbarsManager1.Tools("mnuSendProjects").SharedProps.Caption = gs_Project_CusLabels(0)
            ' The project control caption adds " Control" with a space. The employee control
            ' caption below adds "Control" directly.
            .UltraToolbarsManager1.Tools("mnuSendProjectCtrl").SharedProps.Caption = gs_Project_CusLabels(0) & " Control"
            .UltraToolbarsManager1.Tools("mnuSendEmpCtrl").SharedProps.Caption = gs_Employee_CusLabels(0) & "Control"

            .UltraToolbarsManager1.EndUpdate()
        End With
        ' Lets the toolbar repaint before the explorer bar is updated.
        Windows.Forms.Application.DoEvents()

        With frmNavigator.DefInstance
            .UltraExplorerBar1.BeginUpdate()
            ' The tooltip repeats the caption, so each item shows the same custom label in both
            ' places.
            .UltraExplorerBar1.GetItemByKey("mnuSendTE").Text = gs_TimeEntry_CusLabels(0)
            .UltraExplorerBar1.GetItemByKey("mnuSendTE").ToolTipText = gs_TimeEntry_CusLabels(0)

            .UltraExplorerBar1.GetItemByKey("mnuSendEE").Text = gs_ExpenseLog_CusLabels(0)
            .UltraExplorerBar1.GetItemByKey("mnuSendEE").ToolTipText = gs_ExpenseLog_CusLabels(0)

            .UltraExplorerBar1.GetItemByKey("mnuSendEmployees").Text = gs_Employee_CusLabels(0)
            .UltraExplorerBar1.GetItemByKey("mnuSendEmployees").ToolTipText = gs_Employee_CusLabels(0)

            .UltraExplorerBar1.GetItemByKey("mnuSendVendors").Text = gs_Vendor_CusLabels(0)
            .UltraExplorerBar1.GetItemByKey("mnuSendVendors").ToolTipText = gs_Vendor_CusLabels(0)
            .UltraExplorerBar1.GetItemByKey("mnuSendClients").Text = gs_Client_CusLabels(0)
            .UltraExplorerBar1.GetItemByKey("mnuSendClients").ToolTipText = gs_Client_CusLabels(0)

            .UltraExplorerBar1.GetItemByKey("mnuSendActivityCodes").Text = gs_ActivityCode_CusLabels(0)
            .UltraExplorerBar1.GetItemByKey("mnuSendActivityCodes").ToolTipText = gs_ActivityCode_CusLabels(0)
            .UltraExplorerBar1.GetItemByKey("mnuSendExpenseCodes").Text = gs_ExpenseCode_CusLabels(0)
            .UltraExplorerBar1.GetItemByKey("mnuSendExpenseCodes").ToolTipText = gs_ExpenseCode_CusLabels(0)

            .UltraExplorerBar1.GetItemByKey("mnuSendProjects").Text = gs_Project_CusLabels(0)
            .UltraExplorerBar1.GetItemByKey("mnuSendProjects").ToolTipText = gs_Project_CusLabels(0)
            .UltraExplorerBar1.GetItemByKey("mnuSendProjectCtrl").Text = gs_Project_CusLabels(0) & " Control"
            .UltraExplorerBar1.GetItemByKey("mnuSendProjectCtrl").ToolTipText = gs_Project_CusLabels(0) & " Control"
            .UltraExplorerBar1.GetItemByKey("mnuSendEmpCtrl").Text = gs_Employee_CusLabels(0) & "Control"
            .UltraExplorerBar1.GetItemByKey("mnuSendEmpCtrl").ToolTipText = gs_Employee_CusLabels(0) & "Control"

            ' Must pair with BeginUpdate above, or the explorer bar stays frozen.
            .UltraExplorerBar1.EndUpdate()
        End With
        Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Gives a tab control hot-tracking, themed drawing, coloured active and hover tabs, and no
    ''' focus rectangle (through NoFocusRect).
    ''' </summary>
    Public Sub gp_SetTabs(ByVal ctrl As UltraTabControl)
        ctrl.DrawFilter = New NoFocusRect
        With ctrl
            .UseHotTracking = DefaultableBoolean.True
            .Style = UltraTabControlStyle.VisualStudio2005
            .UseOsThemes = DefaultableBoolean.True
            .ViewStyle = ViewStyle.VisualStudio2003

            With .ActiveTabAppearance
                ' The active tab gets a gradient from a light yellow (251,230,148) to an orange
                ' (238,149,21).
                .BackColor = System.Drawing.Color.FromArgb(CType(251, Byte), CType(230, Byte), CType(148, Byte))
                .BackColor2 = System.Drawing.Color.FromArgb(CType(238, Byte), CType(149, Byte), CType(21, Byte))
            End With

            With .HotTrackAppearance
                .BackColor = System.Drawing.Color.Gold
                .BackColor2 = System.Drawing.Color.LemonChiffon
            End With

            .TabHeaderAreaAppearance.BackColor = System.Drawing.Color.WhiteSmoke
        End With
    End Sub

    ''' <summary>
    ''' The argument picks which tables to refill. For example, 2 refills CURRENCY only, and 0
    ''' refills both. Any other value does nothing.
    ''' </summary>
    Public Sub gp_FillTermsANDCurrencyDataTables(ByVal intValue As Int16)
        ' create one function to fill both tables.
        Dim cmd As New OleDbCommand

        'intValue = 1 = Terms
        'intValue = 2 = Currency
        'intValue = 0 = Both (default)

        If intValue = 1 Or intValue = 0 Then
            ' Get Terms Information
            cmd = New OleDbCommand("SELECT * FROM TermsTable;", cnGlobal)
            g_daTC.SelectCommand = cmd
            ' Fill adds to what is already in the table, so the rows are cleared first. Without
            ' this, each refill would duplicate the existing rows.
            If Not g_dsTC.Tables("TERMS") Is Nothing Then g_dsTC.Tables("TERMS").Clear()
            ' Creates the TERMS table in g_dsTC on the first call and reuses it after that.
            g_daTC.Fill(g_dsTC, "TERMS")
        End If

        If intValue = 2 Or intValue = 0 Then
            ' Get Currency Info for Grid
            cmd = New OleDbCommand("SELECT * FROM CurrencyMultiplier;", cnGlobal)
            g_daTC.SelectCommand = cmd
            If Not g_dsTC.Tables("CURRENCY") Is Nothing Then g_dsTC.Tables("CURRENCY").Clear()
            ' Runs after the TERMS block when intValue is 0, leaving g_daTC's SelectCommand on the
            ' CurrencyMultiplier query.
            g_daTC.Fill(g_dsTC, "CURRENCY")
        End If

    End Sub

    ''' <summary>
    ''' HelpIndex is passed as a topic ID string; for example, 42 opens topic "42" of
    ''' gsHelpFilePath. Failures go to gp_ExceptionHandler, so they show the dialog and send a
    ''' report.
    ''' </summary>
    Public Sub gp_ShowHelp(ByVal HelpIndex As Short, ByRef pForm As System.Windows.Forms.Form)
        'Displays the specified form's online help at the specified page

        Try

            System.Windows.Forms.Help.ShowHelp(pForm, gsHelpFilePath, System.Windows.Forms.HelpNavigator.TopicId, CStr(HelpIndex))
        Catch ex As Exception
            gp_ExceptionHandler(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new UltraDropDown over the data source and attaches it as the value list of a
    ''' column in the grid's first band. strColumnToBind names both the grid column and the
    ''' dropdown's value member, so both sources need a column with that key. Cells store that value
    ''' and show strColumnToDisplay. Errors only show their message.
    ''' </summary>
    Public Sub gp_BindDropDownToGrid(ByRef gridRefrence As UltraGrid, ByVal objDataSource As Object, ByVal strColumnToBind As String,
                                     ByVal strColumnToDisplay As String)
        Try
            'Purpose    :This Function will bind the dropdown for available grid
            Dim objDropForGrid As New UltraDropDown

            ' Binding must come before the band settings, since Bands(0) is built from the data
            ' source.
            objDropForGrid.SetDataBinding(objDataSource, Nothing)
            objDropForGrid.ValueMember = strColumnToBind
            objDropForGrid.DisplayMember = strColumnToDisplay

            objDropForGrid.DisplayLayout.Bands(0).Override.AllowColSizing = AllowColSizing.Free
            objDropForGrid.DisplayLayout.Bands(0).UseRowLayout = False
            objDropForGrid.DisplayLayout.Bands(0).Override.HeaderClickAction = HeaderClickAction.SortMulti
            gridRefrence.DisplayLayout.Bands(0).Columns(strColumnToBind).ValueList = objDropForGrid
            ' Sets only the ascending-sort arrow on the first column. HeaderClickAction.SortMulti
            ' lets users sort more columns by clicking headers.
            objDropForGrid.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Filters only grid cell elements. For those it suppresses image drawing and replaces the
    ''' default borders with one right-hand line.
    ''' </summary>
    Public Class NoRowBorders_DrawFilter
        Implements IUIElementDrawFilter

        Public Function GetPhasesToFilter(ByRef drawParams As UIElementDrawParams) As DrawPhase Implements IUIElementDrawFilter.GetPhasesToFilter
            ' Other elements get the enum's default value, so no phases are filtered for them.
            If TypeOf drawParams.Element Is Infragistics.Win.UltraWinGrid.CellUIElement Then
                Return DrawPhase.BeforeDrawBorders Or DrawPhase.BeforeDrawImage
            End If
        End Function

        Public Function DrawElement(ByVal drawPhase As DrawPhase, ByRef drawParams As UIElementDrawParams) As Boolean Implements IUIElementDrawFilter.DrawElement
            Dim cell As UltraWinGrid.CellUIElement

            Select Case drawPhase
                Case DrawPhase.BeforeDrawImage
                    ' Returning True tells the grid the phase is handled, so no cell image is
                    ' drawn.
                    Return True

                Case DrawPhase.BeforeDrawBorders

                    cell = DirectCast(drawParams.Element, UltraWinGrid.CellUIElement)


                    'just draw the ver borders that are inflated vertically by 1 pixel
                    drawParams.DrawBorders(UIElementBorderStyle.Solid, Windows.Forms.Border3DSide.Right, Rectangle.Inflate(cell.Rect, 0, 1))
                    Return True

            End Select
        End Function
    End Class

End Module

''' <summary>
''' Used by both gp_SetTabs versions. It requests only the focus phase and handles it by drawing
''' nothing.
''' </summary>
Public Class NoFocusRect
    Implements IUIElementDrawFilter

    Public Function GetPhasesToFilter(ByRef drawParams As UIElementDrawParams) As DrawPhase Implements IUIElementDrawFilter.GetPhasesToFilter
        Return DrawPhase.BeforeDrawFocus
    End Function

    Public Function DrawElement(ByVal drawPhase As DrawPhase, ByRef drawParams As UIElementDrawParams) As Boolean Implements IUIElementDrawFilter.DrawElement
        ' True marks the phase as handled, so the default focus rectangle is never drawn.
        Return True
    End Function
End Class

''' <summary>
''' Applies the same cell drawing rules as the class nested in mdlGproc. It is a separate type with
''' its own full name.
''' </summary>
Public Class NoRowBorders_DrawFilter
    Implements IUIElementDrawFilter

    Public Function GetPhasesToFilter(ByRef drawParams As UIElementDrawParams) As DrawPhase Implements IUIElementDrawFilter.GetPhasesToFilter
        If TypeOf drawParams.Element Is Infragistics.Win.UltraWinGrid.CellUIElement Then
            Return DrawPhase.BeforeDrawBorders Or DrawPhase.BeforeDrawImage
        End If
    End Function

    Public Function DrawElement(ByVal drawPhase As DrawPhase, ByRef drawParams As UIElementDrawParams) As Boolean Implements IUIElementDrawFilter.DrawElement
        Dim cell As UltraWinGrid.CellUIElement

        Select Case drawPhase
            Case DrawPhase.BeforeDrawImage
                Return True

            Case DrawPhase.BeforeDrawBorders

                cell = DirectCast(drawParams.Element, UltraWinGrid.CellUIElement)


                'just draw the ver borders that are inflated vertically by 1 pixel
                drawParams.DrawBorders(UIElementBorderStyle.Solid, Windows.Forms.Border3DSide.Right, Rectangle.Inflate(cell.Rect, 0, 1))
                Return True

        End Select
    End Function

    ''' <summary>
    ''' Sets the same tab behaviour as the module's gp_SetTabs, but leaves the active, hover and
    ''' header colours unchanged.
    ''' </summary>
    Public Sub gp_SetTabs(ByVal ctrl As UltraTabControl)
        ctrl.DrawFilter = New NoFocusRect
        With ctrl
            .UseHotTracking = DefaultableBoolean.True
            .Style = UltraTabControlStyle.VisualStudio2005
            .UseOsThemes = DefaultableBoolean.True
            .ViewStyle = ViewStyle.VisualStudio2003
        End With
    End Sub

End Class
