' Saves and reads string values under current-user registry subkeys, so a value written with a
' subkey path and name reads back with the same pair. Also declares the Win32 computer-name call.
Option Strict Off
Option Explicit On
Module DeclareRegistry
    Public Declare Function GetComputerName Lib "kernel32" Alias "GetComputerNameA" (ByVal lpBuffer As String, ByRef nSize As Integer) As Integer

    Public Sub gp_WritetoReg(ByRef BufferString As String, ByRef TheKey As String, ByRef TheKeyValue As String)
        Dim mRegKey As Microsoft.Win32.RegistryKey
        Try
            ' CreateSubKey opens the subkey, or creates it when absent, so the first write also
            ' succeeds.
            mRegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(BufferString)
            mRegKey.SetValue(TheKey, TheKeyValue)
        Catch ex As Exception
            ' Don't handle exception when write to registry fail
        Finally
            ' mRegKey is still Nothing when CreateSubKey threw, hence the check.
            If Not mRegKey Is Nothing Then mRegKey.Close()
        End Try
    End Sub

    Public Function gf_GetfromReg(ByRef keybuffer As String, ByRef KeyValue As String) As String
        Dim mRegKey As Microsoft.Win32.RegistryKey
        Dim mRetVal As String
        mRegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(keybuffer)
        If mRegKey Is Nothing Then
            ' A missing subkey returns an empty string rather than Nothing.
            gf_GetfromReg = ""
        Else
            mRetVal = mRegKey.GetValue(KeyValue)
            If Not mRegKey Is Nothing Then
                mRegKey.Close()
            End If
            gf_GetfromReg = mRetVal
        End If
    End Function
End Module
