' Stand-in for the maker's error-report library BQInstrument100 (frmSendMessage, called by
' gp_ExceptionHandler). It sends nothing: each report is appended to ErrorReports.log beside
' the program.
Namespace Global.BQInstrument100

    Public Class frmSendMessage

        ' The address the report would go to; kept, never contacted.
        Public SetBRINOMEXServerAddress As String

        Public Sub SendErrorsToBRINOMEX(ByVal ClientNo As String, ByVal ErrNo As String, ByVal Location As String, ByVal ProdCode As String, ByVal ex As Exception)
            Global.System.IO.File.AppendAllText(Global.System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "ErrorReports.log"), _
                Now.ToString("yyyy-MM-dd HH:mm:ss") & "  " & ProdCode & "  " & Location & "  " & ex.GetType().FullName & vbNewLine & _
                ex.Message & vbNewLine & ex.StackTrace & vbNewLine & vbNewLine)
        End Sub

    End Class

End Namespace
