Imports Mono.Data.Sqlite

''' <summary>
''' One SQLite database file over Mono.Data.Sqlite (in place of the native atsasql.dll), opened
''' (and created when missing) by New. Statements take their values as parameters: each ? in
''' the text is bound to the next value, in order.
''' </summary>
Public Class SQLiteData

    ''' <summary>
    ''' The folder index ats-index.db: one row per indexed recording, keyed by its path below the
    ''' indexed folder (GALVEFENFileIndex.indexkeypath). saved is the creation FILETIME (UTC), time
    ''' the local ticks of the recording start, size the file size in bytes, flags bit 0
    ''' encrypted, bit 1 signed, bit 2 multiple, preview the 320x180 JPEG thumbnail.
    ''' </summary>
    Public Const INDEXSCHEMA As String = "CREATE TABLE IF NOT EXISTS FILEINDEX (id INTEGER PRIMARY KEY, keypath TEXT NOT NULL UNIQUE, saved INTEGER, time INTEGER, file TEXT, name TEXT, server TEXT, camera TEXT, size INTEGER, flags INTEGER, note TEXT, preview BLOB)"

    Private connection As SqliteConnection

    Public Sub New(ByVal filename As String)
        connection = New SqliteConnection("Data Source=" & filename)
        connection.Open()
    End Sub

    Public Sub Close()
        connection.Close()
    End Sub

    ''' <summary>
    ''' Runs a statement that returns no rows and gives the number of rows it changed.
    ''' </summary>
    Public Function RunOnce(ByVal sql As String, ByVal ParamArray values() As Object) As Integer
        Using command As SqliteCommand = createcommand(sql, values)
            Return command.ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>
    ''' Runs a query and reads all its rows at once, so the result holds no lock on the file.
    ''' </summary>
    Public Function RunResult(ByVal sql As String, ByVal ParamArray values() As Object) As SQLiteResultSet
        Dim result As New SQLiteResultSet
        Using command As SqliteCommand = createcommand(sql, values), reader As SqliteDataReader = command.ExecuteReader()
            While reader.Read()
                Dim row(reader.FieldCount - 1) As Object
                reader.GetValues(row)
                result.rows.Add(row)
            End While
        End Using
        Return result
    End Function

    Private Function createcommand(ByVal sql As String, ByVal values() As Object) As SqliteCommand
        Dim command As New SqliteCommand(sql, connection)
        For Each value As Object In values
            command.Parameters.Add(New SqliteParameter With {.Value = value})
        Next
        Return command
    End Function

End Class

''' <summary>
''' The rows of a query; Read moves to the next row, Item gives a column of it (Nothing for
''' NULL).
''' </summary>
Public Class SQLiteResultSet

    Friend rows As New List(Of Object())
    Private position As Integer = -1

    Public Function Read() As Boolean
        position += 1
        Return position < rows.Count
    End Function

    Default Public ReadOnly Property Item(ByVal index As Integer) As Object
        Get
            Dim value As Object = rows(position)(index)
            Return If(TypeOf value Is DBNull, Nothing, value)
        End Get
    End Property

End Class
