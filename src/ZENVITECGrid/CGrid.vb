Namespace ZENVITECGrid

    ''' <summary>
    ''' Builds a DataGrid's table style and binds the grid to a DataTable or a DataView, and reads
    ''' the cell or row the user clicked. A source is a DataTable or a DataView.
    ''' </summary>
    Public Class CGrid

        Public Shared Sub ClearTableStyles(ByVal grid As DataGrid)
            grid.TableStyles.Clear()
        End Sub

        ''' <summary>
        ''' A new table style mapped to the source's table; the grid matches a view by its table's
        ''' name too.
        ''' </summary>
        Public Shared Function GetTableStyle(ByVal source As Object) As DataGridTableStyle
            Dim tableStyle As New DataGridTableStyle
            tableStyle.MappingName = TableOf(source).TableName
            Return tableStyle
        End Function

        Public Shared Sub AddColumn(ByVal tableStyle As DataGridTableStyle, ByVal columnStyle As DataGridColumnStyle)
            tableStyle.GridColumnStyles.Add(columnStyle)
        End Sub

        Public Shared Sub SetGridStyle(ByVal grid As DataGrid, ByVal source As Object, ByVal tableStyle As DataGridTableStyle)
            grid.TableStyles.Add(tableStyle)
            grid.DataSource = source
        End Sub

        ''' <summary>
        ''' Gives the mapping name and the value of the grid's current cell and returns its row, or
        ''' -1 where the grid has no such cell. With selectRow the row is selected too.
        ''' </summary>
        Public Shared Function GetClickedCellAndRow(ByVal source As Object, ByVal grid As DataGrid, ByRef columnName As String, _
                ByRef value As Object, ByVal selectRow As Boolean) As Integer
            Dim cell As DataGridCell = grid.CurrentCell
            Dim columnStyles As GridColumnStylesCollection = grid.TableStyles(TableOf(source).TableName).GridColumnStyles
            If cell.RowNumber >= BindingOf(grid).Count OrElse cell.ColumnNumber >= columnStyles.Count Then Return -1
            columnName = columnStyles(cell.ColumnNumber).MappingName
            value = grid(cell)
            If selectRow Then grid.Select(cell.RowNumber)
            Return cell.RowNumber
        End Function

        ''' <summary>
        ''' Finds the row under the mouse and turns its selection over: the row's check boxes
        ''' (Boolean columns from firstColumn on, keyColumn aside) are set to the new state, and with
        ''' selectRow the grid's selection of the row follows. Gives back the new state in selected
        ''' and returns the row, or -1 where the click hit no cell.
        ''' </summary>
        Public Shared Function SelectCheckBoxRow(ByVal source As Object, ByVal grid As DataGrid, ByVal e As MouseEventArgs, _
                ByVal keyColumn As String, ByRef selected As Boolean, ByVal firstColumn As Integer, ByVal selectRow As Boolean) As Integer
            Dim hit As DataGrid.HitTestInfo = grid.HitTest(e.X, e.Y)
            If hit.Type <> DataGrid.HitTestType.Cell Then Return -1

            selected = Not grid.IsSelected(hit.Row)
            Dim row As DataRow = CType(BindingOf(grid).List(hit.Row), DataRowView).Row
            Dim dcol As DataColumn
            For Each dcol In TableOf(source).Columns
                If dcol.Ordinal >= firstColumn AndAlso dcol.ColumnName <> keyColumn AndAlso dcol.DataType Is GetType(Boolean) Then
                    row(dcol) = selected
                End If
            Next
            If selectRow AndAlso selected Then grid.Select(hit.Row)
            If selectRow AndAlso Not selected Then grid.UnSelect(hit.Row)
            Return hit.Row
        End Function

        Private Shared Function TableOf(ByVal source As Object) As DataTable
            If TypeOf source Is DataView Then Return CType(source, DataView).Table
            Return CType(source, DataTable)
        End Function

        Private Shared Function BindingOf(ByVal grid As DataGrid) As CurrencyManager
            Return CType(grid.BindingContext(grid.DataSource, grid.DataMember), CurrencyManager)
        End Function

    End Class

End Namespace
