''' <summary>
''' The database jobs, through Tables as the program joins it: the database lies beside the exe.
''' </summary>
Public Class DatabaseTests

    <Fact>
    Public Sub CreateDBWritesTheTablesAndASecondClickShowsTheError()
        IO.File.Delete("DatabaseHub.db")
        Using grid As New frmDataGrid
            grid.Show()
            ' Going from the grid to the button, as a click does, while nothing is bound yet.
            grid.DataGrid1.Focus()
            grid.cmdCreateDB.Focus()
            ' Started from another folder, the program still writes the database beside the exe.
            Dim folder As String = Environment.CurrentDirectory
            Environment.CurrentDirectory = IO.Path.GetTempPath()
            Try
                Assert.Empty(Dialogs.Answer(Sub() grid.cmdCreateDB.PerformClick()))
            Finally
                Environment.CurrentDirectory = folder
            End Try

            Dim ilecs() As String = Nothing
            Assert.Empty(Dialogs.Answer(Sub() Tables.GetILECs(ilecs)))
            Assert.Equal(13, ilecs.Length)
            Assert.Equal("1~BELLSOUTH", ilecs(0))
            Assert.Equal("13~Red River", ilecs(12))
            Using connection As New Finisar.SQLite.SQLiteConnection
                connection.ConnectionString = "Data Source=DatabaseHub.db;New=False;Version=3"
                connection.Open()
                Dim command As Finisar.SQLite.SQLiteCommand = connection.CreateCommand()
                command.CommandText = "SELECT ClientStarted, ClientFinished, SentToServer, ServerStarted, ServerFinished FROM TaskStatus"
                command.ExecuteReader().Close()
            End Using

            ' The tables exist now, TaskStatus first.
            Dim failure As Exception = Nothing
            Dim shown = Dialogs.Answer(Sub() failure = Record.Exception(Sub() grid.cmdCreateDB.PerformClick()))
            Assert.IsType(Of Exceptions.JCException)(failure)
            Assert.Contains("An Unexpected Error Occurred Creating The SQLite Database!", Assert.Single(shown))
        End Using
    End Sub

    <Fact>
    Public Sub CreateDataSetWithSQLHoldsTheFiveTasksInIDOrder()
        Database.Fresh()
        Dim table As DataTable = Tables.CreateTableMemoryObjectNoPK()
        Dim tasks As DataSet = Nothing
        Assert.Empty(Dialogs.Answer(Sub() tasks = Tables.CreateDSFromSQL(table)))
        Assert.Same(table, tasks.Tables.Cast(Of DataTable)().Single())
        Assert.Equal({3L, 4L, 5L, 6L, 7L}, table.Rows.Cast(Of DataRow)().Select(Function(row) CLng(row("ID"))).ToArray())
        Assert.Equal({5L, 2L, 1L, 1, 0, 3, "AddBSDABResaleLocalUsage", "Add Local Usage Charges"}, table.Rows(2).ItemArray)
        Assert.Equal(DataRowState.Unchanged, table.Rows(2).RowState)
    End Sub

End Class
