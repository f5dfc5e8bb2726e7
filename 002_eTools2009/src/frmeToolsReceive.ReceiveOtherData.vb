' Imports one received eTools data file. The whole file is read into gs_NetString. Each tagged
' section, such as the text between <EV> and <EV/>, is cut out, split on tab characters into a
' form-level array, and handed to a matching fp_Receive... routine. Sections are handled in a
' fixed order: employees/vendors and their groups, activity codes and groups, accounts, expense
' codes and groups, clients and contacts, fee schedules, budgets, projects, control and allocation
' data, and terms. After each called routine its result flag is checked, and a False flag stops
' the import with a message. The Finally block then closes the status window and shows the
' navigator again, and when any listed section was found the file is marked as imported and may be
' deleted.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Public Class frmeToolsReceive
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' sFile is a bare file name resolved against File1.Path. Each fp_Receive... call passes only
	''' the status form, so a section's data reaches it through the shared MyData* strings and
	''' arrays and the *Total_Records counts. Those must be filled before the call, and they keep
	''' their values from one section to the next.
	''' </summary>
	Public Sub fp_ReceiveeUpdate(ByVal sFile As String)
		' The status window is created before the Try so that the Finally block can close it on
		' every exit path, including an exception thrown while reading the file.
		Dim w_frmSendReceive As New frmSendReceive
		Dim TR As System.IO.StreamReader
		Dim iSBegin, iSEnd As Integer
		Dim iTERPos, iTERPBegin As Integer
		Dim iConpos, iConBegin As Integer
		Dim iactpos, iactBegin As Integer
		Dim iActGBegin, iActGEnd As Integer
		Dim iActGDBegin, iActGDEnd As Integer
		Dim ilabpos, ilabBegin As Integer
		Dim ibudbapos, ibudbaBegin As Integer
		Dim ibudbepos, ibudbeBegin As Integer
		Dim iSFSBegin, iSFSend, iSFSDBegin, iSFSDEnd As Integer
		Dim iEFSBegin, iEFSend, iEFSDBegin, iEFSDEnd As Integer
		Dim iprcpos, iprcBegin As Integer
		Dim ipccpos, ipccBegin As Integer
		Dim iCLIBegin, iCliEnd As Integer
		Dim iCLICOntBegin, iCLICOntEnd As Integer
		Dim iEMPBegin, iEmpEnd As Integer
		Dim iECAIBegin, iECAIEnd As Integer
		Dim iEVBegin, iEVEnd As Integer
		Dim iEVGrBegin, iEVGrEnd As Integer
		Dim iEVGrDBegin, iEVGrDEnd As Integer
		Dim iECpos, iECBegin As Integer
		Dim iEAIpos, iEAIBegin As Integer
		Dim iXCTBegin, iXCTEnd, iEXTDBegin, iEXTDEnd As Integer
		
		
		Try
			sFileName = File1.Path
			' The path separator is added only when missing. For example, "C:\In" with "x.txt"
			' gives "C:\In\x.txt", while "C:\" gives "C:\x.txt".
			If VB.Right(sFileName, 1) <> "\" Then
				sFileName = File1.Path & "\" & sFile
			Else
				sFileName = File1.Path & sFile
			End If
			' Encoding.Default uses the system's default code page. The same encoding is used
			' later when the import marker is appended, so the added text is written the same way
			' as the text read here.
			TR = New System.IO.StreamReader(sFileName, System.Text.Encoding.Default)
			' Every section below is located by searching this one string with InStr. That returns
			' the first occurrence of a tag, so a repeated tag is only read once. Sections can
			' appear in any order in the file.
			gs_NetString = TR.ReadToEnd
			TR.Close()
			
			'----------------------------------
			'        Send Receive Form
			'----------------------------------
			frmNavigator.DefInstance.Visible = False
			'Display the Send/Receive Status form
			
			w_frmSendReceive.PictureBox1.Visible = False
			w_frmSendReceive.PictureBox2.Visible = True
			w_frmSendReceive.UltraLabel2.Text = w_frmSendReceive.UltraLabel2.Text & gs_DBName
			w_frmSendReceive.Show()
			w_frmSendReceive.Refresh()
			' Called once, after the status window is visible and before any section is parsed.
			fp_BeginReceive()
			'------------------------------------
			
			
			'-----------------------------
			'     Employees & Vendors
			'       Presently EV
			'-----------------------------
			iSBegin = InStr(gs_NetString, "<S>")
			' InStr returns 0 when a tag is absent, so each section is processed only when its
			' opening tag is found.
			iSEnd = InStr(gs_NetString, "<S/>")
			' This section only fills MyDataArrayS and STotal_Records; no receive routine is
			' called for it here. The budget section later assigns STotal_Records again.
			If iSBegin > 0 Then
				' The start skips the three-character tag and the one character that follows it,
				' and the length stops just before the closing tag. For example, with "<S>" at 1
				' and "<S/>" at 20, Mid takes characters 5 through 19, which is 20 - 1 - 4 = 15
				' characters.
				MyDataS = Mid(gs_NetString, (iSBegin + 4), (iSEnd - iSBegin - 4))
				If (MyDataS.Trim <> "") Then
					MyDataArrayS = Split(MyDataS, Chr(9))
					' Split yields one element per field, and this section carries 3 fields per
					' record. So 12 fields give (11 + 1) / 3 = 4 records.
					STotal_Records = ((UBound(MyDataArrayS) + 1) / 3)
				End If
			End If
			
			iEVBegin = InStr(gs_NetString, "<EV>")
			iEVEnd = InStr(gs_NetString, "<EV/>")
			If iEVBegin > 0 Then
				' The offset 5 is the four-character "<EV>" plus the one following character, the
				' same pattern as the <S> section.
				MyDataEmpVen = Mid(gs_NetString, (iEVBegin + 5), (iEVEnd - iEVBegin - 5))
				If (MyDataEmpVen.Trim <> "") Then
					MyDataArrayEV = Split(MyDataEmpVen, Chr(9))
					' Employee/vendor rows carry 55 fields each, so 110 fields count as 2 records
					' for the progress bar maximum set next.
					EVTotal_Records = ((UBound(MyDataArrayEV) + 1) / 55)
				End If
				
				w_frmSendReceive.UltraProgressBar1.Maximum = EVTotal_Records
				w_frmSendReceive.UltraLabel1.Text = "Reading..."
				
				fp_ReceiveEmpVendata(w_frmSendReceive)
				
				' Each section's flag is tested right after its routine returns. On False the
				' remaining sections are not read, and Finally still restores the windows.
				If fb_ReceiveEmpVen = False Then
					MessageBox.Show("The receive process is stopped!" & vbCrLf & "An error was encountered while receiving " & gs_Employee_CusLabels(0) & "/" & gs_Vendor_CusLabels(0) & " data.", "BillQuick eTools 2009", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Exit Sub
				End If
				
			End If
			
			'-----------------------------
			'Employee and Vendor Groups
			'-----------------------------
			iEVGrBegin = InStr(gs_NetString, "<EG>")
			iEVGrEnd = InStr(gs_NetString, "<EG/>")
			
			iEVGrDBegin = InStr(gs_NetString, "<EGD>")
			iEVGrDEnd = InStr(gs_NetString, "<EGD/>")
			
			If iEVGrBegin > 0 Then
				
				' MyDataClient is reused as scratch text by several sections, so it always holds
				' the latest section cut out.
				MyDataClient = Mid(gs_NetString, (iEVGrBegin + 5), (iEVGrEnd - iEVGrBegin - 5))
				If (MyDataClient.Trim <> "") Then
					MyDataArrayEG = Split(MyDataClient, Chr(9))
					' EVTotal_Records is reused for the group count here, at 3 fields per group
					' row.
					EVTotal_Records = ((UBound(MyDataArrayEG) + 1) / 3)
				End If
				
				' The group detail (<EGD>) is read only when the group header section <EG> exists.
				If iEVGrDBegin > 0 Then
					MyEmpGrpD = Mid(gs_NetString, (iEVGrDBegin + 6), (iEVGrDEnd - iEVGrDBegin - 6))
					If (MyEmpGrpD.Trim <> "") Then
						MyDataArrayEGD = Split(MyEmpGrpD, Chr(9))
					End If
				End If
				
				w_frmSendReceive.UltraProgressBar1.Maximum = EVTotal_Records
				w_frmSendReceive.UltraLabel1.Text = "Reading..."
				
				fp_ReceiveEmployeeGroup(w_frmSendReceive)
				
				If fp_ReceiveEmpGrp = False Then
					MessageBox.Show("The receive process is stopped!" & vbCrLf & "An error was encountered while receiving " & gs_Employee_CusLabels(0) & "/" & gs_Vendor_CusLabels(0) & " Group data.", "BillQuick eTools 2009", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Exit Sub
				End If
			End If
			
			'I. Receive Activity Codes from eTools
			iactBegin = InStr(gs_NetString, "<A>")
			iactpos = InStr(gs_NetString, "<A/>")
			If iactBegin > 0 Then
				' MyDataArrayClient is shared by the activity, account, expense code, client, fee
				' schedule and project sections. Each overwrites what the previous one left.
				MyDataClient = Mid(gs_NetString, (iactBegin + 4), (iactpos - iactBegin - 4))
				If (MyDataClient.Trim <> "") Then
					MyDataArrayClient = Split(MyDataClient, Chr(9))
					' Activity code rows carry 20 fields each.
					ATotal_Records = ((UBound(MyDataArrayClient) + 1) / 20)
				End If
				
				w_frmSendReceive.UltraProgressBar1.Maximum = ATotal_Records
				w_frmSendReceive.UltraLabel1.Text = "Reading..."
				
				fp_ReceiveActivityData(w_frmSendReceive)
				
				If fb_ReceiveActivity = False Then
					MessageBox.Show("The receive process is stopped!" & vbCrLf & "An error was encountered while receiving " & gs_ActivityCode_CusLabels(0) & " data.", "BillQuick eTools 2009", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Exit Sub
				End If
			End If
			
			iActGBegin = InStr(gs_NetString, "<AG>")
			iActGEnd = InStr(gs_NetString, "<AG/>")
			
			iActGDBegin = InStr(gs_NetString, "<AGD>")
			iActGDEnd = InStr(gs_NetString, "<AGD/>")
			
			' The <AG> section alone only fills MyDataArrayAG and ATotal_Records. The group
			' routine is called only when the <AGD> detail section is present.
			If iActGBegin > 0 Then
				MyDataClient = Mid(gs_NetString, (iActGBegin + 5), (iActGEnd - iActGBegin - 5))
				If (MyDataClient.Trim <> "") Then
					MyDataArrayAG = Split(MyDataClient, Chr(9))
					' Activity group rows carry 2 fields each.
					ATotal_Records = ((UBound(MyDataArrayAG) + 1) / 2)
				End If
			End If
			If iActGDBegin > 0 Then
				MyActGrpD = Mid(gs_NetString, (iActGDBegin + 6), (iActGDEnd - iActGDBegin - 6))
				If (MyActGrpD.Trim <> "") Then
					MyDataArrayAGD = Split(MyActGrpD, Chr(9))
				End If
				
				w_frmSendReceive.UltraProgressBar1.Maximum = ATotal_Records
				w_frmSendReceive.UltraLabel1.Text = "Reading..."
				
				fp_ReceiveActivityGroup(w_frmSendReceive)
				
				If fp_ReceiveActGrp = False Then
					MessageBox.Show("The receive process is stopped!" & vbCrLf & "An error was encountered while receiving " & gs_ActivityCode_CusLabels(0) & " Group data.", "BillQuick eTools 2009", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Exit Sub
				End If
			End If
			
			'III. Receive Accounts from eTools
			iConBegin = InStr(gs_NetString, "<ACC>")
			iConpos = InStr(gs_NetString, "<ACC/>")
			If iConBegin > 0 Then
				MyDataClient = Mid(gs_NetString, (iConBegin + 6), (iConpos - iConBegin - 6))
				' The array is emptied first, so that a blank <ACC> section passes no fields
				' rather than the activity fields still held in MyDataArrayClient.
				MyDataArrayClient = New String() {}
				If (MyDataClient.Trim <> "") Then
					MyDataArrayClient = Split(MyDataClient, Chr(9))
					
				End If
				
				' No progress maximum is set for accounts, so the bar keeps the maximum from the
				' previous section.
				w_frmSendReceive.UltraLabel1.Text = "Reading..."
				
				fp_ReceiveAccountsData(w_frmSendReceive)
				
				If fb_ReceiveAccounts = False Then
					MessageBox.Show("The receive process is stopped!" & vbCrLf & "An error was encountered while receiving Accounts data.", "eTools 2009", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Exit Sub
				End If
			End If
			
			'IV. Receive Expense Codes from eTools
			iECBegin = InStr(gs_NetString, "<E>")
			iECpos = InStr(gs_NetString, "<E/>")
			If iECBegin > 0 Then
				MyDataClient = Mid(gs_NetString, (iECBegin + 4), (iECpos - iECBegin - 4))
				' The array is emptied for the same reason as in the accounts section, so a blank
				' expense section carries nothing over.
				MyDataArrayClient = New String() {}
				If (MyDataClient.Trim <> "") Then
					MyDataArrayClient = Split(MyDataClient, Chr(9))
					' Expense code rows carry 20 fields each.
					ETotal_Records = ((UBound(MyDataArrayClient) + 1) / 20)
				End If
				
				w_frmSendReceive.UltraProgressBar1.Maximum = ETotal_Records
				w_frmSendReceive.UltraLabel1.Text = "Reading..."
				
				fp_ReceiveExpenseData(w_frmSendReceive)
				
				If fb_ReceiveExpense = False Then
					MessageBox.Show("The receive process is stopped!" & vbCrLf & "An error was encountered while receiving " & gs_ExpenseCode_CusLabels(0) & " data.", "BillQuick eTools 2009", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Exit Sub
				End If
			End If
			
			'Import Expense Groups
			
			iXCTBegin = InStr(gs_NetString, "<XG>")
			iXCTEnd = InStr(gs_NetString, "<XG/>")
			
			iEXTDBegin = InStr(gs_NetString, "<XGD>")
			iEXTDEnd = InStr(gs_NetString, "<XGD/>")
			
			If iXCTBegin > 0 Then
				' The offset 5 is the four-character "<XG>" plus one.
				MyDataClient = Mid(gs_NetString, (iXCTBegin + 5), (iXCTEnd - iXCTBegin - 5))
				If (MyDataClient.Trim <> "") Then
					MyDataArrayXG = Split(MyDataClient, Chr(9))
					' Expense group rows carry 2 fields each, and the count reuses ETotal_Records.
					ETotal_Records = ((UBound(MyDataArrayXG) + 1) / 2)
				End If
				
				If iEXTDBegin > 0 Then
					' The detail tag "<XGD>" is five characters, hence the offset of 6.
					MyXctGrpD = Mid(gs_NetString, (iEXTDBegin + 6), (iEXTDEnd - iEXTDBegin - 6))
					If (MyXctGrpD.Trim <> "") Then
						MyDataArrayXGD = Split(MyXctGrpD, Chr(9))
					End If
					
				End If
				
				w_frmSendReceive.UltraProgressBar1.Maximum = ETotal_Records
				w_frmSendReceive.UltraLabel1.Text = "Reading..."
				
				fp_ReceiveExpenseGroup(w_frmSendReceive)
				
				If fp_ReceiveXctGrp = False Then
					MessageBox.Show("The receive process is stopped!" & vbCrLf & "An error was encountered while receiving " & gs_ExpenseCode_CusLabels(0) & " Group data.", "BillQuick eTools 2009", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Exit Sub
				End If
				
			End If
			
			'V. Receive Client data from eTools
			iCLIBegin = InStr(gs_NetString, "<C>")
			iCliEnd = InStr(gs_NetString, "<C/>")
			If iCLIBegin > 0 Then
				MyDataClient = Mid(gs_NetString, (iCLIBegin + 4), (iCliEnd - iCLIBegin - 4))
				' The array is emptied so a blank client section does not reuse the expense code
				' fields.
				MyDataArrayClient = New String() {}
				If (MyDataClient.Trim <> "") Then
					MyDataArrayClient = Split(MyDataClient, Chr(9))
					' Client rows carry 36 fields each, so 72 fields count as 2 records.
					CTotal_Records = ((UBound(MyDataArrayClient) + 1) / 36)
				End If
				
				w_frmSendReceive.UltraProgressBar1.Maximum = CTotal_Records
				w_frmSendReceive.UltraLabel1.Text = "Reading..."
				
				fp_ReceiveClientData(w_frmSendReceive)
				
				If fb_ReceiveClient = False Then
					MessageBox.Show("The receive process is stopped!" & vbCrLf & "An error was encountered while receiving " & gs_Client_CusLabels(0) & " data.", "BillQuick eTools 2009", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Exit Sub
				End If
				
			End If
			
			'********************VI. Receive Client Contacts from eTools
			iCLICOntBegin = InStr(gs_NetString, "<CC>")
			iCLICOntEnd = InStr(gs_NetString, "<CC/>")
			If iCLICOntBegin > 0 Then
				MyDataClient = Mid(gs_NetString, (iCLICOntBegin + 5), (iCLICOntEnd - iCLICOntBegin - 5))
				If (MyDataClient.Trim <> "") Then
					MyDataArrayCliContact = Split(MyDataClient, Chr(9))
					' Client contact rows carry 23 fields each. The count reuses CTotal_Records.
					CTotal_Records = ((UBound(MyDataArrayCliContact) + 1) / 23)
				End If
				
				w_frmSendReceive.UltraProgressBar1.Maximum = CTotal_Records
				w_frmSendReceive.UltraLabel1.Text = "Reading..."
				
				fp_ReceiveClientContact(w_frmSendReceive)
				
				If fb_ReceiveCliContact = False Then
					MessageBox.Show("The receive process is stopped!" & vbCrLf & "An error was encountered while receiving " & gs_Client_CusLabels(0) & " Contact data.", "BillQuick eTools 2009", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Exit Sub
				End If
				
			End If
			'*************************C. FeeSchedule
			
			iSFSBegin = InStr(gs_NetString, "<F>")
			iSFSend = InStr(gs_NetString, "<F/>")
			
			iSFSDBegin = InStr(gs_NetString, "<FD>")
			iSFSDEnd = InStr(gs_NetString, "<FD/>")
			
			If iSFSBegin > 0 Then
				MyDataClient = Mid(gs_NetString, (iSFSBegin + 4), (iSFSend - iSFSBegin - 4))
				' The array is emptied so a blank fee schedule section does not reuse the client
				' fields.
				MyDataArrayClient = New String() {}
				If (MyDataClient.Trim <> "") Then
					MyDataArrayClient = Split(MyDataClient, Chr(9))
					' Fee schedule header rows carry 4 fields each. The detail fields from <FD>
					' are split separately and not counted.
					SFSTotal_Records = ((UBound(MyDataArrayClient) + 1) / 4)
				End If
				
				If iSFSDBegin > 0 Then
					' "<FD>" is four characters, hence the offset of 5.
					MyFsdet = Mid(gs_NetString, (iSFSDBegin + 5), (iSFSDEnd - iSFSDBegin - 5))
					If (MyFsdet.Trim <> "") Then
						MyFsDetails = Split(MyFsdet, Chr(9))
					End If
				End If
				
				w_frmSendReceive.UltraProgressBar1.Maximum = SFSTotal_Records
				w_frmSendReceive.UltraLabel1.Text = "Reading..."
				
				fp_receivefeescheduledata(w_frmSendReceive)
				
				If fb_ReceiveFeeSchedule = False Then
					MessageBox.Show("The receive process is stopped!" & vbCrLf & "An error was encountered while receiving FeeSchedule data.", "BillQuick eTools 2009", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Exit Sub
				End If
				
			End If
			
			'XI.B. ExpenseEscalate from eTools
			
			iEFSBegin = InStr(gs_NetString, "<EF>")
			iEFSend = InStr(gs_NetString, "<EF/>")
			
			iEFSDBegin = InStr(gs_NetString, "<EFD>")
			iEFSDEnd = InStr(gs_NetString, "<EFD/>")
			
			If iEFSBegin > 0 Then
				MyDataClient = Mid(gs_NetString, (iEFSBegin + 5), (iEFSend - iEFSBegin - 5))
				If (MyDataClient.Trim <> "") Then
					MyDataArrayEFS = Split(MyDataClient, Chr(9))
					' Expense fee schedule header rows also carry 4 fields each. The <EFD> detail
					' is read only inside this branch.
					EFSTotal_Records = ((UBound(MyDataArrayEFS) + 1) / 4)
				End If
				
				If iEFSDBegin > 0 Then
					MyEFsdet = Mid(gs_NetString, (iEFSDBegin + 6), (iEFSDEnd - iEFSDBegin - 6))
					If (MyEFsdet.Trim <> "") Then
						MyEFsdetails = Split(MyEFsdet, Chr(9))
					End If
				End If
				
				w_frmSendReceive.UltraProgressBar1.Maximum = EFSTotal_Records
				w_frmSendReceive.UltraLabel1.Text = "Reading..."
				
				fp_receiveEfeescheduledata(w_frmSendReceive)
				
				If fb_ReceiveEFeeSchedule = False Then
					MessageBox.Show("The receive process is stopped!" & vbCrLf & "An error was encountered while receiving ExpenseFeeSchedule data.", "BillQuick eTools 2009", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Exit Sub
				End If
			End If
			
			'------------------------------------------------
			'                XVI. BUDGETS
			'------------------------------------------------
			'R. Receive Budgets from eTools
			ilabBegin = InStr(gs_NetString, "<B>")
			ilabpos = InStr(gs_NetString, "<B/>")
			
			ibudbaBegin = InStr(gs_NetString, "<BA>")
			ibudbapos = InStr(gs_NetString, "<BA/>")
			
			ibudbeBegin = InStr(gs_NetString, "<BE>")
			ibudbepos = InStr(gs_NetString, "<BE/>")
			' The <BA> and <BE> detail sections are read only when the <B> header section exists.
			If ilabBegin > 0 Then
				MyBudDet = Mid(gs_NetString, (ilabBegin + 4), (ilabpos - ilabBegin - 4))
				If (MyBudDet.Trim <> "") Then
					MyDataBudget = Split(MyBudDet, Chr(9))
					' Budget rows carry 9 fields each, and the count reuses STotal_Records.
					STotal_Records = ((UBound(MyDataBudget) + 1) / 9)
				End If
				If ibudbaBegin > 0 Then
					MyBudDetA = Mid(gs_NetString, (ibudbaBegin + 5), (ibudbapos - ibudbaBegin - 5))
					If (MyBudDetA.Trim <> "") Then
						MyDataBudgetA = Split(MyBudDetA, Chr(9))
					End If
				End If
				If ibudbeBegin > 0 Then
					MyBudDetE = Mid(gs_NetString, (ibudbeBegin + 5), (ibudbepos - ibudbeBegin - 5))
					If (MyBudDetE.Trim <> "") Then
						MyDataBudgetE = Split(MyBudDetE, Chr(9))
					End If
				End If
				
				w_frmSendReceive.UltraProgressBar1.Maximum = STotal_Records
				w_frmSendReceive.UltraLabel1.Text = "Reading..."
				
				fp_ReceiveBudgetDetails(w_frmSendReceive)
				
				If fb_ReceiveBudgets = False Then
					MessageBox.Show("The receive process is stopped!" & vbCrLf & "An error was encountered while receiving " & gs_Budget_Cuslabels(0) & " data.", "BillQuick eTools 2009", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Exit Sub
				End If
				
			End If
			
			'----------------------------------------------------
			'            VII. Receive Project from eTools
			'----------------------------------------------------
			iprcBegin = InStr(gs_NetString, "<P>")
			iprcpos = InStr(gs_NetString, "<P/>")
			If iprcBegin > 0 Then
				MyDataClient = Mid(gs_NetString, (iprcBegin + 4), (iprcpos - iprcBegin - 4))
				' The array is emptied so a blank project section does not reuse the fee schedule
				' fields.
				MyDataArrayClient = New String() {}
				If (MyDataClient.Trim <> "") Then
					MyDataArrayClient = Split(MyDataClient, Chr(9))
					' Project rows carry 73 fields each, so 146 fields count as 2 records.
					PTotal_Records = ((UBound(MyDataArrayClient) + 1) / 73)
				End If
				
				w_frmSendReceive.UltraProgressBar1.Maximum = PTotal_Records
				w_frmSendReceive.UltraLabel1.Text = "Reading..."
				
				fp_receiveProjectdata(w_frmSendReceive)
				
				If fb_ReceiveProject = False Then
					MessageBox.Show("The receive process is stopped!" & vbCrLf & "An error was encountered while receiving " & gs_Project_CusLabels(0) & " data.", "BillQuick eTools 2009", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Exit Sub
				End If
			End If
			
			'VIII. Receive Project Control from eTools
			
			ipccBegin = InStr(gs_NetString, "<PC>")
			ipccpos = InStr(gs_NetString, "<PC/>")
			' "<PC>" is four characters, so a difference of 5 means exactly one character lies
			' between the tags. In that case the whole section, including its receive routine, is
			' bypassed. When both tags are absent the difference is 0, and the test below handles
			' it instead.
			If (ipccpos - ipccBegin) = 5 Then
				GoTo SkipProjectControl
			End If
			If ipccBegin > 0 Then
				MyDataPC = Mid(gs_NetString, (ipccBegin + 5), (ipccpos - ipccBegin - 5))
				If (MyDataPC.Trim <> "") Then
					MyDataArrayPC = Split(MyDataPC, Chr(9))
					' Project control rows carry 5 fields each.
					PCTotal_Records = ((UBound(MyDataArrayPC) + 1) / 5)
				End If
				w_frmSendReceive.UltraProgressBar1.Maximum = PCTotal_Records
				w_frmSendReceive.UltraLabel1.Text = "Reading..."
				
				fp_ReceiveProjectControl(w_frmSendReceive)
				
				If fb_ReceiveProjCtn = False Then
					MessageBox.Show("The receive process is stopped!" & vbCrLf & "An error was encountered while receiving " & gs_Project_CusLabels(0) & " Control data.", "BillQuick eTools 2009", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Exit Sub
				End If
			End If
SkipProjectControl: 
			' Allocate items reuse MyDataPC, MyDataArrayPC and PCTotal_Records from project
			' control. The same one-character test skips an empty "<AI>" section.
			iEAIBegin = InStr(gs_NetString, "<AI>")
			iEAIpos = InStr(gs_NetString, "<AI/>")
			If (iEAIpos - iEAIBegin) = 5 Then
				GoTo SkipProjectAllocateItems
			End If
			If iEAIBegin > 0 Then
				MyDataPC = Mid(gs_NetString, (iEAIBegin + 5), (iEAIpos - iEAIBegin - 5))
				MyDataArrayPC = New String() {}
				If (MyDataPC.Trim <> "") Then
					MyDataArrayPC = Split(MyDataPC, Chr(9))
					' Allocate item rows carry 6 fields each.
					PCTotal_Records = ((UBound(MyDataArrayPC) + 1) / 6)
				End If
				w_frmSendReceive.UltraProgressBar1.Maximum = PCTotal_Records
				w_frmSendReceive.UltraLabel1.Text = "Reading..."
				
				fp_ReceiveAllocateItems(w_frmSendReceive)
				
				' The result of the allocate items routine is read from fb_ReceiveProjCtn, the
				' same flag tested after project control.
				If fb_ReceiveProjCtn = False Then
					MessageBox.Show("The receive process is stopped!" & vbCrLf & "An error was encountered while receiving " & gs_Project_CusLabels(0) & " Control Allocate Items.", "BillQuick eTools 2009", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Exit Sub
				End If
			End If
SkipProjectAllocateItems: 
			'Receive Employeee Control
			iEmpBegin = InStr(gs_NetString, "<EC>")
			iEmpEnd = InStr(gs_NetString, "<EC/>")
			' An empty "<EC>" section, with one character between four-character tags, is bypassed
			' the same way.
			If (iEmpEnd - iEmpBegin) = 5 Then
				GoTo SkipEmployeeControl
			End If
			If iEmpBegin > 0 Then
				MyDataEC = Mid(gs_NetString, (iEmpBegin + 5), (iEmpEnd - iEmpBegin - 5))
				If (MyDataEC.Trim <> "") Then
					MyDataArrayEC = Split(MyDataEC, Chr(9))
					' Employee control rows carry 5 fields each.
					ECTotal_Records = ((UBound(MyDataArrayEC) + 1) / 5)
				End If
				
				w_frmSendReceive.UltraProgressBar1.Maximum = ECTotal_Records
				w_frmSendReceive.UltraLabel1.Text = "Reading..."
				
				fp_ReceiveEmployeeControl(w_frmSendReceive)
				
				If fb_ReceiveEmpCtn = False Then
					MessageBox.Show("The receive process is stopped!" & vbCrLf & "An error was encountered while receiving " & gs_Employee_CusLabels(0) & " Control data.", "BillQuick eTools 2009", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Exit Sub
				End If
				
				' When fb_MissingProj is set the import ends here without a message of its own.
				' Finally still closes the status window.
				If fb_MissingProj = True Then
					Exit Sub
				End If
			End If
SkipEmployeeControl: 
			'VIII. Receive Employeee Control Alloc
			iECAIBegin = InStr(gs_NetString, "<EAI>")
			iECAIEnd = InStr(gs_NetString, "<EAI/>")
			' "<EAI>" is 5 characters, so a difference of 6 means exactly one character separates
			' the tags and the section has no fields.
			If (iECAIEnd - iECAIBegin) = 6 Then
				GoTo SkipEmployeeAllocateItems
			End If
			If iECAIBegin > 0 Then
				' Employee allocate items reuse MyDataEC, MyDataArrayEC and ECTotal_Records from
				' employee control.
				MyDataEC = Mid(gs_NetString, (iECAIBegin + 6), (iECAIEnd - iECAIBegin - 6))
				MyDataArrayEC = New String() {}
				If (MyDataEC.Trim <> "") Then
					MyDataArrayEC = Split(MyDataEC, Chr(9))
					' Employee allocate item rows carry 6 fields each.
					ECTotal_Records = ((UBound(MyDataArrayEC) + 1) / 6)
				End If
				
				w_frmSendReceive.UltraProgressBar1.Maximum = ECTotal_Records
				w_frmSendReceive.UltraLabel1.Text = "Reading..."
				
				fp_ReceiveECAllocateItems(w_frmSendReceive)
				
				If fb_ReceiveEmpCtn = False Then
					MessageBox.Show("The receive process is stopped!" & vbCrLf & "An error was encountered while receiving " & gs_Employee_CusLabels(0) & " Control Allocate Items.", "BillQuick eTools 2009", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Exit Sub
				End If
			End If
SkipEmployeeAllocateItems: 
			
			'XVI. Receive Terms from eTools
			iTERPBegin = InStr(gs_NetString, "<TER>")
			iTERPos = InStr(gs_NetString, "<TER/>")
			If iTERPBegin > 0 Then
				' "<TER>" is five characters, hence the offset of 6.
				MyDataTER = Mid(gs_NetString, (iTERPBegin + 6), (iTERPos - iTERPBegin - 6))
				If (MyDataTER.Trim <> "") Then
					MyDataArrayTER = Split(MyDataTER, Chr(9))
					' Term rows carry 3 fields each.
					TERTotal_Records = ((UBound(MyDataArrayTER) + 1) / 3)
				End If
				
				w_frmSendReceive.UltraProgressBar1.Maximum = TERTotal_Records
				w_frmSendReceive.UltraLabel1.Text = "Reading..."
				
				fp_ReceiveTerms(w_frmSendReceive)
				
				If fb_ReceiveTerms = False Then
					MessageBox.Show("The receive process is stopped!" & vbCrLf & "An error was encountered while receiving Terms data.", "BillQuick eTools 2009", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Exit Sub
				End If
				
			End If
			
			' When none of the listed opening tags was found, the file is reported as holding no
			' valid data. It is neither marked as imported nor offered for deletion.
			If ipccBegin = 0 And iECBegin = 0 And iactBegin = 0 And iprcBegin = 0 And ilabBegin = 0 And
				ibudbaBegin = 0 And ibudbeBegin = 0 And iEFSBegin = 0 And iEFSDBegin = 0 And iSFSBegin = 0 And
				iSFSDBegin = 0 And iCLIBegin = 0 And iXCTBegin = 0 And iEXTDBegin = 0 And iActGBegin = 0 And
				iActGDBegin = 0 And iEVGrBegin = 0 And iEVGrDBegin = 0 And iSBegin = 0 And iEVBegin = 0 And
				iTERPBegin = 0 And iEAIBegin = 0 And iEmpBegin = 0 And iECAIBegin = 0 Then
				MessageBox.Show("The attachment did not have any valid data!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
				
				' The preview box is updated so the user sees the result without reopening the
				' file.
				txtPreview.Text = "Corrupt File! Please delete..."
			Else
				'      Display Message
				MessageBox.Show("Other Data Transferred As Per Data Receive Rules!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Dim objWriter As IO.StreamWriter
				
				'Mark the file as imported unless it was marked previously.
				objWriter = New IO.StreamWriter(sFileName, True, System.Text.Encoding.Default)
				' The search runs on the text read at the start, so a marker appended by an
				' earlier import is seen and not written twice. The writer opens in append mode,
				' so when nothing is written the file is left unchanged.
				listart = InStr(gs_NetString, "PREVIOUSLY")
				If (listart = 0) Then
					objWriter.Write("FILE PREVIOUSLY IMPORTED")
				End If
				objWriter.Close()
				
				'          Prompt to Delete the File
				If MessageBox.Show("Would you like to Delete the received File(s)?", "Delete Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
					' Deletion happens only on Yes, and No is the default button. The list entry
					' removed is File1's selected item, so the imported file is expected to be the
					' one selected.
					System.IO.File.Delete(sFileName)
					File1.Items.RemoveAt(File1.SelectedIndex)
					File1.Refresh()
				End If
			End If
		Catch ex As Exception
			
			' Any exception ends the import with a message. The Finally block still runs.
			MessageBox.Show("The receive process is stopped!" & vbCrLf & ex.Message, "eTools 2009", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
			
		Finally
			' This runs on every exit, including each Exit Sub after a failed section. The status
			' window is closed and the navigator hidden at the start is shown again.
			w_frmSendReceive.Close()
			frmNavigator.DefInstance.Visible = True
			
		End Try
	End Sub
End Class
