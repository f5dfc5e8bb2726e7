''' <summary>
''' Shows a fixed, centered window with no taskbar entry. On load its label is built from the
''' product name and the global version and company strings, which must be set before it shows or
''' they appear blank. With ControlBox off there is no title-bar close button, so cmdClose, hidden
''' by default, is the button that closes it.
''' </summary>
Public Class frmsplash
    Inherits System.Windows.Forms.Form

    ' The start-up splash (mdlGMain's objSplash, progress in pbar) and the About box, which hides
    ' pbar and lblProgress and shows cmdClose. Both show the program's name, version and company.
    Private Sub frmsplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' vbCrLf puts the company name on its own line below the version.
        lblAbout.Text = Application.ProductName & " Version " & gs_Version & vbCrLf & gs_CoName
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Close()
    End Sub

#Region " Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend WithEvents lblAbout As System.Windows.Forms.Label
    Friend WithEvents pbar As System.Windows.Forms.ProgressBar
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblAbout = New System.Windows.Forms.Label
        Me.pbar = New System.Windows.Forms.ProgressBar
        Me.lblProgress = New System.Windows.Forms.Label
        Me.cmdClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblAbout
        '
        Me.lblAbout.Location = New System.Drawing.Point(12, 12)
        Me.lblAbout.Name = "lblAbout"
        Me.lblAbout.Size = New System.Drawing.Size(376, 110)
        Me.lblAbout.TabIndex = 3
        '
        'lblProgress
        '
        Me.lblProgress.Location = New System.Drawing.Point(12, 132)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(376, 16)
        Me.lblProgress.TabIndex = 0
        Me.lblProgress.Text = "Loading..."
        '
        'pbar
        '
        Me.pbar.Location = New System.Drawing.Point(12, 152)
        Me.pbar.Name = "pbar"
        Me.pbar.Size = New System.Drawing.Size(376, 18)
        Me.pbar.TabIndex = 1
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(313, 147)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 28)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.Visible = False
        '
        'frmsplash
        '
        Me.BackColor = System.Drawing.Color.GhostWhite
        Me.ClientSize = New System.Drawing.Size(400, 185)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.pbar)
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.lblAbout)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.ControlBox = False
        Me.Name = "frmsplash"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
    End Sub
#End Region

End Class
