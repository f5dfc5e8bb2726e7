' Copies values from a flat string array into one row of the "Project" or "BudgetA" table of a
' DataSet, then writes that table back through the OleDb data adapter passed in. Each function
' reads its fields at fixed offsets from a start index, so the caller must lay the array out in
' exactly this slot order. An operation of "ADD" in any letter case builds a new row, and any
' other value edits the row found by its key. Only the project function resolves names against the
' shared g_dsTC "TERMS" and "CURRENCY" tables to fill TermID and CurrencyID.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports System.Runtime.CompilerServices
Imports BQUserManagment100
Partial Module mdlGproc

    ''' <summary>
    ''' Shares its name with a parameter of gf_AddOrModifyProject. Inside that function the
    ''' parameter hides this field, so the function reads only the array it is given.
    ''' </summary>
    Public MyDataArrayClient() As String

    'Add or modify the Project
    Public Function gf_AddOrModifyProject(ByVal pOperation As String, ByRef pdsProject As DataSet, ByRef pdaProject As OleDb.OleDbDataAdapter, ByRef MyDataArrayClient() As String, ByVal plsProjectID As String, ByVal pliIndex As Integer) As String
        Dim irowProject As DataRow
        Dim sSearchName As String
        Dim rowsProject() As DataRow
        Dim rowsTerm() As DataRow
        Dim rowsCurr() As DataRow

        If pOperation.ToUpper = "ADD" Then
            irowProject = pdsProject.Tables("Project").NewRow
        Else
            ' On modify the row must already be in the Project table. If no row matches, indexing
            ' rowsProject(0) throws, and with several matches only the first is edited.
            sSearchName = "ProjectID='" & plsProjectID.Trim & "'"
            rowsProject = pdsProject.Tables("Project").Select(sSearchName)
            irowProject = rowsProject(0)
        End If

        ' Holds the assignments as proposed values until EndEdit, so the row is checked once with
        ' all fields set rather than after each field.
        irowProject.BeginEdit()
        If pOperation.ToUpper = "ADD" Then

            ' The key is written only on add. On modify, slot pliIndex is ignored and the existing
            ' ProjectID is kept.
            irowProject("ProjectID") = MyDataArrayClient(pliIndex).Trim & ""
        End If

        ' The columns in this group are set unconditionally, so on modify an empty slot overwrites
        ' the stored value with an empty string.
        irowProject("ParentProjectID") = MyDataArrayClient(pliIndex + 1).Trim & ""
        irowProject("ProjectCode") = MyDataArrayClient(pliIndex + 2).Trim & ""
        irowProject("ProjectPhase") = MyDataArrayClient(pliIndex + 3).Trim & ""
        irowProject("ProjectName") = MyDataArrayClient(pliIndex + 4).Trim & ""

        irowProject("ProjectStreet") = MyDataArrayClient(pliIndex + 5).Trim & ""
        irowProject("ProjectStreet2") = MyDataArrayClient(pliIndex + 6).Trim & ""
        irowProject("ProjectCity") = MyDataArrayClient(pliIndex + 7).Trim & ""
        irowProject("ProjectState") = MyDataArrayClient(pliIndex + 8).Trim & ""
        irowProject("ProjectZip") = MyDataArrayClient(pliIndex + 9).Trim & ""

        irowProject("ClientID") = MyDataArrayClient(pliIndex + 10).Trim & ""
        irowProject("EmployeeID") = MyDataArrayClient(pliIndex + 11).Trim & ""
        irowProject("ProjectStatus") = MyDataArrayClient(pliIndex + 12).Trim & ""
        irowProject("ProjectConType") = MyDataArrayClient(pliIndex + 13).Trim & ""
        ' From here, a slot that is blank after trimming is skipped. The column then keeps its
        ' current value on modify, or its default on add. Non-blank text is converted to the
        ' column's type, so a value such as "1500.50" in a numeric column must parse or the
        ' assignment throws.
        If (MyDataArrayClient(pliIndex + 14).Trim & "") <> "" Then irowProject("ProjectConAmt") = MyDataArrayClient(pliIndex + 14).Trim
        If (MyDataArrayClient(pliIndex + 15).Trim & "") <> "" Then irowProject("ProjectStartDate") = MyDataArrayClient(pliIndex + 15).Trim
        If (MyDataArrayClient(pliIndex + 16).Trim & "") <> "" Then irowProject("ProjectIRateDays") = MyDataArrayClient(pliIndex + 16).Trim
        If (MyDataArrayClient(pliIndex + 17).Trim & "") <> "" Then irowProject("MainServiceTax") = MyDataArrayClient(pliIndex + 17).Trim
        If (MyDataArrayClient(pliIndex + 18).Trim & "") <> "" Then irowProject("MainExpenseTax") = MyDataArrayClient(pliIndex + 18).Trim
        If (MyDataArrayClient(pliIndex + 19).Trim & "") <> "" Then irowProject("Joint_Invoice") = MyDataArrayClient(pliIndex + 19).Trim
        If (MyDataArrayClient(pliIndex + 20).Trim & "") <> "" Then irowProject("Email_Invoice") = MyDataArrayClient(pliIndex + 20).Trim
        If (MyDataArrayClient(pliIndex + 21).Trim & "") <> "" Then irowProject("ACRateSwitch") = MyDataArrayClient(pliIndex + 21).Trim
        If (MyDataArrayClient(pliIndex + 22).Trim & "") <> "" Then irowProject("Use_ACfromBudgetOnly") = MyDataArrayClient(pliIndex + 22).Trim
        If (MyDataArrayClient(pliIndex + 23).Trim & "") <> "" Then irowProject("Use_ECfromBudgetOnly") = MyDataArrayClient(pliIndex + 23).Trim
        If (MyDataArrayClient(pliIndex + 24).Trim & "") <> "" Then irowProject("Use_EmpfromBudgetOnly") = MyDataArrayClient(pliIndex + 24).Trim
        If (MyDataArrayClient(pliIndex + 25).Trim & "") <> "" Then irowProject("SkipTEEVal") = MyDataArrayClient(pliIndex + 25).Trim
        If (MyDataArrayClient(pliIndex + 26).Trim & "") <> "" Then irowProject("SkipELEval") = MyDataArrayClient(pliIndex + 26).Trim
        If (MyDataArrayClient(pliIndex + 27).Trim & "") <> "" Then irowProject("PreventTEEL") = MyDataArrayClient(pliIndex + 27).Trim
        If (MyDataArrayClient(pliIndex + 28).Trim & "") <> "" Then irowProject("StopatLimit") = MyDataArrayClient(pliIndex + 28).Trim
        If (MyDataArrayClient(pliIndex + 29).Trim & "") <> "" Then irowProject("ProjectRecurrExpFlag") = MyDataArrayClient(pliIndex + 29).Trim
        If (MyDataArrayClient(pliIndex + 30).Trim & "") <> "" Then irowProject("ProjectIsPhase") = MyDataArrayClient(pliIndex + 30).Trim
        If (MyDataArrayClient(pliIndex + 31).Trim & "") <> "" Then irowProject("FSID") = MyDataArrayClient(pliIndex + 31).Trim
        If (MyDataArrayClient(pliIndex + 32).Trim & "") <> "" Then irowProject("QBLinkID") = MyDataArrayClient(pliIndex + 32).Trim
        If (MyDataArrayClient(pliIndex + 33).Trim & "") <> "" Then irowProject("FSExpID") = MyDataArrayClient(pliIndex + 33).Trim
        If (MyDataArrayClient(pliIndex + 34).Trim & "") <> "" Then irowProject("BudgetID") = MyDataArrayClient(pliIndex + 34).Trim
        If (MyDataArrayClient(pliIndex + 35).Trim & "") <> "" Then irowProject("AutoApproveTE") = MyDataArrayClient(pliIndex + 35).Trim
        If (MyDataArrayClient(pliIndex + 36).Trim & "") <> "" Then irowProject("AutoApproveEL") = MyDataArrayClient(pliIndex + 36).Trim
        If (MyDataArrayClient(pliIndex + 37).Trim & "") <> "" Then irowProject("SendInvToContact") = MyDataArrayClient(pliIndex + 37).Trim
        If (MyDataArrayClient(pliIndex + 38).Trim & "") <> "" Then irowProject("PercentComplete") = MyDataArrayClient(pliIndex + 38).Trim


        'Get Term
        sSearchName = "Name='" & MyDataArrayClient(pliIndex + 39).Trim.Replace("'", "''") & "'"
        ' Matches the term by its Name text. Apostrophes were doubled in the filter so a name
        ' containing one still forms a valid expression. If nothing matches, TermID is left as it
        ' was, and if several rows match, the first one wins.
        rowsTerm = g_dsTC.Tables("TERMS").Select(sSearchName)
        If rowsTerm.Length > 0 Then
            irowProject("TermID") = rowsTerm(0)("TermID")
        End If

        'Get Currency
        sSearchName = "Country='" & MyDataArrayClient(pliIndex + 40).Trim.Replace("'", "''") & "'"
        ' Currency is found by its Country text, not by an ID, under the same rules: apostrophes
        ' escaped, no match leaves CurrencyID unchanged, and the first match is used.
        rowsCurr = g_dsTC.Tables("CURRENCY").Select(sSearchName)
        If rowsCurr.Length > 0 Then
            irowProject("CurrencyID") = rowsCurr(0)("CurrencyID")
        End If

        ' These six columns are reset to 0 before their optional slots (46 and 59–63) are read.
        ' Unlike the other optional fields, a blank slot here clears the stored value to 0 on
        ' modify instead of keeping it.
        irowProject("StopatCtrlExp") = 0
        irowProject("UseProjectMemoOnInv") = 0
        irowProject("ProjectConSettlementPercent") = 0
        irowProject("AlwaysInBR") = 0
        irowProject("NoTax") = 0
        irowProject("StopatCtrlHrs") = 0

        ' The memo is stored untrimmed, so leading and trailing spaces in the slot are kept.
        If (MyDataArrayClient(pliIndex + 41).Trim & "") <> "" Then irowProject("ProjectMemo") = MyDataArrayClient(pliIndex + 41)
        ' The stored value has each apostrophe doubled and is not trimmed; for example, "Bob's" is
        ' stored as "Bob''s".
        If (MyDataArrayClient(pliIndex + 42).Trim & "") <> "" Then irowProject("ContractLaborAmount") = MyDataArrayClient(pliIndex + 42).Replace("'", "''")
        If (MyDataArrayClient(pliIndex + 43).Trim & "") <> "" Then irowProject("ContractExpAmount") = MyDataArrayClient(pliIndex + 43).Replace("'", "''")
        ' Apostrophes and commas are removed from the country, so "St. John's, NL" is stored as
        ' "St. Johns NL".
        If (MyDataArrayClient(pliIndex + 44).Trim & "") <> "" Then irowProject("ProjectCountry") = (MyDataArrayClient(pliIndex + 44).Trim.Replace("'", "")).Replace(",", "")
        If (MyDataArrayClient(pliIndex + 45).Trim & "") <> "" Then irowProject("FSID2") = MyDataArrayClient(pliIndex + 45).Trim.Replace("'", "")
        If (MyDataArrayClient(pliIndex + 46).Trim & "") <> "" Then irowProject("ProjectConSettlementPercent") = MyDataArrayClient(pliIndex + 46).Trim
        If (MyDataArrayClient(pliIndex + 47).Trim & "") <> "" Then irowProject("ProjectOther1") = MyDataArrayClient(pliIndex + 47).Replace("'", "''")
        If (MyDataArrayClient(pliIndex + 48).Trim & "") <> "" Then irowProject("ProjectOther2") = MyDataArrayClient(pliIndex + 48).Replace("'", "''")
        If (MyDataArrayClient(pliIndex + 49).Trim & "") <> "" Then irowProject("ProjectOther3") = MyDataArrayClient(pliIndex + 49).Replace("'", "''")
        If (MyDataArrayClient(pliIndex + 50).Trim & "") <> "" Then irowProject("ProjectOther4") = MyDataArrayClient(pliIndex + 50).Replace("'", "''")
        If (MyDataArrayClient(pliIndex + 51).Trim & "") <> "" Then irowProject("ProjectOther5") = MyDataArrayClient(pliIndex + 51).Replace("'", "''")
        If (MyDataArrayClient(pliIndex + 52).Trim & "") <> "" Then irowProject("ProjectPONum") = MyDataArrayClient(pliIndex + 52).Replace("'", "''")
        If (MyDataArrayClient(pliIndex + 53).Trim & "") <> "" Then irowProject("DueDate") = MyDataArrayClient(pliIndex + 53).Replace("'", "''")
        If (MyDataArrayClient(pliIndex + 54).Trim & "") <> "" Then irowProject("ProjectBillSchedFreq") = MyDataArrayClient(pliIndex + 54).Replace("'", "''")
        If (MyDataArrayClient(pliIndex + 55).Trim & "") <> "" Then irowProject("ProjectBillSchedRecurrAmt") = MyDataArrayClient(pliIndex + 55).Replace("'", "''")
        If (MyDataArrayClient(pliIndex + 56).Trim & "") <> "" Then irowProject("DelayFSTriggerType") = Convert.ToDouble(MyDataArrayClient(pliIndex + 56))
        If (MyDataArrayClient(pliIndex + 57).Trim & "") <> "" Then irowProject("DelayFSTriggerValue") = Convert.ToDouble(MyDataArrayClient(pliIndex + 57))
        If (MyDataArrayClient(pliIndex + 58).Trim & "") <> "" Then irowProject("MessageOnInvoice") = MyDataArrayClient(pliIndex + 58)
        ' These flags overwrite the zeros set above only when the slot is non-blank. Apostrophes
        ' are removed from the value.
        If (MyDataArrayClient(pliIndex + 59).Trim & "") <> "" Then irowProject("UseProjectMemoOnInv") = MyDataArrayClient(pliIndex + 59).Trim.Replace("'", "")
        If (MyDataArrayClient(pliIndex + 60).Trim & "") <> "" Then irowProject("StopatCtrlHrs") = MyDataArrayClient(pliIndex + 60).Trim.Replace("'", "")
        If (MyDataArrayClient(pliIndex + 61).Trim & "") <> "" Then irowProject("StopatCtrlExp") = MyDataArrayClient(pliIndex + 61).Trim.Replace("'", "")
        If (MyDataArrayClient(pliIndex + 62).Trim & "") <> "" Then irowProject("AlwaysInBR") = MyDataArrayClient(pliIndex + 62).Trim.Replace("'", "")
        If (MyDataArrayClient(pliIndex + 63).Trim & "") <> "" Then irowProject("NoTax") = MyDataArrayClient(pliIndex + 63).Trim.Replace("'", "")
        If (MyDataArrayClient(pliIndex + 64).Trim & "") <> "" Then irowProject("ProjectIRate") = MyDataArrayClient(pliIndex + 64).Trim.Replace("'", "")
        ' A trailing space is appended, so "1" is stored as "1 ", and the value is not trimmed
        ' first.
        If (MyDataArrayClient(pliIndex + 65).Trim & "") <> "" Then irowProject("MSTNoItemTax") = MyDataArrayClient(pliIndex + 65) & " "
        If (MyDataArrayClient(pliIndex + 66).Trim & "") <> "" Then irowProject("METNoItemTax") = MyDataArrayClient(pliIndex + 66) & " "
        ' A slot that trims to "0" is stored as a plain "0". Any other non-blank value gets a
        ' trailing space, so " 0 " gives "0" and "5" gives "5 ". The same pattern is used for
        ' InvPrefix and MaxRetainageAmt.
        If (MyDataArrayClient(pliIndex + 67).Trim & "") <> "" Then
            If (MyDataArrayClient(pliIndex + 67).Trim & "") <> "0" Then
                irowProject("ExpPartofContract") = MyDataArrayClient(pliIndex + 67) & " "
            Else
                irowProject("ExpPartofContract") = "0"
            End If
        End If
        If (MyDataArrayClient(pliIndex + 68).Trim & "") <> "" Then
            If (MyDataArrayClient(pliIndex + 68).Trim & "") <> "0" Then
                irowProject("InvPrefix") = MyDataArrayClient(pliIndex + 68) & " "
            Else
                irowProject("InvPrefix") = "0"
            End If
        End If
        If (MyDataArrayClient(pliIndex + 69).Trim & "") <> "" Then irowProject("InvNum") = MyDataArrayClient(pliIndex + 69) & " "
        If (MyDataArrayClient(pliIndex + 70).Trim & "") <> "" Then irowProject("InvPostFix") = MyDataArrayClient(pliIndex + 70) & " "
        ' Always set to 0, whatever the array holds. No slot feeds this column.
        irowProject("UseCustomInvNum") = 0
        If (MyDataArrayClient(pliIndex + 71).Trim & "") <> "" Then
            If (MyDataArrayClient(pliIndex + 71).Trim & "") <> "0" Then
                ' Non-zero retainage is stored untrimmed and without the trailing space that
                ' MaxRetainageAmt gets.
                irowProject("RetainagePercent") = MyDataArrayClient(pliIndex + 71)
            Else
                irowProject("RetainagePercent") = "0"
            End If
        End If
        If (MyDataArrayClient(pliIndex + 72).Trim & "") <> "" Then
            If (MyDataArrayClient(pliIndex + 72).Trim & "") <> "0" Then
                irowProject("MaxRetainageAmt") = MyDataArrayClient(pliIndex + 72) & " "
            Else
                irowProject("MaxRetainageAmt") = "0"
            End If
        End If
        If (MyDataArrayClient(pliIndex + 73).Trim & "") <> "" Then
            If (MyDataArrayClient(pliIndex + 73).Trim & "") <> "0" Then
                ' Unlike the fields above, FixedFee is stored with no trailing space, so "250"
                ' stays "250".
                irowProject("FixedFee") = MyDataArrayClient(pliIndex + 73) & ""
            Else
                irowProject("FixedFee") = "0"
            End If
        End If
        If (MyDataArrayClient(pliIndex + 74).Trim & "") <> "" Then
            If (MyDataArrayClient(pliIndex + 74).Trim & "") <> "0" Then
                irowProject("FixedFeePercentage") = MyDataArrayClient(pliIndex + 74)
            Else
                irowProject("FixedFeePercentage") = "0"
            End If
        End If

        ' Commits the proposed values, so type and constraint errors on individual columns surface
        ' here.
        irowProject.EndEdit()

        If pOperation.ToUpper = "ADD" Then
            ' The new row is attached only after every field is filled, so table constraints such
            ' as unique keys see the complete row.
            pdsProject.Tables("Project").Rows.Add(irowProject)
        End If

        ' HasChanges looks at every table in the DataSet, not only Project. The Update call,
        ' however, sends only Project rows, including any pending rows other than this one.
        If pdsProject.HasChanges(DataRowState.Modified) Or pdsProject.HasChanges(DataRowState.Added) Then

            ' Requires the adapter to have insert and update commands matching the Project
            ' columns. Rows it writes successfully are accepted and no longer count as changes.
            pdaProject.Update(pdsProject.Tables("Project"))

        End If
        irowProject = Nothing
        ' The value is constant; failures arrive as exceptions rather than as a different return
        ' string.
        gf_AddOrModifyProject = "SUCCESS"


    End Function




#Region "**************BudgetA**************"
    ''' <summary>
    ''' Reads 11 slots, pliIndex through pliIndex+10, into the BudgetA table. Nothing is assigned to
    ''' the function's name, so callers receive Nothing on success, and errors are thrown.
    ''' </summary>
    Public Function gf_AddOrModifyBudgetActivity(ByVal pOperation As String, ByRef pdsBA As DataSet, ByRef pdaBA As OleDbDataAdapter, ByRef MyDataBudgetA() As String, ByVal plsBAID As String, ByVal pliIndex As Integer) As String
        Dim irowBA As DataRow
        Dim sSearchName As String
        Dim rowsBA() As DataRow

        If pOperation.ToUpper = "ADD" Then
            irowBA = pdsBA.Tables("BudgetA").NewRow
        Else
            ' As with projects, a missing BAID makes rowsBA(0) throw, and with several matches
            ' only the first row is edited.
            sSearchName = "BAID='" & (plsBAID).Trim & "'"
            rowsBA = pdsBA.Tables("BudgetA").Select(sSearchName)
            irowBA = rowsBA(0)
        End If
        irowBA.BeginEdit()

        If pOperation.ToUpper = "ADD" Then
            ' Slot pliIndex must hold GUID text. Text that cannot be parsed throws before anything
            ' is added to the table.
            Dim GUID As New Guid(MyDataBudgetA(pliIndex))
            irowBA("BAID") = GUID
            ' BudgetID, like BAID, is written only on add, so a modify cannot move an activity to
            ' another budget.
            irowBA("BudgetID") = MyDataBudgetA(pliIndex + 1).Trim & ""
        End If

        ' Blank slots are skipped, leaving the current value on modify or the column default on
        ' add.
        If (MyDataBudgetA(pliIndex + 2).Trim & "") <> "" Then irowBA("EmployeeID") = MyDataBudgetA(pliIndex + 2).Trim
        If (MyDataBudgetA(pliIndex + 3).Trim & "") <> "" Then irowBA("BADescription") = Trim(MyDataBudgetA(pliIndex + 3))
        If (MyDataBudgetA(pliIndex + 4).Trim & "") <> "" Then irowBA("BARate") = MyDataBudgetA(pliIndex + 4).Trim
        If (MyDataBudgetA(pliIndex + 5).Trim & "") <> "" Then irowBA("BAHours") = MyDataBudgetA(pliIndex + 5).Trim
        If (MyDataBudgetA(pliIndex + 6).Trim & "") <> "" Then irowBA("EGID") = MyDataBudgetA(pliIndex + 6).Trim
        If (MyDataBudgetA(pliIndex + 7).Trim & "") <> "" Then irowBA("AGID") = MyDataBudgetA(pliIndex + 7).Trim
        If (MyDataBudgetA(pliIndex + 8).Trim & "") <> "" Then
            irowBA("ActivityID") = MyDataBudgetA(pliIndex + 8).Trim
        ElseIf MyDataBudgetA(pliIndex + 8).Trim = "" AndAlso MyDataBudgetA(pliIndex + 7) <> "" Then
            irowBA("ActivityID") = Nothing
        End If
        If (MyDataBudgetA(pliIndex + 9).Trim & "") <> "" Then irowBA("QBLinkID") = MyDataBudgetA(pliIndex + 9).Trim
        If (MyDataBudgetA(pliIndex + 10).Trim & "") <> "" Then irowBA("PercentComplete") = MyDataBudgetA(pliIndex + 10).Trim

        irowBA.EndEdit()
        If pOperation.ToUpper = "ADD" Then
            pdsBA.Tables("BudgetA").Rows.Add(irowBA)
        End If
        ' Update is called every time, without a HasChanges check. It sends all pending BudgetA
        ' rows in the table, not only this one.
        pdaBA.Update(pdsBA.Tables("BudgetA"))

        irowBA = Nothing

    End Function


#End Region

End Module
