Option Strict Off
Option Explicit On
Partial Public Class frmMainUpdate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The form has no title bar, so this button is its only way to close. frmMainUpdate_Closing
    ''' and frmMainUpdate_FormClosing then save the settings and end the form's instance.
    ''' </summary>
    Private Sub cmdclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdclose.Click
        Try
            Me.Close()
            IsLoaded_frmMainUpdate = False
        Catch ex As Exception
        End Try
    End Sub

End Class
