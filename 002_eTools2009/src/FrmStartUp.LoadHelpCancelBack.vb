' Sets up the start-up wizard and handles its Help, Cancel and Previous buttons. On load it turns
' off Previous and Finish, sets product globals and a paid-user count of 5, picks MAPI or SMTP
' mail from the option button, and copies the global database settings into the form's own fields.
' Previous maps each tab key to the tab before it and resets button states where needed.
Partial Public Class FrmStartUp
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

#Region "Form Events"

    Private Sub FrmStartUp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        gp_SetTabs(Me.WzTabcontrol)
        ' The wizard opens on its first tab, so there is nothing to go back to or finish yet.
        btnPrevious.Enabled = False
        btnFinish.Enabled = False
        ' Setting properties for BQTimeLock100NET Library
        gs_ProdFlavor = "ENT"
        gs_ProdCode = "ET09E"
        gs_ProdName = "VelroVio eTools Enterprise"
        gs_ProdAppendChars = "2009V100"

        gvi_NumOfPaidUsers = 5


        '''''''''''''''''''''''''''''''''''''''''
        ' Set the Options for email
        '''''''''''''''''''''''''''''''''''''''''
        If optUseMAPI.Checked = True Then
            ' MAPI needs no server details, so the SMTP group is disabled and gs_EmailUsing
            ' records the text MAPI; otherwise the group is enabled and SMTP is recorded.
            GrSMTP.Enabled = False
            gs_EmailUsing = "MAPI"
        Else
            GrSMTP.Enabled = True
            gs_EmailUsing = "SMTP"
        End If


        ' Takes the global database settings into the form's own fields once, at load time.
        ls_ConnectString = gs_ConnectString
        ls_Provider = gs_Provider
        ls_DataProvider = gs_DataProvider
        li_askforDatafile = gi_askforDatafile
        lb_fileOK = gb_fileOK
        ls_DBDir = gs_DBDir
        ls_DBName = gs_DBName


    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Try
            gp_ShowHelp(5, Me)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "VelroVio eTools 2008", True)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click

        ' Back navigation depends on the current tab's key; a key with no Case, such as Welcome,
        ' leaves the tab unchanged.
        Select Case Me.WzTabcontrol.SelectedTab.Key
            Case "BQDB"
                Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("Welcome")
                btnPrevious.Enabled = False
                A.Visible = False
            Case "DBName"
                btnNext.Enabled = True
                Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("BQDB")
                B.Visible = False
            Case "CoName"
                Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("DBName")
                C.Visible = False : D.Visible = False
            Case "SendData"
                Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("CoName")
            ' SMTPSettings, ReceiveData and DistDF each step back to SendData, the tab they share.
            Case "SMTPSettings"
                Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("SendData")
                F.Visible = False
            Case "ReceiveData"
                Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("SendData")
                F.Visible = False

            Case "DistDF"
                Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("SendData")
                F.Visible = False



            Case "AutoEmail"
                Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("ReceiveData")
                G.Visible = False

            Case "AutoUpdate"
                ' Goes back to AutoEmail only when user name, POP server and sender address are
                ' all filled. For example, if the sender address is blank, it goes back to
                ' ReceiveData instead.
                If txtUserName.Text <> "" And txtPOPServer.Text <> "" And TxtEmailFrom.Text <> "" Then
                    Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("AutoEmail")
                    G.Visible = False
                Else
                    Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("ReceiveData")
                    G.Visible = False
                End If

            Case "Finish"
                ' Going back from the last tab turns Next on and Finish off again.
                Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("AutoUpdate")
                Me.H.Visible = False : Me.I.Visible = False
                btnNext.Enabled = True
                btnFinish.Enabled = False
        End Select


    End Sub

#End Region

End Class
