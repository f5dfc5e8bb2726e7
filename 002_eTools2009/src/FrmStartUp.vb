' Declares the state and control references of a startup form that derives from the Windows Forms
' Form class. Private fields hold connection-related strings and flags. Friend and Public
' WithEvents fields reference labels, text boxes, combo boxes, radio buttons, group boxes, check
' boxes, a link label, and an Infragistics tab control with its page controls. Each field starts
' at its type's default until code assigns it: Nothing for strings and controls, False for
' Booleans, and 0 for the Short.
#Region "Imports"
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports System.Windows.Forms

Imports System.Drawing

#End Region

Partial Public Class FrmStartUp
#Region "Fields"
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' These are plain Booleans with no initializer, so both read False until some code sets them.
    ''' </summary>
    Private _upsize As Boolean
    Private _success As Boolean

    ''' <summary>
    ''' This one declaration gives four separate String fields. None is initialized, so each is
    ''' Nothing until assigned, and code that reads one first must allow for that.
    ''' </summary>
    Private _serverName, _dataFileName, _userName, _passwd As String


    Private _fromOpen As Boolean
    Private populate As Boolean

    Private ls_ConnectString As String
    Private ls_Provider As String
    ''' <summary>
    ''' Short is a 16-bit signed integer, so this field holds values from -32768 to 32767 and starts
    ''' at 0.
    ''' </summary>
    Private li_askforDatafile As Short


    Private lb_fileOK As Boolean

    Private ls_DBDir As String
    Private ls_DBName As String
#End Region


#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' WithEvents lets methods in this class attach to the control's events through Handles
    ''' clauses. Assigning a new control to the field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents lblDelivery As System.Windows.Forms.Label
    Friend WithEvents chkUseSSL As System.Windows.Forms.CheckBox
    Friend WithEvents cmdPickDir As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDirName As System.Windows.Forms.TextBox
    Friend WithEvents cmbDelivery As System.Windows.Forms.ComboBox
    Friend WithEvents UltraTabPageControl10 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optmailyes As System.Windows.Forms.RadioButton
    Friend WithEvents optmailno As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' These fields are Public rather than Friend, so any code holding a reference to the form can
    ''' reach them, even from outside the assembly.
    ''' </summary>
    Public WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents txtDBEmailTo As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkUseSSLPOP As System.Windows.Forms.CheckBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Public WithEvents txtSendFrom As System.Windows.Forms.TextBox
    Friend WithEvents GrEmailUsing As System.Windows.Forms.GroupBox
    Friend WithEvents optUseSMTP As System.Windows.Forms.RadioButton
    Friend WithEvents optUseMAPI As System.Windows.Forms.RadioButton
    Friend WithEvents GrSMTP As System.Windows.Forms.GroupBox

    Friend WithEvents lblBQ As System.Windows.Forms.LinkLabel

    ''' <summary>
    ''' These strings are separate from the text boxes with similar names. Changing a text box's
    ''' Text does not change them, so any copying between the two has to be done explicitly.
    ''' </summary>
    Private strBQFile As String
    Private strDBEmailTo, strSendFrom As String


    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


#End Region


    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblsenddatabse As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents A As System.Windows.Forms.Label
    Friend WithEvents lblWelcome As System.Windows.Forms.Label
    Friend WithEvents lblCoName As System.Windows.Forms.Label
    Friend WithEvents lblFinish As System.Windows.Forms.Label
    Friend WithEvents B As System.Windows.Forms.Label
    Friend WithEvents C As System.Windows.Forms.Label
    Friend WithEvents D As System.Windows.Forms.Label
    Friend WithEvents F As System.Windows.Forms.Label
    Friend WithEvents G As System.Windows.Forms.Label
    ''' <summary>
    ''' An UltraTabControl shows one tab page at a time. The UltraTabPageControl fields are the
    ''' panel type that holds a single tab's child controls.
    ''' </summary>
    Friend WithEvents WzTabcontrol As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ChkBillDatabase As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Windows Forms makes radio buttons that share a parent container mutually exclusive. If these
    ''' two sit in the same container, checking one clears the other automatically.
    ''' </summary>
    Friend WithEvents optOpenSQL As System.Windows.Forms.RadioButton
    Friend WithEvents optOpenAccess As System.Windows.Forms.RadioButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GrpAccess As System.Windows.Forms.GroupBox
    Friend WithEvents cmdbrowse As System.Windows.Forms.Button
    Friend WithEvents txtBQFile As System.Windows.Forms.TextBox
    Friend WithEvents GrpSQL As System.Windows.Forms.GroupBox
    Friend WithEvents txtpassword As System.Windows.Forms.TextBox
    Friend WithEvents cmbDatabaseName As System.Windows.Forms.ComboBox
    Friend WithEvents cmbServerName As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents UltraTabPageControl4 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents UltraTabPageControl5 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl8 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtSPort As System.Windows.Forms.TextBox
    Friend WithEvents H As System.Windows.Forms.Label
    Friend WithEvents I As System.Windows.Forms.Label
    Friend WithEvents UltraTabPageControl9 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents txtPOPServer As System.Windows.Forms.TextBox
    Friend WithEvents txtUserPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents UltraTabPageControl11 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl12 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl

End Class
