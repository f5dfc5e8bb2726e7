' Sets up and tears down the startup form: the constructor runs base Form setup and then
' InitializeComponent, Dispose releases the components container before the base class, and the
' class declares the form's control fields plus a few fields shared across the partial class.
#Region "Imports"
Imports VB = Microsoft.VisualBasic

Imports System.Net.Dns
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports BQTimeLock100Net.classuserauthentication
Imports BQInstrument100.clsInstsettings
Imports BQUserManagment100.classData
Imports BQInstrument100.clsInstrumentData
Imports System.Data.OleDb
Imports System.Web.Mail
Imports BQTimeLock100Net.classencrypt
#End Region

Partial Public Class FrmStartUp
	Inherits System.Windows.Forms.Form


	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

    ''' <summary>
    ''' Components are released only when disposing is True, meaning an explicit Dispose rather than
    ''' finalization, and the Nothing check covers a form without a container. The base Dispose runs
    ''' last in both cases.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub


    ''' <summary>
    ''' WithEvents lets handler methods attach through Handles clauses, and reassigning a field
    ''' moves those handlers to the new control.
    ''' </summary>
    Public WithEvents btnFinish As System.Windows.Forms.Button
    Public WithEvents btnNext As System.Windows.Forms.Button
	Public WithEvents btnPrevious As System.Windows.Forms.Button
	Public WithEvents btnCancel As System.Windows.Forms.Button
	Public WithEvents btnHelp As System.Windows.Forms.Button
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents txtCoName As System.Windows.Forms.TextBox
    Public WithEvents _LblPrompt_0 As System.Windows.Forms.Label
    Public WithEvents Label33 As System.Windows.Forms.Label
    Public WithEvents TxtRegistKey As System.Windows.Forms.TextBox
    Public WithEvents Label35 As System.Windows.Forms.Label
    Public WithEvents TxtLicenceKey As System.Windows.Forms.TextBox
    Public WithEvents Label34 As System.Windows.Forms.Label
    Public WithEvents Label31 As System.Windows.Forms.Label
    Public WithEvents Label30 As System.Windows.Forms.Label
    Public WithEvents Label37 As System.Windows.Forms.Label
    Public WithEvents TxtEmailFrom As System.Windows.Forms.TextBox
    Public WithEvents Label22 As System.Windows.Forms.Label
    Public WithEvents _lblStep_6 As System.Windows.Forms.Label
    Public WithEvents Frame5 As System.Windows.Forms.GroupBox
#Region "Member Varables"
	''' <summary>
	''' Starts as an empty string rather than Nothing, so comparisons and concatenation work before
	''' it is first set.
	''' </summary>
	Dim ls_DataProvider As String = ""
	Dim ls_checkSQL As Boolean = False
	Private tempFile As String = ""

#End Region

End Class
