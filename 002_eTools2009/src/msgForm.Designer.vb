<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class msgForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents Pnl2 As System.Windows.Forms.Panel
    Friend WithEvents Text2 As System.Windows.Forms.Label
    Friend WithEvents pbProg As Infragistics.Win.UltraWinProgressBar.UltraProgressBar
    Friend WithEvents txtProg As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(msgForm))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.Pnl2 = New System.Windows.Forms.Panel
        Me.pbProg = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar
        Me.Text2 = New System.Windows.Forms.Label
        Me.txtProg = New System.Windows.Forms.Label
        Me.Pnl2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancel.Location = New System.Drawing.Point(131, 72)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(73, 35)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "&Cancel "
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Pnl2
        '
        Me.Pnl2.Controls.Add(Me.pbProg)
        Me.Pnl2.Controls.Add(Me.Text2)
        Me.Pnl2.Controls.Add(Me.txtProg)
        Me.Pnl2.Location = New System.Drawing.Point(2, 16)
        Me.Pnl2.Name = "Pnl2"
        Me.Pnl2.Size = New System.Drawing.Size(336, 45)
        Me.Pnl2.TabIndex = 3
        '
        'pbProg
        '
        Me.pbProg.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        Appearance1.BackColor = System.Drawing.Color.DarkBlue
        Appearance1.ForeColor = System.Drawing.Color.White
        Me.pbProg.FillAppearance = Appearance1
        Me.pbProg.Location = New System.Drawing.Point(11, 22)
        Me.pbProg.Name = "pbProg"
        Me.pbProg.Size = New System.Drawing.Size(313, 18)
        Me.pbProg.TabIndex = 6
        Me.pbProg.Text = "[Formatted]"
        '
        'Text2
        '
        Me.Text2.Location = New System.Drawing.Point(13, 4)
        Me.Text2.Name = "Text2"
        Me.Text2.Size = New System.Drawing.Size(135, 14)
        Me.Text2.TabIndex = 5
        Me.Text2.Text = "Records Processed:"
        '
        'txtProg
        '
        Me.txtProg.Location = New System.Drawing.Point(153, 4)
        Me.txtProg.Name = "txtProg"
        Me.txtProg.Size = New System.Drawing.Size(176, 14)
        Me.txtProg.TabIndex = 5
        Me.txtProg.Text = "0/0"
        '
        'msgForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.GhostWhite
        Me.ClientSize = New System.Drawing.Size(343, 116)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.Pnl2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(350, 110)
        Me.Name = "msgForm"
        Me.ShowInTaskbar = False
        Me.Tag = ""
        Me.Text = "eTools 2008"
        Me.TopMost = True
        Me.Pnl2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
