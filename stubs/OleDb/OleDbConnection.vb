' Stands in for System.Data.OleDb.OleDbConnection, OleDbException and OleDbSchemaGuid (Mono's OleDb
' is not implemented). "Provider=Microsoft.Jet.OLEDB.4.0" opens the Data Source file as an SQLite
' database (Mono.Data.Sqlite); any other provider (SQLOLEDB) opens a MariaDB catalog (MySqlConnector).
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Public Property ConnectionString As String = ""
        Friend Inner As DbConnection
        Friend IsJet As Boolean

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(Inner Is Nothing, ConnectionState.Closed, Inner.State)
            End Get
        End Property

        Public Sub Open()
            If Inner IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            Dim cs As New DbConnectionStringBuilder() With {.ConnectionString = ConnectionString}
            Dim v As Func(Of String, String) = Function(k As String) If(cs.ContainsKey(k), CStr(cs(k)).Trim(), "")
            IsJet = v("Provider").StartsWith("Microsoft.Jet", StringComparison.OrdinalIgnoreCase)
            If IsJet Then
                ' The database password has no SQLite counterpart and is not enforced.
                Inner = New Mono.Data.Sqlite.SqliteConnection("Data Source=" & v("Data Source").Replace("\", "/") &
                                                              ";FailIfMissing=True;BinaryGUID=False")
            Else
                Dim host As String = v("Data Source").Split("\"c)(0).ToLowerInvariant()
                Dim m As New MySqlConnector.MySqlConnectionStringBuilder() With {.Database = v("Initial Catalog")}
                If host = "" OrElse host = "." OrElse host = "(local)" OrElse host = "localhost" OrElse
                   host = Environment.MachineName.ToLowerInvariant() Then
                    m.Server = "/run/mysqld/mysqld.sock"
                    m.ConnectionProtocol = MySqlConnector.MySqlConnectionProtocol.UnixSocket
                Else
                    m.Server = host
                End If
                If v("Integrated Security") <> "" Then
                    m.UserID = Environment.UserName
                Else
                    m.UserID = v("User ID")
                    m.Password = v("Password")
                End If
                Inner = New MySqlConnector.MySqlConnection(m.ConnectionString)
            End If
            Try
                Inner.Open()
            Catch ex As DbException
                Inner.Dispose()
                Inner = Nothing
                Throw Wrap(ex, IsJet)
            End Try
        End Sub

        Public Sub Close()
            If Inner IsNot Nothing Then Inner.Dispose()
            Inner = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Public ReadOnly Property ServerVersion As String
            Get
                ' For Jet this gives the SQLite library's version, and otherwise the server's
                ' VERSION() text, not the provider version that the real OleDbConnection reports.
                If IsJet Then Return Inner.ServerVersion
                Return CStr(New OleDbCommand("SELECT VERSION()", Me).ExecuteScalar())
            End Get
        End Property

        ' Catalogs (CATALOG_NAME) and Tables (TABLE_CATALOG, TABLE_NAME, restricted by catalog and
        ' table name) of the MariaDB server.
        Public Function GetOleDbSchemaTable(schema As Guid, restrictions As Object()) As DataTable
            ' Any schema GUID other than Tables gets this catalog list, with the restrictions
            ' ignored, unlike OLE DB, which returns the requested schema rowset.
            Dim cmd As New OleDbCommand("SELECT SCHEMA_NAME AS CATALOG_NAME FROM information_schema.SCHEMATA", Me)
            If schema = OleDbSchemaGuid.Tables Then
                ' Only the catalog and table-name restrictions apply here, and the rows lack OLE
                ' DB's TABLE_SCHEMA and TABLE_TYPE columns.
                cmd.CommandText = "SELECT TABLE_SCHEMA AS TABLE_CATALOG, TABLE_NAME FROM information_schema.TABLES " &
                                  "WHERE TABLE_SCHEMA = IFNULL(?, TABLE_SCHEMA) AND TABLE_NAME = IFNULL(?, TABLE_NAME)"
                cmd.Parameters.AddWithValue("?", restrictions(0))
                cmd.Parameters.AddWithValue("?", restrictions(2))
            End If
            Dim da As New OleDbDataAdapter() With {.SelectCommand = cmd}
            Dim t As New DataTable()
            da.Fill(t)
            Return t
        End Function

        ' The back end's error as an OleDbException with the HRESULT that the program tests for.
        Friend Shared Function Wrap(ex As DbException, jet As Boolean) As OleDbException
            Dim code As Integer = -2147467259 ' E_FAIL
            Dim my As MySqlConnector.MySqlException = TryCast(ex, MySqlConnector.MySqlException)
            Dim n As Integer = If(my Is Nothing, 0, my.Number)
            If n = 1146 OrElse ex.Message.Contains("no such table") Then code = -2147217865 ' DB_E_NOTABLE
            If n = 1045 OrElse n = 1698 Then code = -2147217843 ' DB_SEC_E_AUTH_FAILED
            Return New OleDbException(ex.Message, code, If(jet, "Microsoft JET Database Engine",
                                                          "Microsoft OLE DB Provider for SQL Server"), ex)
        End Function
    End Class

    Public Class OleDbException
        Inherits DbException

        Friend Sub New(message As String, errorCode As Integer, source As String, inner As Exception)
            MyBase.New(message, inner)
            HResult = errorCode
            Me.Source = source
        End Sub
    End Class

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Catalogs As New Guid("c8b52211-5cf3-11ce-ade5-00aa0044773d")
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
    End Class

End Namespace
