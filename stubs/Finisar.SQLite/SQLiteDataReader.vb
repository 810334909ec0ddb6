' Stand-in for Finisar.SQLite's data reader over Mono.Data.Sqlite. GetString gives the text of any
' column, numbers too; every other member hands on to Mono.Data.Sqlite's reader.
Public Class SQLiteDataReader
    Implements IDataReader

    Private ReadOnly Inner As Mono.Data.Sqlite.SqliteDataReader

    Friend Sub New(ByVal reader As Mono.Data.Sqlite.SqliteDataReader)
        Inner = reader
    End Sub

    Public Function GetString(ByVal i As Integer) As String Implements IDataRecord.GetString
        ' Mono.Data.Sqlite's own GetString refuses a column declared as a number.
        If Inner.GetFieldType(i) Is GetType(String) Then Return Inner.GetString(i)
        Return Convert.ToString(Inner.GetValue(i), Globalization.CultureInfo.InvariantCulture)
    End Function

    Public Function Read() As Boolean Implements IDataReader.Read
        Return Inner.Read()
    End Function

    Public Function NextResult() As Boolean Implements IDataReader.NextResult
        Return Inner.NextResult()
    End Function

    Public Sub Close() Implements IDataReader.Close
        Inner.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Inner.Dispose()
    End Sub

    Public Function GetSchemaTable() As DataTable Implements IDataReader.GetSchemaTable
        Return Inner.GetSchemaTable()
    End Function

    Public ReadOnly Property Depth() As Integer Implements IDataReader.Depth
        Get
            Return Inner.Depth
        End Get
    End Property

    Public ReadOnly Property IsClosed() As Boolean Implements IDataReader.IsClosed
        Get
            Return Inner.IsClosed
        End Get
    End Property

    Public ReadOnly Property RecordsAffected() As Integer Implements IDataReader.RecordsAffected
        Get
            Return Inner.RecordsAffected
        End Get
    End Property

    Public ReadOnly Property FieldCount() As Integer Implements IDataRecord.FieldCount
        Get
            Return Inner.FieldCount
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal i As Integer) As Object Implements IDataRecord.Item
        Get
            Return Inner(i)
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal name As String) As Object Implements IDataRecord.Item
        Get
            Return Inner(name)
        End Get
    End Property

    Public Function GetOrdinal(ByVal name As String) As Integer Implements IDataRecord.GetOrdinal
        Return Inner.GetOrdinal(name)
    End Function

    Public Function GetName(ByVal i As Integer) As String Implements IDataRecord.GetName
        Return Inner.GetName(i)
    End Function

    Public Function GetDataTypeName(ByVal i As Integer) As String Implements IDataRecord.GetDataTypeName
        Return Inner.GetDataTypeName(i)
    End Function

    Public Function GetFieldType(ByVal i As Integer) As Type Implements IDataRecord.GetFieldType
        Return Inner.GetFieldType(i)
    End Function

    Public Function GetValue(ByVal i As Integer) As Object Implements IDataRecord.GetValue
        Return Inner.GetValue(i)
    End Function

    Public Function GetValues(ByVal values() As Object) As Integer Implements IDataRecord.GetValues
        Return Inner.GetValues(values)
    End Function

    Public Function IsDBNull(ByVal i As Integer) As Boolean Implements IDataRecord.IsDBNull
        Return Inner.IsDBNull(i)
    End Function

    Public Function GetBoolean(ByVal i As Integer) As Boolean Implements IDataRecord.GetBoolean
        Return Inner.GetBoolean(i)
    End Function

    Public Function GetByte(ByVal i As Integer) As Byte Implements IDataRecord.GetByte
        Return Inner.GetByte(i)
    End Function

    Public Function GetBytes(ByVal i As Integer, ByVal fieldOffset As Long, ByVal buffer() As Byte, ByVal bufferOffset As Integer, ByVal length As Integer) As Long Implements IDataRecord.GetBytes
        Return Inner.GetBytes(i, fieldOffset, buffer, bufferOffset, length)
    End Function

    Public Function GetChar(ByVal i As Integer) As Char Implements IDataRecord.GetChar
        Return Inner.GetChar(i)
    End Function

    Public Function GetChars(ByVal i As Integer, ByVal fieldOffset As Long, ByVal buffer() As Char, ByVal bufferOffset As Integer, ByVal length As Integer) As Long Implements IDataRecord.GetChars
        Return Inner.GetChars(i, fieldOffset, buffer, bufferOffset, length)
    End Function

    Public Function GetGuid(ByVal i As Integer) As Guid Implements IDataRecord.GetGuid
        Return Inner.GetGuid(i)
    End Function

    Public Function GetInt16(ByVal i As Integer) As Short Implements IDataRecord.GetInt16
        Return Inner.GetInt16(i)
    End Function

    Public Function GetInt32(ByVal i As Integer) As Integer Implements IDataRecord.GetInt32
        Return Inner.GetInt32(i)
    End Function

    Public Function GetInt64(ByVal i As Integer) As Long Implements IDataRecord.GetInt64
        Return Inner.GetInt64(i)
    End Function

    Public Function GetFloat(ByVal i As Integer) As Single Implements IDataRecord.GetFloat
        Return Inner.GetFloat(i)
    End Function

    Public Function GetDouble(ByVal i As Integer) As Double Implements IDataRecord.GetDouble
        Return Inner.GetDouble(i)
    End Function

    Public Function GetDecimal(ByVal i As Integer) As Decimal Implements IDataRecord.GetDecimal
        Return Inner.GetDecimal(i)
    End Function

    Public Function GetDateTime(ByVal i As Integer) As Date Implements IDataRecord.GetDateTime
        Return Inner.GetDateTime(i)
    End Function

    Public Function GetData(ByVal i As Integer) As IDataReader Implements IDataRecord.GetData
        Return Inner.GetData(i)
    End Function
End Class
