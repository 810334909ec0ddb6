' Builds the in-memory BillTasks table layout and moves data between it and a local SQLite file in
' the executable's folder. CreateDatabaseHub must run first to make that file and its tables,
' because every reading method opens it with New=False. Both table builders produce eight columns
' in the same order as the BillTasks SELECT lists. CreateDSFromSQL depends on that order because
' it maps reader fields by position, while AddDataToDTableFromSQL maps them by name. All database
' methods share the module-level connection, command and reader, so two calls running at once
' would work on the same objects, and each method shows an error dialog and throws JCException
' when it fails.
Imports Exceptions
Imports Finisar.SQLite
Imports System.IO
Imports System.Xml.XPath
Imports DataGrid_DataSet_DataTable.ExceptionHandler

Module Tables

#Region " Module Wide Variables "

    ''' <summary>
    ''' Resolves to the executable's folder plus a backslash plus DatabaseHub.db. For example, an
    ''' executable at C:\App\Hub.exe gives C:\App\DatabaseHub.db.
    ''' </summary>
    Private DBName As String = Path.GetDirectoryName(Application.ExecutablePath) & "\DatabaseHub.db"
    ''' <summary>
    ''' Shared by every database method. Each one sets ConnectionString, opens the connection, and
    ''' then closes and disposes it in Finally before returning, so no connection stays open between
    ''' calls.
    ''' </summary>
    Private conn As New SQLiteConnection
    ''' <summary>
    ''' Each database method replaces this with conn.CreateCommand before use, so the instance
    ''' created here never runs a query.
    ''' </summary>
    Private cmd As New SQLiteCommand
    ''' <summary>
    ''' Holds the most recent reader and stays assigned after being closed. The Nothing checks in
    ''' the Finally blocks therefore only skip the close when no reader has ever been opened.
    ''' </summary>
    Private rd As IDataReader
    ''' <summary>
    ''' Passed as the third argument of every error dialog in this module.
    ''' </summary>
    Private ContactTechSupport As String = "Please Contact Tech Support. Phone: (000) 555-0100 or (000) 555-0101"
    ''' <summary>
    ''' Joined to the method name with no separator to form the location text of each error dialog;
    ''' for example, CreateDSFromSQL reports SQLite3CreateDSFromSQL.
    ''' </summary>
    Private ThisModule As String = "SQLite3"

#End Region

    ''' <summary>
    ''' Columns are added in the order ID, clecID, ilecID, Resale, UNEP, TaskOrder, Task, Descr,
    ''' which matches the BillTasks SELECT lists; CreateDSFromSQL relies on that order for its
    ''' positional reads.
    ''' </summary>
    Public Function CreateTableMemoryObjectNoPK() As DataTable
        ' PURPOSE: Create a DataTable
        ' NOTES: The object as created has no data and cannot be saved to a database
        '        without more definition. Specifically we must set the PRIMARY KEY
        '        and we must ensure that flags such as AUTOINCREMENT (for an ID field)
        '        are properly set if needed. In addition to defining the columns you may
        '        want to populate the DataTable with one or more rows of data.

        Dim ThisSub As String = "CreateTableMemoryObjectNoPK"
        Dim dcol As Data.DataColumn
        ' Named BillTasks, so once CreateDSFromSQL puts it in a DataSet it is found there under
        ' the same name as the SQLite table.
        Dim tmpDataTable As New DataTable("BillTasks")

        Try
            ' Set the default values for each column
            dcol = New DataColumn("ID", Type.GetType("System.Int64"))
            dcol.Caption = "ID"
            ' No need for "Identity"
            dcol.DefaultValue = 0
            ' With no primary key, several rows with the same ID can be added;
            ' CreateTableMemoryObjectPK differs only in adding that constraint.
            tmpDataTable.Columns.Add(dcol)

            dcol = New DataColumn("clecID", Type.GetType("System.Int64"))
            dcol.Caption = "clecID"
            dcol.DefaultValue = 0
            tmpDataTable.Columns.Add(dcol)

            dcol = New DataColumn("ilecID", Type.GetType("System.Int64"))
            dcol.Caption = "ilecID"
            dcol.DefaultValue = 0
            tmpDataTable.Columns.Add(dcol)

            ' Resale, UNEP and TaskOrder are Int32 while the three ID columns are Int64. Both
            ' reader methods pick GetInt32 or GetInt64 from this DataType, so changing a type
            ' changes which getter reads the field.
            dcol = New DataColumn("Resale", Type.GetType("System.Int32"))
            dcol.Caption = "Resale"
            dcol.DefaultValue = 0
            tmpDataTable.Columns.Add(dcol)

            dcol = New DataColumn("UNEP", Type.GetType("System.Int32"))
            dcol.Caption = "UNEP"
            dcol.DefaultValue = 0
            tmpDataTable.Columns.Add(dcol)

            dcol = New DataColumn("TaskOrder", Type.GetType("System.Int32"))
            dcol.Caption = "TaskOrder"
            dcol.DefaultValue = 0
            tmpDataTable.Columns.Add(dcol)

            dcol = New DataColumn("Task", Type.GetType("System.String"))
            dcol.Caption = "Task"
            dcol.DefaultValue = 0
            tmpDataTable.Columns.Add(dcol)

            dcol = New DataColumn("Descr", Type.GetType("System.String"))
            dcol.Caption = "Descr"
            dcol.DefaultValue = 0
            tmpDataTable.Columns.Add(dcol)

            ' ***IMPORTANT: Return the created DataTable***
            Return tmpDataTable

        Catch
            ' Handle all Unhandled Exceptions Here
            HandledExceptionManager.ShowDialog("An Unexpected Error Occurred Creating A DataTable With No PK!", _
                                "The Application Cannot Continue Without Creating The Data Table.", _
                                ContactTechSupport, _
                                ThisModule & ThisSub & System.Environment.NewLine, MessageBoxButtons.OK, _
                                MessageBoxIcon.Error, _
                                HandledExceptionManager.UserErrorDefaultButton.Default)
            ' The dialog is shown first and a new JCException then takes the place of the caught
            ' exception, so callers can catch JCException but never see the original exception
            ' type.
            Throw New JCException
        Finally
            dcol.Dispose()
            tmpDataTable.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Builds the same eight columns in the same order as CreateTableMemoryObjectNoPK, but ID is
    ''' the primary key. ID values must therefore be unique and non-null, and adding a row with a
    ''' duplicate ID raises a ConstraintException.
    ''' </summary>
    Public Function CreateTableMemoryObjectPK() As DataTable
        ' PURPOSE: Create a DataTable with Primary Key
        ' NOTES: See notes in CreateTableMemoryObjectNoPK
        '        refering to the column named PrimaryKey

        Dim ThisSub As String = "CreateTableMemoryObjectPK"
        Dim dcol As Data.DataColumn
        Dim tmpDataTable As New DataTable("BillTasks")

        Try
            ' Set the default values for each column
            dcol = New DataColumn("ID", Type.GetType("System.Int64"))
            dcol.Caption = "ID"
            ' No need for "Identity"
            dcol.DefaultValue = 0
            tmpDataTable.Columns.Add(dcol)

            ' Must come after ID is added, because Columns("ID") returns Nothing until that column
            ' exists. Since ID defaults to 0, adding two new rows without setting ID gives both
            ' the value 0, and the second Rows.Add fails.
            tmpDataTable.PrimaryKey = New DataColumn() {tmpDataTable.Columns("ID")}


            dcol = New DataColumn("clecID", Type.GetType("System.Int64"))
            dcol.Caption = "clecID"
            dcol.DefaultValue = 0
            tmpDataTable.Columns.Add(dcol)

            dcol = New DataColumn("ilecID", Type.GetType("System.Int64"))
            dcol.Caption = "ilecID"
            dcol.DefaultValue = 0
            tmpDataTable.Columns.Add(dcol)

            dcol = New DataColumn("Resale", Type.GetType("System.Int32"))
            dcol.Caption = "Resale"
            dcol.DefaultValue = 0
            tmpDataTable.Columns.Add(dcol)

            dcol = New DataColumn("UNEP", Type.GetType("System.Int32"))
            dcol.Caption = "UNEP"
            dcol.DefaultValue = 0
            tmpDataTable.Columns.Add(dcol)

            dcol = New DataColumn("TaskOrder", Type.GetType("System.Int32"))
            dcol.Caption = "TaskOrder"
            dcol.DefaultValue = 0
            tmpDataTable.Columns.Add(dcol)

            dcol = New DataColumn("Task", Type.GetType("System.String"))
            dcol.Caption = "Task"
            dcol.DefaultValue = 0
            tmpDataTable.Columns.Add(dcol)

            dcol = New DataColumn("Descr", Type.GetType("System.String"))
            dcol.Caption = "Descr"
            dcol.DefaultValue = 0
            tmpDataTable.Columns.Add(dcol)

            ' ***IMPORTANT: Return the created DataTable***
            Return tmpDataTable

        Catch
            ' Handle all Unhandled Exceptions Here
            HandledExceptionManager.ShowDialog("An Unexpected Error Occurred Creating A DataTable With A PK!", _
                                "The Application Cannot Continue Without Creating The Data Table.", _
                                ContactTechSupport, _
                                ThisModule & ThisSub & System.Environment.NewLine, MessageBoxButtons.OK, _
                                MessageBoxIcon.Error, _
                                HandledExceptionManager.UserErrorDefaultButton.Default)
            Throw New JCException
        Finally
            dcol.Dispose()
            tmpDataTable.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Fills the caller's table from BillTasks, accepts the rows and returns a new DataSet holding
    ''' that same table. Field k of the reader goes to column k of DTbl, so DTbl must list its
    ''' columns in the SELECT order, as both builders do. A column whose type is not String, Int64
    ''' or Int32 keeps its default but still uses up a position.
    ''' </summary>
    Public Function CreateDSFromSQL(ByRef DTbl As DataTable) As DataSet
        ' PURPOSE: Load the given DataTable With Table structure From SQL, Load Active Tasks
        ' NOTE: Streamlined

        Dim ThisSub As String = "CreateDSFromSQL"
        Dim dcol As DataColumn
        Dim drow As DataRow
        ' Only ever holds DTbl. A DataTable can belong to one DataSet at a time, so passing a
        ' table already held by another DataSet makes Tables.Add throw.
        Dim InternalDataSet As New DataSet ' All settings come from reading SQLite DB
        Dim cntr As Integer

        Try
            ' New=False opens an existing file, so the database must already have been made by
            ' CreateDatabaseHub.
            conn.ConnectionString = "Data Source=" & DBName & ";New=False;Version=3"
            conn.Open()
            cmd = conn.CreateCommand

            ' ORDER BY ID returns rows in ascending ID order; the seeded task rows arrive as IDs
            ' 3, 4, 5, 6, 7.
            cmd.CommandText = "SELECT ID, clecID, ilecID, Resale, UNEP, TaskOrder, Task, Descr FROM BillTasks ORDER BY ID"

            rd = cmd.ExecuteReader()
            While rd.Read = True
                ' Reset for every record so the first column of DTbl reads the first field of the
                ' row.
                cntr = 0
                drow = DTbl.NewRow

                For Each dcol In DTbl.Columns
                    If dcol.DataType Is Type.GetType("System.String") Then ' set up here for greater performance
                        drow(dcol) = rd.GetString(cntr)
                    ElseIf dcol.DataType Is Type.GetType("System.Int64") Then
                        drow(dcol) = rd.GetInt64(cntr)
                    ElseIf dcol.DataType Is Type.GetType("System.Int32") Then
                        drow(dcol) = rd.GetInt32(cntr)
                    End If
                    ' Advanced for every column, whether or not its type matched, so column k
                    ' always lines up with field k.
                    cntr += 1
                Next
                DTbl.Rows.Add(drow)

            End While

            ' ***Output to caller***
            DTbl.AcceptChanges()
            ' Runs after AcceptChanges, so the table reaches the DataSet with every loaded row
            ' marked Unchanged, and a later GetChanges sees only edits made after loading.
            InternalDataSet.Tables.Add(DTbl)
            ' Assigning to the function name sets the return value without leaving the method. The
            ' clean-up below still runs, and Finally then closes and disposes the same objects a
            ' second time.
            CreateDSFromSQL = InternalDataSet

            ' clean-up time
            rd.Close()
            rd.Dispose()
            cmd.Dispose()
            conn.Close()
            conn.Dispose()

        Catch
            ' Handle all Unhandled Exceptions Here
            HandledExceptionManager.ShowDialog("An Unexpected Error Occurred Creating A DataSet From SQLite Database!", _
                                "The Application Cannot Continue Without Creating The DataSet.", _
                                ContactTechSupport, _
                                ThisModule & ThisSub & System.Environment.NewLine, MessageBoxButtons.OK, _
                                MessageBoxIcon.Error, _
                                HandledExceptionManager.UserErrorDefaultButton.Default)
            Throw New JCException

        Finally

            If Not rd Is Nothing Then
                rd.Close()
                rd.Dispose()
            End If
            cmd.Dispose()
            conn.Close()
            conn.Dispose()

        End Try
    End Function

    ''' <summary>
    ''' Adds every BillTasks row to the caller's table and accepts them. Unlike CreateDSFromSQL, it
    ''' matches fields by name through GetOrdinal, so column order in DTbl does not matter. Each
    ''' String column must be Task or Descr, each Int64 column ID, clecID or ilecID, and each Int32
    ''' column Resale, UNEP or TaskOrder. Columns of any other type are skipped.
    ''' </summary>
    Public Function AddDataToDTableFromSQL(ByRef DTbl As DataTable)
        ' PURPOSE: Pre-Load All Data Rows To DataTable

        Dim ThisSub As String = "AddDataToDTableFromSQL"
        Dim dcol As DataColumn
        Dim drow As DataRow
        Dim InternalDataSet As New DataSet ' All settings come from reading SQLite DB

        Try
            conn.ConnectionString = "Data Source=" & DBName & ";New=False;Version=3"
            conn.Open()
            cmd = conn.CreateCommand

            ' There is no ORDER BY, so rows arrive in whatever order SQLite returns them.
            cmd.CommandText = "SELECT ID, clecID, ilecID, Resale, UNEP, TaskOrder, Task, Descr FROM BillTasks"

            rd = cmd.ExecuteReader()
            While rd.Read = True
                drow = DTbl.NewRow ' Create a new row object

                For Each dcol In DTbl.Columns ' Loop through each column
                    If dcol.DataType Is Type.GetType("System.String") Then
                        If dcol.ColumnName = "Task" Then
                            ' GetOrdinal is looked up again for every field of every row. Ordinals
                            ' are zero-based in SELECT order, so Task is field 6 and Descr is
                            ' field 7.
                            drow(dcol) = rd.GetString(rd.GetOrdinal("Task"))
                        ElseIf dcol.ColumnName = "Descr" Then
                            drow(dcol) = rd.GetString(rd.GetOrdinal("Descr"))
                        Else
                            ' Reached only for a String column with another name. The loop carries
                            ' on, and the row is still added with that column's default value.
                            MsgBox("ERROR")
                        End If
                    ElseIf dcol.DataType Is Type.GetType("System.Int64") Then
                        If dcol.ColumnName = "ID" Then
                            drow(dcol) = rd.GetInt64(rd.GetOrdinal("ID"))
                        ElseIf dcol.ColumnName = "clecID" Then
                            drow(dcol) = rd.GetInt64(rd.GetOrdinal("clecID"))
                        ElseIf dcol.ColumnName = "ilecID" Then
                            drow(dcol) = rd.GetInt64(rd.GetOrdinal("ilecID"))
                        Else
                            MsgBox("ERROR")
                        End If
                    ElseIf dcol.DataType Is Type.GetType("System.Int32") Then
                        If dcol.ColumnName = "Resale" Then
                            drow(dcol) = rd.GetInt32(rd.GetOrdinal("Resale"))
                        ElseIf dcol.ColumnName = "UNEP" Then
                            drow(dcol) = rd.GetInt32(rd.GetOrdinal("UNEP"))
                        ElseIf dcol.ColumnName = "TaskOrder" Then
                            drow(dcol) = rd.GetInt32(rd.GetOrdinal("TaskOrder"))
                        Else
                            MsgBox("ERROR")
                        End If
                    End If
                Next
                ' ***IMPORTANT: Must add each row as created***
                DTbl.Rows.Add(drow)

            End While

            ' ***Output to caller***
            DTbl.AcceptChanges()

        Catch
            ' Handle all Unhandled Exceptions Here
            HandledExceptionManager.ShowDialog("An Unexpected Error Occurred Adding DQLite Data To Data Table!", _
                                "The Application Cannot Continue.", _
                                ContactTechSupport, _
                                ThisModule & ThisSub & System.Environment.NewLine, MessageBoxButtons.OK, _
                                MessageBoxIcon.Error, _
                                HandledExceptionManager.UserErrorDefaultButton.Default)
            Throw New JCException
        Finally

            If Not rd Is Nothing Then
                rd.Close()
                rd.Dispose()
            End If
            cmd.Dispose()
            conn.Close()
            conn.Dispose()

        End Try
    End Function

    ''' <summary>
    ''' Replaces the caller's array with one entry per ILECs row, each holding the ID and the Name
    ''' joined by a tilde; an ID of 1 with Name X gives "1~X". SQLite table names are
    ''' case-insensitive, so ILECs here reads the ilecs table made by CreateDatabaseHub.
    ''' </summary>
    Public Sub GetILECs(ByRef ILECs() As String)
        ' PURPOSE: Get ILEC Information For ComboBox

        Dim ThisSub As String = "GetILECs"
        Try
            conn.ConnectionString = "Data Source=" & DBName & ";New=False;Version=3"
            conn.Open()
            cmd = conn.CreateCommand
            ' First, get count
            cmd.CommandText = "SELECT COUNT(*) FROM ILECs"
            ' Deliberately force Int32 - Should never be a big number
            Dim ILECsCount As Integer = cmd.ExecuteScalar
            ' Sized from the count, so indexes run from 0 to count-1; with the 13 seeded rows that
            ' is 0 to 12, and a count of 0 gives an empty array. The loop below assumes the row
            ' count does not change between the COUNT and the SELECT, because an extra row would
            ' index past the end.
            ReDim ILECs(0 To ILECsCount - 1)

            ' There is no ORDER BY, so array order follows the order SQLite returns the rows.
            cmd.CommandText = "SELECT ID, Name FROM ILECs"
            rd = cmd.ExecuteReader()
            Dim cntr As Integer = 0
            While rd.Read = True ' CREATE ThisILEC ARRAY
                ILECs(cntr) = rd.GetString(rd.GetOrdinal("ID")) & "~" & _
                                rd.GetString(rd.GetOrdinal("Name"))
                cntr += 1
            End While

        Catch
            ' Handle all Unhandled Exceptions Here
            HandledExceptionManager.ShowDialog("An Unexpected Error Occurred Getting The ILECs Information From SQLite Database!", _
                                "The Application Cannot Continue.", _
                                ContactTechSupport, _
                                ThisModule & ThisSub & System.Environment.NewLine, MessageBoxButtons.OK, _
                                MessageBoxIcon.Error, _
                                HandledExceptionManager.UserErrorDefaultButton.Default)
            Throw New JCException
        Finally

            If Not rd Is Nothing Then
                rd.Close()
                rd.Dispose()
            End If
            cmd.Dispose()
            conn.Close()
            conn.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Creates TaskStatus, BillTasks and ilecs, then seeds 5 task rows and 13 carrier rows.
    ''' New=True creates the file at DBName, in the executable folder where the readers open it.
    ''' </summary>
    Public Sub CreateDatabaseHub()
        ' PURPOSE: Create Initial SQLite Databases And Load With Data

        Dim ThisSub As String = "CreateDatabaseHub"
        Try

            conn.ConnectionString = "Data Source=" & DBName & ";New=True;Version=3"
            conn.Open()
            cmd = conn.CreateCommand
            cmd.CommandText = "CREATE TABLE TaskStatus (ID int default 0 not null, TaskID int default 0 not null, " _
                              & "ClientStarted DateTime default '' not null, " _
                              & "ClientFinished DateTime default '' not null, " _
                              & "SentToServer int default 0 not null, " _
                              & "ServerStarted DateTime default '' not null, " _
                              & "ServerFinished DateTime default '' not null)"
            cmd.ExecuteNonQuery()

            ' The column is declared as id but queried as ID everywhere else. SQLite column names
            ' are case-insensitive, so both names refer to this column.
            cmd.CommandText = "CREATE TABLE BillTasks (id int default 0 not null, " _
                              & "clecID int default 0 not null, " _
                              & "ilecID int default 0 not null, " _
                              & "Resale int default 0 not null, " _
                              & "UNEP int default 0 not null, " _
                              & "TaskOrder int default 0 not null, " _
                              & "Task varchar(100) default '' not null, " _
                              & "Descr varchar(255) default '' not null)"
            cmd.ExecuteNonQuery()

            ' A flat array of 40 strings, 8 per row, in the INSERT column order. Each integer is
            ' stored as text through implicit conversion and then bound as a parameter value. For
            ' row index 2, elements 16 to 23 give ID 5, clecID 2, ilecID 1, Resale 1, UNEP 0,
            ' TaskOrder 3, then the Task and Descr strings.
            Dim billtaskrows(39) As String
            ' Every seeded task has ilecID 1, which is the ID of the first row later seeded into
            ' ilecs. IDs run from 3 to 7 and TaskOrder runs from 1 to 5.
            billtaskrows(0) = 3 : billtaskrows(1) = 2 : billtaskrows(2) = 1 : billtaskrows(3) = 1 : billtaskrows(4) = 0 : billtaskrows(5) = 1 : billtaskrows(6) = "AddBSDABResaleUSOCInfo" : billtaskrows(7) = "Add All USOCs"
            billtaskrows(8) = 4 : billtaskrows(9) = 2 : billtaskrows(10) = 1 : billtaskrows(11) = 1 : billtaskrows(12) = 0 : billtaskrows(13) = 2 : billtaskrows(14) = "AddBSDABResaleOCCInfo" : billtaskrows(15) = "Add All Other Charges And Credits"
            billtaskrows(16) = 5 : billtaskrows(17) = 2 : billtaskrows(18) = 1 : billtaskrows(19) = 1 : billtaskrows(20) = 0 : billtaskrows(21) = 3 : billtaskrows(22) = "AddBSDABResaleLocalUsage" : billtaskrows(23) = "Add Local Usage Charges"
            billtaskrows(24) = 6 : billtaskrows(25) = 2 : billtaskrows(26) = 1 : billtaskrows(27) = 1 : billtaskrows(28) = 0 : billtaskrows(29) = 4 : billtaskrows(30) = "AddBSDABResaleItemizedCalls" : billtaskrows(31) = "Add Itemized Calls Charges"
            billtaskrows(32) = 7 : billtaskrows(33) = 2 : billtaskrows(34) = 1 : billtaskrows(35) = 1 : billtaskrows(36) = 0 : billtaskrows(37) = 5 : billtaskrows(38) = "AddBSDABResaleDA" : billtaskrows(39) = "Add Directory Assistance Charges"

            ' http://www.sqlite.org/c_interface.html

            Dim I, II As Integer
            ' The eight ? placeholders are positional, so Parameters(0) to Parameters(7) bind in
            ' the listed column order.
            cmd.CommandText = "INSERT INTO BillTasks (ID, clecID, ilecID, Resale, UNEP, TaskOrder, Task, Descr) VALUES (?, ?, ?, ?, ?, ?, ?, ?)"
            ' Called again below after the CommandText changes, so the parameters follow the
            ' current placeholders.
            cmd.CreateAndAddUnnamedParameters()

            Dim tx As IDbTransaction
            ' The five inserts run inside one transaction and become permanent together at Commit.
            tx = conn.BeginTransaction()

            ' II is not reset before this loop and relies on the 0 it gets from its Dim. Each pass
            ' advances it by 8, so it ends at 40.
            For I = 0 To 4 ' Loop Through ROW Count
                cmd.Parameters(0).Value = billtaskrows(II) : II += 1
                cmd.Parameters(1).Value = billtaskrows(II) : II += 1
                cmd.Parameters(2).Value = billtaskrows(II) : II += 1
                cmd.Parameters(3).Value = billtaskrows(II) : II += 1
                cmd.Parameters(4).Value = billtaskrows(II) : II += 1
                cmd.Parameters(5).Value = billtaskrows(II) : II += 1
                cmd.Parameters(6).Value = billtaskrows(II) : II += 1
                cmd.Parameters(7).Value = billtaskrows(II) : II += 1
                cmd.Prepare()

                cmd.ExecuteNonQuery()
            Next I
            tx.Commit()

            ' ilecs is created only after the BillTasks inserts have been committed, and outside
            ' any transaction.
            cmd.CommandText = "CREATE TABLE ilecs (id bigint(20) NOT NULL default 0, " _
                      & "SAGrpID bigint(20) NOT NULL default '0', " _
                      & "Abbr varchar(50) NOT NULL default '', " _
                      & "Name varchar(50) NOT NULL default '', " _
                      & "Created datetime NOT NULL default '0000-00-00 00:00:00')"

            cmd.ExecuteNonQuery()

            ' 65 strings, 5 per row for 13 rows, in the INSERT order ID, SAGrpID, Abbr, Name,
            ' Created; row index 4 uses elements 20 to 24.
            Dim ILECRows(64) As String
            ILECRows(0) = 1 : ILECRows(1) = 3 : ILECRows(2) = "BST" : ILECRows(3) = "BELLSOUTH" : ILECRows(4) = "0000-00-00 00:00:00"
            ILECRows(5) = 2 : ILECRows(6) = 7 : ILECRows(7) = "SBC" : ILECRows(8) = "Southwestern Bell" : ILECRows(9) = "0000-00-00 00:00:00"
            ILECRows(10) = 3 : ILECRows(11) = 4 : ILECRows(12) = "CTel" : ILECRows(13) = "CenturyTel" : ILECRows(14) = "0000-00-00 00:00:00"
            ILECRows(15) = 4 : ILECRows(16) = 1 : ILECRows(17) = "AllTel" : ILECRows(18) = "AllTel" : ILECRows(19) = "0000-00-00 00:00:00"
            ILECRows(20) = 5 : ILECRows(21) = 13 : ILECRows(22) = "Valor" : ILECRows(23) = "Valor" : ILECRows(24) = "0000-00-00 00:00:00"
            ILECRows(25) = 6 : ILECRows(26) = 2 : ILECRows(27) = "AmTch" : ILECRows(28) = "AmeriTech" : ILECRows(29) = "0000-00-00 00:00:00"
            ILECRows(30) = 7 : ILECRows(31) = 5 : ILECRows(32) = "CinBell" : ILECRows(33) = "Cincinnati Bell" : ILECRows(34) = "0000-00-00 00:00:00"
            ILECRows(35) = 8 : ILECRows(36) = 6 : ILECRows(37) = "Fmrs" : ILECRows(38) = "Farmers" : ILECRows(39) = "0000-00-00 00:00:00"
            ILECRows(40) = 9 : ILECRows(41) = 8 : ILECRows(42) = "Sprint" : ILECRows(43) = "Sprint" : ILECRows(44) = "0000-00-00 00:00:00"
            ILECRows(45) = 10 : ILECRows(46) = 9 : ILECRows(47) = "Vrzn" : ILECRows(48) = "Verizon" : ILECRows(49) = "0000-00-00 00:00:00"
            ILECRows(50) = 11 : ILECRows(51) = 10 : ILECRows(52) = "TT" : ILECRows(53) = "TeleTouch" : ILECRows(54) = "0000-00-00 00:00:00"
            ILECRows(55) = 12 : ILECRows(56) = 11 : ILECRows(57) = "SIT" : ILECRows(58) = "Stay In Touch" : ILECRows(59) = "0000-00-00 00:00:00"
            ILECRows(60) = 13 : ILECRows(61) = 12 : ILECRows(62) = "RR" : ILECRows(63) = "Red River" : ILECRows(64) = "0000-00-00 00:00:00"

            cmd.CommandText = "INSERT INTO ILECs (ID, SAGrpID, Abbr, Name, Created) VALUES (?, ?, ?, ?, ?)"
            cmd.CreateAndAddUnnamedParameters()

            ' II must restart at 0 here. Left at 40 from the BillTasks loop, the reads would start
            ' at element 40 and run past the end of ILECRows on the sixth row.
            I = 0 : II = 0
            ' A second transaction covers the 13 ilecs inserts, which become permanent together at
            ' Commit.
            tx = conn.BeginTransaction()

            For I = 0 To 12 ' Loop Through ROW Count
                cmd.Parameters(0).Value = ILECRows(II) : II += 1
                cmd.Parameters(1).Value = ILECRows(II) : II += 1
                cmd.Parameters(2).Value = ILECRows(II) : II += 1
                cmd.Parameters(3).Value = ILECRows(II) : II += 1
                cmd.Parameters(4).Value = ILECRows(II) : II += 1
                cmd.Prepare()
                cmd.ExecuteNonQuery()
            Next I
            tx.Commit()

        Catch

            ' Any failure during creation or seeding ends up here. If the BillTasks transaction
            ' has already committed, its rows stay in the file.
            HandledExceptionManager.ShowDialog("An Unexpected Error Occurred Creating The SQLite Database!", _
                                "The Application Cannot Continue.", _
                                ContactTechSupport, _
                                ThisModule & ThisSub & System.Environment.NewLine, MessageBoxButtons.OK, _
                                MessageBoxIcon.Error, _
                                HandledExceptionManager.UserErrorDefaultButton.Default)
            Throw New JCException
        Finally
            ' Runs whether or not creation succeeded, so the shared connection is closed and
            ' disposed after this call either way.
            cmd.Dispose()
            conn.Close()
            conn.Dispose()
        End Try

    End Sub
End Module
