' Stand-in for Finisar.SQLite's SQLiteCommand over Mono.Data.Sqlite: only the members that the
' program calls.
Public Class SQLiteCommand
    Implements IDisposable

    Private ReadOnly Inner As Mono.Data.Sqlite.SqliteCommand

    Public Sub New()
        Me.New(New Mono.Data.Sqlite.SqliteCommand())
    End Sub

    Friend Sub New(ByVal command As Mono.Data.Sqlite.SqliteCommand)
        Inner = command
    End Sub

    Public Property CommandText() As String
        Get
            Return Inner.CommandText
        End Get
        Set(ByVal Value As String)
            Inner.CommandText = Value
        End Set
    End Property

    Public ReadOnly Property Parameters() As System.Data.Common.DbParameterCollection
        Get
            Return Inner.Parameters
        End Get
    End Property

    ' One unnamed parameter for each ? in the current CommandText, in place of the earlier ones;
    ' they are bound by position.
    Public Sub CreateAndAddUnnamedParameters()
        Inner.Parameters.Clear()
        For Each c As Char In Inner.CommandText
            If c = "?"c Then Inner.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter())
        Next
    End Sub

    Public Sub Prepare()
        Inner.Prepare()
    End Sub

    Public Function ExecuteNonQuery() As Integer
        Return Inner.ExecuteNonQuery()
    End Function

    Public Function ExecuteScalar() As Object
        Return Inner.ExecuteScalar()
    End Function

    Public Function ExecuteReader() As IDataReader
        Return New SQLiteDataReader(DirectCast(Inner.ExecuteReader(), Mono.Data.Sqlite.SqliteDataReader))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Inner.Dispose()
    End Sub
End Class
