' Turns three preset budget queries into tab-delimited text blocks for the send/receive process,
' and reads per-module security settings with built-in fallbacks. fp_SendBudgetDetails needs
' sSQLBud, sSQLBudA and sSQLBudE set beforehand. It runs each one on the shared cnGlobal
' connection, writes rows into MyDataBudget, MyDataBudgetActivity and MyDataBudgetExpense, shows
' progress on the passed form and records the outcome in fb_DataOK. isSecurityOn asks
' gf_getSecuritySettings for module 0 of SUPERVISOR and reads one flag. gf_getSecuritySettings
' queries SecurityTable, decrypts the leading field of module 0 rows into strFirstBit, and falls
' back to gf_getDefaultSecuritySettings when no row is found.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Partial Module mdlGproc
    ''' <summary>
    ''' Holds the decrypted first field of the last module 0 settings row read by
    ''' gf_getSecuritySettings; it is left unchanged when no row is found or another module is asked
    ''' for.
    ''' </summary>
    Public strFirstBit As String
    ''' <summary>
    ''' Query for the budget block; its result must expose BudgetID through IsEstimate, because the
    ''' reader looks columns up by name. An empty string skips the block.
    ''' </summary>
    Public sSQLBud As String
    ''' <summary>
    ''' Query for the budget activity block, read by column names BAID through PercentComplete; an
    ''' empty string skips the block.
    ''' </summary>
    Public sSQLBudA As String
    ''' <summary>
    ''' Query for the budget expense block, read by column names BEID through PercentComplete; an
    ''' empty string skips the block.
    ''' </summary>
    Public sSQLBudE As String

    ''' <summary>
    ''' Each of the three blocks runs only when ChkProject is unchecked, ChkBPR is checked, its SQL
    ''' string is non-empty and its preset row count is above zero. A skipped block does not touch
    ''' its output string, so that string keeps whatever value it held before the call.
    ''' </summary>
    Public Sub fp_SendBudgetDetails(ByRef objProg As frmSendReceive)
        ' Every runtime error jumps to L3, which resumes in place for error 94 and otherwise
        ' closes the readers, shows a message and sets fb_DataOK to False.
        On Error GoTo L3

        ' Checked again before each block; a checked project box leaves the sub before fb_DataOK
        ' is assigned, so the flag keeps its earlier value.
        If frmMainUpdate.DefInstance.ChkProject.CheckState = System.Windows.Forms.CheckState.Checked Then Exit Sub
        ' The same test repeats at each label, so an unchecked BPR box skips all three blocks and
        ' falls through to lblSkip, which still reports success.
        If frmMainUpdate.DefInstance.ChkBPR.CheckState = System.Windows.Forms.CheckState.Unchecked Then GoTo lblExpense

        ifsCount = 0

        If sSQLBud = "" Then GoTo lblExpense
        If rsBudgetCount <= 0 Then GoTo lblExpense 'no data ...skips

        iCount = 0
        Dim GetMyDataCommand As OleDbCommand
        Dim MyDataReader As OleDb.OleDbDataReader
        ' The reader holds cnGlobal, which must already be open, and is closed before the next
        ' block opens its own reader on the same connection.
        GetMyDataCommand = New OleDbCommand(sSQLBud, cnGlobal)
        MyDataReader = GetMyDataCommand.ExecuteReader()

        ' Block layout: an opening tag, every field prefixed by a tab with no row separator, then
        ' a tab and a closing tag. For example, two rows give "<B>", 18 tab-prefixed fields, a tab
        ' and "<B/>", so a reader must split on tabs and take nine fields per row.
        MyDataBudget = ""
        'budget ..line  01

        MyDataBudget = MyDataBudget & "<B>"

        Do While MyDataReader.Read()
            ' Concatenating with "" turns a DBNull column into an empty field, so each row always
            ' adds exactly nine fields.
            MyDataBudget = MyDataBudget + (vbTab & MyDataReader("BudgetID") & "")
            MyDataBudget = MyDataBudget + (vbTab & MyDataReader("BudgetGroupDesc") & "")
            MyDataBudget = MyDataBudget + (vbTab & MyDataReader("FSID") & "")
            MyDataBudget = MyDataBudget + (vbTab & MyDataReader("BudgetMiscAmt") & "")
            MyDataBudget = MyDataBudget + (vbTab & MyDataReader("EmployeeID") & "")
            MyDataBudget = MyDataBudget + (vbTab & MyDataReader("Status") & "")
            MyDataBudget = MyDataBudget + (vbTab & MyDataReader("QBLinkID") & "")
            MyDataBudget = MyDataBudget + (vbTab & MyDataReader("FSExpID") & "")
            MyDataBudget = MyDataBudget + (vbTab & MyDataReader("IsEstimate") & "")

            iCount = iCount + 1
            objProg.Refresh()
            ' The "of" total is the preset rsBudgetCount, not a count taken from the reader, so
            ' the label can differ from the rows actually read.
            objProg.UltraLabel1.Text = "Writing Budget Details " & CStr(iCount) & " of " & rsBudgetCount
            ' Only this block drives the progress bar; the activity and expense loops update the
            ' label alone.
            objProg.UltraProgressBar1.Value = iCount
        Loop

        MyDataBudget = MyDataBudget & vbTab & "<B/>"
        MyDataReader.Close()
        MyDataReader = Nothing
        GetMyDataCommand.Dispose()
lblExpense:
        If frmMainUpdate.DefInstance.ChkProject.CheckState = System.Windows.Forms.CheckState.Checked Then Exit Sub
        If frmMainUpdate.DefInstance.ChkBPR.CheckState = System.Windows.Forms.CheckState.Unchecked Then GoTo lblBudgetActivity

        If sSQLBudA = "" Then GoTo lblBudgetActivity
        If rsBudgetACount <= 0 Then GoTo lblBudgetActivity 'no data ...skips

        iCount = 0
        Dim GetMyDataCommandA As OleDbCommand
        Dim MyDataReaderA As OleDb.OleDbDataReader
        GetMyDataCommandA = New OleDbCommand(sSQLBudA, cnGlobal)
        MyDataReaderA = GetMyDataCommandA.ExecuteReader()

        MyDataBudgetActivity = ""

        MyDataBudgetActivity = MyDataBudgetActivity & "<BA>"

        Do While MyDataReaderA.Read()
            ' DBNull.ToString yields an empty string, so a null BAID still takes up a field.
            MyDataBudgetActivity = MyDataBudgetActivity & vbTab & MyDataReaderA("BAID").ToString
            MyDataBudgetActivity = MyDataBudgetActivity + (vbTab & MyDataReaderA("BudgetID") & "")
            MyDataBudgetActivity = MyDataBudgetActivity + (vbTab & MyDataReaderA("EmployeeID") & "")
            MyDataBudgetActivity = MyDataBudgetActivity + (vbTab & MyDataReaderA("BADescription") & "")
            ' Rate and hours send "0" instead of an empty field when null, so these numeric
            ' columns always carry a number; each activity row has eleven fields.
            If IsDBNull(MyDataReaderA("BARate")) Then
                MyDataBudgetActivity = MyDataBudgetActivity & vbTab & "0"
            Else
                MyDataBudgetActivity = MyDataBudgetActivity + (vbTab & MyDataReaderA("BARate") & "")
            End If
            If IsDBNull(MyDataReaderA("BAHours")) Then
                MyDataBudgetActivity = MyDataBudgetActivity & vbTab & "0"
            Else
                MyDataBudgetActivity = MyDataBudgetActivity + (vbTab & MyDataReaderA("BAHours") & "")
            End If

            MyDataBudgetActivity = MyDataBudgetActivity + (vbTab & MyDataReaderA("EGID") & "")
            MyDataBudgetActivity = MyDataBudgetActivity + (vbTab & MyDataReaderA("AGID") & "")
            MyDataBudgetActivity = MyDataBudgetActivity + (vbTab & MyDataReaderA("ActivityID") & "")
            MyDataBudgetActivity = MyDataBudgetActivity + (vbTab & MyDataReaderA("QBLinkID") & "")
            MyDataBudgetActivity = MyDataBudgetActivity + (vbTab & MyDataReaderA("PercentComplete") & "")

            iCount = iCount + 1
            objProg.Refresh()
            ' The total shown comes from the preset rsBudgetACount.
            objProg.UltraLabel1.Text = "Writing Budget Activity Details " & CStr(iCount) & " of " & rsBudgetACount
        Loop

        ' Closed the same way as the budget block, with a tab before the closing tag.
        MyDataBudgetActivity = MyDataBudgetActivity & vbTab & "<BA/>"
        MyDataReaderA.Close()
        MyDataReaderA = Nothing
        GetMyDataCommandA.Dispose()
lblBudgetActivity:
        If frmMainUpdate.DefInstance.ChkProject.CheckState = System.Windows.Forms.CheckState.Checked Then Exit Sub
        If frmMainUpdate.DefInstance.ChkBPR.CheckState = System.Windows.Forms.CheckState.Unchecked Then GoTo lblBudgetExpense

        If sSQLBudE = "" Then GoTo lblBudgetExpense
        If rsBudgetECount <= 0 Then GoTo lblBudgetExpense 'no data ...skips

        iCount = 0
        Dim GetMyDataCommandE As OleDbCommand
        Dim MyDataReaderE As OleDb.OleDbDataReader
        GetMyDataCommandE = New OleDbCommand(sSQLBudE, cnGlobal)
        MyDataReaderE = GetMyDataCommandE.ExecuteReader()

        MyDataBudgetExpense = ""

        ' Each expense row adds fifteen tab-prefixed fields between "<BE>" and "<BE/>".
        MyDataBudgetExpense = MyDataBudgetExpense & "<BE>"

        Do While MyDataReaderE.Read()
            MyDataBudgetExpense = MyDataBudgetExpense & vbTab & MyDataReaderE("BEID").ToString
            MyDataBudgetExpense = MyDataBudgetExpense + (vbTab & MyDataReaderE("BudgetID") & "")
            MyDataBudgetExpense = MyDataBudgetExpense + (vbTab & MyDataReaderE("ExpID") & "")
            MyDataBudgetExpense = MyDataBudgetExpense + (vbTab & MyDataReaderE("BEDescription") & "")
            ' The amount, units, markup and three tax rates each become "0" when null, while the
            ' text and ID columns become empty fields.
            If IsDBNull(MyDataReaderE("BEAmt")) Then
                MyDataBudgetExpense = MyDataBudgetExpense & vbTab & "0"
            Else
                MyDataBudgetExpense = MyDataBudgetExpense + (vbTab & MyDataReaderE("BEAmt") & "")
            End If

            If IsDBNull(MyDataReaderE("BEUnits")) Then
                MyDataBudgetExpense = MyDataBudgetExpense & vbTab & "0"
            Else
                MyDataBudgetExpense = MyDataBudgetExpense + (vbTab & MyDataReaderE("BEUnits") & "")
            End If

            If IsDBNull(MyDataReaderE("BEMarkup")) Then
                MyDataBudgetExpense = MyDataBudgetExpense & vbTab & "0"
            Else
                MyDataBudgetExpense = MyDataBudgetExpense + (vbTab & MyDataReaderE("BEMarkup") & "")
            End If

            If IsDBNull(MyDataReaderE("BETax1_Rate")) Then
                MyDataBudgetExpense = MyDataBudgetExpense & vbTab & "0"
            Else
                MyDataBudgetExpense = MyDataBudgetExpense + (vbTab & MyDataReaderE("BETax1_Rate") & "")
            End If

            If IsDBNull(MyDataReaderE("BETax2_Rate")) Then
                MyDataBudgetExpense = MyDataBudgetExpense & vbTab & "0"
            Else
                MyDataBudgetExpense = MyDataBudgetExpense + (vbTab & MyDataReaderE("BETax2_Rate") & "")
            End If

            If IsDBNull(MyDataReaderE("BETax3_Rate")) Then
                MyDataBudgetExpense = MyDataBudgetExpense & vbTab & "0"
            Else
                MyDataBudgetExpense = MyDataBudgetExpense + (vbTab & MyDataReaderE("BETax3_Rate") & "")
            End If

            MyDataBudgetExpense = MyDataBudgetExpense + (vbTab & MyDataReaderE("XGID") & "")
            MyDataBudgetExpense = MyDataBudgetExpense + (vbTab & MyDataReaderE("QBLinkID") & "")
            MyDataBudgetExpense = MyDataBudgetExpense + (vbTab & MyDataReaderE("EmployeeID") & "")
            MyDataBudgetExpense = MyDataBudgetExpense + (vbTab & MyDataReaderE("EGID") & "")
            MyDataBudgetExpense = MyDataBudgetExpense + (vbTab & MyDataReaderE("PercentComplete") & "")

            iCount = iCount + 1
            objProg.Refresh()
            ' The total shown comes from the preset rsBudgetECount.
            objProg.UltraLabel1.Text = "Writing Budget Expense Details " & CStr(iCount) & " of " & rsBudgetECount
        Loop

        MyDataBudgetExpense = MyDataBudgetExpense & vbTab & "<BE/>"
        MyDataReaderE.Close()
        MyDataReaderE = Nothing
        GetMyDataCommandE.Dispose()
lblBudgetExpense:
        If frmMainUpdate.DefInstance.ChkBPR.CheckState = System.Windows.Forms.CheckState.Unchecked Then GoTo lblSkip
lblSkip:
        ' Reached only when ChkProject was unchecked at every check, whether or not any block was
        ' built.
        fb_DataOK = True

        Exit Sub
L3:
        ' Error 94 (invalid use of Null) resumes at the statement after the failing one, so that
        ' statement's text is not appended and building goes on.
        If Err.Number = 94 Then
            Resume Next
        End If
        ' Readers for blocks not yet reached are still Nothing, so only the ones that were opened
        ' get closed.
        If MyDataReader IsNot Nothing Then MyDataReader.Close()
        If MyDataReaderA IsNot Nothing Then MyDataReaderA.Close()
        If MyDataReaderE IsNot Nothing Then MyDataReaderE.Close()
        MsgBox("Error number " & Err.Number & " occurred in sending Budget Details Information. ", MsgBoxStyle.OkOnly, "Error")
        fb_DataOK = False
        ' Resuming at L4 clears the error state and ends the sub; fb_DataOK stays False.
        Resume L4
L4:
1000:
        On Error Resume Next
    End Sub

    ''' <summary>
    ''' Returns True only when the character right after the first pipe in the supervisor's module 0
    ''' settings is "1". For example, the built-in supervisor default "SUPERVISOR|0|1|..." yields
    ''' "0" and so False. An error return from gf_getSecuritySettings leaves by Exit Try without
    ''' assigning a value, so the result is False.
    ''' </summary>
    Public Function isSecurityOn() As Boolean
        Dim sResult As String
        Dim sErrMsg As String
        Try

            Dim moduleID As Integer = 0
            Dim empID As String = "SUPERVISOR"

            Dim iReturn As Integer = gf_getSecuritySettings(moduleID, empID, sResult, sErrMsg)

            'Return False if we encounter an error
            If iReturn <> 0 Then Exit Try
            ' No pipe means the string has no flag to read, such as an empty result, so security
            ' counts as off.
            Dim pos As Integer = sResult.IndexOf("|")
            If pos < 0 Then
                isSecurityOn = False
                Exit Function
            End If
            ' If the pipe is the last character, Substring throws; a non-numeric character makes
            ' CDbl throw. Both end in the Catch and return False.
            Dim superSecurity As String = sResult.Substring(pos + 1, 1)
            If CDbl(superSecurity) = 1 Then
                isSecurityOn = True
            Else
                isSecurityOn = False
            End If
        Catch ex As Exception
            ' Any exception is passed to the shared handler, and the result is forced to False.
            gp_ExceptionHandler(ex, False, "VelroVio eTools 2008", True)
            isSecurityOn = False
        End Try
    End Function

    'Returns the Users security setting based on the moduleID passed
    'moduleid:
    '         componentActive = (tokenArray(0) = "1")
    '         adminActive = (tokenArray(1) = "1")
    '         reportActive = (tokenArray(2) = "1")
    '         currentClientActive = (tokenArray(4) = "1")
    '         mainTabActive = (tokenArray(3) = "1")
    '         clientRecordsActive = (tokenArray(5) = "1")
    '         fileMenuItemActive = (tokenArray(6) = "1")
    '         deleteClientActive = (tokenArray(7) = "1")
    '         costModuleActive = (tokenArray(8) = "1")
    '         projectRecorsActive = (tokenArray(9) = "1")
    '         updateMenuItemActive = (tokenArray(11) = "1")
    '         reportMenuItemActive = (tokenArray(12) = "1")
    '         saveToTextActive = (tokenArray(18) = "1")
    '         editMenuItemActive = (tokenArray(28) = "1")
    '         timeRecordsActive = (tokenArray(29) = "1")
    '         utilitiesMenuItemActive = (tokenArray(30) = "1")
    'EmpID:
    'Gets security settings for the user passed in. Assumes a proper EmpID
    'strErrMsg returns the error message, if any
    'ConnectString:
    'Connects to the necessary database if supplied, else uses the global connect string
    'RETURNS:   0 if successful, 1 if error

    Public Function gf_getSecuritySettings(ByVal moduleID As Integer, ByVal EmpID As String, ByRef strResult As String, ByRef strErrMsg As String, Optional ByVal ConnectString As String = "") As Integer
        Dim SQLstr As String
        Dim TheStr As String
        Dim TheCommand As OleDbCommand

        ' ModuleID is an Integer and goes into the text directly, while EmpID is bound to the
        ' positional "?". OleDb matches parameters by order, so the "@EmployeeID" name is not what
        ' links them.
        SQLstr = "SELECT Settings FROM SecurityTable WHERE ModuleID="
        SQLstr &= moduleID & " AND EmployeeID=?;"

        'Check if a connect string was supplied
        If ConnectString = "" Then
            ' An empty ConnectString, the default, falls back to the global gs_ConnectString.
            ConnectString = gs_ConnectString
        End If
        ' Each call opens its own connection outside the Try, so a failed Open propagates to the
        ' caller instead of returning 1; isSecurityOn's Catch covers that case.
        Dim objConnection As New OleDbConnection
        With objConnection
            .ConnectionString = ConnectString
            .Open()
        End With

        Try
            TheCommand = New OleDbCommand(SQLstr, objConnection)
            TheCommand.Parameters.AddWithValue("@EmployeeID", EmpID)
            ' ExecuteScalar returns the Settings column of the first matching row, or Nothing when
            ' no row matches; the next line maps Nothing to "".
            strResult = CStr(TheCommand.ExecuteScalar())
            If strResult Is Nothing Then strResult = ""
            ' Only module 0 rows are transformed; rows for other modules are returned exactly as
            ' stored.
            If strResult <> "" Then
                If moduleID = 0 Then
                    ' The text before the first pipe is decrypted and the rest, starting with that
                    ' pipe, is kept. For example, "abc|1|0|" becomes DoDecrypt("abc") trimmed
                    ' followed by "|1|0|". A module 0 row with no pipe makes Substring(0, -1)
                    ' throw, so the call returns 1.
                    strFirstBit = strResult.Substring(0, strResult.IndexOf("|"))
                    TheStr = strResult.Remove(0, strResult.IndexOf("|"))
                    strFirstBit = DoDecrypt(strFirstBit)
                    strResult = strFirstBit.Trim & TheStr.Trim
                End If
            ElseIf EmpID.Trim.ToUpper = "SUPERVISOR" Then
                strResult = gf_getDefaultSecuritySettings(EmpID, "S", moduleID)
            Else
                strResult = gf_getDefaultSecuritySettings(EmpID, "H", moduleID)
            End If

            'Clean up
            TheCommand = Nothing
            objConnection.Close()
            objConnection = Nothing

            ' 0 signals success; callers test this return value, not strErrMsg.
            gf_getSecuritySettings = 0
        Catch ex As Exception
            ' On failure the message and stack trace are returned together, strResult is cleared
            ' and 1 is returned.
            strErrMsg = ex.Message & vbCrLf & "(" & ex.StackTrace & ")" & vbCrLf
            strResult = String.Empty
            Return 1
        Finally
            ' Runs on both paths. Closing the connection again after the success-path Close is
            ' harmless for an OleDbConnection.
            If TheCommand IsNot Nothing Then TheCommand = Nothing
            If objConnection IsNot Nothing Then objConnection.Close()
        End Try
    End Function
    ''' <summary>
    ''' Returns a pipe-separated string of "1"/"0" flags for the given level and module. The flag
    ''' count varies by module, and module 0 is prefixed by empID as its first field. Only "S" and
    ''' "H" with moduleID 0 to 31 assign a value. Any other level, including "M" and "L" whose inner
    ''' Select blocks are empty, or any other module, returns Nothing.
    ''' </summary>
    Public Function gf_getDefaultSecuritySettings(ByVal empID As String, ByVal level As String, ByVal moduleID As Integer) As String
        ' Trimming and upper-casing let "s" or " H " select the same branch as "S" or "H".
        Select Case level.Trim.ToUpper

            Case "S" ' supervisor defaults
                Select Case moduleID
                    Case 0
                        ' The first flag after empID is 0 here, so a supervisor with no stored
                        ' module 0 row makes isSecurityOn return False.
                        gf_getDefaultSecuritySettings = empID & "|0|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|"
                    Case 1
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|1|1|1|1|1|"
                    Case 2
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|"
                    Case 3
                        gf_getDefaultSecuritySettings = "1|1|1|"
                    Case 4
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|1|1|1|1|1|"
                    Case 5
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|1|1|"
                    Case 6
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|1|1|1|1|1|1|1|1|"
                    Case 7
                        gf_getDefaultSecuritySettings = "1|1|"
                    Case 8
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|"
                    Case 9
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|1|1|1|1|1|"
                    Case 10
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|"
                    Case 11
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|"
                    Case 12
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|"
                    Case 13
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|1|1|1|"
                    Case 14
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|1|"
                    Case 15
                        gf_getDefaultSecuritySettings = "1|1|"
                    Case 16
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|1|1|1|1|1|1|"
                    Case 17
                        gf_getDefaultSecuritySettings = "1|1|1|1|"
                    Case 18
                        gf_getDefaultSecuritySettings = "1|1|1|1|"
                    Case 19
                        gf_getDefaultSecuritySettings = "1|1|1|1|"
                    Case 20
                        gf_getDefaultSecuritySettings = "1|1|1|1|"
                    Case 21
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|1|1|1|1|1|"
                    Case 22
                        gf_getDefaultSecuritySettings = "1|1|1|1|"
                    Case 23
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|1|"
                    Case 24
                        gf_getDefaultSecuritySettings = "1|"  'unit Tab
                    Case 25
                        gf_getDefaultSecuritySettings = "1|"  'Calendar BPR
                    Case 26
                        gf_getDefaultSecuritySettings = "1|1|"  'Defaults
                    Case 27
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|1|1|1|1|1|1|1|"
                    Case 28
                        gf_getDefaultSecuritySettings = "1|1|1|1|1"
                    Case 29
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|"
                    Case 30
                        gf_getDefaultSecuritySettings = "1|1|"
                    Case 31
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|"


                End Select

            ' Apart from its comments, this set matches the supervisor set except for module 0's
            ' first flag and the 0 flags in modules 8, 10 and 28.
            Case "H" ' default settings for employees other than supervisor

                Select Case moduleID
                    Case 0
                        ' The first flag after empID is 1, unlike the supervisor default.
                        gf_getDefaultSecuritySettings = empID & "|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|"
                    Case 1
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|1|1|1|1|1|"
                    Case 2
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|"
                    Case 3
                        gf_getDefaultSecuritySettings = "1|1|1|"
                    Case 4
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|1|1|1|1|1|"
                    Case 5
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|1|1|"
                    Case 6
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|1|1|1|1|1|1|1|1|"
                    Case 7
                        gf_getDefaultSecuritySettings = "1|1|" 'Client
                    Case 8
                        ' The fourteenth flag (index 13) is 0; every other flag is 1.
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|1|1|1|1|1|1|1|0|1|1|1|" 'Project
                    Case 9
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|1|1|1|1|1|" 'Employee
                    Case 10
                        ' The fifteenth flag (index 14) is 0; every other flag is 1.
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|1|1|1|1|1|1|1|1|0|1|1|" 'Account
                    Case 11
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|" 'Finmgmt
                    Case 12
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|" 'BudgetGroup
                    Case 13
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|1|1|1|" 'Expenses
                    Case 14
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|1|" 'Papers/vehicles
                    Case 15
                        gf_getDefaultSecuritySettings = "1|1|" 'unit Tab
                    Case 16
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|1|1|1|1|1|1|" 'analysis
                    Case 17
                        gf_getDefaultSecuritySettings = "1|1|1|1|"
                    Case 18
                        gf_getDefaultSecuritySettings = "1|1|1|1|"
                    Case 19
                        gf_getDefaultSecuritySettings = "1|1|1|1|"
                    Case 20
                        gf_getDefaultSecuritySettings = "1|1|1|1|"
                    Case 21
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|1|1|1|1|1|"
                    Case 22
                        gf_getDefaultSecuritySettings = "1|1|1|1|"
                    Case 23
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|1|" 'Setup
                    Case 24
                        gf_getDefaultSecuritySettings = "1|"  'unit Tab
                    Case 25
                        gf_getDefaultSecuritySettings = "1|"  'Calendar BPR
                    Case 26
                        gf_getDefaultSecuritySettings = "1|1|"  'Defaults
                    Case 27
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|1|1|1|1|1|1|1|1|"
                    Case 28
                        ' The first flag is 0 here, while the supervisor set has 1 in that place.
                        gf_getDefaultSecuritySettings = "0|1|1|1|1"
                    Case 29
                        gf_getDefaultSecuritySettings = "1|1|1|1|1| "
                    Case 30
                        gf_getDefaultSecuritySettings = "1|1|"
                    Case 31
                        gf_getDefaultSecuritySettings = "1|1|1|1|1|"


                End Select

            ' No module has a case here, so this level always returns Nothing.
            Case "M" 'minimum security settings

                Select Case moduleID
                End Select

            ' Like "M", this level has no module cases and always returns Nothing.
            Case "L" 'least allowable security settings

                Select Case moduleID
                End Select

        End Select

    End Function
End Module
