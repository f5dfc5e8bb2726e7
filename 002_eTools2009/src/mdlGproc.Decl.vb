Option Strict Off
Option Explicit On

Imports System.IO

Partial Module mdlGproc
    Private Const REG_SETTINGS_ROOT As String = "Software\VB and VBA Program Settings\"

    ' The value name under which a setting is stored, found whatever its letter case.
    Private Function fp_RegValueName(ByVal regKey As Microsoft.Win32.RegistryKey, ByVal key As String) As String
        For Each sName As String In regKey.GetValueNames()
            If String.Compare(sName, key, True) = 0 Then Return sName
        Next
        Return key
    End Function

    ''' <summary>
    ''' Reads a setting stored by gf_SaveRegSetting (GetSetting style); returns sDefault when absent.
    ''' </summary>
    Public Function gf_GetRegSetting(ByVal appName As String, ByVal section As String, ByVal key As String, Optional ByVal sDefault As Object = "") As String
        Dim regKey As Microsoft.Win32.RegistryKey
        Dim value As Object = Nothing
        regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(REG_SETTINGS_ROOT & appName & "\" & section)
        If Not regKey Is Nothing Then
            value = regKey.GetValue(fp_RegValueName(regKey, key))
            regKey.Close()
        End If
        If value Is Nothing Then
            Return sDefault & ""
        End If
        Return CStr(value)
    End Function

    ''' <summary>
    ''' Stores a setting as text (SaveSetting style), under the name it already has if any.
    ''' </summary>
    Public Sub gf_SaveRegSetting(ByVal appName As String, ByVal section As String, ByVal key As String, ByVal setting As Object)
        Dim regKey As Microsoft.Win32.RegistryKey
        regKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(REG_SETTINGS_ROOT & appName & "\" & section)
        regKey.SetValue(fp_RegValueName(regKey, key), setting & "")
        regKey.Close()
    End Sub

    ''' <summary>
    ''' Trims the text and cuts it at the first null character.
    ''' </summary>
    Public Function MyTrim(ByVal s As String) As String
        If s Is Nothing Then Return ""
        If s.IndexOf(Chr(0)) >= 0 Then s = s.Substring(0, s.IndexOf(Chr(0)))
        Return s.Trim
    End Function

    ''' <summary>
    ''' The date as M/D/YYYY with "/" separators, whatever the culture.
    ''' </summary>
    Public Function MakeUSDATE(ByVal dDate As Date, Optional ByVal bWithTime As Boolean = False) As String
        Return dDate.Month & "/" & dDate.Day & "/" & dDate.Year
    End Function

    ''' <summary>
    ''' Removes carriage returns and line feeds from a data field.
    ''' </summary>
    Public Function gf_CleanString(ByVal s As String) As String
        Return (s & "").Replace(vbCr, "").Replace(vbLf, "")
    End Function

    ''' <summary>
    ''' Reads the company name and the number of employees from the database.
    ''' </summary>
    Public Sub gp_GetCompanyInfo()
        Dim cmd As OleDb.OleDbCommand
        Try
            If cnGlobal.State = ConnectionState.Closed Then cnGlobal.Open()
            cmd = New OleDb.OleDbCommand("SELECT CoName FROM Company;", cnGlobal)
            gs_CoName = cmd.ExecuteScalar() & ""
            cmd.CommandText = "SELECT COUNT(EmployeeID) FROM Employee;"
            gl_NumofEmp = cmd.ExecuteScalar()
            cmd.Dispose()
        Catch ex As Exception
            gp_ExceptionHandler(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Copies a file as the Win32 CopyFile does: non-zero when done, 0 when it failed or when
    ''' the target exists and failIfExists is set.
    ''' </summary>
    Public Function CopyFile(ByVal source As String, ByVal target As String, ByVal failIfExists As Integer) As Integer
        Try
            File.Copy(source, target, failIfExists = 0)
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function
End Module
