' Stand-in for Finisar.SQLite's SQLiteConnection over Mono.Data.Sqlite: only the members that the
' program calls. The inner connection is kept, so a closed or disposed connection opens again.
Public Class SQLiteConnection
    Implements IDisposable

    Private ReadOnly Inner As New Mono.Data.Sqlite.SqliteConnection()

    Public Property ConnectionString() As String
        Get
            Return Inner.ConnectionString
        End Get
        Set(ByVal Value As String)
            Inner.ConnectionString = Value
        End Set
    End Property

    Public Sub Open()
        Inner.Open()
    End Sub

    Public Sub Close()
        Inner.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Inner.Dispose()
    End Sub

    Public Function CreateCommand() As SQLiteCommand
        Return New SQLiteCommand(Inner.CreateCommand())
    End Function

    ' Commands of this connection that were not handed the transaction still run inside it.
    Public Function BeginTransaction() As IDbTransaction
        Return Inner.BeginTransaction()
    End Function
End Class
