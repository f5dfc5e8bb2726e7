' Imports client records from the flat string array MyDataArrayClient into the Client table,
' reading 36 consecutive fields per record. The procedure loads the whole Client table into
' dsClient through an OleDb adapter with a command builder, then walks the array one record at a
' time. For each record it checks whether the referenced term and currency exist, and adds them if
' the form options say so. It then ignores, overwrites or asks before overwriting an existing
' client, or inserts a new one, and calls Update after each record. Progress is reported on
' objProg, and the result is left in fb_ReceiveClient.
Imports System.ComponentModel
Imports System.Data.OleDb

Partial Public Class frmeToolsReceive
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "


#End Region

#Region " PROCEDURES USED TO RECEIVE DATA "


    '------------------------------------------------------
    ' Receive Client Records
    '------------------------------------------------------

    Public Sub fp_ReceiveClientData(ByRef objProg As frmSendReceive)
        ' One command object serves both existence queries for every record; its parameters are
        ' cleared before each query so only one positional value is bound.
        Dim ocmd As OleDbCommand = New OleDbCommand
        Dim lb_AddNewTerm As Boolean
        Dim lb_AddNewCurrency As Boolean
        ' Set once the user presses Cancel in the overwrite prompt; every later duplicate in this
        ' run is then overwritten without asking.
        Dim lb_OverwriteAll As Boolean
        Dim s_TheMsg As String
        Dim s_ClientID As String
        ' Used mainly to obtain a Date type converter; it holds each parsed date only long enough
        ' to copy it into a row.
        Dim d_Temp As Date
        Dim oCmdBuilder As OleDbCommandBuilder
        ' Holds MsgBoxResult values; 6 is MsgBoxResult.Yes, which is why the term and currency
        ' branches test for 6.
        Dim i_Ans As Short
        ' Reused for both the TERMS and the CURRENCY lookups.
        Dim lrow_Terms() As DataRow
        Dim lRow() As DataRow
        Dim dnRow As Data.DataRow
        Dim idx As Integer
        Dim iPlace As Integer

        lb_AddNewTerm = False
        lb_AddNewCurrency = False
        lb_OverwriteAll = False
        ' iCount counts the records handled so far, including skipped blanks. It drives the
        ' progress label and bar and the duplicate message text.
        iCount = 0

        Try
            ' RECEIVE CLIENTS
            sSQL = "SELECT * FROM Client;"
            ' The command builder derives the update and insert commands from this SELECT, so
            ' every later Update call depends on it.
            OleDbDataAdapter_Cli = New OleDbDataAdapter(sSQL, cnGlobal)
            oCmdBuilder = New OleDbCommandBuilder(OleDbDataAdapter_Cli)
            ' Clearing first keeps rows from an earlier receive out of dsClient, so the ClientID
            ' lookups only see what the database holds now.
            dsClient.Clear()
            ' All lookups and edits below go through the in-memory table named Client1.
            OleDbDataAdapter_Cli.Fill(dsClient, "Client1")


            ' Each record spans 36 slots: offset 0 is the client ID, 1-22 are text columns, 23 and
            ' 26 are dates, and 24, 25 and 27 are invoice and link values. Offsets 28 and 29 are
            ' the term name and currency country, 30 and 31 are tax rates, and 32-35 are memo and
            ' tax flags. For example, idx = 72 is the third record, covering slots 72 to 107, so
            ' the array must hold whole 36-field records.
            For idx = 0 To UBound(MyDataArrayClient) Step 36

                ' ONLY INSERT DATA IN VARIABLES IF THIS ISN'T AN EMPTY RECORD
                If MyDataArrayClient(idx) = "" Then
                    ' A record with an empty ID is skipped, but the jump target still updates
                    ' progress and increments iCount.
                    GoTo Client_Loop_Exit
                End If

                With ocmd
                    .Connection = cnGlobal
                    .CommandType = CommandType.Text
                End With
                ' CHECK FOR TERM EXISTENCE
                lb_AddNewTerm = False
                ' OleDb binds "?" placeholders by position, so the "@Name" label is informational
                ' and only the order of parameters matters.
                ocmd.CommandText = "SELECT COUNT(*) FROM TermsTable WHERE Name=?;"
                ocmd.Parameters.Clear()
                ocmd.Parameters.AddWithValue("@Name", MyDataArrayClient(idx + 28).Trim)
                ' A blank term name is never treated as missing, even though the count query still
                ' runs for it.
                If ocmd.ExecuteScalar = 0 And MyDataArrayClient(idx + 28).Trim.Length > 0 Then
                    lb_AddNewTerm = True
                End If

                ' CHECK FOR CURRENCY EXISTENCE
                lb_AddNewCurrency = False
                ocmd.CommandText = "SELECT COUNT(*) FROM CurrencyMultiplier WHERE Country=?;"
                ocmd.Parameters.Clear()
                ocmd.Parameters.AddWithValue("@Country", MyDataArrayClient(idx + 29).Trim)
                ' The same rule applies to currency: only a non-blank country with no
                ' CurrencyMultiplier row sets lb_AddNewCurrency.
                If ocmd.ExecuteScalar = 0 And MyDataArrayClient(idx + 29).Trim.Length > 0 Then
                    lb_AddNewCurrency = True
                End If

                objProg.UltraLabel1.Text = " Reading [" & gs_Client_CusLabels(0) & "] Record " & iCount & " of " & CTotal_Records
                ' CLEAN STRING ALLOW ASTERIT
                s_ClientID = gf_CleanString(MyDataArrayClient(idx))


                ' Select runs against the in-memory table, which also holds rows inserted earlier
                ' in this loop. A repeated ID later in the same array therefore takes the
                ' duplicate path.
                dRowClient = dsClient.Tables("Client1").Select("ClientID='" & s_ClientID.Trim & "'")

                ' CHECK IF RECORD EXISTS IF YES, THEN OVERWRITE
                ' GIVE THE OPTION TO CANCEL THE IMPORT
                i_Ans = 0
                If dRowClient.Length > 0 Then

                    ' With the ignore option, duplicates are only reported in txtPreview and the
                    ' stored row is left untouched.
                    If OptClientNO.Checked = True Then

                        iPlace = 0
                        If iCount > 1 Then
                            ' InStr is 1-based, so subtracting 1 turns the position into a 0-based
                            ' Substring index. For example, if "Dupe" first appears at position 9,
                            ' iPlace becomes 8 and the 8 characters before the first Dupe line are
                            ' dropped. When iCount is 0 or 1, or "Dupe" is absent, iPlace stays 0
                            ' and the whole text is kept.
                            iPlace = InStr(txtPreview.Text, "Dupe", CompareMethod.Binary)
                            If iPlace > 0 Then
                                iPlace -= 1
                            End If
                        End If

                        txtPreview.Text = txtPreview.Text.Substring(iPlace) & vbCrLf & "Dupe " _
                        & gs_Client_CusLabels(0) _
                        & " Found at " & iCount & "  --  Ignored!"

                    Else
                        ' The always-overwrite option sets Yes directly, so no prompt appears.
                        If OptClientO.Checked = True Then
                            i_Ans = MsgBoxResult.Yes
                        End If
                        If OptClientABO.Checked = True Then
                            'Records found
                            If lb_OverwriteAll = False Then
                                ' OkCancel (1) Or AbortRetryIgnore (2) gives 3, the YesNoCancel
                                ' button set, and Critical (16) Or Question (32) gives 48, the
                                ' exclamation icon. Yes overwrites this record, No skips it, and
                                ' Cancel overwrites this record and all later ones silently.
                                i_Ans = MsgBox(" Do you want to overwrite " & gs_Client_CusLabels(0) & "ID = " _
                                & MyDataArrayClient(idx).Trim & vbCrLf & vbCrLf & " NOTE : Press Cancel to Continue without Confirmation", MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, gs_Client_CusLabels(0) & " OverWriting Confirmation...")
                                ' DO NOT SHOW CLIENT MESSAGE AGAIN IF ANSWER IS CANCEL
                                If i_Ans = MsgBoxResult.Cancel Then
                                    lb_OverwriteAll = True
                                    i_Ans = MsgBoxResult.Yes
                                End If
                            Else
                                i_Ans = MsgBoxResult.Yes
                            End If
                        End If
                        ' PROCEED WITH ADDITION IF
                        '       OVERWRITING MISSING RECORD
                        '       OPTION IS SET TO  OVERWRITE ALWAYS
                        If i_Ans = MsgBoxResult.Yes Then

                            ' CHECK IF TERM EXISTS
                            i_Ans = 0
                            ' A missing term is left blank, added without asking, or added only
                            ' after a Yes, depending on which Term option is checked.
                            If lb_AddNewTerm = True Then

                                If OptTermDNCT.Checked Then 'LET IT BE EQUAL BLANK
                                Else
                                    If OptTermCTI.Checked Then
                                        i_Ans = 6 'LET IT BE EQUAL THE DEFAULT
                                    End If
                                    If OptTermABC.Checked Then
                                        ' Added 10/30/2006
                                        s_TheMsg = "The " & gs_Client_CusLabels(0) & " " & s_ClientID.Trim & " being copied has an associated Term" & vbCrLf _
                                        & "that does not exist in your " & gs_Client_CusLabels(0) & " records." & vbCrLf & vbCrLf _
                                        & "Would you like to add this Term ?"
                                        ' 16 + 4 + 32 = 52, which means Yes/No buttons with the
                                        ' exclamation icon; the answer is tested against 6 (Yes)
                                        ' below.
                                        i_Ans = MsgBox(s_TheMsg, MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, " Creating Term ...")
                                    End If
                                End If

                                If i_Ans = 6 Then
                                    fp_AddMissingTerm(MyDataArrayClient(idx + 28).Trim)
                                End If

                            End If
                            ' CHECK IF CURRENCY EXISTS
                            i_Ans = 0
                            ' Currency follows the same three-way choice as the term, using the
                            ' Currency options.
                            If lb_AddNewCurrency = True Then

                                If OptCurrencyDNCC.Checked Then 'LET IT BE EQUAL BLANK
                                Else
                                    If OptCurrencyCCI.Checked Then
                                        i_Ans = 6 'LET IT BE EQUAL THE DEFAULT
                                    End If
                                    If OptCurrencyABC.Checked Then
                                        ' Added 10/30/2006
                                        s_TheMsg = "The " & gs_Client_CusLabels(0) & " " & s_ClientID.Trim & " being copied has an associated Currency" & vbCrLf _
                                        & "that does not exist in your " & gs_Client_CusLabels(0) & " records." & vbCrLf & vbCrLf _
                                        & "Would you like to add this Currency ?"
                                        i_Ans = MsgBox(s_TheMsg, MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, " Creating Currency ...")
                                    End If
                                End If

                                If i_Ans = 6 Then
                                    fp_AddMissingCurrency(MyDataArrayClient(idx + 29).Trim)
                                End If

                            End If

                            ' UPDATE CLIENT WITH SAME CLIENT.ID
                            lRow = dsClient.Tables("Client1").Select("ClientID='" & s_ClientID.Trim & "'")

                            ' BeginEdit holds the column changes until EndEdit, so the row is
                            ' validated and marked modified once.
                            lRow(0).BeginEdit()

                            ' Offsets 1-22 are always written, so a blank field in the incoming
                            ' record blanks the stored column. The later fields are only written
                            ' when non-blank.
                            lRow(0).Item("ClientCompany") = MyDataArrayClient(idx + 1).Trim & ""
                            lRow(0).Item("ClientFedID") = MyDataArrayClient(idx + 2).Trim & ""
                            lRow(0).Item("ClientMainSalt") = MyDataArrayClient(idx + 3).Trim & ""
                            lRow(0).Item("ClientLName") = MyDataArrayClient(idx + 4).Trim & ""
                            lRow(0).Item("ClientFName") = MyDataArrayClient(idx + 5).Trim & ""
                            lRow(0).Item("ClientMI") = MyDataArrayClient(idx + 6).Trim & ""
                            lRow(0).Item("ClientMainPhone") = MyDataArrayClient(idx + 7).Trim & ""
                            lRow(0).Item("ClientMainExt") = MyDataArrayClient(idx + 8).Trim & ""
                            lRow(0).Item("ClientMainFax") = MyDataArrayClient(idx + 9).Trim & ""
                            lRow(0).Item("Status") = MyDataArrayClient(idx + 10).Trim & ""
                            lRow(0).Item("EmployeeID") = MyDataArrayClient(idx + 11).Trim & ""
                            lRow(0).Item("ClientStreet") = MyDataArrayClient(idx + 12).Trim & ""
                            lRow(0).Item("ClientStreet2") = MyDataArrayClient(idx + 13).Trim & ""
                            lRow(0).Item("ClientCity") = MyDataArrayClient(idx + 14).Trim & ""
                            lRow(0).Item("ClientState") = MyDataArrayClient(idx + 15).Trim & ""
                            lRow(0).Item("ClientCountry") = MyDataArrayClient(idx + 16).Trim & ""
                            lRow(0).Item("ClientZip") = MyDataArrayClient(idx + 17).Trim & ""
                            lRow(0).Item("ClientPhone") = MyDataArrayClient(idx + 18).Trim & ""
                            lRow(0).Item("ClientFax") = MyDataArrayClient(idx + 19).Trim & ""
                            lRow(0).Item("ClientEmail") = MyDataArrayClient(idx + 20).Trim & ""
                            lRow(0).Item("MobileNumber") = MyDataArrayClient(idx + 21).Trim & ""
                            lRow(0).Item("ClientURL") = MyDataArrayClient(idx + 22).Trim & ""

                            ' ADD DATE SINCE
                            If MyDataArrayClient(idx + 23).Trim & "" <> "" Then
                                ' The Date type converter parses the text using the current
                                ' culture. Unparsable text throws, which ends the whole receive in
                                ' the Catch block.
                                d_Temp = TypeDescriptor.GetConverter(d_Temp).ConvertFrom(MyDataArrayClient(idx + 23).Trim & "")
                                lRow(0).Item("ClientSince") = d_Temp
                            End If

                            ' ADD JOINT INVOICE
                            If Not MyDataArrayClient(idx + 24).Trim & "" = "" Then
                                lRow(0).Item("Joint_Invoice") = MyDataArrayClient(idx + 24).Trim
                            End If

                            ' ADD INVOICE EMAIL
                            If Not MyDataArrayClient(idx + 25).Trim & "" = "" Then
                                lRow(0).Item("Email_Invoice") = MyDataArrayClient(idx + 25).Trim
                            End If
                            ' QBLinkID CheckDigit_Invoice
                            If Not MyDataArrayClient(idx + 27).Trim & "" = "" Then
                                ' Offset 27 is applied before offset 26; the order has no effect
                                ' because each writes a different column.
                                lRow(0).Item("QBLinkID") = MyDataArrayClient(idx + 27).Trim
                            End If
                            ' ADD LAST UPDATED
                            If MyDataArrayClient(idx + 26).Trim & "" <> "" Then
                                d_Temp = TypeDescriptor.GetConverter(d_Temp).ConvertFrom(MyDataArrayClient(idx + 26).Trim & "")
                                lRow(0).Item("LastUpdated") = d_Temp
                            End If

                            ' Single quotes are doubled so a term name containing an apostrophe
                            ' does not break the DataTable filter expression. If no TERMS row
                            ' matches, TermID keeps its current value.
                            lrow_Terms = g_dsTC.Tables("TERMS").Select("Name='" & MyDataArrayClient(idx + 28).Trim.Replace("'", "''") & "'")
                            If lrow_Terms.Length > 0 Then
                                lRow(0).Item("TermID") = lrow_Terms(0).Item("TermID")
                            End If

                            ' The currency is matched by country name in the shared CURRENCY
                            ' table, and its CurrencyID is copied onto the client.
                            lrow_Terms = g_dsTC.Tables("CURRENCY").Select("Country='" & MyDataArrayClient(idx + 29).Trim.Replace("'", "''") & "'")
                            If lrow_Terms.Length > 0 Then
                                lRow(0).Item("CurrencyID") = lrow_Terms(0).Item("CurrencyID")
                            End If

                            If (MyDataArrayClient(idx + 30) & "").Trim.Length > 0 Then
                                lRow(0).Item("MainServiceTax") = Convert.ToDouble((MyDataArrayClient(idx + 30) & "").Trim)
                            End If
                            If (MyDataArrayClient(idx + 31) & "").Trim.Length > 0 Then
                                lRow(0).Item("MainExpenseTax") = Convert.ToDouble((MyDataArrayClient(idx + 31) & "").Trim)
                            End If
                            ' Every received client is stored with NoTax = 0, whatever its
                            ' previous value was.
                            lRow(0).Item("NoTax") = 0

                            ' The memo and invoice-message fields are stored untrimmed, but only
                            ' when they contain something besides spaces.
                            If MyDataArrayClient(idx + 32).Trim.Length > 0 Then
                                lRow(0).Item("ClientMemo") = (MyDataArrayClient(idx + 32) & "")
                            End If
                            If MyDataArrayClient(idx + 33).Trim.Length > 0 Then
                                lRow(0).Item("MessageOnInvoice") = (MyDataArrayClient(idx + 33) & "")
                            End If

                            If MyDataArrayClient(idx + 34).Trim.Length > 0 Then
                                lRow(0).Item("MSTNoItemTax") = (MyDataArrayClient(idx + 34) & "")
                            End If

                            If MyDataArrayClient(idx + 35).Trim.Length > 0 Then
                                lRow(0).Item("METNoItemTax") = (MyDataArrayClient(idx + 35) & "")
                            End If

                            lRow(0).EndEdit()
                            ' This only clears the array slot; the edited row stays in the table
                            ' with its pending change.
                            lRow(0) = Nothing

                            ' Update writes the pending change for each record as it is processed.
                            ' Records already saved remain in the database even if a later record
                            ' fails.
                            OleDbDataAdapter_Cli.Update(dsClient.Tables("Client1"))

                        End If ' PROCEED WITH OVERWRITING OF RECORD
                    End If ' CHECK IF DUPLICATES ARE IGNORED


                Else

                    ' ADD THE DATA ONLY IF IT DOESN'T ALREADY EXIST
                    i_Ans = 0
                    ' The insert path repeats the term and currency handling of the overwrite
                    ' path, so the same options and prompts apply to new clients.
                    If lb_AddNewTerm = True Then

                        If OptTermDNCT.Checked Then 'LET IT BE EQUAL BLANK
                        Else
                            If OptTermCTI.Checked Then
                                i_Ans = 6 'LET IT BE EQUAL THE DEFAULT
                            End If
                            If OptTermABC.Checked Then
                                ' Added 10/30/2006
                                s_TheMsg = "The " & gs_Client_CusLabels(0) & " " & s_ClientID.Trim & " being copied has an associated Term" & vbCrLf _
                                & "that does not exist in your " & gs_Client_CusLabels(0) & " records." & vbCrLf & vbCrLf _
                                & "Would you like to add this Term ?"
                                i_Ans = MsgBox(s_TheMsg, MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, " Creating Term ...")
                            End If
                        End If

                        If i_Ans = 6 Then
                            fp_AddMissingTerm(MyDataArrayClient(idx + 28).Trim)
                        End If

                    End If

                    ' The answer is reset so a Yes given for the term does not carry over into the
                    ' currency decision.
                    i_Ans = 0
                    If lb_AddNewCurrency = True Then

                        If OptCurrencyDNCC.Checked Then 'LET IT BE EQUAL BLANK
                        Else
                            If OptCurrencyCCI.Checked Then
                                i_Ans = 6 'LET IT BE EQUAL THE DEFAULT
                            End If
                            If OptCurrencyABC.Checked Then
                                ' Added 10/30/2006
                                s_TheMsg = "The " & gs_Client_CusLabels(0) & " " & s_ClientID.Trim & " being copied has an associated Currency" & vbCrLf _
                                & "that does not exist in your " & gs_Client_CusLabels(0) & " records." & vbCrLf & vbCrLf _
                                & "Would you like to add this Currency ?"
                                i_Ans = MsgBox(s_TheMsg, MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, " Creating Currency ...")
                            End If
                        End If

                        If i_Ans = 6 Then
                            fp_AddMissingCurrency(MyDataArrayClient(idx + 29).Trim)
                        End If

                    End If

                    If MyDataArrayClient(idx).Trim = "" Then
                        GoTo Client_Loop_Exit
                    End If
                    ' NewRow takes the Client1 schema; columns not set below keep their default or
                    ' DBNull.
                    dnRow = dsClient.Tables("Client1").NewRow
                    dnRow.Item("ClientID") = (MyDataArrayClient(idx).Trim & "")
                    dnRow.Item("ClientCompany") = MyDataArrayClient(idx + 1).Trim & ""
                    dnRow.Item("ClientFedID") = MyDataArrayClient(idx + 2).Trim & ""
                    dnRow.Item("ClientMainSalt") = MyDataArrayClient(idx + 3).Trim & ""
                    dnRow.Item("ClientLName") = MyDataArrayClient(idx + 4).Trim & ""
                    dnRow.Item("ClientFName") = MyDataArrayClient(idx + 5).Trim & ""
                    dnRow.Item("ClientMI") = MyDataArrayClient(idx + 6).Trim & ""
                    dnRow.Item("ClientMainPhone") = MyDataArrayClient(idx + 7).Trim & ""
                    dnRow.Item("ClientMainExt") = MyDataArrayClient(idx + 8).Trim & ""
                    dnRow.Item("ClientMainFax") = MyDataArrayClient(idx + 9).Trim & ""
                    dnRow.Item("Status") = MyDataArrayClient(idx + 10).Trim & ""
                    dnRow.Item("EmployeeID") = MyDataArrayClient(idx + 11).Trim & ""
                    dnRow.Item("ClientStreet") = MyDataArrayClient(idx + 12).Trim & ""
                    dnRow.Item("ClientStreet2") = MyDataArrayClient(idx + 13).Trim & ""
                    dnRow.Item("ClientCity") = MyDataArrayClient(idx + 14).Trim & ""
                    dnRow.Item("ClientState") = MyDataArrayClient(idx + 15).Trim & ""
                    dnRow.Item("ClientCountry") = MyDataArrayClient(idx + 16).Trim & ""
                    dnRow.Item("ClientZip") = MyDataArrayClient(idx + 17).Trim & ""
                    dnRow.Item("ClientPhone") = MyDataArrayClient(idx + 18).Trim & ""
                    dnRow.Item("ClientFax") = MyDataArrayClient(idx + 19).Trim & ""
                    dnRow.Item("ClientEmail") = MyDataArrayClient(idx + 20).Trim & ""
                    dnRow.Item("MobileNumber") = MyDataArrayClient(idx + 21).Trim & ""
                    dnRow.Item("ClientURL") = MyDataArrayClient(idx + 22).Trim & ""

                    ' ADD DATE SINCE
                    If Not MyDataArrayClient(idx + 23).Trim & "" = "" Then
                        d_Temp = TypeDescriptor.GetConverter(d_Temp).ConvertFrom(MyDataArrayClient(idx + 23).Trim & "")
                        dnRow.Item("ClientSince") = d_Temp
                    End If
                    ' ADD JOINT INVOICE
                    If Not MyDataArrayClient(idx + 24).Trim & "" = "" Then
                        dnRow.Item("Joint_Invoice") = MyDataArrayClient(idx + 24).Trim
                    End If
                    ' ADD INVOICE EMAIL
                    If Not MyDataArrayClient(idx + 25).Trim & "" = "" Then
                        dnRow.Item("Email_Invoice") = MyDataArrayClient(idx + 25).Trim
                    End If
                    ' QBLinkID CheckDigit_Invoice
                    If Not MyDataArrayClient(idx + 27).Trim & "" = "" Then
                        dnRow.Item("QBLinkID") = MyDataArrayClient(idx + 27).Trim
                    End If
                    ' ADD LAST UPDATED
                    If Not MyDataArrayClient(idx + 26).Trim & "" = "" Then
                        d_Temp = TypeDescriptor.GetConverter(d_Temp).ConvertFrom(MyDataArrayClient(idx + 26).Trim & "")
                        dnRow.Item("LastUpdated") = d_Temp
                    End If

                    ' As in the overwrite path, TermID and CurrencyID are set only when a matching
                    ' row exists in g_dsTC.
                    lrow_Terms = g_dsTC.Tables("TERMS").Select("Name='" & MyDataArrayClient(idx + 28).Trim.Replace("'", "''") & "'")
                    If lrow_Terms.Length > 0 Then
                        dnRow.Item("TermID") = lrow_Terms(0).Item("TermID")
                    End If

                    lrow_Terms = g_dsTC.Tables("CURRENCY").Select("Country='" & MyDataArrayClient(idx + 29).Trim.Replace("'", "''") & "'")
                    If lrow_Terms.Length > 0 Then
                        dnRow.Item("CurrencyID") = lrow_Terms(0).Item("CurrencyID")
                    End If

                    If (MyDataArrayClient(idx + 30) & "").Trim.Length > 0 Then
                        dnRow.Item("MainServiceTax") = Convert.ToDouble((MyDataArrayClient(idx + 30) & "").Trim)
                    End If
                    If (MyDataArrayClient(idx + 31) & "").Trim.Length > 0 Then
                        dnRow.Item("MainExpenseTax") = Convert.ToDouble((MyDataArrayClient(idx + 31) & "").Trim)
                    End If
                    ' New clients also always start with NoTax = 0.
                    dnRow.Item("NoTax") = 0

                    If MyDataArrayClient(idx + 32).Trim.Length > 0 Then
                        dnRow.Item("ClientMemo") = (MyDataArrayClient(idx + 32) & "")
                    End If
                    If MyDataArrayClient(idx + 33).Trim.Length > 0 Then
                        dnRow.Item("MessageOnInvoice") = (MyDataArrayClient(idx + 33) & "")
                    End If

                    If MyDataArrayClient(idx + 34).Trim.Length > 0 Then
                        dnRow.Item("MSTNoItemTax") = (MyDataArrayClient(idx + 34) & "")
                    End If

                    If MyDataArrayClient(idx + 35).Trim.Length > 0 Then
                        dnRow.Item("METNoItemTax") = (MyDataArrayClient(idx + 35) & "")
                    End If

                    ' ADD NEW RECORD TO CLIENT TABLE
                    dsClient.Tables("Client1").Rows.Add(dnRow)
                    ' The command builder's insert command writes the new row, and the row is then
                    ' marked unchanged, so a later Update does not insert it again.
                    OleDbDataAdapter_Cli.Update(dsClient.Tables("Client1"))
                    dnRow = Nothing

                End If ' DOUBLLE CHECKING IF RECORD REALLY EXISTS
' Both skipped and processed records reach this label, so iCount and the progress bar advance once
' per 36-slot block.
Client_Loop_Exit:
                ' GO TO THE NEXT CLIENT
                objProg.Refresh()
                objProg.UltraLabel1.Text = " Reading [" & gs_Client_CusLabels(0) & "] Record " & iCount & " of " & CTotal_Records
                ' The bar value is the count of records before this one, so it trails the label
                ' text by one record.
                objProg.UltraProgressBar1.Value = iCount
                ' DoEvents lets the progress form repaint during the long loop, and it also lets
                ' other queued UI events run mid-import.
                System.Windows.Forms.Application.DoEvents()

                iCount += 1
            Next idx

            ' Set only when every record has been processed without an exception.
            fb_ReceiveClient = True

        Catch ex As Exception

            fb_ReceiveClient = False

            ' RejectChanges discards only edits not yet written by Update, which in practice means
            ' the record that failed.
            dsClient.Tables("Client1").RejectChanges()

        Finally

            ' The adapter and builder are disposed on both success and failure, and the adapter
            ' field is cleared so a later receive creates a fresh one.
            oCmdBuilder.Dispose()
            OleDbDataAdapter_Cli.Dispose()
            OleDbDataAdapter_Cli = Nothing

            ' RESET PROGRESS INDICATOR
            objProg.UltraLabel1.Text = "Done!"
            ' Lets the "Done!" text paint before control returns to the caller.
            System.Windows.Forms.Application.DoEvents()

        End Try

    End Sub


#End Region

End Class
