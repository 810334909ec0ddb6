''' <summary>
''' A new DatabaseHub.db, written by the program itself beside the exe, the tests' current folder.
''' </summary>
Friend Module Database

    Public Sub Fresh()
        IO.File.Delete("DatabaseHub.db")
        Assert.Empty(Dialogs.Answer(AddressOf Tables.CreateDatabaseHub))
    End Sub

End Module
