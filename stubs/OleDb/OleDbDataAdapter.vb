' Stands in for System.Data.OleDb.OleDbDataAdapter and OleDbCommandBuilder: Fill and Update run
' through the back end's own data adapter (and, where an OleDbCommandBuilder is attached, its own
' command builder, which writes INSERT/UPDATE/DELETE from the table's primary key).
Imports System.Data.Common
Imports Mono.Data.Sqlite
Imports MySqlConnector

Namespace Global.System.Data.OleDb

    Public Class OleDbDataAdapter
        Implements IDisposable

        Public Property SelectCommand As OleDbCommand
        Friend HasBuilder As Boolean

        Public Sub New()
        End Sub

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        ' Like OLE DB's adapter, opens a closed connection for the call and closes it again.
        Private Function Run(work As Func(Of DbDataAdapter, Integer)) As Integer
            ' A SelectCommand of Nothing fails here with NullReferenceException, where the real
            ' OleDbDataAdapter throws InvalidOperationException.
            Dim cn As OleDbConnection = SelectCommand.Connection
            Dim wasClosed As Boolean = cn IsNot Nothing AndAlso cn.State = ConnectionState.Closed
            If wasClosed Then cn.Open()
            Try
                Using c As DbCommand = SelectCommand.Prepare()
                    Dim da As DbDataAdapter
                    Dim b As DbCommandBuilder = Nothing
                    If cn.IsJet Then
                        da = New SqliteDataAdapter(DirectCast(c, SqliteCommand))
                        If HasBuilder Then b = New SqliteCommandBuilder(DirectCast(da, SqliteDataAdapter))
                    Else
                        da = New MySqlDataAdapter(DirectCast(c, MySqlCommand))
                        If HasBuilder Then b = New MySqlCommandBuilder(DirectCast(da, MySqlDataAdapter))
                    End If
                    Using da
                        Return work(da)
                    End Using
                End Using
            Catch ex As DbException
                Throw OleDbConnection.Wrap(ex, cn.IsJet)
            Finally
                If wasClosed Then cn.Close()
            End Try
        End Function

        Public Function Fill(dataSet As DataSet, srcTable As String) As Integer
            Return Run(Function(da) da.Fill(dataSet, srcTable))
        End Function

        Public Function Fill(dataTable As DataTable) As Integer
            Return Run(Function(da) da.Fill(dataTable))
        End Function

        Public Function Update(dataTable As DataTable) As Integer
            Return Run(Function(da) da.Update(dataTable))
        End Function

        Public Function Update(dataRows As DataRow()) As Integer
            Return Run(Function(da) da.Update(dataRows))
        End Function

        Public Function Update(dataSet As DataSet, srcTable As String) As Integer
            Return Run(Function(da) da.Update(dataSet, srcTable))
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbCommandBuilder
        Implements IDisposable

        Private adapter As OleDbDataAdapter

        Public Sub New()
        End Sub

        Public Sub New(adapter As OleDbDataAdapter)
            Me.adapter = adapter
            adapter.HasBuilder = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If adapter IsNot Nothing Then adapter.HasBuilder = False
            adapter = Nothing
        End Sub
    End Class

End Namespace
