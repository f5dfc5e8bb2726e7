Option Strict Off
Option Explicit On
Partial Class frmMailServerSettings
	Inherits System.Windows.Forms.Form
	
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	
	Friend WithEvents Label19 As System.Windows.Forms.Label
	Friend WithEvents cmbSendUsing As System.Windows.Forms.ComboBox
	Friend WithEvents txtSMTPServerPort As System.Windows.Forms.TextBox
	Friend WithEvents Label18 As System.Windows.Forms.Label
	Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
	Friend WithEvents chkUseSMTPAuth As System.Windows.Forms.CheckBox
	Friend WithEvents lblCollapse As System.Windows.Forms.Label
	Friend WithEvents Label17 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label15 As System.Windows.Forms.Label
	Friend WithEvents Label16 As System.Windows.Forms.Label
	Friend WithEvents cmbAuthenticate As System.Windows.Forms.ComboBox
	Friend WithEvents lblExpand As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents cmdApplyEmailSet As System.Windows.Forms.Button
	Friend WithEvents lblPort As System.Windows.Forms.Label
	Friend WithEvents txtPOPServer As System.Windows.Forms.TextBox
	Friend WithEvents txtUserPassword As System.Windows.Forms.TextBox
	Friend WithEvents txtUserName As System.Windows.Forms.TextBox
	Friend WithEvents Label26 As System.Windows.Forms.Label
	Friend WithEvents Label27 As System.Windows.Forms.Label
	Friend WithEvents Label28 As System.Windows.Forms.Label
	Public WithEvents TxtEmailFrom As System.Windows.Forms.TextBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents txtSMTPUserName As System.Windows.Forms.TextBox
	Friend WithEvents txtSMTPPassword As System.Windows.Forms.TextBox
    Protected WithEvents txtSMTPServer As System.Windows.Forms.TextBox
	Friend WithEvents txtSMTPPort As System.Windows.Forms.TextBox
    Friend WithEvents txtPopPort As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents grpSettings As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMailServerSettings))
		Me.grpSettings = New System.Windows.Forms.GroupBox
		Me.Label19 = New System.Windows.Forms.Label
		Me.cmbSendUsing = New System.Windows.Forms.ComboBox
		Me.txtSMTPServerPort = New System.Windows.Forms.TextBox
		Me.Label18 = New System.Windows.Forms.Label
		Me.GroupBox13 = New System.Windows.Forms.GroupBox
		Me.chkUseSMTPAuth = New System.Windows.Forms.CheckBox
		Me.lblCollapse = New System.Windows.Forms.Label
		Me.Label17 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label15 = New System.Windows.Forms.Label
		Me.Label16 = New System.Windows.Forms.Label
		Me.cmbAuthenticate = New System.Windows.Forms.ComboBox
		Me.txtSMTPUserName = New System.Windows.Forms.TextBox
		Me.txtSMTPPassword = New System.Windows.Forms.TextBox
		Me.lblExpand = New System.Windows.Forms.Label
		Me.txtSMTPServer = New System.Windows.Forms.TextBox
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.txtSMTPPort = New System.Windows.Forms.TextBox
		Me.cmdApplyEmailSet = New System.Windows.Forms.Button
		Me.lblPort = New System.Windows.Forms.Label
		Me.txtPopPort = New System.Windows.Forms.TextBox
		Me.txtPOPServer = New System.Windows.Forms.TextBox
		Me.txtUserPassword = New System.Windows.Forms.TextBox
		Me.txtUserName = New System.Windows.Forms.TextBox
		Me.Label26 = New System.Windows.Forms.Label
		Me.Label27 = New System.Windows.Forms.Label
		Me.Label28 = New System.Windows.Forms.Label
		Me.TxtEmailFrom = New System.Windows.Forms.TextBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.grpSettings.SuspendLayout()
		Me.SuspendLayout()
		'
		'grpSettings
		'
		Me.grpSettings.BackColor = System.Drawing.Color.Transparent
		Me.grpSettings.Controls.Add(Me.Label19)
		Me.grpSettings.Controls.Add(Me.cmbSendUsing)
		Me.grpSettings.Controls.Add(Me.txtSMTPServerPort)
		Me.grpSettings.Controls.Add(Me.Label18)
		Me.grpSettings.Controls.Add(Me.GroupBox13)
		Me.grpSettings.Controls.Add(Me.chkUseSMTPAuth)
		Me.grpSettings.Controls.Add(Me.lblCollapse)
		Me.grpSettings.Controls.Add(Me.Label17)
		Me.grpSettings.Controls.Add(Me.Label4)
		Me.grpSettings.Controls.Add(Me.Label15)
		Me.grpSettings.Controls.Add(Me.Label16)
		Me.grpSettings.Controls.Add(Me.cmbAuthenticate)
		Me.grpSettings.Controls.Add(Me.txtSMTPUserName)
		Me.grpSettings.Controls.Add(Me.txtSMTPPassword)
		Me.grpSettings.Controls.Add(Me.lblExpand)
		Me.grpSettings.Controls.Add(Me.txtSMTPServer)
		Me.grpSettings.Controls.Add(Me.Label5)
		Me.grpSettings.Controls.Add(Me.Label2)
		Me.grpSettings.Controls.Add(Me.txtSMTPPort)
		Me.grpSettings.Controls.Add(Me.cmdApplyEmailSet)
		Me.grpSettings.Controls.Add(Me.lblPort)
		Me.grpSettings.Controls.Add(Me.txtPopPort)
		Me.grpSettings.Controls.Add(Me.txtPOPServer)
		Me.grpSettings.Controls.Add(Me.txtUserPassword)
		Me.grpSettings.Controls.Add(Me.txtUserName)
		Me.grpSettings.Controls.Add(Me.Label26)
		Me.grpSettings.Controls.Add(Me.Label27)
		Me.grpSettings.Controls.Add(Me.Label28)
		Me.grpSettings.Controls.Add(Me.TxtEmailFrom)
		Me.grpSettings.Controls.Add(Me.Label3)
		Me.grpSettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.grpSettings.ForeColor = System.Drawing.Color.RoyalBlue
		Me.grpSettings.Location = New System.Drawing.Point(6, 6)
		Me.grpSettings.Name = "grpSettings"
		Me.grpSettings.Size = New System.Drawing.Size(444, 460)
		Me.grpSettings.TabIndex = 1
		Me.grpSettings.TabStop = False
		Me.grpSettings.Text = "Mail Server Settings"
		'
		'Label19
		'
		Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label19.ForeColor = System.Drawing.Color.Black
		Me.Label19.Location = New System.Drawing.Point(16, 264)
		Me.Label19.Name = "Label19"
		Me.Label19.Size = New System.Drawing.Size(160, 16)
		Me.Label19.TabIndex = 169
		Me.Label19.Text = "Send Using :"
		Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'cmbSendUsing
		'
		Me.cmbSendUsing.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbSendUsing.Items.AddRange(New Object() {"Pickup", "Port", "Exchange"})
		Me.cmbSendUsing.Location = New System.Drawing.Point(184, 261)
		Me.cmbSendUsing.Name = "cmbSendUsing"
		Me.cmbSendUsing.Size = New System.Drawing.Size(184, 22)
		Me.cmbSendUsing.TabIndex = 8
		Me.cmbSendUsing.Text = "Port"
		'
		'txtSMTPServerPort
		'
		Me.txtSMTPServerPort.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSMTPServerPort.Location = New System.Drawing.Point(184, 351)
		Me.txtSMTPServerPort.Name = "txtSMTPServerPort"
		Me.txtSMTPServerPort.Size = New System.Drawing.Size(184, 20)
		Me.txtSMTPServerPort.TabIndex = 11
		Me.txtSMTPServerPort.Tag = ""
		Me.txtSMTPServerPort.Text = "25"
		'
		'Label18
		'
		Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label18.ForeColor = System.Drawing.Color.Black
		Me.Label18.Location = New System.Drawing.Point(16, 354)
		Me.Label18.Name = "Label18"
		Me.Label18.Size = New System.Drawing.Size(160, 16)
		Me.Label18.TabIndex = 168
		Me.Label18.Text = "Server Port :"
		Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'GroupBox13
		'
		Me.GroupBox13.Location = New System.Drawing.Point(1, 172)
		Me.GroupBox13.Name = "GroupBox13"
		Me.GroupBox13.Size = New System.Drawing.Size(442, 10)
		Me.GroupBox13.TabIndex = 167
		Me.GroupBox13.TabStop = False
		'
		'chkUseSMTPAuth
		'
		Me.chkUseSMTPAuth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkUseSMTPAuth.ForeColor = System.Drawing.Color.RoyalBlue
		Me.chkUseSMTPAuth.Location = New System.Drawing.Point(184, 207)
		Me.chkUseSMTPAuth.Name = "chkUseSMTPAuth"
		Me.chkUseSMTPAuth.Size = New System.Drawing.Size(224, 15)
		Me.chkUseSMTPAuth.TabIndex = 6
		Me.chkUseSMTPAuth.Text = "Use SMTP Server Authentication"
		'
		'lblCollapse
		'
		Me.lblCollapse.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblCollapse.Image = CType(resources.GetObject("lblCollapse.Image"), System.Drawing.Image)
		Me.lblCollapse.Location = New System.Drawing.Point(350, 414)
		Me.lblCollapse.Name = "lblCollapse"
		Me.lblCollapse.Size = New System.Drawing.Size(18, 17)
		Me.lblCollapse.TabIndex = 14
		Me.ToolTip1.SetToolTip(Me.lblCollapse, "Click to Collapse")
		'
		'Label17
		'
		Me.Label17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label17.ForeColor = System.Drawing.Color.RoyalBlue
		Me.Label17.Location = New System.Drawing.Point(8, 183)
		Me.Label17.Name = "Label17"
		Me.Label17.Size = New System.Drawing.Size(219, 16)
		Me.Label17.TabIndex = 166
		Me.Label17.Text = "SMTP Server Authentication Settings "
		Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label4
		'
		Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.Color.Black
		Me.Label4.Location = New System.Drawing.Point(16, 234)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(160, 16)
		Me.Label4.TabIndex = 165
		Me.Label4.Text = "Authenticate :"
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label15
		'
		Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label15.ForeColor = System.Drawing.Color.Black
		Me.Label15.Location = New System.Drawing.Point(16, 294)
		Me.Label15.Name = "Label15"
		Me.Label15.Size = New System.Drawing.Size(160, 16)
		Me.Label15.TabIndex = 164
		Me.Label15.Text = "User Name :"
		Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label16
		'
		Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label16.ForeColor = System.Drawing.Color.Black
		Me.Label16.Location = New System.Drawing.Point(16, 324)
		Me.Label16.Name = "Label16"
		Me.Label16.Size = New System.Drawing.Size(160, 16)
		Me.Label16.TabIndex = 163
		Me.Label16.Text = "Password :"
		Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'cmbAuthenticate
		'
		Me.cmbAuthenticate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbAuthenticate.Items.AddRange(New Object() {"Anonymous", "Basic", "NTLM"})
		Me.cmbAuthenticate.Location = New System.Drawing.Point(184, 231)
		Me.cmbAuthenticate.Name = "cmbAuthenticate"
		Me.cmbAuthenticate.Size = New System.Drawing.Size(184, 22)
		Me.cmbAuthenticate.TabIndex = 7
		Me.cmbAuthenticate.Text = "Basic"
		'
		'txtSMTPUserName
		'
		Me.txtSMTPUserName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSMTPUserName.Location = New System.Drawing.Point(184, 291)
		Me.txtSMTPUserName.Name = "txtSMTPUserName"
		Me.txtSMTPUserName.Size = New System.Drawing.Size(184, 20)
		Me.txtSMTPUserName.TabIndex = 9
		Me.txtSMTPUserName.Tag = ""
		'
		'txtSMTPPassword
		'
		Me.txtSMTPPassword.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSMTPPassword.Location = New System.Drawing.Point(184, 321)
		Me.txtSMTPPassword.Name = "txtSMTPPassword"
		Me.txtSMTPPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.txtSMTPPassword.Size = New System.Drawing.Size(184, 20)
		Me.txtSMTPPassword.TabIndex = 10
		'
		'lblExpand
		'
		Me.lblExpand.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblExpand.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblExpand.ForeColor = System.Drawing.Color.RoyalBlue
		Me.lblExpand.Image = CType(resources.GetObject("lblExpand.Image"), System.Drawing.Image)
		Me.lblExpand.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.lblExpand.Location = New System.Drawing.Point(252, 156)
		Me.lblExpand.Name = "lblExpand"
		Me.lblExpand.Size = New System.Drawing.Size(117, 17)
		Me.lblExpand.TabIndex = 5
		Me.lblExpand.Text = "Advanced Settings"
		Me.lblExpand.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ToolTip1.SetToolTip(Me.lblExpand, "Click to expand")
		'
		'txtSMTPServer
		'
		Me.txtSMTPServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSMTPServer.Location = New System.Drawing.Point(184, 45)
		Me.txtSMTPServer.Name = "txtSMTPServer"
		Me.txtSMTPServer.Size = New System.Drawing.Size(184, 20)
		Me.txtSMTPServer.TabIndex = 1
		'
		'Label5
		'
		Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(16, 47)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(160, 16)
		Me.Label5.TabIndex = 154
		Me.Label5.Text = "Outgoing Mail Server (SMTP) :"
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label2
		'
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(16, 414)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(160, 16)
		Me.Label2.TabIndex = 152
		Me.Label2.Text = "SMTP Server Port :"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtSMTPPort
		'
		Me.txtSMTPPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSMTPPort.Location = New System.Drawing.Point(184, 411)
		Me.txtSMTPPort.Name = "txtSMTPPort"
		Me.txtSMTPPort.Size = New System.Drawing.Size(48, 20)
		Me.txtSMTPPort.TabIndex = 13
		Me.txtSMTPPort.Text = "25"
		Me.txtSMTPPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'cmdApplyEmailSet
		'
		Me.cmdApplyEmailSet.BackColor = System.Drawing.Color.AliceBlue
		Me.cmdApplyEmailSet.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.cmdApplyEmailSet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdApplyEmailSet.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdApplyEmailSet.Image = CType(resources.GetObject("cmdApplyEmailSet.Image"), System.Drawing.Image)
		Me.cmdApplyEmailSet.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.cmdApplyEmailSet.Location = New System.Drawing.Point(375, 100)
		Me.cmdApplyEmailSet.Name = "cmdApplyEmailSet"
		Me.cmdApplyEmailSet.Size = New System.Drawing.Size(56, 46)
		Me.cmdApplyEmailSet.TabIndex = 5
		Me.cmdApplyEmailSet.Text = "&Apply"
		Me.cmdApplyEmailSet.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdApplyEmailSet.UseVisualStyleBackColor = False
		'
		'lblPort
		'
		Me.lblPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPort.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPort.Location = New System.Drawing.Point(16, 384)
		Me.lblPort.Name = "lblPort"
		Me.lblPort.Size = New System.Drawing.Size(160, 16)
		Me.lblPort.TabIndex = 148
		Me.lblPort.Text = "POP3 Server Port :"
		Me.lblPort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtPopPort
		'
		Me.txtPopPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPopPort.Location = New System.Drawing.Point(184, 381)
		Me.txtPopPort.Name = "txtPopPort"
		Me.txtPopPort.Size = New System.Drawing.Size(48, 20)
		Me.txtPopPort.TabIndex = 12
		Me.txtPopPort.Text = "110"
		Me.txtPopPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtPOPServer
		'
		Me.txtPOPServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPOPServer.Location = New System.Drawing.Point(184, 16)
		Me.txtPOPServer.Name = "txtPOPServer"
		Me.txtPOPServer.Size = New System.Drawing.Size(184, 20)
		Me.txtPOPServer.TabIndex = 0
		'
		'txtUserPassword
		'
		Me.txtUserPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtUserPassword.Location = New System.Drawing.Point(184, 99)
		Me.txtUserPassword.Name = "txtUserPassword"
		Me.txtUserPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.txtUserPassword.Size = New System.Drawing.Size(184, 20)
		Me.txtUserPassword.TabIndex = 3
		'
		'txtUserName
		'
		Me.txtUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtUserName.Location = New System.Drawing.Point(184, 72)
		Me.txtUserName.Name = "txtUserName"
		Me.txtUserName.Size = New System.Drawing.Size(184, 20)
		Me.txtUserName.TabIndex = 2
		'
		'Label26
		'
		Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label26.Location = New System.Drawing.Point(16, 18)
		Me.Label26.Name = "Label26"
		Me.Label26.Size = New System.Drawing.Size(160, 16)
		Me.Label26.TabIndex = 147
		Me.Label26.Text = "Incoming Mail Server (POP3) :"
		Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label27
		'
		Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label27.Location = New System.Drawing.Point(16, 101)
		Me.Label27.Name = "Label27"
		Me.Label27.Size = New System.Drawing.Size(160, 16)
		Me.Label27.TabIndex = 146
		Me.Label27.Text = "Password :"
		Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label28
		'
		Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label28.Location = New System.Drawing.Point(16, 74)
		Me.Label28.Name = "Label28"
		Me.Label28.Size = New System.Drawing.Size(160, 16)
		Me.Label28.TabIndex = 145
		Me.Label28.Text = "Login ID :"
		Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'TxtEmailFrom
		'
		Me.TxtEmailFrom.AcceptsReturn = True
		Me.TxtEmailFrom.BackColor = System.Drawing.SystemColors.Window
		Me.TxtEmailFrom.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TxtEmailFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TxtEmailFrom.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TxtEmailFrom.Location = New System.Drawing.Point(184, 126)
		Me.TxtEmailFrom.MaxLength = 95
		Me.TxtEmailFrom.Name = "TxtEmailFrom"
		Me.TxtEmailFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TxtEmailFrom.Size = New System.Drawing.Size(184, 20)
		Me.TxtEmailFrom.TabIndex = 4
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.Color.Transparent
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(16, 128)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(160, 17)
		Me.Label3.TabIndex = 144
		Me.Label3.Text = "Email Address :"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'frmMailServerSettings
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.Color.AliceBlue
		Me.ClientSize = New System.Drawing.Size(455, 478)
		Me.Controls.Add(Me.grpSettings)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MinimumSize = New System.Drawing.Size(462, 223)
		Me.Name = "frmMailServerSettings"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Email Server Settings"
		Me.grpSettings.ResumeLayout(False)
		Me.grpSettings.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
End Class
