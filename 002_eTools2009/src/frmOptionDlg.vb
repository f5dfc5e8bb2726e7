' A dialog that records which kind of database the user chose to open. OK checks that an Access or
' SQL open option is ticked and refuses SQL when the product flavor is "BAS". It then stores the
' matching code in SelectedOption, sets OkPressed and closes. Cancel clears OkPressed. DefInstance
' lazily builds one shared form and rebuilds it after disposal.
Option Strict Off
Option Explicit On

Public Class frmOptionDlg
    Inherits System.Windows.Forms.Form
#Region "DeclarePart"
    Private _OkPressed As Boolean
    Private _SelectedOption As Integer
    ''' <summary>
    ''' These are the codes SelectedOption can report, but this form only ever assigns openAccess or
    ''' openSQL.
    ''' </summary>
    Public Const newAccess As Integer = 1
    Public Const newSQL As Integer = 2
    Public Const openAccess As Integer = 3
    Public Const openSQL As Integer = 4
    Public Const openSample As Integer = 5
    Private Shared m_vb6FormDefInstance As frmOptionDlg
    Private Shared m_InitializingDefInstance As Boolean
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Shared Property DefInstance() As frmOptionDlg
        Get
            ' Closing a shown form disposes it, so the next read builds a fresh form with
            ' OkPressed False and SelectedOption 0.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmOptionDlg()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmOptionDlg)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Public ReadOnly Property OkPressed() As Boolean
        Get
            Return _OkPressed
        End Get
    End Property

    Public ReadOnly Property SelectedOption() As Integer
        Get
            Return _SelectedOption
        End Get
    End Property

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' SelectedOption is left as it was, so callers must test OkPressed before trusting it.
        _OkPressed = False
        Me.Close()
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        ' If neither open option is ticked, the user is warned and the dialog stays open.
        If optOpenAccess.Checked = False And optOpenSQL.Checked = False Then
            MessageBox.Show("Please select the access or sql option first", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf optOpenSQL.Checked AndAlso TimeLockRegLicProc.gs_ProdFlavor = "BAS" Then
            Dim str As String
            str = "eTools can not open SQL/MSDE database bacause," & vbCrLf
            str &= "you are not licensed to open a database on a SQL/MSDE Server. If" & vbCrLf
            str &= "you would like to upgrade your license to eTools Professional or" & vbCrLf
            str &= "Enterprise edition, please contact your software vendor or call 800-555-0100" & vbCrLf & vbCrLf
            MsgBox(str, MsgBoxStyle.Information, "Message")
            Exit Sub
        End If
        ' Access takes precedence; otherwise the check above guarantees that SQL is the ticked
        ' option.
        If optOpenAccess.Checked Then
            _SelectedOption = openAccess
        Else
            _SelectedOption = openSQL
        End If
        _OkPressed = True
        Me.Close()
    End Sub

    Private Sub frmOptionDlg_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

    End Sub

End Class
