' Turns client and account rows from the database into single tab-delimited lines on OutputStream,
' each framed by a start marker and an end marker. fp_sendClientdata can first rebuild sSQLCl
' through fp_BuildSQLString, then reads rows over cnGlobal. It looks up term and currency names in
' the g_dsTC tables and reports progress on the form it is given. fp_sendAccounts runs sSQLAcct
' and writes four fields per row. Both routines set fb_DataOK to False on failure, but only the
' client routine sets it to True on success.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Module mdlGproc

    ''' <summary>
    ''' Client query text. When it is empty, fp_sendClientdata writes nothing and still reports
    ''' success.
    ''' </summary>
    Public sSQLCl As String
    Public sSQLAcct As String
    ''' <summary>
    ''' Used as the "of N" total in the progress label. A value of zero or less skips the client
    ''' send entirely.
    ''' </summary>
    Public rsCLCount As Long
    Public MyDataClient As String
    Public MyDataAccounts As String

    ''' <summary>
    ''' Lookup data read by fp_sendClientdata: its TERMS table is searched by TermID and its
    ''' CURRENCY table by CurrencyID, so both tables are expected to exist before a client send.
    ''' </summary>
    Public g_dsTC As New DataSet

    ''' <summary>
    ''' When True, the client query is rebuilt before sending, so edits made to the selection
    ''' criteria are picked up.
    ''' </summary>
    Public isDirtyClient As Boolean

    ''' <summary>
    ''' Streams every row of the client query into one line. It switches address columns and the
    ''' memo column on or off from checkboxes on frmMainUpdate, and advances objProg's label and bar
    ''' once per row.
    ''' </summary>
    Public Sub fp_sendClientdata(ByRef objProg As frmSendReceive)

        ' Any runtime error below jumps to SendClientError, which closes the reader and command
        ' and marks the data as not OK.
        On Error GoTo SendClientError

        Dim rsCl As OleDb.OleDbDataReader
        Dim cmdCl As OleDb.OleDbCommand
        Dim localTerms() As DataRow
        Dim localCurrency() As DataRow

        If isDirtyClient Then
            fp_BuildSQLString("CLIENT")
        End If

        ' re-enabled as the csv option is no longer present.
        If sSQLCl <> "" And frmMainUpdate.DefInstance.ChkClient.CheckState = CheckState.Unchecked Then

            ' Skipping here leaves no client line in the output, yet fb_DataOK is still set to
            ' True further down.
            If rsCLCount > 0 Then

                ' Counts rows written so far. It feeds both the progress label and the progress
                ' bar value.
                iCount = 0

                cmdCl = New OleDb.OleDbCommand(sSQLCl, cnGlobal)
                rsCl = cmdCl.ExecuteReader

                ' All clients accumulate in this one string, so the whole client section is
                ' written as a single line. Each value is placed by its position after the "<C>"
                ' marker.
                MyDataClient = ""
                MyDataClient = MyDataClient & vbTab & "<C>"

                While rsCl.Read

                    Cursor.Current = Cursors.WaitCursor

                    ' Every field is prefixed with a tab, so a value's column is identified only
                    ' by how many tabs come before it.
                    MyDataClient = MyDataClient & vbTab & rsCl.Item("ClientID") & ""
                    MyDataClient = MyDataClient & vbTab & rsCl.Item("ClientCompany") & ""
                    MyDataClient = MyDataClient & vbTab & rsCl.Item("ClientFedID") & ""
                    MyDataClient = MyDataClient & vbTab & rsCl.Item("ClientMainSalt") & ""
                    MyDataClient = MyDataClient & vbTab & rsCl.Item("ClientLname") & ""
                    MyDataClient = MyDataClient & vbTab & rsCl.Item("ClientFName") & ""
                    MyDataClient = MyDataClient & vbTab & rsCl.Item("ClientMI") & ""
                    MyDataClient = MyDataClient & vbTab & rsCl.Item("ClientMainPhone") & ""
                    MyDataClient = MyDataClient & vbTab & rsCl.Item("ClientMainExt") & ""
                    MyDataClient = MyDataClient & vbTab & rsCl.Item("ClientMainFax") & ""
                    MyDataClient = MyDataClient & vbTab & rsCl.Item("Status") & ""
                    MyDataClient = MyDataClient & vbTab & rsCl.Item("EmployeeID") & ""

                    ' Both branches write the same number of fields. When addresses are excluded,
                    ' the eight street-to-fax fields become bare tabs, so later columns keep their
                    ' positions.
                    If frmMainUpdate.DefInstance.ChkClientAddress.CheckState = CheckState.Checked Then

                        MyDataClient = MyDataClient & vbTab & rsCl.Item("ClientStreet") & ""
                        MyDataClient = MyDataClient & vbTab & rsCl.Item("ClientStreet2") & ""
                        MyDataClient = MyDataClient & vbTab & rsCl.Item("ClientCity") & ""
                        MyDataClient = MyDataClient & vbTab & rsCl.Item("ClientState") & ""
                        MyDataClient = MyDataClient & vbTab & rsCl.Item("ClientCountry") & ""
                        MyDataClient = MyDataClient & vbTab & rsCl.Item("ClientZip") & ""
                        MyDataClient = MyDataClient & vbTab & rsCl.Item("ClientPhone") & ""
                        MyDataClient = MyDataClient & vbTab & rsCl.Item("ClientFax") & ""
                        MyDataClient = MyDataClient & vbTab & rsCl.Item("ClientEmail") & ""
                        MyDataClient = MyDataClient & vbTab & rsCl.Item("MobileNumber") & ""
                        MyDataClient = MyDataClient & vbTab & rsCl.Item("ClientURL") & ""
                        MyDataClient = MyDataClient & vbTab & rsCl.Item("ClientSince") & ""
                        MyDataClient = MyDataClient & vbTab & rsCl.Item("Joint_Invoice")
                        MyDataClient = MyDataClient & vbTab & rsCl.Item("Email_Invoice")
                        MyDataClient = MyDataClient & vbTab & rsCl.Item("LastUpdated") & ""
                        MyDataClient = MyDataClient & vbTab & rsCl.Item("QBLinkID") & ""
                        ' Resolves the client's TermID to the term's Name using the first matching
                        ' row. If no row matches, an empty field is written so the column count
                        ' stays fixed.
                        localTerms = g_dsTC.Tables("TERMS").Select("TermID='" & rsCl.Item("TermID").ToString & "'")
                        If localTerms.Length > 0 Then
                            MyDataClient = MyDataClient & vbTab & localTerms(0).Item("Name").ToString & ""
                        Else
                            MyDataClient = MyDataClient & vbTab
                        End If
                        ' Resolves the client's CurrencyID to the currency row's Country. As with
                        ' terms, a missing match still emits an empty field.
                        localCurrency = g_dsTC.Tables("CURRENCY").Select("CurrencyID='" & rsCl.Item("CurrencyID").ToString & "'")
                        If localCurrency.Length > 0 Then
                            MyDataClient = MyDataClient & vbTab & localCurrency(0).Item("Country").ToString & ""
                        Else
                            MyDataClient = MyDataClient & vbTab
                        End If
                        MyDataClient = MyDataClient & vbTab & rsCl.Item("MainServiceTax").ToString & ""
                        MyDataClient = MyDataClient & vbTab & rsCl.Item("MainExpenseTax").ToString & ""

                    Else
                        'street
                        MyDataClient = MyDataClient & vbTab
                        'street2
                        MyDataClient = MyDataClient & vbTab
                        'city
                        MyDataClient = MyDataClient & vbTab
                        'state
                        MyDataClient = MyDataClient & vbTab
                        'country
                        MyDataClient = MyDataClient & vbTab
                        'zip
                        MyDataClient = MyDataClient & vbTab
                        'phone
                        MyDataClient = MyDataClient & vbTab
                        'fax
                        MyDataClient = MyDataClient & vbTab
                        ' From email onward the fields match the checked branch exactly, including
                        ' the terms and currency lookups.
                        MyDataClient = MyDataClient & vbTab & rsCl.Item("ClientEmail") & ""
                        MyDataClient = MyDataClient & vbTab & rsCl.Item("MobileNumber") & ""
                        MyDataClient = MyDataClient & vbTab & rsCl.Item("ClientURL") & ""
                        MyDataClient = MyDataClient & vbTab & rsCl.Item("ClientSince") & ""
                        MyDataClient = MyDataClient & vbTab & rsCl.Item("Joint_Invoice")
                        MyDataClient = MyDataClient & vbTab & rsCl.Item("Email_Invoice")
                        MyDataClient = MyDataClient & vbTab & rsCl.Item("LastUpdated") & ""
                        MyDataClient = MyDataClient & vbTab & rsCl.Item("QBLinkID") & ""
                        localTerms = g_dsTC.Tables("TERMS").Select("TermID='" & rsCl.Item("TermID").ToString & "'")
                        If localTerms.Length > 0 Then
                            MyDataClient = MyDataClient & vbTab & localTerms(0).Item("Name").ToString & ""
                        Else
                            MyDataClient = MyDataClient & vbTab
                        End If
                        localCurrency = g_dsTC.Tables("CURRENCY").Select("CurrencyID='" & rsCl.Item("CurrencyID").ToString & "'")
                        If localCurrency.Length > 0 Then
                            MyDataClient = MyDataClient & vbTab & localCurrency(0).Item("Country").ToString & ""
                        Else
                            MyDataClient = MyDataClient & vbTab
                        End If
                        MyDataClient = MyDataClient & vbTab & rsCl.Item("MainServiceTax").ToString & ""
                        MyDataClient = MyDataClient & vbTab & rsCl.Item("MainExpenseTax").ToString & ""

                    End If

                    ' A checked chkMemoC means the memo is left out, but its tab is still written
                    ' to hold the column.
                    If Not frmMainUpdate.DefInstance.chkMemoC.Checked Then
                        MyDataClient = MyDataClient & vbTab & rsCl.Item("ClientMemo") & "".Replace("'", "''")
                    Else
                        MyDataClient = MyDataClient & vbTab
                    End If

                    MyDataClient = MyDataClient & vbTab & rsCl.Item("MessageOnInvoice").ToString & ""

                    'write the client id of the parent client when 'tax group (no item tax)' is selected
                    MyDataClient = MyDataClient & vbTab & rsCl.Item("MSTNoItemTax") ' tblcustomers
                    MyDataClient = MyDataClient & vbTab & rsCl.Item("METNoItemTax") ' tblcustomers

                    ' For example, after the third row of a ten-row query the label reads "Writing
                    ' Client 3 of 10" and the bar value is 3.
                    iCount = iCount + 1

                    objProg.UltraLabel1.Text = "Writing Client " & iCount & " of " & rsCLCount
                    objProg.UltraProgressBar1.Value = iCount
                    objProg.Refresh()
                    ' Lets the form repaint and process events during a long read loop.
                    System.Windows.Forms.Application.DoEvents()
                End While
                ' Closes the section and writes it out with one WriteLine. A query that returns no
                ' rows still produces a "<C>" and "<C/>" pair.
                MyDataClient = MyDataClient & vbTab & "<C/>"
                OutputStream.WriteLine(MyDataClient)

                rsCl.Close()
                rsCl = Nothing
                cmdCl.Dispose()
            End If
        End If
        ' Reached on success and also when the send was skipped because the query was empty, the
        ' client box was checked, or the count was zero.
        fb_DataOK = True
        Exit Sub

' Cleanup runs only for objects that were created before the error.
SendClientError:
        If Not rsCl Is Nothing Then rsCl.Close()
        If Not cmdCl Is Nothing Then cmdCl.Dispose()
        fb_DataOK = False
        ' Only the error number is shown, not the message text.
        MsgBox("Error No: " & Err.Number & " Occurred in Sending Client Information. ", MsgBoxStyle.OkOnly, "Error")

    End Sub

    ''' <summary>
    ''' Writes one "&lt;ACC&gt;" section from sSQLAcct. ActExp selects the third field per row:
    ''' ActivityID when True, ExpID when False. On success it leaves fb_DataOK as it was.
    ''' </summary>
    Public Function fp_sendAccounts(ByVal ActExp As Boolean) As Object

        Dim rs As OleDb.OleDbDataReader

        Dim cmdAcct As OleDb.OleDbCommand
        Dim ds As New DataSet

        Try

            'all accounts

            cmdAcct = New OleDb.OleDbCommand(sSQLAcct, cnGlobal)
            ' Each row contributes four tab-prefixed fields: AccountID, AccountName, the activity
            ' or expense ID, and AccountTypeID.
            rs = cmdAcct.ExecuteReader

            MyDataAccounts = ""
            MyDataAccounts = MyDataAccounts & vbTab & "<ACC>"
            While rs.Read

                Cursor.Current = Cursors.WaitCursor

                MyDataAccounts = MyDataAccounts & vbTab & rs.Item("AccountID") & ""
                'AccountName
                MyDataAccounts = MyDataAccounts & vbTab & rs.Item("AccountName") & ""
                ' The two branches together cover both Boolean values, so every row gets exactly
                ' one ID in this position.
                If ActExp = True Then
                    MyDataAccounts = MyDataAccounts & vbTab & rs.Item("ActivityID") & ""
                ElseIf ActExp = False Then
                    MyDataAccounts = MyDataAccounts & vbTab & rs.Item("ExpID") & ""
                End If
                'Account Type ID
                MyDataAccounts = MyDataAccounts & vbTab & rs.Item("AccountTypeID") & ""

            End While
            ' The end marker is appended even when no rows were read.
            MyDataAccounts = MyDataAccounts & vbTab & "<ACC/>"
            ' The whole account section goes out as one line, in the same way as the client
            ' section.
            OutputStream.WriteLine(MyDataAccounts)

            rs.Close()
            rs = Nothing
            cmdAcct.Dispose()
            cmdAcct = Nothing

        Catch ex As Exception
            ' Releases whichever objects were created before the failure, then reports the
            ' exception's message.
            If Not rs Is Nothing Then rs.Close()
            If Not cmdAcct Is Nothing Then cmdAcct.Dispose()
            fb_DataOK = False
            MsgBox("Error: " & ex.Message & " Occurred in Sending Account Information. ", MsgBoxStyle.OkOnly, "Error")

        End Try

    End Function


End Module
