' Stands in for System.Data.OleDb.OleDbCommand, OleDbParameterCollection and OleDbDataReader: the
' command runs on the connection's back end (SQLite or MariaDB) with positional "?" parameters, and
' a reader holds the rows it read, so other commands may run on the connection while it is open.
Imports System.Data.Common
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace Global.System.Data.OleDb

    Public Class OleDbCommand
        Implements IDisposable

        Public Property CommandText As String = ""
        Public Property CommandType As CommandType = CommandType.Text
        Public Property CommandTimeout As Integer = 30
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection()

        Public Sub New()
        End Sub

        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        ' The back end's command: the SQL in its dialect, the values in the order of the "?" marks.
        Friend Function Prepare() As DbCommand
            If Connection Is Nothing OrElse Connection.State <> ConnectionState.Open Then
                Throw New InvalidOperationException("The command requires an open and available Connection.")
            End If
            Dim c As DbCommand = Connection.Inner.CreateCommand()
            c.CommandText = Dialect(CommandText, Connection.IsJet)
            c.CommandTimeout = CommandTimeout
            For Each value As Object In Parameters.Values
                Dim p As DbParameter = c.CreateParameter()
                ' A Jet Yes/No field holds -1 for True.
                p.Value = If(TypeOf value Is Boolean, If(CBool(value), -1, 0), If(value, DBNull.Value))
                c.Parameters.Add(p)
            Next
            Return c
        End Function

        Private Function Run(Of T)(work As Func(Of DbCommand, T)) As T
            Using c As DbCommand = Prepare()
                Try
                    Return work(c)
                Catch ex As DbException
                    Throw OleDbConnection.Wrap(ex, Connection.IsJet)
                End Try
            End Using
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return Run(Function(c) c.ExecuteNonQuery())
        End Function

        Public Function ExecuteScalar() As Object
            Return Run(Function(c) c.ExecuteScalar())
        End Function

        Public Function ExecuteReader(Optional behavior As CommandBehavior = CommandBehavior.Default) As OleDbDataReader
            Return Run(Function(c) New OleDbDataReader(c.ExecuteReader()))
        End Function

        ' Nothing runs after Execute* has returned, so there is nothing to cancel.
        Public Sub Cancel()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Private Shared ReadOnly UsDate As New Regex("^\d{1,2}/\d{1,2}/\d{4}( \d{1,2}:\d{2}(:\d{2})?( ?[AP]M)?)?$", RegexOptions.IgnoreCase)

        ' Rewrites the Jet constructs that the back end lacks: #M/D/YYYY# and 'M/D/YYYY' dates become
        ' ISO text (as dates are stored), True/False become Jet's -1/0, and on SQLite Left(x,n)
        ' becomes substr(x,1,n). Text between single quotes is otherwise left alone.
        Friend Shared Function Dialect(sql As String, jet As Boolean) As String
            Dim iso As Func(Of String, String) = Function(d As String) Date.Parse(d, CultureInfo.GetCultureInfo("en-US")).ToString("yyyy-MM-dd HH:mm:ss")
            Dim parts As String() = sql.Split("'"c)
            For i As Integer = 0 To parts.Length - 1
                If i Mod 2 = 1 Then
                    If UsDate.IsMatch(parts(i)) Then parts(i) = iso(parts(i))
                Else
                    Dim s As String = Regex.Replace(parts(i), "#([^#]*)#", Function(m) If(UsDate.IsMatch(m.Groups(1).Value), "'" & iso(m.Groups(1).Value) & "'", m.Value))
                    s = Regex.Replace(s, "\b(TRUE|FALSE)\b", Function(m) If(m.Value.ToUpperInvariant() = "TRUE", "-1", "0"), RegexOptions.IgnoreCase)
                    If jet Then s = Regex.Replace(s, "\bLeft\(([^,()]+),", "substr($1,1,", RegexOptions.IgnoreCase)
                    parts(i) = s
                End If
            Next
            Return String.Join("'", parts)
        End Function
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Values As New List(Of Object)()

        ' OLE DB binds by position: the name is only a label.
        Public Sub AddWithValue(parameterName As String, value As Object)
            Values.Add(value)
        End Sub

        Public Sub Clear()
            Values.Clear()
        End Sub
    End Class

    Public Class OleDbDataReader
        Implements IDisposable

        Private ReadOnly names As String()
        Private ReadOnly rows As New List(Of Object())()
        Private pos As Integer = -1

        Friend Sub New(r As DbDataReader)
            Using r
                names = New String(r.FieldCount - 1) {}
                For i As Integer = 0 To names.Length - 1
                    names(i) = r.GetName(i)
                Next
                While r.Read()
                    Dim v As Object() = New Object(names.Length - 1) {}
                    r.GetValues(v)
                    rows.Add(v)
                End While
            End Using
        End Sub

        Public Function Read() As Boolean
            pos += 1
            Return pos < rows.Count
        End Function

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Dim i As Integer = Array.FindIndex(names, Function(n) String.Equals(n, name, StringComparison.OrdinalIgnoreCase))
                If i < 0 Then Throw New IndexOutOfRangeException(name)
                Return rows(pos)(i)
            End Get
        End Property

        Public ReadOnly Property HasRows As Boolean
            Get
                Return rows.Count > 0
            End Get
        End Property

        Public ReadOnly Property IsClosed As Boolean

        Public Sub Close()
            _IsClosed = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

End Namespace
