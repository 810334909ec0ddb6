Imports System.Reflection
Imports DataGrid_DataSet_DataTable.ZENVITECGrid

''' <summary>
''' The grid window's jobs over a new database, through its buttons and its grid.
''' </summary>
Public Class GridWindowTests

    ''' <summary>
    ''' Opens the grid window, clicks the load button and runs the check, on the test's thread.
    ''' </summary>
    Private Shared Sub Loaded(ByVal load As Func(Of frmDataGrid, Button), ByVal check As Action(Of frmDataGrid))
        ' Each test rebuilds the database, so it starts from the same five tasks whatever an
        ' earlier test changed.
        Database.Fresh()
        Using window As New frmDataGrid
            window.Show()
            ' Load errors arrive as message boxes, so an empty list means the load showed no
            ' error.
            Assert.Empty(Dialogs.Answer(Sub() load(window).PerformClick()))
            check(window)
        End Using
    End Sub

    Private Shared Function LoadTable(ByVal window As frmDataGrid) As Button
        Return window.cmdLoadDGrid
    End Function

    ''' <summary>
    ''' This is the same CurrencyManager the grid uses, keyed by its DataSource and DataMember. Its
    ''' Count and Position are what the grid shows, so deleted rows are not counted.
    ''' </summary>
    Private Shared Function Rows(ByVal window As frmDataGrid) As CurrencyManager
        Return CType(window.BindingContext(window.DataGrid1.DataSource, window.DataGrid1.DataMember), CurrencyManager)
    End Function

    ''' <summary>
    ''' Works whether the window bound a DataTable or a DataView.
    ''' </summary>
    Private Shared Function Table(ByVal window As frmDataGrid) As DataTable
        Dim source As Object = window.DataGrid1.DataSource
        Return If(TypeOf source Is DataView, CType(source, DataView).Table, CType(source, DataTable))
    End Function

    ''' <summary>
    ''' The window's grid gets a single table style, so index 0. Columns are found by mapping name.
    ''' </summary>
    Private Shared Function Style(ByVal window As frmDataGrid, ByVal column As String) As DataGridColumnStyle
        Return window.DataGrid1.TableStyles(0).GridColumnStyles(column)
    End Function

    ''' <summary>
    ''' A click of the mouse at the middle of a cell, as the grid gets it.
    ''' </summary>
    Private Shared Sub ClickCell(ByVal window As frmDataGrid, ByVal row As Integer, ByVal column As Integer)
        ' The point is the middle of the cell in grid coordinates, by integer halves of its
        ' bounds.
        Dim bounds As Drawing.Rectangle = window.DataGrid1.GetCellBounds(row, column)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, bounds.X + bounds.Width \ 2, bounds.Y + bounds.Height \ 2, 0)
        ' OnMouseDown and OnMouseUp are protected, so they are called by reflection. The grid's
        ' own handling and its MouseDown/MouseUp handlers then run as for a real click.
        For Each name As String In {"OnMouseDown", "OnMouseUp"}
            GetType(DataGrid).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(window.DataGrid1, {e})
        Next
    End Sub

    ''' <summary>
    ''' What the action writes to the console.
    ''' </summary>
    Private Shared Function Printed(ByVal action As Action) As String
        ' Console.Out is swapped for a StringWriter and restored in Finally, so a failing action
        ' cannot leave the console captured.
        Dim console As New IO.StringWriter
        Dim out As IO.TextWriter = System.Console.Out
        System.Console.SetOut(console)
        Try
            action()
        Finally
            System.Console.SetOut(out)
        End Try
        Return console.ToString()
    End Function

    <Fact>
    Public Sub AttachDataTableShowsTheTasksReadOnly()
        Loaded(Function(window) window.cmdAttachTable1, _
            Sub(window)
                ' Column 6 is Task. It is the seventh item of each row, as in DatabaseTests.
                Assert.Equal(5, Rows(window).Count)
                Assert.Equal("AddBSDABResaleUSOCInfo", window.DataGrid1(0, 6))
                ' Both the table style and every column style must be read-only.
                Assert.True(window.DataGrid1.TableStyles(0).ReadOnly)
                Assert.All(window.DataGrid1.TableStyles(0).GridColumnStyles.Cast(Of DataGridColumnStyle)(), Sub(column) Assert.True(column.ReadOnly))
            End Sub)
    End Sub

    <Fact>
    Public Sub CurrencyManagerButtonsNavigateTheTasks()
        Loaded(Function(window) window.cmdCurrencyMangr, _
            Sub(window)
                ' The label shows the CurrencyManager's zero-based position, so one Next from 0
                ' gives "1".
                window.cmdNext.PerformClick()
                Assert.Equal("1", window.lblRowClicked.Text)
                Assert.Empty(Dialogs.Answer(Sub() window.cmdCurrencyMangr1.PerformClick()))
                Assert.Equal(170, Style(window, "Task").Width)
                ' Five rows, so Last is position 4.
                window.cmdLast.PerformClick()
                Assert.Equal("4", window.lblRowClicked.Text)
                Assert.Equal("AddBSDABResaleDA", window.DataGrid1(window.DataGrid1.CurrentRowIndex, 6))
            End Sub)
    End Sub

    <Fact>
    Public Sub LoadDataTableStylesTheColumnsAndListsTheILECs()
        Loaded(AddressOf LoadTable, _
            Sub(window)
                Assert.Equal(5, Rows(window).Count)
                ' The eight column styles in order: text, text, three combos, the up-down, then
                ' text twice.
                Assert.Equal({"CGridTextBoxStyle", "CGridTextBoxStyle", "CGridComboBoxStyle", "CGridComboBoxStyle", "CGridComboBoxStyle", _
                              "CGridNumericUpDownStyle", "CGridTextBoxStyle", "CGridTextBoxStyle"}, _
                    window.DataGrid1.TableStyles(0).GridColumnStyles.Cast(Of DataGridColumnStyle)().Select(Function(column) column.GetType().Name).ToArray())
                ' The 13 ILECs are read by Tables.GetILECs, the last being "13~Red River".
                Assert.Equal(13, window.cboILECs.Items.Count)
                Assert.Equal("13~Red River", window.cboILECs.Items(12))
                ' Sized to the longest task rather than the 100 it was made with.
                Assert.True(Style(window, "Task").Width > 100)
            End Sub)
    End Sub

    <Fact>
    Public Sub LoadDataViewShowsTheTasksSortedByID()
        Loaded(Function(window) window.cmdLoadDGrid1, _
            Sub(window)
                ' The view is sorted by ID, so row 0 holds the lowest ID, 3. It comes back as a
                ' Long.
                Dim view As DataView = Assert.IsType(Of DataView)(window.DataGrid1.DataSource)
                Assert.Equal("ID", view.Sort)
                Assert.Equal(5, Rows(window).Count)
                Assert.IsType(Of CGridNumericUpDownStyle)(Style(window, "TaskOrder"))
                Assert.Equal(3L, window.DataGrid1(0, 0))
            End Sub)
    End Sub

    <Fact>
    Public Sub NavigationButtonsMoveAndEnableAtTheEnds()
        Loaded(AddressOf LoadTable, _
            Sub(window)
                ' At position 0, First and Prev are disabled. At 4, Next and Last are; each move
                ' updates both ends.
                Assert.False(window.cmdFirst.Enabled)
                Assert.False(window.cmdPrev.Enabled)
                window.cmdLast.PerformClick()
                Assert.Equal("4", window.lblRowClicked.Text)
                Assert.False(window.cmdNext.Enabled)
                Assert.False(window.cmdLast.Enabled)
                Assert.True(window.cmdFirst.Enabled)
                window.cmdPrev.PerformClick()
                Assert.Equal("3", window.lblRowClicked.Text)
                Assert.True(window.cmdNext.Enabled)
                window.cmdFirst.PerformClick()
                Assert.Equal("0", window.lblRowClicked.Text)
                Assert.False(window.cmdPrev.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub EditSelectedCellSetsTextAndNumbersThenUndoAndAcceptSeeIt()
        Loaded(AddressOf LoadTable, _
            Sub(window)
                ' Row 2, column 6 is the Task of ID 5. cmdEdit writes "New Value" to the grid's
                ' current cell.
                window.DataGrid1.CurrentCell = New DataGridCell(2, 6)
                window.cmdEdit.PerformClick()
                Assert.Equal("New Value", Table(window).Rows(2)("Task"))
                ' TaskOrder is edited with the up-down, which keeps the value set on the row.
                ' Leaving the row ends its edit, which the window prints with the row's key.
                Assert.Contains("RowChanged: Action = Change, ID = 5", Printed(Sub() window.DataGrid1.CurrentCell = New DataGridCell(1, 5)))
                ' The current cell is now TaskOrder of row 1. cmdEdit writes 9 straight to the
                ' row: the up-down's maximum of 6 does not apply, as the next assertion shows.
                window.cmdEdit.PerformClick()
                Assert.Equal(9, Table(window).Rows(1)("TaskOrder"))

                ' The row being edited stays in its edit until the grid leaves it: only the first is
                ' Modified yet.
                Assert.Contains("|Modified - AcceptChanges Has Not Been Called.", Assert.Single(Dialogs.Answer(Sub() window.CmdSave.PerformClick())))
                ' Cancel puts both rows back to their loaded values: the Task text and TaskOrder
                ' 2.
                window.CmdCancel.PerformClick()
                Assert.Equal("AddBSDABResaleLocalUsage", Table(window).Rows(2)("Task"))
                Assert.Equal(2, Table(window).Rows(1)("TaskOrder"))

                ' The grid's row, not the table's: after a delete, and over the view.
                window.cmdDeleteRow.PerformClick()
                window.DataGrid1.CurrentCell = New DataGridCell(2, 6)
                window.cmdEdit.PerformClick()
                Assert.Equal("New Value", Table(window).Rows(3)("Task"))
                ' Over a view, the row is found by its ID, since the view's row order need not be
                ' the table's.
                Assert.Empty(Dialogs.Answer(Sub() window.cmdLoadDGrid1.PerformClick()))
                window.DataGrid1.CurrentCell = New DataGridCell(2, 6)
                window.cmdEdit.PerformClick()
                Assert.Equal("New Value", Table(window).Select("ID = 5").Single()("Task"))
            End Sub)
    End Sub

    <Fact>
    Public Sub SizeColumnsWidensAColumnToItsWidestValue()
        Loaded(AddressOf LoadTable, _
            Sub(window)
                ' Shrinking the column first makes the widening by cmdSizeCols visible whatever
                ' width the load set.
                Style(window, "Task").Width = 10
                window.cmdSizeCols.PerformClick()
                Assert.True(Style(window, "Task").Width > 100)
            End Sub)
    End Sub

    <Fact>
    Public Sub DeleteRowDeletesTheCurrentRowOfATableOrAView()
        Loaded(AddressOf LoadTable, _
            Sub(window)
                ' Last then Prev puts the position at 3, so table row 3 is the one marked Deleted.
                ' The grid's count drops to 4.
                window.cmdLast.PerformClick()
                window.cmdPrev.PerformClick()
                window.cmdDeleteRow.PerformClick()
                Assert.Equal(4, Rows(window).Count)
                Assert.Equal(DataRowState.Deleted, Table(window).Rows(3).RowState)
                ' Save shows a single box with the row's state text. Cancel then undoes the
                ' delete, and the count is back to 5.
                Assert.Contains("|Deleted Using Delete Method", Assert.Single(Dialogs.Answer(Sub() window.CmdSave.PerformClick())))
                window.CmdCancel.PerformClick()
                Assert.Equal(5, Rows(window).Count)

                Assert.Empty(Dialogs.Answer(Sub() window.cmdLoadDGrid1.PerformClick()))
                ' After loading the view, position 0 is the lowest ID, 3. Its deleted row is found
                ' only with DataViewRowState.Deleted.
                window.cmdDeleteRow.PerformClick()
                Assert.Equal(4, Rows(window).Count)
                Assert.Equal(DataRowState.Deleted, Table(window).Select("ID = 3", "", DataViewRowState.Deleted).Single().RowState)
            End Sub)
    End Sub

    <Fact>
    Public Sub ClickingACellPrintsTheHitFillsTheLabelsAndTheIDColumnSelectsTheRow()
        Loaded(AddressOf LoadTable, _
            Sub(window)
                ' The window prints the hit, then fills the labels with the column's mapping name,
                ' the row and the cell's value.
                Assert.Contains("You clicked cell at row 1, col 6", Printed(Sub() ClickCell(window, 1, 6)))
                Assert.Equal("Task", window.lblCellClicked.Text)
                Assert.Equal("1", window.lblRowClicked.Text)
                Assert.Equal("AddBSDABResaleOCCInfo", window.lblValue.Text)

                ' Clicking the ID column of row 2 also leaves row 2 selected in the grid.
                ClickCell(window, 2, 0)
                Assert.Equal("ID", window.lblCellClicked.Text)
                Assert.Equal("2", window.lblRowClicked.Text)
                Assert.Equal("True", window.lblValue.Text)
                Assert.True(window.DataGrid1.IsSelected(2))
            End Sub)
    End Sub

    <Fact>
    Public Sub EditingAComboOrUpDownCellWritesThePickWithinItsBounds()
        Loaded(AddressOf LoadTable, _
            Sub(window)
                Dim grid As DataGrid = window.DataGrid1
                ' BeginEdit calls the column's Edit. That adds the combo to the grid's Controls
                ' and shows it. Only the visible combo is taken, so the other combo columns'
                ' controls cannot match.
                grid.BeginEdit(Style(window, "ilecID"), 0)
                Dim combo As ComboBox = grid.Controls.OfType(Of ComboBox)().Single(Function(control) control.Visible)
                Assert.Equal("1", combo.Text)
                Assert.Equal(13, combo.Items.Count)
                combo.SelectedItem = "10"
                ' EndEdit with abort False calls Commit. The text "10" differs from the loaded
                ' "1", so it is written and stored as 10L.
                grid.EndEdit(Style(window, "ilecID"), 0, False)
                Assert.Equal(10L, Table(window).Rows(0)("ilecID"))

                ' The up-down starts at the row's 2. After six presses the row gets 6, not 8: the
                ' up-down stops at its maximum.
                grid.BeginEdit(Style(window, "TaskOrder"), 1)
                Dim upDown As NumericUpDown = grid.Controls.OfType(Of NumericUpDown)().Single()
                Assert.Equal(2D, upDown.Value)
                For i As Integer = 1 To 6
                    upDown.UpButton()
                Next
                grid.EndEdit(Style(window, "TaskOrder"), 1, False)
                Assert.Equal(6, Table(window).Rows(1)("TaskOrder"))

                ' A value beyond the bounds set on the row shows at the bound.
                Table(window).Rows(2)("TaskOrder") = 9
                ' The same up-down is reused. Edit loads 9 and the setter clamps it to 6.
                grid.BeginEdit(Style(window, "TaskOrder"), 2)
                Assert.Equal(6D, upDown.Value)
                ' EndEdit with abort True calls Abort, which writes nothing, so the row keeps 9.
                grid.EndEdit(Style(window, "TaskOrder"), 2, True)
                Assert.Equal(9, Table(window).Rows(2)("TaskOrder"))
            End Sub)
    End Sub

    <Fact>
    Public Sub CGridFindsNoCellOnAnEmptyGridAndTurnsACheckBoxRowOver()
        ' A bare grid with CGrid's own styles, outside frmDataGrid, starting with no rows.
        Using window As New Form
            Dim grid As New DataGrid With {.Dock = DockStyle.Fill}
            window.Controls.Add(grid)
            window.Show()
            Dim checks As New DataTable("Checks")
            checks.Columns.Add("ID", GetType(Integer))
            checks.Columns.Add("Done", GetType(Boolean))
            ' The style is built from a view but the grid is bound to the table. Both give the
            ' mapping name "Checks", so the style still applies.
            Dim tableStyle As DataGridTableStyle = CGrid.GetTableStyle(New DataView(checks))
            CGrid.AddColumn(tableStyle, New CGridTextBoxStyle("ID", 40, HorizontalAlignment.Left, True, "ID", "", ""))
            CGrid.AddColumn(tableStyle, New DataGridBoolColumn With {.MappingName = "Done"})
            CGrid.SetGridStyle(grid, checks, tableStyle)

            Dim column As String = Nothing, value As Object = Nothing, selected As Boolean
            Dim e As New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)
            ' With no rows, the current cell's row 0 is not below the count 0, so -1 comes back.
            Assert.Equal(-1, CGrid.GetClickedCellAndRow(checks, grid, column, value, False))
            ' With no rows there is no cell under the point, so the hit is not a cell and nothing
            ' changes.
            Assert.Equal(-1, CGrid.SelectCheckBoxRow(checks, grid, e, "ID", selected, 0, True))

            checks.Rows.Add(7, False)
            ' Once a row exists, cell (0,0) is in range and gives the column "ID" and the value 7.
            Assert.Equal(0, CGrid.GetClickedCellAndRow(checks, grid, column, value, False))
            Assert.Equal("ID", column)
            Assert.Equal(7, value)
            Dim cell As Drawing.Rectangle = grid.GetCellBounds(0, 0)
            ' A point 2 pixels inside cell (0,0), so the hit test lands on a cell.
            e = New MouseEventArgs(MouseButtons.Left, 1, cell.X + 2, cell.Y + 2, 0)
            ' The row was not selected, so selected becomes True. Done, a Boolean column from
            ' ordinal 0 on and not ID, is set True, and the grid selects the row.
            Assert.Equal(0, CGrid.SelectCheckBoxRow(checks, grid, e, "ID", selected, 0, True))
            Assert.True(selected)
            Assert.True(grid.IsSelected(0))
            Assert.Equal(True, checks.Rows(0)("Done"))
            ' The second call finds the row selected, so everything turns back: selected and Done
            ' are False and the row is unselected.
            Assert.Equal(0, CGrid.SelectCheckBoxRow(checks, grid, e, "ID", selected, 0, True))
            Assert.False(selected)
            Assert.False(grid.IsSelected(0))
            Assert.Equal(False, checks.Rows(0)("Done"))
        End Using
    End Sub

End Class
