' Imports a batch of project records into the Project table, updating projects whose ID already
' exists and adding those that don't. Incoming values arrive in one flat string array, 75 slots
' per record. Each record is checked against the database for a missing client, employee, term and
' currency. Radio-button options decide whether a gap skips the record, is filled automatically,
' or is filled only after the user agrees. Existing projects are changed with a hand-built UPDATE
' statement, new ones through gf_AddOrModifyProject, and each numeric value goes through
' fp_NumericLiteral before it is placed into SQL.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports BQTimeLock100Net
Imports BQTimeLock100Net.BQTimeLock
Imports Infragistics.Win

Partial Public Class frmeToolsReceive
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks MyDataArrayClient one record at a time, with X as the offset of the record's first
    ''' slot. Every path, including skips, ends at NEXT_RECORD, which advances the progress display.
    ''' Success or failure is reported only through fb_ReceiveProject: any exception ends the whole
    ''' batch and is not rethrown or shown to the user.
    ''' </summary>
    Sub fp_receiveprojectdata(ByRef objProg As frmSendReceive)
        'PURPOSE: This function modifies and adds project data records to the Project table
        '         If the project record already exists it is modified, else it is created.

        Dim OleDbCommandBuilder_Proj As OleDb.OleDbCommandBuilder = Nothing
        'DIMENSION THE VARIABLES
        Dim sMissMsg As String 'String to hold the message to the user
        ' Cleaned copies of the project, client and employee IDs (slots 0, 10 and 11), used in
        ' messages and passed to the helpers that add missing records.
        Dim strID As String
        Dim strCliID As String
        Dim strEmpID As String
        ' Set per record by the TermsTable and CurrencyMultiplier counts; each is true only when
        ' the incoming name is non-blank and has no match.
        Dim bAddMissingTerms As Boolean
        Dim bAddMissingCurrency As Boolean
        ' Once the user presses Cancel in the overwrite prompt, this stays true for the rest of
        ' the batch, so later duplicates are overwritten without asking.
        Dim strOver As Boolean
        Dim bClientMissing As Boolean
        Dim bEmployeeMissing As Boolean
        ' Reused for both the term lookup and the currency lookup when the UPDATE is built.
        Dim drTerms As DataRow()

        ' Offset of the current record's first slot; it advances 75 at a time, so field n of a
        ' record is at X + n.
        Dim X As Int32
        Dim cmdCountRecords As OleDb.OleDbCommand


        bAddMissingTerms = False
        bAddMissingCurrency = False

        strOver = False

        ' Created before the Try so that the Finally block can always dispose it. All existence
        ' counts share this one command, changing its text and parameters each time.
        cmdCountRecords = New OleDb.OleDbCommand

        ' Shared progress counter; it drives the label and progress bar and counts every record
        ' visited, skipped or not.
        iCount = 0 'INITIALIZE PROGRESS COUNTER
        bEmployeeMissing = False
        bClientMissing = False

        ' Record width. Offsets up to X + 74 are read, so the array length must be a whole
        ' multiple of 75. For example, the second record starts at X = 75 and its client ID is at
        ' slot 85.
        Dim iProjectFields As Int32 = 75
        Try
            With cmdCountRecords
                .Connection = cnGlobal
                .CommandType = CommandType.Text
            End With


            'POPULATE DATASET
            sSQL = "SELECT * FROM Project"
            ' Loads the whole Project table into dsProject so that the existence test inside the
            ' loop runs in memory and does not need one query per record.
            OleDbDataAdapter_Proj = New OleDb.OleDbDataAdapter(sSQL, cnGlobal)
            ' The command builder gives the adapter its generated insert and update commands,
            ' which gf_AddOrModifyProject relies on when it adds rows through this adapter.
            OleDbCommandBuilder_Proj = New OleDb.OleDbCommandBuilder(OleDbDataAdapter_Proj)
            ' Cleared first so that rows left over from an earlier run cannot make an ID look like
            ' it already exists.
            dsProject.Clear()
            OleDbDataAdapter_Proj.Fill(dsProject, "Project")



            ' UBound is the last index, so with 150 slots X takes the values 0 and 75.
            For X = 0 To UBound(MyDataArrayClient) Step iProjectFields

                ' An empty ID slot means there is no record here. The test is on the untrimmed
                ' value, so a record whose ID is only spaces gets past this check and is caught
                ' later by the trimmed checks.
                If MyDataArrayClient(X) = "" Then
                    GoTo NEXT_RECORD
                End If

                bAddMissingTerms = False
                ' Counts terms with the incoming name (slot 39). OLE DB uses positional "?"
                ' markers, so the parameters are cleared before each new one is added.
                cmdCountRecords.CommandText = "SELECT COUNT(*) FROM TermsTable WHERE Name=?;"
                cmdCountRecords.Parameters.Clear()
                cmdCountRecords.Parameters.AddWithValue("?", MyDataArrayClient(X + 39).Trim)
                ' With Option Strict Off, the Object returned by ExecuteScalar is converted
                ' implicitly for the comparison with 0. A blank term name is never treated as
                ' missing.
                If cmdCountRecords.ExecuteScalar = 0 And MyDataArrayClient(X + 39).Trim.Length > 0 Then
                    bAddMissingTerms = True
                End If

                bAddMissingCurrency = False
                ' The same test for the currency, matched on Country against slot 40.
                cmdCountRecords.CommandText = "SELECT COUNT(*) FROM CurrencyMultiplier WHERE Country=?;"
                cmdCountRecords.Parameters.Clear()
                cmdCountRecords.Parameters.AddWithValue("?", MyDataArrayClient(X + 40).Trim)
                If cmdCountRecords.ExecuteScalar = 0 And MyDataArrayClient(X + 40).Trim.Length > 0 Then
                    bAddMissingCurrency = True
                End If


                'CLEANING OF VARIALES
                strID = gf_CleanString(MyDataArrayClient(X))
                strCliID = gf_CleanString(MyDataArrayClient(X + 10))
                strEmpID = gf_CleanString(MyDataArrayClient(X + 11))

                ' Shows the position before the lookups and prompts for this record, so the user
                ' can tell which record a dialog belongs to.
                objProg.UltraLabel1.Text = "Reading [" & gs_Project_CusLabels(0) & "] Record " & CStr(iCount) & " of " & PTotal_Records

                bClientMissing = False
                ' Unlike the term and currency tests, this one has no blank exemption: an empty
                ' client ID counts as missing unless a Client row has that exact ID.
                cmdCountRecords.CommandText = "SELECT COUNT(*) FROM Client WHERE ClientID=?;"
                cmdCountRecords.Parameters.Clear()
                cmdCountRecords.Parameters.AddWithValue("?", MyDataArrayClient(X + 10).Trim)
                If cmdCountRecords.ExecuteScalar = 0 Then
                    bClientMissing = True
                End If

                bEmployeeMissing = False
                ' Employee check on slot 11, with the same rules as the client check.
                cmdCountRecords.CommandText = "SELECT COUNT(*) FROM Employee WHERE EmployeeID=?;"
                cmdCountRecords.Parameters.Clear()
                cmdCountRecords.Parameters.AddWithValue("?", MyDataArrayClient(X + 11).Trim)
                If cmdCountRecords.ExecuteScalar = 0 Then
                    bEmployeeMissing = True
                End If


                ' In-memory filter on the Project table loaded above, with the trimmed ID placed
                ' between quotes. A non-empty result selects the overwrite branch.
                dRowProject = dsProject.Tables("Project").Select("ProjectID='" & Trim(strID) & "'")
                'MISSING CLIENT/EMPLOYEES/ FUNCTION CODES
                Dim iUserResponse2 As Short = 0
                ' The ID already exists. The overwrite options decide whether it is skipped,
                ' overwritten, or overwritten only after a prompt.
                If dRowProject.Length > 0 Then
                    ' Do-not-overwrite option: the duplicate is noted in the preview box and the
                    ' record is skipped.
                    If OptProjectNO.Checked = True Then
                        Dim iSrchStart As Integer = 0
                        ' From the third record on, text before the first "Dupe" entry is dropped.
                        ' InStr is 1-based, so a match at 9 gives Substring(8), which starts at
                        ' "Dupe". No match gives 0, then -1, which is clamped to 0 and keeps the
                        ' whole text.
                        If iCount > 1 Then
                            iSrchStart = InStr(txtPreview.Text, "Dupe")
                            iSrchStart -= 1
                            If iSrchStart < 0 Then iSrchStart = 0
                        End If
                        txtPreview.Text = txtPreview.Text.Substring(iSrchStart) & vbCrLf & "Dupe " & gs_Project_CusLabels(0) & " Found at " & CStr(iCount) & "  --  Ignored!"
                        GoTo NEXT_RECORD
                    Else
                        ' Always-overwrite option, treated as if the user had answered Yes.
                        If OptProjectO.Checked = True Then
                            iUserResponse2 = MsgBoxResult.Yes
                        End If
                        ' Ask-before-overwrite option. OkCancel (1) Or AbortRetryIgnore (2) gives
                        ' 3, the Yes/No/Cancel button set. Yes overwrites, No leaves this project
                        ' unchanged, and Cancel overwrites this one and all later duplicates
                        ' without further prompts.
                        If OptProjectABO.Checked = True Then
                            If strOver = False Then
                                iUserResponse2 = CShort(MsgBox(" Do you want to Overwrite " & gs_Project_CusLabels(0) & " with " & gs_Project_CusLabels(0) & "ID = " & strID.Trim & " in the " & gs_Project_CusLabels(0) & " Table" & vbCrLf & vbCrLf & " NOTE :- Press Cancel to continue without Confirmation.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore, gs_Project_CusLabels(0) & " Overwriting confirmation ..."))
                                ' Cancel is turned into Yes and sets strOver. From then on the
                                ' prompt is bypassed through the Else branch below.
                                If iUserResponse2 = MsgBoxResult.Cancel Then
                                    strOver = True
                                    iUserResponse2 = MsgBoxResult.Yes
                                End If
                            Else
                                iUserResponse2 = MsgBoxResult.Yes
                            End If
                        End If

                        ' Any answer other than Yes, including 0 when no overwrite option is
                        ' checked, skips all of the following and leaves the stored project as it
                        ' was.
                        If iUserResponse2 = MsgBoxResult.Yes Then
                            ' Reset so that the overwrite answer is not mistaken for an answer to
                            ' the missing-client question.
                            iUserResponse2 = 0
                            ' ADD 1 : MISSING CLIENT CODES

                            'DETERMINE CLIENT LOOKING UP BY CLIENTID
                            If bClientMissing = True Then
                                ' Missing-client handling. The first option skips the project, the
                                ' second adds the client without asking, and the third asks. If
                                ' none of the three is checked, the response stays 0 and the
                                ' project is skipped.
                                If OptMCNC.Checked Then
                                    GoTo NEXT_RECORD
                                Else
                                    If OptMCC.Checked Then
                                        iUserResponse2 = MsgBoxResult.Yes
                                    End If
                                    If OptMCABC.Checked Then
                                        sMissMsg = "The " & gs_Project_CusLabels(0) & " " & strID & " being copied has an associated  " & gs_Client_CusLabels(0) & " " & strCliID.Trim & vbCrLf & "that does not exist in your " & gs_Client_CusLabels(0) & " records." & vbCrLf & vbCrLf & "Would you like to add this " & gs_Client_CusLabels(0) & "?"
                                        iUserResponse2 = CShort(MsgBox(sMissMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, " Creating " & gs_Client_CusLabels(0) & "ID ..."))
                                    End If
                                    If iUserResponse2 = MsgBoxResult.Yes Then
                                        ' Catches an ID that is only spaces, which passed the
                                        ' untrimmed check at the top of the loop.
                                        If MyDataArrayClient(X).Trim = "" Then

                                            GoTo NEXT_RECORD
                                        End If

                                        ' Only the second argument, the cleaned client ID, is
                                        ' filled in; the other slots are blank.
                                        fp_AddMissingEmpProjCli("", strCliID, "", "", "")
                                    Else
                                        GoTo NEXT_RECORD
                                    End If
                                End If
                            End If

                            ' ADD 2 : MISSING EMPLOYEE CODES
                            iUserResponse2 = 0
                            ' Employee gaps follow the same three-way rule as clients. A refusal
                            ' or an unchecked option skips the whole project.
                            If bEmployeeMissing = True Then
                                If OptMENC.Checked Then
                                    GoTo NEXT_RECORD
                                Else
                                    If OptMEC.Checked Then
                                        iUserResponse2 = MsgBoxResult.Yes
                                    End If
                                    If OptMEABC.Checked Then
                                        sMissMsg = "The " & gs_Project_CusLabels(0) & " " & strID & " being copied has an associated " & gs_Employee_CusLabels(0) & " " & strEmpID.Trim & vbCrLf & "who does not exist in your " & gs_Employee_CusLabels(0) & " records." & vbCrLf & vbCrLf & "Would you like to add this " & gs_Employee_CusLabels(0) & "?"
                                        iUserResponse2 = CShort(MsgBox(sMissMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, " Creating " & gs_Employee_CusLabels(0) & "ID ..."))
                                    End If
                                    If iUserResponse2 = MsgBoxResult.Yes Then
                                        If MyDataArrayClient(X).Trim = "" Then

                                            GoTo NEXT_RECORD
                                        End If
                                        ' Only the third argument, the cleaned employee ID, is
                                        ' filled in.
                                        fp_AddMissingEmpProjCli("", "", strEmpID, "", "")
                                    Else
                                        GoTo NEXT_RECORD
                                    End If
                                End If
                            End If


                            'I ADDED THE FOLLOWING (MULTIPLE BILLING VARIABLES)
                            ' ADD 3 : MISSING FS CODES
                            If MyDataArrayClient(X + 31).Trim <> "" Then
                                ' The codes in slots 31, 33 and 34 are passed to their
                                ' add-if-missing helpers whenever they are non-blank, with no
                                ' option or prompt involved.
                                gp_AddMissingSFS(gf_CleanString(MyDataArrayClient(X + 31)))
                            End If

                            ' ADD 4 : MISSING EXP FS CODES
                            If MyDataArrayClient(X + 33).Trim <> "" Then
                                gp_AddMissingEFS(gf_CleanString(MyDataArrayClient(X + 33)))
                            End If

                            ' ADD 5 : MISSING BUDGET CODES
                            If MyDataArrayClient(X + 34).Trim <> "" Then
                                gp_AddMissingBudget(gf_CleanString(MyDataArrayClient(X + 34)))
                            End If

                            ' ADD 3 : MISSING TERMs
                            iUserResponse2 = 0
                            ' Unlike client and employee gaps, a missing term never skips the
                            ' project. Declining, or choosing not to create it, only jumps past
                            ' the add, and the UPDATE then finds no TermID for it.
                            If bAddMissingTerms = True Then
                                If OptTermDNCT.Checked Then
                                    GoTo CurrencyTest
                                Else
                                    'ADD MISING TERMS
                                    If OptTermCTI.Checked Then
                                        iUserResponse2 = MsgBoxResult.Yes
                                    End If
                                    If OptTermABC.Checked Then
                                        sMissMsg = "The " & gs_Project_CusLabels(0) & " " & strID.Trim & " being copied has an associated Term" & vbCrLf & "that does not exist in your " & gs_Project_CusLabels(0) & " records." & vbCrLf & vbCrLf & "Would you like to add this Term ?"
                                        iUserResponse2 = CShort(MsgBox(sMissMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation, " Creating Term ..."))
                                    End If
                                    If iUserResponse2 = MsgBoxResult.Yes Then
                                        ' Receives the trimmed raw name, not a gf_CleanString
                                        ' result, so it matches the name used in the count query
                                        ' and in the TermID lookup below.
                                        fp_AddMissingTerm(MyDataArrayClient(X + 39).Trim)
                                    Else
                                        GoTo CurrencyTest
                                    End If
                                End If
                            End If

CurrencyTest:
                            ' ADD 4 : MISSING CURRENCY
                            iUserResponse2 = 0
                            ' Currency gaps behave like term gaps: declining only skips the add,
                            ' and the project is still updated.
                            If bAddMissingCurrency = True Then
                                If OptCurrencyDNCC.Checked Then
                                    GoTo CONTINUE_MODIFY
                                    'ADD MISING CURRENCY/ EXCHANGE RATE
                                Else
                                    If OptCurrencyCCI.Checked Then
                                        iUserResponse2 = MsgBoxResult.Yes
                                    End If
                                    If OptCurrencyABC.Checked Then
                                        sMissMsg = "The " & gs_Project_CusLabels(0) & " " & strID.Trim & " being copied has an associated Currency" & vbCrLf & "that does not exist in your " & gs_Project_CusLabels(0) & " records." & vbCrLf & vbCrLf & "Would you like to add this Currency ?"
                                        iUserResponse2 = CShort(MsgBox(sMissMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, " Creating Currency ..."))
                                    End If
                                    If iUserResponse2 = MsgBoxResult.Yes Then
                                        ' Called with the trimmed country text from slot 40, the
                                        ' same value used in the count query and in the CurrencyID
                                        ' lookup.
                                        fp_AddMissingCurrency(MyDataArrayClient(X + 40).Trim)
                                    Else
                                        GoTo CONTINUE_MODIFY
                                    End If
                                End If
                            End If


CONTINUE_MODIFY:
                            ' ADD _ : MODIFY
                            'CORRECT FOR DANISH DECIMAL SEPARATOR, SET TO GLOBAL SETTINGS
                            Dim sInitialCulture As String = [Global].NumberFormat.Replace(",", ".")

                            'SQL STATEMENT
                            sSQL = "UPDATE Project SET "

                            'FIEDLS THAT GET BLANK STRINGS
                            sSQL = sSQL & "ParentProjectID='" & MyDataArrayClient(X + 1).Trim.Replace("'", "").Replace(",", "") & "'"
                            ' Plain text fields are always written, trimmed, with single quotes
                            ' and commas removed. A blank incoming value therefore blanks the
                            ' stored one.
                            sSQL = sSQL & ", ProjectCode='" & MyDataArrayClient(X + 2).Trim.Replace("'", "").Replace(",", "") & "'"
                            sSQL = sSQL & ", ProjectPhase='" & MyDataArrayClient(X + 3).Trim.Replace("'", "").Replace(",", "") & "'"
                            sSQL = sSQL & ", ProjectName='" & MyDataArrayClient(X + 4).Trim.Replace("'", "").Replace(",", "") & "'"
                            sSQL = sSQL & ", ProjectStreet='" & MyDataArrayClient(X + 5).Trim.Replace("'", "").Replace(",", "") & "'"
                            sSQL = sSQL & ", ProjectStreet2='" & MyDataArrayClient(X + 6).Trim.Replace("'", "").Replace(",", "") & "'"
                            sSQL = sSQL & ", ProjectCity='" & MyDataArrayClient(X + 7).Trim.Replace("'", "").Replace(",", "") & "'"
                            sSQL = sSQL & ", ProjectState='" & MyDataArrayClient(X + 8).Trim.Replace("'", "").Replace(",", "") & "'"
                            sSQL = sSQL & ", ProjectZip='" & MyDataArrayClient(X + 9).Trim.Replace("'", "").Replace(",", "") & "'"
                            sSQL = sSQL & ", ClientID='" & MyDataArrayClient(X + 10).Trim.Replace("'", "").Replace(",", "") & "'"
                            sSQL = sSQL & ", EmployeeID='" & MyDataArrayClient(X + 11).Trim.Replace("'", "").Replace(",", "") & "'"
                            sSQL = sSQL & ", ProjectStatus='" & MyDataArrayClient(X + 12).Trim.Replace("'", "").Replace(",", "") & "'"
                            sSQL = sSQL & ", ProjectConType='" & MyDataArrayClient(X + 13).Trim.Replace("'", "").Replace(",", "") & "'"

                            'FIEDLS THAT GET NULL VALUES = B3 Data does not import correct Null data
                            If MyDataArrayClient(X + 14).Trim & "" <> "" Then
                                ' Optional numeric fields are written only when non-blank, so
                                ' blank input leaves the stored value alone. A comma is first
                                ' turned into a period, so "12,5" is stored as 12.5, while
                                ' "1,234.5" becomes "1.234.5", which fp_NumericLiteral rejects,
                                ' and that ends the batch through the Catch.
                                sSQL = sSQL & ", ProjectConAmt=" & fp_NumericLiteral(MyDataArrayClient(X + 14).Replace(",", ".")) & ""
                            End If

                            If MyDataArrayClient(X + 15).Trim & "" <> "" Then
                                ' CDate reads the text in the current culture after commas are
                                ' removed, and the result of MakeUSDATE is placed between quotes.
                                sSQL = sSQL & ", ProjectStartDate='" & MakeUSDATE(CDate(MyDataArrayClient(X + 15).Replace(",", "")), False) & "'"
                            End If

                            If MyDataArrayClient(X + 16).Trim & "" <> "" Then
                                ' No comma replacement is done here or on the other flag and count
                                ' fields, so "1,5" in any of them throws in fp_NumericLiteral.
                                sSQL = sSQL & ", ProjectIRateDays=" & fp_NumericLiteral(MyDataArrayClient(X + 16)) & ""
                            End If

                            If MyDataArrayClient(X + 17).Trim & "" <> "" Then
                                sSQL = sSQL & ", MainServiceTax=" & fp_NumericLiteral(MyDataArrayClient(X + 17).Replace(",", ".")) & ""
                            End If
                            If MyDataArrayClient(X + 18).Trim & "" <> "" Then
                                sSQL = sSQL & ", MainExpenseTax=" & fp_NumericLiteral(MyDataArrayClient(X + 18).Replace(",", ".")) & ""
                            End If

                            If MyDataArrayClient(X + 19).Trim & "" <> "" Then
                                sSQL = sSQL & ", Joint_Invoice=" & fp_NumericLiteral(MyDataArrayClient(X + 19)) & ""
                            End If

                            If MyDataArrayClient(X + 20).Trim & "" <> "" Then
                                sSQL = sSQL & ", Email_Invoice=" & fp_NumericLiteral(MyDataArrayClient(X + 20)) & ""
                            End If

                            If MyDataArrayClient(X + 21).Trim & "" <> "" Then
                                sSQL = sSQL & ", ACRateSwitch=" & fp_NumericLiteral(MyDataArrayClient(X + 21)) & ""
                            End If

                            If MyDataArrayClient(X + 22).Trim & "" <> "" Then
                                sSQL = sSQL & ", Use_ACfromBudgetOnly=" & fp_NumericLiteral(MyDataArrayClient(X + 22)) & ""
                            End If

                            If MyDataArrayClient(X + 23).Trim & "" <> "" Then
                                sSQL = sSQL & ", Use_ECfromBudgetOnly=" & fp_NumericLiteral(MyDataArrayClient(X + 23)) & ""
                            End If

                            If MyDataArrayClient(X + 24).Trim & "" <> "" Then
                                sSQL = sSQL & ", Use_EmpfromBudgetOnly=" & fp_NumericLiteral(MyDataArrayClient(X + 24)) & ""
                            End If
                            If MyDataArrayClient(X + 25).Trim & "" <> "" Then
                                sSQL = sSQL & ", SkipTEEVal=" & fp_NumericLiteral(MyDataArrayClient(X + 25)) & ""
                            End If

                            If MyDataArrayClient(X + 26).Trim & "" <> "" Then
                                sSQL = sSQL & ", SkipELEval=" & fp_NumericLiteral(MyDataArrayClient(X + 26)) & ""
                            End If
                            If MyDataArrayClient(X + 27).Trim & "" <> "" Then
                                sSQL = sSQL & ", PreventTEEL=" & fp_NumericLiteral(MyDataArrayClient(X + 27)) & ""
                            End If

                            If MyDataArrayClient(X + 28).Trim & "" <> "" Then
                                sSQL = sSQL & ", StopatLimit=" & fp_NumericLiteral(MyDataArrayClient(X + 28)) & ""
                            End If

                            If MyDataArrayClient(X + 29).Trim & "" <> "" Then
                                sSQL = sSQL & ", ProjectRecurrExpFlag=" & fp_NumericLiteral(MyDataArrayClient(X + 29)) & ""
                            End If

                            If MyDataArrayClient(X + 30).Trim & "" <> "" Then
                                sSQL = sSQL & ", ProjectIsPhase=" & fp_NumericLiteral(MyDataArrayClient(X + 30)) & ""
                            End If

                            If MyDataArrayClient(X + 31).Trim & "" <> "" Then
                                ' FSID keeps its quotes by doubling them instead of stripping
                                ' them, and it is not trimmed. The same applies to BudgetID and
                                ' ProjectMemo.
                                sSQL = sSQL & ", FSID='" & MyDataArrayClient(X + 31).Replace("'", "''") & "'"
                            End If

                            ' QBLinkID is always written, so a blank incoming value clears the
                            ' stored one.
                            sSQL = sSQL & ", QBLinkID='" & MyDataArrayClient(X + 32).Trim.Replace("'", "").Replace(",", "") & "'"

                            If MyDataArrayClient(X + 33).Trim & "" <> "" Then
                                sSQL = sSQL & ", FSExpID='" & MyDataArrayClient(X + 33).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If MyDataArrayClient(X + 34).Trim & "" <> "" Then
                                sSQL = sSQL & ", BudgetID='" & MyDataArrayClient(X + 34).Replace("'", "''") & "'"
                            End If

                            If MyDataArrayClient(X + 35).Trim & "" <> "" Then
                                sSQL = sSQL & ", AutoApproveTE=" & fp_NumericLiteral(MyDataArrayClient(X + 35)) & ""
                            End If

                            If MyDataArrayClient(X + 36).Trim & "" <> "" Then
                                sSQL = sSQL & ", AutoApproveEL=" & fp_NumericLiteral(MyDataArrayClient(X + 36)) & " "
                            End If

                            If MyDataArrayClient(X + 37).Trim & "" <> "" Then
                                sSQL = sSQL & ", SendInvToContact=" & fp_NumericLiteral(MyDataArrayClient(X + 37)) & " "
                            End If

                            If MyDataArrayClient(X + 38).Trim & "" <> "" Then
                                sSQL = sSQL & ", PercentComplete=" & fp_NumericLiteral(MyDataArrayClient(X + 38)) & " "
                            End If

                            'NEED TO GRAB THE TERMID
                            drTerms = g_dsTC.Tables("TERMS").Select("Name='" & MyDataArrayClient(X + 39).Trim.Replace("'", "''") & "'")
                            If drTerms.Length > 0 Then
                                sSQL = sSQL & ", TermID='" & drTerms(0)("TermID").ToString & "' "
                            End If

                            'NEED TO GRAB THE CURRENCYID
                            drTerms = g_dsTC.Tables("CURRENCY").Select("Country='" & MyDataArrayClient(X + 40).Trim.Replace("'", "''") & "'")
                            ' The CurrencyID is looked up the same way in the CURRENCY table and
                            ' stored in upper case. If nothing matches, the column is left
                            ' unchanged.
                            If drTerms.Length > 0 Then
                                sSQL = sSQL & ", CurrencyID='" & drTerms(0)("CurrencyID").ToString.ToUpper() & "' "
                            End If

                            If MyDataArrayClient(X + 41).Trim & "" <> "" Then
                                sSQL = sSQL & ", ProjectMemo='" & MyDataArrayClient(X + 41).Replace("'", "''") & "' "
                            End If

                            If MyDataArrayClient(X + 42).Trim & "" <> "" Then
                                sSQL = sSQL & ", ContractLaborAmount=" & fp_NumericLiteral(MyDataArrayClient(X + 42).Replace(",", ".")) & ""
                            End If

                            If MyDataArrayClient(X + 43).Trim & "" <> "" Then
                                sSQL = sSQL & ", ContractExpAmount=" & fp_NumericLiteral(MyDataArrayClient(X + 43).Replace(",", ".")) & ""
                            End If

                            If MyDataArrayClient(X + 44).Trim & "" <> "" Then
                                sSQL = sSQL & ", ProjectCountry='" & MyDataArrayClient(X + 44).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If MyDataArrayClient(X + 45).Trim & "" <> "" Then
                                sSQL = sSQL & ", FSID2='" & MyDataArrayClient(X + 45).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If MyDataArrayClient(X + 46).Trim & "" <> "" Then
                                sSQL = sSQL & ", ProjectConSettlementPercent=" & fp_NumericLiteral(MyDataArrayClient(X + 46).Replace(",", ".")) & ""
                            End If

                            If MyDataArrayClient(X + 47).Trim & "" <> "" Then
                                sSQL = sSQL & ", ProjectOther1='" & MyDataArrayClient(X + 47).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If MyDataArrayClient(X + 48).Trim & "" <> "" Then
                                sSQL = sSQL & ", ProjectOther2='" & MyDataArrayClient(X + 48).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If MyDataArrayClient(X + 49).Trim & "" <> "" Then
                                sSQL = sSQL & ", ProjectOther3='" & MyDataArrayClient(X + 49).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If MyDataArrayClient(X + 50).Trim & "" <> "" Then
                                sSQL = sSQL & ", ProjectOther4='" & MyDataArrayClient(X + 50).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If MyDataArrayClient(X + 51).Trim & "" <> "" Then
                                sSQL = sSQL & ", ProjectOther5='" & MyDataArrayClient(X + 51).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If MyDataArrayClient(X + 52).Trim & "" <> "" Then
                                sSQL = sSQL & ", ProjectPONum='" & MyDataArrayClient(X + 52).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If MyDataArrayClient(X + 53).Trim & "" <> "" Then
                                ' Quotes and commas are stripped before CDate parses the due date,
                                ' then it is formatted the same way as the start date.
                                sSQL = sSQL & ", DueDate='" & MakeUSDATE(CDate(MyDataArrayClient(X + 53).Trim.Replace("'", "").Replace(",", "")), False) & "'"
                            End If

                            If MyDataArrayClient(X + 54).Trim & "" <> "" Then
                                sSQL = sSQL & ", ProjectBillSchedFreq='" & MyDataArrayClient(X + 54).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If MyDataArrayClient(X + 55).Trim & "" <> "" Then
                                sSQL = sSQL & ", ProjectBillSchedRecurrAmt=" & fp_NumericLiteral(MyDataArrayClient(X + 55).Trim.Replace(",", "."))
                            End If

                            If MyDataArrayClient(X + 56).Trim & "" <> "" Then
                                sSQL = sSQL & ", DelayFSTriggerType='" & MyDataArrayClient(X + 56).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If MyDataArrayClient(X + 57).Trim & "" <> "" Then
                                sSQL = sSQL & ", DelayFSTriggerValue='" & MyDataArrayClient(X + 57).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If MyDataArrayClient(X + 58).Trim & "" <> "" Then
                                sSQL = sSQL & ", MessageOnInvoice='" & MyDataArrayClient(X + 58).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If MyDataArrayClient(X + 59).Trim & "" <> "" Then
                                ' These flag and rate fields are written as quoted text rather
                                ' than as validated numbers.
                                sSQL = sSQL & ", UseProjectMemoOnInv='" & MyDataArrayClient(X + 59).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If MyDataArrayClient(X + 60).Trim & "" <> "" Then
                                sSQL = sSQL & ", StopatCtrlHrs='" & MyDataArrayClient(X + 60).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If MyDataArrayClient(X + 61).Trim & "" <> "" Then
                                sSQL = sSQL & ", StopatCtrlExp='" & MyDataArrayClient(X + 61).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If MyDataArrayClient(X + 62).Trim & "" <> "" Then
                                sSQL = sSQL & ", AlwaysInBR='" & MyDataArrayClient(X + 62).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If MyDataArrayClient(X + 63).Trim & "" <> "" Then
                                sSQL = sSQL & ", NoTax='" & MyDataArrayClient(X + 63).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If MyDataArrayClient(X + 64).Trim & "" <> "" Then
                                sSQL = sSQL & ", ProjectIRate='" & MyDataArrayClient(X + 64).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If MyDataArrayClient(X + 65).Trim & "" <> "" Then
                                sSQL = sSQL & ", MSTNoItemTax=" & fp_NumericLiteral(MyDataArrayClient(X + 65).Replace(",", ".")) & " "
                            End If

                            If MyDataArrayClient(X + 66).Trim & "" <> "" Then
                                sSQL = sSQL & ", METNoItemTax=" & fp_NumericLiteral(MyDataArrayClient(X + 66).Replace(",", ".")) & " "
                            End If

                            If MyDataArrayClient(X + 67).Trim & "" <> "" Then
                                ' A value of exactly "0" is written as a literal 0 without
                                ' validation. Any other value, such as "0.0" or "2,5", goes
                                ' through comma replacement and fp_NumericLiteral.
                                If MyDataArrayClient(X + 67).Trim & "" <> "0" Then
                                    sSQL = sSQL & ", ExpPartofContract=" & fp_NumericLiteral(MyDataArrayClient(X + 67).Replace(",", ".")) & ""
                                Else
                                    sSQL = sSQL & ", ExpPartofContract=0 "
                                End If
                            End If

                            If MyDataArrayClient(X + 68).Trim & "" <> "" Then
                                If MyDataArrayClient(X + 68).Trim & "" <> "0" Then
                                    ' InvPrefix, InvNum and InvPostFix get no comma replacement,
                                    ' so their values must already be plain numbers or True/False.
                                    sSQL = sSQL & ", InvPrefix=" & fp_NumericLiteral(MyDataArrayClient(X + 68)) & " "
                                Else
                                    sSQL = sSQL & ", " & " InvPrefix=0 "
                                End If
                            End If
                            If MyDataArrayClient(X + 69).Trim & "" <> "" Then
                                sSQL = sSQL & ", InvNum=" & fp_NumericLiteral(MyDataArrayClient(X + 69)) & " "
                            End If

                            If MyDataArrayClient(X + 70).Trim & "" <> "" Then
                                sSQL = sSQL & ", InvPostFix=" & fp_NumericLiteral(MyDataArrayClient(X + 70)) & " "
                            End If

                            If MyDataArrayClient(X + 71).Trim & "" <> "" Then
                                If MyDataArrayClient(X + 71).Trim & "" <> "0" Then
                                    sSQL = sSQL & ", RetainagePercent=" & fp_NumericLiteral(MyDataArrayClient(X + 71).Replace(",", ".")) & " "
                                Else
                                    sSQL = sSQL & ", " & " RetainagePercent=0 "
                                End If
                            End If

                            If MyDataArrayClient(X + 72).Trim & "" <> "" Then
                                If MyDataArrayClient(X + 72).Trim & "" <> "0" Then
                                    sSQL = sSQL & ", MaxRetainageAmt=" & fp_NumericLiteral(MyDataArrayClient(X + 72).Replace(",", ".")) & ""
                                Else
                                    sSQL = sSQL & ", " & " MaxRetainageAmt=0 "
                                End If
                            End If
                            If MyDataArrayClient(X + 73).Trim & "" <> "" Then
                                If MyDataArrayClient(X + 73).Trim & "" <> "0" Then
                                    sSQL = sSQL & ", FixedFee=" & fp_NumericLiteral(MyDataArrayClient(X + 73).Replace(",", ".")) & ""
                                Else
                                    sSQL = sSQL & ", " & " FixedFee=0 "
                                End If
                            End If
                            If MyDataArrayClient(X + 74).Trim & "" <> "" Then
                                If MyDataArrayClient(X + 74).Trim & "" <> "0" Then
                                    sSQL = sSQL & ", FixedFeePercentage=" & fp_NumericLiteral(MyDataArrayClient(X + 74).Replace(",", ".")) & ""
                                Else
                                    sSQL = sSQL & ", " & " FixedFeePercentage=0 "
                                End If
                            End If

                            'LIMIT TO ONE RECORD
                            sSQL = sSQL & " WHERE ProjectID=?;"

                            ' A fresh command replaces the counting command. It has the same
                            ' connection and command type, so later records' count queries keep
                            ' working because they reset its text and clear its parameters.
                            cmdCountRecords = New OleDb.OleDbCommand
                            With cmdCountRecords
                                .Connection = cnGlobal
                                .CommandType = CommandType.Text
                                .CommandText = sSQL
                                .Parameters.AddWithValue("?", strID.Trim)
                            End With
                            ' Writes straight to the database, not to dsProject, so the in-memory
                            ' Project table keeps the old values for the rest of the batch.
                            cmdCountRecords.ExecuteNonQuery()
                            dRowProject = Nothing
                        End If
                    End If
                Else
                    ' NOT IN THE DATASET SO CHECK DATABASE
                    ' ADD 1 : MISSING CLIENT CODES
                    iUserResponse2 = 0

                    'DETERMINE CLIENT LOOKING UP BY CLIENTID
                    If bClientMissing = True Then
                        ' Missing-client rules for a new project. If the client is neither present
                        ' nor added, the project is not created.
                        If OptMCNC.Checked Then
                            GoTo NEXT_RECORD
                        Else
                            If OptMCC.Checked Then
                                iUserResponse2 = MsgBoxResult.Yes
                            End If
                            If OptMCABC.Checked Then
                                sMissMsg = "The " & gs_Project_CusLabels(0) & " " & strID & " being copied has an associated " & gs_Client_CusLabels(0) & " " & strCliID.Trim & vbCrLf & "that does not exist in your " & gs_Client_CusLabels(0) & " records." & vbCrLf & vbCrLf & "Would you like to add this " & gs_Client_CusLabels(0) & "?"
                                iUserResponse2 = CShort(MsgBox(sMissMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, " Creating " & gs_Client_CusLabels(0) & "ID ..."))
                            End If
                            If iUserResponse2 = MsgBoxResult.Yes Then
                                If MyDataArrayClient(X).Trim = "" Then

                                    GoTo NEXT_RECORD
                                End If
                                fp_AddMissingEmpProjCli("", strCliID, "", "", "")
                            Else
                                GoTo NEXT_RECORD
                            End If
                        End If
                    End If

                    ' ADD 2 : MISSING EMPLOYEE CODES
                    iUserResponse2 = 0
                    ' Missing-employee rules for a new project; a refusal or an unchecked option
                    ' means the project is not added.
                    If bEmployeeMissing = True Then
                        If OptMENC.Checked Then
                            GoTo NEXT_RECORD
                        Else
                            If OptMEC.Checked Then
                                iUserResponse2 = MsgBoxResult.Yes
                            End If
                            If OptMEABC.Checked Then
                                sMissMsg = "The project " & strID & " being copied has an associated " & gs_Employee_CusLabels(0) & " " & strEmpID.Trim & vbCrLf & "who does not exist in your " & gs_Employee_CusLabels(0) & " records." & vbCrLf & vbCrLf & "Would you like to add this " & gs_Employee_CusLabels(0) & "?"
                                iUserResponse2 = CShort(MsgBox(sMissMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, " Creating " & gs_Employee_CusLabels(0) & "ID ..."))
                            End If
                            If iUserResponse2 = MsgBoxResult.Yes Then
                                If MyDataArrayClient(X).Trim = "" Then

                                    GoTo NEXT_RECORD
                                End If
                                fp_AddMissingEmpProjCli("", "", strEmpID, "", "")
                            Else
                                GoTo NEXT_RECORD
                            End If
                        End If
                    End If


                    ' ADD 3 : MISSING FS CODES
                    If MyDataArrayClient(X + 31).Trim <> "" Then
                        gp_AddMissingSFS(gf_CleanString(MyDataArrayClient(X + 31)))
                    End If

                    ' ADD 4 : MISSING EXP FS CODES
                    If MyDataArrayClient(X + 33).Trim <> "" Then
                        gp_AddMissingEFS(gf_CleanString(MyDataArrayClient(X + 33)))
                    End If

                    ' ADD 5 : MISSING BUDGET CODES
                    If MyDataArrayClient(X + 34).Trim <> "" Then
                        gp_AddMissingBudget(gf_CleanString(MyDataArrayClient(X + 34)))
                    End If

                    ' ADD 3 : MISSING TERMs
                    iUserResponse2 = 0
                    ' A missing term never blocks the add; declining only skips creating the term.
                    If bAddMissingTerms = True Then
                        If OptTermDNCT.Checked Then
                            GoTo CurrencyTestAdd
                        Else
                            'ADD MISING TERMS
                            If OptTermCTI.Checked Then
                                iUserResponse2 = MsgBoxResult.Yes
                            End If
                            If OptTermABC.Checked Then
                                sMissMsg = "The " & gs_Project_CusLabels(0) & " " & strID.Trim & " being copied has an associated Term" & vbCrLf & "that does not exist in your " & gs_Project_CusLabels(0) & " records." & vbCrLf & vbCrLf & "Would you like to add this Term ?"
                                iUserResponse2 = CShort(MsgBox(sMissMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation, " Creating Term ..."))
                            End If
                            If iUserResponse2 = MsgBoxResult.Yes Then
                                fp_AddMissingTerm(MyDataArrayClient(X + 39).Trim)
                            Else
                                GoTo CurrencyTestAdd
                            End If
                        End If
                    End If
CurrencyTestAdd:
                    ' ADD 4 : MISSING CURRENCY
                    iUserResponse2 = 0
                    ' A missing currency also never blocks the add.
                    If bAddMissingCurrency = True Then
                        If OptCurrencyDNCC.Checked Then
                            GoTo CONTINUE_ADD
                            'ADD MISING CURRENCY/ EXCHANGE RAT
                        Else
                            If OptCurrencyCCI.Checked Then
                                iUserResponse2 = MsgBoxResult.Yes
                            End If
                            If OptCurrencyABC.Checked Then
                                sMissMsg = "The " & gs_Project_CusLabels(0) & " " & strID.Trim & " being copied has an associated Currency" & vbCrLf & "that does not exist in your " & gs_Project_CusLabels(0) & " records." & vbCrLf & vbCrLf & "Would you like to add this Currency ?"
                                iUserResponse2 = CShort(MsgBox(sMissMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, " Creating Currency ..."))
                            End If
                            If iUserResponse2 = MsgBoxResult.Yes Then
                                fp_AddMissingCurrency(MyDataArrayClient(X + 40).Trim)
                            Else
                                GoTo CONTINUE_ADD
                            End If
                        End If
                    End If

CONTINUE_ADD:
                    ' ADD _ : ADD
                    gf_AddOrModifyProject("ADD", dsProject, OleDbDataAdapter_Proj, MyDataArrayClient, strID, X)
                    dRowProject = Nothing
                End If


NEXT_RECORD:
                ' Every branch, including each skip, reaches this point, so the counter and bar
                ' advance once per record slot visited.
                dRowProject = Nothing

                objProg.Refresh() 'REFRESH THE SCREEN
                objProg.UltraLabel1.Text = "Reading [" & gs_Project_CusLabels(0) & "] Record " & CStr(iCount) & " of " & PTotal_Records
                ' The bar and the label both show iCount before it is incremented.
                objProg.UltraProgressBar1.Value = iCount 'UPDATE BAR
                iCount = iCount + 1
                ' Pumps window messages so that the progress dialog repaints during a long import
                ' and between message boxes.
                Application.DoEvents()

            Next X

            'END OFF
            fb_ReceiveProject = True

        Catch ex As Exception
            ' The exception is not shown or rethrown; the caller sees only this flag.
            fb_ReceiveProject = False

            ' Only pending in-memory changes to the Project table are undone. UPDATE statements
            ' already run through ExecuteNonQuery stay in the database.
            If dsProject.HasChanges(DataRowState.Modified) Or dsProject.HasChanges(DataRowState.Added) Then
                dsProject.Tables("Project").RejectChanges() 'IF ERROR CANCEL UPDATE TO DATASET
            End If

        Finally
            ' Runs on success and on failure, disposing the shared command, the command builder
            ' and the adapter, and setting the label to "Done!" in both cases.
            cmdCountRecords.Dispose()
            cmdCountRecords = Nothing
            OleDbCommandBuilder_Proj.Dispose()
            OleDbDataAdapter_Proj.Dispose()
            OleDbDataAdapter_Proj = Nothing
            objProg.UltraLabel1.Text = "Done!"
            Application.DoEvents()
        End Try

    End Sub

    ''' <summary>
    ''' Checks a value before it is placed directly into SQL and returns the trimmed text unchanged,
    ''' not reformatted. "True" or "false" (any case) passes as a Boolean, and so does any finite
    ''' number in invariant-culture format. For example, " 12.50 " returns "12.50" and "1e3" returns
    ''' "1e3". "12,5" fails because Float style allows no group separators, and "NaN" parses but is
    ''' rejected, so both throw FormatException.
    ''' </summary>
    Private Shared Function fp_NumericLiteral(ByVal sValue As String) As String
        Dim sLiteral As String = sValue.Trim
        Dim dValue As Double
        Dim bValue As Boolean
        ' Boolean words are checked first and passed through as written; this is how True/False
        ' flag values reach the UPDATE.
        If Boolean.TryParse(sLiteral, bValue) Then
            Return sLiteral
        End If
        ' Float style accepts a sign, a decimal point, an exponent and surrounding spaces. The NaN
        ' and infinity checks reject the special words that parse as doubles in the invariant
        ' culture.
        If Double.TryParse(sLiteral, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, dValue) AndAlso Not Double.IsNaN(dValue) AndAlso Not Double.IsInfinity(dValue) Then
            Return sLiteral
        End If
        ' Inside fp_receiveprojectdata this exception reaches its Catch, which stops the rest of
        ' the batch and sets fb_ReceiveProject to False.
        Throw New FormatException("Invalid numeric value: " & sValue)
    End Function
End Class
