' Exports project control, employee control, allocate-item, terms and client contact rows from the
' open database connection cnGlobal as tab-separated text blocks on the shared OutputStream. Each
' send routine may first rebuild its SQL through fp_BuildSQLString when its dirty flag is set. It
' then checks checkboxes on frmMainUpdate and the matching precomputed row count before running
' its query. Each row's fields are concatenated into one string between an opening marker such as
' "<PC>" and a closing marker such as "<PC/>", and that string is written in a single call.
' Progress is shown row by row on the passed frmSendReceive using the shared iCount. Success or
' failure is left in fb_DataOK for the caller to check after each call.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Data.OleDb

Partial Module mdlGproc
    ''' <summary>
    ''' Module-level SQL texts, one per block, shared with fp_BuildSQLString; an empty string skips
    ''' that block.
    ''' </summary>
    Public sSQLCliContact As String
    Public sSQLPC As String
    Public sSQLAI As String
    Public sSQLEC As String
    Public sSQlEcAI As String
    Public sSQLTR As String
    ''' <summary>
    ''' Row counts that gate each block (it is sent only when the count is above zero) and serve as
    ''' the "of N" figure in the progress label.
    ''' </summary>
    Public rsPCCount As Long
    Public rsTRCount As Long
    Public rsEmpCntlCount As Long
    Public rsEmpAICount As Long
    Public rsCliContactCount As Long
    ''' <summary>
    ''' Each MyData variable accumulates an entire block as one string before it is written, so a
    ''' block reaches the stream whole or not at all.
    ''' </summary>
    Public MyDataCliContact As String
    Public MyDataPC As String
    Public MyDataEC As String
    Public MyDataTER As String
    ''' <summary>
    ''' Dirty flags: when one is True, its send routine calls fp_BuildSQLString with the key
    ''' "Projctn", "EmpCtn" or "Terms" before reading the SQL text.
    ''' </summary>
    Public isDirtyProjctn As Boolean
    Public isDirtEmpctn As Boolean
    Public isDirtyTerms As Boolean
    ''' <summary>
    ''' Writes up to two independent blocks, "&lt;PC&gt;" project controls and "&lt;AI&gt;" allocate
    ''' items, each with its own gate.
    ''' </summary>
    Public Sub fp_SendProjControl(ByRef objProg As frmSendReceive)
        Try

            If isDirtyProjctn = True Then fp_BuildSQLString("Projctn")
            ' The non-short-circuit And evaluates all three tests. The block is written only when
            ' the SQL is non-empty, ChkProjCnt is Unchecked and rsPCCount > 0; for example, a
            ' count of 0 skips the block even if the SQL is set.
            If sSQLPC <> "" And frmMainUpdate.DefInstance.ChkProjCnt.CheckState = CheckState.Unchecked And rsPCCount > 0 Then
                iCount = 0
                Dim rsFixed = New OleDbCommand(sSQLPC, cnGlobal)
                Dim DR = rsFixed.ExecuteReader
                Try

                ' Layout: a tab, then "<PC>", then five tab-prefixed fields per row, then a tab
                ' and "<PC/>". Two rows give ten fields between the markers, and no separator
                ' marks where one row ends and the next begins.
                MyDataPC = ""
                MyDataPC = MyDataPC & vbTab & "<PC>"
                Do While DR.Read
                    Cursor.Current = Cursors.WaitCursor

                    MyDataPC = MyDataPC & vbTab & DR("ProjectControlID").ToString
                    ' Appending "" makes VB string concatenation turn a DBNull field into empty
                    ' text instead of failing.
                    MyDataPC += vbTab & DR("ProjectID") & ""
                    MyDataPC += vbTab & DR("ControlType") & ""
                    MyDataPC += vbTab & DR("ControlID") & ""
                    MyDataPC += vbTab & DR("Billable") & ""
                    iCount = iCount + 1
                    objProg.UltraLabel1.Text = "Writing Project Control " & iCount & " of " & rsPCCount
                    objProg.UltraProgressBar1.Value = iCount
                    objProg.Refresh()
                    ' DoEvents lets the progress form repaint and respond while a long read runs
                    ' on the UI thread.
                    Application.DoEvents()
                Loop
                MyDataPC = MyDataPC & vbTab & "<PC/>"
                OutputStream.WriteLine(MyDataPC)
                ' DR is set to Nothing after the normal close so the Finally does not close it
                ' again. If an exception occurs mid-loop, the Finally still closes the reader and
                ' disposes the command before the outer Catch runs.
                DR.Close()
                DR = Nothing
                Finally
                    If DR IsNot Nothing Then DR.Close()
                    rsFixed.Dispose()
                End Try
            End If

            'now add the project control allocate items records

            If frmMainUpdate.DefInstance.chkAllocateItems.Checked = False Then
            Else
                ' This part runs only when chkAllocateItems is checked, which is the opposite
                ' sense from the ChkProjCnt gate. It runs whether or not the PC block was written.
                If sSQLAI <> "" Then
                    Dim rsFixed = New OleDbCommand(sSQLAI, cnGlobal)
                    Dim rsAI = New OleDbCommand("", cnGlobal)
                    ' The progress maximum and the label's denominator come from this count of
                    ' EmployeeProjectData rows with IsExpense 0 or -1, not from the rows that
                    ' sSQLAI returns.
                    rsAI.CommandText = "SELECT COUNT(*) From EmployeeProjectData WHERE IsExpense =0 OR IsExpense=-1;"
                    objProg.UltraProgressBar1.Maximum = rsAI.ExecuteScalar
                    rsAI.Dispose()
                    Dim DR = rsFixed.ExecuteReader
                    iCount = 0
                    objProg.UltraProgressBar1.Minimum = 0
                    ' MyDataPC is reused for this block, so it is cleared first to avoid resending
                    ' the PC text.
                    MyDataPC = ""
                    MyDataPC = MyDataPC & vbTab & "<AI>"
                    Do While DR.Read
                        Cursor.Current = Cursors.WaitCursor
                        MyDataPC = MyDataPC & vbTab & DR("LineID").ToString
                        MyDataPC += vbTab & DR("EmployeeID") & ""
                        MyDataPC += vbTab & DR("ProjectID") & ""
                        MyDataPC += vbTab & DR("ID") & ""
                        MyDataPC += vbTab & DR("Units") & ""
                        MyDataPC += vbTab & DR("IsExpense") & ""
                        MyDataPC += vbTab & DR("IsItemGroup") & ""
                        iCount = iCount + 1
                        objProg.UltraLabel1.Text = "Writing  Allocate Items/Project Control " & iCount & " of " & objProg.UltraProgressBar1.Maximum
                        objProg.UltraProgressBar1.Value = iCount
                        objProg.Refresh()
                        Application.DoEvents()
                    Loop
                    MyDataPC = MyDataPC & vbTab & "<AI/>"
                    OutputStream.WriteLine(MyDataPC)
                    DR.Close()
                    DR = Nothing
                    rsFixed.Dispose()
                End If
            End If

            ' fb_DataOK becomes True only when no exception was raised in either part.
            fb_DataOK = True

        Catch exc As Exception
            ' The error is shown in a message box and not rethrown; the caller sees the failure
            ' only through fb_DataOK.
            MessageBox.Show(exc.Message)
            fb_DataOK = False
        End Try
    End Sub


    ''' <summary>
    ''' Writes the "&lt;EC&gt;" employee control block and an "&lt;EAI&gt;" allocate-items block,
    ''' following the same gating pattern as fp_SendProjControl.
    ''' </summary>
    Public Sub fp_SendEmpControl(ByRef objProg As frmSendReceive)
        Try

            If isDirtEmpctn = True Then fp_BuildSQLString("EmpCtn")
            If sSQLEC <> "" And frmMainUpdate.DefInstance.ChkEmpCnt.CheckState = CheckState.Unchecked And rsEmpCntlCount > 0 Then
                iCount = 0
                objProg.UltraProgressBar1.Minimum = 0
                Dim rsEC = New OleDbCommand(sSQLEC, cnGlobal)
                Dim DR = rsEC.ExecuteReader
                ' Unlike the other blocks, "<EC>" has no leading tab and no DoEvents call. It is
                ' written with Write rather than WriteLine, so whatever is written next continues
                ' on the same output line.
                MyDataEC = ""
                MyDataEC = MyDataEC & "<EC>"
                Do While DR.Read
                    MyDataEC = MyDataEC & vbTab & DR("EmployeeControlID").ToString
                    MyDataEC = MyDataEC & vbTab & DR("EmployeeID")
                    MyDataEC = MyDataEC & vbTab & DR("ControlType")
                    MyDataEC = MyDataEC & vbTab & DR("ControlID")
                    MyDataEC = MyDataEC & vbTab & DR("Billable")
                    iCount = iCount + 1
                    objProg.UltraLabel1.Text = "Writing Employee Control " & iCount & " of " & rsEmpCntlCount
                    objProg.UltraProgressBar1.Value = iCount
                    objProg.Refresh()
                Loop
                MyDataEC = MyDataEC & vbTab & "<EC/>"
                OutputStream.Write(MyDataEC)
                DR.Close()
                DR = Nothing
                rsEC.Dispose()
            End If

            ' now add the payroll/employee control allocate items records

            If frmMainUpdate.DefInstance.ChkAllitems.Checked = False Then
            Else
                ' Runs only when ChkAllitems is checked and sSQlEcAI is non-empty.
                If sSQlEcAI <> "" Then
                    Dim rseAI = New OleDbCommand(sSQlEcAI, cnGlobal)

                    'Now count how many we have to update before we write records
                    Dim rsAI = New OleDbCommand("", cnGlobal)
                    rsAI.CommandText = "SELECT COUNT(*) From EmployeeProjectData WHERE IsExpense =0 OR IsExpense=-1;"
                    objProg.UltraProgressBar1.Maximum = rsAI.ExecuteScalar
                    rsAI.Dispose()

                    Dim DR = rseAI.ExecuteReader
                    ' The reader is already open when rsEmpAICount is tested. With a count of
                    ' zero, the Else branch closes it and disposes the command without writing
                    ' anything.
                    If rsEmpAICount > 0 Then

                        iCount = 0
                        objProg.UltraProgressBar1.Minimum = 0
                        ' This block is also built in MyDataPC, cleared first, with seven fields
                        ' per row as in the "<AI>" block.
                        MyDataPC = ""
                        MyDataPC = MyDataPC & vbTab & "<EAI>"
                        Do While DR.Read
                            Cursor.Current = Cursors.WaitCursor
                            MyDataPC = MyDataPC & vbTab & DR("LineID").ToString
                            MyDataPC += vbTab & DR("EmployeeID") & ""
                            MyDataPC += vbTab & DR("ProjectID") & ""
                            MyDataPC += vbTab & DR("ID") & ""
                            MyDataPC += vbTab & DR("Units") & ""
                            MyDataPC += vbTab & DR("IsExpense") & ""
                            MyDataPC += vbTab & DR("IsItemGroup") & ""
                            iCount = iCount + 1
                            objProg.UltraLabel1.Text = "Writing Allocate Items/Employee Control " & iCount & " of " & objProg.UltraProgressBar1.Maximum
                            objProg.UltraProgressBar1.Value = iCount
                            objProg.Refresh()
                            Application.DoEvents()
                        Loop
                        MyDataPC = MyDataPC & vbTab & "<EAI/>"
                        OutputStream.WriteLine(MyDataPC)
                        DR.Close()
                        DR = Nothing
                        rseAI.Dispose()
                    Else
                        DR.Close()
                        rseAI.Dispose()
                    End If
                End If
            End If

            fb_DataOK = True

        Catch excep As Exception
            ' Errors here go to the shared gp_ExceptionHandler instead of a direct message box.
            gp_ExceptionHandler(excep, False, "BillQuick eTools 2008", True)
            fb_DataOK = False
        End Try
    End Sub


    ''' <summary>
    ''' Writes the "&lt;TER&gt;" terms block with three fields per row: TermID, Name and GraceDays.
    ''' </summary>
    Public Sub fp_SendTerms(ByRef objProg As frmSendReceive)
        'This will read the predefined data from the NMS table TERMS and send to RMS database
        Try

            If isDirtyTerms = True Then fp_BuildSQLString("Terms")
            ' Sent only when sSQLTR is non-empty, chkTerms is Unchecked and rsTRCount > 0.
            If sSQLTR <> "" And frmMainUpdate.DefInstance.chkTerms.CheckState = CheckState.Unchecked And rsTRCount > 0 Then
                iCount = 0
                Dim rsTR = New OleDbCommand(sSQLTR, cnGlobal)
                Dim DR = rsTR.ExecuteReader
                ' MyDataTER is cleared first, so only this block is written.
                MyDataTER = ""
                MyDataTER = MyDataTER & vbTab & "<TER>"
                Do While DR.Read
                    Cursor.Current = Cursors.WaitCursor
                    MyDataTER = MyDataTER & vbTab & DR("TermID").ToString
                    MyDataTER = MyDataTER & vbTab & DR("Name") & ""
                    MyDataTER = MyDataTER & vbTab & DR("GraceDays") & ""

                    iCount = iCount + 1
                    objProg.UltraLabel1.Text = "Writing Terms " & iCount & " of " & rsTRCount
                    objProg.UltraProgressBar1.Value = iCount
                    objProg.Refresh()
                    Application.DoEvents()
                Loop
                MyDataTER = MyDataTER & vbTab & "<TER/>"
                OutputStream.WriteLine(MyDataTER)

                DR.Close()
                DR = Nothing
                rsTR.Dispose()
            End If
            ' Also set to True when the block was skipped, so True means "no error" rather than
            ' "data written".
            fb_DataOK = True

        Catch excep As Exception
            gp_ExceptionHandler(excep, False, "BillQuick eTools 2008", True)
            fb_DataOK = False
        End Try
    End Sub

    ''' <summary>
    ''' Uses On Error GoTo instead of Try, so any runtime error in the body jumps to error_handler.
    ''' </summary>
    Public Sub fp_sendClientContact(ByRef objProg As frmSendReceive)
        On Error GoTo error_handler
        ' The whole routine does nothing when ChkClient is checked.
        If frmMainUpdate.DefInstance.ChkClient.CheckState = CheckState.Checked Then
            'do nothing
        Else
            ' Unlike the other blocks, this one requires ChkClientContact to be Checked. It also
            ' needs non-empty SQL and a positive rsCliContactCount.
            If sSQLCliContact <> "" And frmMainUpdate.DefInstance.ChkClientContact.CheckState = CheckState.Checked And rsCliContactCount > 0 Then
                iCount = 0
                Dim rsAC = New OleDbCommand(sSQLCliContact, cnGlobal)
                Dim DR = rsAC.ExecuteReader
                MyDataCliContact = ""
                MyDataCliContact = MyDataCliContact & vbTab & "<CC>"
                Do While DR.Read
                    Cursor.Current = Cursors.WaitCursor

                    ' Each row contributes 23 tab-prefixed fields in this fixed order, which a
                    ' reader of "<CC>" must match.
                    MyDataCliContact = MyDataCliContact & vbTab & DR("CliConID") & ""
                    MyDataCliContact = MyDataCliContact & vbTab & DR("ClientID") & ""
                    MyDataCliContact = MyDataCliContact & vbTab & DR("CliConCompany") & ""
                    MyDataCliContact = MyDataCliContact & vbTab & DR("CliConSalt") & ""
                    MyDataCliContact = MyDataCliContact & vbTab & DR("CliConTitle") & ""
                    MyDataCliContact = MyDataCliContact & vbTab & DR("CliConLName") & ""
                    MyDataCliContact = MyDataCliContact & vbTab & DR("CliConFName") & ""
                    MyDataCliContact = MyDataCliContact & vbTab & DR("CliConMI") & ""
                    MyDataCliContact = MyDataCliContact & vbTab & DR("CliConWPhone") & ""
                    MyDataCliContact = MyDataCliContact & vbTab & DR("CliConWFax") & ""
                    MyDataCliContact = MyDataCliContact & vbTab & DR("CliConHPhone") & ""
                    MyDataCliContact = MyDataCliContact & vbTab & DR("CliConHFax") & ""
                    MyDataCliContact = MyDataCliContact & vbTab & DR("CliConExt") & ""
                    MyDataCliContact = MyDataCliContact & vbTab & DR("CliConMain") & ""
                    MyDataCliContact = MyDataCliContact & vbTab & DR("CliConStreet") & ""
                    MyDataCliContact = MyDataCliContact & vbTab & DR("CliConStreet2") & ""
                    MyDataCliContact = MyDataCliContact & vbTab & DR("CliConCity") & ""
                    MyDataCliContact = MyDataCliContact & vbTab & DR("CliConState") & ""
                    MyDataCliContact = MyDataCliContact & vbTab & DR("CliConZip") & ""
                    MyDataCliContact = MyDataCliContact & vbTab & DR("CliConEmail") & ""
                    MyDataCliContact = MyDataCliContact & vbTab & DR("LastUpdated") & ""
                    MyDataCliContact = MyDataCliContact & vbTab & DR("QBLinkID") & ""
                    MyDataCliContact = MyDataCliContact & vbTab & DR("CliConMemo") & ""
                    iCount = iCount + 1
                    ' Here the form is refreshed before the label and bar are updated; the
                    ' DoEvents call that follows lets the new values paint.
                    objProg.Refresh()
                    objProg.UltraLabel1.Text = "Writing Client Contact " & iCount & " of " & rsCliContactCount
                    objProg.UltraProgressBar1.Value = iCount
                    Application.DoEvents()
                Loop
                MyDataCliContact = MyDataCliContact & vbTab & "<CC/>"
                OutputStream.WriteLine(MyDataCliContact)
                DR.Close()
                DR = Nothing
                rsAC.Dispose()
            End If
        End If
        ' Exit Sub keeps the success path from falling through into error_handler.
        fb_DataOK = True
        Exit Sub

error_handler:

        fb_DataOK = False
        ' The message reports only Err().Number, not the error text, and fb_DataOK is already
        ' False before it is shown.
        MsgBox("Error No: " & Err().Number & " Occurred in Sending Client Contact Information. ", MsgBoxStyle.OkOnly, "Error")
        Exit Sub
    End Sub

End Module
