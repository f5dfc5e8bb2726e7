''' <summary>
''' Shows a read-only rich-text message above a link. Clicking the link hands the link's Tag text to
''' Process.Start, which opens it with the shell's default handler. Any failure goes to
''' gp_ExceptionHandler instead of escaping the click handler.
''' </summary>
Public Class frmUpdate
    Inherits System.Windows.Forms.Form

    ' The update notice: gp_GetUpdates puts the message in txtMessage and the log file's address
    ' in lblLink.Tag, then runs the form with Application.Run.
    Private Sub lblLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblLink.LinkClicked
        Try
            System.Diagnostics.Process.Start(CStr(lblLink.Tag))
        Catch ex As Exception
            gp_ExceptionHandler(ex)
        End Try
    End Sub

#Region " Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend WithEvents txtMessage As System.Windows.Forms.RichTextBox
    Friend WithEvents lblLink As System.Windows.Forms.LinkLabel

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtMessage = New System.Windows.Forms.RichTextBox
        Me.lblLink = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'txtMessage
        '
        Me.txtMessage.Location = New System.Drawing.Point(12, 12)
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.ReadOnly = True
        Me.txtMessage.Size = New System.Drawing.Size(456, 280)
        Me.txtMessage.TabIndex = 0
        Me.txtMessage.Text = ""
        '
        'lblLink
        '
        Me.lblLink.Location = New System.Drawing.Point(12, 300)
        Me.lblLink.Name = "lblLink"
        Me.lblLink.Size = New System.Drawing.Size(456, 16)
        Me.lblLink.TabIndex = 1
        Me.lblLink.TabStop = True
        Me.lblLink.Text = "Log file"
        '
        'frmUpdate
        '
        Me.ClientSize = New System.Drawing.Size(480, 326)
        Me.Controls.Add(Me.lblLink)
        Me.Controls.Add(Me.txtMessage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUpdate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Update"
        Me.ResumeLayout(False)
    End Sub
#End Region

End Class
