' Holds the state of a Windows Forms form that reads data through OLE DB: one data adapter per
' table group, DataSets and DataRow arrays for the rows, string arrays and ArrayLists for field
' values, Boolean option flags, and the controls that Windows Forms manages. Every item is an
' instance field, so each method of this form shares it, and a value set by one call is still
' there for the next until something overwrites it. The two Imports of BQTimeLock100Net members
' let the form use members of those types without qualifying them.
Imports System.Data.OleDb
Imports BQTimeLock100Net.IBQTimeLock
Imports BQTimeLock100Net.clsBQTL

Partial Public Class frmeToolsReceive
    Inherits System.Windows.Forms.Form
#Region "Declare Variables"
    ''' <summary>
    ''' None of these adapters is created here, so each starts as Nothing. An adapter must be given
    ''' a connection and commands before Fill or Update is called on it, or the call throws
    ''' NullReferenceException.
    ''' </summary>
    Dim OleDbDataAdapter_TE As OleDb.OleDbDataAdapter
    Dim OleDbDataAdapter_EL As OleDb.OleDbDataAdapter
    Dim OleDbDataAdapter_Cli As OleDb.OleDbDataAdapter
    Dim OleDbDataAdapter_CliContact As OleDb.OleDbDataAdapter
    Dim OleDbDataAdapter_Emp As OleDb.OleDbDataAdapter
    Dim OleDbDataAdapter_EmpVen As OleDb.OleDbDataAdapter
    Dim OleDbDataAdapter_ProjCnt As OleDb.OleDbDataAdapter
    Dim OleDbDataAdapter_EmpCnt As OleDb.OleDbDataAdapter
    Dim OleDbDataAdapter_Terms As OleDb.OleDbDataAdapter
    Dim OleDbDataAdapter_Proj As OleDb.OleDbDataAdapter
    Dim oleDbDataAdapter_Act As OleDb.OleDbDataAdapter
    Dim oleDbDataAdapter_Exp As OleDb.OleDbDataAdapter
    Dim oleDbDataAdapter_Fsid As OleDb.OleDbDataAdapter
    Dim OleDbDataAdapter_Budget As OleDb.OleDbDataAdapter
    Dim OleDbDataAdapter_BudgetA As OleDb.OleDbDataAdapter
    Dim OleDbDataAdapter_BudgetE As OleDb.OleDbDataAdapter
    Dim oleDbDataAdapter_Fsd As OleDb.OleDbDataAdapter
    Dim OleDbDataAdapter_Sec As OleDb.OleDbDataAdapter
    Dim OleDbDataAdapter_EDID As OleDb.OleDbDataAdapter
    Dim OleDbDataAdapter_EGD As OleDb.OleDbDataAdapter
    Dim OleDbDataAdapter_ADID As OleDb.OleDbDataAdapter
    Dim OleDbDataAdapter_AGD As OleDb.OleDbDataAdapter
    Dim OleDbDataAdapter_XDID As OleDb.OleDbDataAdapter
    Dim OleDbDataAdapter_XGD As OleDb.OleDbDataAdapter
    Dim oleDBDataAdapter_Account As OleDb.OleDbDataAdapter

    ''' <summary>
    ''' These DataSets are fields, not locals, so their contents last for the life of this form
    ''' instance and stay until the field is reassigned. Sub New creates those the
    ''' receive code uses; the others start as Nothing.
    ''' </summary>
    Dim dsTimeEntry As DataSet
    Dim dsActivity As DataSet
    Dim dsSecurity As DataSet
    Dim dsExpense As DataSet
    Dim dsProject As DataSet
    Dim dsClient As DataSet
    Dim dsCliContact As DataSet
    Dim dsTempEmp As DataSet
    Dim dsEmployee As DataSet
    Dim dsEmpVen As DataSet
    Dim dsProjectCtn As DataSet
    Dim dsEmployeeCtn As DataSet
    Dim dsTerms As DataSet
    Dim dsExpenseLog As DataSet
    Dim dsBudget As DataSet
    Dim dsbudgetA As DataSet
    Dim dsbudgetE As DataSet

    ''' <summary>
    ''' These row arrays start as Nothing, not as empty arrays. Reading Length or looping over one
    ''' before it has been assigned throws instead of doing nothing.
    ''' </summary>
    Dim dRowClient() As DataRow
    Dim dRowCliContact() As DataRow
    Dim dRowEmployee() As DataRow
    Dim dRowEmployee_Grp() As DataRow
    Dim dRowActivity_Grp() As DataRow
    Dim dRowExpense_Grp() As DataRow
    Dim dRowSecurity() As DataRow
    Dim dRowEmpVen() As DataRow
    Dim dRowProjCtn() As DataRow
    Dim dRowProjFilterCtn() As DataRow
    Dim drowEmpFilterCtn() As DataRow
    Dim dRowTerms() As DataRow
    Dim dRowActivity() As DataRow
    Dim dRowExpense() As DataRow
    Dim dRowProject() As DataRow
    Dim dsFsid As DataSet
    Dim dsFsd As DataSet
    Dim dsAccounts As DataSet
    Dim dsEGID As DataSet
    Dim dsEGD As DataSet
    Dim dsAGID As DataSet
    Dim dsAGD As DataSet
    Dim dsXGID As DataSet
    Dim dsXGD As DataSet
    Dim dRowFsid() As DataRow
    Dim dRowFsd() As DataRow
    Dim dsEFsid As DataSet
    Dim dsEFsd As DataSet
    Dim dRowEFsid() As DataRow
    Dim dRowEFsd() As DataRow
    Dim dRowBudget() As DataRow
    Dim dRowBudgetA() As DataRow
    Dim dRowBudgetE() As DataRow
    Dim dRowEGID() As DataRow
    Dim dRowEGD() As DataRow
    Dim dRowAGID() As DataRow
    Dim dRowAGD() As DataRow
    Dim dRowXGID() As DataRow
    Dim dRowXGD() As DataRow
    Dim dRowAcounts() As DataRow
    ''' <summary>
    ''' A single command field is shared by every method of the form. Whatever CommandText or
    ''' parameters one method leaves on it are still present when another method picks it up.
    ''' </summary>
    Dim cmd As OleDb.OleDbCommand
    Dim sFind As String


    ''' <summary>
    ''' Like every Integer field, this starts at 0 on each new form instance.
    ''' </summary>
    Dim listart As Integer

    Dim iFileNum As Integer
    Dim sFileName As String
    Dim sHoldFilename As String
    ''' <summary>
    ''' These string arrays start as Nothing. Indexing or taking the bounds of one before it is
    ''' assigned fails at run time.
    ''' </summary>
    Dim MyDataArrayClient() As String
    Dim MyDataArrayCliContact() As String
    Dim MyDataArrayPC() As String
    Dim MyDataArrayEC() As String
    Dim MyDataArrayTER() As String
    Dim MyDataArrayEV() As String
    Dim MyDataArrayS() As String
    Dim MyDataArrayActivity() As String
    Dim MyFsDetails() As String
    Dim MyEFsdetails() As String
    Dim MyDataArrayEFS() As String
    Dim MyDataBudget() As String
    ''' <summary>
    ''' The ArrayList fields are declared without New, so each is Nothing until it is created.
    ''' Calling Add or Count on one before then throws.
    ''' </summary>
    Dim MyProjectList As ArrayList
    Dim MyEmployeeList As ArrayList
    Dim MyProjectsNExist As ArrayList
    Dim MyEmployeeNExist As ArrayList
    Dim MyDataBudgetA() As String
    Dim MyDataBudgetE() As String
    Dim MyDataArrayEG() As String
    Dim MyDataArrayEGD() As String
    Dim MyDataArrayAG() As String
    Dim MyDataArrayAGD() As String
    Dim MyDataArrayXG() As String
    Dim MyDataArrayXGD() As String

    ''' <summary>
    ''' SQL text is kept in a field rather than a local. A statement built in one method stays
    ''' readable from any other method until it is replaced.
    ''' </summary>
    Dim sSQL As String

    ''' <summary>
    ''' Boolean fields start False. Once set, they stay set for the life of this form instance
    ''' unless code resets them, so they carry choices from one step to the next.
    ''' </summary>
    Dim fb_ReceiveClient As Boolean
    Dim fb_ReceiveCliContact As Boolean
    Dim fp_ReceiveEmpGrp As Boolean
    Dim fp_ReceiveActGrp As Boolean
    Dim fp_ReceiveXctGrp As Boolean
    Dim fb_receiveSec As Boolean
    Dim fb_ReceiveProject As Boolean
    Dim fb_ReceiveFeeSchedule As Boolean
    Dim fb_ReceiveEFeeSchedule As Boolean
    Dim fb_ReceiveBudgets As Boolean
    Dim fb_ReceiveFeeScheduleDetail As Boolean
    Dim fb_ReceiveActivity As Boolean
    Dim fb_ReceiveProjCtn As Boolean
    Dim fb_ReceiveEmpCtn As Boolean
    Dim fb_ReceiveTerms As Boolean
    Dim fb_ReceiveExpense As Boolean
    Dim fb_ReceiveEmpVen As Boolean
    Dim fb_MissingProj As Boolean
    Dim fb_ReceiveAccounts As Boolean

    ''' <summary>
    ''' The record total is held as a String rather than a number. It starts as Nothing, which VB's
    ''' &amp; operator treats as an empty string.
    ''' </summary>
    Dim sTotalRecords As String
    Dim fb_Delete As Boolean
    Dim fb_ECDelete As Boolean
    Dim fb_Add As Boolean

#End Region

    ''' <summary>
    ''' Declaring a control field WithEvents means that Handles clauses attach to whatever control
    ''' is currently assigned to it. Assigning a different control moves those handlers to the new
    ''' one.
    ''' </summary>
    Friend WithEvents ButtonRestore As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmdDelete As System.Windows.Forms.Button


#Region "VB6FormDefInstance"
    ''' <summary>
    ''' Shared fields exist once for the form type, not once per instance. Every instance of this
    ''' form reads and writes the same two values.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmeToolsReceive
    Private Shared m_InitializingDefInstance As Boolean
#End Region

    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents OptManagerNo As System.Windows.Forms.RadioButton
    Friend WithEvents OptCopyManager As System.Windows.Forms.RadioButton
    Friend WithEvents UltraTabPageControl10 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents GroupBox23 As System.Windows.Forms.GroupBox
    Friend WithEvents OptECNo As System.Windows.Forms.RadioButton
    Friend WithEvents OptECAsk As System.Windows.Forms.RadioButton
    Friend WithEvents OptECO As System.Windows.Forms.RadioButton
    Friend WithEvents OptManagerAsk As System.Windows.Forms.RadioButton
#Region " Windows Form Designer generated code "
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    ''' <summary>
    ''' The open-file dialog returns only a chosen path. It neither opens nor reads the file.
    ''' </summary>
    Friend WithEvents diaFileOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btndownloadmail As System.Windows.Forms.Button
    Friend WithEvents cmdreceive As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents txtPreview As System.Windows.Forms.TextBox

    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdbrowse As System.Windows.Forms.Button
    Friend WithEvents txtBQFile As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The VB6 compatibility drive, directory and file list boxes do not update one another by
    ''' themselves. Event code has to copy Drive1's drive into Dir1.Path, and Dir1.Path into
    ''' File1.Path, for the three lists to stay in step.
    ''' </summary>
    Friend WithEvents File1 As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
    Friend WithEvents Drive1 As Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
    Friend WithEvents Dir1 As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents txtnotifymin As System.Windows.Forms.TextBox
    Friend WithEvents ChkMinutes As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblUpdate As System.Windows.Forms.Label
    Friend WithEvents cmdCreate As System.Windows.Forms.Button
    Friend WithEvents txtAutoFolder As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkDelete As System.Windows.Forms.CheckBox
    Friend WithEvents ChkDelete2 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Radio buttons in the same container are mutually exclusive. Checking one in this group
    ''' automatically clears the others in the same GroupBox.
    ''' </summary>
    Friend WithEvents optTENoCopy As System.Windows.Forms.RadioButton
    Friend WithEvents optTECopy As System.Windows.Forms.RadioButton
    Friend WithEvents optTEAskCopy As System.Windows.Forms.RadioButton
    Friend WithEvents chkTEDupe As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents chkELDupe As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents optELNoCopy As System.Windows.Forms.RadioButton
    Friend WithEvents optELCopy As System.Windows.Forms.RadioButton
    Friend WithEvents optELAskCopy As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Each option set is placed in its own GroupBox. That keeps the buttons in one set from
    ''' clearing the buttons in another set.
    ''' </summary>
    Friend WithEvents OptSecurityO As System.Windows.Forms.RadioButton
    Friend WithEvents OptSecurityABO As System.Windows.Forms.RadioButton
    Friend WithEvents OptSecurityNO As System.Windows.Forms.RadioButton
    Friend WithEvents Frclient As System.Windows.Forms.GroupBox
    Friend WithEvents OptClientO As System.Windows.Forms.RadioButton
    Friend WithEvents OptClientABO As System.Windows.Forms.RadioButton
    Friend WithEvents OptClientNO As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents OptEmployeeO As System.Windows.Forms.RadioButton
    Friend WithEvents OptEmployeeABO As System.Windows.Forms.RadioButton
    Friend WithEvents OptEmployeeNO As System.Windows.Forms.RadioButton
    Friend WithEvents Frexpense As System.Windows.Forms.GroupBox
    Friend WithEvents OptExpenseO As System.Windows.Forms.RadioButton
    Friend WithEvents OptExpenseABO As System.Windows.Forms.RadioButton
#End Region
End Class
