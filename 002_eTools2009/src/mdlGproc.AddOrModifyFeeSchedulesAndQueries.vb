' Merges positional string arrays into rows of the "BudgetE", "Fsd" and "EFsd" tables and writes
' each table back through the adapter passed in. It also provides three helpers: a pattern check
' for e-mail addresses, a non-query runner on the shared cnGlobal connection, and a loader that
' fills a DataTable. Each merge function reads a block of consecutive array slots starting at
' pliIndex. On "ADD" it builds a new row; for any other operation it finds an existing row by key
' and edits it. The caller must supply a DataSet already holding the named table and an adapter
' able to update it.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Text.RegularExpressions

Partial Module mdlGproc

    ''' <summary>
    ''' Slot pliIndex holds the new row's GUID text, +1 holds BudgetID, and +2 to +14 hold the
    ''' editable columns in a fixed order. With pliIndex = 15, for example, ExpID is read from slot
    ''' 17 and PercentComplete from slot 29. The array must reach at least pliIndex + 14.
    ''' </summary>
    Public Function gf_AddOrModifyBudgetExpense(ByVal pOperation As String, ByRef pdsBE As DataSet, ByRef pdaBE As OleDbDataAdapter, ByRef MyDataBudgetE As String(), ByVal plsBEID As String, ByVal pliIndex As Integer) As String

        Dim ldrBE As DataRow
        ' Any operation other than "ADD", compared case-insensitively, is treated as a modify of
        ' an existing row.
        If pOperation.ToUpper = "ADD" Then
            ldrBE = pdsBE.Tables("BudgetE").NewRow

        Else
            Dim ldrowsbudgetE() As DataRow
            ' Single quotes are doubled so the key fits inside the filter literal. The key must
            ' match a loaded row, because an empty result makes index 0 throw.
            ldrowsbudgetE = pdsBE.Tables("BudgetE").Select("BEID='" & plsBEID.Trim.Replace("'", "''") & "'")
            ldrBE = ldrowsbudgetE(0)
        End If

        ldrBE.BeginEdit()

        If pOperation.ToUpper = "ADD" Then
            ' The key is parsed from text, so a malformed GUID string throws before any column is
            ' set. The key and BudgetID are written only for new rows and never change on modify.
            Dim llguid As New System.Guid(MyDataBudgetE(pliIndex))
            ldrBE("BEID") = llguid
            ldrBE("BudgetID") = MyDataBudgetE(pliIndex + 1).Trim & ""
        End If

        ' A blank ExpID is stored as DBNull only when slot +10 (XGID) is filled. If both are
        ' blank, ExpID keeps its current value.
        If MyDataBudgetE(pliIndex + 2).Trim & "" <> "" Then
            ldrBE("ExpID") = MyDataBudgetE(pliIndex + 2).Trim
        ElseIf MyDataBudgetE(pliIndex + 2).Trim = "" AndAlso MyDataBudgetE(pliIndex + 10).Trim <> "" Then
            ldrBE("ExpID") = System.DBNull.Value
        End If

        ' Blank slots are skipped, so on modify they leave the stored value untouched. Non-blank
        ' text is assigned as is and converted to the column's type.
        If MyDataBudgetE(pliIndex + 3).Trim & "" <> "" Then
            ldrBE("BEDescription") = MyDataBudgetE(pliIndex + 3).Trim
        End If


        If MyDataBudgetE(pliIndex + 4).Trim & "" <> "" Then
            ldrBE("BEAmt") = MyDataBudgetE(pliIndex + 4).Trim
        End If

        If MyDataBudgetE(pliIndex + 5).Trim & "" <> "" Then
            ldrBE("BEUnits") = MyDataBudgetE(pliIndex + 5).Trim
        End If

        If MyDataBudgetE(pliIndex + 6).Trim & "" <> "" Then
            ldrBE("BEMarkup") = MyDataBudgetE(pliIndex + 6).Trim
        End If

        If MyDataBudgetE(pliIndex + 7).Trim & "" <> "" Then
            ldrBE("BETax1_Rate") = MyDataBudgetE(pliIndex + 7).Trim
        End If

        If MyDataBudgetE(pliIndex + 8).Trim & "" <> "" Then
            ldrBE("BETax2_Rate") = MyDataBudgetE(pliIndex + 8).Trim
        End If

        If MyDataBudgetE(pliIndex + 9).Trim & "" <> "" Then
            ldrBE("BETax3_Rate") = MyDataBudgetE(pliIndex + 9).Trim
        End If

        If MyDataBudgetE(pliIndex + 10).Trim & "" <> "" Then
            ldrBE("XGID") = MyDataBudgetE(pliIndex + 10).Trim
        End If

        If MyDataBudgetE(pliIndex + 11).Trim & "" <> "" Then
            ldrBE("QBLinkID") = MyDataBudgetE(pliIndex + 11).Trim
        End If

        If MyDataBudgetE(pliIndex + 12).Trim & "" <> "" Then
            ldrBE("EmployeeID") = MyDataBudgetE(pliIndex + 12).Trim
        End If

        If MyDataBudgetE(pliIndex + 13).Trim & "" <> "" Then

            ldrBE("EGID") = MyDataBudgetE(pliIndex + 13).Trim

        End If

        If MyDataBudgetE(pliIndex + 14).Trim & "" <> "" Then
            ldrBE("PercentComplete") = MyDataBudgetE(pliIndex + 14).Trim
        End If

        ldrBE.EndEdit()


        ' The new row joins the table only after EndEdit, so it enters the Added state with all
        ' its values already set.
        If pOperation.ToUpper = "ADD" Then
            pdsBE.Tables("BudgetE").Rows.Add(ldrBE)
        End If
        ' Update sends every pending change in the table, not only this row, so any earlier
        ' unsaved edits are written here too.
        pdaBE.Update(pdsBE.Tables("BudgetE"))
        ldrBE = Nothing

    End Function

    ''' <summary>
    ''' Uses the same slot layout idea for the "Fsd" table: GUID at pliIndex, FSID at +1, then +2 to
    ''' +12. FSCounter is the lookup key when modifying.
    ''' </summary>
    Public Function gf_AddOrModifySFSDetail(ByVal pOperation As String, ByRef pdsFsd As DataSet, ByRef pdaFsd As OleDbDataAdapter, ByRef MyFsDetails As String(), ByVal plsFSCounter As String, ByVal pliIndex As Integer) As String

        Dim ldrFSd As DataRow

        If pOperation.ToUpper = "ADD" Then

            ldrFSd = pdsFsd.Tables("Fsd").NewRow

        Else

            Dim ldrows() As DataRow
            ldrows = pdsFsd.Tables("Fsd").Select("FSCounter='" & plsFSCounter.Trim.Replace("'", "''") & "'")
            ldrFSd = ldrows(0)

        End If

        ldrFSd.BeginEdit()

        If pOperation.ToUpper = "ADD" Then

            Dim llguid As New System.Guid(MyFsDetails(pliIndex))
            ldrFSd("FSCounter") = llguid
            ldrFSd("FSID") = MyFsDetails(pliIndex + 1).Trim & ""

        End If
        ' ActivityID (+2) and AGID (+8) form a pair, as do EmployeeID (+5) and EGID (+7). A blank
        ' member is nulled only when its partner is filled; for example, a blank +5 with a filled
        ' +7 clears EmployeeID.
        If MyFsDetails(pliIndex + 2).Trim & "" <> "" Then
            ldrFSd("ActivityID") = MyFsDetails(pliIndex + 2).Trim
        ElseIf MyFsDetails(pliIndex + 2).Trim = "" AndAlso MyFsDetails(pliIndex + 8).Trim <> "" Then
            ldrFSd("ActivityID") = System.DBNull.Value
        End If
        If MyFsDetails(pliIndex + 3).Trim & "" <> "" Then
            ldrFSd("FSBillRate") = MyFsDetails(pliIndex + 3).Trim
        End If

        If MyFsDetails(pliIndex + 4).Trim & "" <> "" Then
            ldrFSd("FSOTMulti") = MyFsDetails(pliIndex + 4).Trim
        End If
        If MyFsDetails(pliIndex + 5).Trim & "" <> "" Then
            ldrFSd("EmployeeID") = MyFsDetails(pliIndex + 5).Trim
        ElseIf MyFsDetails(pliIndex + 5).Trim = "" AndAlso MyFsDetails(pliIndex + 7).Trim <> "" Then
            ldrFSd("EmployeeID") = System.DBNull.Value
        End If


        If MyFsDetails(pliIndex + 6).Trim & "" <> "" Then
            ldrFSd("FSDirectMulti") = MyFsDetails(pliIndex + 6).Trim
        End If
        If MyFsDetails(pliIndex + 7).Trim & "" <> "" Then
            ldrFSd("EGID") = MyFsDetails(pliIndex + 7).Trim
        ElseIf MyFsDetails(pliIndex + 7).Trim = "" AndAlso MyFsDetails(pliIndex + 5) <> "" Then
            ldrFSd("EGID") = System.DBNull.Value
        End If
        If MyFsDetails(pliIndex + 8).Trim & "" <> "" Then
            ldrFSd("AGID") = MyFsDetails(pliIndex + 8).Trim
        ElseIf MyFsDetails(pliIndex + 8).Trim = "" AndAlso MyFsDetails(pliIndex + 2) <> "" Then
            ldrFSd("AGID") = System.DBNull.Value
        End If

        If MyFsDetails(pliIndex + 9).Trim & "" <> "" Then
            ldrFSd("FSBRMarkup") = MyFsDetails(pliIndex + 9).Trim

        End If

        If MyFsDetails(pliIndex + 10).Trim & "" <> "" Then
            ldrFSd("FSCostRate") = Trim(MyFsDetails(pliIndex + 10))
        End If
        If MyFsDetails(pliIndex + 11).Trim & "" <> "" Then
            ldrFSd("FSMinHours") = MyFsDetails(pliIndex + 11).Trim
        End If
        If MyFsDetails(pliIndex + 12).Trim & "" <> "" Then
            ldrFSd("QBLinkID") = MyFsDetails(pliIndex + 12).Trim
        End If
        ldrFSd.EndEdit()

        If pOperation.ToUpper = "ADD" Then
            pdsFsd.Tables("Fsd").Rows.Add(ldrFSd)
        End If

        pdaFsd.Update(pdsFsd.Tables("Fsd"))
        ldrFSd = Nothing

    End Function

    ''' <summary>
    ''' Uses the same layout for the "EFsd" table: GUID at pliIndex, FSExpID at +1, then +2 to +13.
    ''' Rows are found by their FSCounter column.
    ''' </summary>
    Public Function gf_AddOrModifyEFSDetail(ByVal pOperation As String, ByRef pdsEFsd As DataSet, ByRef pdaEFsd As OleDbDataAdapter, ByRef MyEFsdetails As String(), ByVal plsEFSCounter As String, ByVal pliIndex As Integer) As String

        Dim ldrEFSd As DataRow

        If pOperation.ToUpper = "ADD" Then

            ldrEFSd = pdsEFsd.Tables("EFsd").NewRow

        Else

            Dim ldrows() As DataRow
            ldrows = pdsEFsd.Tables("EFsd").Select("FSCounter='" & plsEFSCounter.Trim.Replace("'", "''") & "'")
            ldrEFSd = ldrows(0)

        End If

        ldrEFSd.BeginEdit()

        If pOperation.ToUpper = "ADD" Then
            Dim llguid As New System.Guid(MyEFsdetails(pliIndex))
            ldrEFSd("FSCounter") = llguid
            ldrEFSd("FSExpID") = MyEFsdetails(pliIndex + 1).Trim & ""

        End If

        ' ExpID (+2) pairs with XGID (+8), and EmployeeID (+5) pairs with EGID (+7). Each blank
        ' member becomes DBNull only when its partner slot holds a value.
        If MyEFsdetails(pliIndex + 2).Trim & "" <> "" Then
            ldrEFSd("ExpID") = MyEFsdetails(pliIndex + 2).Trim
        ElseIf MyEFsdetails(pliIndex + 2).Trim = "" AndAlso MyEFsdetails(pliIndex + 8).Trim <> "" Then
            ldrEFSd("ExpID") = System.DBNull.Value
        End If

        If MyEFsdetails(pliIndex + 3).Trim & "" <> "" Then
            ldrEFSd("ExpCost") = Trim(MyEFsdetails(pliIndex + 3))
        End If

        If MyEFsdetails(pliIndex + 4).Trim & "" <> "" Then
            ldrEFSd("Amount") = MyEFsdetails(pliIndex + 4).Trim
        End If


        If MyEFsdetails(pliIndex + 5).Trim & "" <> "" Then
            ldrEFSd("EmployeeID") = MyEFsdetails(pliIndex + 5).Trim
        ElseIf MyEFsdetails(pliIndex + 5).Trim = "" AndAlso MyEFsdetails(pliIndex + 7).Trim <> "" Then
            ldrEFSd("EmployeeID") = System.DBNull.Value
        End If


        If MyEFsdetails(pliIndex + 6).Trim & "" <> "" Then
            ldrEFSd("FSExpMarkup") = MyEFsdetails(pliIndex + 6).Trim
        End If


        If MyEFsdetails(pliIndex + 7).Trim & "" <> "" Then
            ldrEFSd("EGID") = MyEFsdetails(pliIndex + 7).Trim
        ElseIf MyEFsdetails(pliIndex + 7).Trim = "" AndAlso MyEFsdetails(pliIndex + 5) <> "" Then
            ldrEFSd("EGID") = System.DBNull.Value
        End If

        If MyEFsdetails(pliIndex + 8).Trim & "" <> "" Then
            ldrEFSd("XGID") = MyEFsdetails(pliIndex + 8).Trim
        ElseIf MyEFsdetails(pliIndex + 8).Trim = "" AndAlso MyEFsdetails(pliIndex + 2).Trim <> "" Then
            ldrEFSd("XGID") = System.DBNull.Value
        End If
        If MyEFsdetails(pliIndex + 9).Trim & "" <> "" Then
            ldrEFSd("Tax1_Rate") = MyEFsdetails(pliIndex + 9).Trim

        End If
        If MyEFsdetails(pliIndex + 10).Trim & "" <> "" Then
            ldrEFSd("Tax2_Rate") = MyEFsdetails(pliIndex + 10).Trim

        End If
        If MyEFsdetails(pliIndex + 11).Trim & "" <> "" Then
            ldrEFSd("Tax3_Rate") = MyEFsdetails(pliIndex + 11).Trim

        End If
        If MyEFsdetails(pliIndex + 12).Trim & "" <> "" Then
            ldrEFSd("Reimbursable") = MyEFsdetails(pliIndex + 12).Trim
        End If
        If MyEFsdetails(pliIndex + 13).Trim & "" <> "" Then
            ldrEFSd("QBLinkID") = MyEFsdetails(pliIndex + 13).Trim
        End If
        ldrEFSd.EndEdit()

        If pOperation.ToUpper = "ADD" Then
            pdsEFsd.Tables("EFsd").Rows.Add(ldrEFSd)
        End If

        pdaEFsd.Update(pdsEFsd.Tables("EFsd"))
        ldrEFSd = Nothing

    End Function

    ''' <summary>
    ''' Returns False for Nothing, blank, or non-matching input. Only the trimmed text is tested, so
    ''' surrounding spaces do not cause a rejection.
    ''' </summary>
    Public Function gf_ValidateEmailAddress(ByVal pobjAddress As String) As Boolean

        Const pconstRegExpr As String = "^([a-zA-Z0-9_\-\.]+)@((\[[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([a-zA-Z0-9\-]+\.)+))([a-zA-Z]{2,4}|[0-9]{1,3})(\]?)$"

        gf_ValidateEmailAddress = False

        If pobjAddress Is Nothing OrElse pobjAddress.Trim = "" Then

        Else
            gf_ValidateEmailAddress = False
            If Regex.IsMatch(pobjAddress.Trim, pconstRegExpr) Then

                gf_ValidateEmailAddress = True

            End If

        End If
    End Function

    ''' <summary>
    ''' Runs one SQL statement on cnGlobal and returns the count of affected rows. It returns -1 for
    ''' blank text, for a failure, or when the provider reports no count, as it does for statements
    ''' that are not data changes.
    ''' </summary>
    Public Function gf_ExecuteQuery(ByVal pString As String) As Integer

        Dim lcmdUpdate As OleDbCommand

        gf_ExecuteQuery = -1
        If pString.Trim = "" Then
            Exit Function
        End If
        ' From here on, any error moves execution to the next line. If ExecuteNonQuery throws, the
        ' result therefore keeps its initial -1.
        On Error Resume Next
        ' gp_cnGlobal runs before cnGlobal is attached to the command.
        gp_cnGlobal(True, "")

        lcmdUpdate = New OleDbCommand
        With lcmdUpdate
            .Connection = cnGlobal
            .CommandType = CommandType.Text
            .CommandTimeout = 90
            .CommandText = pString
        End With

        gf_ExecuteQuery = lcmdUpdate.ExecuteNonQuery()

        lcmdUpdate = Nothing

    End Function

    ''' <summary>
    ''' Fills a new table from pSQL. The adapter opens and closes pConn itself if it is closed. When
    ''' an error occurs, the handler is called and the function returns Nothing.
    ''' </summary>
    Public Function gf_GetDataTable(ByVal pSQL As String, ByRef pConn As OleDbConnection) As DataTable
        Dim ldadTemp As OleDbDataAdapter = Nothing
        Try
            Dim ldatTable As New DataTable
            ldadTemp = New OleDbDataAdapter(pSQL, pConn)

            ' BeginLoadData suspends notifications, index upkeep and constraint checks during
            ' Fill. EndLoadData restores them and checks the loaded rows.
            ldatTable.BeginLoadData()
            ldadTemp.Fill(ldatTable)
            ldatTable.EndLoadData()

            gf_GetDataTable = ldatTable
        Catch lexError As Exception
            gp_ExceptionHandler(lexError, False, "BillQuick eTools 2008", True)
        Finally
            ldadTemp.Dispose()
        End Try
    End Function

End Module
