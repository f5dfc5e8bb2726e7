' Stand-in for the maker's .NET time-lock library BQTimeLock100Net (BQTimeLock.CheckTimeLock, called
' by TimeLockRegLicProc.gf_CheckTimeLock). The licence stays in force: the check always refuses.
Namespace Global.BQTimeLock100Net

    Public Class BQTimeLock

        ' 0 would be "licensed", 999 and 1000 the expired/trial codes; 1 is a refusal, so the
        ' program ends with its own "TimeLock Error" message.
        Public Function CheckTimeLock(ByVal CoName As String, ByVal ProdCode As String, ByVal ProdAppendChar As String, ByVal ProdName As String, _
                                      ByVal HelpFilePath As String, ByVal Version As Short, ByVal Flag As Integer, ByVal SourceTag As String, _
                                      ByVal ConnectString As String) As Integer
            Return 1
        End Function

    End Class

End Namespace
