Option Strict Off
Option Explicit On
Imports System.Data.OleDb

Partial Module mdlGproc

    ''' <summary>
    ''' Adds a FeeSchedule row (a service fee schedule) when none has this ID, as gp_AddMissingEFS
    ''' does for expense fee schedules. Errors are dropped.
    ''' </summary>
    Public Sub gp_AddMissingSFS(ByRef FSID As String)
        Dim cmd As New OleDbCommand("SELECT COUNT(*) FROM FeeSchedule WHERE FSID=?;", cnGlobal)
        Try
            cmd.Parameters.AddWithValue("@FSID", Trim(FSID))
            If cmd.ExecuteScalar = 0 Then
                cmd.CommandText = "INSERT INTO FeeSchedule(FSID,FSName,Status) VALUES (?,'eTools created this FS.','Active');"
                cmd.ExecuteNonQuery()
            End If
        Catch ex As Exception
        Finally
            cmd.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Adds a missing employee (pType "Employee": a "Please Complete" row through
    ''' gf_AddOrModifyEmployee) or employee group (pType "Group", a vendor group when bVendor).
    ''' Nothing happens when the ID is blank or already there.
    ''' </summary>
    Public Sub gp_AddMissingEmployeeOrGroup(ByVal pID As String, ByVal pType As String, ByVal bVendor As Boolean)
        Dim bGroup As Boolean = (pType.ToUpper = "GROUP")
        Dim cmd As New OleDbCommand(If(bGroup, "SELECT COUNT(*) FROM EmployeeGroup WHERE EGID=?;", "SELECT COUNT(*) FROM Employee WHERE EmployeeID=?;"), cnGlobal)
        Dim da As OleDbDataAdapter
        Dim cb As OleDbCommandBuilder
        Dim ds As New DataSet
        If pID.Trim = "" Then Exit Sub
        cmd.Parameters.AddWithValue("@ID", pID.Trim)
        If cmd.ExecuteScalar > 0 Then Exit Sub
        If bGroup Then
            cmd.CommandText = "INSERT INTO EmployeeGroup(EGID,EGName,IsVendorGroup,IsInActive) VALUES (?,'eTools created this group.',?,0);"
            cmd.Parameters.AddWithValue("@IsVendorGroup", bVendor)
            cmd.ExecuteNonQuery()
        Else
            da = New OleDbDataAdapter("SELECT * FROM Employee;", cnGlobal)
            cb = New OleDbCommandBuilder(da)
            da.Fill(ds, "Employee")
            gf_AddOrModifyEmployee("ADD", ds, da, pID.Trim)
            cb.Dispose()
        End If
        cmd.Dispose()
    End Sub

    ''' <summary>
    ''' Keeps an employee or vendor, activity or expense (pType) in its group detail table: given a
    ''' group, it is added to that group unless already a member, or with bRemove taken out of it
    ''' (of every group when none is given). With no group and no bRemove nothing changes.
    ''' </summary>
    Public Sub gp_UpdateGroupTables(ByVal pID As String, ByVal pType As String, ByVal pGroupID As String, ByVal bRemove As Boolean)
        Dim sCols() As String
        Dim cmd As New OleDbCommand("", cnGlobal)
        Select Case pType.ToUpper
            Case "ACTIVITY" : sCols = {"ActivityGroupDetail", "AGDetailID", "ActivityID", "AGID"}
            Case "EXPENSE" : sCols = {"ExpenseGroupDetail", "XGDetailID", "ExpID", "XGID"}
            Case Else : sCols = {"EmployeeGroupDetail", "EGDetailID", "EmployeeID", "EGID"}
        End Select
        cmd.Parameters.AddWithValue("@" & sCols(2), pID.Trim)
        If pGroupID.Trim <> "" Then cmd.Parameters.AddWithValue("@" & sCols(3), pGroupID.Trim)
        If bRemove Then
            cmd.CommandText = "DELETE FROM " & sCols(0) & " WHERE " & sCols(2) & "=?" & If(pGroupID.Trim <> "", " AND " & sCols(3) & "=?", "") & ";"
            cmd.ExecuteNonQuery()
        ElseIf pGroupID.Trim <> "" Then
            cmd.CommandText = "SELECT COUNT(*) FROM " & sCols(0) & " WHERE " & sCols(2) & "=? AND " & sCols(3) & "=?;"
            If cmd.ExecuteScalar = 0 Then
                cmd.CommandText = "INSERT INTO " & sCols(0) & "(" & sCols(2) & "," & sCols(3) & "," & sCols(1) & ") VALUES (?,?,?);"
                cmd.Parameters.AddWithValue("@" & sCols(1), Guid.NewGuid.ToString)
                cmd.ExecuteNonQuery()
            End If
        End If
        cmd.Dispose()
    End Sub

End Module
