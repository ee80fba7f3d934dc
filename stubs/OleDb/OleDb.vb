' Stand-in for System.Data.OleDb, which Mono leaves unimplemented ("OleDb is not implemented"), and
' for the Access/Jet database behind it, which can't be had here. Only the members the pages call,
' handing the work to SQLite through Mono.Data.Sqlite. As in OLE DB, "?" marks are bound by
' position and parameter names are ignored, and a Date value is bound as the text of its
' ToString().
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Private ReadOnly ConnectionString As String
        Friend Sqlite As SqliteConnection

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Sub Open()
            Sqlite = New SqliteConnection(ConnectionString)
            Sqlite.Open()
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Close()
        End Sub
    End Class

    Public Class OleDbParameter
        Public Property Value As Object
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Items As New List(Of OleDbParameter)

        Public Function AddWithValue(parameterName As String, value As Object) As OleDbParameter
            Dim parameter As New OleDbParameter With {.Value = value}
            Items.Add(parameter)
            Return parameter
        End Function

        Public Function Add(parameterName As String, type As OleDbType) As OleDbParameter
            Return AddWithValue(parameterName, Nothing)
        End Function

        Public Sub Clear()
            Items.Clear()
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Public Property Connection As OleDbConnection
        Public Property CommandText As String
        Public Property CommandType As CommandType
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(commandText As String)
            Me.CommandText = commandText
        End Sub

        Private Function ToSqlite() As SqliteCommand
            Dim command As New SqliteCommand(CommandText, Connection.Sqlite)
            For Each parameter As OleDbParameter In Parameters.Items
                Dim value As Object = parameter.Value
                If TypeOf value Is Date Then value = value.ToString()
                command.Parameters.Add(New SqliteParameter With {.Value = If(value, DBNull.Value)})
            Next
            Return command
        End Function

        ' The rows are read at once, so no open SQLite statement holds the database locked while
        ' a page leaves a reader unclosed (Jet lets other users write meanwhile).
        Public Function ExecuteReader() As OleDbDataReader
            Dim table As New DataTable
            Fill(table)
            Return New OleDbDataReader(table.CreateDataReader())
        End Function

        Friend Function Fill(table As DataTable) As Integer
            Using command As SqliteCommand = ToSqlite(), adapter As New SqliteDataAdapter(command)
                Return adapter.Fill(table)
            End Using
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using command As SqliteCommand = ToSqlite()
                Return command.ExecuteNonQuery()
            End Using
        End Function

        Public Sub Cancel()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ' A data reader also serves as a DataSource (IEnumerable) for list controls.
    Public Class OleDbDataReader
        Implements IEnumerable

        Private ReadOnly Reader As DataTableReader

        Friend Sub New(reader As DataTableReader)
            Me.Reader = reader
        End Sub

        Public ReadOnly Property HasRows As Boolean
            Get
                Return Reader.HasRows
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return Reader(name)
            End Get
        End Property

        Public Function Read() As Boolean
            Return Reader.Read()
        End Function

        Public Sub Close()
            Reader.Close()
        End Sub

        Public Sub Dispose()
            Reader.Dispose()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Reader.GetEnumerator()
        End Function
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Function Fill(table As DataTable) As Integer
            Return SelectCommand.Fill(table)
        End Function

        Public Sub Dispose()
        End Sub
    End Class

End Namespace
