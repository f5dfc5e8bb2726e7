Option Strict Off
Option Explicit On
Imports System.Data.OleDb

Partial Public Class frmeToolsReceive
    Inherits System.Windows.Forms.Form
#Region "Receive Vendor/Employee Section"
    ''' <summary>
    ''' Walks MyDataArrayEV as a flat array of 56-field records, one employee or vendor per stride.
    ''' The Employee table is loaded into dsEmpVen first so each incoming ID can be matched with
    ''' Select. A matched ID is updated with an UPDATE command according to the chosen duplicate
    ''' option. An unmatched ID is added as a DataRow and saved through the adapter. The record's
    ''' group is then registered and its manager is handled. fb_ReceiveEmpVen ends True only if the
    ''' loop finishes, and False on any exception.
    ''' </summary>
    Public Sub fp_ReceiveEmpVendata(ByRef objProg As frmSendReceive)
        Dim sEmployeeID As String
        Dim lDataCount As Integer
        Dim FieldCount As Integer
        Dim iPos As Integer
        Dim lNext As Short
        ' Once the user presses Cancel on the overwrite prompt, this stays True for the rest of
        ' the call, so later duplicates are overwritten without asking again.
        Dim bIsOvertwriteAll As Boolean
        Dim iRecordCount As Integer
        Dim strMID As String
        Dim dupVendorRows() As DataRow
        Dim IsNSS As Boolean
        Dim strCmd As OleDbCommand
        Dim CmdBuilder As OleDbCommandBuilder
        bIsOvertwriteAll = False
        ' This is the number of fields per record, at offsets 0 to 55 from lDataCount. Offset 0 is
        ' the ID, 18 decides employee versus vendor, 34 is the NSS value and 55 is the manager ID.
        FieldCount = 56
        ' The command is created before the Try so the Finally block always has an object to
        ' dispose, even when no update runs.
        strCmd = New OleDbCommand
        IsNSS = False
        iRecordCount = 0
        Try
            'receive EV data
            sSQL = "SELECT * FROM Employee;"
            ' SELECT * brings every column into the DataTable, so the new rows built below can set
            ' any column by name. The command builder on the next line derives the INSERT that the
            ' adapter's Update uses for those rows.
            OleDbDataAdapter_EmpVen = New OleDb.OleDbDataAdapter(sSQL, cnGlobal)
            CmdBuilder = New OleDbCommandBuilder(OleDbDataAdapter_EmpVen)
            ' Clearing first keeps rows from an earlier fill out of the table, so Select only sees
            ' what is in the database now.
            dsEmpVen.Clear()

            OleDbDataAdapter_EmpVen.Fill(dsEmpVen, "EmpVen")

            ' Worked example: with UBound 167, lDataCount takes 0, 56 and 112, which is three
            ' records. If the array length is not a multiple of 56, indexing lDataCount+55 on the
            ' last stride raises an exception, which ends the whole receive through the outer
            ' Catch.
            For lDataCount = 0 To UBound(MyDataArrayEV) Step FieldCount
                ' A record with an empty ID is skipped, but it still reaches NextRecord, so the
                ' progress count and bar still advance for it.
                If MyDataArrayEV(lDataCount) = "" Then GoTo NextRecord

                objProg.UltraLabel1.Text = " Reading [" & gs_Employee_CusLabels(0) & "/" & gs_Vendor_CusLabels(0) & "] Record " & iRecordCount & " of " & EVTotal_Records
                ' The cleaned ID is used for the lookup and the UPDATE's WHERE parameter. The
                ' insert path and the group-table calls use the trimmed raw field instead.
                sEmployeeID = gf_CleanString(MyDataArrayEV(lDataCount))
                ' This is reset per record so an NSS flag from the previous record cannot leak
                ' into this one.
                IsNSS = False
                'check sercurity information
                If STotal_Records > 0 Then
                    Call fp_receiveSecurity(sEmployeeID, IsNSS)
                End If
                ' Single quotes are doubled for the DataTable filter syntax, e.g. O'Neil becomes
                ' EmployeeID='O''Neil'.
                dRowEmpVen = dsEmpVen.Tables("EmpVen").Select("EmployeeID='" & Trim(sEmployeeID).Replace("'", "''") & "'")
                ' lNext starts at 0 so the update below runs only when one of the duplicate
                ' options sets it to vbYes.
                lNext = 0
                If dRowEmpVen.Length > 0 Then
                    ' EmpNSS is marked 'Custom' before the duplicate option is checked, so this
                    ' happens even when the record is then ignored.
                    If IsNSS Then
                        sSQL = "UPDATE Employee SET EmpNSS='Custom' WHERE EmployeeID=?;"
                        With strCmd
                            .Connection = cnGlobal
                            .CommandType = CommandType.Text
                            .CommandText = sSQL
                        End With
                        ' strCmd is reused across records, so old parameters must be removed
                        ' before this single positional parameter is added.
                        strCmd.Parameters.Clear()
                        strCmd.Parameters.AddWithValue("@EmployeeID", sEmployeeID)
                        strCmd.ExecuteNonQuery()
                    End If
                    If OptEmployeeNO.Checked = True Then
                        ' Ignore data in receive file and keep current record
                        iPos = 0
                        If iRecordCount > 1 Then
                            iPos = InStr(txtPreview.Text, "Dupe")
                            ' InStr is 1-based and Substring is 0-based, so subtracting 1 makes
                            ' Substring start exactly at "Dupe". For "ab" & vbCrLf & "Dupe", InStr
                            ' returns 5 and Substring(4) starts at D. Text before the first Dupe
                            ' line is dropped, so the preview keeps only the duplicate log.
                            If iPos > 0 Then iPos = iPos - 1
                        End If
                        txtPreview.Text = txtPreview.Text.Substring(iPos) & vbCrLf & "Dupe " & gs_Employee_CusLabels(0) & "/" & gs_Vendor_CusLabels(0) & " Found at " & iRecordCount & "  --  Ignored!"
                        ' The jump also skips the group-table and manager steps for this record.
                        GoTo NextRecord
                    End If
                    If OptEmployeeO.Checked = True Then
                        lNext = vbYes
                    End If
                    If OptEmployeeABO.Checked = True Then
                        If bIsOvertwriteAll = False Then
                            'Ask whether to overwrite
                            lNext = MsgBox(" Do you want to overwrite " & gs_Employee_CusLabels(0) & "/" & gs_Vendor_CusLabels(0) & " ID" & " = " & MyDataArrayEV(lDataCount).Trim & vbCrLf & vbCrLf & " NOTE : Press Cancel to Continue without Confirmation", MsgBoxStyle.Critical Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, gs_Employee_CusLabels(0) & "/" & gs_Vendor_CusLabels(0) & " OverWriting Confirmation...")
                            If lNext = vbCancel Then
                                bIsOvertwriteAll = True
                                lNext = vbYes
                            End If
                        Else
                            lNext = vbYes
                        End If
                    End If
                    If lNext = vbYes Then
                        Try
                        ' A fresh command per update starts with an empty parameter list. The
                        ' placeholders below are positional, so parameters must be added in the
                        ' same order their ? markers appear in sSQL.
                        strCmd = New OleDbCommand
                        sSQL = "UPDATE Employee SET "
                        ' Plain text fields are inlined with apostrophes and commas stripped, e.g.
                        ' "Smith, Jr." is stored as "Smith Jr.". These fields are always written,
                        ' so a blank incoming value blanks the stored one.
                        sSQL = sSQL & "EmpSalt='" & MyDataArrayEV(lDataCount + 1).Trim.Replace("'", "").Replace(",", "") & "'"
                        sSQL = sSQL & ",EmpFName='" & MyDataArrayEV(lDataCount + 2).Trim.Replace("'", "").Replace(",", "") & "'"
                        sSQL = sSQL & ", EmpMI='" & MyDataArrayEV(lDataCount + 3).Trim.Replace("'", "").Replace(",", "") & "'"
                        sSQL = sSQL & ", EmpLName='" & MyDataArrayEV(lDataCount + 4).Trim.Replace("'", "").Replace(",", "") & "'"
                        sSQL = sSQL & ", EmpStreet='" & MyDataArrayEV(lDataCount + 5).Trim.Replace("'", "").Replace(",", "") & "'"
                        sSQL = sSQL & ", EmpStreet2='" & MyDataArrayEV(lDataCount + 6).Trim.Replace("'", "").Replace(",", "") & "'"
                        sSQL = sSQL & ", Status='" & MyDataArrayEV(lDataCount + 7).Trim.Replace("'", "").Replace(",", "") & "'"
                        sSQL = sSQL & ", EmpCity='" & MyDataArrayEV(lDataCount + 8).Trim.Replace("'", "").Replace(",", "") & "'"
                        sSQL = sSQL & ", EmpState='" & MyDataArrayEV(lDataCount + 9).Trim.Replace("'", "").Replace(",", "") & "'"
                        sSQL = sSQL & ", EmpZip='" & MyDataArrayEV(lDataCount + 10).Trim.Replace("'", "").Replace(",", "") & "'"
                        sSQL = sSQL & ", EmpHPhone='" & MyDataArrayEV(lDataCount + 11).Trim.Replace("'", "").Replace(",", "") & "'"
                        sSQL = sSQL & ", EmpExtension='" & MyDataArrayEV(lDataCount + 12).Trim.Replace("'", "").Replace(",", "") & "'"
                        sSQL = sSQL & ", EmpHFax='" & MyDataArrayEV(lDataCount + 13).Trim.Replace("'", "").Replace(",", "") & "'"
                        sSQL = sSQL & ", EmpEmail='" & MyDataArrayEV(lDataCount + 14).Trim.Replace("'", "").Replace(",", "") & "'"
                        ' Numeric and flag fields get a ? placeholder only when non-empty. A blank
                        ' incoming value therefore leaves the stored value unchanged.
                        If (MyDataArrayEV(lDataCount + 15).Trim & "") <> "" Then 'EmpCostRate
                            sSQL = sSQL & ", EmpCostRate=?"
                            strCmd.Parameters.AddWithValue("@EmpCostRate", MyDataArrayEV(lDataCount + 15).Trim)
                        End If
                        If (MyDataArrayEV(lDataCount + 16).Trim & "") <> "" Then 'EmpBillRate
                            sSQL = sSQL & ", EmpBillRate=?"
                            strCmd.Parameters.AddWithValue("@EmpBillRate", MyDataArrayEV(lDataCount + 16).Trim)
                        End If
                        If (MyDataArrayEV(lDataCount + 17).Trim & "") <> "" Then 'EPFedTax
                            sSQL = sSQL & ", EPFedTax=?"
                            strCmd.Parameters.AddWithValue("@EPFedTax", MyDataArrayEV(lDataCount + 17).Trim)
                        End If
                        If (MyDataArrayEV(lDataCount + 18).Trim & "") <> "" Then 'IsSub
                            sSQL = sSQL & ", IsSub=?"
                            strCmd.Parameters.AddWithValue("@IsSub", MyDataArrayEV(lDataCount + 18).Trim)
                        End If
                        If (MyDataArrayEV(lDataCount + 19).Trim & "") <> "" Then 'EmpReminderOnOff
                            sSQL = sSQL & ", EmpReminderOnOff=?"
                            strCmd.Parameters.AddWithValue("@EmpReminderOnOff", MyDataArrayEV(lDataCount + 19).Trim)
                        End If
                        If (MyDataArrayEV(lDataCount + 20).Trim & "") <> "" Then 'EPSSec
                            sSQL = sSQL & ", EPSSec=?"
                            strCmd.Parameters.AddWithValue("@EPSSec", MyDataArrayEV(lDataCount + 20).Trim)
                        End If
                        If (MyDataArrayEV(lDataCount + 21).Trim & "") <> "" Then 'EPMCare
                            sSQL = sSQL & ", EPMCare=?"
                            strCmd.Parameters.AddWithValue("@EPMCare", MyDataArrayEV(lDataCount + 21).Trim)
                        End If
                        If (MyDataArrayEV(lDataCount + 22).Trim & "") <> "" Then 'EPFuta
                            sSQL = sSQL & ", EPFuta=?"
                            strCmd.Parameters.AddWithValue("@EPFuta", MyDataArrayEV(lDataCount + 22).Trim)
                        End If
                        If (MyDataArrayEV(lDataCount + 23).Trim & "") <> "" Then 'EPPension
                            sSQL = sSQL & ", EPPension=?"
                            strCmd.Parameters.AddWithValue("@EPPension", MyDataArrayEV(lDataCount + 23).Trim)
                        End If
                        If (MyDataArrayEV(lDataCount + 24).Trim & "") <> "" Then 'EPDeferred
                            sSQL = sSQL & ", EPDeferred=?"
                            strCmd.Parameters.AddWithValue("@EPDeferred", MyDataArrayEV(lDataCount + 24).Trim)
                        End If
                        If (MyDataArrayEV(lDataCount + 25).Trim & "") <> "" Then 'EmpAutoDeposit
                            sSQL = sSQL & ", EmpAutoDeposit=?"
                            strCmd.Parameters.AddWithValue("@EmpAutoDeposit", MyDataArrayEV(lDataCount + 25).Trim)
                        End If
                        ' Whenever the incoming field is non-empty, BQUser is set to the literal
                        ' 0, not to the incoming value.
                        If (MyDataArrayEV(lDataCount + 26).Trim & "") <> "" Then 'BQUser
                            sSQL = sSQL & ", BQUser=" & 0 & ""
                        End If
                        If (MyDataArrayEV(lDataCount + 27).Trim & "") <> "" Then 'EmpLoadReminder
                            sSQL = sSQL & ", EmpLoadReminder=?"
                            strCmd.Parameters.AddWithValue("@EmpLoadReminder", MyDataArrayEV(lDataCount + 27).Trim)
                        End If
                        If (MyDataArrayEV(lDataCount + 28).Trim & "") <> "" Then 'EmpJobStatus
                            sSQL = sSQL & ", EmpJobStatus=?"
                            strCmd.Parameters.AddWithValue("@EmpJobStatus", MyDataArrayEV(lDataCount + 28).Trim)
                        End If
                        If (MyDataArrayEV(lDataCount + 29).Trim & "") <> "" Then 'EmpCompTimeAvailable 
                            sSQL = sSQL & ", EmpCompTimeAvailable=?"
                            strCmd.Parameters.AddWithValue("@EmpCompTimeAvailable", MyDataArrayEV(lDataCount + 29).Trim)
                        End If
                        If (MyDataArrayEV(lDataCount + 30).Trim & "") <> "" Then 'StandardHours
                            sSQL = sSQL & ", StandardHours=?"
                            strCmd.Parameters.AddWithValue("@StandardHours", MyDataArrayEV(lDataCount + 30).Trim)
                        End If
                        If (MyDataArrayEV(lDataCount + 31).Trim & "") <> "" Then 'SelectionFlag
                            sSQL = sSQL & ", SelectionFlag=?"
                            strCmd.Parameters.AddWithValue("@SelectionFlag", MyDataArrayEV(lDataCount + 31).Trim)
                        End If
                        ' QBLinkID is always written, so an empty incoming value clears it.
                        sSQL = sSQL & ", QBLinkID='" & MyDataArrayEV(lDataCount + 32).Trim.Replace("'", "").Replace(",", "") & "'"
                        If (MyDataArrayEV(lDataCount + 33).Trim & "") <> "" Then 'AutoOTCheck
                            sSQL = sSQL & ", AutoOTCheck=?"
                            strCmd.Parameters.AddWithValue("@AutoOTCheck", MyDataArrayEV(lDataCount + 33).Trim)
                        End If
                        ' The incoming NSS value is applied to an existing record only when the
                        ' security check flagged it.
                        If IsNSS Then
                            sSQL = sSQL & ", EmpNSS='" & MyDataArrayEV(lDataCount + 34).Trim.Replace("'", "").Replace(",", "") & "'"
                        End If
                        If (MyDataArrayEV(lDataCount + 35).Trim & "") <> "" Then 'StandardDayHours
                            sSQL = sSQL & ", StandardDayHours=?"
                            strCmd.Parameters.AddWithValue("@StandardDayHours", MyDataArrayEV(lDataCount + 35).Trim)
                        End If
                        If (MyDataArrayEV(lDataCount + 36).Trim & "") <> "" Then 'EmpOTCostRate
                            sSQL = sSQL & ", EmpOTCostRate=?"
                            strCmd.Parameters.AddWithValue("@EmpOTCostRate", MyDataArrayEV(lDataCount + 36).Trim)
                        End If
                        If (MyDataArrayEV(lDataCount + 37).Trim & "") <> "" Then 'EmpOTBillRate
                            sSQL = sSQL & ", EmpOTBillRate=? "
                            strCmd.Parameters.AddWithValue("@EmpOTBillRate", MyDataArrayEV(lDataCount + 37).Trim)
                        End If
                        ' Company, department and title are always written, even when empty.
                        sSQL = sSQL & ", EmpCompany='" & MyDataArrayEV(lDataCount + 38).Trim.Replace("'", "").Replace(",", "") & "'"
                        sSQL = sSQL & ", EmpDepartment='" & MyDataArrayEV(lDataCount + 39).Trim.Replace("'", "").Replace(",", "") & "'"
                        sSQL = sSQL & ", EmpTitle='" & MyDataArrayEV(lDataCount + 40).Trim.Replace("'", "").Replace(",", "") & "'"
                        If (MyDataArrayEV(lDataCount + 41).Trim & "") <> "" Then 'OverheadFactor
                            sSQL = sSQL & ", OverheadFactor=?"
                            strCmd.Parameters.AddWithValue("@OverheadFactor", MyDataArrayEV(lDataCount + 41).Trim)
                        End If

                        ' If anything in this block throws, for example CDate on an unparseable
                        ' date, the fields from that point onward are silently left out, but the
                        ' UPDATE built so far still runs. These fields use inline literals with
                        ' apostrophes doubled rather than stripped, so placeholder order is
                        ' unaffected.
                        Try
                            If (MyDataArrayEV(lDataCount + 42).Trim & "") <> "" Then 'memo
                                sSQL = sSQL & ", EmpMemo='" & (MyDataArrayEV(lDataCount + 42).Trim.Replace("'", "''")) & "'"
                            End If
                            If (MyDataArrayEV(lDataCount + 43).Trim & "") <> "" Then 'EmpDateHired
                                ' CDate parses with the current culture, and MakeUSDATE then
                                ' formats the result for the SQL literal.
                                sSQL = sSQL & ", EmpDateHired='" & MakeUSDATE(CDate(MyDataArrayEV(lDataCount + 43).Trim.Replace("'", "''")), False) & "'"
                            End If
                            If (MyDataArrayEV(lDataCount + 44).Trim & "") <> "" Then 'EmpDateReleased
                                sSQL = sSQL & ", EmpDateReleased='" & MakeUSDATE(CDate(MyDataArrayEV(lDataCount + 44).Trim.Replace("'", "''")), False) & "'"
                            End If
                            If (MyDataArrayEV(lDataCount + 45).Trim & "") <> "" Then 'EmpURL
                                sSQL = sSQL & ", EmpURL='" & (MyDataArrayEV(lDataCount + 45).Trim.Replace("'", "''")) & "'"
                            End If
                            If (MyDataArrayEV(lDataCount + 46).Trim & "") <> "" Then 'EmpOther1
                                sSQL = sSQL & ", EmpOther1='" & (MyDataArrayEV(lDataCount + 46).Trim.Replace("'", "''")) & "'"
                            End If
                            If (MyDataArrayEV(lDataCount + 47).Trim & "") <> "" Then 'EmpOther2
                                sSQL = sSQL & ", EmpOther2='" & (MyDataArrayEV(lDataCount + 47).Trim.Replace("'", "''")) & "'"
                            End If
                            If (MyDataArrayEV(lDataCount + 48).Trim & "") <> "" Then 'EmpContact
                                sSQL = sSQL & ", EmpContact='" & (MyDataArrayEV(lDataCount + 48).Trim.Replace("'", "''")) & "'"
                            End If
                            If (MyDataArrayEV(lDataCount + 49).Trim & "") <> "" Then 'EPFedAllow
                                sSQL = sSQL & ", EPFedAllow='" & (MyDataArrayEV(lDataCount + 49).Trim.Replace("'", "''")) & "'"
                            End If
                            If (MyDataArrayEV(lDataCount + 50).Trim & "") <> "" Then 'EPFedExtra
                                sSQL = sSQL & ", EPFedExtra='" & (MyDataArrayEV(lDataCount + 50).Trim.Replace("'", "''")) & "'"
                            End If

                            If (MyDataArrayEV(lDataCount + 51).Trim & "") <> "" Then 'EmpRole
                                sSQL = sSQL & ", EmpRole='" & (MyDataArrayEV(lDataCount + 51).Trim.Replace("'", "''")) & "'"
                            End If
                            If (MyDataArrayEV(lDataCount + 52).Trim & "") <> "" Then 'SubmitTo
                                sSQL = sSQL & ", SubmitTo='" & (MyDataArrayEV(lDataCount + 52).Trim.Replace("'", "''")) & "'"
                            End If
                            If (MyDataArrayEV(lDataCount + 53).Trim & "") <> "" Then 'MobileNumber
                                sSQL = sSQL & ", MobileNumber='" & (MyDataArrayEV(lDataCount + 53).Trim.Replace("'", "''")) & "'"
                            End If
                            If (MyDataArrayEV(lDataCount + 54).Trim & "") <> "" Then 'EmpCountry
                                sSQL = sSQL & ", EmpCountry='" & (MyDataArrayEV(lDataCount + 54).Trim.Replace("'", "''")) & "'"
                            End If
                            If (MyDataArrayEV(lDataCount + 55).Trim & "") <> "" Then 'EmpManager
                                sSQL = sSQL & ", EmpManager='" & (MyDataArrayEV(lDataCount + 55).Trim.Replace("'", "''")) & "'"
                            End If
                        Catch ex As Exception
                        End Try

                        ' The WHERE placeholder comes last, so its parameter must be the last one
                        ' added.
                        sSQL = sSQL & " WHERE EmployeeID=?;"
                        With strCmd
                            .Connection = cnGlobal
                            .CommandType = CommandType.Text
                            .CommandText = sSQL
                        End With
                        ' This is added after all optional parameters so it binds to the final ?
                        ' in the WHERE clause.
                        strCmd.Parameters.AddWithValue("@EmployeeID", sEmployeeID.Trim)
                        strCmd.ExecuteNonQuery()
                        Catch ex As Exception
                            ' Rethrowing sends any update failure to the outer Catch, which stops
                            ' the whole receive instead of moving to the next record.
                            Throw
                        End Try
                    End If
                Else 'Else to look for dup
                    ' The earlier check only catches an exactly empty string. This one also skips
                    ' whitespace-only IDs before a row is created.
                    If MyDataArrayEV(lDataCount).Trim = "" Then GoTo NextRecord
                    ' NewRow takes the table's schema, so string values assigned below are
                    ' converted to each column's type. A value that cannot convert throws and ends
                    ' the receive.
                    Dim dtRow As DataRow = dsEmpVen.Tables("EmpVen").NewRow()

                    dtRow("EmployeeID") = MyDataArrayEV(lDataCount).Trim & ""
                    dtRow("EmpSalt") = MyDataArrayEV(lDataCount + 1).Trim
                    dtRow("EmpFName") = MyDataArrayEV(lDataCount + 2).Trim
                    dtRow("EmpMI") = MyDataArrayEV(lDataCount + 3).Trim
                    dtRow("EmpLName") = MyDataArrayEV(lDataCount + 4).Trim
                    dtRow("EmpStreet") = MyDataArrayEV(lDataCount + 5).Trim
                    dtRow("EmpStreet2") = MyDataArrayEV(lDataCount + 6).Trim
                    dtRow("Status") = MyDataArrayEV(lDataCount + 7).Trim
                    dtRow("EmpCity") = MyDataArrayEV(lDataCount + 8).Trim
                    dtRow("EmpState") = MyDataArrayEV(lDataCount + 9).Trim
                    dtRow("EmpZip") = MyDataArrayEV(lDataCount + 10).Trim
                    dtRow("EmpHPhone") = MyDataArrayEV(lDataCount + 11).Trim
                    dtRow("EmpExtension") = MyDataArrayEV(lDataCount + 12).Trim
                    dtRow("EmpHFax") = MyDataArrayEV(lDataCount + 13).Trim
                    dtRow("EmpEmail") = MyDataArrayEV(lDataCount + 14).Trim
                    ' Unlike the text fields, these values are assigned untrimmed, and a blank
                    ' field leaves the column at its default.
                    If (MyDataArrayEV(lDataCount + 15).Trim & "") <> "" Then dtRow("EmpCostRate") = (MyDataArrayEV(lDataCount + 15))
                    If (MyDataArrayEV(lDataCount + 16).Trim & "") <> "" Then dtRow("EmpBillRate") = (MyDataArrayEV(lDataCount + 16)) 'EmpBillRate
                    If (MyDataArrayEV(lDataCount + 17).Trim & "") <> "" Then dtRow("EPFedTax") = (MyDataArrayEV(lDataCount + 17)) 'EPFedTax
                    If (MyDataArrayEV(lDataCount + 18).Trim & "") <> "" Then dtRow("IsSub") = (MyDataArrayEV(lDataCount + 18)) 'IsSub
                    If (MyDataArrayEV(lDataCount + 19).Trim & "") <> "" Then dtRow("EmpReminderOnOff") = MyDataArrayEV(lDataCount + 19).Trim 'EmpReminderOnOff
                    If (MyDataArrayEV(lDataCount + 20).Trim & "") <> "" Then dtRow("EPSSec") = (MyDataArrayEV(lDataCount + 20)) 'EPSSec
                    If (MyDataArrayEV(lDataCount + 21).Trim & "") <> "" Then dtRow("EPMCare") = (MyDataArrayEV(lDataCount + 21)) 'EPMCare
                    If (MyDataArrayEV(lDataCount + 22).Trim & "") <> "" Then dtRow("EPFuta") = (MyDataArrayEV(lDataCount + 22)) 'EPFuta
                    If (MyDataArrayEV(lDataCount + 23).Trim & "") <> "" Then dtRow("EPPension") = (MyDataArrayEV(lDataCount + 23)) 'EPPension
                    If (MyDataArrayEV(lDataCount + 24).Trim & "") <> "" Then dtRow("EPDeferred") = (MyDataArrayEV(lDataCount + 24)) 'EPDeferred
                    If (MyDataArrayEV(lDataCount + 25).Trim & "") <> "" Then dtRow("EmpAutoDeposit") = (MyDataArrayEV(lDataCount + 25)) 'EmpAutoDeposit
                    ' BQUser is forced to 0 whenever the field is present, matching the update
                    ' path.
                    If (MyDataArrayEV(lDataCount + 26).Trim & "") <> "" Then dtRow("BQUser") = 0 'BQUser
                    If (MyDataArrayEV(lDataCount + 27).Trim & "") <> "" Then dtRow("EmpLoadReminder") = (MyDataArrayEV(lDataCount + 27)) 'EmpLoadReminder
                    If (MyDataArrayEV(lDataCount + 28).Trim & "") <> "" Then dtRow("EmpJobStatus") = (MyDataArrayEV(lDataCount + 28)) 'EmpJobStatus
                    If (MyDataArrayEV(lDataCount + 29).Trim & "") <> "" Then dtRow("EmpCompTimeAvailable") = (MyDataArrayEV(lDataCount + 29)) 'EmpCompTimeAvailable 
                    If (MyDataArrayEV(lDataCount + 30).Trim & "") <> "" Then dtRow("StandardHours") = (MyDataArrayEV(lDataCount + 30)) 'StandardHours
                    If (MyDataArrayEV(lDataCount + 31).Trim & "") <> "" Then dtRow("SelectionFlag") = (MyDataArrayEV(lDataCount + 31)) 'SelectionFlag
                    dtRow("QBLinkID") = MyDataArrayEV(lDataCount + 32).Trim
                    If (MyDataArrayEV(lDataCount + 33).Trim & "") <> "" Then dtRow("AutoOTCheck") = (MyDataArrayEV(lDataCount + 33)) 'AutoOTCheck
                    ' On insert, EmpNSS is always taken from the file, whereas an update writes it
                    ' only when IsNSS is set.
                    dtRow("EmpNSS") = MyDataArrayEV(lDataCount + 34).Trim()
                    If (MyDataArrayEV(lDataCount + 35).Trim & "") <> "" Then dtRow("StandardDayHours") = (MyDataArrayEV(lDataCount + 35)) 'StandardDayHours
                    If (MyDataArrayEV(lDataCount + 36).Trim & "") <> "" Then dtRow("EmpOTCostRate") = (MyDataArrayEV(lDataCount + 36)) 'EmpOTCostRate
                    If (MyDataArrayEV(lDataCount + 37).Trim & "") <> "" Then dtRow("EmpOTBillRate") = (MyDataArrayEV(lDataCount + 37)) 'EmpOTBillRate
                    dtRow("EmpCompany") = MyDataArrayEV(lDataCount + 38).Trim
                    dtRow("EmpDepartment") = MyDataArrayEV(lDataCount + 39).Trim
                    dtRow("EmpTitle") = MyDataArrayEV(lDataCount + 40).Trim
                    If (MyDataArrayEV(lDataCount + 41).Trim & "") <> "" Then dtRow("OverheadFactor") = (MyDataArrayEV(lDataCount + 41)) 'OverheadFactor
                    If (MyDataArrayEV(lDataCount + 42).Trim & "") <> "" Then dtRow("EmpMemo") = MyDataArrayEV(lDataCount + 42).Trim 'memo
                    If (MyDataArrayEV(lDataCount + 43).Trim & "") <> "" Then dtRow("EmpDateHired") = MyDataArrayEV(lDataCount + 43).Trim 'EmpDateHired
                    If (MyDataArrayEV(lDataCount + 44).Trim & "") <> "" Then dtRow("EmpDateReleased") = MyDataArrayEV(lDataCount + 44).Trim 'EmpDateReleased
                    If (MyDataArrayEV(lDataCount + 45).Trim & "") <> "" Then dtRow("EmpURL") = MyDataArrayEV(lDataCount + 45).Trim 'EmpURL
                    If (MyDataArrayEV(lDataCount + 46).Trim & "") <> "" Then dtRow("EmpOther1") = MyDataArrayEV(lDataCount + 46).Trim 'EmpOther1
                    If (MyDataArrayEV(lDataCount + 47).Trim & "") <> "" Then dtRow("EmpOther2") = MyDataArrayEV(lDataCount + 47).Trim 'EmpOther2
                    If (MyDataArrayEV(lDataCount + 48).Trim & "") <> "" Then dtRow("EmpContact") = MyDataArrayEV(lDataCount + 48).Trim 'EmpContact
                    If (MyDataArrayEV(lDataCount + 49).Trim & "") <> "" Then dtRow("EPFedAllow") = MyDataArrayEV(lDataCount + 49).Trim 'EPFedAllow
                    If (MyDataArrayEV(lDataCount + 50).Trim & "") <> "" Then dtRow("EPFedExtra") = MyDataArrayEV(lDataCount + 50).Trim 'EPFedExtra
                    If (MyDataArrayEV(lDataCount + 51).Trim & "") <> "" Then dtRow("EmpRole") = MyDataArrayEV(lDataCount + 51).Trim 'EmpRole
                    If (MyDataArrayEV(lDataCount + 52).Trim & "") <> "" Then dtRow("SubmitTo") = MyDataArrayEV(lDataCount + 52).Trim 'SubmitTo
                    If (MyDataArrayEV(lDataCount + 53).Trim & "") <> "" Then dtRow("MobileNumber") = MyDataArrayEV(lDataCount + 53).Trim 'MobileNumber
                    If (MyDataArrayEV(lDataCount + 54).Trim & "") <> "" Then dtRow("EmpCountry") = MyDataArrayEV(lDataCount + 54).Trim 'EmpCountry
                    If (MyDataArrayEV(lDataCount + 55).Trim & "") <> "" Then dtRow("EmpManager") = MyDataArrayEV(lDataCount + 55).Trim 'EmpManager
                    ' The row is added to the in-memory table, so a later record in the same file
                    ' with this ID is found by Select and goes through the update path instead.
                    dsEmpVen.Tables("EmpVen").Rows.Add(dtRow)
                    ' Update sends the Added row through the builder's INSERT, and on success the
                    ' row becomes Unchanged, so later Update calls do not insert it again.
                    OleDbDataAdapter_EmpVen.Update(dsEmpVen, "EmpVen")
                    dtRow = Nothing

                End If
                ' Offset 18 picks the group. A false value such as "False" or "0" registers the ID
                ' as an Employee, and a true value registers it as a Vendor. Text CBool cannot
                ' convert throws into the outer Catch.
                If MyDataArrayEV(lDataCount + 18).Trim <> "" Then
                    If Not CBool(MyDataArrayEV(lDataCount + 18).Trim) Then ' Add Employee if not existed
                        gp_UpdateGroupTables(MyDataArrayEV(lDataCount).Trim, "Employee", "", False)
                    Else ' Add Vendor if not existed
                        gp_UpdateGroupTables(MyDataArrayEV(lDataCount).Trim, "Vendor", "", False)
                    End If
                End If
                '-------------End of insert/update record----------------

                'Load Manager
                strMID = gf_CleanString(MyDataArrayEV(lDataCount + 55))
                ' No manager ID means nothing more to do for this record.
                If strMID = "" Then GoTo NextRecord
                dupVendorRows = dsEmpVen.Tables("EmpVen").Select("EmployeeID='" & Trim(strMID).Replace("'", "''") & "'")
                If dupVendorRows.Length < 0 Then
                    MessageBox.Show("The Manager is not specified for the Employee!", "BillQuick eTools 2009", MessageBoxButtons.OK)
                Else
                    ' With this option the manager is only logged in the preview. No record is
                    ' added.
                    If OptManagerNo.Checked = True Then
                        txtPreview.Text = txtPreview.Text.Substring(0) & vbCrLf & gs_Employee_CusLabels(0) & "/" & gs_Vendor_CusLabels(0) & " as Manager" & " found at " & iRecordCount & "  --  Ignored!"
                    End If

                    If OptCopyManager.Checked = True Then
                        ' Copy data from parent record and not overwrite existing record
                        Call gp_AddMissingEmployeeOrGroup(strMID, "Employee", False)
                        If dsEmpVen.Tables("EmpVen") IsNot Nothing Then
                            ' Rows.Clear is done before Fill so the reload does not stack fresh
                            ' rows on top of the existing ones.
                            dsEmpVen.Tables("EmpVen").Rows.Clear()
                        End If
                        OleDbDataAdapter_EmpVen.Fill(dsEmpVen, "EmpVen")
                    End If

                    If OptManagerAsk.Checked = True Then
                        ' This prompt is asked for every manager, with no remember-all flag like
                        ' the overwrite prompt has.
                        lNext = MsgBox(" Do you want to add " & gs_Employee_CusLabels(0) & "/" & gs_Vendor_CusLabels(0) & " ID" & " = " & strMID & " as Manager" & vbCrLf & vbCrLf & " NOTE : Press Cancel to Continue without Confirmation", MsgBoxStyle.Critical Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, gs_Employee_CusLabels(0) & "/" & gs_Vendor_CusLabels(0) & " Confirmation...")
                        ' Cancel or No skips only this manager and moves to the next record.
                        If lNext = vbCancel Or lNext = vbNo Then GoTo NextRecord
                        ' Any other result, such as Retry or Ignore, does nothing here and also
                        ' falls through to the next record.
                        If lNext = vbYes Then
                            Call gp_AddMissingEmployeeOrGroup(strMID, "Employee", False)
                            If dsEmpVen.Tables("EmpVen") IsNot Nothing Then
                                dsEmpVen.Tables("EmpVen").Rows.Clear()
                            End If
                            OleDbDataAdapter_EmpVen.Fill(dsEmpVen, "EmpVen")
                        End If
                    End If
                End If
' Every path for a record, including skipped ones, meets here so progress is reported once per
' 56-field stride.
NextRecord:
                objProg.Refresh()
                objProg.UltraLabel1.Text = " Reading [" & gs_Employee_CusLabels(0) & "/" & gs_Vendor_CusLabels(0) & "] Record " & iRecordCount & " of " & EVTotal_Records
                ' The bar shows the 0-based count of records already handled. It is set before the
                ' counter is incremented.
                objProg.UltraProgressBar1.Value = iRecordCount
                iRecordCount = iRecordCount + 1
                ' dRowEmpVen is cleared so no stale match survives into the next record's lookup.
                dRowEmpVen = Nothing
                ' DoEvents lets the progress form repaint between records while this loop runs on
                ' the UI thread.
                Application.DoEvents()
            Next lDataCount
            ' This is reached only when every record was processed without an unhandled exception.
            fb_ReceiveEmpVen = True
        Catch ex As Exception
            fb_ReceiveEmpVen = False
            ' RejectChanges undoes only in-memory changes not yet accepted. Rows already written
            ' by ExecuteNonQuery or by the adapter's Update stay in the database.
            dsEmpVen.Tables("EmpVen").RejectChanges()
        Finally
            ' The Finally block runs on success and failure alike, releasing the command, builder
            ' and adapter. The adapter field is set to Nothing, so it must be recreated before any
            ' later use.
            strCmd.Dispose()
            strCmd = Nothing
            CmdBuilder.Dispose()
            OleDbDataAdapter_EmpVen.Dispose()
            OleDbDataAdapter_EmpVen = Nothing
            ' "Done!" is shown whether the receive succeeded or failed. Callers must read
            ' fb_ReceiveEmpVen to know which.
            objProg.UltraLabel1.Text = "Done!"
            Application.DoEvents()
        End Try
    End Sub

#End Region
End Class
