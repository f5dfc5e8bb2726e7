Public Class frmPassword
    Inherits System.Windows.Forms.Form

    ' The log-in dialog. Its callers only show and hide it through DefInstance and then read
    ' gb_Success and gs_UserID; the log-in itself is not part of this form yet.

    Private Shared m_vb6FormDefInstance As frmPassword
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared Property DefInstance() As frmPassword
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmPassword()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmPassword)
            m_vb6FormDefInstance = Value
        End Set
    End Property

#Region " Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'frmPassword
        '
        Me.ClientSize = New System.Drawing.Size(324, 120)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPassword"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Login"
        Me.ResumeLayout(False)
    End Sub
#End Region

End Class
