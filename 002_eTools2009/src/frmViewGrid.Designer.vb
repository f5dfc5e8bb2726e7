<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmViewGrid
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmViewGrid))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.CmdClose = New System.Windows.Forms.Button()
        Me.Grid_data = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.chkAutoFitColumns = New System.Windows.Forms.CheckBox()
        CType(Me.Grid_data, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CmdClose
        '
        Me.CmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdClose.Image = CType(resources.GetObject("CmdClose.Image"), System.Drawing.Image)
        Me.CmdClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.CmdClose.Location = New System.Drawing.Point(520, 312)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(56, 48)
        Me.CmdClose.TabIndex = 1
        Me.CmdClose.Text = "&Close"
        Me.CmdClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Grid_data
        '
        Me.Grid_data.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance1.BackColor = System.Drawing.Color.White
        Me.Grid_data.DisplayLayout.Appearance = Appearance1
        Me.Grid_data.Location = New System.Drawing.Point(0, 0)
        Me.Grid_data.Name = "Grid_data"
        Me.Grid_data.Size = New System.Drawing.Size(592, 304)
        Me.Grid_data.TabIndex = 2
        '
        'chkAutoFitColumns
        '
        Me.chkAutoFitColumns.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkAutoFitColumns.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkAutoFitColumns.Location = New System.Drawing.Point(8, 344)
        Me.chkAutoFitColumns.Name = "chkAutoFitColumns"
        Me.chkAutoFitColumns.Size = New System.Drawing.Size(52, 18)
        Me.chkAutoFitColumns.TabIndex = 28
        Me.chkAutoFitColumns.Text = "AFC"
        '
        'frmViewGrid
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(592, 366)
        Me.Controls.Add(Me.chkAutoFitColumns)
        Me.Controls.Add(Me.Grid_data)
        Me.Controls.Add(Me.CmdClose)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(600, 400)
        Me.Name = "frmViewGrid"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.[Show]
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Selected Time Records"
        CType(Me.Grid_data, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CmdClose As System.Windows.Forms.Button
    Friend WithEvents Grid_data As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents chkAutoFitColumns As System.Windows.Forms.CheckBox
End Class
