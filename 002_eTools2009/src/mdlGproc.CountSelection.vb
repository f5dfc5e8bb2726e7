Imports System.Data.OleDb
Imports System.Windows.Forms.Application
Imports System.Windows.Forms.CheckState
Partial Friend Module mdlGproc

#Region "DECLARE VARIABLES"

    ''' <summary>
    ''' Counts the records selected for the category named by TabName and stores the count in that
    ''' category's module-level variable. Updates the category label and the Send and View buttons,
    ''' then recomputes Total_Size from all stored counts. An unmatched TabName changes no count but
    ''' still recomputes Total_Size. Errors are reported through gp_ExceptionHandler and not
    ''' rethrown.
    ''' </summary>
    Sub fp_BuildRS(ByVal TabName As String)
        ' Local to each call, so it starts as Nothing and holds only the count text built by the
        ' current branch; Projctn and EmpCtn overwrite it for their second query, and the EmpVen
        ' security count replaces it with text built from sSQLSec.
        Dim str_SQL As String

        ' One command variable serves the COUNT(*) queries in the Select. A count branch creates a
        ' new command bound to cnGlobal, reads one scalar from it, then clears the reference.
        Dim cmdCount As System.Data.OleDb.OleDbCommand
        ' Holds a zero-based IndexOf result: -1 when the marker is absent, 0 when the filter
        ' starts with it. Every branch tests it with > 0, so both of those cases take the
        ' whole-table count path.
        Dim Where_Pos As Integer
        ' The finished count query: the fixed COUNT(*) text followed by the tail cut from the
        ' stored filter.
        Dim NewResult As String
        ' The tail cut from the stored filter, starting one character before the marker that was
        ' found.
        Dim WhereResult As String
        Dim response As String

        ' The outer Try covers the connection open, every case and the size recomputation. An
        ' error not caught by an inner Try jumps straight to the Catch. Total_Size is then not
        ' recomputed and keeps the value from the previous call, while counts already assigned in
        ' this call stay changed.
        Try

            ' Opens the shared connection only when it is Closed, and never closes it here; it
            ' stays open for later calls. Any other state is left as it is.
            If cnGlobal.State = ConnectionState.Closed Then
                ' A failure to open lands in the outer Catch, where the connect-failure check
                ' picks the caption. No count, label or Total_Size is changed in that case.
                cnGlobal.Open()
            End If


            ' Each case reads its own stored filter strings and form controls and writes its own
            ' count variables. A TabName that matches no case goes straight to the Total_Size
            ' step, as there is no Case Else.
            Select Case TabName

                ' The client count also drives the Send and View buttons and, when the contact box
                ' is checked, a separate contact count.
                Case "CLIENT"
                    ' An empty filter zeroes the counts but leaves the label and buttons as they
                    ' were.
                    If sSQLCl = "" Then
                        rsCLCount = 0
                        rsCliContactCount = 0

                    Else

                        ' Base query for the client count. The filter tail is appended with no
                        ' separator added, so it relies on the character kept before WHERE.
                        str_SQL = "Select Count(*) from Client"
                        ' Only an upper-case WHERE at index 1 or later is found; with no match the
                        ' count covers the whole Client table. Everything after WHERE is carried
                        ' into the count query unchanged. The other categories use the same cut.
                        Where_Pos = sSQLCl.IndexOf("WHERE")

                        If Where_Pos > 0 Then
                            ' IndexOf is zero-based and Mid$ is one-based, so Mid$ starts one
                            ' character before WHERE and keeps the separator in front of it.
                            ' Example: in "SELECT * FROM Client WHERE Id=1" IndexOf gives 21, and
                            ' Mid$(s, 21) returns " WHERE Id=1", which joins to the count text
                            ' with its space.
                            WhereResult = Mid$(sSQLCl, Where_Pos)
                            NewResult = str_SQL + WhereResult
                            cmdCount = New System.Data.OleDb.OleDbCommand(NewResult, cnGlobal)
                        Else
                            cmdCount = New System.Data.OleDb.OleDbCommand(str_SQL, cnGlobal)

                        End If
                        ' COUNT(*) returns one row with one value, so ExecuteScalar yields the
                        ' count; CInt converts it from Object.
                        rsCLCount = CInt(cmdCount.ExecuteScalar)
                        ' Only the reference is cleared here; the shared connection stays open for
                        ' the contact query below and for later calls.
                        cmdCount = Nothing
                        ' The label gets a leading space and the count, for example " Selected
                        ' Records = 42". In this case it is written only when a filter exists.
                        frmMainUpdate.DefInstance.lblClient.Text = " Selected Records = " & rsCLCount

                        ' Each category sets Send and View from its own count, so the buttons
                        ' follow whichever category was counted last.
                        If rsCLCount > 0 Then
                            response = "Based on your filters, " & rsCLCount & " records were found." & vbLf
                            response = response & "You can now email them by clicking on the Send button below" & vbLf
                            frmMainUpdate.DefInstance.cmdSend.Enabled = True
                            frmMainUpdate.DefInstance.cmdView.Enabled = True
                        Else
                            response = "Based on your filters, NO records were found." & vbLf
                            frmMainUpdate.DefInstance.cmdSend.Enabled = False
                            frmMainUpdate.DefInstance.cmdView.Enabled = False
                        End If

                        ' Contacts are counted only when the box is checked; otherwise
                        ' rsCliContactCount keeps its earlier value.
                        If frmMainUpdate.DefInstance.ChkClientContact.Checked Then
                            ' An empty contact filter zeroes the contact count without running any
                            ' query.
                            If sSQLCliContact = "" Then
                                rsCliContactCount = 0
                            Else

                                ' This inner Try keeps a failing contact query from reaching the
                                ' outer Catch, so Total_Size is still recomputed after the error.
                                Try
                                    Dim cmdSQL As New System.Data.OleDb.OleDbCommand
                                    Dim RS As System.Data.OleDb.OleDbDataReader
                                    ' Starts at 0 on each call, so a query that returns no rows
                                    ' stores 0.
                                    Dim i As Integer
                                    With cmdSQL
                                        .Connection = cnGlobal
                                        .CommandType = CommandType.Text
                                        .CommandText = sSQLCliContact
                                        ' The reader stays open while its rows are counted and is
                                        ' closed before cnGlobal runs another command.
                                        RS = .ExecuteReader()
                                    End With


                                    ' The stored contact query is run as is and its rows are
                                    ' counted one by one, so it need not be rewritten into a
                                    ' COUNT(*) form.
                                    While RS.Read
                                        i = i + 1
                                    End While

                                    ' Stored only after the whole reader has been read, so a
                                    ' failure partway through the rows leaves the earlier contact
                                    ' count in place.
                                    rsCliContactCount = i

                                    ' The reader is closed first, then the command that produced
                                    ' it is disposed.
                                    RS.Close()
                                    cmdSQL.Dispose()
                                    cmdSQL = Nothing

                                Catch ex As Exception
                                    ' A failure here is reported without undoing the client count,
                                    ' label or buttons already set.
                                    gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
                                End Try

                            End If
                        End If
                    End If

                ' EmpVen and EmpOrVenGrp share rsEVCount and lblempven; whichever runs last wins.
                Case "EmpVen"

                    ' An empty employee or vendor filter zeroes the count and resets the label to
                    ' its bare text. The Send and View buttons and rsSecCount stay as they were.
                    If sSQLEV = "" Then
                        rsEVCount = 0
                        frmMainUpdate.DefInstance.lblempven.Text = "Selected Records ="
                    Else
                        ' The trailing space here and the spaces around WHERE below give a doubled
                        ' space, which the SQL parser ignores.
                        str_SQL = "SELECT COUNT(*) FROM Employee "

                        ' Here the filter is cut at the first "(" instead of at WHERE. With no "("
                        ' at index 1 or later, the whole Employee table is counted. EmpOrVenGrp,
                        ' ActGrp and ExpGrp use the same cut.
                        Where_Pos = sSQLEV.IndexOf("(")

                        If Where_Pos > 0 Then
                            ' Mid$ keeps the character just before the first "(", and the next
                            ' line drops the last character. Example: for "x (A=1))" IndexOf gives
                            ' 2, Mid$ gives " (A=1))", and Left leaves " (A=1)".
                            WhereResult = Mid$(sSQLEV, Where_Pos)
                            ' The last character is always removed, so the stored filter must end
                            ' with one character beyond the condition to be kept.
                            WhereResult = Microsoft.VisualBasic.Left(WhereResult, WhereResult.Length - 1)
                            ' The filter is cut at its bracket, so the WHERE keyword is added back
                            ' here. Tracing the example above: "SELECT COUNT(*) FROM Employee " +
                            ' " WHERE " + " (A=1)" gives "SELECT COUNT(*) FROM Employee  WHERE
                            ' (A=1)".
                            NewResult = str_SQL + " WHERE " + WhereResult
                            cmdCount = New System.Data.OleDb.OleDbCommand(NewResult, cnGlobal)
                        Else
                            ' With no bracket past the first character, the filter is ignored and
                            ' every Employee row is counted.
                            cmdCount = New System.Data.OleDb.OleDbCommand(str_SQL, cnGlobal)
                        End If


                        ' ExecuteScalar returns the single COUNT(*) value as Object, and CInt
                        ' turns it into the Integer kept in rsEVCount.
                        rsEVCount = CInt(cmdCount.ExecuteScalar)

                        '6/17/14
                        If frmMainUpdate.DefInstance.ChkSecurity.CheckState = Checked Then
                            ' Refreshed only when the security box is checked. When it is not,
                            ' rsSecCount keeps its earlier value and still adds to Total_Size
                            ' below.
                            Try
                                ' An empty security query stores 0 without touching the database.
                                If sSQLSec <> "" Then

                                    ' Keeps the security query from its first upper-case FROM
                                    ' onward. Example: "SELECT a, b FROM Sec WHERE x=1" becomes
                                    ' "SELECT COUNT(*) FROM Sec WHERE x=1". Without FROM, IndexOf
                                    ' returns -1 and Substring throws; the local Catch reports it
                                    ' and the Employee count stays.
                                    str_SQL = "SELECT COUNT(*) " & sSQLSec.Substring(sSQLSec.IndexOf("FROM"))
                                    ' Reuses cmdCount and its connection, so this has to run before
                                    ' cmdCount is cleared.
                                    cmdCount.CommandText = str_SQL
                                    ' The scalar is assigned without an explicit CInt, so any
                                    ' conversion to rsSecCount's type is implicit.
                                    rsSecCount = cmdCount.ExecuteScalar()
                                Else
                                    rsSecCount = 0
                                End If


                            Catch ex As Exception
                                ' Reported locally, so a failed security count does not stop the
                                ' Employee label, the buttons or Total_Size from being updated.
                                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
                            End Try
                        End If

                        ' Cleared after the optional security query, which is the last use of
                        ' cmdCount in this case.
                        cmdCount = Nothing

                        ' The label shows the Employee count only. The security count feeds
                        ' Total_Size but is not shown on any label here.
                        frmMainUpdate.DefInstance.lblempven.Text = " Selected Records = " & rsEVCount


                        ' Send and View follow rsEVCount alone; the security count has no effect
                        ' on them.
                        If rsEVCount > 0 Then
                            response = "Based on your filters, " & rsEVCount & " records were found." & vbLf
                            response = response & "You can now email them by clicking on the Send button below" & vbLf
                            frmMainUpdate.DefInstance.cmdSend.Enabled = True
                            frmMainUpdate.DefInstance.cmdView.Enabled = True
                        Else
                            response = "Based on your filters, NO records were found." & vbLf
                            frmMainUpdate.DefInstance.cmdSend.Enabled = False
                            frmMainUpdate.DefInstance.cmdView.Enabled = False
                        End If
                    End If

                ' Counts rows in EmployeeGroup. The same table is used whether the employee-group
                ' or the vendor-group option is chosen.
                Case "EmpOrVenGrp"

                    ' An empty group filter resets lblempven to its bare text and leaves the Send
                    ' and View buttons as they were.
                    If sSQLEGID = "" Then
                        rsEVCount = 0
                        frmMainUpdate.DefInstance.lblempven.Text = "Selected Records ="
                    Else

                        ' The count text is set only when the employee-group or vendor-group
                        ' option is checked.
                        If frmMainUpdate.DefInstance.OptEmpGrp.Checked Or frmMainUpdate.DefInstance.OptVenGrp.Checked Then
                            str_SQL = "Select Count(*) from EmployeeGroup"
                        End If

                        ' Cut at the first "(" as in EmpVen, so the stored filter has to take the
                        ' same shape: a bracketed condition followed by one closing character.
                        Where_Pos = sSQLEGID.IndexOf("(")

                        If Where_Pos > 0 Then

                            WhereResult = Mid$(sSQLEGID, Where_Pos)
                            WhereResult = Microsoft.VisualBasic.Left(WhereResult, WhereResult.Length - 1)

                            If frmMainUpdate.DefInstance.OptEmpGrp.Checked Or frmMainUpdate.DefInstance.OptVenGrp.Checked Then
                                ' Mixed-case " Where " works like WHERE because SQL keywords are
                                ' not case-sensitive. Example: "Select Count(*) from
                                ' EmployeeGroup" + " Where " + " (G=2)" gives "Select Count(*)
                                ' from EmployeeGroup Where  (G=2)".
                                NewResult = str_SQL + " Where " + WhereResult
                                cmdCount = New System.Data.OleDb.OleDbCommand(NewResult, cnGlobal)
                            End If

                        Else
                            ' With no "(" past the first character, the whole EmployeeGroup table
                            ' is counted.
                            cmdCount = New System.Data.OleDb.OleDbCommand(str_SQL, cnGlobal)

                        End If
                        ' Written to rsEVCount, so it replaces any employee or vendor count and is
                        ' what Total_Size multiplies by Len(EV1).
                        rsEVCount = CInt(cmdCount.ExecuteScalar)
                        cmdCount = Nothing

                        frmMainUpdate.DefInstance.lblempven.Text = " Selected Records = " & rsEVCount


                        If rsEVCount > 0 Then
                            response = "Based on your filters, " & rsEVCount & " records were found." & vbLf
                            response = response & "You can now email them by clicking on the Send button below" & vbLf
                            frmMainUpdate.DefInstance.cmdSend.Enabled = True
                            frmMainUpdate.DefInstance.cmdView.Enabled = True
                        Else
                            response = "Based on your filters, NO records were found." & vbLf
                            frmMainUpdate.DefInstance.cmdSend.Enabled = False
                            frmMainUpdate.DefInstance.cmdView.Enabled = False
                        End If

                    End If

                ' Counts activity groups and, from sSQLAcct, a separate account count.
                Case "ActGrp"
                    ' An empty activity-group filter zeroes both the activity count and the shared
                    ' account count and resets LblActivity. The buttons stay unchanged.
                    If sSQLAGID = "" Then
                        rsACCount = 0
                        rsAcctCount = 0
                        frmMainUpdate.DefInstance.LblActivity.Text = "Selected Records ="
                    Else

                        ' These locals belong to this case only; i starts at 0, so the account
                        ' count restarts on each call.
                        Dim cmdSQL As New System.Data.OleDb.OleDbCommand
                        Dim i As Integer
                        Dim RS As System.Data.OleDb.OleDbDataReader
                        If frmMainUpdate.DefInstance.optActiivtyGrp.Checked Then
                            ' ActivityGroup is named in the count text only when the
                            ' activity-group option is checked.
                            str_SQL = "Select Count(*) from ActivityGroup"
                        End If

                        ' Same bracket cut as the other group cases.
                        Where_Pos = sSQLAGID.IndexOf("(")

                        If Where_Pos > 0 Then

                            WhereResult = Mid$(sSQLAGID, Where_Pos)
                            WhereResult = Microsoft.VisualBasic.Left(WhereResult, WhereResult.Length - 1)

                            If frmMainUpdate.DefInstance.optActiivtyGrp.Checked Then
                                NewResult = str_SQL + " Where " + WhereResult
                                cmdCount = New System.Data.OleDb.OleDbCommand(NewResult, cnGlobal)
                            End If

                        Else
                            cmdCount = New System.Data.OleDb.OleDbCommand(str_SQL, cnGlobal)

                        End If

                        ' The group count lands in rsACCount, the same variable the ACTIVITY case
                        ' fills, so Total_Size multiplies it by Len(AC1) either way.
                        rsACCount = CInt(cmdCount.ExecuteScalar)
                        cmdCount = Nothing

                        ' Shows the group count; the account count is not displayed.
                        frmMainUpdate.DefInstance.LblActivity.Text = " Selected Records = " & rsACCount

                        ' rsAcctCount is shared with ExpGrp, ACTIVITY and EXP, so the last of
                        ' these to run sets it.
                        If sSQLAcct <> "" Then
                            ' The account query runs on the same connection after the scalar
                            ' command has been cleared, and its rows are counted one by one.
                            With cmdSQL
                                .Connection = cnGlobal
                                .CommandType = CommandType.Text
                                .CommandText = sSQLAcct
                                RS = .ExecuteReader()
                            End With

                            While RS.Read
                                i = i + 1
                            End While

                            ' Set only when sSQLAcct is not empty; otherwise rsAcctCount keeps its
                            ' earlier value.
                            rsAcctCount = i
                            RS.Close()
                        End If

                        ' Only the reference is cleared; the reader was already closed inside the
                        ' If above.
                        cmdSQL = Nothing

                        ' Send and View follow the group count alone; the account count has no
                        ' effect on them.
                        If rsACCount > 0 Then

                            response = "Based on your filters, " & rsACCount & " records were found." & vbLf
                            response = response & "You can now email them by clicking on the Send button below" & vbLf
                            frmMainUpdate.DefInstance.cmdSend.Enabled = True
                            frmMainUpdate.DefInstance.cmdView.Enabled = True
                        Else
                            response = "Based on your filters, NO records were found." & vbLf
                            frmMainUpdate.DefInstance.cmdSend.Enabled = False
                            frmMainUpdate.DefInstance.cmdView.Enabled = False
                        End If

                    End If

                ' Mirrors ActGrp for expense groups: a group count goes into rsECCount and an
                ' account count into the shared rsAcctCount.
                Case "ExpGrp"

                    ' An empty expense-group filter zeroes the shared account count as well, so it
                    ' also clears an account count left by an activity path.
                    If sSQLEXGID = "" Then
                        rsAcctCount = 0
                        rsECCount = 0
                        frmMainUpdate.DefInstance.LblExpense.Text = "Selected Records ="
                    Else
                        Dim cmdSQL As New System.Data.OleDb.OleDbCommand
                        Dim i As Integer
                        Dim RS As System.Data.OleDb.OleDbDataReader

                        ' ExpenseGroup is named in the count text only when the expense-group
                        ' option is checked.
                        If frmMainUpdate.DefInstance.optExpenseGrp.Checked Then
                            str_SQL = "Select Count(*) from ExpenseGroup"
                        End If

                        Where_Pos = sSQLEXGID.IndexOf("(")

                        If Where_Pos > 0 Then

                            WhereResult = Mid$(sSQLEXGID, Where_Pos)
                            WhereResult = Microsoft.VisualBasic.Left(WhereResult, WhereResult.Length - 1)

                            If frmMainUpdate.DefInstance.optExpenseGrp.Checked Then
                                NewResult = str_SQL + " Where " + WhereResult
                                cmdCount = New System.Data.OleDb.OleDbCommand(NewResult, cnGlobal)
                            End If

                        Else
                            cmdCount = New System.Data.OleDb.OleDbCommand(str_SQL, cnGlobal)

                        End If

                        ' rsECCount is shared with the EXP case, so Total_Size multiplies
                        ' whichever of the two was counted last by Len(EC1).
                        rsECCount = CInt(cmdCount.ExecuteScalar)
                        cmdCount = Nothing

                        frmMainUpdate.DefInstance.LblExpense.Text = " Selected Records = " & rsECCount

                        ' Runs the same sSQLAcct text as the activity cases and counts its rows
                        ' the same way.
                        If sSQLAcct <> "" Then
                            With cmdSQL
                                .Connection = cnGlobal
                                .CommandType = CommandType.Text
                                .CommandText = sSQLAcct
                                RS = .ExecuteReader()
                            End With

                            While RS.Read
                                i = i + 1
                            End While

                            rsAcctCount = i
                            RS.Close()
                        End If

                        cmdSQL = Nothing

                        ' Send and View follow the expense-group count only.
                        If rsECCount > 0 Then

                            response = "Based on your filters, " & rsECCount & " records were found." & vbLf
                            response = response & "You can now email them by clicking on the Send button below" & vbLf
                            frmMainUpdate.DefInstance.cmdSend.Enabled = True
                            frmMainUpdate.DefInstance.cmdView.Enabled = True
                        Else
                            response = "Based on your filters, NO records were found." & vbLf
                            frmMainUpdate.DefInstance.cmdSend.Enabled = False
                            frmMainUpdate.DefInstance.cmdView.Enabled = False
                        End If
                    End If

                ' Counts projects and, depending on three check boxes, refreshes the FS, EFS and
                ' budget counts from their own stored queries.
                Case "PROJ"

                    ' An empty project filter zeroes the project count and every FS, EFS and
                    ' budget count with it.
                    If sSQLPr = "" Then
                        ' LblProject and the buttons are not touched on this path.
                        rsPRCount = 0
                        rsFSPRcount = 0
                        rsFSDCount = 0
                        rsEFSDCount = 0
                        rsEFSPRcount = 0
                        rsBudgetCount = 0
                        rsBudgetACount = 0
                        rsBudgetECount = 0

                    Else
                        ' Unlike the group cases, the project filter is cut at WHERE and appended
                        ' unchanged, as in CLIENT.
                        str_SQL = "Select Count(*) from Project"

                        Where_Pos = sSQLPr.IndexOf("WHERE")

                        If Where_Pos > 0 Then

                            WhereResult = Mid$(sSQLPr, Where_Pos)
                            NewResult = str_SQL + WhereResult
                            cmdCount = New System.Data.OleDb.OleDbCommand(NewResult, cnGlobal)

                        Else
                            cmdCount = New System.Data.OleDb.OleDbCommand(str_SQL, cnGlobal)

                        End If

                        rsPRCount = CInt(cmdCount.ExecuteScalar)
                        cmdCount = Nothing

                        ' The buttons are set from the project count before the sub-counts run, so
                        ' the FS, EFS and budget results never change them.
                        If rsPRCount > 0 Then
                            frmMainUpdate.DefInstance.cmdSend.Enabled = True
                            frmMainUpdate.DefInstance.cmdView.Enabled = True
                        Else
                            frmMainUpdate.DefInstance.cmdSend.Enabled = False
                            frmMainUpdate.DefInstance.cmdView.Enabled = False
                        End If

                        ' Written here and again after the sub-counts with the same rsPRCount, so
                        ' the label shows the project count whether or not a sub-count fails.
                        frmMainUpdate.DefInstance.LblProject.Text = " Selected Records = " & rsPRCount

                        ' FS counts are refreshed only when ChkFSPR is checked; otherwise the
                        ' earlier values stay and still add to Total_Size.
                        If frmMainUpdate.DefInstance.ChkFSPR.CheckState = Checked Then
                            ' Each sub-query gets its own command and reader, created fresh for
                            ' every call that reaches this block.
                            Dim cmdFSPR As New System.Data.OleDb.OleDbCommand
                            Dim cmdFSD As New System.Data.OleDb.OleDbCommand
                            Dim RS As System.Data.OleDb.OleDbDataReader
                            Dim RSFS As System.Data.OleDb.OleDbDataReader
                            Dim i As Integer
                            Dim j As Integer
                            ' One Try covers both queries: if the first fails, the second is
                            ' skipped and rsFSDCount keeps its earlier value.
                            Try
                                With cmdFSPR
                                    .Connection = cnGlobal
                                    .CommandType = CommandType.Text
                                    ' sSQLFSID is run exactly as stored and its rows are counted
                                    ' one by one, so a plain row-returning query is enough.
                                    .CommandText = sSQLFSID
                                    RS = .ExecuteReader()
                                End With


                                While RS.Read
                                    i = i + 1
                                End While

                                ' rsFSPRcount is multiplied by Len(FS1) in Total_Size.
                                rsFSPRcount = i

                                RS.Close()
                                cmdFSPR.Dispose()
                                cmdFSPR = Nothing

                                With cmdFSD
                                    .Connection = cnGlobal
                                    .CommandType = CommandType.Text
                                    ' The second FS query runs only after the first reader is
                                    ' closed, keeping one open reader on cnGlobal at a time.
                                    .CommandText = sSQLFSD
                                    RSFS = .ExecuteReader()
                                End With


                                While RSFS.Read
                                    j = j + 1
                                End While

                                ' rsFSDCount is multiplied by Len(FSD1) in Total_Size.
                                rsFSDCount = j

                                RSFS.Close()
                                cmdFSD.Dispose()
                                cmdFSD = Nothing
                            Catch ex As Exception
                                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
                            End Try
                        End If

                        ' Refreshed only when ChkESPR is checked; otherwise rsEFSPRcount and
                        ' rsEFSDCount keep their earlier values.
                        If frmMainUpdate.DefInstance.ChkESPR.CheckState = Checked Then
                            Dim cmdFSDEPR As New System.Data.OleDb.OleDbCommand
                            Dim cmdFSDED As New System.Data.OleDb.OleDbCommand
                            Dim RsEPR As System.Data.OleDb.OleDbDataReader
                            Dim RSED As System.Data.OleDb.OleDbDataReader
                            Dim i As Integer
                            Dim j As Integer
                            ' The same single Try applies here: a failure in the first query
                            ' leaves rsEFSDCount unchanged.
                            Try
                                With cmdFSDEPR
                                    .Connection = cnGlobal
                                    .CommandType = CommandType.Text
                                    ' Run as stored, with rows counted one by one like the FS
                                    ' queries.
                                    .CommandText = sSqlEFSID
                                    RsEPR = .ExecuteReader()
                                End With


                                While RsEPR.Read
                                    i = i + 1
                                End While

                                ' Set only after the reader has been read to the end.
                                rsEFSPRcount = i

                                RsEPR.Close()
                                cmdFSDEPR.Dispose()
                                cmdFSDEPR = Nothing

                                With cmdFSDED
                                    .Connection = cnGlobal
                                    .CommandType = CommandType.Text
                                    .CommandText = sSqlEFSD
                                    RSED = .ExecuteReader()
                                End With


                                While RSED.Read
                                    j = j + 1
                                End While

                                ' Neither EFS count is shown on a label or used to enable buttons.
                                rsEFSDCount = j

                                RSED.Close()
                                cmdFSDED.Dispose()
                                cmdFSDED = Nothing
                            Catch ex As Exception
                                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)

                            End Try
                        End If

                        ' Refreshed only when ChkBPR is checked; otherwise all three budget counts
                        ' keep their earlier values.
                        If frmMainUpdate.DefInstance.ChkBPR.CheckState = Checked Then

                            Dim cmdBudget As New System.Data.OleDb.OleDbCommand
                            Dim cmdBudgetA As New System.Data.OleDb.OleDbCommand
                            Dim cmdBudgetE As New System.Data.OleDb.OleDbCommand
                            Dim rsB As System.Data.OleDb.OleDbDataReader
                            Dim rsBA As System.Data.OleDb.OleDbDataReader
                            Dim rsBE As System.Data.OleDb.OleDbDataReader
                            ' Three separate counters, each starting at 0, so each budget query
                            ' gets its own row count.
                            Dim i As Integer
                            Dim j As Integer
                            Dim k As Integer

                            ' The budget queries run in order; a failure stops the rest and leaves
                            ' their counts as they were.
                            Try
                                With cmdBudget
                                    .Connection = cnGlobal
                                    .CommandType = CommandType.Text
                                    ' The plain budget query runs first, and its count is stored
                                    ' before the next command is used.
                                    .CommandText = sSQLBud
                                    rsB = .ExecuteReader()
                                End With


                                While rsB.Read
                                    i = i + 1
                                End While

                                rsBudgetCount = i

                                rsB.Close()
                                cmdBudget.Dispose()
                                cmdBudget = Nothing

                                With cmdBudgetA
                                    .Connection = cnGlobal
                                    .CommandType = CommandType.Text
                                    ' sSQLBudA runs second, only after the first budget reader is
                                    ' closed.
                                    .CommandText = sSQLBudA
                                    rsBA = .ExecuteReader()
                                End With


                                While rsBA.Read
                                    j = j + 1
                                End While

                                rsBudgetACount = j

                                rsBA.Close()
                                cmdBudgetA.Dispose()
                                cmdBudgetA = Nothing

                                With cmdBudgetE
                                    .Connection = cnGlobal
                                    .CommandType = CommandType.Text
                                    ' sSQLBudE runs last; a failure in either earlier query means
                                    ' it never runs.
                                    .CommandText = sSQLBudE
                                    rsBE = .ExecuteReader()
                                End With


                                While rsBE.Read
                                    k = k + 1
                                End While

                                rsBudgetECount = k

                                rsBE.Close()
                                cmdBudgetE.Dispose()
                                cmdBudgetE = Nothing
                            Catch ex As Exception
                                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)

                            End Try
                        End If
                        ' Rewrites the label with the same project count; the sub-counts do not
                        ' alter it.
                        frmMainUpdate.DefInstance.LblProject.Text = " Selected Records = " & rsPRCount
                    End If

                ' Counts activities directly from the Activity table and refreshes the shared
                ' account count.
                Case "ACTIVITY"

                    ' An empty filter zeroes rsACCount and the shared account count, leaving
                    ' LblActivity and the buttons as they were.
                    If sSQLAc = "" Then
                        rsAcctCount = 0
                        rsACCount = 0
                    Else
                        Dim cmdSQL As New System.Data.OleDb.OleDbCommand

                        ' The activity filter is cut at WHERE and appended unchanged.
                        str_SQL = "Select Count(*) from Activity"

                        Where_Pos = sSQLAc.IndexOf("WHERE")

                        If Where_Pos > 0 Then

                            WhereResult = Mid$(sSQLAc, Where_Pos)
                            NewResult = str_SQL + WhereResult
                            cmdCount = New System.Data.OleDb.OleDbCommand(NewResult, cnGlobal)

                        Else
                            cmdCount = New System.Data.OleDb.OleDbCommand(str_SQL, cnGlobal)

                        End If

                        ' Shares rsACCount with ActGrp, so an activity-group count left from an
                        ' earlier call is replaced here.
                        rsACCount = CInt(cmdCount.ExecuteScalar)
                        cmdCount = Nothing

                        frmMainUpdate.DefInstance.LblActivity.Text = " Selected Records = " & rsACCount

                        ' Send and View follow the activity count alone.
                        If rsACCount > 0 Then
                            frmMainUpdate.DefInstance.cmdSend.Enabled = True
                            frmMainUpdate.DefInstance.cmdView.Enabled = True
                        Else
                            frmMainUpdate.DefInstance.cmdSend.Enabled = False
                            frmMainUpdate.DefInstance.cmdView.Enabled = False
                        End If

                        ' The account count is refreshed only when sSQLAcct holds a query;
                        ' otherwise rsAcctCount keeps its earlier value.
                        If sSQLAcct <> "" Then
                            Dim RS As System.Data.OleDb.OleDbDataReader
                            Dim i As Integer

                            With cmdSQL
                                .Connection = cnGlobal
                                .CommandType = CommandType.Text
                                .CommandText = sSQLAcct
                                RS = .ExecuteReader()
                            End With

                            While RS.Read
                                i = i + 1
                            End While

                            rsAcctCount = i
                            RS.Close()
                        End If

                        cmdSQL = Nothing
                    End If

                ' Counts expenses from the Expense table and refreshes the shared account count,
                ' mirroring ACTIVITY.
                Case "EXP"
                    ' An empty filter zeroes the expense count and the shared account count; the
                    ' label and buttons stay as they were.
                    If sSQLEx = "" Then
                        rsAcctCount = 0
                        rsECCount = 0
                    Else
                        str_SQL = "Select Count(*) from Expense"

                        Dim cmdSQL As New System.Data.OleDb.OleDbCommand
                        Where_Pos = sSQLEx.IndexOf("WHERE")

                        If Where_Pos > 0 Then

                            WhereResult = Mid$(sSQLEx, Where_Pos)
                            NewResult = str_SQL + WhereResult
                            cmdCount = New System.Data.OleDb.OleDbCommand(NewResult, cnGlobal)

                        Else
                            cmdCount = New System.Data.OleDb.OleDbCommand(str_SQL, cnGlobal)

                        End If

                        ' Shares rsECCount with ExpGrp; whichever of the two runs later replaces
                        ' the other's count.
                        rsECCount = CInt(cmdCount.ExecuteScalar)
                        cmdCount = Nothing

                        frmMainUpdate.DefInstance.LblExpense.Text = " Selected Records = " & rsECCount

                        ' Send and View follow the expense count alone.
                        If rsECCount > 0 Then
                            frmMainUpdate.DefInstance.cmdSend.Enabled = True
                            frmMainUpdate.DefInstance.cmdView.Enabled = True
                        Else
                            frmMainUpdate.DefInstance.cmdSend.Enabled = False
                            frmMainUpdate.DefInstance.cmdView.Enabled = False
                        End If


                        ' Same sSQLAcct query and row count as the activity and group cases.
                        If sSQLAcct <> "" Then
                            Dim RS As System.Data.OleDb.OleDbDataReader
                            Dim i As Integer
                            With cmdSQL
                                .Connection = cnGlobal
                                .CommandType = CommandType.Text
                                .CommandText = sSQLAcct
                                RS = .ExecuteReader()
                            End With

                            While RS.Read
                                i = i + 1
                            End While

                            rsAcctCount = i
                            RS.Close()
                        End If
                        cmdSQL = Nothing

                    End If

                ' Counts ProjectControl rows from sSQLPC and EmployeeProjectData rows from sSQLAI.
                ' Both counts decide the buttons, but only the first reaches the label and
                ' Total_Size.
                Case "Projctn"

                    ' Entered when either filter is set. A filter left empty counts 0, as its
                    ' block is not sent.
                    If (sSQLPC = "") And sSQLAI = "" Then
                        ' Only rsPCCount is zeroed. rsAICount keeps its earlier value, and the
                        ' label and buttons are not touched.
                        rsPCCount = 0
                    Else
                        ' The command is built even when sSQLPC is empty. "".IndexOf("WHERE")
                        ' gives -1, so the whole-table command is made, but the check below keeps
                        ' it from running.
                        str_SQL = "Select Count(*) from ProjectControl"

                        Where_Pos = sSQLPC.IndexOf("WHERE")

                        If Where_Pos > 0 Then
                            WhereResult = Mid$(sSQLPC, Where_Pos)
                            NewResult = str_SQL + WhereResult
                            cmdCount = New System.Data.OleDb.OleDbCommand(NewResult, cnGlobal)
                        Else
                            cmdCount = New System.Data.OleDb.OleDbCommand(str_SQL, cnGlobal)
                        End If

                        ' If() evaluates only the branch it picks, so ExecuteScalar runs only when
                        ' sSQLPC is not empty.
                        rsPCCount = If(sSQLPC = "", 0, CInt(cmdCount.ExecuteScalar))
                        cmdCount = Nothing

                        ' The second count is built the same way from sSQLAI into rsAICount.
                        str_SQL = "Select Count(*) from EmployeeProjectData"
                        Where_Pos = sSQLAI.IndexOf("WHERE")

                        If Where_Pos > 0 Then
                            WhereResult = Mid$(sSQLAI, Where_Pos)
                            NewResult = str_SQL + WhereResult
                            cmdCount = New System.Data.OleDb.OleDbCommand(NewResult, cnGlobal)
                        Else
                            cmdCount = New System.Data.OleDb.OleDbCommand(str_SQL, cnGlobal)
                        End If

                        ' Same short-circuit: an empty sSQLAI stores 0 without running the
                        ' command.
                        rsAICount = If(sSQLAI = "", 0, CInt(cmdCount.ExecuteScalar))
                        cmdCount = Nothing

                        ' Example: rsPCCount 0 and rsAICount 5 enable Send and View, while the
                        ' label below still shows 0.
                        If (rsPCCount > 0 Or rsAICount > 0) Then
                            frmMainUpdate.DefInstance.cmdSend.Enabled = True
                            frmMainUpdate.DefInstance.cmdView.Enabled = True
                        Else
                            frmMainUpdate.DefInstance.cmdSend.Enabled = False
                            frmMainUpdate.DefInstance.cmdView.Enabled = False
                        End If
                        ' The label shows only the ProjectControl count, even when Send was
                        ' enabled by rsAICount alone.
                        If (rsPCCount > 0) Then
                            frmMainUpdate.DefInstance.lblProjctn.Text = " Selected Records = " & rsPCCount
                        Else
                            frmMainUpdate.DefInstance.lblProjctn.Text = " Selected Records = " & "0"
                        End If
                    End If

                ' Same two-count pattern for EmployeeControl and EmployeeProjectData, using sSQLEC
                ' and sSQlEcAI.
                Case "EmpCtn"

                    ' Same rule as the project controls.
                    If (sSQLEC = "") And (sSQlEcAI = "") Then
                        ' Only rsEmpCntlCount is zeroed. rsEmpAICount keeps its earlier value, and
                        ' the label and buttons stay as they were.
                        rsEmpCntlCount = 0
                    Else
                        str_SQL = "Select Count(*) from EmployeeControl"

                        Where_Pos = sSQLEC.IndexOf("WHERE")

                        If Where_Pos > 0 Then
                            WhereResult = Mid$(sSQLEC, Where_Pos)
                            NewResult = str_SQL + WhereResult
                            cmdCount = New System.Data.OleDb.OleDbCommand(NewResult, cnGlobal)
                        Else
                            cmdCount = New System.Data.OleDb.OleDbCommand(str_SQL, cnGlobal)
                        End If

                        ' ExecuteScalar runs only when sSQLEC is not empty; otherwise the count is
                        ' 0.
                        rsEmpCntlCount = If(sSQLEC = "", 0, CInt(cmdCount.ExecuteScalar))
                        cmdCount = Nothing

                        ' The doubled space after Select is ignored by the SQL parser.
                        str_SQL = "Select  Count(*) from EmployeeProjectData"

                        Where_Pos = sSQlEcAI.IndexOf("WHERE")

                        If Where_Pos > 0 Then
                            WhereResult = Mid$(sSQlEcAI, Where_Pos)
                            NewResult = str_SQL + WhereResult
                            cmdCount = New System.Data.OleDb.OleDbCommand(NewResult, cnGlobal)
                        Else
                            cmdCount = New System.Data.OleDb.OleDbCommand(str_SQL, cnGlobal)
                        End If

                        ' Same short-circuit for the second filter: an empty sSQlEcAI stores 0
                        ' without running the command.
                        rsEmpAICount = If(sSQlEcAI = "", 0, CInt(cmdCount.ExecuteScalar))
                        cmdCount = Nothing

                        ' Comparison binds tighter than Or, so this reads rsEmpAICount Or
                        ' (rsEmpCntlCount > 0), a bitwise Or of an Integer with True (-1) or False
                        ' (0). Any non-zero result counts as True: 3 Or 0 = 3, 0 Or -1 = -1, 0 Or
                        ' 0 = 0. With non-negative counts, Send and View are enabled when either
                        ' count is above zero.
                        If (rsEmpAICount Or rsEmpCntlCount > 0) Then
                            frmMainUpdate.DefInstance.cmdSend.Enabled = True
                            frmMainUpdate.DefInstance.cmdView.Enabled = True
                        Else
                            frmMainUpdate.DefInstance.cmdSend.Enabled = False
                            frmMainUpdate.DefInstance.cmdView.Enabled = False
                        End If

                        ' The label shows only the EmployeeControl count, even when Send was
                        ' enabled by rsEmpAICount alone.
                        If (rsEmpCntlCount > 0) Then
                            frmMainUpdate.DefInstance.lblEmpctn.Text = " Selected Records = " & rsEmpCntlCount
                        Else
                            frmMainUpdate.DefInstance.lblEmpctn.Text = " Selected Records = " & "0"
                        End If
                    End If


                ' Counts terms from TermsTable, using the WHERE cut also used by CLIENT and PROJ.
                Case "Terms"
                    If sSQLTR = "" Then
                        ' An empty filter zeroes the count and leaves lblTerms and the buttons as
                        ' they were.
                        rsTRCount = 0
                    Else
                        str_SQL = "Select Count(*) from TermsTable"

                        Where_Pos = sSQLTR.IndexOf("WHERE")

                        If Where_Pos > 0 Then
                            WhereResult = Mid$(sSQLTR, Where_Pos)
                            NewResult = str_SQL + WhereResult
                            cmdCount = New System.Data.OleDb.OleDbCommand(NewResult, cnGlobal)
                        Else
                            cmdCount = New System.Data.OleDb.OleDbCommand(str_SQL, cnGlobal)
                        End If

                        ' rsTRCount feeds Total_Size through Len(TER1).
                        rsTRCount = CInt(cmdCount.ExecuteScalar)
                        cmdCount = Nothing

                        frmMainUpdate.DefInstance.lblTerms.Text = " Selected Records = " & rsTRCount

                        ' Send and View follow the terms count alone.
                        If rsTRCount > 0 Then
                            frmMainUpdate.DefInstance.cmdSend.Enabled = True
                            frmMainUpdate.DefInstance.cmdView.Enabled = True
                        Else
                            frmMainUpdate.DefInstance.cmdSend.Enabled = False
                            frmMainUpdate.DefInstance.cmdView.Enabled = False
                        End If
                    End If


            End Select

            ' Estimated size in units of 1024 characters: each count times the length of its
            ' per-record string. Example: 200 client rows with Len(CL1) = 512 add 200 * 512 / 1024
            ' = 100. Recomputed from the module-level counts after every call, so counts left from
            ' earlier calls for other tabs still add in. Contact, EFS, budget, account, AI and
            ' employee-control counts are not part of it.
            Total_Size = 0
            ' Len returns 0 for a string that is Nothing, so an unset per-record string adds
            ' nothing, whatever its count.
            Total_Size = Total_Size + (rsACCount * Len(AC1) / 1024)
            Total_Size = Total_Size + (rsCLCount * Len(CL1) / 1024)
            ' Example: 50 projects with Len(PR1) = 2048 add 50 * 2048 / 1024 = 100.
            Total_Size = Total_Size + (rsPRCount * Len(PR1) / 1024)
            Total_Size = Total_Size + (rsECCount * Len(EC1) / 1024)
            Total_Size = Total_Size + (rsFSPRcount * Len(FS1) / 1024)
            Total_Size = Total_Size + (rsFSDCount * Len(FSD1) / 1024)
            ' rsEVCount may hold an employee or vendor count or a group count, whichever case ran
            ' last; both are sized with EV1.
            Total_Size = Total_Size + (rsEVCount * Len(EV1) / 1024)
            ' Only the ProjectControl count is sized here; the EmployeeProjectData count is not.
            Total_Size = Total_Size + (rsPCCount * Len(PC1) / 1024)
            ' rsSecCount is set only on the EmpVen path with the security box checked, and
            ' otherwise carries over from earlier calls.
            Total_Size = Total_Size + (rsSecCount * Len(SEC1) / 1024) '6/15/14
            Total_Size = Total_Size + (rsTRCount * Len(TER1) / 1024)
        Catch ex As Exception
            ' InStr returns a position, or 0 when the text is absent. Or-ing that with the Boolean
            ' is non-zero only for the connect-failure messages, which get their own caption.
            If InStr(ex.Message, "[DBNETLIB][ConnectionOpen (Connect()).]") Or ex.Message = "Connection failure" Then
                ' Example: a message containing the connect text at position 1 gives 1 Or False =
                ' 1, which is True. A message that is exactly "Connection failure" gives 0 Or True
                ' = -1, also True. Any other message gives 0 Or False = 0 and takes the general
                ' caption.
                gp_ExceptionHandler(ex, False, "Connect Error...", True)
            Else
                ' Every other error, including a failing count query outside an inner Try, is
                ' reported with the general caption and not rethrown.
                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
            End If


        Finally
            ' Runs even after an error, letting the form repaint the changed labels and buttons
            ' before control returns.
            DoEvents()
        End Try

    End Sub

#End Region

End Module
