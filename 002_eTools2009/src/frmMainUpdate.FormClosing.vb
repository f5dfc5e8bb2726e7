' When the form closes, ends usage tracking under this form's name through the shared
' instrumentation object, if one is set.
Imports System.Windows
Imports System.Runtime.CompilerServices

Partial Public Class frmMainUpdate
    Inherits System.Windows.Forms.Form


#Region "Forms Events"


    Private Sub frmMainUpdate_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Without this check, calling EndUsageTrack on Nothing would throw while the form closes.
        If objBQInstrumentGlobal IsNot Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If
    End Sub

#End Region

End Class
