''' <summary>
''' Acts as a lazily created single-instance form through DefInstance, which builds a new form
''' whenever the old one is missing or disposed. On load the form centres itself on the primary
''' screen. Its Cancel button hides the form and asks for confirmation. On Yes it sets
''' gb_CancelPressed and stays hidden; on No it reappears.
''' </summary>
Public Class msgForm

    Private Shared m_vb6FormDefInstance As msgForm
    Private Shared m_InitializingDefInstance As Boolean

    Public Shared Property DefInstance() As msgForm
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New msgForm()
                m_InitializingDefInstance = False
            End If
            ' The setter can replace the stored form or clear it. After Nothing is assigned, the
            ' next Get creates a fresh form.
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As msgForm)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub msgForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Integer division centres the form. For example, a 1080-pixel-high screen and a 200-pixel
        ' form give Top = 440.
        Top = (Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Height) \ 2
        Left = (Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Width) \ 2

        ' Moved from frmMSTransition to fix "hang" during progress bar processing
        Refresh()

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Try
            ' Hiding first keeps the confirmation box from opening behind this form.
            Visible = False
            Windows.Forms.Application.DoEvents()

            If MessageBox.Show("Are you sure you want to Cancel?", "Cancel Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                gb_CancelPressed = True
                Windows.Forms.Application.DoEvents()
            Else
                Visible = True
                Windows.Forms.Application.DoEvents()
            End If

        Catch ex As Exception


        Finally
            ' Resets the wait cursor on every path, including errors, which are otherwise dropped.
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

        End Try
    End Sub

End Class
