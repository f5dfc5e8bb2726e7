' Lets the user pick a SQL Server and a database through OLE DB, and confirms that the database
' carries the expected schema version. On load, the server name, authentication mode, user ID and
' catalog are prefilled from the registry. Dropping down the database list connects to the server
' and lists the catalogs that hold a BQSTable table. When fromOpen is set, OK checks the server
' and then the database, copies the entries into read-only properties, marks success and closes.
' Closing writes the settings back only after a success, so callers read success and the
' connection properties once the form has closed.
#Region "Imports directives"
Imports System.Data.OleDb
Imports System.IO
#End Region

#Region "frmSSDB"
Public Class frmSSDB
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared instance handed out by DefInstance; a fresh form replaces it once the previous one
    ''' has been disposed.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmSSDB
    ''' <summary>
    ''' True only while DefInstance is constructing a new form.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

    Private _upsize As Boolean
    ''' <summary>
    ''' Set True only by a completed open, and set False by Cancel; the Closing handler uses it to
    ''' decide whether to save settings.
    ''' </summary>
    Private _success As Boolean
    Private _serverName As String
    Private _dataFileName As String
    Private _userName As String
    Private _passwd As String
    Private _fromOpen As Boolean

    ''' <summary>
    ''' While False, each drop-down of the database list reloads it from the server; any edit of the
    ''' server name sets it back to False.
    ''' </summary>
    Private populate As Boolean

    ''' <summary>
    ''' The getter creates the form lazily, so a caller after a close gets a new form with default
    ''' fields rather than the disposed one.
    ''' </summary>
    Public Shared Property DefInstance() As frmSSDB
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmSSDB()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmSSDB)
            m_vb6FormDefInstance = Value
        End Set
    End Property

#Region "  Properties "
    Public Property upsize() As Boolean
        Get
            upsize = _upsize
        End Get
        Set(ByVal value As Boolean)
            _upsize = value
        End Set
    End Property

    Public Property fromOpen() As Boolean
        Get
            fromOpen = _fromOpen
        End Get
        Set(ByVal value As Boolean)
            _fromOpen = value
        End Set
    End Property

    ''' <summary>
    ''' These values are filled only when the database passes both checks in fp_openExistingSQLFile;
    ''' otherwise they keep their earlier or default values.
    ''' </summary>
    Public ReadOnly Property success() As Boolean
        Get
            success = _success
        End Get
    End Property

    Public ReadOnly Property ServerName() As String
        Get
            ServerName = _serverName
        End Get
    End Property

    Public ReadOnly Property DataFileNameName() As String
        Get
            DataFileNameName = _dataFileName
        End Get
    End Property

    Public ReadOnly Property UserName() As String
        Get
            UserName = _userName
        End Get
    End Property

    Public ReadOnly Property Passwd() As String
        Get
            Passwd = _passwd
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Both guards return silently: nothing happens without a server name, or without a user ID
    ''' when SQL authentication is chosen. When fromOpen is False, the click only switches the wait
    ''' cursor on and off.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Me.cmbServerName.Text.Trim = "" Then
            Exit Sub
        End If

        If Not Me.chkUseWinAuth.Checked AndAlso Me.txtUserID.Text.Trim = "" Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        If fromOpen Then
            ' On success the form has already been closed inside this call.
            If Not fp_openExistingSQLFile() Then
                Exit Sub
            End If
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Opens a connection with no catalog using the entered credentials and rejects servers below
    ''' major version 9. It then walks every catalog on the server and keeps those that hold a
    ''' BQSTable table.
    ''' </summary>
    Private Sub fp_populateDBNames()
        'get dbNames with bqs file from the server
        Cursor.Current = Cursors.WaitCursor

        If cmbServerName.Text.Trim = "" Then Exit Sub
        If Not chkUseWinAuth.Checked AndAlso txtUserID.Text.Trim = "" Then Exit Sub

        Dim cnn As New OleDbConnection

        ' Errors from Open are not thrown here; Err.Number is checked right after to choose
        ' between the version check and the error message.
        On Error Resume Next

        With cnn
            If chkUseWinAuth.CheckState Then
                .ConnectionString = "Provider=SQLOLEDB;Data Source=" & cmbServerName.Text.Trim & ";Initial Catalog=;Integrated Security = SSPI;"
            Else
                .ConnectionString = "Provider=SQLOLEDB;Data Source=" & cmbServerName.Text.Trim & ";Initial Catalog=;User ID=" & Me.txtUserID.Text.Trim & ";Password=" & Me.txtPassword.Text.Trim & ";"
            End If
            .Open()
        End With
        If Err.Number = 0 Then
            ' ServerVersion starts with a two-digit major version. For example, "09.00.1399" gives
            ' 9 and passes, while "08.00.2039" gives 8 and is refused.
            If CInt(cnn.ServerVersion.Substring(0, 2)) < 9 Then
                Cursor.Current = Cursors.Default
                MsgBox("BillQuick requires server version 9.0 or better", MsgBoxStyle.Information, "Message")
                cnn.Close()
                cnn = Nothing
                Exit Sub
            End If
        Else
            Cursor.Current = Cursors.Default
            MsgBox("Error Occurred:" & Err.Number & Chr(13) & Chr(10) & Err.Description, MsgBoxStyle.Information, "Message")
            cnn.Close()
            cnn = Nothing
            Exit Sub
        End If

        Dim dt, dt1 As DataTable
        Dim i As Int16
        Dim sDBName As String

        '--- reading DBNames from local connections
        dt = cnn.GetOleDbSchemaTable(OleDbSchemaGuid.Catalogs, New Object() {Nothing})

        Me.cmbDatabaseName.Items.Clear()

        ' Names are compared in upper case. System and sample catalogs, and names ending in ARK,
        ' are skipped without querying their tables.
        For i = 0 To dt.Rows.Count - 1
            sDBName = dt.Rows(i)("CATALOG_NAME").ToString
            sDBName = sDBName.ToUpper
            If sDBName.Substring(sDBName.Length - 3) = "ARK" Then GoTo skipDBName
            If sDBName = "MASTER" Then GoTo skipDBName
            If sDBName = "MSDB" Then GoTo skipDBName
            If sDBName = "MODEL" Then GoTo skipDBName
            If sDBName = "PUBS" Then GoTo skipDBName
            If sDBName = "NORTHWIND" Then GoTo skipDBName

            ' The restriction array is catalog, schema, table name, table type, so only a table
            ' named BQSTable inside that catalog matches.
            dt1 = cnn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {sDBName, Nothing, "BQSTable", Nothing})

            If dt1 IsNot Nothing AndAlso dt1.Rows.Count > 0 Then
                ' The name is added with its casing from the schema row, not the upper-cased copy.
                Me.cmbDatabaseName.Items.Add(dt.Rows(i)("CATALOG_NAME").ToString)
            End If
            dt1 = Nothing
skipDBName:
        Next

        dt = Nothing

        cnn.Close()

        cnn = Nothing

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Clearing success before Close keeps the Closing handler from writing the registry.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        _success = False
        Close()
    End Sub

#Region " Form_Events "

    ''' <summary>
    ''' Only the caption changes with fromOpen; the same controls serve every mode.
    ''' </summary>
    Private Sub frmSSDB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If fromOpen Then
            Me.lblCaption.Text = "BillQuick Open SQL Database"
        End If

        'Reads the Connection Information on Servername, 
        'Username and Database name from the Application Registry.  
        Me.chkUseWinAuth.CheckState = gf_GetfromReg("Software\BRINOMEX\" & gs_BQKey, "UseWinAuth")
        ' Concatenating "" turns a missing registry value into an empty string.
        Me.cmbServerName.Text = gf_GetfromReg("Software\BRINOMEX\" & gs_BQKey, "DataSource") & ""

        Me.txtUserID.Text = gf_GetfromReg("Software\BRINOMEX\" & gs_BQKey, "SQLsaID") & ""
        ' The password is never read back from the registry, so it must be typed again for SQL
        ' authentication.
        Me.txtPassword.Text = ""
        Me.cmbDatabaseName.Text = gf_GetfromReg("Software\BRINOMEX\" & gs_BQKey, "InitialCatalog") & ""

        ' Only a stored value of exactly MAPI selects MAPI; anything else, including the empty
        ' default, falls back to SMTP.
        If gf_GetRegSetting("ET100", "frmEmailSettings", "EmailUsing", "") = "MAPI" Then
            gs_EmailUsing = "MAPI"
        Else
            gs_EmailUsing = "SMTP"
        End If

    End Sub
#End Region

#Region "cmbInitialCatalog"

    Private Sub cmbDatabaseName_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDatabaseName.DropDown
        If populate = False Then
            fp_populateDBNames()
        End If
    End Sub

#End Region

    Private Sub cmbServerName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbServerName.TextChanged
        populate = False
    End Sub

#Region " fp_CreateNewSQLFile "

    ''' <summary>
    ''' The server check runs first, then the database check; Exit Function leaves the default
    ''' result of False. The fields are copied and _success is set before Close, so the Closing
    ''' handler sees the success and saves the entries.
    ''' </summary>
    Private Function fp_openExistingSQLFile() As Boolean
        'Check Existence of SQL Server Connections && BillQuick Database
        If Not ff_ValidateConnectivity() Then
            Exit Function
        End If

        If Not isValidDB() Then
            Return False
        End If

        _success = True
        _serverName = cmbServerName.Text.Trim
        _dataFileName = cmbDatabaseName.Text.Trim
        _userName = txtUserID.Text.Trim
        _passwd = txtPassword.Text.Trim

        Close()
        Return True
    End Function

    ''' <summary>
    ''' Connects straight to the chosen catalog and reads VersionNum from the Miscellaneous table.
    ''' Only the exact text 10.00 is accepted, so a stored "10.0" is reported as a mismatch.
    ''' </summary>
    Private Function isValidDB() As Boolean
        Dim successCnn As OleDbConnection
        Dim strConnect As String
        Dim databaseName As String
        Dim dbVersion As String

        If chkUseWinAuth.CheckState Then
            strConnect = "Provider=SQLOLEDB;Data Source=" & cmbServerName.Text.Trim & ";Initial Catalog=" & cmbDatabaseName.Text.Trim & ";Integrated Security = SSPI;"
        Else
            strConnect = "Provider=SQLOLEDB;Data Source=" & cmbServerName.Text.Trim & ";Initial Catalog=" & cmbDatabaseName.Text.Trim & ";User ID=" & txtUserID.Text.Trim & ";Password=" & txtPassword.Text.Trim & ";"
        End If

        databaseName = cmbDatabaseName.Text.Trim

        Try

            successCnn = New OleDbConnection(strConnect)
            successCnn.Open()

            Dim successCmd As New OleDbCommand("SELECT Miscellaneous.VersionNum From Miscellaneous", successCnn)
            dbVersion = CStr(successCmd.ExecuteScalar)
            successCmd.Dispose()

            successCnn.Close()
            successCnn = Nothing

            If dbVersion <> "10.00" Then
                MsgBox("Database indicates version number: " & Trim(dbVersion) & Chr(13) & Chr(10) & _
                       "You need to convert your Database file to Ver 10.0. Please contact your Software vendor", MsgBoxStyle.Exclamation, "Unknown Version")
                Return False
            End If

            Return True
        Catch ex As Exception
            ' Any exception from opening or querying returns False with no message, unlike a
            ' version mismatch, which is reported.
            If successCnn IsNot Nothing AndAlso successCnn.State = ConnectionState.Open Then
                successCnn.Close()
                successCnn = Nothing
            End If
            Return False
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Closing also runs on Cancel; the entered settings are saved only when a database was accepted.
    ''' </summary>
    Private Sub frmSSDB_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Settings go under the same key that frmSSDB_Load reads, so the next load prefills
        ' whatever was accepted.
        If Not _success Then Exit Sub

        gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "UseWinAuth", chkUseWinAuth.CheckState)
        gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "DataSource", Me.cmbServerName.Text.Trim)
        gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "InitialCatalog", Me.cmbDatabaseName.Text.Trim)
        gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "SQLsaID", Me.txtUserID.Text.Trim)

        ' A non-empty password is stored through DoEncrypt; an empty one overwrites any stored
        ' password with an empty string.
        If txtPassword.Text <> "" Then
            gp_WritetoReg("software\BRINOMEX\" & gs_BQKey, "SQLsaPwd", DoEncrypt(txtPassword.Text))
        Else
            gp_WritetoReg("software\BRINOMEX\" & gs_BQKey, "SQLsaPwd", "")

        End If

    End Sub

    ''' <summary>
    ''' Runs the same connection and version test as fp_populateDBNames but returns the outcome
    ''' instead of listing catalogs. Every path closes the connection before returning.
    ''' </summary>
    Private Function ff_ValidateConnectivity() As Boolean
        Dim cnn As New OleDbConnection

        On Error Resume Next

        With cnn
            If chkUseWinAuth.Checked Then
                .ConnectionString = "Provider=SQLOLEDB;Data Source=" & cmbServerName.Text.Trim & ";Initial Catalog=;Integrated Security = SSPI;"
            Else
                .ConnectionString = "Provider=SQLOLEDB;Data Source=" & cmbServerName.Text.Trim & ";Initial Catalog=;User ID=" & txtUserID.Text.Trim & ";Password=" & txtPassword.Text.Trim & ";"
            End If

            .Open()
        End With
        If Err.Number = 0 Then
            If CInt(cnn.ServerVersion.Substring(0, 2)) < 9 Then
                Cursor.Current = Cursors.Default
                MsgBox("BillQuick requires SQL Server version 9.0 or better", MsgBoxStyle.Information, "Message")
                cnn.Close()
                cnn = Nothing
                Return False
            End If
        Else
            Cursor.Current = Cursors.Default
            MsgBox("Error Occurred:" & Err.Number & Chr(13) & Chr(10) & Err.Description, MsgBoxStyle.Information, "Message")
            cnn.Close()
            cnn = Nothing
            Return False
        End If
        cnn.Close()
        cnn = Nothing
        Return True
    End Function

    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        Try
            ' Any failure opening help goes to gp_ExceptionHandler instead of escaping the click
            ' handler.
            gp_ShowHelp(64, Me)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008", True)
        End Try
    End Sub

    ''' <summary>
    ''' With Windows authentication the credential boxes are disabled, matching the connection
    ''' strings, which then leave out User ID and Password.
    ''' </summary>
    Private Sub chkUseWinAuth_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseWinAuth.CheckedChanged
        If Me.chkUseWinAuth.Checked Then
            Me.txtUserID.Enabled = False
            Me.txtPassword.Enabled = False
        Else
            Me.txtUserID.Enabled = True
            Me.txtPassword.Enabled = True
        End If
    End Sub
End Class
#End Region
