' Stand-in for the OLE DB provider and the Jet engine, which Mono does not have. It keeps the
' few System.Data.OleDb members that the program calls and hands the work on to SQLite through
' Mono.Data.Sqlite. Data Source names the database file; the given SQL runs as it is, except that
' Access's & joining text becomes || and left(x, n) becomes substr(x, 1, n). ? markers are bound
' in the order in which the parameters were added.
Imports System.Data.Common
Imports System.IO
Imports System.Text
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Friend ReadOnly Sqlite As SqliteConnection
        Private ReadOnly readers As New List(Of SqliteDataReader)

        Public Sub New(ByVal connectionString As String)
            Dim builder As New DbConnectionStringBuilder()
            builder.ConnectionString = connectionString
            Dim file As String = CStr(builder("Data Source")).Replace("\"c, Path.DirectorySeparatorChar)
            Sqlite = New SqliteConnection("Data Source=" & file & ";Version=3;FailIfMissing=True")
        End Sub

        Public Sub Open()
            Sqlite.Open()
        End Sub

        Friend Function Track(ByVal reader As SqliteDataReader) As SqliteDataReader
            readers.Add(reader)
            Return reader
        End Function

        ' As with OLE DB, closing the connection closes the readers that it handed out.
        Public Sub Close()
            For Each reader As SqliteDataReader In readers
                reader.Close()
            Next
            readers.Clear()
            Sqlite.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
            Sqlite.Dispose()
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Values As New List(Of Object)

        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            Values.Add(value)
        End Sub

        Public Sub Clear()
            Values.Clear()
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Public Property Connection As OleDbConnection
        Public Property CommandText As String = ""
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Friend Function ToSqlite() As SqliteCommand
            Dim cmd As New SqliteCommand(ToSqliteSql(CommandText), Connection.Sqlite)
            For Each value As Object In Parameters.Values
                ' A parameter without a name takes the next ? marker.
                Dim p As New SqliteParameter()
                p.Value = value
                cmd.Parameters.Add(p)
            Next
            Return cmd
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Connection.Track(ToSqlite().ExecuteReader()))
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        ' Rewrites the two pieces of Access SQL that SQLite reads otherwise, outside quoted
        ' literals: & joining text, and left(x, n).
        Friend Shared Function ToSqliteSql(ByVal sql As String) As String
            Dim result As New StringBuilder()
            Dim lefts As New Stack(Of Integer)
            Dim depth As Integer = 0
            Dim quoted As Boolean = False
            Dim i As Integer = 0
            While i < sql.Length
                Dim c As Char = sql(i)
                If c = "'"c Then
                    quoted = Not quoted
                ElseIf quoted Then
                ElseIf c = "&"c Then
                    result.Append("||")
                    i += 1
                    Continue While
                ElseIf String.Compare(sql, i, "left(", 0, 5, StringComparison.OrdinalIgnoreCase) = 0 AndAlso
                        (i = 0 OrElse Not (Char.IsLetterOrDigit(sql(i - 1)) OrElse sql(i - 1) = "_"c)) Then
                    result.Append("substr(")
                    depth += 1
                    lefts.Push(depth)
                    i += 5
                    Continue While
                ElseIf c = "("c Then
                    depth += 1
                ElseIf c = ")"c Then
                    ' A left( whose first comma was rewritten is kept as its negative depth.
                    If lefts.Count > 0 AndAlso Math.Abs(lefts.Peek()) = depth Then lefts.Pop()
                    depth -= 1
                ElseIf c = ","c AndAlso lefts.Count > 0 AndAlso lefts.Peek() = depth Then
                    result.Append(",1,")
                    lefts.Push(-lefts.Pop())
                    i += 1
                    Continue While
                End If
                result.Append(c)
                i += 1
            End While
            Return result.ToString()
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly reader As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            Me.reader = reader
        End Sub

        Public Function Read() As Boolean
            Return reader.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return reader.GetValue(ordinal)
            End Get
        End Property

        Public Sub Close()
            reader.Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Private ReadOnly command As OleDbCommand

        Public Sub New(ByVal selectCommand As OleDbCommand)
            command = selectCommand
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            command = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        ' The SQLite adapter opens and closes the connection itself when it is closed.
        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Using adapter As New SqliteDataAdapter(command.ToSqlite())
                Return adapter.Fill(dataTable)
            End Using
        End Function

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Using adapter As New SqliteDataAdapter(command.ToSqlite())
                Return adapter.Fill(dataSet)
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
