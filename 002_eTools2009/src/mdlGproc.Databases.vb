' Opens, validates and switches the shared database connection between an Access file and a SQL
' Server catalog, and reads and writes settings rows through it. Opening runs from
' gp_SelectDatabase to gf_FiveOptionDialog, then to fp_OpenAccessDB or to fp_openSQLDB and
' fp_openSQLDialog. Each of these validates through ValidateDataFile and, on a result of 0, puts
' the earlier database back. All members share cnGlobal, gs_DBDir, gs_DataProvider,
' gs_ConnectString and values under the application's registry key, so closing the connection,
' rewriting its string and reopening it must happen in that order. The query helpers expect
' cnGlobal to be configured already.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.IO

Partial Module mdlGproc
    ''' <summary>
    ''' Set by gf_checkversion3SQL to the VersionNum of the last row it reads; it keeps its earlier
    ''' value when the query returns no row.
    ''' </summary>
    Public gs_versionNum As String

    ''' <summary>
    ''' Writes one employee's settings for one module as an upsert: a select on the same command
    ''' object decides between update and insert. Returns 0 on success and 1 on failure; only a
    ''' failure sets strErrMsg, to the message followed by the stack trace. Needs cnGlobal to be
    ''' open.
    ''' </summary>
    Public Function gf_setSecuritySettings(ByVal moduleID As Integer, ByVal EmpId As String, ByVal strSettings As String, ByRef strErrMsg As String) As Integer
        Dim lrs_Security As OleDb.OleDbDataReader
        Dim lcmd_Security As OleDb.OleDbCommand
        Dim ls_SQL As String
        Dim ls_Insert As String
        Dim ls_update As String
        Dim lint_Flag As Integer
        Const [module] As String = "mdlGproc.gf_setSecuritySettings()"

        ' moduleID is an Integer and is joined into the text, while the employee ID goes through a
        ' positional ? parameter.
        ls_SQL = "Select * from SecurityTable where ModuleID="
        ls_SQL = ls_SQL & moduleID
        ls_SQL = ls_SQL & " and EmployeeId=?"

        ls_Insert = "Insert into SecurityTable(ModuleID,EmployeeID,Settings) values("
        ls_Insert = ls_Insert & moduleID & ","
        ls_Insert = ls_Insert & "?,"
        ls_Insert = ls_Insert & "?)"

        ls_update = "Update SecurityTable set Settings=?"
        ls_update = ls_update & " where EmployeeId=?"
        ls_update = ls_update & " and ModuleID="
        ls_update = ls_update & moduleID & ""
        Try
            lcmd_Security = New OleDb.OleDbCommand(ls_SQL, cnGlobal)
            ' OleDb binds parameters by position, not by name, so the order they are added must
            ' follow the order of the ? marks.
            lcmd_Security.Parameters.AddWithValue("@EmployeeId", EmpId & "")
            lrs_Security = lcmd_Security.ExecuteReader()
            If lrs_Security.Read Then
                ' The reader is closed first so the connection is free to run the next command on
                ' it.
                lrs_Security.Close()
                lcmd_Security.CommandText = ls_update
                ' The reused command still holds the select's parameter, so it is cleared.
                ' Settings is added before EmployeeId to match "set Settings=? where
                ' EmployeeId=?".
                lcmd_Security.Parameters.Clear()
                lcmd_Security.Parameters.AddWithValue("@Settings", strSettings & "")
                lcmd_Security.Parameters.AddWithValue("@EmployeeId", EmpId & "")
                Try
                    lcmd_Security.ExecuteNonQuery()
                    lint_Flag = 0
                Catch ex As Exception
                    lint_Flag = 1
                    strErrMsg = ex.Message & vbCrLf & "(" & ex.StackTrace & ")" & vbCrLf
                End Try
            Else
                lrs_Security.Close()
                lcmd_Security.CommandText = ls_Insert
                ' The insert lists EmployeeID before Settings, so the parameters go in the reverse
                ' of the update branch's order.
                lcmd_Security.Parameters.Clear()
                lcmd_Security.Parameters.AddWithValue("@EmployeeId", EmpId & "")
                lcmd_Security.Parameters.AddWithValue("@Settings", strSettings & "")
                Try
                    lcmd_Security.ExecuteNonQuery()
                    lint_Flag = 0
                Catch ex As Exception
                    lint_Flag = 1
                    strErrMsg = ex.Message & vbCrLf & "(" & ex.StackTrace & ")" & vbCrLf
                End Try
            End If
            lcmd_Security = Nothing
        Catch ex As Exception
            strErrMsg = ex.Message & vbCrLf & "(" & ex.StackTrace & ")" & vbCrLf
            lint_Flag = 1
        Finally
            ' Covers a failure in ExecuteReader or earlier, where the reader or command was not
            ' yet released.
            If Not lrs_Security Is Nothing Then lrs_Security.Close()
            If Not lcmd_Security Is Nothing Then lcmd_Security.Dispose()
        End Try
        gf_setSecuritySettings = lint_Flag

    End Function

    ''' <summary>
    ''' Returns True (-1 as an Integer) only when Miscellaneous.VersionNum trims to "10.00", and
    ''' False (0) otherwise. On the first error code it checks, it rebuilds the connection from the
    ''' registry, reads a stored password from BQSTable, reopens cnGlobal and jumps back to
    ''' CheckVersion. Other error codes show a warning and end the function with 0. filetocheck
    ''' appears only in messages.
    ''' </summary>
    Public Function gf_checkversion3SQL(ByRef filetocheck As String) As Integer

        '' This function is used to check if a database needs
        '' to be converted before being used.
        ''
        On Error GoTo DbError
        Const [module] As String = "mdlGProc.gf_checkversion3SQL()"
        Dim cmd As New OleDb.OleDbCommand
        Dim rs_temp As OleDb.OleDbDataReader

        Dim ConnectInt As Short
        Dim sDbVersionNum As String
        Dim vbErrMessage As String
        Dim lCon As OleDb.OleDbConnection

        ' Called before the CheckVersion label, so a retry reuses the cnGlobal reopened in the
        ' handler instead of calling this again.
        gp_cnGlobal(True, "")
CheckVersion:
        With cmd
            .Connection = cnGlobal
            .CommandType = CommandType.Text

            .CommandText = ("SELECT Miscellaneous.VersionNum From Miscellaneous;")
            rs_temp = .ExecuteReader
        End With

        ' Each row overwrites the last, so the last row wins. With no row, sDbVersionNum stays
        ' Nothing; Trim(Nothing) gives "", which turns into "Unknown" and fails the check.
        Do While rs_temp.Read
            sDbVersionNum = rs_temp("versionNum")
            gs_versionNum = rs_temp("versionNum")
        Loop

        rs_temp.Close()
        rs_temp = Nothing
        cmd.Dispose()
        cmd = Nothing

        If Trim(sDbVersionNum) = "" Then
            sDbVersionNum = "Unknown"
        End If
        ' For example " 10.00 " passes, while "10.0" or "Unknown" returns False.
        If sDbVersionNum.Trim <> "10.00" Then
            gf_checkversion3SQL = False
            Exit Function
        Else
            GoTo CorrectVersion
        End If
CorrectVersion:
        gf_checkversion3SQL = True
        Exit Function

DbError:
        ' ConnectInt starts at 0 and keeps its value across retries, because they stay inside this
        ' call. Errors one to four reconnect, taking it to 4, and the fifth matching error shows
        ' the message and exits.
        If Err.Number = -2147217843 Then
            If ConnectInt > 3 Then
                Dim vbErrorMessage As String
                vbErrorMessage = MsgBox("Unable to open the database. Incorrect userid or password", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "eTools")
                Exit Function
            End If
            ConnectInt = ConnectInt + 1
            ' Resume clears the error state, so the lines below run as ordinary code and a new
            ' error enters DbError again.
            Resume 222
222:
            Dim sRegKey As String = "Software\BRINOMEX\" & gs_BQKey
            ' Any registry value other than "0" selects integrated Windows authentication; only
            ' "0" selects the fixed SQL login.
            If gf_GetfromReg(sRegKey, "UseWinAuth") <> "0" Then
                gs_ConnectString = "Provider=SQLOLEDB;Data Source=" & Trim(gs_ServerName) & ";" & "Initial Catalog=" & Trim(gs_InitialCatalog) & ";" & _
                                    "Integrated Security = SSPI;"
            Else
                gs_ConnectString = "Provider=SQLOLEDB;Data Source=" & Trim(gs_ServerName) & ";" & "Initial Catalog=" & Trim(gs_InitialCatalog) & ";" & _
                                    "User ID= BillQuickGuest;Password=Guest"
            End If
            ' A separate connection reads the stored password, so cnGlobal is not touched until
            ' the new connection string is ready.
            lCon = New OleDb.OleDbConnection(gs_ConnectString)
            lCon.Open()

            With cmd
                .Connection = lCon
                .CommandType = CommandType.Text

                .CommandText = ("Select ParamValue from BQSTable where ParamName = 'BQDBPassword'")
                rs_temp = .ExecuteReader

            End With

            ' Only the first row is used, because the GoTo leaves the loop. The registry gets the
            ' value as stored before DoDecrypt. The new string pairs gs_DBUserid with the
            ' decrypted value.
            Do While rs_temp.Read
                gs_DBPassword = rs_temp("ParamValue") & ""
                DeclareRegistry.gp_WritetoReg("\Software\BRINOMEX\" & gs_BQKey, "SQLsaPwd", gs_DBPassword)
                gs_DBPassword = DoDecrypt(gs_DBPassword)
                gs_ConnectString = "Provider=SQLOLEDB;Data Source=" & Trim(gs_ServerName) & ";" & "Initial Catalog=" & Trim(gs_InitialCatalog) & ";" & _
                                    "User ID=" & Trim(gs_DBUserid) & ";Password=" & Trim(gs_DBPassword)
                rs_temp.Close()
                lCon.Close()
                If cnGlobal.State = ConnectionState.Open Then cnGlobal.Close()
                cnGlobal.ConnectionString = gs_ConnectString
                cnGlobal.Open()
                GoTo CheckVersion
            Loop

            rs_temp.Close()
            rs_temp = Nothing
            cmd.Dispose()
            cmd = Nothing
            If lCon.State = ConnectionState.Open Then lCon.Close()
        End If
        ' Reached when no password row is found and for every other error code; 0 is kept while
        ' the message branches below run.
        gf_checkversion3SQL = False


        ' Each branch below shows a warning and resumes at gotoCheckversion3, which ends the
        ' function with the 0 set above. The third code ends it with no message.
        If Err.Number = 3356 Then
            vbErrMessage = " An error was detected while trying to open the Database." & vbNewLine
            vbErrMessage = vbErrMessage & " Seems like the Database is open Exclusively by another user" & vbNewLine
            vbErrMessage = vbErrMessage & " Error reported by Data Engine is:" & vbNewLine
            vbErrMessage = vbErrMessage & ErrorToString(Err.Number)
            vbErrMessage = MsgBox(vbErrMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "WARNING")
            Resume gotoCheckversion3
        End If

        If Err.Number = -2147467259 Then
            vbErrMessage = ("eTools can not locate your database on [" + gs_ServerName + "] SQL Server.." + vbNewLine)
            vbErrMessage = vbErrMessage + " Database Name : " + filetocheck + vbNewLine
            vbErrMessage = MsgBox(vbErrMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "WARNING")
            Resume gotoCheckversion3
        End If

        If Err.Number = -2147217865 Then
            Resume gotoCheckversion3
        End If

        If Err.Number <> 3356 And Err.Number <> 3024 Then
            vbErrMessage = ("eTools can not open your database..." + vbNewLine)
            vbErrMessage = vbErrMessage + " Database Name: " + filetocheck + vbNewLine
            vbErrMessage += (" Error reported by Data Engine is:" + vbNewLine)
            vbErrMessage = vbErrMessage + ErrorToString(Err.Number) + vbNewLine
            vbErrMessage = MsgBox(vbErrMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "WARNING")
            Resume gotoCheckversion3
        End If

gotoCheckversion3:
        On Error Resume Next

    End Function
    ''' <summary>
    ''' Runs only when gs_DataProvider is not "SQL". It appends sMessage, mPath and mFileName as
    ''' three CRLF-separated lines to gs_DBDir with its last three characters replaced by "ldb", so
    ''' C:\Data\co.mdb becomes C:\Data\co.ldb. It first calls gp_cnGlobal(False, "") when cnGlobal
    ''' is open. On Error Resume Next ignores any failure to write.
    ''' </summary>
    Public Sub WriteToLogFile(ByVal sMessage As String, ByVal LogType As EventLogEntryType, ByVal mPath As String, ByVal mFileName As String)
        '' Appends the entry to the .ldb file beside an Access database.
        On Error Resume Next

        If cnGlobal.State = ConnectionState.Open Then
            gp_cnGlobal(False, "")
        End If
        Dim ldbFile As String
        If gs_DataProvider.ToUpper <> "SQL" Then
            ldbFile = Left(gs_DBDir, Len(gs_DBDir) - 3) & "ldb"
            Dim objFileStream As New StreamWriter(ldbFile, True, System.Text.Encoding.Default)
            Dim mEventEntry As String = sMessage & Chr(13) & Chr(10) & mPath & Chr(13) & Chr(10) & mFileName
            objFileStream.WriteLine(mEventEntry)
            objFileStream.Close()
        End If

    End Sub
    ''' <summary>
    ''' KeyPress filter for a late-bound text box (it needs Text, SelectionStart and
    ''' SelectionLength) that takes a comma as the decimal separator. Control characters pass. A
    ''' second comma is dropped. Digits, one comma, and a minus typed at position 0 pass. Setting
    ''' KeyAscii to 0 drops any other key.
    ''' </summary>
    Public Sub gp_DoNumKeyPressFinland(ByRef t As Object, ByRef KeyAscii As Short)
        Dim iPos As Short

        If (KeyAscii < Asc(" ")) Then
            GoTo EventExitSub
        End If

        Select Case KeyAscii
            Case Asc(",")
                iPos = InStr(1, t.Text, ",")
                If iPos > 0 Then
                    KeyAscii = 0
                    GoTo EventExitSub
                End If
            Case Else
                ' The empty branches let the key through unchanged.
                If ((Asc("0") <= KeyAscii) And (KeyAscii <= Asc("9"))) Then
                ElseIf (KeyAscii = Asc("-") And t.SelectionStart = 0) Then
                ElseIf KeyAscii = Asc(",") Then
                Else
                    KeyAscii = 0
                End If
        End Select


        ' Drops any key when the character just after the selection is "-". With "-5" and the
        ' caret at 0, Mid(text, 1, 1) is "-", so "3" is dropped and nothing lands before the sign.
        If Mid(t.Text, t.SelectionStart + t.SelectionLength + 1, 1) = "-" Then KeyAscii = 0

EventExitSub:

    End Sub
    ''' <summary>
    ''' "Access" runs fp_OpenAccessDB and takes its result as the flag; "SQL" runs fp_openSQLDB and
    ''' leaves 0. Then OkPressed decides: True sets gs_UserID and gs_DBPwd to fixed values, and
    ''' otherwise the function returns 1.
    ''' </summary>
    Public Function gf_FiveOptionDialog(ByVal database As String) As Integer
        Const [module] As String = "mdlGproc.gf_FiveOptionDialog()"
        Dim lint_Flag As Integer = 0
        Dim fOption As New frmOptionDlg

        fOption.TopMost = True

        If database = "Access" Then
            lint_Flag = fp_OpenAccessDB()
        ElseIf database = "SQL" Then
            fp_openSQLDB()
        End If


        If fOption.OkPressed Then
            gs_UserID = "SUPERVISOR"
            gs_DBPwd = "admin"
        Else
            lint_Flag = 1
        End If

        gf_FiveOptionDialog = lint_Flag

    End Function
    ''' <summary>
    ''' Saves the current path, connection string and provider, then gets a new path from the dialog
    ''' or from dbDir. It does nothing, and returns 0, when the path is empty or matches gs_DBDir,
    ''' ignoring case and outer spaces. Otherwise it returns ValidateDataFile's result.
    ''' </summary>
    Public Function fp_OpenAccessDB(Optional ByVal skipFileDialog As Boolean = False, Optional ByVal dbDir As String = "") As Integer
        Const [module] = "mdlGMain.bas: fp_OpenAccessDB"
        Dim sDBDirectory As String = String.Empty
        Dim verNum As Integer
        Dim OrigDb As String
        Dim X As Integer
        Dim sDssn As String
        Dim sUser As String
        Dim sDB As String = String.Empty
        Dim s_Server As String = String.Empty
        Dim sDataBase As String = String.Empty
        sUser = String.Empty
        sDB = String.Empty
        s_Server = ""
        OrigDb = gs_DBDir
        sDssn = gs_ConnectString
        If gs_DataProvider = "SQL" Then
            sDBDirectory = ("SQL")
            If gs_InitialCatalog Is Nothing Then gs_InitialCatalog = ""
            sDB = gs_InitialCatalog
            If gs_ServerName Is Nothing Then gs_ServerName = ""
            s_Server = gs_ServerName
        Else
            sDBDirectory = ("JET")
            If gs_DBDir Is Nothing Then gs_DBDir = ""
            sUser = gs_DBDir
        End If
        ' DoEvents lets the UI repaint before and after the file dialog.
        System.Windows.Forms.Application.DoEvents()
        X = -1

        If skipFileDialog = False Then
            fs_dbdir = displayDialog(True)
        Else
            fs_dbdir = dbDir
        End If

        System.Windows.Forms.Application.DoEvents()
        If (fs_dbdir <> vbNullString) Then
            If fs_dbdir.Trim.ToUpper <> gs_DBDir.Trim.ToUpper Then
                Dim sDbExt As String
                gp_cnGlobal(False, "")
                ' The last three characters of the trimmed, lower-cased path pick the provider.
                ' "co.MDB" gives "mdb", which means Jet; "co.accdb" gives "cdb", which means SQL.
                sDbExt = Right(fs_dbdir.Trim.ToLower, 3)

                If sDbExt = "mdb" Then
                    gs_ChkDatabaseExt = "mdb"
                    gs_DataProvider = ("Jet")
                    gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "DataProvider", ("JET"))
                Else
                    gs_DataProvider = ("SQL")
                    gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "DataProvider", ("SQL"))
                End If
                verNum = ValidateDataFile(fs_dbdir)
                fp_OpenAccessDB = verNum
                System.Windows.Forms.Application.DoEvents()

                sDataBase = fs_dbdir
                gs_DBDir = fs_dbdir
                ' A result of 0 restores the earlier database. The provider the earlier database
                ' used decides how it is restored.
                If verNum = 0 Then
                    gs_DBDir = OrigDb
                    frmeToolsReceive.DefInstance.txtBQFile.Text = OrigDb
                    sDbExt = Right(fs_dbdir.Trim.ToLower, 3)
                    ' sDBDirectory holds the provider from before the switch. The Jet restore
                    ' rebuilds the Jet connection and goes on to logoff and the password dialog;
                    ' the SQL restore reloads the registry settings and skips to the exit.
                    If sDBDirectory = "JET" Then
                        gs_DataProvider = ("Jet")
                        gs_DBPwd = gf_GetPwd(gs_DBDir)
                        CheckPassword(gs_DBDir, gs_ConnectString)
                        gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gs_DBDir & ";Jet OLEDB:Database Password=" & gs_DBPwd
                        gp_WritetoReg("software\BRINOMEX\" & gs_BQKey, "Database", gs_DBDir & "")
                        cnGlobal.Close()
                        gf_checkversion2(gs_DBDir, "")
                        gp_GetCompanyInfo()
                        sDataBase = gs_DBDir
                        gs_TempDBDir = gs_DBDir
                    Else
                        gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "DataProvider", ("SQL"))
                        cnGlobal.Close()
                        gp_GetDBInfo("REG")
                        gp_GetCompanyInfo()
                        GoTo fp_OpenDBExit
                    End If
                End If

                If gs_ConnectString <> "" Then
                    gf_UserLog(gs_UserID, "LOGOFF")
                End If

                ' gs_TempDBDir changes here only in the Jet restore branch; otherwise the earlier
                ' value is written back.
                gp_WritetoReg("software\BRINOMEX\" & gs_BQKey, "Database", gs_TempDBDir)
                ' IIf turns the provider into "SQL" or "JET", so "Jet" is stored as "JET".
                gp_WritetoReg("software\BRINOMEX\" & gs_BQKey, "DataProvider", IIf(gs_DataProvider.ToUpper = "SQL", "SQL", "JET"))
                gs_SecurityOn = isSecurityOn()
                If (cnGlobal.State = ConnectionState.Closed) Then
                    cnGlobal.Open()
                End If
                gp_FillCustomLabelsArrays()
                fp_CustomLabelsOnNavigatorLoad()
                frmNavigator.DefInstance.Refresh()
                frmNavigator.DefInstance.StatusStrip1.Items(0).Text = gs_DBDir
                frmPassword.DefInstance.Hide()
                frmPassword.DefInstance.ShowDialog()
                ' gs_DBDir points at the new file while the labels, navigator and password
                ' dialog run. It then takes the value saved in sDataBase, the file now open.
                gs_DBDir = sDataBase
            End If
        End If

fp_OpenDBExit:
    End Function
    ''' <summary>
    ''' A blank query returns "" without running. On Error Resume Next means a failure, or ToString
    ''' on a Nothing result, leaves "". A DBNull value gives "", and a count of 3 gives "3".
    ''' </summary>
    Public Function gf_ExecuteQueryScalar(ByVal pString As String) As String
        '' executes a Scalar query and returns its value as a string

        gf_ExecuteQueryScalar = ""
        If pString.Trim = "" Then
            Exit Function
        End If

        On Error Resume Next
        Dim sValueScalar As Object
        Dim cmnd As OleDb.OleDbCommand
        gp_cnGlobal(True, "")
        cmnd = New OleDb.OleDbCommand
        With cmnd
            .Connection = cnGlobal
            .CommandType = CommandType.Text
            ' The timeout comes from a registry setting, with "100" seconds used when it is
            ' absent.
            .CommandTimeout = CInt(gf_GetRegSetting("BQ100", "GENERAL", "CommandTimeOut", "100"))
            .CommandText = pString
        End With

        sValueScalar = cmnd.ExecuteScalar

        gf_ExecuteQueryScalar = sValueScalar.ToString

        cmnd = Nothing

    End Function
    ''' <summary>
    ''' The tip appears only while the stored flag is not "0". The flag is set to "0" before the
    ''' message shows, so the tip appears once.
    ''' </summary>
    Public Sub fp_openSQLDB()
        Dim sMessage As String
        If gf_GetfromReg("Software\BRINOMEX\" & gs_BQKey, "OpenSQLFirstTime") <> "0" Then
            gp_WritetoReg("software\BRINOMEX\" & gs_BQKey, "OpenSQLFirstTime", "0")
            sMessage = "You are opening BillQuick SQL Database for the first time." & vbLf
            sMessage = sMessage & "It is recommended that you review the help file's 'BillQuick " & vbLf
            sMessage = sMessage & "Enterprise' Section prior to using SQL features of this product." & vbLf & vbLf
            MessageBox.Show(sMessage, "Tip", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If
        fp_openSQLDialog()
    End Sub
    ''' <summary>
    ''' Saves six registry values, then shows frmSSDB modally. When it does not succeed, the dialog
    ''' is disposed and nothing else changes. When it succeeds, the connection details go to the
    ''' registry, the catalog is validated, and a result of 0 puts the saved values back.
    ''' </summary>
    Public Function fp_openSQLDialog() As Object
        Dim verNum As Integer
        Dim fSSDB As New frmSSDB
        fSSDB.fromOpen = True
        Dim sOrigDb As String
        ' The stored settings that frmSSDB and the lines below overwrite, put back on refusal.
        Dim sRegKeys() As String = {"UseWinAuth", "DataSource", "DataProvider", "InitialCatalog", "SQLsaID", "SQLsaPwd"}
        Dim sOrigReg(sRegKeys.Length - 1) As String
        Dim i As Integer
        For i = 0 To sRegKeys.Length - 1
            sOrigReg(i) = gf_GetfromReg("Software\BRINOMEX\" & gs_BQKey, sRegKeys(i))
        Next
        Try
            fSSDB.ShowDialog()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
        End Try
        If Not fSSDB.success Then
            Cursor.Current = Cursors.Default
            fSSDB.Dispose()
        Else
            gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "DataSource", fSSDB.ServerName)
            gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "DataProvider", "SQL")
            gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "InitialCatalog", fSSDB.DataFileNameName)
            gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "SQLsaID", fSSDB.UserName)
            ' Only a non-empty password goes through DoEncrypt; an empty one is stored as "".
            If fSSDB.Passwd <> "" Then
                gp_WritetoReg("software\BRINOMEX\" & gs_BQKey, "SQLsaPwd", DoEncrypt(fSSDB.Passwd))
            Else
                gp_WritetoReg("software\BRINOMEX\" & gs_BQKey, "SQLsaPwd", "")
            End If
            fSSDB.Dispose()
            gp_cnGlobal(False, "")
            gs_DataProvider = "SQL"
            verNum = ValidateDataFile(fSSDB.DataFileNameName)
            sOrigDb = gs_DBDir
            ' On 0 the earlier settings are written back and the earlier database is reopened as at
            ' start-up; the function returns before logoff and the password dialog.
            If verNum = 0 Then
                For i = 0 To sRegKeys.Length - 1
                    gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, sRegKeys(i), sOrigReg(i))
                Next
                cnGlobal.Close()
                gp_GetDBInfo("REG")
                gp_GetCompanyInfo()
                Exit Function
            End If
            If gs_ConnectString <> "" Then
                gf_UserLog(gs_UserID, "LOGOFF")
            End If
            gs_SecurityOn = isSecurityOn()
            gp_FillCustomLabelsArrays()
            fp_CustomLabelsOnNavigatorLoad()
            frmNavigator.DefInstance.Refresh()
            frmNavigator.DefInstance.StatusStrip1.Items(0).Text = gs_DBDir
            frmPassword.DefInstance.Hide()
            frmPassword.DefInstance.ShowDialog()
            gs_DBDir = sOrigDb
        End If
    End Function
    ''' <summary>
    ''' Returns -1 when gf_checkversion2 passes and the time lock is accepted, and 0 when the
    ''' version check fails or the time lock gives any positive code other than 999 or 1000. It also
    ''' returns 0 when gb_fileOK is False or an exception is handled, because a Short defaults to 0.
    ''' Codes 999 and 1000 switch the licence globals to the enterprise flavour with 5 paid users.
    ''' </summary>
    Public Function ValidateDataFile(ByRef filename As String) As Short
        Dim iTimeLock As Integer
        Try
            gs_checksplash = False
            gp_GetDBInfo(filename)
            If gb_fileOK Then
                ' cnGlobal is closed and reopened so it uses the settings gp_GetDBInfo just
                ' loaded.
                If cnGlobal.State = ConnectionState.Open Then
                    cnGlobal.Close()
                End If
                gp_cnGlobal(True, "")
                If gf_checkversion2(filename, "") = -1 Then
                    ValidateDataFile = -1
                    gp_GetCompanyInfo()
                    ' Forces a login when the licence check returns -1 and gl_NumofEmp is greater
                    ' than the number of paid users.
                    If TimeLockRegLicProc.gf_CheckLicensing(cnGlobal, gs_CoName, "ET09", "eTools", "2009V100") = -1 AndAlso gl_NumofEmp > TimeLockRegLicProc.gvi_NumOfPaidUsers Then
                        gi_ForceLogin = -1
                    End If
                    iTimeLock = TimeLockRegLicProc.gf_CheckTimeLock(gs_CoName, TimeLockRegLicProc.gs_ProdCode, TimeLockRegLicProc.gs_ProdName, "2009V100")
                    If iTimeLock > 0 Then
                        If iTimeLock = 999 Or iTimeLock = 1000 Then
                            TimeLockRegLicProc.gvi_NumOfPaidUsers = 5
                            TimeLockRegLicProc.gs_ProdFlavor = "ENT"
                            TimeLockRegLicProc.gs_ProdCode = "ET09E"
                            TimeLockRegLicProc.gs_ProdName = "BillQuick eTools Enterprise"
                        Else
                            ValidateDataFile = 0
                            MessageBox.Show("The License Key / Company Name could not be validated!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        End If
                    End If
                Else
                    ValidateDataFile = 0
                End If
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
        End Try
    End Function
    ''' <summary>
    ''' Closes each main form that is loaded before switching, so none stays open across the change
    ''' of database. The result of gf_FiveOptionDialog is discarded.
    ''' </summary>
    Public Sub gp_SelectDatabase(ByVal database As String)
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

        gf_FiveOptionDialog(database)

    End Sub
    ''' <summary>
    ''' The parameter name is KeyName alone when KeyName is "BQDBPASSWORD" or AppName is empty.
    ''' Otherwise it is AppName &amp; "_" &amp; KeyName, so "GENERAL" and "Timeout" give
    ''' "GENERAL_Timeout". A missing row gives "" through &amp; "". cnGlobal is opened only when its
    ''' state is Closed.
    ''' </summary>
    Public Function gf_GetSettings(ByRef AppName As String, ByRef KeyName As String) As String

        '' Reads a setting from BQSTable.
        ''
        ''  Inputs:     AppName    Name of section.
        ''              KeyName    Name of key.
        ''  Returns:    Value of the setting.

        On Error Resume Next
        Const [module] As String = "mdlGMain.bas: gf_GetSettings"
        Dim ls_sql As String
        Dim ls_paramName As String
        Dim cmd As OleDb.OleDbCommand
        If (cnGlobal.State = ConnectionState.Closed) Then
            cnGlobal.Open()
        End If
        If KeyName = "BQDBPASSWORD" Or AppName = "" Then
            ls_sql = ("SELECT ParamValue FROM BQSTable WHERE ParamName = ?;")
            ls_paramName = KeyName & ""
        Else
            ls_sql = ("SELECT ParamValue FROM BQSTable WHERE ParamName = ?;")
            ls_paramName = AppName + "_" + KeyName
        End If
        cmd = New OleDb.OleDbCommand(ls_sql, cnGlobal)
        cmd.Parameters.AddWithValue("@ParamName", ls_paramName)
        gf_GetSettings = cmd.ExecuteScalar & ""
        cmd.Dispose()

        ' Trimming the result means values stored with padding compare as plain text.
        gf_GetSettings = gf_GetSettings.Trim
    End Function
End Module
