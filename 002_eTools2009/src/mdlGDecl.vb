Option Strict Off
Option Explicit On

' Globals that the program uses everywhere, and the database file chooser.
Module mdlGDecl
    ''' <summary>
    ''' Being a Const, it can be used where a constant expression is required, such as Select Case
    ''' labels or optional parameter defaults.
    ''' </summary>
    Public Const gc_EMPTY_STRING As String = ""
    ''' <summary>
    ''' Both constants equal 3 and are plain Integers, the same type as gl_CursorLocation and
    ''' gl_ConnectMode.
    ''' </summary>
    Public Const adUseClient As Integer = 3
    Public Const adModeReadWrite As Integer = 3

    Public AppPath As String
    Public gs_Version As String
    Public gs_Major As String
    Public gs_Minor As String
    Public gsHelpFilePath As String

    'Current database
    Public gb_fileOK As Boolean
    Public gs_ConnectString As String
    Public gs_DataProvider As String
    Public gs_Provider As String
    Public gs_DBPwd As String
    Public gs_TempDBDir As String
    Public fs_dbdir As String
    Public gs_ChkDatabaseExt As String
    Public gs_ServerName As String
    Public gs_InitialCatalog As String
    Public gs_DBUserid As String
    Public gs_DBPassword As String
    Public gl_ConnectMode As Integer
    Public gl_ConnectTimeout As Integer
    Public gl_CursorLocation As Integer
    ''' <summary>
    ''' This is a Boolean despite its gs_ prefix, and it is the only flag here that starts True; the
    ''' other Booleans start False.
    ''' </summary>
    Public gs_checksplash As Boolean = True

    'Company and users
    Public gs_CoName As String
    ''' <summary>
    ''' Long is 64-bit in VB.NET, wider than the Integer fields above.
    ''' </summary>
    Public gl_NumofEmp As Long
    Public gl_BQUsers As Long
    Public gb_ClickedFromLoginMenu As Boolean
    Public gs_CountrySetting As String
    Public gs_DecimalSeperator As String

    Public gs_EmailUsing As String
    Public gs_AutoUpdateFolder As String
    Public gb_CancelPressed As Boolean
    Public gs_chkViewTime As Boolean
    Public gs_chkViewExp As Boolean
    Public ll_Top As Integer
    Public ll_frmLeft As Integer
    ''' <summary>
    ''' It is typed Object, so with Option Strict Off any call on it is resolved late, at run time.
    ''' </summary>
    Public objBQInstrumentGlobal As Object

    'Receive: the whole file and its sections, with their record counts
    Public gs_NetString As String
    ''' <summary>
    ''' In one Dim, a trailing As String types every name in the list, so all nine are String.
    ''' </summary>
    Public MyDataS, MyEmpGrpD, MyActGrpD, MyXctGrpD, MyFSDet, MyEFSDet, MyBudDet, MyBudDetA, MyBudDetE As String
    ''' <summary>
    ''' Likewise, every counter on these two lines is Long.
    ''' </summary>
    Public STotal_Records, EVTotal_Records, ATotal_Records, ETotal_Records, CTotal_Records, SFSTotal_Records As Long
    Public EFSTotal_Records, PTotal_Records, PCTotal_Records, ECTotal_Records, TERTotal_Records As Long

    ''' <summary>
    ''' Lets the user choose the database file; returns its full path, or "" when cancelled.
    ''' </summary>
    Public Function displayDialog(ByVal bOpen As Boolean) As String
        Dim dlg As New System.Windows.Forms.OpenFileDialog
        ' A typed name without an extension gets the DefaultExt .mdb added.
        dlg.Filter = "Database Files(*.mdb)|*.mdb"
        dlg.Title = "Open Database"
        dlg.DefaultExt = ".mdb"
        ' When bOpen is False the dialog accepts a name that does not exist yet, so the returned
        ' path may not point to a file.
        dlg.CheckFileExists = bOpen
        If dlg.ShowDialog() = DialogResult.OK Then
            displayDialog = dlg.FileName
        Else
            displayDialog = ""
        End If
        dlg.Dispose()
    End Function
End Module
