''' <summary>
''' Lays out a fixed, centred window without a control box. Two 32×32 picture boxes share one spot,
''' the second hidden at start, with three stacked labels beside them and a progress bar across the
''' bottom. Nothing in the form updates itself; the callers drive every control.
''' </summary>
Public Class frmSendReceive
    Inherits System.Windows.Forms.Form

    ' Progress window of sending, receiving and mail download. The callers show PictureBox1 when
    ' sending and PictureBox2 when receiving, append the database name to UltraLabel2, and report
    ' in UltraLabel1, Label1 and UltraProgressBar1.

#Region " Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UltraProgressBar1 As Infragistics.Win.UltraWinProgressBar.UltraProgressBar

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel
        Me.Label1 = New System.Windows.Forms.Label
        Me.UltraProgressBar1 = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.TabIndex = 1
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'UltraLabel2
        '
        Me.UltraLabel2.Location = New System.Drawing.Point(56, 12)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(316, 16)
        Me.UltraLabel2.TabIndex = 2
        Me.UltraLabel2.Text = "Database: "
        '
        'UltraLabel1
        '
        Me.UltraLabel1.Location = New System.Drawing.Point(56, 32)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(316, 16)
        Me.UltraLabel1.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(56, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(316, 16)
        Me.Label1.TabIndex = 4
        '
        'UltraProgressBar1
        '
        Me.UltraProgressBar1.Location = New System.Drawing.Point(12, 76)
        Me.UltraProgressBar1.Name = "UltraProgressBar1"
        Me.UltraProgressBar1.Size = New System.Drawing.Size(360, 18)
        Me.UltraProgressBar1.TabIndex = 5
        '
        'frmSendReceive
        '
        Me.ClientSize = New System.Drawing.Size(384, 106)
        Me.ControlBox = False
        Me.Controls.Add(Me.UltraProgressBar1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.UltraLabel1)
        Me.Controls.Add(Me.UltraLabel2)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmSendReceive"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Send/Receive"
        Me.ResumeLayout(False)
    End Sub
#End Region

End Class
