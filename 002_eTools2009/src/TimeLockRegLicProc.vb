Option Explicit On
Option Strict Off
''' <summary>
''' Decides which product edition, paid user count and license key the application runs under, and
''' publishes them in the module's public fields for the rest of the program. gf_LicKeyCheck60 is
''' the entry point: it runs the time-lock check through the BQTimeLock100Net component and,
''' depending on its code, either reads the license from the database through gf_CheckLicensing or
''' falls back to Enterprise defaults. gf_CheckLicensing and gf_ValidateLicenseKey test a key
''' against the Enterprise, Pro and Basic codes in that order, asking the native BQTimeLock100.dll
''' for each candidate user count. gf_ValidateAndSaveRegKey checks a registration key with the same
''' DLL and stores it.
''' </summary>
Module TimeLockRegLicProc
    
    ''' <summary>
    ''' The three DLL functions take every argument as a string, so with Option Strict Off numeric
    ''' arguments such as a user count are converted to their text form before the call.
    ''' </summary>
    Public Declare Function gf_WriteRegKey Lib "BQTimeLock100.dll" (ByVal strRegKey As String, ByVal strProdCode As String, ByVal strAppendChars As String) As Integer
    Public Declare Function IsRegKeyOK Lib "BQTimeLock100.dll" (ByVal strRegKey As String, ByVal strCoName As String, ByVal strProdCode As String, ByVal strAppendChars As String) As Integer
    Public Declare Function IsLicKeyOk Lib "BQTimeLock100.dll" (ByVal strLicKey As String, ByVal strNUsers As String, ByVal strCoName As String, ByVal strProdCode As String, ByVal strAppendChars As String) As Integer

    Public Const gi_2009V100 As Short = 45
    ''' <summary>
    ''' Time-lock code that gf_LicKeyCheck60 treats as success. gf_CheckLicensing and
    ''' gf_ValidateLicenseKey also start li_Result at this value, so when no key is found they end
    ''' on the failure path.
    ''' </summary>
    Public Const gi_TimeLockExpired As Integer = 999
    Public gs_ProdCode As String
    Public gs_ProdFlavor As String
    Public gs_ProdName As String
    Public gs_ProdAppendChars As String
    ''' <summary>
    ''' Holds the user count for which IsLicKeyOk accepted the key. It is 1 by default after either
    ''' validator resets it.
    ''' </summary>
    Public gvi_NumOfPaidUsers As Short
    ''' <summary>
    ''' Holds the key last read or tested. When a tier's lookup finds no row, the key from the
    ''' previous tier stays here and is retried against the next code.
    ''' </summary>
    Public gs_Lickey As String
    Public gs_SourceTag As String = 0

    ''' <summary>
    ''' Builds a fresh BQTimeLock object for each call and returns its CheckTimeLock code unchanged.
    ''' The help file path, gi_2009V100, gs_SourceTag and gs_ConnectString are read from shared
    ''' state, so they must be set before this runs.
    ''' </summary>
    Function gf_CheckTimeLock(ByVal pls_CoName As String, ByVal pls_ProdCode As String, ByVal pls_ProdName As String, ByVal pls_ProdAppendChar As String) As Integer
        Dim li_Result As Integer = -1
        Dim objTimeLock As New BQTimeLock100Net.BQTimeLock
        li_Result = objTimeLock.CheckTimeLock(pls_CoName, pls_ProdCode, pls_ProdAppendChar, pls_ProdName, gsHelpFilePath, gi_2009V100, 0, _
                                     gs_SourceTag, gs_ConnectString)

        objTimeLock = Nothing
        gf_CheckTimeLock = li_Result
    End Function
    ''' <summary>
    ''' Returns 0 when the program may run and otherwise the raw time-lock code. It sets the product
    ''' globals as a side effect.
    ''' </summary>
    Function gf_LicKeyCheck60() As Integer
        Dim li_Result As Integer
        Dim li_RetVal As Integer


        ' With a company name present, the database licensing is read before the time-lock check.
        ' With no company name, only the time lock runs.
        If gs_CoName <> "" Then
            li_RetVal = gf_CheckLicensing(cnGlobal, gs_CoName, "ET09", "BillQuick eTools", "2009V100")
            li_Result = gf_CheckTimeLock(gs_CoName, "ET09", gs_ProdName, "2009V100")
        Else
            li_Result = gf_CheckTimeLock(gs_CoName, "ET09", gs_ProdName, "2009V100")
        End If
        ' For code 0, licensing is re-read and a zero user count becomes 1. Codes 999 and 1000
        ' force Enterprise ("ET09E") and raise a zero user count to 5.
        Select Case li_Result
            Case 0
                li_RetVal = gf_CheckLicensing(cnGlobal, gs_CoName, "ET09", "BillQuick eTools", "2009V100")

                If gvi_NumOfPaidUsers = 0 Then
                    gvi_NumOfPaidUsers = 1
                End If
                gf_LicKeyCheck60 = 0
            Case gi_TimeLockExpired
                If gvi_NumOfPaidUsers = 0 Then
                    gvi_NumOfPaidUsers = 5
                End If
                gs_ProdFlavor = "ENT"
                gs_ProdCode = "ET09E"
                gs_ProdName = "BillQuick eTools"
                gf_LicKeyCheck60 = 0
            Case 1000

                If gvi_NumOfPaidUsers = 0 Then
                    gvi_NumOfPaidUsers = 5
                End If
                gs_ProdFlavor = "ENT"
                gs_ProdCode = "ET09E"
                gs_ProdName = "BillQuick eTools"
                gf_LicKeyCheck60 = 0
            ' Any other time-lock code is passed back to the caller unchanged as a failure.
            Case Else
                gf_LicKeyCheck60 = li_Result
        End Select

    End Function
    ''' <summary>
    ''' Returns -1 when a stored key validates for some tier and 0 otherwise. It starts from
    ''' Enterprise defaults with 1 user, so on failure the globals still describe Enterprise.
    ''' </summary>
    Function gf_CheckLicensing(ByVal pls_Connection As OleDb.OleDbConnection, ByVal pls_CoName As String, ByVal pls_PrimaryProdCode As String, ByVal pls_PrimaryProdName As String, ByVal pls_ProdAppendChar As String) As Integer
        'Look for the highest level first, then work down the levels
        gvi_NumOfPaidUsers = 1
        gs_ProdFlavor = "ENT"
        gs_ProdCode = pls_PrimaryProdCode & "E"
        gs_ProdName = pls_PrimaryProdName & " Enterprise"
        gs_ProdAppendChars = pls_ProdAppendChar
        gs_Lickey = ""

        Dim li_Result As Integer


        Dim lst_Enterprise As String = pls_PrimaryProdCode & "E"
        Dim lst_Pro As String = pls_PrimaryProdCode & "P"
        Dim lst_Basic As String = pls_PrimaryProdCode & "B"
        Dim lst_Lite As String = pls_PrimaryProdCode & "L"
        ' If no key row exists for any tier, li_Result stays 999. The function then returns 0.
        li_Result = gi_TimeLockExpired
        Dim li_UserCount As Short = 0
        Dim lc_ProdCode As New OleDb.OleDbCommand
        Dim lv_Result As Object

        ' The connection passed in is replaced by cnGlobal after gp_cnGlobal is called. All three
        ' queries run on that connection.
        Call gp_cnGlobal(True, "")
        pls_Connection = cnGlobal
        lc_ProdCode.Connection = pls_Connection

        lc_ProdCode.CommandText = "SELECT LicKey FROM BQLicense WHERE ProductCode = ?;"
        lc_ProdCode.Parameters.Clear()
        lc_ProdCode.Parameters.AddWithValue("@ProductCode", lst_Enterprise)

        lv_Result = lc_ProdCode.ExecuteScalar

        ' ExecuteScalar returns Nothing when no row matches and DBNull when LicKey is null. In
        ' either case gs_Lickey keeps its previous value.
        If Not (lv_Result Is Nothing Or IsDBNull(lv_Result)) Then
            gs_Lickey = lv_Result
        End If

        If gs_Lickey <> "" Then
            ' The user count is found by trying 0 to 500 in turn, which is up to 501 DLL calls per
            ' tier. For example, a key issued for 10 users fails for 0 to 9 and passes at 10, so
            ' gvi_NumOfPaidUsers becomes 10.
            For li_UserCount = 0 To 500 'up to 500 users
                li_Result = IsLicKeyOk(gs_Lickey, li_UserCount, pls_CoName, lst_Enterprise, gs_ProdAppendChars)
                If li_Result = 0 Then
                    gvi_NumOfPaidUsers = li_UserCount
                    gs_ProdFlavor = "ENT"
                    gs_ProdCode = lst_Enterprise
                    gs_ProdName = pls_PrimaryProdName & " Enterprise"
                    gf_CheckLicensing = -1
                    Exit Function
                End If
            Next
        End If

        ' The Pro tier is reached only when the Enterprise key is missing or failed for all 501
        ' counts.
        lc_ProdCode.CommandText = "SELECT LicKey FROM BQLicense WHERE ProductCode = ?;"
        lc_ProdCode.Parameters.Clear()
        lc_ProdCode.Parameters.AddWithValue("@ProductCode", lst_Pro)

        lv_Result = lc_ProdCode.ExecuteScalar

        If Not (lv_Result Is Nothing Or IsDBNull(lv_Result)) Then
            gs_Lickey = lv_Result
        End If

        If gs_Lickey <> "" Then
            For li_UserCount = 0 To 500
                li_Result = IsLicKeyOk(gs_Lickey, li_UserCount, pls_CoName, lst_Pro, gs_ProdAppendChars)
                If li_Result = 0 Then
                    gvi_NumOfPaidUsers = li_UserCount
                    gs_ProdFlavor = "PRO"
                    gs_ProdCode = lst_Pro
                    gs_ProdName = pls_PrimaryProdName & " Pro"
                    gf_CheckLicensing = -1
                    Exit Function
                End If
            Next
        End If

        lc_ProdCode.CommandText = "SELECT LicKey FROM BQLicense WHERE ProductCode = ?;"
        lc_ProdCode.Parameters.Clear()
        lc_ProdCode.Parameters.AddWithValue("@ProductCode", lst_Basic)

        lv_Result = lc_ProdCode.ExecuteScalar

        If Not (lv_Result Is Nothing Or IsDBNull(lv_Result)) Then
            gs_Lickey = lv_Result
        End If

        If gs_Lickey <> "" Then
            For li_UserCount = 0 To 500
                li_Result = IsLicKeyOk(gs_Lickey, li_UserCount, pls_CoName, lst_Basic, gs_ProdAppendChars)
                If li_Result = 0 Then
                    gvi_NumOfPaidUsers = li_UserCount
                    gs_ProdFlavor = "BAS"
                    gs_ProdCode = lst_Basic
                    gs_ProdName = pls_PrimaryProdName & " Basic"
                    gf_CheckLicensing = -1
                    Exit Function
                End If
            Next
        End If


        ' When every loop ran out, li_Result holds the last nonzero result from IsLicKeyOk. A
        ' successful tier has already left the function with -1.
        If li_Result <> 0 Then
            gf_CheckLicensing = 0
        Else
            gvi_NumOfPaidUsers = 1
        End If
    End Function
    ''' <summary>
    ''' Returns 2 when IsRegKeyOK accepts the key (result 0) and gf_WriteRegKey reports success. It
    ''' returns -1 when the key is valid but the write returns 0, and 0 when the key is rejected.
    ''' </summary>
    Function gf_ValidateAndSaveRegKey(ByVal pls_RegistrationKeys As String, ByVal pls_CoName As String, ByVal pls_ProdCode As String, ByVal pls_ProdAppendChar As String) As Integer
        Dim li_Result As Integer


        li_Result = IsRegKeyOK(pls_RegistrationKeys, pls_CoName, pls_ProdCode, pls_ProdAppendChar)

        If li_Result = 0 Then
            ' The integer result is used as a Boolean here, so any nonzero value counts as a
            ' successful write.
            If gf_WriteRegKey(pls_RegistrationKeys, pls_ProdCode, pls_ProdAppendChar) Then
                gf_ValidateAndSaveRegKey = 2
            Else
                gf_ValidateAndSaveRegKey = -1
            End If
        Else
            gf_ValidateAndSaveRegKey = 0
        End If

    End Function
    ''' <summary>
    ''' Works like gf_CheckLicensing but can test a key supplied by the caller, and it uses the
    ''' passed connection. It returns -1 when some tier accepts the key and 0 when none does.
    ''' </summary>
    Function gf_ValidateLicenseKey(ByVal pls_Connection As OleDb.OleDbConnection, ByVal pls_CoName As String, _
                                ByVal pls_PrimaryProdCode As String, ByVal pls_PrimaryProdName As String, ByVal pls_ProdAppendChar As String, ByVal pls_LicenseKey As String) As Integer

        Dim li_Result As Integer


        gvi_NumOfPaidUsers = 1
        gs_ProdFlavor = "ENT"
        gs_ProdCode = pls_PrimaryProdCode & "E"
        gs_ProdName = pls_PrimaryProdName & " Enterprise"
        gs_ProdAppendChars = pls_ProdAppendChar

        ' Saves the current key so it can be put back if the new one fails for every tier.
        Dim ls_LicenseKey As String = gs_Lickey

        gs_Lickey = ""
        Dim lst_Enterprise As String = pls_PrimaryProdCode & "E"
        Dim lst_Pro As String = pls_PrimaryProdCode & "P"
        Dim lst_Basic As String = pls_PrimaryProdCode & "B"
        Dim lst_Lite As String = pls_PrimaryProdCode & "L"
        li_Result = gi_TimeLockExpired
        Dim li_UserCount As Short = 0
        Dim lc_ProdCode As New OleDb.OleDbCommand
        Dim lv_Result As Object


        ' With no key supplied, the key is read from BQLicense for each tier in turn. With a key
        ' supplied, that same key is tested against the E, P and B codes.
        If pls_LicenseKey = "" Then
            ' The command's connection is set only in this branch. The later queries also run only
            ' when pls_LicenseKey is empty, so they reuse it.
            lc_ProdCode.Connection = pls_Connection
            lc_ProdCode.CommandText = "SELECT LicKey FROM BQLicense WHERE ProductCode = ?;"
            lc_ProdCode.Parameters.Clear()
            lc_ProdCode.Parameters.AddWithValue("@ProductCode", lst_Enterprise)
            lv_Result = lc_ProdCode.ExecuteScalar
            If Not (lv_Result Is Nothing Or IsDBNull(lv_Result)) Then
                gs_Lickey = lv_Result
            End If
        Else
            gs_Lickey = pls_LicenseKey
        End If


        If gs_Lickey <> "" Then
            For li_UserCount = 0 To 500 'up to 500 users
                li_Result = IsLicKeyOk(gs_Lickey, li_UserCount, pls_CoName, lst_Enterprise, gs_ProdAppendChars)
                If li_Result = 0 Then
                    gvi_NumOfPaidUsers = li_UserCount
                    gs_ProdFlavor = "ENT"
                    gs_ProdCode = lst_Enterprise
                    gs_ProdName = pls_PrimaryProdName & " Enterprise"
                    gf_ValidateLicenseKey = -1
                    Exit Function
                End If
            Next
        End If


        If pls_LicenseKey = "" Then
            lc_ProdCode.CommandText = "SELECT LicKey FROM BQLicense WHERE ProductCode = ?;"
            lc_ProdCode.Parameters.Clear()
            lc_ProdCode.Parameters.AddWithValue("@ProductCode", lst_Pro)

            lv_Result = lc_ProdCode.ExecuteScalar

            If Not (lv_Result Is Nothing Or IsDBNull(lv_Result)) Then
                gs_Lickey = lv_Result
            End If
        Else
            gs_Lickey = pls_LicenseKey
        End If


        If gs_Lickey <> "" Then
            For li_UserCount = 0 To 500
                li_Result = IsLicKeyOk(gs_Lickey, li_UserCount, pls_CoName, lst_Pro, gs_ProdAppendChars)
                If li_Result = 0 Then
                    gvi_NumOfPaidUsers = li_UserCount
                    gs_ProdFlavor = "PRO"
                    gs_ProdCode = lst_Pro
                    gs_ProdName = pls_PrimaryProdName & " Pro"
                    gf_ValidateLicenseKey = -1
                    Exit Function
                End If
            Next
        End If
        If pls_LicenseKey = "" Then
            lc_ProdCode.CommandText = "SELECT LicKey FROM BQLicense WHERE ProductCode = ?;"
            lc_ProdCode.Parameters.Clear()
            lc_ProdCode.Parameters.AddWithValue("@ProductCode", lst_Basic)

            lv_Result = lc_ProdCode.ExecuteScalar

            If Not (lv_Result Is Nothing Or IsDBNull(lv_Result)) Then
                gs_Lickey = lv_Result
            End If
        Else
            gs_Lickey = pls_LicenseKey
        End If

        If gs_Lickey <> "" Then
            For li_UserCount = 0 To 500
                li_Result = IsLicKeyOk(gs_Lickey, li_UserCount, pls_CoName, lst_Basic, gs_ProdAppendChars)
                If li_Result = 0 Then
                    gvi_NumOfPaidUsers = li_UserCount
                    gs_ProdFlavor = "BAS"
                    gs_ProdCode = lst_Basic
                    gs_ProdName = pls_PrimaryProdName & " Basic"
                    gf_ValidateLicenseKey = -1
                    Exit Function
                End If
            Next
        End If

        ' On failure the previously held key is restored and the flavor and code go back to
        ' Enterprise, but gs_ProdName is left with the Lite name.
        If li_Result <> 0 Then
            gs_ProdFlavor = "ENT"
            gs_ProdCode = pls_PrimaryProdCode & "E"
            gs_ProdName = pls_PrimaryProdName & " Enterprise"
            gs_ProdName = pls_PrimaryProdName & " Lite"
            gs_Lickey = ls_LicenseKey
            gf_ValidateLicenseKey = 0
        Else
            gvi_NumOfPaidUsers = 0
            gf_ValidateLicenseKey = 0
        End If
    End Function
End Module
