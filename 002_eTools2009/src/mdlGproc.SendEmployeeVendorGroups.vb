' Writes employee-group, group-detail and employee/vendor records to the open output stream as
' three tagged, tab-delimited lines, reading them over the shared connection. One routine runs up
' to three queries in a fixed order, each held in a module-level SQL string, and builds each whole
' section in a public buffer before a single WriteLine call. Check boxes on the main update form
' decide which sections are skipped, and a text box multiplier scales the rate columns. The shared
' count rsEVCount gates all three sections, the dirty flag triggers a rebuild of the
' employee/vendor query before it runs, and fb_DataOK reports the outcome to the caller.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Data.OleDb
Partial Module mdlGproc
	
	'********************************************************************************
	' NOTE: The code below is one of several groups of code that are used to format
	'   and output data to text file.  Each group is kept as self contained as possible
	'   to support easy maintenance.
	'
	'   All global variable names related to this group should begin with a prefix "GEmpVen".
	'   Similarly, all the supporting subs and functions should begin with a "EmpVen" prefix
	'   to prevent possible name collision.
	'
	' *******************************************************************************
	
	' The SQL statement that will return result set for EmpVen
	Public sSQLEV As String
	''' <summary>
	''' Query for the &lt;EG&gt; section; an empty string skips that section.
	''' </summary>
	Public sSQLEGID As String
	''' <summary>
	''' Query for the &lt;EGD&gt; section; an empty string skips that section.
	''' </summary>
	Public sSQLEGD As String
	' Count the number of records in EmpVen result set
	Public rsEVCount As Long
	''' <summary>
	''' Reset to zero at the start of the group section; nothing else in this routine reads or
	''' changes it.
	''' </summary>
	Public iegCount As Short ' count record number in EmpOrVenGroup
	
	''' <summary>
	''' Buffers for the &lt;EV&gt;, &lt;EG&gt; and &lt;EGD&gt; lines. Each one is cleared, then
	''' gains one tab-prefixed value per column per row, so a section holds all its rows on one line
	''' and is written once its reader is exhausted.
	''' </summary>
	Public MyDataEmpVen As String
    Public MyDataEmpOrVenGrp As String
	Public MyDataEmpGrpDet As String
	' The flag that indicates if EmpVen data is in dirty state (needs requery)
	Public isDirtyEmpVen As Boolean
	
	'********************************************************************
    ' Name: fp_SendEmpOrVenGrp
	' Desc: output Employee Or Vendor Group element
	'********************************************************************
    Public Sub fp_SendEmpOrVenGrp(ByRef objProg As frmSendReceive)
        ' The sections run in the order <EG>, <EGD>, <EV>, each over cnGlobal and each ending in
        ' one write to OutputStream, so both must be open before the call; objProg supplies the
        ' label and progress bar the loops update.
        Dim rs As OleDbDataReader
        Dim rsCmd As OleDbCommand

        ' Any runtime error jumps to ErrHnd, which closes whatever reader and command are still
        ' assigned; lines already written by an earlier section stay in the stream.
        On Error GoTo ErrHnd

        'Export Employee OR Vendor Group Details
        If frmMainUpdate.DefInstance.ChkEmpVen.CheckState = CheckState.Checked Then
            ' A checked ChkEmpVen skips all three sections, not only this one, and still sets
            ' fb_DataOK to True.
            GoTo SkipEmpVenData
        Else
            iegCount = 0
            If sSQLEGID <> "" Then
                ' rsEVCount gates this section although the rows come from sSQLEGID, so a zero
                ' count suppresses the group output even when groups exist.
                If rsEVCount > 0 Then ' "Get the number of records in the rs"
                    iCount = 0
                    rsCmd = New OleDbCommand(sSQLEGID, cnGlobal)
                    rs = rsCmd.ExecuteReader()
                    'Create the header
                    ' Write into the stream writer...
                    MyDataEmpOrVenGrp = ""
                    ' Rows have no separator, so a reader must split by the fixed three columns;
                    ' groups (1, Field, False) and (2, Vendors, True) give <EG>, then
                    ' tab-separated 1, Field, False, 2, Vendors, True, then a tab and <EG/>.
                    MyDataEmpOrVenGrp = MyDataEmpOrVenGrp & "<EG>"
                    Do While rs.Read ' "Read each record in rs"
                        MyDataEmpOrVenGrp = MyDataEmpOrVenGrp & VB.ControlChars.Tab & rs("EGID") & ""
                        MyDataEmpOrVenGrp = MyDataEmpOrVenGrp & VB.ControlChars.Tab & rs("EGName") & ""
                        MyDataEmpOrVenGrp = MyDataEmpOrVenGrp & VB.ControlChars.Tab & rs("IsVendorGroup") & ""
                        iCount = iCount + 1
                        objProg.UltraLabel1.Text = "Writing Employee Group " & CStr(iCount) & " of " & rsEVCount
                        ' The bar moves one step per group row, and the label shows that row
                        ' against rsEVCount, for example row 3 of 40 when forty employee/vendor
                        ' records were counted.
                        objProg.UltraProgressBar1.Value = iCount
                        objProg.Refresh()
                    Loop
                    ' The closing tag follows a tab, and the whole section goes out in one
                    ' WriteLine.
                    MyDataEmpOrVenGrp = MyDataEmpOrVenGrp & vbTab & "<EG/>"
                    OutputStream.WriteLine(MyDataEmpOrVenGrp)
                    rs.Close()
                    rs = Nothing
                    ' Destroy the Commmand object
                    rsCmd.Dispose()
                End If
            End If
        End If

        ' A checked chkVendor also jumps to SkipEmpVenData, so it suppresses both the detail
        ' section and the <EV> section below, while any <EG> line already written stays.
        If frmMainUpdate.DefInstance.ChkEmpVen.CheckState = CheckState.Checked Or frmMainUpdate.DefInstance.chkVendor.CheckState = CheckState.Checked Then
            GoTo SkipEmpVenData
        Else
            If sSQLEGD <> "" Then
                If rsEVCount > 0 Then ' "Get the number of records in the rs"
                    iCount = 0
                    rsCmd = New OleDbCommand(sSQLEGD, cnGlobal)
                    rs = rsCmd.ExecuteReader()
                    'Create the header
                    ' Write into the stream writer...
                    MyDataEmpGrpDet = ""
                    MyDataEmpGrpDet = MyDataEmpGrpDet & "<EGD>"
                    ' Each detail row adds three fields: the detail ID, the employee ID and the ID
                    ' of the group it belongs to.
                    Do While rs.Read ' "Read each record in rs"
                        MyDataEmpGrpDet = MyDataEmpGrpDet & vbTab & rs("EGDetailID").ToString
                        MyDataEmpGrpDet = MyDataEmpGrpDet & VB.ControlChars.Tab & rs("EmployeeID") & ""
                        MyDataEmpGrpDet = MyDataEmpGrpDet & VB.ControlChars.Tab & rs("EGID") & ""
                        iCount = iCount + 1
                        ' Unlike the group loop, this loop changes only the label, which shows
                        ' rsEVCount rather than the current row; the progress bar keeps the value
                        ' the group loop left.
                        objProg.UltraLabel1.Text = "Writing Employee Group Details of Group  " & rsEVCount
                        objProg.Refresh()
                    Loop
                    MyDataEmpGrpDet = MyDataEmpGrpDet & vbTab & "<EGD/>"
                    OutputStream.WriteLine(MyDataEmpGrpDet)
                    rs.Close()
                    rs = Nothing
                    ' Destroy the Commmand object
                    rsCmd.Dispose()
                End If
            End If
        End If

        'The SQL statement will be rebuilt if EmpVen data is dirty
        If isDirtyEmpVen = True Then fp_BuildSQLString("EmpVen")

        ' The rebuild above runs before sSQLEV is tested. This test needs ChkEmpVen to be exactly
        ' Unchecked, so an indeterminate box, which passed the earlier Checked tests, skips the
        ' section here.
        If sSQLEV <> "" And frmMainUpdate.DefInstance.ChkEmpVen.CheckState = CheckState.Unchecked Then
            If rsEVCount > 0 Then ' "Get the number of records in the rs"
                iCount = 0
                ' Get the records
                rsCmd = New OleDbCommand(sSQLEV, cnGlobal)
                rs = rsCmd.ExecuteReader()
                'Create the header
                'Write into the stream writer...
                MyDataEmpVen = ""
                ' Only this section starts with a tab before its tag; each record then adds 56
                ' tab-prefixed fields with no row separator.
                MyDataEmpVen = MyDataEmpVen & vbTab & "<EV>"
                Do While rs.Read() ' "Read each record in rs"
                    ' The wait cursor is set on every row, and the DoEvents call below lets the
                    ' form repaint during a long export, since this loop does not touch the
                    ' progress controls.
                    Cursor.Current = Cursors.WaitCursor
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmployeeID") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpSalt") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpFName") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpMI") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpLName") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpStreet") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpStreet2") & ""

                    'EmpStatus
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("Status") & ""

                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpCity") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpState") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpZip") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpHPhone") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpExtension") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpHFax") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpEmail") & ""
                    ' An empty txtCurMulEmp writes the rate as stored; otherwise the rate is
                    ' multiplied by the text, converted late-bound under Option Strict Off, so 20
                    ' with 1.5 gives 30. Non-numeric text raises an error that goes to ErrHnd.
                    If frmMainUpdate.DefInstance.txtCurMulEmp.Text = "" Then
                        MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpCostRate") & ""
                    Else
                        If Not IsDBNull(rs("EmpCostRate")) Then
                            MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpCostRate") * frmMainUpdate.DefInstance.txtCurMulEmp.Text
                        Else
                            ' Under a multiplier a null regular rate becomes an empty field, which
                            ' keeps the column count intact.
                            MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab
                        End If
                    End If
                    If frmMainUpdate.DefInstance.txtCurMulEmp.Text = "" Then
                        MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpBillRate") & ""
                    Else
                        If Not IsDBNull(rs("EmpBillRate")) Then
                            MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpBillRate") * frmMainUpdate.DefInstance.txtCurMulEmp.Text
                        Else
                            MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab
                        End If
                    End If
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EPFedTax") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("IsSub") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpReminderOnOff")
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EPSSec")
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EPMCare")
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EPFuta")
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EPPension")
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EPDeferred")
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpAutoDeposit")
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("BQUser")
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpLoadReminder")
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpJobStatus")
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpCompTimeAvailable")
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("StandardHours")
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("SelectionFlag")
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("QBLinkID")
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("AutoOTCheck")
                    ' EmpNSS is sent only when ChkSecurity is checked; otherwise the literal
                    ' Default takes its place so the later columns stay in position.
                    If frmMainUpdate.DefInstance.ChkSecurity.Checked Then
                        MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpNSS")
                    Else
                        MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & "Default" & "" '04/23/03, Security changes

                    End If

                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("StandardDayHours")
                    If frmMainUpdate.DefInstance.txtCurMulEmp.Text = "" Then
                        MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpOTCostRate") & ""
                    Else
                        If Not IsDBNull(rs("EmpOTCostRate")) Then
                            MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpOTCostRate") * frmMainUpdate.DefInstance.txtCurMulEmp.Text
                        Else
                            ' Under a multiplier a null overtime rate becomes 0 rather than an
                            ' empty field, unlike the regular cost and bill rates above.
                            MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & "0"
                        End If
                    End If
                    If frmMainUpdate.DefInstance.txtCurMulEmp.Text = "" Then
                        MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpOTBillRate") & ""
                    Else
                        If Not IsDBNull(rs("EmpOTBillRate")) Then
                            MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpOTBillRate") * frmMainUpdate.DefInstance.txtCurMulEmp.Text
                        Else
                            MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & "0"
                        End If
                    End If

                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpCompany") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpDepartment") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpTitle") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("OverheadFactor") & ""
                    ' When chkMemoEV is checked the memo column is sent empty but keeps its tab.
                    If frmMainUpdate.DefInstance.chkMemoEV.Checked = False Then
                        MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpMemo") & "".Replace("'", "''")
                    Else
                        MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & ""
                    End If

                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpDateHired") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpDateReleased") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpURL") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpOther1") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpOther2") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpContact") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EPFedAllow") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EPFedExtra") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpRole") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("SubmitTo") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("MobileNumber") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpCountry") & ""
                    MyDataEmpVen = MyDataEmpVen & VB.ControlChars.Tab & rs("EmpManager") & ""

                    ' iCount is only tallied here; no control in this section displays it.
                    iCount = iCount + 1
                    Application.DoEvents()
                Loop
                MyDataEmpVen = MyDataEmpVen & vbTab & "<EV/>"
                OutputStream.WriteLine(MyDataEmpVen)
                rs.Close()
                rs = Nothing
                ' Destroy the Commmand object
                rsCmd.Dispose()
            End If
        End If

        ' This is used to bypass exporting data from EmpVen table
        ' which is not required in certain cases
SkipEmpVenData:
        ' Indicate that the data is OK to output
        fb_DataOK = True
        ' Exit Sub keeps the success path from falling into the error handler.
        Exit Sub

ErrHnd:
        ' Error 94, invalid use of Null, resumes at the statement after the failing one, so the
        ' value that raised it is not appended and the export carries on.
        If Err.Number = 94 Then Resume Next
        MsgBox("Error number " & Err.Number & " Occurred in sending Employee Group Information. ", MsgBoxStyle.OkOnly, "Error")
        ' fb_DataOK is cleared so the caller can tell the export failed.
        fb_DataOK = False
        ' Resume Next keeps a failure during cleanup from re-entering the handler; rs is already
        ' Nothing once its section has finished, so only a reader that is still open gets closed.
        On Error Resume Next
        If rs IsNot Nothing Then rs.Close()
        If rsCmd IsNot Nothing Then rsCmd.Dispose()
    End Sub 'fp_SendEmpOrVenGrp()
	
End Module
