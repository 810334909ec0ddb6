Imports System.Text
Imports DataGrid_DataSet_DataTable.ExceptionHandler


''' <summary>
''' Main form. Each button builds a fresh DataTable in DTbl and shows one DataTable, DataRow or
''' DataSet operation in message boxes.
''' </summary>
Public Class frmMain

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' The one table shared by all buttons. Each button that uses it first replaces it, so nothing
    ''' one button builds is seen by the next.
    ''' </summary>
    Dim DTbl As DataTable

    'Main method for Sub Main form startup.
    Public Shared Sub Main()
        ' Runs the message loop until frmMain closes, and Main returns after that.
        Application.Run(New frmMain())
    End Sub

    'Proc called when the main form is created load.
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Paired with SubForm and the clearing of frmMainRef in frmMain_Disposed.
        Call ModuleMain.AddForm()
        ModuleMain.frmMainRef = Me
    End Sub

    'Calls the function that creates the table w/o a primary key.
    'Also displays some information on the tables columns and sets.
    'NOTE - This code is inspired by a Code Project Article - http://www.codeproject.com/dotnet/2ndpartdatatable.asp
    Private Sub cmdTablesMemObj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTableMemObj.Click
        Try
            'If this has been done once we'll need to destroy the old one before creating a new one.
            If IsNothing(DTbl) = True Then
            Else
                ' Every button that builds a table first disposes the previous one held in DTbl.
                DTbl.Dispose()
            End If
            'Call the Shared function to create the DataTable no pk.
            DTbl = Tables.CreateTableMemoryObjectNoPK
            'Pass back for display.
            Call DisplayObjectsUsingForLoop()
            ' Runs only if the first display succeeded, since a failure there throws JCException.
            Call DisplayObjectsUsingColumnNames()
        Catch excp As Exceptions.JCException
            lblStatus.Text = "Do Any Display And Form Setting Needed For User Here."
        Finally

        End Try
    End Sub

    'Displays the properties and setting of the data table.
    Private Sub DisplayObjectsUsingForLoop()
        Try
            Dim SB As New StringBuilder
            'Add the header to column table.
            SB.AppendFormat("Column Number" & vbTab & "Column" & vbTab & vbTab & "Column Header" & vbTab & "DataType" & Environment.NewLine)
            Dim Cnt As Integer
            ' Lists whatever columns exist, so this works on a table with a column removed.
            For Cnt = 0 To DTbl.Columns.Count - 1
                If DTbl.Columns(Cnt).DataType Is Type.GetType("System.Int64") Then
                    SB.AppendFormat("{0}" & vbTab & vbTab & "{1}" & vbTab & vbTab & "{2}" & vbTab & vbTab & "{3}" & Environment.NewLine, Cnt, DTbl.Columns(Cnt).ColumnName, DTbl.Columns(Cnt).Caption, DTbl.Columns(Cnt).DataType.ToString)
                ElseIf DTbl.Columns(Cnt).DataType Is Type.GetType("System.Int32") Then
                    SB.AppendFormat("{0}" & vbTab & vbTab & "{1}" & vbTab & vbTab & "{2}" & vbTab & vbTab & "{3}" & Environment.NewLine, Cnt, DTbl.Columns(Cnt).ColumnName, DTbl.Columns(Cnt).Caption, DTbl.Columns(Cnt).DataType.ToString)
                Else
                    SB.AppendFormat("{0}" & vbTab & vbTab & "{1}" & vbTab & vbTab & "{2}" & vbTab & vbTab & "{3}" & Environment.NewLine, Cnt, DTbl.Columns(Cnt).ColumnName, DTbl.Columns(Cnt).Caption, DTbl.Columns(Cnt).DataType.ToString)
                End If
            Next
            MessageBox.Show(SB.ToString, "Column Info Using For Loop", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ' Handle the exception
            HandledExceptionManager.ShowDialog("An Unexpected Error Occurred Displaying The Objects Using A For Loop!", _
                "The Application Cannot Continue.", "Please Contact Tech Support", "Tech Support Phone Numbers", _
                MessageBoxButtons.OK, MessageBoxIcon.Error, HandledExceptionManager.UserErrorDefaultButton.Default)
            ' Click handlers catch only JCException, so this rethrow lets them end quietly after
            ' the dialog. The original exception is not passed on.
            Throw (New Exceptions.JCException)
        Finally
            ' Optionally, add some code that needs to run whether
            ' an exception is thrown or not.
        End Try
    End Sub

    'Displays the properties and setting of the data table.
    Private Sub DisplayObjectsUsingColumnNames()
        Try
            Dim SB As New StringBuilder
            'Add the header to column table.
            SB.AppendFormat("Column Number" & vbTab & "Column" & vbTab & vbTab & "Column Header" & vbTab & "DataType" & Environment.NewLine)
            ' The fresh builder drops the header appended just above, so the header appears only
            ' once.
            SB = New StringBuilder
            SB.AppendFormat("Column Number" & vbTab & "Column" & vbTab & vbTab & "Column Header" & vbTab & "DataType" & Environment.NewLine)
            ' Columns(name) returns Nothing for an unknown name. All eight of these columns must
            ' exist, or the error dialog follows.
            SB.AppendFormat("{0}" & vbTab & vbTab & "{1}" & vbTab & vbTab & "{2}" & vbTab & vbTab & "{3}" & Environment.NewLine, DTbl.Columns("ID").Ordinal, DTbl.Columns("ID").ColumnName, DTbl.Columns("ID").Caption, DTbl.Columns("ID").DataType.ToString)
            SB.AppendFormat("{0}" & vbTab & vbTab & "{1}" & vbTab & vbTab & "{2}" & vbTab & vbTab & "{3}" & Environment.NewLine, DTbl.Columns("clecID").Ordinal, DTbl.Columns("clecID").ColumnName, DTbl.Columns("clecID").Caption, DTbl.Columns("clecID").DataType.ToString)
            SB.AppendFormat("{0}" & vbTab & vbTab & "{1}" & vbTab & vbTab & "{2}" & vbTab & vbTab & "{3}" & Environment.NewLine, DTbl.Columns("ilecID").Ordinal, DTbl.Columns("ilecID").ColumnName, DTbl.Columns("ilecID").Caption, DTbl.Columns("ilecID").DataType.ToString)
            SB.AppendFormat("{0}" & vbTab & vbTab & "{1}" & vbTab & vbTab & "{2}" & vbTab & vbTab & "{3}" & Environment.NewLine, DTbl.Columns("Resale").Ordinal, DTbl.Columns("Resale").ColumnName, DTbl.Columns("Resale").Caption, DTbl.Columns("Resale").DataType.ToString)
            SB.AppendFormat("{0}" & vbTab & vbTab & "{1}" & vbTab & vbTab & "{2}" & vbTab & vbTab & "{3}" & Environment.NewLine, DTbl.Columns("UNEP").Ordinal, DTbl.Columns("UNEP").ColumnName, DTbl.Columns("UNEP").Caption, DTbl.Columns("UNEP").DataType.ToString)
            SB.AppendFormat("{0}" & vbTab & vbTab & "{1}" & vbTab & vbTab & "{2}" & vbTab & vbTab & "{3}" & Environment.NewLine, DTbl.Columns("TaskOrder").Ordinal, DTbl.Columns("TaskOrder").ColumnName, DTbl.Columns("TaskOrder").Caption, DTbl.Columns("TaskOrder").DataType.ToString)
            SB.AppendFormat("{0}" & vbTab & vbTab & "{1}" & vbTab & vbTab & "{2}" & vbTab & vbTab & "{3}" & Environment.NewLine, DTbl.Columns("Task").Ordinal, DTbl.Columns("Task").ColumnName, DTbl.Columns("Task").Caption, DTbl.Columns("Task").DataType.ToString)
            SB.AppendFormat("{0}" & vbTab & vbTab & "{1}" & vbTab & vbTab & "{2}" & vbTab & vbTab & "{3}" & Environment.NewLine, DTbl.Columns("Descr").Ordinal, DTbl.Columns("Descr").ColumnName, DTbl.Columns("Descr").Caption, DTbl.Columns("Descr").DataType.ToString)
            MessageBox.Show(SB.ToString, "Column Info Using Column Names", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ' Handle the exception
            HandledExceptionManager.ShowDialog("An Unexpected Error Occurred Displaying The Objects Using Column Names!", _
                "The Application Cannot Continue.", "Please Contact Tech Support", "Tech Support Phone Numbers", _
                MessageBoxButtons.OK, MessageBoxIcon.Error, HandledExceptionManager.UserErrorDefaultButton.Default)
            Throw (New Exceptions.JCException)
        Finally
            ' Optionally, add some code that needs to run whether
            ' an exception is thrown or not.
        End Try
    End Sub

    'Removes a column from the datatable.
    Private Sub cmdRemoveCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveCol.Click
        Try
            'If this has been done once we'll need to destroy the old one before creating a new one.
            If IsNothing(DTbl) = True Then
                'Call the Shared function to create the DataTable w/o pk.
                DTbl = Tables.CreateTableMemoryObjectNoPK
            Else
                DTbl.Dispose()
                'Call the Shared function to create the DataTable w/o pk.
                DTbl = Tables.CreateTableMemoryObjectNoPK
            End If
            If DTbl.Columns.Contains("Descr") Then
                ' CanRemove is False when the column takes part in a constraint, a relation or an
                ' expression column. Remove would throw in that case.
                If DTbl.Columns.CanRemove(DTbl.Columns("Descr")) = True Then
                    DTbl.Columns.Remove("Descr")
                End If
            End If
            'Pass back for display.
            Call DisplayObjectsUsingForLoop()
            ' The table is rebuilt after the display so DTbl has a Descr column again.
            ' DisplayObjectsUsingColumnNames looks up Descr by name and would get Nothing from the
            ' reduced table.
            DTbl.Dispose()
            'Call the Shared function to create the DataTable w/o pk.
            DTbl = Tables.CreateTableMemoryObjectNoPK
        Catch excp As Exceptions.JCException
            lblStatus.Text = "Do Any Display And Form Setting Needed For User Here."
        Finally
        End Try
    End Sub

    'Added a single data row to the table.
    Private Sub cmdCreateAddRows1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreateAddRows1.Click
        Dim DRow As DataRow
        Try
            'If this has been done once we'll need to destroy the old one before creating a new one.
            If IsNothing(DTbl) = True Then
                'Call the Shared function to create the DataTable no pk.
                DTbl = Tables.CreateTableMemoryObjectNoPK
            Else
                DTbl.Dispose()
                'Call the Shared function to create the DataTable no pk.
                DTbl = Tables.CreateTableMemoryObjectNoPK
            End If
            DRow = DTbl.NewRow
            DRow.Item("ID") = 1
            DRow.Item("clecID") = 1
            DRow.Item("ilecID") = 1
            DRow.Item("Resale") = 1
            DRow.Item("UNEP") = 0
            DRow.Item("TaskOrder") = 1
            DRow.Item("Task") = "AddBSDABResaleUSOCInfo"
            DRow.Item("Descr") = "Add All USOCs"
            DTbl.Rows.Add(DRow)
            ' Moves the new row from Added to Unchanged before it is displayed.
            DTbl.AcceptChanges()
            Call DisplayRowData()
        Catch excp As Exceptions.JCException
            lblStatus.Text = "Do Any Display And Form Setting Needed For User Here."
        Finally

        End Try

    End Sub

    'Pass the array of data to the table.
    Private Sub cmdCreateAddRows2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreateAddRows2.Click
        Try
            Call Add2Rows()
        Catch excp As Exceptions.JCException
            lblStatus.Text = "Do Any Display And Form Setting Needed For User Here."
        Finally

        End Try

    End Sub

    'Creates an array of data to add to the table.
    Private Sub Add2Rows()
        Try
            ' VB array bounds are upper bounds, so this array is 3 by 8. The 8 positions of a row
            ' are matched to the table's columns by their order, not by name.
            Dim StrArray(2, 7) As String
            Dim DC As DataColumn
            Dim Cnt As Integer, CntC As Integer
            Dim DRow As DataRow
            'If this has been done once we'll need to destroy the old one before creating a new one.
            If IsNothing(DTbl) = True Then
                'Call the Shared function to create the DataTable no pk.
                DTbl = Tables.CreateTableMemoryObjectNoPK
            Else
                DTbl.Dispose()
                'Call the Shared function to create the DataTable no pk.
                DTbl = Tables.CreateTableMemoryObjectNoPK
            End If
            'First create all the rows.
            StrArray(0, 0) = 1
            StrArray(0, 1) = 1
            StrArray(0, 2) = 1
            StrArray(0, 3) = 1
            StrArray(0, 4) = 0
            StrArray(0, 5) = 1
            StrArray(0, 6) = "AddBSDABResaleUSOCInfo"
            StrArray(0, 7) = "Add All USOCs"
            StrArray(1, 0) = 2
            StrArray(1, 1) = 1
            StrArray(1, 2) = 1
            StrArray(1, 3) = 1
            StrArray(1, 4) = 0
            StrArray(1, 5) = 2
            StrArray(1, 6) = "AddBSDABResaleOCCInfo"
            StrArray(1, 7) = "Add All Other Charges And Credits"
            ' StrArray(2, 7) has upper bound 2 in the first dimension, so GetUpperBound(0) - 1 is
            ' 1 and Cnt runs 0 to 1. Only rows 0 and 1 become table rows, and row 2 is never read.
            For Cnt = 0 To StrArray.GetUpperBound(0) - 1
                CntC = 0
                DRow = DTbl.NewRow
                ' CntC advances for every column, even one whose type is not tested below. Such a
                ' column gets no value but still uses up one array position.
                For Each DC In DTbl.Columns
                    If DC.DataType Is Type.GetType("System.String") Then
                        DRow.Item(DC) = StrArray(Cnt, CntC).ToString
                    ElseIf DC.DataType Is Type.GetType("System.Int64") Then
                        DRow.Item(DC) = CLng(StrArray(Cnt, CntC))
                    ElseIf DC.DataType Is Type.GetType("System.Int32") Then
                        DRow.Item(DC) = CInt(StrArray(Cnt, CntC))
                    End If
                    CntC += 1
                Next
                DTbl.Rows.Add(DRow)
            Next
            DTbl.AcceptChanges()
            ' An error inside DisplayRowData arrives here as a JCException and is caught again.
            ' The user then sees two error dialogs before the calling handler catches the second
            ' JCException.
            Call DisplayRowData()
        Catch ex As Exception
            ' Handle the exception
            HandledExceptionManager.ShowDialog("An Unexpected Error Occurred Adding Two Rows To The Data Table!", _
                "The Application Cannot Continue.", "Please Contact Tech Support", "Tech Support Phone Numbers", _
                MessageBoxButtons.OK, MessageBoxIcon.Error, HandledExceptionManager.UserErrorDefaultButton.Default)
            Throw (New Exceptions.JCException)
        Finally
            ' Optionally, add some code that needs to run whether
            ' an exception is thrown or not.
        End Try
    End Sub

    'Display the row data in the table.
    Private Sub DisplayRowData()
        Try
            Dim DC As DataColumn
            Dim DR As DataRow
            Dim SB As New StringBuilder
            For Each DR In DTbl.Rows
                For Each DC In DTbl.Columns
                    ' CStr throws on DBNull, so every column must hold a value. A row with an
                    ' unset column ends in the error dialog.
                    SB.Append(CStr(DR.Item(DC)) & " ~ ")
                Next
                MsgBox("This Row Contains - " & SB.ToString)
                SB.Length = 0
            Next
        Catch ex As Exception
            ' Handle the exception
            HandledExceptionManager.ShowDialog("An Unexpected Error Occurred Displaying The Row Data!", _
                "The Application Cannot Continue.", "Please Contact Tech Support", "Tech Support Phone Numbers", _
                MessageBoxButtons.OK, MessageBoxIcon.Error, HandledExceptionManager.UserErrorDefaultButton.Default)
            Throw (New Exceptions.JCException)
        Finally
            ' Optionally, add some code that needs to run whether
            ' an exception is thrown or not.
        End Try
    End Sub

    Private Sub cmdChangeColumnVal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChangeColumnVal.Click
        Try
            Dim X As Integer
            Dim DR As DataRow
            ' Add2Rows rebuilds DTbl, so each click starts again from TaskOrder values 1 and 2
            ' rather than adding to earlier results.
            Call Add2Rows()
            For X = 0 To DTbl.Rows.Count - 1
                DR = DTbl.Rows(X)
                ' This is late-bound addition on the Object item. With the rows from Add2Rows,
                ' TaskOrder 1 and 2 become 2 and 3. Each row stays Modified until the
                ' AcceptChanges below.
                DR.Item("TaskOrder") += 1
            Next
            DTbl.AcceptChanges()
            Call DisplayRowData()
        Catch excp As Exceptions.JCException
            lblStatus.Text = "Do Any Display And Form Setting Needed For User Here."
        Finally
        End Try
    End Sub

    Private Sub cmdLoadDataRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoadDataRow.Click
        Dim IDNum As Integer = 3
        Dim ClecIDNum As Integer = 1
        Dim IlecIDNum As Integer = 1
        Dim ResaleNum As Integer = 3
        Dim UNEPNum As Integer = 0
        Dim TaskOrderNum As Integer = 4
        Dim RTask As String = "AddBSDABResaleLocalUsage"
        Dim RDesc As String = "Add Local Usage Charges"

        Dim DRow As DataRow
        Try
            'If this has been done once we'll need to destroy the old one before creating a new one.
            If IsNothing(DTbl) = True Then
                'Call the Shared function to create the DataTable no pk.
                DTbl = Tables.CreateTableMemoryObjectNoPK
            Else
                DTbl.Dispose()
                'Call the Shared function to create the DataTable no pk.
                DTbl = Tables.CreateTableMemoryObjectNoPK
            End If
            'Must use DTbl.BeginLoadData() to make the table available 
            'use the .LoadDataRow() method.
            DTbl.BeginLoadData()
            ' Values go to columns by position, eight for eight. Passing False leaves the row
            ' Added. With no primary key nothing can be matched, so LoadDataRow appends a new row.
            DRow = DTbl.LoadDataRow(New Object() {IDNum, ClecIDNum, IlecIDNum, ResaleNum, UNEPNum, TaskOrderNum, RTask, RDesc}, False)
            ' Notifications, index upkeep and constraint checks that BeginLoadData suspended
            ' resume here. Any constraint violation surfaces at this call.
            DTbl.EndLoadData()
            Call DisplayRowData()
            ' Moves the loaded row from Added to Unchanged.
            DTbl.AcceptChanges()
            ' With the first row loaded, a second row is loaded after it.
            If DTbl.Rows.Count > 0 Then
                IDNum = 2
                ClecIDNum = 1
                IlecIDNum = 1
                ResaleNum = 1
                UNEPNum = 0
                TaskOrderNum = 5
                RTask = "AddBSDABResaleOCCInfo"
                RDesc = "Add All Other Charges And Credits"
                ' The Integers are turned into strings here. The table converts them back to each
                ' column's type when the row is loaded.
                Dim array() As String = {IDNum, ClecIDNum, IlecIDNum, ResaleNum, UNEPNum, TaskOrderNum, RTask, RDesc}
                DTbl.BeginLoadData()
                ' True accepts the new row at once, so it is Unchanged rather than Added.
                DRow = DTbl.LoadDataRow(array, True)
                DTbl.EndLoadData()
            End If
            Call DisplayRowData()

        Catch excp As Exceptions.JCException
            lblStatus.Text = "Do Any Display And Form Setting Needed For User Here."
        Finally
        End Try
    End Sub

    Private Sub cmdCreateTablePK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreateTablePK.Click
        Try
            'If this has been done once we'll need to destroy the old one before creating a new one.
            If IsNothing(DTbl) = True Then
            Else
                DTbl.Dispose()
            End If
            'Call the Shared function to create the DataTable with pk.
            MsgBox("Creating Table With PK. Haven't Determined Why This Takes As Long As It Does.", MsgBoxStyle.Information, "Press OK And Be Patient.")
            DTbl = Tables.CreateTableMemoryObjectPK
            'Pass back for display.
            Call DisplayObjectsUsingForLoop()
            Call DisplayObjectsUsingColumnNames()
        Catch excp As Exceptions.JCException
            lblStatus.Text = "Do Any Display And Form Setting Needed For User Here."
        Finally

        End Try
    End Sub

    'Open's to the docs help file for the data tables.
    Private Sub cmdDataTableDocs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDataTableDocs.Click
        Try
            ' A relative path is resolved against the current working directory and opened by the
            ' shell's associated program. Failures are handled here and not rethrown.
            System.Diagnostics.Process.Start("DataTableDocs.htm")
        Catch ex As Exception
            HandledExceptionManager.ShowDialog("An Unexpected Error Occurred Displaying The Data Table Docs!", _
                  "The Documentation Cannot Be Displayed.", "Please Contact Tech Support", "Tech Support Phone Numbers", _
                  MessageBoxButtons.OK, MessageBoxIcon.Error, HandledExceptionManager.UserErrorDefaultButton.Default)
        Finally
        End Try
    End Sub

    Private Sub cmdShowRowStates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowRowStates.Click
        Try
            Dim DR As DataRow
            'If this has been done once we'll need to destroy the old one before creating a new one.
            If IsNothing(DTbl) = True Then
            Else
                DTbl.Dispose()
            End If
            'Create a table with a primary key.
            DTbl = Tables.CreateTableMemoryObjectPK()
            'Check to see if the table exists before attempting.
            If IsNothing(DTbl) = True Then
                ' Runs only when CreateTableMemoryObjectPK returns Nothing.
                MsgBox("The Data Table Object Has To Be Created First! Press The 'Create Table Memory Object First.", MsgBoxStyle.Information, "Create Table Object First")
                Exit Sub
            End If

            'First Create A New Row To Add.
            DR = DTbl.NewRow
            DR.Item("ID") = 1
            DR.Item("clecID") = 1
            DR.Item("ilecID") = 1
            DR.Item("Resale") = 1
            DR.Item("UNEP") = 0
            DR.Item("TaskOrder") = 1
            DR.Item("Task") = "AddBSDABResaleUSOCInfo"
            DR.Item("Descr") = "Add All USOCs"
            '******************************************************* 
            'Here we're going to get the rowstate value of the new row before adding to the table. 
            MsgBox("Row State Before Adding To Table Is: " & DR.RowState)
            'Add It To The DataTable
            DTbl.Rows.Add(DR)
            ' Joining a DataRowState to a string shows its number: Detached 1, Unchanged 2, Added
            ' 4, Deleted 8, Modified 16. The messages in this handler should read 1, 4, 2, 1, 2,
            ' 16, 2, 8.
            MsgBox("Row State After DTbl.Rows.Add(DRow): " & DR.RowState)
            DTbl.AcceptChanges()
            MsgBox("Row State After DTbl.AcceptChanges(): " & DR.RowState)
            'Before we add this back try removing it.
            DTbl.Rows.RemoveAt(0)
            ' RemoveAt takes the row out of the table at once and leaves it Detached. That is why
            ' the same DataRow object can be added back under the same key.
            MsgBox("Row State After DTbl.Rows.RemoveAt(0): " & DR.RowState)
            'Add it back.
            DTbl.Rows.Add(DR)
            DTbl.AcceptChanges()
            'Check the row state.
            MsgBox("Row State After DTbl.Rows.Add(DRow) And DTbl.AcceptChanges(): " & DR.RowState)
            ' Rows(0) is DR, the only row. TaskOrder goes from 1 to 2 and the row becomes
            ' Modified.
            DTbl.Rows(0).Item("TaskOrder") += 1
            MsgBox("Row State After Changing A Column Value - DTbl.Rows(0).Item('TaskOrder') += 1: " & DR.RowState)
            ' Restores TaskOrder to 1 and sets the row back to Unchanged.
            DTbl.RejectChanges()
            MsgBox("Row State After DTbl.RejectChanges(): " & DR.RowState)
            ' Delete only marks the row Deleted. It stays in Rows until AcceptChanges removes it.
            DTbl.Rows(0).Delete()
            MsgBox("Row State After Deleting Row(): " & DR.RowState)
        Catch ex As Exception
            HandledExceptionManager.ShowDialog("An Unexpected Error Occurred Displaying Row States Data!", _
                  "The Application Cannot Continue.", "Please Contact Tech Support", "Tech Support Phone Numbers", _
                  MessageBoxButtons.OK, MessageBoxIcon.Error, HandledExceptionManager.UserErrorDefaultButton.Default)
        Finally
        End Try
    End Sub

    'Add the table to a dataset.
    Private Sub AddTableToDS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddTableToDS.Click
        Try
            If IsNothing(DTbl) = True Then
            Else
                DTbl.Dispose()
            End If
            DTbl = Tables.CreateTableMemoryObjectNoPK
            Dim DC As DataColumn
            Dim Cnt As Integer, CntC As Integer
            Dim DRow As DataRow
            Dim DS As DataSet

            Dim StrArray(2, 7) As String
            'First create all the rows.
            StrArray(0, 0) = 1
            StrArray(0, 1) = 1
            StrArray(0, 2) = 1
            StrArray(0, 3) = 1
            StrArray(0, 4) = 0
            StrArray(0, 5) = 1
            StrArray(0, 6) = "AddBSDABResaleUSOCInfo"
            StrArray(0, 7) = "Add All USOCs"
            StrArray(1, 0) = 2
            StrArray(1, 1) = 1
            StrArray(1, 2) = 1
            StrArray(1, 3) = 1
            StrArray(1, 4) = 0
            StrArray(1, 5) = 2
            StrArray(1, 6) = "AddBSDABResaleOCCInfo"
            StrArray(1, 7) = "Add All Other Charges And Credits"
            ' As in Add2Rows, Cnt runs 0 to 1, so two rows are added.
            For Cnt = 0 To StrArray.GetUpperBound(0) - 1
                CntC = 0
                DRow = DTbl.NewRow
                For Each DC In DTbl.Columns
                    If DC.DataType Is Type.GetType("System.String") Then
                        DRow.Item(DC) = StrArray(Cnt, CntC).ToString
                    ElseIf DC.DataType Is Type.GetType("System.Int64") Then
                        DRow.Item(DC) = CLng(StrArray(Cnt, CntC))
                    ElseIf DC.DataType Is Type.GetType("System.Int32") Then
                        DRow.Item(DC) = CInt(StrArray(Cnt, CntC))
                    End If
                    CntC += 1
                Next
                DTbl.Rows.Add(DRow)
            Next
            DTbl.AcceptChanges()
            DS = New DataSet
            ' A DataTable can belong to only one DataSet at a time. This works because DTbl is
            ' created fresh just above. DS is local and is not kept after the handler returns.
            DS.Tables.Add(DTbl)
            MsgBox("Table Created, DataSet Created And Table Added To It.")
        Catch ex As Exception
            ' Handle the exception
            HandledExceptionManager.ShowDialog("An Unexpected Error Occurred Add The Data To The Data Table!", _
                "The Application Cannot Continue.", "Please Contact Tech Support", "Tech Support Phone Numbers", _
                MessageBoxButtons.OK, MessageBoxIcon.Error, HandledExceptionManager.UserErrorDefaultButton.Default)
            ' This handler catches every exception and ends here, so no JCException leaves it.
            Exit Sub
        Finally
            ' Optionally, add some code that needs to run whether
            ' an exception is thrown or not.
        End Try
    End Sub

    Private Sub cmdDSFromSQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDSFromSQL.Click
        Try
            'If this has been done once we'll need to destroy the old one before creating a new one.
            If IsNothing(DTbl) = True Then
            Else
                DTbl.Dispose()
            End If
            'Call the Shared function to create the DataTable no pk.
            DTbl = Tables.CreateTableMemoryObjectNoPK()

            Dim DS As DataSet = Tables.CreateDSFromSQL(DTbl)

        Catch excp As Exceptions.JCException
            lblStatus.Text = "Do Any Display And Form Setting Needed For User Here."
        Finally
        End Try
    End Sub

    Private Sub cmdDataSetDocs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDataSetDocs.Click
        Try
            ' Resolved against the working directory, like the Data Table docs.
            System.Diagnostics.Process.Start("DataSetDocs.htm")
        Catch ex As Exception
            HandledExceptionManager.ShowDialog("An Unexpected Error Occurred Displaying The Data Set Docs!", _
                  "The Documentation Cannot Be Displayed.", "Please Contact Tech Support", "Tech Support Phone Numbers", _
                  MessageBoxButtons.OK, MessageBoxIcon.Error, HandledExceptionManager.UserErrorDefaultButton.Default)
        Finally
        End Try
    End Sub

    Private Sub cmdCreateDTFromSQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreateDTFromSQL.Click
        Try
            'If this has been done once we'll need to destroy the old one before creating a new one.
            If IsNothing(DTbl) = True Then
            Else
                DTbl.Dispose()
            End If
            'Call the Shared function to create the DataTable no pk.
            DTbl = Tables.CreateTableMemoryObjectNoPK()

            ' Only JCException is caught here. Any other exception from this call leaves the
            ' handler.
            Call Tables.AddDataToDTableFromSQL(DTbl)
            MsgBox("Now Have An ADO.NET Data Table And Data From The SQLite Table", MsgBoxStyle.Information, "Press OK To Close.")
        Catch excp As Exceptions.JCException
            HandledExceptionManager.ShowDialog("An Unexpected Error Occurred Creating The Data Table From SQLite Database!", _
             "App Cannot Continue.", "Please Contact Tech Support", "Tech Support Phone Numbers", _
             MessageBoxButtons.OK, MessageBoxIcon.Error, HandledExceptionManager.UserErrorDefaultButton.Default)
        Finally
        End Try
    End Sub

    'Displays the information using Data Grids.
    Private Sub cmdDataGrids_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDataGrids.Click
        Try
            Dim DataGridForm As New frmDataGrid
            ' ShowDialog blocks until the grid form closes. A form shown modally is not disposed
            ' when closed, so Dispose is called here.
            DataGridForm.ShowDialog()
            DataGridForm.Dispose()
        Catch ex As Exception
            HandledExceptionManager.ShowDialog("An Unexpected Error Occurred Displaying The Data Grids!", _
                  "The Data Grids Cannot Be Displayed.", "Please Contact Tech Support", "Tech Support Phone Numbers", _
                  MessageBoxButtons.OK, MessageBoxIcon.Error, HandledExceptionManager.UserErrorDefaultButton.Default)

        Finally

        End Try
    End Sub


    Private Sub frmMain_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        ' Undoes the AddForm call and the reference set in frmMain_Load.
        Call ModuleMain.SubForm()
        ModuleMain.frmMainRef = Nothing
    End Sub
End Class
