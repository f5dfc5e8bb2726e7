' Stand-in for the maker's user-management library BQUserManagment100: checkLogin (the password
' check) and frmUserManagment (assigns employees as users of this product: the WebUsers rows that
' the program counts at start).
Namespace Global.BQUserManagment100

    Public Module modUserMgmt

        ' True when password is the user's password as gf_getSecuritySettings reads it: the
        ' decrypted part of module 0 before the first "|" (for SUPERVISOR without a row, its ID).
        Public Function checkLogin(ByVal userID As String, ByVal password As String) As Boolean
            Dim settings As String = "", errMsg As String = ""
            If Global.eTools2009.gf_getSecuritySettings(0, userID, settings, errMsg) <> 0 Then Return False
            Return password = settings.Split("|"c)(0)
        End Function

    End Module

    Public Class frmUserManagment
        Inherits System.Windows.Forms.Form

        Public connectionString As String
        Public gs_prodVersion As String
        Public gs_ProdCode As String
        Public gs_GroupHelpMapID As Integer
        Public gsHelpFilePath As String
        Public gsDwData As Integer

        Friend lstEmployees As New ListBox, lstUsers As New ListBox
        Friend WithEvents cmdAdd As New Button, cmdRemove As New Button, cmdSave As New Button, cmdClose As New Button

        Public Sub New()
            Text = "Users" : FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False : MinimizeBox = False : StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(430, 300)
            Dim lbl1 As New Label With {.Text = "Employees", .Location = New Point(10, 10), .AutoSize = True}
            Dim lbl2 As New Label With {.Text = "Users", .Location = New Point(250, 10), .AutoSize = True}
            lstEmployees.SetBounds(10, 30, 160, 220) : lstUsers.SetBounds(250, 30, 170, 220)
            lstEmployees.SelectionMode = SelectionMode.MultiExtended : lstUsers.SelectionMode = SelectionMode.MultiExtended
            cmdAdd.Text = "Add >" : cmdAdd.SetBounds(175, 100, 70, 25)
            cmdRemove.Text = "< Remove" : cmdRemove.SetBounds(175, 135, 70, 25)
            cmdSave.Text = "Save" : cmdSave.SetBounds(260, 262, 75, 25)
            cmdClose.Text = "Close" : cmdClose.SetBounds(345, 262, 75, 25)
            CancelButton = cmdClose
            Controls.AddRange(New Control() {lbl1, lbl2, lstEmployees, lstUsers, cmdAdd, cmdRemove, cmdSave, cmdClose})
        End Sub

        Private Sub frmUserManagment_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            Try
                Global.eTools2009.gf_CheckWebUserTable(lstUsers, lstEmployees)
            Catch ex As Exception
                Global.eTools2009.gp_ExceptionHandler(ex, False, Text, True)
            End Try
        End Sub

        Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAdd.Click
            For Each id As Object In New ArrayList(lstEmployees.SelectedItems)
                ' The licence's number of paid users is the limit, as gf_CheckWebUserTable keeps it.
                If lstUsers.Items.Count >= Global.eTools2009.gvi_NumOfPaidUsers Then
                    MessageBox.Show("The licence allows " & Global.eTools2009.gvi_NumOfPaidUsers & " user(s).", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit For
                End If
                lstEmployees.Items.Remove(id) : lstUsers.Items.Add(id)
            Next
        End Sub

        Private Sub cmdRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRemove.Click
            For Each id As Object In New ArrayList(lstUsers.SelectedItems)
                lstUsers.Items.Remove(id) : lstEmployees.Items.Add(id)
            Next
        End Sub

        ' Replaces this product's WebUsers rows (Misc1 = product code and version) by the users listed.
        Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSave.Click
            Dim prod As String = gs_ProdCode & gs_prodVersion
            Dim cn As New OleDb.OleDbConnection(connectionString)
            Try
                cn.Open()
                Dim cmd As New OleDb.OleDbCommand("DELETE FROM WebUsers WHERE Left(Misc1,4) = ?", cn)
                cmd.Parameters.AddWithValue("@Misc1", prod)
                cmd.ExecuteNonQuery()
                cmd.CommandText = "INSERT INTO WebUsers (EmployeeID, Misc1) VALUES (?, ?)"
                For Each id As Object In lstUsers.Items
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@EmployeeID", CStr(id))
                    cmd.Parameters.AddWithValue("@Misc1", prod)
                    cmd.ExecuteNonQuery()
                Next
                Close()
            Catch ex As Exception
                Global.eTools2009.gp_ExceptionHandler(ex, False, Text, True)
            Finally
                cn.Close()
            End Try
        End Sub

        Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
            Close()
        End Sub

    End Class

End Namespace
