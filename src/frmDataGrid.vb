Imports System.ComponentModel
Imports DataGrid_DataSet_DataTable.ZENVITECGrid

''' <summary>
''' Form that loads the task table into DataGrid1 with styled columns and drives record navigation
''' through CMgr.
''' </summary>
Public Class frmDataGrid

    ''' <summary>
    ''' WithEvents: each assignment detaches the Handles CMgr.* methods from the old manager and
    ''' attaches them to the new one.
    ''' </summary>
    Private WithEvents CMgr As CurrencyManager
    ''' <summary>
    ''' Replaced by a newly created and filled table on every load button.
    ''' </summary>
    Private DTbl As DataTable

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub


#Region " DataGrid Stuff"

#Region " DataGrid.MouseDown "
    Private Sub DataGrid1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGrid1.MouseDown

        ' Create an instance of the DataGrid.
        Dim myGrid As DataGrid = CType(sender, DataGrid)

        ' Get information about where the user clicked, specifically
        ' the cell (row, column), the column header, and others.
        Dim myHitTest As DataGrid.HitTestInfo = myGrid.HitTest(e.X, e.Y)

        ' Print appropriate messages to the console depending on result.
        Dim s As String = "You clicked "
        Select Case myHitTest.Type
            Case DataGrid.HitTestType.None
                s += "the background."
            Case DataGrid.HitTestType.Cell
                ' Row and Column are zero-based grid indexes.
                s += "cell at row " + myHitTest.Row.ToString() + ", col " + myHitTest.Column.ToString()
            Case DataGrid.HitTestType.ColumnHeader
                s += "the column header for column " + myHitTest.Column.ToString()
            Case DataGrid.HitTestType.RowHeader
                s += "the row header for row " + myHitTest.Row.ToString()
            Case DataGrid.HitTestType.ColumnResize
                s += "the column resizer for column " + myHitTest.Column.ToString()
            Case DataGrid.HitTestType.RowResize
                s += "the row resizer for row " + myHitTest.Row.ToString()
            Case DataGrid.HitTestType.Caption
                s += "the caption"
            Case DataGrid.HitTestType.ParentRows
                s += "the parent row"
        End Select

        Console.WriteLine(s)

    End Sub
#End Region

#Region " Edit Clicked DataGrid Cell "
    Private Sub EditGrid()
        Dim DR As DataRow
        Dim CS As DataGridColumnStyle
        Dim ColNum As Integer
        Dim RowNum As Integer

        'Edit this cell
        'Get Column and Row to edit
        ColNum = DataGrid1.CurrentCell.ColumnNumber
        RowNum = DataGrid1.CurrentCell.RowNumber

        ' Requires the grid to hold at least one table style. ColNum indexes that style's column
        ' list, not the table's columns.
        CS = DataGrid1.TableStyles.Item(0).GridColumnStyles.Item(ColNum)

        'Edit If we can
        If DataGrid1.BeginEdit(CS, RowNum) Then
            'Set Row: the grid's current row, of a DataTable or a DataView, in the order shown
            DR = CType(Me.BindingContext(DataGrid1.DataSource, DataGrid1.DataMember).Current, DataRowView).Row

            ' The row is left in edit mode here. CmdSave_Click can later find its Proposed
            ' version, and RejectChanges or AcceptChanges ends it.
            DR.BeginEdit()

            ' A DBNull cell is not a String, so it takes the numeric branch and receives 9.
            If DR.Item(ColNum).GetType Is System.Type.GetType("System.String") Then
                'Set value
                DR.Item(ColNum) = "New Value"
            Else
                DR.Item(ColNum) = 9
            End If

            'End form editing on this cell
            DataGrid1.EndEdit(CS, RowNum, False)       'can cancel here
        Else
            System.Console.WriteLine("BeginEdit failed")
        End If

    End Sub

#End Region


#Region " Size Columns To Fit Widest Value Visible in Data Grid "

#Region " DataGridApplyAutomaticWidths "
    ' The ApplyAutomaticWidths function resizes the columns of the DataGrid
    ' so they are wide enough to display the largest item. It calculates the
    ' largest item by measuring each item at the graphics device context of 
    ' the DataGrid.
    ' This function only works if the DataGrid is bound to a DataTable or a DataView;
    ' for other cases you should try the ApplyAutomaticWidthsAndTableStyle function instead.

    ' Parameters:
    '   DataGrid -- The DataGrid whose column widths to adjust.
    '   TableStyle -- The table style containing the column styles to adjust.
    '   NumberOfRowsToScan -- The maximum number of rows to scan to find the
    '      widest item in each column.
    '   MaxPixelWidth -- The maximum width used when measuring the text of a column.
    Public Shared Function DataGridApplyAutomaticWidths(ByVal DataGrid As DataGrid, _
       ByVal TableStyle As DataGridTableStyle, ByVal NumberOfRowsToScan As Integer, _
       ByVal MaxPixelWidth As Integer) As DataGridTableStyle
        ' Get the DataGrid's device context.
        Dim dcDataGrid As System.Drawing.Graphics = DataGrid.CreateGraphics()
        Try

            ' Determine the underlying DataSource of the DataGrid
            If DataGrid.DataSource.GetType().Name = "DataTable" Then

                ' ************************************
                ' DataGrid bound to a DataTable
                ' ************************************

                ' The DataTable bound to the DataGrid
                Dim dTbl As DataTable = CType(DataGrid.DataSource, DataTable)

                ' The number of rows to scan (ensuring we don’t try to scan 
                ' rows that aren't there)
                NumberOfRowsToScan = Math.Min(NumberOfRowsToScan, dTbl.Rows.Count)

                ' Iterate through all the columns in the DataTable
                Dim dc As DataColumn
                For Each dc In dTbl.Columns
                    ' Gets the associated column style
                    Dim dgc As DataGridColumnStyle = TableStyle.GridColumnStyles.Item(dc.ColumnName)

                    If Not dgc Is Nothing Then
                        ' dgc can be Nothing if column is not shown
                        ' in this DataGrid and does not have a TableStyle

                        ' Measure the width of the column header
                        Dim columnHeaderWidth As Integer = CInt(dcDataGrid.MeasureString( _
                          dgc.HeaderText, DataGrid.Font, MaxPixelWidth).Width)

                        ' This variable will store the maximum width of 
                        ' column header and all data items 
                        ' inspected so far for this column.
                        Dim currMaxWidth As Integer = columnHeaderWidth

                        ' Iterate through the rows of the DataTable, starting with 
                        ' the first row and ending with the last row to scan.
                        Dim rowNumber As Integer
                        For rowNumber = 0 To NumberOfRowsToScan - 1
                            'Get the DataRow.
                            Dim dr As DataRow = dTbl.Rows(rowNumber)

                            ' Obtain cell contents as string for purpose 
                            ' of measurement. If the cell is not DBNull,
                            ' measure it and update currMaxWidth if necessary.
                            If Not IsDBNull(dr(dc.ColumnName)) Then

                                'Measure the width of the cell text.
                                currMaxWidth = Math.Max(currMaxWidth, CInt(dcDataGrid.MeasureString( _
                                  CStr(dr(dc.ColumnName)), DataGrid.Font, MaxPixelWidth).Width))
                            End If
                        Next

                        ' Set the width of the column, including a small margin.
                        dgc.Width = currMaxWidth + 4
                    End If

                Next

            ElseIf DataGrid.DataSource.GetType().Name = "DataView" Then

                ' ************************************
                ' DataGrid bound to a DataView
                ' ************************************

                ' The DataView bound to the DataGrid
                Dim dView As DataView = CType(DataGrid.DataSource, DataView)

                ' The number of rows to scan (ensuring we don’t try to scan 
                ' rows that aren't there)
                NumberOfRowsToScan = Math.Min(NumberOfRowsToScan, dView.Table.Rows.Count)

                ' Iterate through all the columns in the DataTable
                Dim dc As DataColumn
                For Each dc In dView.Table.Columns
                    ' Gets the associated column style
                    Dim dgc As DataGridColumnStyle = TableStyle.GridColumnStyles.Item(dc.ColumnName)

                    If Not dgc Is Nothing Then
                        ' dgc can be Nothing if column is not shown
                        ' in this DataGrid and does not have a TableStyle

                        ' Measure the width of the column header
                        Dim columnHeaderWidth As Integer = CInt(dcDataGrid.MeasureString(dgc.HeaderText, _
                          DataGrid.Font, MaxPixelWidth).Width)

                        ' This variable will store the maximum width of 
                        ' column header and all data items 
                        ' inspected so far for this column.
                        Dim currMaxWidth As Integer = columnHeaderWidth

                        ' Iterate through the rows of the DataTable, starting with 
                        ' the first row and ending with the last row to scan.
                        Dim rowNumber As Integer
                        ' Rows are read from the view's table, not through the view. The count was
                        ' clamped against the table's row count.
                        For rowNumber = 0 To NumberOfRowsToScan - 1
                            ' Obtain the DataRow.
                            Dim dr As DataRow = dView.Table.Rows(rowNumber)

                            ' Obtain cell contents as string for purpose 
                            ' of measurement. If the cell is not DBNull,
                            ' measure it and update currMaxWidth if necessary.
                            If Not IsDBNull(dr(dc.ColumnName)) Then

                                ' Measure the width of the cell text.
                                currMaxWidth = Math.Max(currMaxWidth, CInt( _
                                  dcDataGrid.MeasureString(CStr(dr(dc.ColumnName)), DataGrid.Font, _
                                  MaxPixelWidth).Width))
                            End If

                        Next

                        ' Set the width of the column, including a small margin.
                        dgc.Width = currMaxWidth + 4
                    End If

                Next

            End If

        Finally
            ' Graphics from CreateGraphics must be disposed. Finally runs even if a cast or
            ' measurement throws.
            dcDataGrid.Dispose()
        End Try

        ' Return the new TableStyle to the routine - might be called directly or as function
        DataGridApplyAutomaticWidths = TableStyle

    End Function

#End Region

#Region " DataGridApplyAutomaticWidthsAndTableStyle "
    ' The ApplyAutomaticWidthsAndTableStyle routine builds a new table style for a
    ' DataGrid bound to a DataTable and resizes its columns. This routine calculates the
    ' width of the largest item in each column by measuring each item to be
    ' displayed using the DataGrid's DeviceContext. 
    ' The routine creates a text box column style for every column of the DataTable,
    ' sets the appropriate width for each column style and adds the new
    ' DataGridTableStyle to the DataGrid. ApplyAutomaticWidthsAndTableStyle
    ' also returns a reference to the new DataGridTableStyle it created and set.

    ' Parameters:
    '   DataGrid -- This is the DataGrid whose table style to set. It must
    '      be bound to a DataTable.
    '   NumberOfRowsToScan -- The maximum number of rows to scan to find the
    '      widest item in each column.
    '   MaxPixelWidth -- The maximum width used when measuring the text of a column.
    Public Shared Function DataGridApplyAutomaticWidthsAndTableStyle(ByVal DataGrid As DataGrid, ByVal NumberOfRowsToScan As Integer, ByVal MaxPixelWidth As Integer) As DataGridTableStyle

        ' Get the DataGrid's device context.
        Dim dcDataGrid As System.Drawing.Graphics = DataGrid.CreateGraphics()

        ' Create a new DataGridTableStyle Objects
        Dim TableStyle As New DataGridTableStyle()

        Try

            ' The DataTable bound to the DataGrid
            Dim dTbl As DataTable = CType(DataGrid.DataSource, DataTable)

            ' The number of rows to scan (ensuring we don’t try to scan 
            ' rows that aren't there)
            NumberOfRowsToScan = Math.Min(NumberOfRowsToScan, dTbl.Rows.Count)

            ' Clear the TableStyle
            DataGrid.TableStyles.Clear()
            ' The grid applies a table style only when its MappingName equals the bound table's
            ' TableName.
            TableStyle.MappingName = dTbl.TableName

            ' Iterate through all the columns in the DataTable
            Dim dc As DataColumn
            For Each dc In dTbl.Columns

                ' Create a DataGridStyle for every column (be sure to assign Data Property)
                Dim dgc As New DataGridTextBoxColumn()
                ' Reference pointer to dgc
                With dgc
                    ' Enable column
                    .TextBox.Enabled = True

                    ' Format column
                    .HeaderText = dc.ColumnName
                    ' MappingName must equal the column name, or the column style shows nothing
                    ' for that column.
                    .MappingName = dc.ColumnName
                End With

                ' Measure the width of the column header
                Dim columnHeaderWidth As Integer = CInt(dcDataGrid.MeasureString(dgc.HeaderText, _
                                DataGrid.Font, MaxPixelWidth).Width)

                ' This variable will store the maximum width of 
                ' column header and all data items 
                ' inspected so far for this column.
                Dim currMaxWidth As Integer = columnHeaderWidth

                ' Iterate through the rows of the DataTable, starting with 
                ' the first row and ending with the last row to scan.
                Dim rowNumber As Integer
                ' Only the first NumberOfRowsToScan rows set the width. A wider value in a later
                ' row is clipped.
                For rowNumber = 0 To NumberOfRowsToScan - 1
                    'Get the DataRow.
                    Dim dr As DataRow = dTbl.Rows(rowNumber)

                    ' Obtain cell contents as string for purpose 
                    ' of measurement. If the cell is not DBNull,
                    ' measure it and update currMaxWidth if necessary.
                    If Not IsDBNull(dr(dc.ColumnName)) Then


                        'Measure the width of the cell text; Convert not necessary 
                        currMaxWidth = Math.Max(currMaxWidth, _
                            CInt(dcDataGrid.MeasureString(CStr(dr(dc.ColumnName)), DataGrid.Font, MaxPixelWidth).Width))
                    End If
                Next
                ' Set the width of the column (accounting for a small margin).
                dgc.Width = currMaxWidth + 4

                ' Add the DataGridStyle to the TableStyle
                TableStyle.GridColumnStyles.Add(dgc)
            Next

            ' Update the DataGrid with the TableStyle
            DataGrid.TableStyles.Add(TableStyle)

        Finally
            ' Dispose of any resources - no matter what!
            dcDataGrid.Dispose()
        End Try

        ' Return the object obtained by util routine
        Return TableStyle

    End Function

#End Region


#End Region

#Region " Attach Table Styles "

#Region " Table Style1 "
    Private Sub AttachTableStyle1()
        ' Each pair of DataGridTableStyle and DataTable is bound by one line of code to the DataGrid.
        ' A DataGridTableStyle is created by a TableStyle object
        'Datagrid is bound to the DataTable, and all columns are generated from the TableStyle object
        ' The data members for the DataGridTableStyle comes from the DataTable

        ' Create table style for the DataGrid
        Dim ts As New DataGridTableStyle

        ' Create a column style for each column in the DataTable
        Dim dc As DataColumn
        For Each dc In DTbl.Columns

            'Create a DataGridStyle for every column (be sure to assign Data Property)
            Dim dgc As New DataGridTextBoxColumn

            ' Reference pointer to dgc
            With dgc
                ' Map the column style to the column of the DataTable
                .MappingName = dc.ColumnName

                ' Derive the HeaderText from the Caption Property
                .HeaderText = dc.Caption

                ' Set the width of the text columns to 170 and others to 40
                If dc.DataType Is System.Type.GetType("System.String") Then
                    ' String columns get 170 pixels and all other types 40.
                    .Width = 170
                Else
                    .Width = 40
                End If
            End With

            ' Left align and make the column read only
            dgc.Alignment = HorizontalAlignment.Left
            ' Every column here is read-only, so the grid does not open cells for editing.
            dgc.ReadOnly = True

            ' Add this ColumnStyle to the TableStyle
            ts.GridColumnStyles.Add(dgc)
        Next

        ' Map the table style to the DataTable
        ts.MappingName = DTbl.TableName
        ' The old style is cleared and the new one added before DataSource is set, so the grid
        ' binds using this style.
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(ts)
        ' The style's MappingName equals DTbl.TableName, which is what makes the grid apply it to
        ' this table.
        DataGrid1.DataSource = DTbl

    End Sub

#End Region

#Region " Table Style2 "
    Private Sub AttachTableStyle2()
        ' Each pair of DataGridTableStyle and DataTable is bound by one line of code to the DataGrid.
        ' A DataGridTableStyle is created by a TableStyle object
        'Datagrid is bound to the DataTable, and all columns are generated from the TableStyle object
        ' The data members for the DataGridTableStyle comes from the DataTable

        ' Create table style for the DataGrid
        Dim ts As New DataGridTableStyle

        ' Create a column style for each column in the DataTable
        Dim dc As DataColumn
        For Each dc In DTbl.Columns

            'Create a DataGridStyle for every column (be sure to assign Data Property)
            Dim dgc As New DataGridTextBoxColumn

            ' Reference pointer to dgc
            With dgc
                ' Map the column style to the column of the DataTable
                .MappingName = dc.ColumnName

                ' Derive the HeaderText from the Caption Property
                .HeaderText = dc.Caption

                ' Set the width of the text columns to 170 and others to 40
                If dc.DataType Is System.Type.GetType("System.String") Then
                    .Width = 170
                Else
                    .Width = 40
                End If
            End With

            ' Left align and make the column read only
            dgc.Alignment = HorizontalAlignment.Left
            dgc.ReadOnly = True

            ' Add this ColumnStyle to the TableStyle
            ts.GridColumnStyles.Add(dgc)
        Next

        ' Map the table style to the DataTable
        ts.MappingName = DTbl.TableName

        'Disallow sorting while in Binding Manager
        ts.AllowSorting = False

        'Make Column Cells Un-editable
        ts.ReadOnly = True

        'Add TableStyle to DataGrid
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(ts)
        DataGrid1.DataSource = DTbl


    End Sub

#End Region

#End Region

#Region " Standard Command Button Handlers "

    Private Sub CmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Reject Changes made to the table during edit mode
        CMgr.CancelCurrentEdit()
    End Sub

    Private Sub CMgr_CurrentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMgr.CurrentChanged
        ' Handle CurrentChanged event
    End Sub

    Private Sub CMgr_ItemChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemChangedEventArgs) Handles CMgr.ItemChanged
        ' Handle ItemChanged event
        ' No action is necessary while BindingManagerBase navigates
        ' between Items; the Position_Changed handler
        'takes care of user interface updates
    End Sub

    Private Sub CMgr_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMgr.PositionChanged
        ' Handle Position_Changed event
        If CMgr.Position = (CMgr.Count - 1) Then
            'Current record is last record
            cmdNext.Enabled = False
            cmdLast.Enabled = False
        Else
            'Current record is not last record
            cmdNext.Enabled = True
            cmdLast.Enabled = True
        End If
        If CMgr.Position = 0 Then
            'Current record is first record
            cmdPrev.Enabled = False
            cmdFirst.Enabled = False
        Else
            'Current record is not first record
            cmdPrev.Enabled = True
            cmdFirst.Enabled = True
        End If

        ' Shows the zero-based position. The first record shows 0.
        lblRowClicked.Text = CStr(CMgr.Position)
    End Sub

    Private Sub cmdCurrencyMangr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCurrencyMangr.Click
        DTbl = Tables.CreateTableMemoryObjectNoPK
        Tables.AddDataToDTableFromSQL(DTbl)

        'Using CurrencyManager handles buttons
        CMgr = CType(Me.BindingContext.Item(DTbl), System.Windows.Forms.CurrencyManager)
        CGrid.ClearTableStyles(DataGrid1)
        AttachTableStyle2()
    End Sub

    Private Sub cmdAttachTable1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAttachTable1.Click
        'Binding with no Currency Manager
        CGrid.ClearTableStyles(DataGrid1)
        DTbl = Tables.CreateTableMemoryObjectNoPK
        Tables.AddDataToDTableFromSQL(DTbl)
        AttachTableStyle2()

        ' Force the grid to reread its bindings
        DataGrid1.ResetBindings()

    End Sub

    Private Sub cmdCurrencyMangr1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCurrencyMangr1.Click
        DTbl = Tables.CreateTableMemoryObjectNoPK
        Tables.AddDataToDTableFromSQL(DTbl)

        'Using CurrencyManager handles buttons
        CMgr = CType(Me.BindingContext.Item(DTbl), System.Windows.Forms.CurrencyManager)
        CGrid.ClearTableStyles(DataGrid1)
        AttachTableStyle1()

    End Sub


    Private Sub cmdLast_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLast.Click
        ' Count is one past the last index. CurrencyManager clamps the position to Count - 1, so
        ' with 5 rows it lands on 4.
        CMgr.Position = CMgr.Count

    End Sub

    Private Sub cmdNext_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        ' Stepping past either end is clamped by CurrencyManager. PositionChanged also disables
        ' the buttons at the ends.
        CMgr.Position += 1
    End Sub
    Private Sub cmdPrev_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrev.Click
        CMgr.Position -= 1
    End Sub

    Private Sub cmdFirst_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFirst.Click
        CMgr.Position = 0
    End Sub


    ''' <summary>
    ''' Reverts every row to its values as of the last AcceptChanges. Rows added since then are
    ''' removed.
    ''' </summary>
    Private Sub CmdCancel_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCancel.Click
        'Reject Changes made to the table during edit mode
        DTbl.RejectChanges()
    End Sub

    Private Sub cmdEdit_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Call EditGrid()
    End Sub


    Private Sub CmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        Dim DR As DataRow

        'Handle Updates to DataBase 
        For Each DR In DTbl.Rows
            With DR
                Select Case .RowState
                    Case DataRowState.Added
                        'This row has been added to the table and AcceptChanges has not been called.
                        MsgBox("Added - AcceptChanges Has Not Been Called.")
                    Case DataRowState.Deleted
                        'This row has been marked for deletion with the Delete method of the DataRowCollection, 
                        'and AcceptChanges has not been called.
                        MsgBox("Deleted Using Delete Method")
                    Case DataRowState.Detached
                        'This row has been created but removed from any DataRowCollection,
                        'that has been created with the NewRow method of the DataTable but not added to the table, or
                        'A row has been removed from a table using the Remove Method of the DataRowCollection.
                        MsgBox("Created But Not Added  or  It Has Been Removed")
                    Case DataRowState.Modified
                        'This row has been modified and AcceptChanges has not been called.
                        MsgBox("Modified - AcceptChanges Has Not Been Called.")
                        ' A Proposed version exists only while the row is inside BeginEdit. A row
                        ' whose edit was already ended skips this check.
                        If .HasVersion(DataRowVersion.Proposed) Then
                            'Check if the data did really receive a change
                            If .Item(1, DataRowVersion.Current).Equals(.Item(1, DataRowVersion.Proposed)) Then

                                'It didn't really receive a change, So end edits, but don't commit or end the count
                                .CancelEdit()
                                ' Exit Sub leaves the whole handler, so the rows after this one
                                ' are not inspected on this click.
                                Exit Sub
                            Else
                                'Do any processing needed for the edit
                                .AcceptChanges()

                            End If
                        End If

                    Case DataRowState.Unchanged
                        'This row has not changed since AcceptChanges was last called.
                End Select
            End With
        Next
    End Sub

    Private Sub cmdSizeCols_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSizeCols.Click
        ' Requires a loaded DTbl and at least one table style on the grid. All rows are scanned,
        ' with a 200-pixel cap.
        DataGridApplyAutomaticWidths(DataGrid1, DataGrid1.TableStyles(0), DTbl.Rows.Count, 200)
    End Sub


    Private Sub DataGrid1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGrid1.MouseUp

        Dim blnCheckBoxSelected As Boolean
        Dim strColumnClicked As String

        Dim intRowClicked As Integer
        Dim objValue As Object = Nothing

        'Nothing to inspect until the grid is bound
        If DataGrid1.DataSource Is Nothing Then Exit Sub

        ' Determine the underlying DataSource of the DataGrid
        If DataGrid1.DataSource.GetType().Name = "DataTable" Then

            intRowClicked = CGrid.GetClickedCellAndRow(CType(DataGrid1.DataSource, DataTable), Me.DataGrid1, strColumnClicked, objValue, False)

            If intRowClicked > -1 Then
                'If ID field is selected
                If strColumnClicked.ToUpper = "ID" Then

                    'See if any checkBox columns were clicked, if so then find the row that was clicked and set or unset all checkboxes in that row
                    intRowClicked = CGrid.SelectCheckBoxRow(CType(DataGrid1.DataSource, DataTable), Me.DataGrid1, e, "ID", blnCheckBoxSelected, 0, True)

                    ' For the ID column the label shows the True/False result instead of the cell
                    ' value.
                    objValue = blnCheckBoxSelected
                End If

                If intRowClicked > -1 Then
                    lblCellClicked.Text = strColumnClicked
                    lblRowClicked.Text = intRowClicked.ToString
                    ' When no value comes back, lblValue keeps its previous text.
                    If Not objValue Is Nothing Then lblValue.Text = objValue.ToString
                End If
            End If

        ElseIf DataGrid1.DataSource.GetType().Name = "DataView" Then

            intRowClicked = CGrid.GetClickedCellAndRow(CType(DataGrid1.DataSource, DataView), Me.DataGrid1, strColumnClicked, objValue, False)

            If intRowClicked > -1 Then
                'If ID field is selected
                If strColumnClicked.ToUpper = "ID" Then

                    'See if any checkBox columns were clicked, if so then find the row that was clicked and set or unset all checkboxes in that row
                    intRowClicked = CGrid.SelectCheckBoxRow(CType(DataGrid1.DataSource, DataView), Me.DataGrid1, e, "ID", blnCheckBoxSelected, 0, True)

                    ' For the ID column the label shows the True/False result instead of the cell
                    ' value.
                    objValue = blnCheckBoxSelected
                End If

                If intRowClicked > -1 Then
                    lblCellClicked.Text = strColumnClicked
                    lblRowClicked.Text = intRowClicked.ToString
                    ' When no value comes back, lblValue keeps its previous text.
                    If Not objValue Is Nothing Then lblValue.Text = objValue.ToString
                End If
            End If

        End If


    End Sub

#End Region

#Region " DataTable Event Handlers "

    Private Shared Sub DTbl_OnColumnChanged(ByVal sender As Object, ByVal args As System.Data.DataColumnChangeEventArgs)
        Console.Write(" ColumnChanged: ")

        Console.Write(args.Column.ColumnName + " changed to '" + args.ProposedValue.ToString + "'" + vbCrLf)
    End Sub

    Private Shared Sub DTbl_OnRowChanged(ByVal sender As Object, ByVal args As System.Data.DataRowChangeEventArgs)
        ' Change notifications with no action are skipped.
        If (args.Action <> DataRowAction.Nothing) Then
            ' Gives the enum member name, for example "Change" or "Add".
            Dim action As String = System.Enum.GetName(args.Action.GetType(), args.Action)

            Console.WriteLine("    RowChanged: Action = " + action + ", ID = " + args.Row("ID").ToString())
        End If
    End Sub

#End Region

#Region " Frame Form Standard Command Button Handlers "

    Private Sub cmdDataGridDocs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDataGridDocs.Click

        Try
            ' The relative file name is resolved against the current working directory and opened
            ' with its associated program.
            Process.Start("DataGridDocs.htm")

        Catch ex As Exception
            ExceptionHandler.HandledExceptionManager.ShowDialog("An Unexpected Error Occurred Displaying The Data Grid Docs!", _
                        "The Documentation Cannot Be Displayed.", "Please Contact Tech Support", "Tech Support Phone Numbers", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error, ExceptionHandler.HandledExceptionManager.UserErrorDefaultButton.Default)

        Finally

        End Try
    End Sub

    Private Sub cmdCreateDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreateDB.Click
        Call Tables.CreateDatabaseHub()
    End Sub


#End Region

#Region " Standard Form Load and Closing Handlers "

    Private Sub frmDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Paired with frmDataGrid_Disposed, which calls SubForm and clears the same reference.
        ModuleMain.AddForm()
        ModuleMain.frmDataGridRef = Me
        ' Mono's DataGrid throws when it loses the focus while bound to nothing, so it takes none
        ' until a button binds it.
        DataGrid1.Enabled = False
    End Sub

    Private Sub DataGrid1_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DataSourceChanged
        DataGrid1.Enabled = True
    End Sub

    Private Sub frmDataGrid_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        Call ModuleMain.SubForm()
        ' Clearing the reference on dispose keeps it from pointing at a disposed form.
        ModuleMain.frmDataGridRef = Nothing
    End Sub

#End Region

    Private Shared Sub DVw_OnListChanged(ByVal sender As Object, ByVal args As ListChangedEventArgs)
        Console.WriteLine("ListChanged:")
        Console.WriteLine(vbTab + "    Type = " + System.Enum.GetName(args.ListChangedType.GetType(), args.ListChangedType))
        Console.WriteLine(vbTab + "OldIndex = " + args.OldIndex.ToString())
        Console.WriteLine(vbTab + "NewIndex = " + args.NewIndex.ToString())
    End Sub


#Region " Improved Second DataGrid Command Button Handling "

    Private Sub cmdLoadDGrid_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoadDGrid.Click
        Dim objStyle1 As CGridTextBoxStyle
        Dim objStyle2 As CGridTextBoxStyle
        Dim objStyle3 As CGridComboBoxStyle
        Dim objStyle4 As CGridComboBoxStyle
        Dim objStyle5 As CGridComboBoxStyle
        Dim objStyle6 As CGridNumericUpDownStyle
        Dim objStyle7 As CGridTextBoxStyle
        Dim objStyle8 As CGridTextBoxStyle

        'Get Data And Set CurrencyManager
        DTbl = Tables.CreateTableMemoryObjectNoPK
        Tables.AddDataToDTableFromSQL(DTbl)
        ' A fresh binding starts at row 0, so Prev and First start disabled to match what
        ' PositionChanged would set there.
        cmdPrev.Enabled = False
        cmdFirst.Enabled = False
        ' The table is filled before the lookup so the manager sees its rows. Each load creates a
        ' new table, so this returns a new manager. Assigning to the WithEvents field moves the
        ' CMgr handlers onto it.
        CMgr = CType(Me.BindingContext.Item(DTbl), System.Windows.Forms.CurrencyManager)
        ' These handlers are added to each newly created table. They write every column and row
        ' change to the console.
        AddHandler DTbl.ColumnChanged, New DataColumnChangeEventHandler(AddressOf DTbl_OnColumnChanged)
        AddHandler DTbl.RowChanged, New DataRowChangeEventHandler(AddressOf DTbl_OnRowChanged)

        'Now create the grid columns

        'Step 1: First we create a new table style
        Dim objTableStyle As DataGridTableStyle
        CGrid.ClearTableStyles(Me.DataGrid1)

        objTableStyle = CGrid.GetTableStyle(DTbl)

        'Step 2: Next we create grid column objects. This is done by creating a grid column object of a particular type. In this case
        'textbox style object. We set mapping name which links the column object to the right column in the underlying table source

        objStyle1 = New CGridTextBoxStyle("ID", 10, HorizontalAlignment.Left, True, "ID", "", "")
        CGrid.AddColumn(objTableStyle, objStyle1)

        ''Next column
        objStyle2 = New CGridTextBoxStyle("clecID", 10, HorizontalAlignment.Left, True, "clecID", "", "")
        CGrid.AddColumn(objTableStyle, objStyle2)

        'ILEC Column------------------------
        'Obtain list of ilec's from SQL (Look For List of unique ilec's)
        Dim ILECs() As String
        Dim intCount As Integer

        Call Tables.GetILECs(ILECs)
        cboILECs.Items.Clear()

        ' Each entry must have at least two characters, because Chars(1) and Remove are applied to
        ' every one.
        For intCount = 0 To ILECs.GetUpperBound(0)
            ' The combo gets the full entry before it is cut down below. The grid column then
            ' receives only the leading id.
            cboILECs.Items.Add(ILECs(intCount))

            'keep only the leading id of each entry (ex 3BA becomes 3)
            If IsNumeric(ILECs(intCount).Chars(1)) Then
                ' if second char is number then keep the first two
                ILECs(intCount) = ILECs(intCount).Remove(2, ILECs(intCount).Length - 2)
            Else
                'else keep the first char
                ILECs(intCount) = ILECs(intCount).Remove(1, ILECs(intCount).Length - 1)
            End If
        Next

        'Combo box column for the ilecID values
        objStyle3 = New CGridComboBoxStyle("ilecID", 20, HorizontalAlignment.Left, "ilecID", "(null)", ILECs, ComboBoxStyle.DropDownList)
        ' ILECs now holds only the shortened ids, so these are the only choices the drop-down list
        ' offers.
        CGrid.AddColumn(objTableStyle, objStyle3)
        'End Of ILEC Column------------------------

        'Resale Column----------------------------
        'obtain list of bools
        Dim strResale() As String = {"0", "1"}
        objStyle4 = New CGridComboBoxStyle("Resale", 20, HorizontalAlignment.Left, "Resale", "(null)", strResale, ComboBoxStyle.DropDownList)
        CGrid.AddColumn(objTableStyle, objStyle4)
        '-----------------------------------------

        'UNEP Column------------------------------
        'obtain list of bools
        Dim strUNEP() As String = {"0", "1"}
        objStyle5 = New CGridComboBoxStyle("UNEP", 20, HorizontalAlignment.Left, "UNEP", "(null)", strUNEP, ComboBoxStyle.DropDownList)
        CGrid.AddColumn(objTableStyle, objStyle5)
        '-----------------------------------------

        'TaskOrder Column-------------------------
        'Notice values are set and control does not allow values outside 0 to 6
        objStyle6 = New CGridNumericUpDownStyle("TaskOrder", 60, "TaskOrder", 0, 6, 0, 1, LeftRightAlignment.Right, 0, "#,##0")
        CGrid.AddColumn(objTableStyle, objStyle6)
        '-----------------------------------------
        ''Next column
        objStyle7 = New CGridTextBoxStyle("Task", 100, HorizontalAlignment.Left, True, "Task", "", "")
        CGrid.AddColumn(objTableStyle, objStyle7)

        ''Next column
        objStyle8 = New CGridTextBoxStyle("Descr", 100, HorizontalAlignment.Left, True, "Descr", "", "")
        CGrid.AddColumn(objTableStyle, objStyle8)

        ' Alternate background for rows
        objTableStyle.AlternatingBackColor = Color.LightGoldenrodYellow

        'Step 3: set grid to this style
        CGrid.SetGridStyle(DataGrid1, DTbl, objTableStyle)


        'Step 4: Autosize columns to not exceed 200
        DataGridApplyAutomaticWidths(Me.DataGrid1, objTableStyle, DTbl.Rows.Count, 200)
    End Sub

#End Region

#Region " Second DataGrid and Data View Test Command Buttons "

    Private Sub cmdLoadDGrid1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoadDGrid1.Click
        Dim objStyle1 As CGridTextBoxStyle
        Dim objStyle2 As CGridTextBoxStyle
        Dim objStyle3 As CGridComboBoxStyle
        Dim objStyle4 As CGridComboBoxStyle
        Dim objStyle5 As CGridComboBoxStyle
        Dim objStyle6 As CGridNumericUpDownStyle
        Dim objStyle7 As CGridTextBoxStyle
        Dim objStyle8 As CGridTextBoxStyle

        'Get Data And Set CurrencyManager
        DTbl = Tables.CreateTableMemoryObjectNoPK
        Tables.AddDataToDTableFromSQL(DTbl)

        'Now create the grid columns

        Dim DVw As New DataView(DTbl, "", "ID", DataViewRowState.CurrentRows)
        ' Prevents the grid from offering an append row on the view.
        DVw.AllowNew = False
        cmdPrev.Enabled = False
        cmdFirst.Enabled = False
        ' The manager is bound to the view, so navigation moves through view positions.
        CMgr = CType(Me.BindingContext.Item(DVw), System.Windows.Forms.CurrencyManager)
        AddHandler DVw.ListChanged, New ListChangedEventHandler(AddressOf DVw_OnListChanged)

        'Step 1: First we create a new table style
        Dim objTableStyle As DataGridTableStyle

        CGrid.ClearTableStyles(DataGrid1)
        objTableStyle = CGrid.GetTableStyle(DVw)

        'Step 2: Next we create grid column objects. This is done by creating a grid column object of a particular type. In this case
        'textbox style object. We set mapping name which links the column object to the right column in the underlying table source

        objStyle1 = New CGridTextBoxStyle("ID", 10, HorizontalAlignment.Left, True, "ID", "", "")
        CGrid.AddColumn(objTableStyle, objStyle1)

        ''Next column
        objStyle2 = New CGridTextBoxStyle("clecID", 10, HorizontalAlignment.Left, True, "clecID", "", "")
        CGrid.AddColumn(objTableStyle, objStyle2)

        'ILEC Column------------------------
        'Obtain list of ilec's from SQL (Look For List of unique ilec's)
        Dim ILECs() As String
        Dim intCount As Integer

        Call Tables.GetILECs(ILECs)
        cboILECs.Items.Clear()

        ' Each entry must have at least two characters, because Chars(1) and Remove are applied to
        ' every one.
        For intCount = 0 To ILECs.GetUpperBound(0)
            ' The combo gets the full entry before it is cut down below. The grid column then
            ' receives only the leading id.
            cboILECs.Items.Add(ILECs(intCount))

            'keep only the leading id of each entry (ex 3BA becomes 3)
            If IsNumeric(ILECs(intCount).Chars(1)) Then
                ' if second char is number then keep the first two
                ILECs(intCount) = ILECs(intCount).Remove(2, ILECs(intCount).Length - 2)
            Else
                'else keep the first char
                ILECs(intCount) = ILECs(intCount).Remove(1, ILECs(intCount).Length - 1)
            End If
        Next

        'Combo box column for the ilecID values
        objStyle3 = New CGridComboBoxStyle("ilecID", 20, HorizontalAlignment.Left, "ilecID", "(null)", ILECs, ComboBoxStyle.DropDownList)
        CGrid.AddColumn(objTableStyle, objStyle3)
        'End Of ILEC Column------------------------

        'Resale Column----------------------------
        'obtain list of bools
        Dim strResale() As String = {"0", "1"}
        objStyle4 = New CGridComboBoxStyle("Resale", 20, HorizontalAlignment.Left, "Resale", "(null)", strResale, ComboBoxStyle.DropDownList)
        CGrid.AddColumn(objTableStyle, objStyle4)
        '-----------------------------------------

        'UNEP Column------------------------------
        'obtain list of bools
        Dim strUNEP() As String = {"0", "1"}
        objStyle5 = New CGridComboBoxStyle("UNEP", 20, HorizontalAlignment.Left, "UNEP", "(null)", strUNEP, ComboBoxStyle.DropDownList)
        CGrid.AddColumn(objTableStyle, objStyle5)
        '-----------------------------------------

        'TaskOrder Column-------------------------
        'Notice values are set and control does not allow values outside 0 to 6
        objStyle6 = New CGridNumericUpDownStyle("TaskOrder", 60, "TaskOrder", 0, 6, 0, 1, LeftRightAlignment.Right, 0, "#,##0")
        CGrid.AddColumn(objTableStyle, objStyle6)
        '-----------------------------------------
        ''Next column
        objStyle7 = New CGridTextBoxStyle("Task", 100, HorizontalAlignment.Left, True, "Task", "", "")
        CGrid.AddColumn(objTableStyle, objStyle7)

        ''Next column
        objStyle8 = New CGridTextBoxStyle("Descr", 100, HorizontalAlignment.Left, True, "Descr", "", "")
        CGrid.AddColumn(objTableStyle, objStyle8)

        ' Alternate background for rows
        objTableStyle.AlternatingBackColor = Color.LightGoldenrodYellow

        'Step 3: Set to Grid
        CGrid.SetGridStyle(DataGrid1, DVw, objTableStyle)


        'Step 4: Autosize columns to not exceed 200
        DataGridApplyAutomaticWidths(Me.DataGrid1, objTableStyle, DVw.Table.Rows.Count, 200)
    End Sub

    Private Sub cmdDeleteRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteRow.Click
        ' Marks the current row Deleted: Accept Edits reports it, Undo Edits brings it back.
        CType(Me.BindingContext(DataGrid1.DataSource, DataGrid1.DataMember).Current, DataRowView).Delete()
    End Sub

#End Region

#End Region

End Class
