Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.IO
Imports [Interface].ADO
Imports Utility
Imports BQClientUser
Imports BQClientUserSelect
Imports eTools
Imports BQInstrument100.DeclareRegistry
Imports BQInstrument100.InstrumentReg
Imports BQTimeLock100Net.TimeLockRegLicProc

Partial Public Class FrmStartUp
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region "fp_populateDBNames"
    ''' <summary>
    ''' Fills the database drop-down for the server typed in cmbServerName. It connects with no
    ''' initial catalog, lists every catalog on the server, and adds only those that pass the name
    ''' filter and contain a table named BQSTable. A bad server or login shows a message and leaves
    ''' the list as it was.
    ''' </summary>
    Private Sub fp_populateDBNames()
        Dim tblName As String
        Dim i As Int16
        Dim cnTS As OleDbConnection

        Dim tblDirect As DataTable
        Dim tblRestriction As DataTable
        Dim BQSTable As DataTable

        ' The cursor is set back to the default on each exit that follows the connection attempt.
        Cursor.Current = Cursors.WaitCursor

        If cmbServerName.Text.Trim = "" Then
            Exit Sub
        End If

        ' A user ID is required here even when Windows authentication is checked, because this
        ' test does not look at chkUseWinAuth.
        If txtUserID.Text.Trim = "" Then
            Exit Sub
        End If

        cnTS = New OleDbConnection

        ' From here on a failing statement does not throw. Execution goes on with the next line
        ' and Err keeps the number, which is why Open is followed by an Err.Number test instead of
        ' a Catch.
        On Error Resume Next

        With cnTS
            ' Initial Catalog is empty in both forms, so only the server name and credentials are
            ' tested. A nonzero CheckState, whether Checked or Indeterminate, counts as True.
            If chkUseWinAuth.CheckState Then
                .ConnectionString = "Provider=SQLOLEDB;Data Source=" & _
                                     cmbServerName.Text.Trim & _
                                      ";Initial Catalog=" & _
                                      ";Integrated Security = SSPI;"
            Else
                .ConnectionString = "Provider=SQLOLEDB;Data Source=" & _
                                     cmbServerName.Text.Trim & _
                                      ";Initial Catalog=" & _
                                      ";User ID=" & _
                                       txtUserID.Text.Trim & ";Password=" & _
                                       txtpassword.Text.Trim & ";"
            End If
            .Open()
        End With

        If Err.Number Then
            Cursor.Current = Cursors.Default

            ' Err.Number 5 gets the password prompt. Every other number is shown with its
            ' description.
            If Err.Number = 5 Then
                MessageBox.Show("Please enter the correct password.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MsgBox("Error Occurred:" & Err.Number & Chr(13) & Chr(10) & Err.Description, MsgBoxStyle.Information, "Message")
            End If


            cnTS.Close()
            cnTS = Nothing
            Exit Sub
        End If

        ' ServerVersion is compared as text. "07.00.0623" sorts below "08" and is refused, while
        ' "08.00.2039" and "10.50.1600" sort above it and pass.
        If cnTS.ServerVersion < "08" Then
            Cursor.Current = Cursors.Default
            MsgBox("BillQuick requires server version 8.0 or better", MsgBoxStyle.Information, "Message")
            cnTS.Close()
            cnTS = Nothing
            Exit Sub
        End If

        ' A single Nothing restriction returns one row per catalog on the server, with its name in
        ' CATALOG_NAME.
        tblDirect = cnTS.GetOleDbSchemaTable(OleDbSchemaGuid.Catalogs, New Object() {Nothing})

        ' The list is cleared only after the connection and version checks succeed, so a failure
        ' keeps the previous entries.
        cmbDatabaseName.Items.Clear()

        For i = 0 To tblDirect.Rows.Count - 1

            tblName = tblDirect.Rows(i).Item("CATALOG_NAME").ToString()

            tblName = tblName.ToUpper

            ' Names are compared in upper case, so "Master" and "master" are both skipped. Any
            ' name ending in "ARK" is skipped too, along with the system and sample catalogs
            ' listed here.
            If Not tblName.Substring(tblName.Length - 3) = "ARK" And Not tblName = "MASTER" And Not tblName = "MSDB" _
                 And Not tblName = "MODEL" And Not tblName = "PUBS" And Not tblName = "NORTHWIND" Then

                ' The restrictions are catalog, schema, table name and table type. Naming the
                ' catalog and "BQSTable" returns rows only when that catalog holds a table of that
                ' name.
                tblRestriction = cnTS.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {tblName, Nothing, "BQSTable", Nothing})
                If tblRestriction.Rows.Count > 0 Then
                    ' The name is read again from the row, so the list shows the catalog's own
                    ' casing and not the upper-cased copy used for filtering.
                    cmbDatabaseName.Items.Add(tblDirect.Rows(i).Item("CATALOG_NAME").ToString())
                Else
                    Continue For
                End If

                BQSTable = Nothing

                tblRestriction = Nothing

            End If

        Next

        tblDirect = Nothing

        cnTS.Close()
        cnTS = Nothing

        Cursor.Current = Cursors.Default

    End Sub

#End Region

#Region "fp_GetCompanyInfo()"
    ''' <summary>
    ''' Copies gs_Lickey into the licence key box only when it is non-empty, so an empty stored key
    ''' leaves whatever the box already holds.
    ''' </summary>
    Private Sub fp_GetCompanyInfo()
        gp_GetCompanyInfo()
        If gs_Lickey <> "" Then Me.TxtLicenceKey.Text = gs_Lickey


    End Sub

#End Region

#Region "fp_openExistingSQLFile"

    ''' <summary>
    ''' Validates the chosen SQL Server database in two stages and, only when both pass, records the
    ''' server, database, user and password in the form's fields. Exit Function returns the default
    ''' False, the same result as an invalid database.
    ''' </summary>
    Private Function fp_openExistingSQLFile() As Boolean


        ' ff_ValidateConnectivity reports its own failures with a message. Only then is the
        ' database name checked by isValidDB.
        If Not ff_ValidateConnectivity() Then
            Exit Function
        End If

        If isValidDB() = True Then

            ' These fields are set only on success, so a failed attempt leaves the values from any
            ' earlier success in place.
            _success = True
            _serverName = cmbServerName.Text.Trim
            _dataFileName = cmbDatabaseName.Text.Trim
            _userName = txtUserID.Text.Trim
            _passwd = txtpassword.Text.Trim

            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Returns True only when the selected catalog opens with the form's credentials and its
    ''' Miscellaneous table reports "10.00". For example, "9.00" shows the conversion notice and
    ''' returns False. Any exception, such as a failed login or a missing table, returns False
    ''' without a message.
    ''' </summary>
    Private Function isValidDB() As Boolean

        Dim cn As OleDbConnection
        Dim sConnectString As String
        Dim sDBName As String
        Dim BQVersion As String

        Dim cmd As OleDbCommand

        If chkUseWinAuth.CheckState Then
            sConnectString = "Provider=SQLOLEDB;Data Source=" & _
             cmbServerName.Text.Trim & _
             ";Initial Catalog=" & _
             cmbDatabaseName.Text.Trim & _
             ";Integrated Security = SSPI;"
        Else
            sConnectString = "Provider=SQLOLEDB;Data Source=" & _
             cmbServerName.Text.Trim & _
             ";Initial Catalog=" & _
             cmbDatabaseName.Text.Trim & _
             ";User ID=" & _
              txtUserID.Text.Trim & ";Password=" & _
              txtpassword.Text.Trim & ";"
        End If

        sDBName = cmbDatabaseName.Text.Trim

        Try
            cn = New OleDbConnection(sConnectString)

            cn.Open()


            cmd = New OleDbCommand("SELECT Miscellaneous.VersionNum From Miscellaneous", cn)


            ' ExecuteScalar gives the first column of the first row, so with several rows only the
            ' first is checked.
            BQVersion = CStr(cmd.ExecuteScalar)

            cmd.Dispose()

            cn.Close()
            cn = Nothing

            ' This is an exact text comparison, so "10.0" or "10" does not match "10.00".
            If BQVersion <> "10.00" Then
                MessageBox.Show("Database indicates version number: " & Trim(BQVersion) & vbCrLf & _
                        "You need to convert your Database file to Ver 10.0. Please contact your Software vendor.", "Incorrect Version", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

        Catch ex As Exception
            ' The connection is closed here only if it is still open, which happens when the
            ' failure came after Open, for instance from the query.
            If cn.State = ConnectionState.Open Then
                cn.Close()
                cn = Nothing
            End If
            Return False
        End Try

        Return True


    End Function

    ''' <summary>
    ''' Tests only that the server is reachable with the form's credentials and is version 8 or
    ''' later. It uses an empty Initial Catalog, so no database is needed. Every failure shows a
    ''' message and returns False.
    ''' </summary>
    Private Function ff_ValidateConnectivity() As Boolean

        Dim cn As OleDbConnection

        cn = New OleDbConnection

        On Error Resume Next

        With cn
            If chkUseWinAuth.Checked Then
                .ConnectionString = "Provider=SQLOLEDB;Data Source=" & _
                                    cmbServerName.Text.Trim & _
                                     ";Initial Catalog=" & _
                                    ";Integrated Security = SSPI;"
            Else
                .ConnectionString = "Provider=SQLOLEDB;Data Source=" & _
                                     cmbServerName.Text.Trim & _
                                     ";Initial Catalog=" & _
                                     ";User ID=" & _
                                     txtUserID.Text.Trim & ";Password=" & _
                                     txtpassword.Text.Trim & ";"
            End If
            .Open()
        End With

        ' Unlike fp_populateDBNames, every error number gets the same generic message here.
        If Err.Number Then
            Cursor.Current = Cursors.Default

            MsgBox("Error Occurred:" & Err.Number & Chr(13) & Chr(10) & Err.Description, MsgBoxStyle.Information, "Message")
            cn.Close()
            cn = Nothing
            Return False
        End If

        If cn.ServerVersion < "08" Then
            Cursor.Current = Cursors.Default
            MsgBox("BillQuick requires SQL Server version 8.0 or better", MsgBoxStyle.Information, "Message")
            cn.Close()
            cn = Nothing
            Return False
        End If


        cn.Close()
        cn = Nothing

        Return True


    End Function

    ''' <summary>
    ''' Builds the connection settings for the chosen provider into module-level variables, then
    ''' checks the database version and leaves the outcome in lb_fileOK. A missing input sets
    ''' li_askforDatafile to -1 and clears ls_DBDir. btnFinish_Click later copies these values into
    ''' the matching global variables.
    ''' </summary>
    Private Sub gp_GetDBInfost()
        Dim ls_file_exe As String
        Dim li_pos As Int16
        Dim li_retval As Int16
        Dim sDBName As String

        ' Values from a previous run are cleared first, so a branch that exits early does not
        ' leave an old connection string behind.
        ls_DBName = ""
        ls_DBDir = ""
        ls_ConnectString = ""
        gl_ConnectTimeout = 15
        gl_ConnectMode = adModeReadWrite


        ' The shared connection is closed and its open count is reset before the new settings are
        ' built.
        If cnGlobal.State = ConnectionState.Closed Then
            Num_of_open_Cn = 0
        Else
            cnGlobal.Close()
            Num_of_open_Cn = 0
        End If

        ' "SQL", "ORACLE" and "ODBC" are matched by name. Any other value is handled as a Jet
        ' database file whose path is in txtBQFile.
        Select Case ls_DataProvider.ToUpper
            Case "SQL"
                ls_file_exe = cmbServerName.Text.Trim

                ' An empty server name is reported. An empty database name below exits silently
                ' with the same reset.
                If ls_file_exe = "" Then
                    MessageBox.Show("Server name is required!", "eTools", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    li_askforDatafile = -1
                    ls_DBDir = ""
                    Exit Sub
                End If

                sDBName = cmbDatabaseName.Text.Trim
                If sDBName = "" Then
                    li_askforDatafile = -1
                    ls_DBDir = ""
                    Exit Sub
                End If

                If chkUseWinAuth.Checked Then

                    ls_ConnectString = "Provider=SQLOLEDB;Data Source=" & _
                                        ls_file_exe & _
                                        ";Initial Catalog=" & _
                                        sDBName & _
                                        ";Integrated Security = SSPI;"
                Else
                    ls_ConnectString = "Provider=SQLOLEDB;Data Source=" & _
                                        ls_file_exe & _
                                        ";Initial Catalog=" & _
                                        sDBName & _
                                        ";User ID=" & _
                                         txtUserID.Text.Trim & ";Password=" & _
                                         txtpassword.Text.Trim
                End If


                ' For SQL Server, ls_DBDir holds a display label and not a path. For example,
                ' server "SRV1" and database "BQDATA" give "SRV1 :: BQDATA[SQL Server]".
                ls_DBDir = ls_file_exe & " :: " & sDBName + "[SQL Server]"
                ls_Provider = "SQLOLEDB"

            ' Only the provider name is set, and ls_ConnectString stays empty from the reset
            ' above.
            Case "ORACLE"
                ls_Provider = "MSDAORA"

            Case "ODBC"
                ls_ConnectString = "Provider=MSDASQL;DSN= gs_AppName;User ID=admin;Password=" & gs_DBPwd
                ls_Provider = "MSDASQL"
            Case Else
                Dim txtFileName As String
                txtFileName = txtBQFile.Text.Trim

                ls_DBDir = txtFileName

                If ls_DBDir = "" Then
                    li_askforDatafile = -1
                    ls_DBDir = ""
                    Exit Sub
                End If

                ' Dir returns just the file name when the path exists and an empty string when it
                ' does not.
                ls_DBName = Dir(ls_DBDir).Trim

                If ls_DBName.Trim = "" Then
                    MessageBox.Show("Unable to find the specified database file  " & ls_DBDir & "", "eTools", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    GoTo ExitProc
                End If

                If Not IsDBNull(ls_DBName) Then
                    ' Only the text before the first null character is kept as the name.
                    li_pos = InStr(1, ls_DBName, Chr(0))
                    If li_pos > 0 Then
                        ls_DBName = Strings.Left(ls_DBName, li_pos - 1)
                    End If
                End If

                'Trim db name for user dir going to be used later
                gs_directory = Strings.Left(ls_DBDir, ls_DBDir.Trim.Length() - ls_DBName.Trim().Length())
                ' For "C:\Data\BQ.mdb", ls_DBName is "BQ.mdb" and gs_directory becomes "C:\Data\".
                ' The last three characters of the name are replaced, giving "C:\Data\BQ.BQS".
                gs_SettingsPath = gs_directory + Strings.Left(ls_DBName.Trim, ls_DBName.Trim.Length - 3) + "BQS"

                gs_TempDBDir = txtFileName

                gs_DBPwd = gf_GetPwd(gs_TempDBDir)

                ' ls_DataProvider is overwritten with the file path, so the second Select Case
                ' takes its Case Else branch unless the path itself reads "SQL".
                ls_DataProvider = txtFileName.Trim
                gl_CursorLocation = adUseClient
                gl_ConnectTimeout = 15
                gl_ConnectMode = adModeReadWrite

                ls_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gs_TempDBDir & ";Jet OLEDB:Database Password=" & gs_DBPwd
                ls_Provider = "Microsoft.Jet.OLEDB.4.0"



        End Select

        ' Lets the form handle pending window messages, such as repainting after a closed message
        ' box, before the version check runs.
        Application.DoEvents()

        Select Case ls_DataProvider.ToUpper

            Case "SQL"

                ' A result of -1 means a recognised version. Any other result marks the database
                ' as not OK and switches the wizard back to the DBName tab so that another
                ' database can be picked.
                li_retval = gf_checkversion3SQLst(sDBName)

                If li_retval = -1 Then
                    ls_checkSQL = False
                    lb_fileOK = True
                Else
                    lb_fileOK = False

                    WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("DBName")
                    ls_checkSQL = True

                End If
            Case Else

                ' Every provider except SQL runs CheckPassword and then gf_checkversion2. A result
                ' other than -1 disables Next, so the wizard cannot go on with this file.
                CheckPassword(ls_DBDir, ls_ConnectString)

                li_retval = gf_checkversion2(ls_DBDir, ls_ConnectString)

                Select Case li_retval
                    Case -1
                        lb_fileOK = True
                    Case Else
                        lb_fileOK = False
                        btnNext.Enabled = False
                End Select

        End Select
        Exit Sub

' Reached only from the missing-file branch, and it applies the same reset as the other early
' exits.
ExitProc:
        li_askforDatafile = -1
        ls_DBDir = ""
        Exit Sub

    End Sub

    ''' <summary>
    ''' Opens the shared connection with ls_ConnectString, reads VersionNum from Miscellaneous, and
    ''' returns -1 for a listed version. An unlisted or empty version shows a notice and ends the
    ''' application with End. The handler below can retry the login with a password read from the
    ''' database itself. filetocheck appears only in messages.
    ''' </summary>
    Function gf_checkversion3SQLst(ByRef filetocheck As String) As Integer
        On Error GoTo gf_checkversion3SQLst_Error

        ' Counts login retries from 0. Four failures retry, and the fifth, with the counter at 4,
        ' shows the incorrect-login message.
        Dim loop_count As Integer


        Dim cm As OleDbCommand
        Dim dR As OleDbDataReader
        Dim cn As OleDbConnection
        Dim BQVersion As String

        cm = New OleDbCommand

LOGIN:
        gp_cnGlobal(True, ls_ConnectString)

        With cm
            .Connection = cnGlobal
            .CommandType = CommandType.Text
            .CommandText = "SELECT Miscellaneous.VersionNum From Miscellaneous"

            dR = .ExecuteReader
        End With

        ' When there are several rows, the last one read wins.
        While dR.Read
            BQVersion = dR("versionNum")
        End While

        dR.Close()
        dR = Nothing

        cm.Dispose()
        cm = Nothing

        ' The value is trimmed, and each listed version from "3.00" to "10.00" has an empty Case,
        ' so it reaches the -1 result.
        Select Case Trim(BQVersion)

            Case "3.00"

            Case "4.00"

            Case "5.00"

            Case "6.00"

            Case "7.00"

            Case "8.00"

            Case "9.00"

            Case "10.00"

            ' An empty version is shown as "Unknown". The result is set to 0, but End stops the
            ' process right after the message.
            Case Else
                If Trim(BQVersion) = "" Then
                    BQVersion = "Unknown"
                End If
                gf_checkversion3SQLst = 0
                MessageBox.Show("Database indicates version number: " & BQVersion.Trim() & ". Please contact your Software vendor", "Unknown Version", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End
        End Select

        gf_checkversion3SQLst = -1

        Exit Function

gf_checkversion3SQLst_Error:

        ' Err.Number 5 shows a login failure and returns the default 0.
        If Err.Number = 5 Then
            MessageBox.Show("Login Fails.", "eTools", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Function
        ElseIf Err.Number = -2147217843 Then
            If loop_count > 3 Then
                MessageBox.Show("Unable to open the database! Incorrect User ID or Password", "eTools", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Function
            Else
                loop_count = loop_count + 1
                ' Resume jumps to the label just below and clears the active error, so that a
                ' failure in the retry code enters this handler again instead of leaving the
                ' function.
                Resume 222
222:
                ' The fallback login uses gs_ServerName and gs_InitialCatalog, not the text boxes.
                ' With SQL authentication it uses a fixed account, and with Windows authentication
                ' it uses no initial catalog.
                If chkUseWinAuth.Checked Then
                    ls_ConnectString = "Provider=SQLOLEDB;Data Source=" & gs_ServerName & ";Initial Catalog=" & _
                              "" & ";Integrated Security = SSPI;"
                Else
                    ls_ConnectString = "Provider=SQLOLEDB;Data Source=" & gs_ServerName & ";Initial Catalog=" & _
                              gs_InitialCatalog & ";User ID= BillQuickGuest ;Password=YOUR_GUEST_PASSWORD"
                End If

                cn = New OleDbConnection(ls_ConnectString)

                cn.Open()

                With cm
                    .Connection = cn
                    .CommandType = CommandType.Text
                    .CommandText = "Select ParamValue from BQSTable where ParamName = 'BQDBPassword'"

                    dR = .ExecuteReader
                End With

                While dR.Read
                    gs_DBPassword = dR("ParamValue") & ""
                    ' The stored form is written to SQLsaPwd before DoDecrypt, the same encrypted
                    ' form that btnFinish_Click writes there.
                    gp_WritetoReg("\Software\BRINOMEX\" & gs_BQKey, "SQLsaPwd", gs_DBPassword)
                    gs_DBPassword = DoDecrypt(gs_DBPassword)

                    If chkUseWinAuth.Checked Then
                        ls_ConnectString = "Provider=SQLOLEDB;Data Source=" & gs_ServerName & ";Initial Catalog=" & _
                                          gs_InitialCatalog & ";Integrated Security = SSPI;"
                    Else
                        ls_ConnectString = "Provider=SQLOLEDB;Data Source=" & gs_ServerName & ";Initial Catalog=" & _
                                          gs_InitialCatalog & ";User ID=" & gs_DBUserid & ";Password=" & gs_DBPassword
                    End If

                    ' Jumping out of the loop means only the first row is used, and the cleanup
                    ' below runs only when no rows come back.
                    GoTo LOGIN
                End While

                dR.Close()
                dR = Nothing

                cm.Dispose()
                cm = Nothing

                If cn.State = ConnectionState.Open Then
                    cn.Close()
                End If
            End If
        Else
            ' Other numbers set the result to 0 and go on to the specific checks below.
            gf_checkversion3SQLst = 0
        End If

        ' Each check below ends with Resume to the bottom label, which clears the error.
        If Err.Number = 3356 Then
            Dim temp As String
            temp = " An error was detected while trying to open the Database." & vbLf
            temp = temp & " Seems like the Database is open Exclusively by another user" & vbLf
            temp = temp & " Error reported by Data Engine is:" & vbLf
            temp = temp & ErrorToString(Err.Number)

            MsgBox(temp, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "WARNING")
            Resume gf_checkversion3SQLst_Error2
        End If

        If Err.Number = -2147467259 Then
            Dim temp As String
            temp = " BillQuick eTools can not locate your database on [" & gs_ServerName & "] SQL Server.." & vbLf
            temp = temp & " Database Name : " & filetocheck & vbLf

            MsgBox(temp, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "WARNING")
            Resume gf_checkversion3SQLst_Error2
        End If

        ' This number is resumed without a message.
        If Err.Number = -2147217865 Then
            Resume gf_checkversion3SQLst_Error2
        End If

        ' Any remaining number other than the two excluded here gets a generic notice with the
        ' engine's error text.
        If Err.Number <> 3356 And Err.Number <> 3024 Then
            Dim temp As String
            temp = " BillQuick eTools can not open your database.." & vbLf
            temp = temp & " Database Name: " & filetocheck & vbLf
            temp = temp & " Error reported by Data Engine is:" & vbLf & " "
            temp = temp & ErrorToString(Err.Number) & vbLf

            MsgBox(temp, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "WARNING")
            Resume gf_checkversion3SQLst_Error2
        End If

gf_checkversion3SQLst_Error2:
        ' A reader that was never opened does not raise again here.
        On Error Resume Next
        If dR.IsClosed = False Then dR.Close()
    End Function

#End Region

#Region "cmdAutoUpdate_Click"
    ''' <summary>
    ''' The chosen folder is written to the registry at once, not only at Finish. Cancelling leaves
    ''' the box and the setting unchanged, and any exception is ignored.
    ''' </summary>
    Private Sub cmdAutoUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAutoUpdate.Click
        Dim diagFolder As FolderBrowserDialog
        Try
            diagFolder = New FolderBrowserDialog
            If diagFolder.ShowDialog() <> DialogResult.OK Then Exit Try
            Me.txtAutoUpdatefolder.Text = diagFolder.SelectedPath
            gf_SaveRegSetting(gs_BQKey, "GENERAL", "UPDATE_FOLDER", Me.txtAutoUpdatefolder.Text.Trim())

        Catch ex As Exception

        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Disabling the boxes does not clear them, and their text is still used by the
    ''' SQL-authentication strings once this box is unchecked.
    ''' </summary>
    Private Sub chkUseWinAuth_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseWinAuth.CheckedChanged
        If chkUseWinAuth.Checked Then
            txtUserID.Enabled = False
            txtpassword.Enabled = False
        Else
            txtUserID.Enabled = True
            txtpassword.Enabled = True
        End If
    End Sub

#Region "UltraTabControl1_KeyDown"

    ''' <summary>
    ''' The arrow keys are marked handled so the keyboard cannot switch wizard tabs.
    ''' </summary>
    Private Sub UltraTabControl1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles WzTabcontrol.KeyDown

        If e.KeyCode = Keys.Right Or e.KeyCode = Keys.Left Then
            e.Handled = True
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Only fills txtDirName, which btnFinish_Click saves as the pickup directory. Cancelling keeps
    ''' the current text.
    ''' </summary>
    Private Sub cmdPickDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPickDir.Click

        Dim diagFolder As New FolderBrowserDialog
        If diagFolder.ShowDialog() <> DialogResult.OK Then Exit Sub
        Me.txtDirName.Text = diagFolder.SelectedPath

    End Sub

    Private Sub cmbDelivery_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDelivery.SelectedIndexChanged

        ' This is an exact text match. SendDataFile compares the saved value in upper case against
        ' the same phrase.
        If cmbDelivery.Text <> "Specified Pickup Directory" Then
            txtDirName.Enabled = False
            cmdPickDir.Enabled = False
        Else
            txtDirName.Enabled = True
            cmdPickDir.Enabled = True

        End If


    End Sub

    ''' <summary>
    ''' The choice is saved at once under the fixed "ET100" key instead of gs_BQKey.
    ''' </summary>
    Private Sub optUseMAPI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUseMAPI.Click
        If Me.optUseMAPI.Checked Then
            gf_SaveRegSetting("ET100", "frmEmailSettings", "EmailUsing", "MAPI")
            GrSMTP.Enabled = False
        End If
    End Sub

    Private Sub optUseSMTP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUseSMTP.Click
        If Me.optUseSMTP.Checked Then
            gf_SaveRegSetting("ET100", "frmEmailSettings", "EmailUsing", "SMTP")
            GrSMTP.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The two options are kept exclusive by hand. Choosing Yes also ticks chkAutoUpdateLoc, and
    ''' btnFinish_Click saves both.
    ''' </summary>
    Private Sub OptupdateYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptupdateYes.Click
        If OptupdateYes.Checked Then
            OptupdateNo.Checked = False

            chkAutoUpdateLoc.CheckState = CheckState.Checked
            txtAutoUpdatefolder.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Unticks chkAutoUpdateLoc and disables the folder box, but leaves its text, which Finish
    ''' still saves.
    ''' </summary>
    Private Sub OptupdateNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptupdateNo.Click
        If OptupdateNo.Checked Then
            OptupdateYes.Checked = False
            chkAutoUpdateLoc.CheckState = CheckState.Unchecked
            txtAutoUpdatefolder.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Marks the link visited and opens the web address with the system's default handler.
    ''' </summary>
    Private Sub lblBQ_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblBQ.LinkClicked
        lblBQ.LinkVisited = True
        System.Diagnostics.Process.Start("http://www.brinomex.com")
    End Sub
End Class
