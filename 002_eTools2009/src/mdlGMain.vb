Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Text


''' <summary>
''' Holds the application's shared state and its startup path: main checks for a second copy and the
''' screen size, then resolves the database through gp_GetDBInfo, runs the license and time-lock
''' checks, and enforces the user limit before running the navigator form. The other routines share
''' cnGlobal through the reference count kept by gp_cnGlobal. They read the password sidecar file,
''' record logons in BQUsers, and fetch or offer updates.
''' </summary>
Module mdlGMain
    ''' <summary>
    ''' Single shared connection used by nearly every routine in this module. gp_cnGlobal applies a
    ''' new ConnectionString only while this connection is closed, so code that switches databases
    ''' closes it first.
    ''' </summary>
    Public cnGlobal As New System.Data.OleDb.OleDbConnection
    'Checks for other instances of eTools running, to prevent when clicking in BQUserMan
    Public objSplash As New frmsplash
    Public gb_blnPassDialogShown As Boolean = False

    Public gb_useradded As Boolean = False
    Public gb_usersaved As Boolean = False

    Public IsLoaded_frmMainTime As Boolean
    Public IsLoaded_frmMainExpense As Boolean
    Public IsLoaded_frmMainUpdate As Boolean
    Public IsLoaded_frmMainReceive As Boolean

    ''' <summary>
    ''' main only starts the navigator message loop and the auto-update check while this is False.
    ''' </summary>
    Public Isloaded_FrmNavigator As Boolean
    Public Isloaded_frmLicense As Boolean

    ''' <summary>
    ''' Counts running processes that have the same process name as this one, so any copy of the
    ''' same executable counts, wherever it was started from. If the lookup throws, the empty Catch
    ''' leaves the function at its default False and startup goes on.
    ''' </summary>
    Function PrevInstance() As Boolean
        'MOBILE CODE
        Try
            Dim currentProcessName As String = _
                System.Diagnostics.Process.GetCurrentProcess.ProcessName

            Dim runningProcesses() As Process = _
                System.Diagnostics.Process.GetProcessesByName(currentProcessName)

            ' The current process is always in the list, so one more copy makes the length 2 and
            ' the result True.
            If runningProcesses.Length > 1 Then
                PrevInstance = True
            Else
                PrevInstance = False
            End If
        Catch
        End Try


    End Function
    ''' <summary>
    ''' Nesting count for gp_cnGlobal: each open request adds one, and a close request only closes
    ''' cnGlobal once the count is at 1 or below.
    ''' </summary>
    Public Num_of_open_Cn As Short
    ''' <summary>
    ''' Bare file name found by Dir for a Jet database, cut at any embedded null character;
    ''' gp_GetDBInfo uses it to split the path.
    ''' </summary>
    Public gs_DBName As String
    ''' <summary>
    ''' Folder part of gs_DBDir, including its trailing separator, because it is gs_DBDir minus the
    ''' file name.
    ''' </summary>
    Public gs_directory As String
    ''' <summary>
    ''' Same folder and base name as the database file, with the last three characters replaced by
    ''' BQS.
    ''' </summary>
    Public gs_SettingsPath As String
    ''' <summary>
    ''' Full file path for a Jet database, but only a display label of the form "server ::
    ''' catalog[SQL Server]" when the provider is SQL. gp_GetDBInfo clears it whenever it gives up.
    ''' </summary>
    Public gs_DBDir As String
    Public gs_Password As String
    Public gs_UserID As String
    ''' <summary>
    ''' -1 means gp_GetDBInfo could not settle on a database and main must ask for one; 0 (main
    ''' assigns False) means go ahead.
    ''' </summary>
    Public gi_askforDatafile As Short
    Dim ls_licKey As String
    Dim li_FileOK As Integer
    ''' <summary>
    ''' Registry subkey name; main and gp_GetDBInfo both reset it to the same fixed value before
    ''' reading settings.
    ''' </summary>
    Public gs_BQKey As String
    ''' <summary>
    ''' Set to True (-1) when the employee count or the WebUsers count exceeds the number of paid
    ''' users.
    ''' </summary>
    Public gi_ForceLogin As Integer
    Public gs_DataSource As String
    ''' <summary>
    ''' Largest value of the classic Currency type, Int64.MaxValue scaled by 1/10000
    ''' (922337203685477.5807), kept here as a Double.
    ''' </summary>
    Public Const CurrencyMaxValue As Double = 922337203685477.5

    Public gs_TempUserID As String
    Public gs_TempPassword As String
    Public gi_TimerinProgress As Boolean
    Public gb_frmreceiveLoad As Boolean
    Public gb_Success As Boolean


    ''' <summary>
    ''' Declared as String, so the False assigned in main is stored as the text "False" under Option
    ''' Strict Off until isSecurityOn replaces it.
    ''' </summary>
    Public gs_SecurityOn As String
    Public gs_DownloadFolder As String
    Public gs_DatabaseType As String

    ''' <summary>
    ''' Startup order matters: the single-instance and screen checks come before any state is
    ''' touched, database resolution must succeed before licensing reads company data, and the
    ''' navigator only runs after the splash is disposed. Any step that fails returns from here
    ''' early. The pending-update prompt and the final connection release run only after the
    ''' navigator closes.
    ''' </summary>
    Sub main()
        'Menu style - enable XP look and feel
        'items need not change unless gs_version changes

        Application.EnableVisualStyles()

        'Identify application and set the appropriate key values

        ' MOBILE CODE BEGIN
        If PrevInstance() Then
            ' Stops startup before any registry or database work, so the second copy changes
            ' nothing.
            MessageBox.Show("Instance of eTools is already running", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' MOBILE CODE END
        'GET app Version and Major and Minor Releases
        Dim rect As Rectangle = System.Windows.Forms.Screen.PrimaryScreen.Bounds
        ' Either dimension failing is enough because of Or: a 1024 x 576 screen passes on width
        ' but stops on height.
        If rect.Right < 800 Or Screen.PrimaryScreen.Bounds.Bottom < 600 Then
            MessageBox.Show("BillQuick eTools 2009 needs minimum 800 x 600 resolution to run.")
            Exit Sub
        End If
        ' All three values come from the version resource of the running assembly's file;
        ' gp_GetUpdates reads the same parts again for its comparison.
        gs_Version = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion
        gs_Major = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileMajorPart
        gs_Minor = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileMinorPart
        ' Cuts the executable path at its last separator, so C:\App\prog.exe gives C:\App with no
        ' trailing separator, which is why later paths append "\name".
        AppPath = System.Windows.Forms.Application.ExecutablePath.Substring(0, System.Windows.Forms.Application.ExecutablePath.LastIndexOf(IO.Path.DirectorySeparatorChar))
        gsHelpFilePath = AppPath & "\eTools10.chm"
        gi_askforDatafile = False
        gs_SecurityOn = False

        ' Defaults in force until gp_GetDBInfo reads the real provider and gf_GetPwd reads the
        ' password.
        gs_DBPwd = "admin"
        gs_DataProvider = "JET"

        gl_CursorLocation = 3
        gl_ConnectTimeout = 15
        gs_ConnectString = ""
        gs_BQKey = "ET100"
        ' A missing setting returns "0", so the startup wizard runs on first use. Application.Run
        ' blocks until that form closes, and startup then carries on.
        If gf_GetRegSetting(gs_BQKey, "GENERAL", "Load_Wizard", "0") = "0" Then
            Dim frm As New FrmStartUp
            Application.Run(frm)
            frm.Close()
        End If

        ' "REG" makes gp_GetDBInfo take the Jet file path from the registry instead of treating
        ' the argument as a path.
        gp_GetDBInfo("REG")
        ' gp_GetDBInfo left -1, so the user picks a file; an empty result means the dialog was
        ' cancelled and startup stops.
        If gi_askforDatafile = -1 Then
            Dim newFile = mdlGDecl.displayDialog(True)
            If newFile = "" Then
                Exit Sub
            End If
            Dim s As String
            ' The provider is copied from a second registry key, then written under gs_BQKey
            ' together with the chosen file before gp_GetDBInfo runs again.
            s = gf_GetfromReg("software\BRINOMEX\BQ100", "DataProvider")
            gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "Database", newFile)
            gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "DataProvider", s)
            gp_GetDBInfo("REG")
            ' Forced to 0 whatever the second gp_GetDBInfo call found, so the gb_fileOK test below
            ' becomes the only gate.
            gi_askforDatafile = 0
        End If
        If gi_askforDatafile = 0 Then
            ' gb_fileOK is set by the version checks in gp_GetDBInfo; without a verified file
            ' nothing below can read company or license data.
            If Not mdlGDecl.gb_fileOK Then
                MessageBox.Show("Application eTools Will Be Terminated!", "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            gs_SecurityOn = isSecurityOn()
            objSplash.pbar.Value = 20
            gp_GetCompanyInfo()
            gp_SetDecFormat()
            objSplash.pbar.Value = 50
            System.Windows.Forms.Application.DoEvents()

            objSplash.pbar.Value = 60
            gs_CountrySetting = System.Globalization.RegionInfo.CurrentRegion.DisplayName.ToString
            gs_DecimalSeperator = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator

            ' The license check runs against the company name loaded just above; a valid license
            ' with more employees than paid users still forces a login.
            If gf_CheckLicensing(cnGlobal, gs_CoName, "ET09", "eTools", "2009V100") = True Then
                If gl_NumofEmp > gvi_NumOfPaidUsers Then
                    gi_ForceLogin = True
                End If
            End If

            objSplash.TopMost = False

            Dim intErrTL As Integer
            ' A result of 0 skips the whole block; 999 or 1000 switch to a fixed five-user
            ' configuration; any other positive value asks for the database and runs
            ' gf_LicKeyCheck60.
            intErrTL = gf_CheckTimeLock(gs_CoName, "ET09E", "eTools", "2009V100")

            If intErrTL > 0 Then
                If intErrTL = 999 Or intErrTL = 1000 Then
                    gvi_NumOfPaidUsers = 5
                    gs_ProdFlavor = "ENT"
                    gs_ProdCode = "ET09E"
                    gs_ProdName = "BillQuick eTools Enterprise"
                Else
                    Dim dlg As New System.Windows.Forms.OpenFileDialog
                    Dim ErrLic As Integer
                    Dim filename As String

                    dlg.Filter = "BillQuick Files(*.mdb)|*.mdb"
                    dlg.Title = "Open BillQuick Database"
                    dlg.InitialDirectory = "C:\Program Files\BillQuick 2009"
                    dlg.DefaultExt = ".mdb"
                    ' The dialog result is not checked; a cancel leaves FileName empty, and the
                    ' Trim test below then ends startup.
                    dlg.ShowDialog()
                    filename = dlg.FileName

                    If filename.Trim = "" Then
                        Exit Sub
                    End If

                    ' Switching files repeats the database change done in gp_GetDBInfo: new
                    ' password, password loop, connection string, registry, then a close so that
                    ' gf_checkversion2 reopens with the new string.
                    If filename.Trim <> gs_DBDir.Trim Then
                        gs_DBDir = filename
                        gs_DBPwd = gf_GetPwd(gs_DBDir)
                        CheckPassword(gs_DBDir, gs_ConnectString)
                        gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gs_DBDir & ";Jet OLEDB:Database Password=" & gs_DBPwd
                        gp_WritetoReg("software\BRINOMEX\" & gs_BQKey, "Database", gs_DBDir & "")
                        gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "DataProvider", "JET")
                        cnGlobal.Close()
                        gf_checkversion2(gs_DBDir)
                        gp_GetCompanyInfo()
                    End If


                    ErrLic = 1


                    ErrLic = gf_LicKeyCheck60()
                    ' Any result other than 0 or 999 clears the stored database path before
                    ' stopping, so the next start cannot reuse this file without going through the
                    ' fallback or the file prompt.
                    If ErrLic <> 0 And ErrLic <> 999 Then
                        MsgBox("BillQuick eTools  returned the error number " & ErrLic, MsgBoxStyle.Critical, "TimeLock Error")
                        gp_WritetoReg("software\BRINOMEX\ET100", "Database", "")
                        Exit Sub
                    End If

                End If
            End If
            objSplash.TopMost = True

            Dim strSQL As String
            Dim strMsg As String
            Dim command As OleDb.OleDbCommand

            gp_cnGlobal(True)

            ' MOBILE CODE BEGIN
            strSQL = "Select Count(EmployeeID) From WebUsers Where Left(Misc1,4)='ET09';"
            command = New OleDb.OleDbCommand(strSQL, cnGlobal)
            gl_BQUsers = command.ExecuteScalar()


            ' Only enforced when a license key is held. Going over the limit deletes every product
            ' row from WebUsers and forces a login, so the user-setup work starts again from
            ' nobody.
            If gl_BQUsers > gvi_NumOfPaidUsers AndAlso gs_Lickey <> "" Then
                strMsg = "eTools has detected that the number of employees marked" & vbLf
                strMsg = strMsg & "as users exceeds the authorized user limit. To purchase " & vbLf
                strMsg = strMsg & "additional licenses, please call your software vendor." & vbLf
                strMsg = strMsg & "eTools will reset all employees as non-users. Please login" & vbLf
                strMsg = strMsg & "as 'SUPERVISOR'."
                MessageBox.Show(strMsg, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)

                strSQL = "Delete From WebUsers Where Left(Misc1,4)='ET09';"
                command = New OleDb.OleDbCommand(strSQL, cnGlobal)
                command.ExecuteNonQuery()
                gl_BQUsers = 0
                gi_ForceLogin = True
                command.Dispose()
            End If
            objSplash.pbar.Value = 70
            objSplash.pbar.Value = 100
            ' Disposed here, so nothing after this point can show the splash again.
            objSplash.Dispose()
        End If
        If Not Isloaded_FrmNavigator Then


            ''Auto Update


            ' MOBILE CODE END
            If gf_GetRegSetting(gs_BQKey, "GENERAL", "Auto_Update", "0") = "1" Then
                ' The registry value is compared with the number 1, which works through
                ' string-to-number conversion under Option Strict Off; a folder is used only when
                ' this option is on.
                If gf_GetRegSetting(gs_BQKey, "GENERAL", "chkAutoUpdateLoc", "0") = 1 Then
                    gs_AutoUpdateFolder = gf_GetRegSetting(gs_BQKey, "GENERAL", "UPDATE_FOLDER", "0")
                Else
                    gs_AutoUpdateFolder = ""
                End If
                ' True means only show a message form when a newer version exists; nothing is
                ' downloaded from this call.
                gp_GetUpdates(True)
            End If

            ' Blocks until the navigator closes; everything below runs during shutdown.
            System.Windows.Forms.Application.Run(frmNavigator.DefInstance)

            System.Windows.Forms.Application.DoEvents()

        End If

        ' RunUpdate is set to "1" only after a completed download or folder copy. It is reset only
        ' when the user agrees, so declining asks again on the next exit.
        If gf_GetRegSetting(gs_BQKey, "GENERAL", "RunUpdate", "0") = "1" Then
            If MessageBox.Show("Would you like to install the recently downloaded update?", "eTools Update", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Shell starts the updater without waiting, so the flag is cleared while the
                ' updater may still be running.
                Shell(AppPath & "\eToolsUpdate.exe")
                gf_SaveRegSetting(gs_BQKey, "GENERAL", "RunUpdate", "0")
            End If
        End If
        gp_cnGlobal(False)
    End Sub
    ''' <summary>
    ''' Builds the app-wide number and currency formats from the stored decimal-place setting and
    ''' the current culture. With 2 places and a "." separator, NumberFormat becomes "0.00" and
    ''' CurrencyFormat "$0.00" in a dollar culture; with 0 places it is "0." with a trailing
    ''' separator.
    ''' </summary>
    Sub gp_SetDecFormat()
        Dim ls_value As String
        Dim ls_Sep As String
        Dim ls_Format As String
        Dim i As Short

        ' A missing setting falls back to the culture's currency digits below. A non-numeric value
        ' makes Convert.ToInt16 throw, and nothing here catches it.
        ls_value = gf_ExecuteQueryScalar("SELECT ParamValue from BQSTable where ParamName = 'MISC_DECIMAL_PLACES'")

        If ls_value = "" Then
            [Global].DecimalPlaces = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalDigits
        Else
            [Global].DecimalPlaces = System.Convert.ToInt16(ls_value)
        End If


        ls_Sep = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator

        [Global].DecimalSeperator = ls_Sep

        [Global].NumberFormat = "0" & ls_Sep

        ' Appends one "0" per decimal place after the separator.
        For i = 0 To [Global].DecimalPlaces - 1
            [Global].NumberFormat = [Global].NumberFormat & "0"
        Next i

        [Global].CurrencyFormat = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencySymbol & [Global].NumberFormat

        'For VBP Calculations
        [Global].BQNumberFormatInfo = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.Clone
        [Global].BQNumberFormatInfo.NumberDecimalDigits = [Global].DecimalPlaces
        [Global].BQNumberFormatInfo.CurrencyDecimalDigits = [Global].DecimalPlaces

    End Sub
    'MOBILE CODE
    Sub gp_GetDBInfo(ByVal filename As String)
        Dim CharPos As Short
        Dim ret As Short
        Dim dir_length_c As Short
        Dim dll_return As Short
        gs_DBName = ""
        gs_DBDir = ""
        Dim strConfigItem As String
        Dim strValue As String

        gs_BQKey = "ET100"
        strValue = gf_GetfromReg("software\BRINOMEX\" & gs_BQKey, "DataProvider")
        If strValue = "" Then
            strValue = "JET"
            gp_WritetoReg("software\BRINOMEX\" & gs_BQKey, "DataProvider", "JET")
        End If
        gs_DataProvider = strValue.Trim
        gs_ConnectString = ""
        gl_ConnectTimeout = 15
        gl_ConnectMode = 3

        ' SQL needs a server and a catalog; ORACLE only records the provider name and builds no
        ' connection string; any other value, including the "JET" default, is treated as an Access
        ' file.
        Select Case gs_DataProvider.ToUpper
            Case "SQL"
                strConfigItem = gf_GetfromReg("software\BRINOMEX\" & gs_BQKey, "DataSource")
                If strConfigItem = "" Then
                    MessageBox.Show("Server name is required. Application aborted!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    gi_askforDatafile = -1
                    gs_DBDir = ""
                    Exit Sub
                End If
                gs_ServerName = strConfigItem

                strConfigItem = gf_GetfromReg("software\BRINOMEX\" & gs_BQKey, "InitialCatalog")
                If strConfigItem = "" Then
                    MessageBox.Show("Database name is required. Application aborted!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    gi_askforDatafile = -1
                    gs_DBDir = ""
                    Exit Sub
                End If
                gs_InitialCatalog = strConfigItem

                gs_DBUserid = gf_GetfromReg("software\BRINOMEX\" & gs_BQKey, "SQLsaID")
                gs_DBPassword = gf_GetfromReg("software\BRINOMEX\" & gs_BQKey, "SQLsaPwd")

                ' The stored SQL password is kept encrypted and is decoded with DoDecrypt before
                ' it goes into the connection string.
                gs_DBPassword = DoDecrypt(gs_DBPassword)

                ' Any value other than "0" selects Windows authentication, so the stored user ID
                ' and password are used only when this is exactly "0".
                If gf_GetfromReg("Software\BRINOMEX\" & gs_BQKey, "UseWinAuth") <> "0" Then
                    gs_ConnectString = "Provider=SQLOLEDB;Data Source=" & gs_ServerName & ";" & _
                                "Initial Catalog=" & gs_InitialCatalog & ";" & _
                                "Integrated Security = SSPI;"
                Else
                    gs_ConnectString = "Provider=SQLOLEDB;Data Source=" & gs_ServerName & ";" & _
                             "Initial Catalog=" & gs_InitialCatalog & ";" & _
                             "User ID=" & gs_DBUserid & ";Password=" & gs_DBPassword
                End If

                gs_DBDir = gs_ServerName & " :: " & gs_InitialCatalog & "[SQL Server]"
                gs_Provider = "SQLOLEDB"

            Case "ORACLE"
                gs_Provider = "MSDAORA"

            Case "ODBC"

                gs_ConnectString = "Provider=MSDASQL" & _
                                                   ";DSN=" & " gs_AppName" & _
                                                   ";User ID=admin" & _
                                             ";Password=" & gs_DBPwd
                gs_Provider = "MSDASQL"

            Case Else

                ' Any argument other than "REG" is taken as the file path itself; an empty result
                ' falls back to the Database value under a second registry key.
                Select Case filename
                    Case "REG"
                        strValue = gf_GetfromReg("software\BRINOMEX\" & gs_BQKey, "Database")
                    Case Else
                        strValue = filename
                End Select
                If strValue = "" Then
                    strValue = gf_GetfromReg("software\BRINOMEX\BQ100", "DataBase")
                End If
                gs_DBDir = strValue

                If gs_DBDir = "" Then
                    gi_askforDatafile = -1
                    gs_DBDir = ""
                    Exit Sub
                End If

                ' Dir returns the file name when the path exists and "" when it does not, so a
                ' stale registry path leads to the file picker below.
                gs_DBName = Dir(gs_DBDir).Trim
                If gs_DBName.Trim = "" Then
                    gs_DBDir = mdlGDecl.displayDialog(True)
                End If

                If gs_DBDir = "" Then
                    gi_askforDatafile = -1
                    gs_DBDir = ""
                    Exit Sub
                End If

                ' Checked a second time because the picker may return a path that Dir still cannot
                ' find, which ends here with a message.
                gs_DBName = Dir(gs_DBDir).Trim
                If gs_DBName.Trim = "" Then
                    MessageBox.Show("Unable to find the specified database file  " & gs_DBDir & "", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    gi_askforDatafile = -1
                    gs_DBDir = ""
                    Exit Sub
                End If

                ' The checked path is saved at once, so the next start reads it directly.
                gp_WritetoReg("software\BRINOMEX\" & gs_BQKey, "Database", gs_DBDir)
                gp_WritetoReg("software\BRINOMEX\" & gs_BQKey, "DataProvider", "JET")
                If Not IsDBNull(gs_DBName) Then
                    CharPos = InStr(1, gs_DBName, Chr(0))
                    If CharPos > 0 Then gs_DBName = Left(gs_DBName, CharPos - 1)
                End If

                ' For C:\Data\Co.mdb with name Co.mdb, this gives C:\Data\ and the settings path
                ' becomes C:\Data\Co.BQS.
                gs_directory = Left(gs_DBDir, gs_DBDir.Trim.Length - gs_DBName.Trim.Length)

                gs_SettingsPath = gs_directory & Left(gs_DBName.Trim, (gs_DBName.Trim.Length - 3)) & "BQS"

                gs_TempDBDir = gs_DBDir

                ' Goes through gs_TempDBDir because gf_GetPwd trims its ByRef argument in place.
                gs_DBPwd = gf_GetPwd(gs_TempDBDir)

                gs_DataProvider = strValue.Trim
                gs_ConnectString = ""
                gl_CursorLocation = 3
                gl_ConnectTimeout = 15
                gl_ConnectMode = 3
                gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gs_TempDBDir & ";Jet OLEDB:Database Password=" & gs_DBPwd
                gs_Provider = "Microsoft.Jet.OLEDB.4.0"
        End Select

        'Load frmsplash     
        If gs_checksplash Then
            objSplash.TopMost = True
            objSplash.Show()
            objSplash.pbar.Value = 10
        End If
        System.Windows.Forms.Application.DoEvents()

        ' Only "SQL" uses the server-side version check; every other value takes the Jet path with
        ' the password loop and gf_checkversion2.
        Select Case gs_DataProvider.ToUpper
            Case "SQL"

                ret = gf_checkversion3SQL(gs_InitialCatalog)
                If ret = True Then
                    gb_fileOK = True
                Else
                    gb_fileOK = False
                    gi_askforDatafile = -1
                    gs_DBDir = ""
                End If
            Case Else
                ' Loops until a test connection opens, prompting for the password each time Jet
                ' rejects it.
                CheckPassword(gs_DBDir, gs_ConnectString)
                dll_return = gf_checkversion2(gs_DBDir)
                ' gf_checkversion2 returns -1 on success, which equals True under Option Strict
                ' Off.
                If dll_return = True Then
                    gb_fileOK = True
                Else
                    ' A failed check gets one retry with a file the user picks: a new password and
                    ' connection string, the saved path, and a close so that gf_checkversion2
                    ' reopens with the new string; a second failure just sets gb_fileOK False.
                    gs_DBDir = displayDialog(True)
                    If gs_DBDir = "" Then
                        gb_fileOK = False
                    Else
                        gs_DBPwd = gf_GetPwd(gs_DBDir)
                        CheckPassword(gs_DBDir, gs_ConnectString)
                        gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gs_DBDir & ";Jet OLEDB:Database Password=" & gs_DBPwd
                        gp_WritetoReg("software\BRINOMEX\ET100", "Database", gs_DBDir & "")
                        cnGlobal.Close()
                        gb_fileOK = gf_checkversion2(gs_DBDir)
                    End If


                End If

        End Select
    End Sub
    ''' <summary>
    ''' Reads the database password from a sidecar file named like the database with its last three
    ''' characters replaced by PWD, so C:\Data\Co.mdb uses C:\Data\Co.PWD. The file and the registry
    ''' hold the encrypted form; the result is the decrypted text. The ByRef filename is trimmed in
    ''' place for the caller.
    ''' </summary>
    Function gf_GetPwd(ByRef filename As String) As String
        filename = mdlGproc.MyTrim(filename)
        On Error Resume Next
        Dim s As String
        Dim s1 As String
        Dim sw As StreamWriter
        Dim sr As System.IO.StreamReader
        Dim fname As String = Left(filename, Len(filename) - 3) & "PWD"
        sr = New System.IO.StreamReader(fname, System.Text.Encoding.Default)
        s1 = sr.ReadToEnd()
        sr.Close()

        ' Error 53 (file not found), error 91 (no reader) or an empty file all lead to the
        ' registry copy, whose missing-value default is a fixed encrypted string.
        If Err.Number = 91 Or Err.Number = 53 Or s1.Trim = "" Then

            'the file is not open
            'read from reg
            'if encrypted then get password

            s = gf_GetRegSetting(gs_BQKey, "GENERAL", "PWD", "7695A853FE3C")
            ' Only an empty registry value prompts the user. If encrypting the typed text gives
            ' "", the function returns Nothing without writing anything.
            If s = "" Then
                Dim obj_PWD As New frmPrompt()

                obj_PWD.TopMost = True
                obj_PWD.Text = "Invalid Password!"
                obj_PWD.Label1.Text = "Please retype your database password:"
                obj_PWD.ShowDialog()
                s = obj_PWD.TextBox1.Text.Trim

                s = DoEncrypt(s)
                If s = "" Then Exit Function
            End If
            gf_GetPwd = DoDecrypt(s)

            'Open the pwd file and save it  and save in registry - will save only if reqd
            sw = New StreamWriter(fname, False, System.Text.Encoding.Default)
            sw.WriteLine(s)
            sw.Close()
            mdlGproc.gf_SaveRegSetting(gs_BQKey, "GENERAL", "PWD", s)
            Exit Function
        Else
            s = s1.Trim
            'if not an encripted string
            gf_GetPwd = DoDecrypt(s)


            ' A file that decrypts to blank is replaced with the same default password main starts
            ' with, stored encrypted in both places.
            If gf_GetPwd.Trim = "" Then
                gf_GetPwd = "admin"
                s = DoEncrypt(gf_GetPwd)
                sw = New StreamWriter(fname, False, System.Text.Encoding.Default)
                sw.WriteLine(s)
                sw.Close()
                mdlGproc.gf_SaveRegSetting(gs_BQKey, "GENERAL", "PWD", s)
                Exit Function
            End If
            mdlGproc.gf_SaveRegSetting(gs_BQKey, "GENERAL", "PWD", s)

            sw.Close()
            Exit Function
        End If
    End Function
    ''' <summary>
    ''' Reference-counted open and close of cnGlobal. Example: open, open, close leaves the count at
    ''' 1 and the connection open; one more close shuts it and sets 0. Each open request adds one
    ''' even when the connection was already open. The count is not raised when Open throws, and
    ''' known connection errors get their own messages.
    ''' </summary>
    Sub gp_cnGlobal(ByRef OpenCnFlag As Boolean, Optional ByVal ConnectString As String = "")
        Try

            If ConnectString = "" Then
                ConnectString = gs_ConnectString
            Else
                ' Closing first makes sure the new string is applied below, since ConnectionString
                ' is set only while closed; the count is kept as it is.
                If cnGlobal.State = ConnectionState.Open Then cnGlobal.Close()
            End If

            If OpenCnFlag Then
                If cnGlobal.State = ConnectionState.Closed Then
                    With cnGlobal
                        .ConnectionString = ConnectString
                        .Open()
                    End With
                End If
                Num_of_open_Cn = Num_of_open_Cn + 1
            Else
                ' Already closed, for example after a direct Close elsewhere, so the count is
                ' simply reset.
                If cnGlobal.State = ConnectionState.Closed Then
                    Num_of_open_Cn = 0
                Else
                    If Num_of_open_Cn > 1 Then
                        Num_of_open_Cn = Num_of_open_Cn - 1
                    Else
                        cnGlobal.Close()
                        Num_of_open_Cn = 0
                    End If
                End If
            End If

        Catch ex As Exception
            ' Matches on provider message text and source to choose a clearer message; any other
            ' error goes to the general handler.
            If InStr(ex.Message, "[DBNETLIB][ConnectionOpen (Connect()).]") Then
                MessageBox.Show("Connect Error..." & vbCrLf & _
                       "Database connection failed.", "BillQuick eTools 2009", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf InStr(ex.Message, "Login failed for user ''.") Then
                MessageBox.Show("Trusted Connection Failed! Please check your authentication settings.", "BillQuick eTools 2009", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf ex.Source = "Microsoft OLE DB Provider for SQL Server" Then
                MessageBox.Show("Trusted Connection Failed! Please check your UserID and Password.", "BillQuick eTools 2009", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Opens cnGlobal through gp_cnGlobal, which takes a reference that is not released here. It
    ''' then reads VersionNum from Miscellaneous, where the last row read wins. The value must be
    ''' "10.00" after trimming. Success returns True, stored as -1 in the Short, and every failure
    ''' returns 0. filetocheck is used only in the error messages.
    ''' </summary>
    Function gf_checkversion2(ByRef filetocheck As String, Optional ByRef ConnectString As String = "") As Short
        On Error GoTo checkError

        Dim objcommand As New OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader
        Dim tempString As String
        Dim errString As String

        If ConnectString <> "" Then
            gp_cnGlobal(True, ConnectString)
        Else
            gp_cnGlobal(True)
        End If

        With objcommand
            .Connection = cnGlobal
            .CommandType = CommandType.Text
            .CommandText = "SELECT Miscellaneous.VersionNum From Miscellaneous"
            dr = .ExecuteReader

        End With
        While dr.Read
            tempString = dr("versionNum")
            gs_versionNum = dr("versionNum")
        End While
        dr.Close()
        dr = Nothing

        objcommand.Dispose()
        objcommand = Nothing

        ' An empty Miscellaneous table leaves tempString Nothing, so Trim raises error 91 and the
        ' generic error message below is shown.
        If tempString.Trim <> "10.00" Then
            MessageBox.Show("Database indicates version number: " & tempString.Trim & vbNewLine & "You need to convert your Database file to Ver 10.0." & vbNewLine & "Please contact your Software vendor.", "Incorrect Version", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            GoTo Exit_Here
        End If

        gf_checkversion2 = True
        Exit Function
checkError:
        gf_checkversion2 = 0
        ' Error 3356 reports the database as opened exclusively elsewhere.
        If Err.Number = 3356 Then
            errString = " An error was detected while trying to open the Database." & vbLf
            errString = errString & " Seems like the Database is open Exclusively by another user" & vbLf
            errString = errString & " Error reported by Data Engine is:" & vbLf
            errString = errString & ErrorToString(Err.Number)
            MsgBox(errString, vbExclamation, "WARNING")
            Resume Exit_Here
        End If

        If Err.Number = -2147467259 Then
            errString = " BillQuick can not locate your Database..." & vbLf
            errString = errString + " File Name: " + filetocheck + vbLf
            MsgBox(errString, vbExclamation, "WARNING")
            Resume Exit_Here
        End If

        ' This error code returns 0 without any message.
        If Err.Number = -2147217865 Then
            Resume Exit_Here
        End If

        ' Error 3024 is the only one not matched by any branch; it falls through to Exit_Here
        ' silently with 0.
        If Err.Number <> 3356 And Err.Number <> 3024 Then
            errString = " BillQuick eTools can not open your Database..." & vbLf
            errString = errString + " File Name: " + filetocheck + vbLf
            errString = errString & " Error reported by Data Engine is:" & vbLf
            errString = errString & ErrorToString(Err.Number) & vbLf
            MsgBox(errString, vbExclamation, "WARNING")
            Resume Exit_Here
        End If


Exit_Here:
        On Error Resume Next
        ' On Error Resume Next covers the case where dr was never assigned, so the close attempt
        ' cannot raise again.
        If Not dr.IsClosed Then
            dr.Close()

        End If
    End Function

    ''' <summary>
    ''' Records logons per product in BQUsers, using Misc1 for the product code and Misc2 for the
    ''' computer name. LOGON first removes this computer's old row, then refuses when the product's
    ''' rows already reach the paid count (with 5 paid, 5 rows block and 4 rows allow a fifth), and
    ''' otherwise inserts a row. LOGOFF removes the employee's row and RESET removes all rows for
    ''' the product. An empty EmpID or unknown action returns 0; success returns True (-1).
    ''' </summary>
    Function gf_UserLog(ByVal EmpID As String, ByVal fAction As String) As Integer
        'parameters gs_EmpID, gs_ActionLog
        'gs_ActionLog = LOGON, LOGOFF, RESET Action on CompanyDB

        'fAction = LOGON, LOGOFF, CHECKIN, CHECKOUT, SAVE...

        'Select BQusers table based on filter gs_CoName and EmployeeID

        Try

            Dim cmdSelect As OleDb.OleDbCommand
            Dim cmdSelect1 As OleDb.OleDbCommand
            Dim cmdDelete As OleDb.OleDbCommand
            Dim drSelect As OleDb.OleDbDataReader
            Dim drSelect1 As OleDb.OleDbDataReader
            Dim Sql As String
            Dim objStr As String
            Dim command As OleDb.OleDbCommandBuilder
            Dim da As OleDb.OleDbDataAdapter
            Dim ds As DataSet
            Dim drNew As DataRow
            Dim intCount As Integer
            Dim ErrNum As Integer
            Dim lic_Num_Users As Integer
            Dim lic_UserLst_Count As Integer
            Dim MsgString As String
            Dim comp As String

            If Trim(EmpID) = "" Then
                gf_UserLog = 0
                Exit Function
            End If

            ' Opened directly without taking a count, yet the Finally below always asks
            ' gp_cnGlobal to close; with no other holder this closes the connection.
            If cnGlobal.State = ConnectionState.Closed Then cnGlobal.Open()

            Select Case fAction.ToUpper
                Case "LOGON"
                    cmdSelect = New OleDb.OleDbCommand
                    cmdSelect1 = New OleDb.OleDbCommand
                    comp = SYSGetComputerName()

                    ' Deleting the row for this product and computer first means a session that
                    ' never logged off from this machine does not use up a license.
                    If comp <> "" Then
                        comp = gf_CleanString(comp)
                        With cmdSelect
                            .Connection = cnGlobal
                            .CommandType = CommandType.Text
                            .CommandText = "DELETE FROM BQUsers WHERE (BQUsers.Misc1=?) AND (BQUsers.Misc2=?);"
                            .Parameters.AddWithValue("@Misc1", gs_ProdCode & "")
                            .Parameters.AddWithValue("@Misc2", comp & "")
                            drSelect = .ExecuteReader
                        End With
                        drSelect.Close()
                        cmdSelect.Dispose()
                    End If
                    Sql = "SELECT BQUsers.* FROM BQUsers WHERE Misc1 = ?;"
                    With cmdSelect1
                        .Connection = cnGlobal
                        .CommandType = CommandType.Text
                        .CommandText = Sql
                        .Parameters.AddWithValue("@Misc1", gs_ProdCode & "")
                        drSelect1 = .ExecuteReader
                    End With
                    intCount = 0
                    While drSelect1.Read
                        intCount = intCount + 1
                    End While
                    drSelect1.Close()
                    cmdSelect1.Dispose()
                    If intCount > 0 Then
                        ErrNum = intCount
                        If ErrNum >= gvi_NumOfPaidUsers Then
                            MsgString = " Number of purchased licenses = " & gvi_NumOfPaidUsers & vbLf
                            MsgString = MsgString & " Number of users currently logged = " & ErrNum & vbLf
                            MsgString = MsgString + " If you like to purchase additional licenses, please call " & vbLf
                            MsgString = MsgString + " BRINOMEX Software at 555-0142.  " & vbLf
                            MsgBox(MsgString, vbExclamation, "Maximum licenses in use")
                            Exit Function
                        End If
                    End If
                    da = New OleDb.OleDbDataAdapter
                    ds = New DataSet

                    ' The whole table is loaded so that the command builder can generate the
                    ' INSERT from the adapter's SELECT; only the new row is written by Update.
                    Sql = "SELECT BQUsers.* FROM BQUsers"
                    da = New OleDb.OleDbDataAdapter(Sql, cnGlobal)
                    command = New OleDb.OleDbCommandBuilder(da)

                    da.Fill(ds, "BQUser")
                    drNew = ds.Tables("BQUser").NewRow()
                    ' Each logon row gets a fresh GUID key. The employee ID is stored upper-cased,
                    ' matching the upper-cased value LOGOFF deletes by.
                    drNew("UserID") = System.Guid.NewGuid
                    drNew("EmployeeID") = EmpID.ToUpper
                    drNew("LoginTime") = Now
                    drNew("Misc1") = gs_ProdCode
                    If comp <> "" Then
                        drNew("Misc2") = comp
                    End If
                    ds.Tables("BQUser").Rows.Add(drNew)

                    If ds.HasChanges(DataRowState.Modified) Or ds.HasChanges(DataRowState.Added) Then
                        da.Update(ds.Tables("BQUser"))
                    End If
                    drNew = Nothing
                    da.Dispose()
                    ds.Dispose()
                    command.Dispose()
                    command = Nothing
                    gf_UserLog = True

                Case "LOGOFF"
                    cmdDelete = New OleDb.OleDbCommand
                    Sql = "DELETE FROM BQUsers WHERE (EmployeeID=?) "
                    Sql = Sql & "AND (Misc1 = ?);"
                    With cmdDelete
                        .Connection = cnGlobal
                        .CommandType = CommandType.Text
                        .CommandText = Sql
                        .Parameters.AddWithValue("@EmployeeID", EmpID.ToUpper)
                        .Parameters.AddWithValue("@Misc1", gs_ProdCode & "")
                        drSelect = .ExecuteReader
                    End With
                    gf_UserLog = True
                    drSelect.Close()
                    cmdDelete.Dispose()

                Case "RESET"
                    cmdDelete = New OleDb.OleDbCommand
                    Sql = "DELETE FROM BQUsers WHERE Misc1 = ?;"
                    With cmdDelete
                        .Connection = cnGlobal
                        .CommandType = CommandType.Text
                        .CommandText = Sql
                        .Parameters.AddWithValue("@Misc1", gs_ProdCode & "")
                        drSelect = .ExecuteReader
                    End With
                    gf_UserLog = True
                    drSelect.Close()
                    cmdDelete.Dispose()
                    Exit Function
            End Select ' End case "LOGON"
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
        Finally
            ' Runs on every exit path, including the early returns inside the Try.
            gp_cnGlobal(False)
        End Try

    End Function

    'Mobile Code
    Function SYSGetComputerName() As String
        Dim sBuffer As String
        Dim nSize As Integer
        Dim nResult As Integer
        Dim nCharPos As Integer

        sBuffer = Space(80)
        nSize = Len(sBuffer)
        nResult = GetComputerName(sBuffer, nSize)

        nCharPos = InStr(sBuffer, vbNullChar)
        If nCharPos > 0 Then
            sBuffer = Left$(sBuffer, nCharPos - 1)
        Else
            sBuffer = ""
        End If

        SYSGetComputerName = sBuffer

    End Function

    'Mobile Code
    Function gf_crypt(ByVal Action As String, ByVal Key As String, ByVal Src As String) As Object
        Dim StrOut As String = ""
        Dim Offset As Short
        Dim KeyLen As Short = Key.Length
        Dim KeyPos As Short
        Dim SrcPos As Short
        Dim SrcAsc As Short
        Dim TmpSrcAsc As Short
        Dim Range As Short

        If Action = "E" Then
            Randomize()
            'EncryptIt
            Offset = (Rnd() * 10000 Mod 255) + 1
            StrOut = Hex(Offset)

            For SrcPos = 1 To Len(Src)
                ' Example: code 65 with offset 10 gives 75, which is then XORed with the key
                ' character.
                SrcAsc = (Asc(Mid$(Src, SrcPos, 1)) + Offset) Mod 255
                If KeyPos < KeyLen Then
                    KeyPos = KeyPos + 1
                Else
                    KeyPos = 1
                End If
                SrcAsc = SrcAsc Xor Asc(Mid$(Key, KeyPos, 1))
                StrOut = StrOut + Hex(SrcAsc)
                Offset = SrcAsc
            Next
        ElseIf Action = "D" Then
            'DecryptIt
            Offset = Val("&H" + Left$(Src, 2))
            For SrcPos = 3 To Len(Src) Step 2
                SrcAsc = Val("&H" + Trim(Mid$(Src, SrcPos, 2)))
                If KeyPos < KeyLen Then
                    KeyPos = KeyPos + 1
                Else
                    KeyPos = 1
                End If
                TmpSrcAsc = SrcAsc Xor Asc(Mid$(Key, KeyPos, 1))
                ' Undoes the mod-255 shift: with offset 10 and 75 after the XOR, 75 > 10 gives 65;
                ' when the value is at or below the offset, 255 is added back first.
                If TmpSrcAsc <= Offset Then
                    TmpSrcAsc = 255 + TmpSrcAsc - Offset
                Else
                    TmpSrcAsc = TmpSrcAsc - Offset
                End If
                StrOut = StrOut + Chr(TmpSrcAsc)
                Offset = SrcAsc
            Next
        End If


        gf_crypt = StrOut
    End Function

    ''' <summary>
    ''' Encrypts with the fixed key, strips null characters, and decrypts the result to check it. It
    ''' retries with a new random offset until the round trip gives back the input. After 101 failed
    ''' tries it returns the last attempt anyway. Nothing is treated as "".
    ''' </summary>
    Function DoEncrypt(ByVal StringPassed As String) As String
        If StringPassed Is Nothing Then StringPassed = ""
        Dim retval As String = ""
        Dim retval1 As String = ""
        Dim counter As Integer

        ' Encrypt using old function. This is a bug in gf_Crypt function.
        ' We  are re-using it because our data is already encrypted using this.
        retval = ""
        retval1 = ""
        counter = 0
        Do
            retval = gf_crypt("E", "BRINOMEX", StringPassed)
            retval = retval.Replace(vbNullChar, "")

            retval1 = gf_crypt("D", "BRINOMEX", retval)
            retval1 = retval1.Replace(vbNullChar, "")
            If retval1 = StringPassed Then
                Exit Do
            Else
                counter = counter + 1
            End If
        Loop Until counter > 100

        'Try #3, using the old functionality changed.
        DoEncrypt = retval

    End Function
    ''' <summary>
    ''' Decrypts with the same fixed key, then checks that re-encrypting and decrypting again
    ''' reproduces the result, retrying up to 101 times. retval depends only on StringPassed, so
    ''' every pass returns the same text.
    ''' </summary>
    Function DoDecrypt(ByVal StringPassed As String) As String
        If StringPassed Is Nothing Then StringPassed = ""
        Dim retval As String = ""
        Dim retval1 As String = ""
        Dim counter As Integer

        ' Encrypt using old function. This is a bug in gf_Crypt function.
        ' We  are re-using it because our data is already encrypted using this.

        retval = ""
        retval1 = ""
        counter = 0
        Do
            retval = gf_crypt("D", "BRINOMEX", StringPassed)
            retval = retval.Replace(vbNullChar, "")

            retval1 = gf_crypt("E", "BRINOMEX", retval)
            retval1 = retval1.Replace(vbNullChar, "")
            If retval = gf_crypt("D", "BRINOMEX", retval1) Then
                Exit Do
            Else
                counter = counter + 1
            End If
        Loop Until counter > 100

        'Try #3, using the old functionality changed.
        DoDecrypt = retval
    End Function

    ''' <summary>
    ''' Opens and closes a throwaway connection to test ConnectString. Success returns True. A Jet
    ''' "Not a valid password." error prompts for the password, stores it encrypted in the PWD file
    ''' and registry, rebuilds the ByRef ConnectString with the plain text and returns False. Any
    ''' other error is reported and returns True so that CheckPassword stops looping.
    ''' </summary>
    Private Function lf_MakeConnection(ByRef filetocheck As String, ByRef ConnectString As String) As Boolean
        'This procedure just checks for wrong passwd and displays message
        'Will return False after a wrong passwd, True otherwise (other errors are reported).
        '*** Procedure calling this proc will loop thru until returns True
        'This procedure only accepts full path and file name
        '****
        Dim conTest As New OleDb.OleDbConnection
        Dim retstring As String
        Dim saveStr As String
        Dim sf As StreamWriter
        Dim fname As String
        Dim ex As Exception
        Dim passwdF As OleDb.OleDbCommand

        'Function cannot be called before opening conn. is resolved

        Try
            With conTest
                .ConnectionString = ConnectString
                conTest.Open()
                conTest.Close()
                lf_MakeConnection = True
            End With

        Catch ex

            If ex.Message = "Not a valid password." Then
                fname = Left(filetocheck, Len(filetocheck) - 3) & "PWD"
                ' The splash is lowered so the prompt can appear above it, then raised again once
                ' the prompt closes.
                objSplash.TopMost = False
                Dim obj_PWD As New frmPrompt()
                obj_PWD.TopMost = True
                obj_PWD.Text = "Invalid Password!"
                obj_PWD.Label1.Text = "Please retype your database password:"
                obj_PWD.ShowDialog()
                retstring = obj_PWD.TextBox1.Text.Trim
                objSplash.TopMost = True
                saveStr = Trim(retstring)
                saveStr = DoEncrypt(saveStr)

                ' An empty encryption result returns the default False without changing
                ' ConnectString, so CheckPassword prompts again.
                If saveStr = "" Then Exit Function
                Dim stw As New System.IO.StreamWriter(fname, False, System.Text.Encoding.Default)
                stw.WriteLine(saveStr)

                stw.Close()
                gf_SaveRegSetting(gs_BQKey, "GENERAL", "PWD", saveStr)
                ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & filetocheck & ";Jet OLEDB:Database Password=" & retstring
            Else
                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
                Return True
            End If

            lf_MakeConnection = False
        End Try
    End Function

    ''' <summary>
    ''' Repeats lf_MakeConnection until it returns True, so it returns only after a connection
    ''' opens, the user gives a password that works, or a non-password error is reported. Through
    ''' the ByRef arguments, the caller's ConnectString ends up holding the string that was last
    ''' tried.
    ''' </summary>
    Public Function CheckPassword(ByRef filetocheck As String, ByRef ConnectString As String)
        Dim bConnected As Boolean = False

        While bConnected = False
            bConnected = lf_MakeConnection(filetocheck, ConnectString)
            'loops until the right password is entered
            'or the Cancel button or Do retype button not panel active
        End While
        Return Nothing

    End Function


    ''' <summary>
    ''' Checks a typed license key. An empty key is rejected at once. Otherwise it loads the company
    ''' name, where the last Company row wins, and validates the key for it. On success it updates
    ''' the BQLicense row for gs_ProdCode, or inserts one with the paid-user count and the current
    ''' time.
    ''' </summary>
    Sub gf_ValidateLicKey(ByVal pobjStrLicensekey As String)
        Dim dr As OleDb.OleDbDataReader
        Dim cmdEtools As OleDb.OleDbCommand
        Dim strLicenseKey As String
        strLicenseKey = Trim(pobjStrLicensekey)
        If strLicenseKey = "" Then
            MessageBox.Show("Please enter the valid License Key!", "eTools Licensing", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim eToolsSql As String = "SELECT CoName FROM Company;"
        Dim i As Object

        cmdEtools = New OleDb.OleDbCommand(eToolsSql, cnGlobal)
        i = cmdEtools.ExecuteScalar()

        If i IsNot Nothing Or IsDBNull(i) Then
            Try
                ' Runs the same SELECT again as a reader to copy CoName into gs_CoName.
                dr = cmdEtools.ExecuteReader
                While dr.Read
                    gs_CoName = dr("CoName") & ""
                End While
            Catch ex As Exception
                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
                gs_CoName = ""
            Finally
                If Not dr.IsClosed Then
                    dr.Close()
                    dr = Nothing
                End If
            End Try
        Else
            MessageBox.Show("Company Name is blank! Can not validate license key", "eTools Licensing", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        If gf_ValidateLicenseKey(cnGlobal, gs_CoName, "ET09", "eTools", "2009V100", strLicenseKey) = True Then
            If gl_NumofEmp > gvi_NumOfPaidUsers Then
                gi_ForceLogin = True
            End If
            Dim licCount As Long = 0
            Dim prodCode As String
            prodCode = gs_ProdCode
            eToolsSql = "SELECT Count(ProductCode) FROM BQLicense WHERE ProductCode = ?;"
            cmdEtools = New OleDb.OleDbCommand(eToolsSql, cnGlobal)
            cmdEtools.Parameters.AddWithValue("@ProductCode", prodCode & "")
            licCount = cmdEtools.ExecuteScalar()
            ' The count command is reused for the write, so its old parameters are cleared before
            ' the new ones are added.
            cmdEtools.Cancel()
            cmdEtools.Parameters.Clear()

            If licCount > 0 Then
                ' OleDb binds ? markers by position and ignores the names, so the parameters must
                ' be added in marker order: LicKey before ProductCode here, ProductCode before
                ' LicKey in the INSERT.
                eToolsSql = "UPDATE BQLicense SET LicKey = ?  WHERE ProductCode = ?;"
                cmdEtools.Parameters.AddWithValue("@LicKey", gs_Lickey & "")
                cmdEtools.Parameters.AddWithValue("@ProductCode", gs_ProdCode & "")
            Else
                ' Jet needs the date inside # delimiters; other databases get it as a quoted
                ' string.
                If gs_DatabaseType = "JET" Then
                    eToolsSql = "INSERT INTO BQlicense(ProductCode,lickey,NumofUsers,LastUpdated) VALUES(? ,?," & _
                        gvi_NumOfPaidUsers & ",#" & Now & "#);"
                Else
                    eToolsSql = "INSERT INTO BQlicense(ProductCode,lickey,NumofUsers,LastUpdated) VALUES(? ,?," & _
                        gvi_NumOfPaidUsers & ",'" & Now & "');"
                End If
                cmdEtools.Parameters.AddWithValue("@ProductCode", gs_ProdCode & "")
                cmdEtools.Parameters.AddWithValue("@LicKey", gs_Lickey & "")
            End If
            cmdEtools.CommandText = eToolsSql
            cmdEtools.ExecuteNonQuery()
            cmdEtools = Nothing
            MessageBox.Show("License key validated successfully!", "eTools Licensing", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("License key is Invalid!", "eTools Licensing", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    '==============================================================================
    Function gf_CheckWebUserTable(ByRef pobjList1 As ListBox, ByRef pobjList2 As ListBox) As Short
        'This procedure will fill ListBox1 for those employees that are webuser 
        'And ListBox2 for those employees that are not webuser

        'STEP 1: Create WebUsers if it does not exists
        'pobjlist1 (listbox1) is for the employees that are webuser
        'pobjList2 (listbox2) is for the employees that are not webuser

        'WebUsers table only has information with respect to those employees 
        'that utilize webfeatures
        '==============================================================================
        Dim cmdEtools As OleDb.OleDbCommand
        Dim sqlstatement As String
        Dim datareader As OleDb.OleDbDataReader
        Dim ret_code As Short
        Dim annoyngMsg As Short
        ret_code = 0

        Dim I As Short
        Dim J As Short
        Dim tableCreated As Boolean
        Dim eToolsSql As String
        Dim cString As String
        Dim some_Str As String
        Dim EmpID As String

        sqlstatement = "SELECT * FROM WebUsers WHERE Left(Misc1,4) = ?;"

        'Open the connection
        If cnGlobal.State = ConnectionState.Closed Then cnGlobal.Open()

        'STEP 1: Create WebUsers if it does not exists
        cmdEtools = New OleDb.OleDbCommand(sqlstatement, cnGlobal)
        ' Substring(0, 4) sits outside any Try, so a product code shorter than four characters
        ' throws straight to the caller.
        cmdEtools.Parameters.AddWithValue("@Misc1", gs_ProdCode.Substring(0, 4))
        tableCreated = False

        Try
            cmdEtools.ExecuteNonQuery()
        Catch ex As OleDb.OleDbException
            ' Only this error code leads to creating the table; any other OleDb error is swallowed
            ' and the SELECT is run again in step 2.
            If ex.ErrorCode = -2147217865 Then
                '                           'access denied - table does not exists
                eToolsSql = "CREATE TABLE WebUsers ("
                eToolsSql = eToolsSql & " EmployeeID VARCHAR(15) NOT NULL,"
                eToolsSql = eToolsSql & " Misc1 VARCHAR(50) NULL,"
                eToolsSql = eToolsSql & " Misc2 VARCHAR(50) NULL"
                eToolsSql = eToolsSql & " );"

                cmdEtools.Parameters.Clear()
                cmdEtools.CommandText = eToolsSql
                cmdEtools.ExecuteNonQuery()

                tableCreated = True
            End If
        End Try

        If tableCreated = False Then

            'STEP 2 Creates LstUserLst which are WebUsers.
            ' The citrix issue is that all those users that have pwd="" and are not a. employee are taken as employee
            Try
                pobjList1.Items.Clear()

                datareader = cmdEtools.ExecuteReader(CommandBehavior.Default)

                While datareader.Read

                    pobjList1.Items.Add(datareader("EmployeeID"))

                End While

                If datareader IsNot Nothing Then
                    If Not datareader.IsClosed Then datareader.Close()
                    datareader = Nothing
                End If

            Catch ex As Exception
                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
            End Try
        End If


        'STEP 3: 'LstUserList2 which are not WebUsers.
        Try

            pobjList2.Items.Clear()


            cmdEtools.Parameters.Clear()
            ' Counts as active any employee with Status 'Active' or no status, in ID order.
            cmdEtools.CommandText = "SELECT Employee.EmployeeID FROM Employee WHERE (Status='Active' or Status is null)  ORDER BY EmployeeID;"
            Dim intValue As Object
            intValue = cmdEtools.ExecuteScalar()

            ' ExecuteScalar is used only to test whether any row exists before reading the full
            ' list.
            If intValue IsNot Nothing Or IsDBNull(intValue) Then

                datareader = cmdEtools.ExecuteReader(CommandBehavior.Default)

                While datareader.Read

                    pobjList2.Items.Add(datareader("EmployeeID"))

                End While
                If pobjList2.Items.Count > 0 Then
                    pobjList2.SetSelected(0, True)
                End If


            End If

            If datareader IsNot Nothing Then
                If Not datareader.IsClosed Then datareader.Close()

                datareader = Nothing
            End If

            cmdEtools.Dispose()

            'STEP 4 : Let's remove the webusers element from lstlist2  (lstUsersList) 
            For I = 0 To pobjList1.Items.Count - 1
                some_Str = CStr(pobjList1.Items(I))

                'remove the occurence of some_Str from lstuserlst2
                For J = 0 To pobjList2.Items.Count - 1
                    ' The For bound is evaluated only once, so after a RemoveAt this guard stops J
                    ' from reaching past the shortened list.
                    If J = pobjList2.Items.Count Then Exit For
                    If CStr(pobjList2.Items(J)) = some_Str Then
                        pobjList2.Items.RemoveAt(J)
                    End If
                Next J
            Next I

            ' With 7 web users and 5 paid, the last two in list 1 are moved to the end of list 2,
            ' so list 2 is no longer in ID order.
            Do
                If pobjList1.Items.Count <= gvi_NumOfPaidUsers Then Exit Do
                pobjList2.Items.Add(CStr(pobjList1.Items(pobjList1.Items.Count - 1)))
                pobjList1.Items.RemoveAt(pobjList1.Items.Count - 1)
            Loop

            gf_CheckWebUserTable = True
            If pobjList1.Items.Count = 0 Then gf_CheckWebUserTable = -2

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
        End Try
    End Function

    ''' <summary>
    ''' Registration needs a company name and a valid license first; gf_ValidateAndSaveRegKey must
    ''' return 2 for success, and any other value counts as a failure.
    ''' </summary>
    Public Sub gp_ValidateRegistration(ByVal InputKey As String)
        Try

            If gs_CoName <> "" Then
                If gf_CheckLicensing(cnGlobal, gs_CoName, "ET09", "eTools", "2009V100") = True Then
                    Dim strKey As String
                    strKey = InputKey.Trim
                    If gf_ValidateAndSaveRegKey(strKey, gs_CoName, gs_ProdCode, gs_ProdAppendChars) = 2 Then
                        MessageBox.Show("Registered Succesfully!", "eTools Registration", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Registration failed!", "eTools Registration", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                Else
                    MessageBox.Show("Licensing cannot be validated! To Register product needs to be licensed.", "eTools Registration", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            Else
                MessageBox.Show("You must first enter Company Information in BillQuick.", "eTools Registration", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
        End Try

    End Sub

    'Going on the assumption that the Application has a handler for the
    'ThreadException event, an exception in this thread won't shut the
    'application down.
    Public Sub gp_GetUpdates(Optional ByVal MessageOnly As Boolean = False)
        On Error Resume Next

        'Purpose: This routine will pull signicant bug fixes from the Web and take the appropriate action with respect to download
        'Note:  The text file will be a file that contains all past bug fixes and bug fixes that must get seen and the download that must be offered
        'customers
        ' MOBILE CODE
        Dim vs() As String
        Dim Major As String
        Dim Minor As String
        Dim Build As String
        Dim tempstr As String = ""
        Dim Update_Major As String
        Dim Update_Minor As String
        Dim Update_Rev As String
        Dim Sig_Bug_Fixes As String
        Dim Download As String
        Dim InfoURL As String
        Dim Subject As String
        Dim LogURL As String
        Dim Body As String
        Dim Body2 As String
        Dim Body3 As String
        Dim blnCheck As Boolean

        Dim newPath As String
        Dim gs_RTFstring As String = ""

        blnCheck = False
        If gs_AutoUpdateFolder <> "" Then
            If File.Exists(gs_AutoUpdateFolder & "\eToolsUpdate.exe") Then
                Dim sr As New StreamReader(gs_AutoUpdateFolder & "\eTools2009Updates.txt")
                tempstr = sr.ReadToEnd()
                sr.Close()
                blnCheck = True
            Else
                ' The folder has no updater, so the web descriptor is fetched and saved into the
                ' folder for later runs.
                tempstr = gf_GetWebDoc("http://downloads.example/UserService/eTools2009Updates.txt")
                Dim sw As New StreamWriter(gs_AutoUpdateFolder & "\eTools2009Updates.txt")
                sw.Write(tempstr)
                sw.Close()
            End If
        Else
            tempstr = gf_GetWebDoc("http://downloads.example/UserService/eTools2009Updates.txt")
            blnCheck = False
        End If

        Do
            ' After line feeds are removed, the lines are split on carriage returns. Values are
            ' read from odd indexes 1 to 23, each line after a label line, so a full descriptor
            ' has at least 24 lines.
            tempstr = tempstr.Replace(vbLf, "")
            vs = tempstr.Split(ControlChars.Cr)

            If UBound(vs) > 0 Then
                Update_Major = vs(1)
                Update_Minor = vs(3)
                Update_Rev = vs(5)
                newPath = vs(7)
                Sig_Bug_Fixes = vs(9)
                Download = vs(11)
                InfoURL = vs(13)
                Subject = vs(15)
                LogURL = vs(17)
                Body = vs(19)
                Body2 = vs(21)
                Body3 = vs(23)
            End If


            Major = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileMajorPart
            Minor = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileMinorPart
            Build = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileBuildPart

            'Check if the update's version is bigger
            If New Version(CInt(Update_Major), CInt(Update_Minor), CInt(Update_Rev)) > New Version(CInt(Major), CInt(Minor), CInt(Build)) Then
                'First check to see all those cases when there should be no download
                If Sig_Bug_Fixes <> "1" Then
                    tempstr = ""

                    If Not MessageOnly Then
                        If blnCheck Then
                            Dim lngret As Long
                            ' A final argument of 0 lets CopyFile overwrite an existing updater in
                            ' the startup folder; RunUpdate is set only when the copy reports
                            ' success.
                            lngret = CopyFile(gs_AutoUpdateFolder & "\eToolsUpdate.exe", System.Windows.Forms.Application.StartupPath & "\eToolsUpdate.exe", 0)
                            If lngret Then
                                gf_SaveRegSetting(gs_BQKey, "GENERAL", "RunUpdate", "1")
                                MessageBox.Show("Download from Network completed successfully!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        Else
                            ' Downloads the updater with a progress window; gf_GetWebDoc sets
                            ' RunUpdate itself.
                            tempstr = gf_GetWebDoc(newPath, False, , , , , , True)
                        End If
                    Else
                        Dim strNew As String
                        Dim strCurr As String
                        'Create a message that says new version is available do you want to view?
                        strNew = Update_Major & "." & Update_Minor & "." & Update_Rev
                        strCurr = Major & "." & Minor & "." & Build
                        gs_RTFstring = "{\rtf1\ansi\ansicpg1252\deff0\deflang1033{\fonttbl{\f0\fnil\fcharset0 Arial;}{\f1\fnil Arial;}}"
                        gs_RTFstring &= "\viewkind4\uc1\pard\b\fs24 There is a free eTools Update available. \b0\fs20 We recommend "
                        gs_RTFstring &= "that you download it now. Updates are provided to you via Internet by BRINOMEX Software Inc., "
                        gs_RTFstring &= "based on the most requested features and known problems.\par"
                        gs_RTFstring &= "\par "
                        gs_RTFstring &= "Your Current Version is\b\fs24  \fs20 " & strCurr & "\par"
                        gs_RTFstring &= "\fs24 Upgrade Version available = " & strNew & "\b0\i\f1\par"
                        gs_RTFstring &= "\b\i0\f0\par"
                        gs_RTFstring &= "\ul Whats New is this Version?\par"
                        gs_RTFstring &= "\ulnone\b0\fs20 " & Body & "\par"
                        gs_RTFstring &= "\par"
                        gs_RTFstring &= "\ulnone\b0\fs20 " & Body2 & "\par"
                        gs_RTFstring &= "\par"
                        gs_RTFstring &= "\ulnone\b0\fs20 " & Body3 & "\par"
                        gs_RTFstring &= "\par"
                        gs_RTFstring &= "\b For detailed list of changes, click on the log file click below.\par"
                        gs_RTFstring &= "\par"
                        gs_RTFstring &= "}"
                        Dim frm As New frmUpdate
                        frm.txtMessage.Rtf = gs_RTFstring
                        frm.lblLink.Tag = LogURL

                        ' Runs the notice as its own message loop, so this call blocks until the
                        ' form closes; the form carries the log link URL in its Tag.
                        Application.Run(frm)
                        frm.Close()
                    End If
                End If
                ' Any newer version ends the routine here, so the up-to-date message is reached
                ' only through Exit Do.
                Exit Sub
            Else
                If blnCheck Then
                    ' A folder descriptor that is not newer gets one more comparison against the
                    ' web copy before giving up.
                    tempstr = gf_GetWebDoc("http://downloads.example/UserService/eTools2009Updates.txt")
                    blnCheck = False
                Else
                    Exit Do
                End If
            End If
        Loop

        If Not MessageOnly Then
            MessageBox.Show("You are using the latest version of eTools 2009.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub


    ''' <summary>
    ''' Sends a GET with a five-second timeout through an optional proxy, using domain credentials
    ''' only when a domain is given. With ShowProgress it saves the response as the updater
    ''' executable and returns "Done". Otherwise it returns the body decoded as UTF-7. Any exception
    ''' is swallowed and the function returns Nothing.
    ''' </summary>
    Public Function gf_GetWebDoc(ByVal URL As String, Optional ByVal UseProxy As Boolean = False, _
    Optional ByVal ProxyAddress As String = "", Optional ByVal ProxyPort As Integer = 0, _
    Optional ByVal UserName As String = "", Optional ByVal PassWord As String = "", _
    Optional ByVal Domain As String = "", Optional ByVal ShowProgress As Boolean = False) As String

        Try
            Dim bytes(999) As Byte
            Dim tr2 As System.Net.WebRequest
            tr2 = System.Net.WebRequest.Create(URL)

            If UseProxy Then
                Dim objWebProxy As New System.Net.WebProxy(ProxyAddress, ProxyPort)
                If Domain <> "" Then
                    objWebProxy.Credentials = New System.Net.NetworkCredential(UserName, PassWord, Domain)
                Else
                    objWebProxy.Credentials = New System.Net.NetworkCredential(UserName, PassWord)
                End If
                tr2.Proxy = objWebProxy
            End If

            tr2.Method = "GET"
            tr2.Timeout = 5000

            Dim response As System.Net.WebResponse = tr2.GetResponse()
            If ShowProgress Then

                ' Cleared before the download starts, so a cancelled or failed download is never
                ' offered for installation.
                gf_SaveRegSetting(gs_BQKey, "GENERAL", "RunUpdate", "0")
                Dim fo As FileStream
                ' The file goes into the update folder only when that folder is set and exists;
                ' otherwise it goes into the application folder.
                If gs_AutoUpdateFolder <> "" Then
                    If System.IO.Directory.Exists(gs_AutoUpdateFolder) Then
                        fo = New FileStream(gs_AutoUpdateFolder & "\eToolsUpdate.exe", FileMode.Create)
                    Else
                        fo = New FileStream(AppPath & "\eToolsUpdate.exe", FileMode.Create)
                    End If
                Else
                    fo = New FileStream(AppPath & "\eToolsUpdate.exe", FileMode.Create)
                End If
                Dim st As Stream = response.GetResponseStream()
                Dim bytesRead As Integer
                Dim f As New msgForm
                f.cmdCancel.Visible = True
                f.Text2.Text = "Downloading Update:"
                f.Show()
                f.BringToFront()
                ' The progress maximum is the declared content length; the checks below keep the
                ' value from going past it.
                f.pbProg.Maximum = CInt(response.ContentLength)
                gb_CancelPressed = False
                Do
                    ' Reads up to 1000 bytes at a time. For 2500 bytes the reads return 1000,
                    ' 1000, 500 and then 0, which ends the loop.
                    bytesRead = st.Read(bytes, 0, 1000)
                    fo.Write(bytes, 0, bytesRead)
                    If f.pbProg.Value + bytesRead <= f.pbProg.Maximum Then
                        f.pbProg.Value = f.pbProg.Value + bytesRead
                    Else
                        f.pbProg.Value = f.pbProg.Maximum
                    End If

                    ' CInt rounds the kilobyte figures, so 1536 bytes shows as 2kb.
                    f.txtProg.Text = "Downloading " & CInt(f.pbProg.Value / 1024) & "kb of " & CInt(response.ContentLength / 1024) & "kb"
                    Application.DoEvents()
                    ' The progress form's Cancel sets gb_CancelPressed; jumping to Close_Streams
                    ' skips the RunUpdate flag but still returns "Done".
                    If gb_CancelPressed = True Then
                        gb_CancelPressed = False
                        GoTo Close_Streams
                    End If
                Loop While bytesRead <> 0

                f.pbProg.Value = f.pbProg.Maximum
                ' A file saved in the update folder must be copied into the application folder
                ' before RunUpdate is set; a direct download into the application folder sets it
                ' at once.
                If gs_AutoUpdateFolder <> "" Then
                    Dim lngret As Long
                    If System.IO.File.Exists(gs_AutoUpdateFolder & "\eToolsUpdate.exe") Then
                        lngret = CopyFile(gs_AutoUpdateFolder & "\eToolsUpdate.exe", AppPath & "\eToolsUpdate.exe", 0)
                        If lngret Then gf_SaveRegSetting(gs_BQKey, "GENERAL", "RunUpdate", "1")
                    End If
                Else
                    gf_SaveRegSetting(gs_BQKey, "GENERAL", "RunUpdate", "1")
                End If
                MsgBox("Download completed successfully!", vbInformation, "Message")
Close_Streams:
                st.Close()
                fo.Close()
                f.Close()
                f = Nothing
                Return "Done"
            Else
                Dim utf As System.Text.Encoding = System.Text.Encoding.UTF7
                Dim r As StreamReader = New StreamReader(response.GetResponseStream(), utf)

                Dim strHTML As String = r.ReadToEnd()
                r.Close()

                Return strHTML
            End If
        Catch ex As Exception
        End Try


    End Function

End Module
