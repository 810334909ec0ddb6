''' <summary>
''' The main window's jobs, each through its button.
''' </summary>
Public Class MainWindowTests

    ''' <summary>
    ''' Opens the main window, clicks the button and gives back the dialogs it showed; the window
    ''' lives on the one thread the test runs on.
    ''' </summary>
    Private Function Click(ByVal button As Func(Of frmMain, Button)) As List(Of String)
        ' The Using block disposes the window once Dialogs.Answer returns, so each test gets a
        ' fresh frmMain and none stays open afterwards.
        Using main As New frmMain
            ' Showing the window comes first because PerformClick raises Click only when the
            ' button can be selected, which needs it visible.
            main.Show()
            Return Dialogs.Answer(Sub() button(main).PerformClick())
        End Using
    End Function

    <Fact>
    Public Sub CreateTableNoPKListsTheEightColumnsTwice()
        ' The two lists come back in order as "caption|text", so the caption is the part before
        ' the bar.
        Dim shown = Click(Function(main) main.cmdTableMemObj)
        Assert.Equal(2, shown.Count)
        Assert.StartsWith("Column Info Using For Loop|", shown(0))
        Assert.StartsWith("Column Info Using Column Names|", shown(1))
        For Each text As String In shown
            ' Each checked line is ordinal, name twice and .NET type name, joined by double tabs,
            ' and both lists must hold the same lines.
            Assert.Contains("0" & vbTab & vbTab & "ID" & vbTab & vbTab & "ID" & vbTab & vbTab & "System.Int64", text)
            Assert.Contains("5" & vbTab & vbTab & "TaskOrder" & vbTab & vbTab & "TaskOrder" & vbTab & vbTab & "System.Int32", text)
            Assert.Contains("7" & vbTab & vbTab & "Descr" & vbTab & vbTab & "Descr" & vbTab & vbTab & "System.String", text)
        Next
    End Sub

    <Fact>
    Public Sub CreateTableWithPKShowsTheNoteThenBothLists()
        Dim shown = Click(Function(main) main.cmdCreateTablePK)
        Assert.Equal(3, shown.Count)
        Assert.StartsWith("Press OK And Be Patient.|Creating Table With PK.", shown(0))
        ' The third dialog is the second list, so the table built with a key still ends at Descr.
        Assert.Contains("Descr", shown(2))
    End Sub

    <Fact>
    Public Sub RemoveColumnListsTheColumnsWithoutDescr()
        Dim shown = Click(Function(main) main.cmdRemoveCol)
        Assert.Equal(1, shown.Count)
        Assert.Contains("Task", shown(0))
        ' After the removal, Task columns stay listed but Descr must be gone.
        Assert.DoesNotContain("Descr", shown(0))
    End Sub

    <Fact>
    Public Sub CreateAndAddRows1ShowsTheOneRow()
        Dim shown = Click(Function(main) main.cmdCreateAddRows1)
        ' Texts keeps the leading bar, so each expected string starts with "|".
        Assert.Equal({"|This Row Contains - 1 ~ 1 ~ 1 ~ 1 ~ 0 ~ 1 ~ AddBSDABResaleUSOCInfo ~ Add All USOCs ~ "}, Texts(shown))
    End Sub

    <Fact>
    Public Sub CreateAndAddRows2ShowsTwoRows()
        Dim shown = Click(Function(main) main.cmdCreateAddRows2)
        Assert.Equal({"|This Row Contains - 1 ~ 1 ~ 1 ~ 1 ~ 0 ~ 1 ~ AddBSDABResaleUSOCInfo ~ Add All USOCs ~ ", _
                      "|This Row Contains - 2 ~ 1 ~ 1 ~ 1 ~ 0 ~ 2 ~ AddBSDABResaleOCCInfo ~ Add All Other Charges And Credits ~ "}, Texts(shown))
    End Sub

    <Fact>
    Public Sub ChangeAColumnsDataRaisesEachTaskOrder()
        Dim shown = Click(Function(main) main.cmdChangeColumnVal)
        Assert.Equal(4, shown.Count)
        ' The sixth field is TaskOrder: 1 becomes 2 and 2 becomes 3 compared with the rows of
        ' CreateAndAddRows2.
        Assert.Contains("- 1 ~ 1 ~ 1 ~ 1 ~ 0 ~ 2 ~ AddBSDABResaleUSOCInfo", shown(2))
        Assert.Contains("- 2 ~ 1 ~ 1 ~ 1 ~ 0 ~ 3 ~ AddBSDABResaleOCCInfo", shown(3))
    End Sub

    <Fact>
    Public Sub LoadDataRowShowsTheLoadedRows()
        Dim shown = Click(Function(main) main.cmdLoadDataRow)
        Dim loaded As String = "|This Row Contains - 3 ~ 1 ~ 1 ~ 3 ~ 0 ~ 4 ~ AddBSDABResaleLocalUsage ~ Add Local Usage Charges ~ "
        Dim second As String = "|This Row Contains - 2 ~ 1 ~ 1 ~ 1 ~ 0 ~ 5 ~ AddBSDABResaleOCCInfo ~ Add All Other Charges And Credits ~ "
        ' The loaded row appears twice, then the second row with TaskOrder 5.
        Assert.Equal({loaded, loaded, second}, Texts(shown))
    End Sub

    <Fact>
    Public Sub ShowRowStatesGoesThroughEachState()
        Dim shown = Click(Function(main) main.cmdShowRowStates)
        ' The word after the last space is a DataRowState value: 1 Detached, 4 Added, 2 Unchanged,
        ' 16 Modified, 8 Deleted.
        Assert.Equal({"1", "4", "2", "1", "2", "16", "2", "8"}, shown.Select(Function(text) text.Substring(text.LastIndexOf(" ") + 1)).ToArray())
    End Sub

    <Fact>
    Public Sub AddTableToDataSetSaysSo()
        Assert.Equal({"|Table Created, DataSet Created And Table Added To It."}, Texts(Click(Function(main) main.AddTableToDS)))
    End Sub

    <Fact>
    Public Sub CreateDataTableWithSQLFillsTheTableThenSaysSo()
        Database.Fresh()
        Dim table As DataTable = Tables.CreateTableMemoryObjectNoPK()
        ' A successful fill shows no dialog, so any dialog here fails the test.
        Assert.Empty(Dialogs.Answer(Sub() Tables.AddDataToDTableFromSQL(table)))
        Assert.Equal(5, table.Rows.Count)
        Assert.Equal("Add Directory Assistance Charges", table.Select("ID = 7")(0)("Descr"))

        ' ToArray is used here without Texts, so the caption "Press OK To Close." is compared too.
        Assert.Equal({"Press OK To Close.|Now Have An ADO.NET Data Table And Data From The SQLite Table"}, Click(Function(main) main.cmdCreateDTFromSQL).ToArray())
    End Sub

    <Fact>
    Public Sub DataSetAndDataTableWithSQLBeforeCreateDBShowTheirErrorsAndGoOn()
        ' As on a new start: no database, and the module's reader never opened.
        IO.File.Delete("DatabaseHub.db")
        ' The field is non-public and static, so reflection with a null target is the only way to
        ' clear it.
        GetType(Tables).GetField("rd", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, Nothing)
        Using main As New frmMain
            main.Show()
            Dim shown = Dialogs.Answer(Sub() main.cmdDSFromSQL.PerformClick())
            ' Assert.Single fails unless exactly one dialog was shown and returns that one.
            Assert.Contains("An Unexpected Error Occurred Creating A DataSet From SQLite Database!", Assert.Single(shown))
            ' The label is still set after the error, showing that the click went on past the
            ' failure.
            Assert.Equal("Do Any Display And Form Setting Needed For User Here.", main.lblStatus.Text)

            shown = Dialogs.Answer(Sub() main.cmdCreateDTFromSQL.PerformClick())
            Assert.Equal(2, shown.Count)
            Assert.Contains("An Unexpected Error Occurred Adding DQLite Data To Data Table!", shown(0))
            Assert.Contains("An Unexpected Error Occurred Creating The Data Table From SQLite Database!", shown(1))
        End Using
        Dim ilecs() As String = Nothing
        Dim failure As Exception = Nothing
        ' Record.Exception catches the throw inside the Answer callback, so the dialog list is
        ' still returned.
        Dim listed = Dialogs.Answer(Sub() failure = Record.Exception(Sub() Tables.GetILECs(ilecs)))
        Assert.IsType(Of Exceptions.JCException)(failure)
        Assert.Contains("An Unexpected Error Occurred Getting The ILECs Information From SQLite Database!", Assert.Single(listed))
        ' The database is rebuilt so later tests do not run without it.
        Database.Fresh()
    End Sub

    <Fact>
    Public Sub DataGridsOpensTheGridWindowAsADialog()
        Dim windows As Reflection.FieldInfo = GetType(ModuleMain).GetField("_NbrForms", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
        ' The form count is private and static, so it is read by reflection before and after the
        ' click.
        Dim before As Integer = CInt(windows.GetValue(Nothing))
        Dim shown As List(Of String) = Nothing
        ' shown is assigned inside the callback, so the call must not return before the callback
        ' has run.
        Dialogs.OnNewThread(Sub() shown = Click(Function(main) main.cmdDataGrids))
        Assert.Equal({"frmDataGrid"}, shown.Select(Function(text) text.Substring(text.IndexOf("|") + 1)).ToArray())
        ' Each window counted itself out once: the program ends only when its last one closes.
        Assert.Equal(before, CInt(windows.GetValue(Nothing)))
    End Sub

    ''' <summary>
    ''' The message boxes' texts without their caption, which is the program's name.
    ''' </summary>
    Private Shared Function Texts(ByVal shown As IEnumerable(Of String)) As String()
        ' Substring starts at the first bar and keeps it, so "Name|Table Created..." becomes
        ' "|Table Created..."; text without a bar makes IndexOf give -1 and Substring throw.
        Return shown.Select(Function(text) text.Substring(text.IndexOf("|"))).ToArray()
    End Function

End Class
