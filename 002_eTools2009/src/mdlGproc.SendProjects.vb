' Serializes project records read through the global database connection into one tab-delimited
' line written to OutputStream, updating progress on the send/receive form as it goes. Module
' fields hold the project query text, per-section record counts and prebuilt section strings for
' fee schedules and budgets. fp_sendProjectdata reads those counts to decide which sections follow
' the project block, then zeroes them after writing. When isDirtyProject is set,
' fp_BuildSQLString("PROJ") runs first, before sSQLPr is tested. The outcome is reported through
' fb_DataOK.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports Microsoft.VisualBasic.Compatibility
Imports System.IO
Partial Module mdlGproc

	''' <summary>
	''' Query text run against cnGlobal; an empty value skips the whole project send.
	''' </summary>
	Public sSQLPr As String
	''' <summary>
	''' rsPRCount gates the send and is the progress total. The fee-schedule and budget counts
	''' decide which prebuilt sections are appended. All of them are zeroed after a successful
	''' write.
	''' </summary>
	Public rsPRCount As Long
	Public rsFSPRcount As Long
	Public rsFSDCount As Long
	Public rsEFSPRcount As Long
	Public rsEFSDCount As Long
	Public rsBudgetCount As Long
	Public rsBudgetACount As Long
	Public rsBudgetECount As Long
	''' <summary>
	''' Section strings joined into the output line. MyDataProject is rebuilt on every send; the
	''' others are appended as they stand.
	''' </summary>
	Public MyDataProject As String
	Public MyDataFeeSchedule As String
	Public MyDataFeeSchDetail As String
	Public MyDataEFeeSchedule As String
	Public MyDataEFeeSchDetail As String
	Public MyDataBudget As String
	Public MyDataBudgetActivity As String
	Public MyDataBudgetExpense As String
	Public isDirtyProject As Boolean

	''' <summary>
	''' Sends only when there is query text, the project checkbox is unchecked and rsPRCount is
	''' positive. Each row read adds its fields to MyDataProject, which is then joined with the
	''' fee-schedule and budget strings and written as one line.
	''' </summary>
	Public Sub fp_sendProjectdata(ByRef objProg As frmSendReceive)

		On Error GoTo L0
		Dim cmd As OleDbCommand = Nothing
		Dim reader As OleDbDataReader = Nothing

		If isDirtyProject Then
			fp_BuildSQLString("PROJ")
		End If

		If sSQLPr <> "" And frmMainUpdate.DefInstance.ChkProject.CheckState = System.Windows.Forms.CheckState.Unchecked AndAlso rsPRCount > 0 Then
			iCount = 0
			Dim drRows() As DataRow
			Dim strData As String
			cmd = New OleDbCommand(sSQLPr, mdlGMain.cnGlobal)
			reader = cmd.ExecuteReader()

			MyDataProject = ""
			' Every field, including the first of each row, is prefixed by a tab. Rows therefore
			' follow one another inside the <P> … <P/> block with no separator of their own.
			MyDataProject += vbTab & "<P>"

			While reader.Read()
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
				MyDataProject += vbTab & reader("ProjectID") & ""
				MyDataProject += vbTab & reader("ParentProjectID") & ""
				MyDataProject += vbTab & reader("ProjectCode") & ""
				MyDataProject += vbTab & reader("ProjectPhase") & ""
				MyDataProject += vbTab & reader("ProjectName") & ""
				MyDataProject += vbTab & reader("ProjectStreet") & ""
				MyDataProject += vbTab & reader("ProjectStreet2") & ""
				MyDataProject += vbTab & reader("ProjectCity") & ""
				MyDataProject += vbTab & reader("ProjectState") & ""
				MyDataProject += vbTab & reader("ProjectZip") & ""
				MyDataProject += vbTab & reader("ClientID") & ""
				MyDataProject += vbTab & reader("EmployeeID") & ""
				MyDataProject += vbTab & reader("ProjectStatus") & ""
				MyDataProject += vbTab & reader("ProjectConType") & ""
				' The contract amount is scaled only when the multiplier text is present and the
				' amount is not null. Because Option Strict is Off, the text converts implicitly:
				' 1000 with multiplier "1.5" writes 1500. Otherwise the raw value is written.
				If frmMainUpdate.DefInstance.txtCurMulProj.Text = "" Then
					MyDataProject += vbTab & reader("ProjectConAmt")
				ElseIf Not IsDBNull(reader("ProjectConAmt")) Then
					MyDataProject += vbTab & reader("ProjectConAmt") * frmMainUpdate.DefInstance.txtCurMulProj.Text
				Else
					MyDataProject += vbTab & reader("ProjectConAmt")
				End If
				MyDataProject += vbTab & reader("ProjectStartDate")
				MyDataProject += vbTab & reader("ProjectIRateDays")
				MyDataProject += vbTab & reader("MainServiceTax")
				MyDataProject += vbTab & reader("MainExpenseTax")
				MyDataProject += vbTab & reader("Joint_Invoice")
				MyDataProject += vbTab & reader("Email_Invoice")
				MyDataProject += vbTab & reader("ACRateSwitch")
				MyDataProject += vbTab & reader("Use_ACfromBudgetOnly")
				MyDataProject += vbTab & reader("Use_ECfromBudgetOnly")
				MyDataProject += vbTab & reader("Use_EmpfromBudgetOnly")
				MyDataProject += vbTab & reader("SkipTEEVal")
				MyDataProject += vbTab & reader("SkipELEval")
				MyDataProject += vbTab & reader("PreventTEEL")
				MyDataProject += vbTab & reader("StopatLimit")
				MyDataProject += vbTab & reader("ProjectRecurrExpFlag")
				MyDataProject += vbTab & reader("ProjectIsPhase")
				MyDataProject += vbTab & reader("FSID")
				MyDataProject += vbTab & reader("QBLinkID")
				MyDataProject += vbTab & reader("FSExpID")
				MyDataProject += vbTab & reader("BudgetID")
				MyDataProject += vbTab & reader("AutoApproveTE")
				MyDataProject += vbTab & reader("AutoApproveEL")
				MyDataProject += vbTab & reader("SendInvToContact")
				MyDataProject += vbTab & reader("PercentComplete")

				' Terms and currency are written as display values from the cached g_dsTC tables,
				' not as IDs. TermID 7 gives the filter TermID='7' and writes the first match's
				' Name. When nothing matches, a bare tab is still appended so the column count
				' stays fixed.
				drRows = g_dsTC.Tables("TERMS").Select("TermID='" & reader("TermID").ToString() & "'")
				If drRows.Length > 0 Then
					MyDataProject = MyDataProject & vbTab & drRows(0)("Name").ToString() & ""
				Else
					MyDataProject += vbTab
				End If

				drRows = g_dsTC.Tables("CURRENCY").Select("CurrencyID='" & reader("CurrencyID").ToString() & "'")
				If drRows.Length > 0 Then
					MyDataProject = MyDataProject & vbTab & drRows(0)("Country").ToString() & ""
				Else
					MyDataProject += vbTab
				End If

				' A checked chkMemoPL sends an empty memo column instead of the memo text.
				If Not frmMainUpdate.DefInstance.chkMemoPL.Checked Then
					MyDataProject += vbTab & reader("ProjectMemo") & "".Replace("'", "''")
				Else
					MyDataProject += vbTab
				End If

				MyDataProject += vbTab & reader("ContractLaborAmount")
				MyDataProject += vbTab & reader("ContractExpAmount")
				MyDataProject += vbTab & reader("ProjectCountry")
				MyDataProject += vbTab & reader("FSID2")
				MyDataProject += vbTab & reader("ProjectConSettlementPercent")
				MyDataProject += vbTab & reader("ProjectOther1")
				MyDataProject += vbTab & reader("ProjectOther2")
				MyDataProject += vbTab & reader("ProjectOther3")
				MyDataProject += vbTab & reader("ProjectOther4")
				MyDataProject += vbTab & reader("ProjectOther5")
				MyDataProject += vbTab & reader("ProjectPONum")
				MyDataProject += vbTab & reader("DueDate")
				MyDataProject += vbTab & reader("ProjectBillSchedFreq")
				MyDataProject += vbTab & reader("ProjectBillSchedRecurrAmt")
				' A null trigger type blanks both the type and the value columns, so two columns
				' are written either way.
				If reader("DelayFSTriggerType") IsNot System.DBNull.Value Then
					MyDataProject += vbTab & reader("DelayFSTriggerType")
					MyDataProject += vbTab & reader("DelayFSTriggerValue")
				Else
					MyDataProject += vbTab
					MyDataProject += vbTab
				End If
				MyDataProject += vbTab & reader("MessageOnInvoice")
				MyDataProject += vbTab & reader("UseProjectMemoOnInv")
				MyDataProject += vbTab & reader("StopatCtrlHrs")
				MyDataProject += vbTab & reader("StopatCtrlExp")
				MyDataProject += vbTab & reader("AlwaysInBR")
				MyDataProject += vbTab & reader("NoTax")
				MyDataProject += vbTab & reader("ProjectIRate")
				MyDataProject += vbTab & reader("MSTNoItemTax")
				MyDataProject += vbTab & reader("METNoItemTax")
				MyDataProject += vbTab & reader("ExpPartofContract")
				MyDataProject += vbTab & reader("InvPrefix")
				MyDataProject += vbTab & reader("InvNum")
				MyDataProject += vbTab & reader("InvPostFix")
				MyDataProject += vbTab & reader("RetainagePercent")
				MyDataProject += vbTab & reader("MaxRetainageAmt")
				MyDataProject += vbTab & reader("FixedFee")
				MyDataProject += vbTab & reader("FixedFeePercentage")

				' The progress bar value equals the number of rows written so far, measured
				' against rsPRCount.
				iCount = iCount + 1
				objProg.UltraLabel1.Text = "Writing Project " & CStr(iCount) & " of " & CStr(rsPRCount)
				objProg.UltraProgressBar1.Value = iCount
				objProg.Refresh()
				System.Windows.Forms.Application.DoEvents()
			End While

			MyDataProject += vbTab & "<P/>"

			' Fee-schedule sections are included when either the regular or the expense
			' fee-schedule count is positive. Budget sections come last, and only when
			' rsBudgetCount is positive.
			If rsFSPRcount > 0 Or rsEFSPRcount > 0 Then
				strData = MyDataProject & "" & MyDataFeeSchedule & "" & MyDataFeeSchDetail & "" & MyDataEFeeSchedule & "" & MyDataEFeeSchDetail
				If rsBudgetCount > 0 Then
					strData = strData & "" & MyDataBudget & "" & MyDataBudgetActivity & "" & MyDataBudgetExpense
				End If
			Else
				strData = MyDataProject
				If rsBudgetCount > 0 Then
					strData = strData & "" & MyDataBudget & "" & MyDataBudgetActivity & "" & MyDataBudgetExpense
				End If
			End If

			' The entire assembled text, project block plus any appended sections, goes out as a
			' single line.
			OutputStream.WriteLine(strData)

			reader.Close()
			reader = Nothing
			cmd.Dispose()
			cmd = Nothing

			' Zeroing rsPRCount means a later call skips the send until the counts are set again.
			rsPRCount = 0
			rsFSPRcount = 0
			rsFSDCount = 0
			rsEFSDCount = 0
			rsEFSPRcount = 0
			rsBudgetCount = 0
			rsBudgetACount = 0
			rsBudgetECount = 0
		End If

		' Also reached when the gating condition skipped the send, so fb_DataOK is True in that
		' case too.
		fb_DataOK = True
		Exit Sub

L0:
		' On any runtime error the open reader and command are released, the error number is
		' shown, and fb_DataOK is set False.
		If reader IsNot Nothing Then reader.Close()
		If cmd IsNot Nothing Then cmd.Dispose()
		MsgBox("Error No: " & CStr(Err.Number) & " Occurred in Sending Project Information. ", MsgBoxStyle.OkOnly, "Error")
		fb_DataOK = False

	End Sub

End Module
