' Loads display captions for the application's main record types from the CustomLabel table into
' module-level string arrays, which the rest of the program reads as globals.
' gp_FillCustomLabelsArrays is the entry point. It closes cnGlobal if it is open, calls
' gp_cnGlobal, then runs each per-table loader in turn on that one shared connection. Each loader
' writes a built-in default into slot 0, reads the CustomLabel rows for one cTableName, replaces
' the default with any non-empty CAPTION value, and restores the default if anything throws. The
' Time Entry and Expense Log loaders also make a second pass over the same rows to fill three flag
' captions, and the Client loader also fills the Client Contact caption.
Imports System.Data.OleDb

Module mdlGCustomLabels
    ''' <summary>
    ''' Each of these arrays has upper bound 1, so it holds indexes 0 and 1. The loaders in this
    ''' module only write index 0, which is the caption for that record type.
    ''' </summary>
    Public gs_TimeEntry_CusLabels(1) As String
    Public gs_ExpenseLog_CusLabels(1) As String
    Public gs_Employee_CusLabels(1) As String
    Public gs_Vendor_CusLabels(1) As String
    Public gs_Client_CusLabels(1) As String
    Public gs_ActivityCode_CusLabels(1) As String
    Public gs_ExpenseCode_CusLabels(1) As String
    Public gs_Project_CusLabels(1) As String
    Public gs_Budget_Cuslabels(1) As String
    Public gs_Company_CusLabels(1) As String
    Public gs_ClientContact_CusLabels(1) As String

    'flag1 caption
    Public gs_Flag_CustLabels(2) As String
    ''' <summary>
    ''' gs_Flag_CustLabels (filled from Time Entry rows) and gs_FlagEL_CustLabels (filled from
    ''' Expense Log rows) have upper bound 2, giving slots 0 to 2 for the FLAG1 to FLAG3 captions. A
    ''' slot stays Nothing until a matching row is read, because neither loader sets a flag default
    ''' before its loop.
    ''' </summary>
    Public gs_FlagEL_CustLabels(2) As String

    ''' <summary>
    ''' Refreshes every caption global, so run it before anything reads the arrays. The connection
    ''' is reset first because every loader below issues its query through cnGlobal.
    ''' </summary>
    Public Sub gp_FillCustomLabelsArrays()
        Try
            'check database
            If cnGlobal.State = ConnectionState.Open Then
                cnGlobal.Close()
            End If

            gp_cnGlobal(True, "")

            ' The loaders run one after another on the single shared connection. Each one closes
            ' its own reader in Finally, because an ADO.NET connection refuses a new command while
            ' a data reader is still open on it. Each loader also catches its own exceptions, so
            ' one failed query does not stop the loaders after it.
            gp_GetEmployeeCustomLabel()
            gp_GetVendorCustomLabel()
            gp_GetClientCustomLabel()
            gp_GetProjectCustomLabel()
            gp_GetActivityCodeCustomLabel()
            gp_GetExpenseCodeCustomLabel()
            gp_GetTimeEntryCustomLabel()
            gp_GetExpenseLogCustomLabel()
            gp_GetBudgetCustomLabel()
            gp_GetCompanyCustomLabel()



        Catch ex As Exception
            ' Because the loaders handle their own errors, this is reached mainly when closing or
            ' reconnecting fails. After the error is reported, slot 0 of each main array is reset
            ' to its built-in default. The Client Contact and flag captions are left as they were.
            gp_ExceptionHandler(ex, False, "Custom Labels Load Error", True)

            gs_Employee_CusLabels(0) = "Employee"
            gs_Client_CusLabels(0) = "Client"
            gs_TimeEntry_CusLabels(0) = "Time Entry" 'ok
            gs_Budget_Cuslabels(0) = "Budget"
            gs_ExpenseLog_CusLabels(0) = "Expense Log"
            gs_Vendor_CusLabels(0) = "Vendor"
            gs_ActivityCode_CusLabels(0) = "Activity"
            gs_ExpenseCode_CusLabels(0) = "Expense"
            gs_Project_CusLabels(0) = "Project"
            gs_Company_CusLabels(0) = "Company"

        Finally
            ' Runs on success and on failure alike, letting queued window messages be processed
            ' once the load is over.
            System.Windows.Forms.Application.DoEvents()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the Employee rows of CustomLabel and sets gs_Employee_CusLabels(0). For example, a row
    ''' with cFieldName 'caption' and cFieldCaption 'Staff' gives 'Staff'. A CAPTION row whose
    ''' caption is null or blank, or no CAPTION row at all, leaves 'Employee'. When several CAPTION
    ''' rows exist, the last one read wins.
    ''' </summary>
    Public Sub gp_GetEmployeeCustomLabel()
        Dim cmdLocal As New OleDbCommand
        ' Stays Nothing unless ExecuteReader returns, so when the query itself throws, the Nothing
        ' check in Finally skips Close.
        Dim rsLocal As OleDbDataReader

        Try
            With cmdLocal
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                .CommandText = "SELECT cFieldName,cFieldCaption FROM CustomLabel WHERE cTableName = 'Employee';"
                rsLocal = .ExecuteReader
            End With

            ' The default is written before the loop so that it still stands when the query
            ' returns no rows.
            gs_Employee_CusLabels(0) = "Employee"

            Do While rsLocal.Read
                ' UCase makes the field-name match case-insensitive. Rows with any other
                ' cFieldName are ignored by this loop.
                Select Case UCase(rsLocal.Item("cFieldName"))
                    Case "CAPTION"

                        ' A caption replaces the default only when it is both non-null and, once
                        ' turned into a string, not empty. Otherwise the default is written back,
                        ' which also overrides an earlier CAPTION row.
                        If Not IsDBNull(rsLocal.Item("cFieldCaption")) And rsLocal.Item("cFieldCaption") & "" <> "" Then
                            gs_Employee_CusLabels(0) = rsLocal.Item("cFieldCaption")
                        Else
                            gs_Employee_CusLabels(0) = "Employee"
                        End If

                End Select
            Loop

        Catch ex As Exception

            ' Any failure, such as the query not running, leaves the default caption in place
            ' rather than a value from a partial read.
            gs_Employee_CusLabels(0) = "Employee"

        Finally
            ' Closing the reader here frees cnGlobal for the next loader, even when reading failed
            ' partway.
            If rsLocal IsNot Nothing Then rsLocal.Close()
            cmdLocal.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs two queries in sequence on the same command. The Client rows set
    ''' gs_Client_CusLabels(0), then the Client Contact rows set gs_ClientContact_CusLabels(0).
    ''' </summary>
    Public Sub gp_GetClientCustomLabel()
        Dim cmdLocal As New OleDbCommand
        Dim rsLocal As OleDbDataReader

        Try
            With cmdLocal
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                .CommandText = "SELECT cFieldName,cFieldCaption FROM CustomLabel WHERE cTableName = 'Client';"

                rsLocal = .ExecuteReader
            End With

            gs_Client_CusLabels(0) = "Client"

            Do While rsLocal.Read
                Select Case UCase(rsLocal.Item("cFieldName"))
                    Case "CAPTION"

                        If Not IsDBNull(rsLocal.Item("cFieldCaption")) And rsLocal.Item("cFieldCaption") & "" <> "" Then
                            gs_Client_CusLabels(0) = rsLocal.Item("cFieldCaption")
                        Else
                            gs_Client_CusLabels(0) = "Client"
                        End If
                End Select
            Loop
            ' The first reader must be closed before the command executes again on the same
            ' connection.
            rsLocal.Close()
            cmdLocal.Dispose()

            With cmdLocal
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                .CommandText = "SELECT cFieldName,cFieldCaption FROM CustomLabel WHERE cTableName = 'Client Contact';"

                rsLocal = .ExecuteReader
            End With
            ' Unlike the other captions, no default is written before this loop. When Client
            ' Contact has no CAPTION row, gs_ClientContact_CusLabels(0) keeps its earlier value,
            ' which is Nothing on the first load.
            Do While rsLocal.Read
                Select Case UCase(rsLocal.Item("cFieldName"))
                    Case "CAPTION"

                        If Not IsDBNull(rsLocal.Item("cFieldCaption")) And rsLocal.Item("cFieldCaption") & "" <> "" Then
                            gs_ClientContact_CusLabels(0) = rsLocal.Item("cFieldCaption")
                        Else
                            gs_ClientContact_CusLabels(0) = "Client Contact"
                        End If
                End Select
            Loop

        Catch ex As Exception

            ' Only the client caption is reset here. The Client Contact caption keeps whatever
            ' value it had when the error occurred.
            gs_Client_CusLabels(0) = "Client"

        Finally
            If rsLocal IsNot Nothing Then rsLocal.Close()
            cmdLocal.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the Time Entry rows twice. The first pass sets gs_TimeEntry_CusLabels(0) from the
    ''' CAPTION row, and the second fills gs_Flag_CustLabels from the FLAG1, FLAG2 and FLAG3 rows.
    ''' </summary>
    Public Sub gp_GetTimeEntryCustomLabel()
        Dim cmdLocal As New OleDbCommand
        Dim rsLocal As OleDbDataReader

        Try
            With cmdLocal
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                .CommandText = "SELECT cFieldName,cFieldCaption FROM CustomLabel WHERE cTableName = 'Time Entry';"

                rsLocal = .ExecuteReader
            End With

            gs_TimeEntry_CusLabels(0) = "Time Entry" 'ok

            Do While rsLocal.Read
                Select Case UCase(rsLocal.Item("cFieldName"))
                    Case "CAPTION"

                        If Not IsDBNull(rsLocal.Item("cFieldCaption")) And rsLocal.Item("cFieldCaption") & "" <> "" Then
                            gs_TimeEntry_CusLabels(0) = rsLocal.Item("cFieldCaption")
                        Else
                            gs_TimeEntry_CusLabels(0) = "Time Entry"
                        End If
                End Select
            Loop
            ' The caption reader is closed before the same query runs again for the flag pass.
            rsLocal.Close()
            cmdLocal.Dispose()

            With cmdLocal
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                .CommandText = "SELECT cFieldName,cFieldCaption FROM CustomLabel WHERE cTableName = 'Time Entry';"

                rsLocal = .ExecuteReader
            End With

            ' FLAG1, FLAG2 and FLAG3 map to slots 0, 1 and 2. For example, a FLAG2 row with a
            ' blank caption stores 'Flag2' in slot 1, while a flag with no row at all keeps its
            ' previous value.
            Do While rsLocal.Read
                Select Case UCase(rsLocal.Item("cFieldName"))
                    Case "FLAG1"

                        If Not IsDBNull(rsLocal.Item("cFieldCaption")) And rsLocal.Item("cFieldCaption") & "" <> "" Then
                            gs_Flag_CustLabels(0) = rsLocal.Item("cFieldCaption")
                        Else
                            gs_Flag_CustLabels(0) = "Flag1"
                        End If
                    Case "FLAG2"

                        If Not IsDBNull(rsLocal.Item("cFieldCaption")) And rsLocal.Item("cFieldCaption") & "" <> "" Then
                            gs_Flag_CustLabels(1) = rsLocal.Item("cFieldCaption")
                        Else
                            gs_Flag_CustLabels(1) = "Flag2"
                        End If

                    Case "FLAG3"

                        If Not IsDBNull(rsLocal.Item("cFieldCaption")) And rsLocal.Item("cFieldCaption") & "" <> "" Then
                            gs_Flag_CustLabels(2) = rsLocal.Item("cFieldCaption")
                        Else
                            gs_Flag_CustLabels(2) = "Flag3"
                        End If

                End Select
            Loop

        Catch ex As Exception

            ' Only the Time Entry caption is restored on failure. Flag captions set before the
            ' error remain.
            gs_TimeEntry_CusLabels(0) = "Time Entry"

        Finally
            If rsLocal IsNot Nothing Then rsLocal.Close()
            cmdLocal.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Same default-then-override pattern as the Employee loader, applied to the Budget rows and
    ''' gs_Budget_Cuslabels(0) with the default 'Budget'.
    ''' </summary>
    Public Sub gp_GetBudgetCustomLabel()
        Dim cmdLocal As New OleDbCommand
        Dim rsLocal As OleDbDataReader

        Try
            With cmdLocal
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                .CommandText = "SELECT cFieldName,cFieldCaption FROM CustomLabel WHERE cTableName = 'Budget';"

                rsLocal = .ExecuteReader
            End With

            gs_Budget_Cuslabels(0) = "Budget" 'ok

            Do While rsLocal.Read
                Select Case UCase(rsLocal.Item("cFieldName"))
                    Case "CAPTION"

                        If Not IsDBNull(rsLocal.Item("cFieldCaption")) And rsLocal.Item("cFieldCaption") & "" <> "" Then
                            gs_Budget_Cuslabels(0) = rsLocal.Item("cFieldCaption")
                        Else
                            gs_Budget_Cuslabels(0) = "Budget"
                        End If
                End Select
            Loop

        Catch ex As Exception

            gs_Budget_Cuslabels(0) = "Budget"

        Finally
            If rsLocal IsNot Nothing Then rsLocal.Close()
            cmdLocal.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the Time Entry loader. The first pass sets the Expense Log caption, and the second
    ''' fills gs_FlagEL_CustLabels slots 0 to 2 from the FLAG1 to FLAG3 rows, falling back to
    ''' 'Flag1' to 'Flag3' when a caption is blank.
    ''' </summary>
    Public Sub gp_GetExpenseLogCustomLabel()
        Dim cmdLocal As New OleDbCommand
        Dim rsLocal As OleDbDataReader

        Try
            With cmdLocal
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                .CommandText = "SELECT cFieldName,cFieldCaption FROM CustomLabel WHERE cTableName = 'Expense Log';"

                rsLocal = .ExecuteReader
            End With

            gs_ExpenseLog_CusLabels(0) = "Expense Log" 'ok

            Do While rsLocal.Read
                Select Case UCase(rsLocal.Item("cFieldName"))
                    Case "CAPTION"

                        If Not IsDBNull(rsLocal.Item("cFieldCaption")) And rsLocal.Item("cFieldCaption") & "" <> "" Then
                            gs_ExpenseLog_CusLabels(0) = rsLocal.Item("cFieldCaption")
                        Else
                            gs_ExpenseLog_CusLabels(0) = "Expense Log"
                        End If
                End Select
            Loop
            ' Closed before re-executing, because the connection cannot run a second command while
            ' this reader is open.
            rsLocal.Close()
            cmdLocal.Dispose()

            With cmdLocal
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                .CommandText = "SELECT cFieldName,cFieldCaption FROM CustomLabel WHERE cTableName = 'Expense Log';"

                rsLocal = .ExecuteReader
            End With

            ' Each flag slot is written only when its FLAG row is present, so a missing row leaves
            ' that slot at its previous value.
            Do While rsLocal.Read
                Select Case UCase(rsLocal.Item("cFieldName"))
                    Case "FLAG1"

                        If Not IsDBNull(rsLocal.Item("cFieldCaption")) And rsLocal.Item("cFieldCaption") & "" <> "" Then
                            gs_FlagEL_CustLabels(0) = rsLocal.Item("cFieldCaption")
                        Else
                            gs_FlagEL_CustLabels(0) = "Flag1"
                        End If
                    Case "FLAG2"

                        If Not IsDBNull(rsLocal.Item("cFieldCaption")) And rsLocal.Item("cFieldCaption") & "" <> "" Then
                            gs_FlagEL_CustLabels(1) = rsLocal.Item("cFieldCaption")
                        Else
                            gs_FlagEL_CustLabels(1) = "Flag2"
                        End If

                    Case "FLAG3"

                        If Not IsDBNull(rsLocal.Item("cFieldCaption")) And rsLocal.Item("cFieldCaption") & "" <> "" Then
                            gs_FlagEL_CustLabels(2) = rsLocal.Item("cFieldCaption")
                        Else
                            gs_FlagEL_CustLabels(2) = "Flag3"
                        End If

                End Select
            Loop

        Catch ex As Exception

            ' The flag captions in gs_FlagEL_CustLabels are not reset here, so values read before
            ' the error remain.
            gs_ExpenseLog_CusLabels(0) = "Expense Log"

        Finally
            If rsLocal IsNot Nothing Then rsLocal.Close()
            cmdLocal.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the Vendor rows and sets gs_Vendor_CusLabels(0), keeping 'Vendor' when there is no
    ''' usable CAPTION row or the query fails.
    ''' </summary>
    Public Sub gp_GetVendorCustomLabel()
        Dim cmdLocal As New OleDbCommand
        Dim rsLocal As OleDbDataReader

        Try
            With cmdLocal
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                .CommandText = "SELECT cFieldName,cFieldCaption FROM CustomLabel WHERE cTableName = 'Vendor';"

                rsLocal = .ExecuteReader
            End With

            gs_Vendor_CusLabels(0) = "Vendor" 'ok

            Do While rsLocal.Read
                Select Case UCase(rsLocal.Item("cFieldName"))
                    Case "CAPTION"

                        If Not IsDBNull(rsLocal.Item("cFieldCaption")) And rsLocal.Item("cFieldCaption") & "" <> "" Then
                            gs_Vendor_CusLabels(0) = rsLocal.Item("cFieldCaption")
                        Else
                            gs_Vendor_CusLabels(0) = "Vendor"
                        End If
                End Select
            Loop

        Catch ex As Exception

            gs_Vendor_CusLabels(0) = "Vendor"

        Finally
            If rsLocal IsNot Nothing Then rsLocal.Close()
            cmdLocal.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Queries rows with the table key 'Activity Code', but the default caption is 'Activity'. The
    ''' fallback in gp_FillCustomLabelsArrays uses the same default.
    ''' </summary>
    Public Sub gp_GetActivityCodeCustomLabel()
        Dim cmdLocal As New OleDbCommand
        Dim rsLocal As OleDbDataReader

        Try
            With cmdLocal
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                .CommandText = "SELECT cFieldName,cFieldCaption FROM CustomLabel WHERE cTableName = 'Activity Code';"

                rsLocal = .ExecuteReader
            End With

            gs_ActivityCode_CusLabels(0) = "Activity" 'ok

            Do While rsLocal.Read
                Select Case UCase(rsLocal.Item("cFieldName"))
                    Case "CAPTION"

                        If Not IsDBNull(rsLocal.Item("cFieldCaption")) And rsLocal.Item("cFieldCaption") & "" <> "" Then
                            gs_ActivityCode_CusLabels(0) = rsLocal.Item("cFieldCaption")
                        Else
                            gs_ActivityCode_CusLabels(0) = "Activity"
                        End If
                End Select
            Loop

        Catch ex As Exception

            gs_ActivityCode_CusLabels(0) = "Activity"

        Finally
            If rsLocal IsNot Nothing Then rsLocal.Close()
            cmdLocal.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Queries rows with the table key 'Expense Code'. The default caption is 'Expense', matching
    ''' the fallback in gp_FillCustomLabelsArrays.
    ''' </summary>
    Public Sub gp_GetExpenseCodeCustomLabel()
        Dim cmdLocal As New OleDbCommand
        Dim rsLocal As OleDbDataReader

        Try
            With cmdLocal
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                .CommandText = "SELECT cFieldName,cFieldCaption FROM CustomLabel WHERE cTableName = 'Expense Code';"

                rsLocal = .ExecuteReader
            End With

            gs_ExpenseCode_CusLabels(0) = "Expense" 'ok

            Do While rsLocal.Read
                Select Case UCase(rsLocal.Item("cFieldName"))
                    Case "CAPTION"

                        If Not IsDBNull(rsLocal.Item("cFieldCaption")) And rsLocal.Item("cFieldCaption") & "" <> "" Then
                            gs_ExpenseCode_CusLabels(0) = rsLocal.Item("cFieldCaption")
                        Else
                            gs_ExpenseCode_CusLabels(0) = "Expense"
                        End If
                End Select
            Loop

        Catch ex As Exception

            gs_ExpenseCode_CusLabels(0) = "Expense"

        Finally
            If rsLocal IsNot Nothing Then rsLocal.Close()
            cmdLocal.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Reads the Project rows and sets gs_Project_CusLabels(0), with 'Project' kept when there is
    ''' no row, a null or blank caption, or an error.
    ''' </summary>
    Public Sub gp_GetProjectCustomLabel()
        Dim cmdLocal As New OleDbCommand
        Dim rsLocal As OleDbDataReader

        Try
            With cmdLocal
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                .CommandText = "SELECT cFieldName,cFieldCaption FROM CustomLabel WHERE cTableName = 'Project';"

                rsLocal = .ExecuteReader
            End With

            gs_Project_CusLabels(0) = "Project" 'ok

            Do While rsLocal.Read
                Select Case UCase(rsLocal.Item("cFieldName"))
                    Case "CAPTION"

                        If Not IsDBNull(rsLocal.Item("cFieldCaption")) And rsLocal.Item("cFieldCaption") & "" <> "" Then
                            gs_Project_CusLabels(0) = rsLocal.Item("cFieldCaption")
                        Else
                            gs_Project_CusLabels(0) = "Project"
                        End If
                End Select
            Loop

        Catch ex As Exception

            gs_Project_CusLabels(0) = "Project"

        Finally
            If rsLocal IsNot Nothing Then rsLocal.Close()
            cmdLocal.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' The last loader called by gp_FillCustomLabelsArrays. It applies the same
    ''' default-then-override pattern to gs_Company_CusLabels(0) with the default 'Company'.
    ''' </summary>
    Public Sub gp_GetCompanyCustomLabel()
        Dim cmdLocal As New OleDbCommand
        Dim rsLocal As OleDbDataReader

        Try
            With cmdLocal
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                .CommandText = "SELECT cFieldName,cFieldCaption FROM CustomLabel WHERE cTableName = 'Company';"

                rsLocal = .ExecuteReader
            End With

            gs_Company_CusLabels(0) = "Company" 'ok

            Do While rsLocal.Read
                Select Case UCase(rsLocal.Item("cFieldName"))
                    Case "CAPTION"

                        If Not IsDBNull(rsLocal.Item("cFieldCaption")) And rsLocal.Item("cFieldCaption") & "" <> "" Then
                            gs_Company_CusLabels(0) = rsLocal.Item("cFieldCaption")
                        Else
                            gs_Company_CusLabels(0) = "Company"
                        End If
                End Select
            Loop

        Catch ex As Exception

            gs_Company_CusLabels(0) = "Company"

        Finally
            ' The reader is closed and the command disposed whether or not reading succeeded,
            ' leaving cnGlobal free for later callers.
            If rsLocal IsNot Nothing Then rsLocal.Close()
            cmdLocal.Dispose()
        End Try
    End Sub



End Module
