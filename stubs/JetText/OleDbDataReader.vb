' A stand-in for the Jet OLE DB text driver: a forward-only reader over the rows a query returned.
Imports System.Data.Common

Public Class OleDbDataReader
    Inherits DbDataReader

    Private ReadOnly mobjTable As DataTable
    Private ReadOnly mobjReader As DataTableReader

    Friend Sub New(ByVal pobjTable As DataTable)
        mobjTable = pobjTable
        mobjReader = pobjTable.CreateDataReader()
    End Sub

    Public Overrides ReadOnly Property HasRows As Boolean
        Get
            Return mobjTable.Rows.Count > 0
        End Get
    End Property

    Public Overrides Function Read() As Boolean
        Return mobjReader.Read()
    End Function

    Public Overrides Sub Close()
        mobjReader.Close()
    End Sub

    Public Overrides ReadOnly Property IsClosed As Boolean
        Get
            Return mobjReader.IsClosed
        End Get
    End Property

    Default Public Overloads Overrides ReadOnly Property Item(ByVal ordinal As Integer) As Object
        Get
            Return mobjReader(ordinal)
        End Get
    End Property

    Default Public Overloads Overrides ReadOnly Property Item(ByVal name As String) As Object
        Get
            Return mobjReader(name)
        End Get
    End Property

    Public Overrides ReadOnly Property FieldCount As Integer
        Get
            Return mobjTable.Columns.Count
        End Get
    End Property

    Public Overrides ReadOnly Property Depth As Integer
        Get
            Return 0
        End Get
    End Property

    Public Overrides ReadOnly Property RecordsAffected As Integer
        Get
            Return -1
        End Get
    End Property

    Public Overrides Function NextResult() As Boolean
        Return False
    End Function

    Public Overrides Function GetName(ByVal ordinal As Integer) As String
        Return mobjTable.Columns(ordinal).ColumnName
    End Function

    Public Overrides Function GetOrdinal(ByVal name As String) As Integer
        Return mobjReader.GetOrdinal(name)
    End Function

    Public Overrides Function GetFieldType(ByVal ordinal As Integer) As Type
        Return mobjTable.Columns(ordinal).DataType
    End Function

    Public Overrides Function GetDataTypeName(ByVal ordinal As Integer) As String
        ' This gives the .NET type name, such as "String" or "Int32", whereas the real
        ' OleDbDataReader reports the OLE DB type name, such as "DBTYPE_WVARCHAR".
        Return GetFieldType(ordinal).Name
    End Function

    Public Overrides Function GetValue(ByVal ordinal As Integer) As Object
        Return mobjReader.GetValue(ordinal)
    End Function

    Public Overrides Function GetValues(ByVal values() As Object) As Integer
        Return mobjReader.GetValues(values)
    End Function

    Public Overrides Function IsDBNull(ByVal ordinal As Integer) As Boolean
        Return mobjReader.IsDBNull(ordinal)
    End Function

    Public Overrides Function GetString(ByVal ordinal As Integer) As String
        Return mobjReader.GetString(ordinal)
    End Function

    Public Overrides Function GetBoolean(ByVal ordinal As Integer) As Boolean
        Return mobjReader.GetBoolean(ordinal)
    End Function

    Public Overrides Function GetByte(ByVal ordinal As Integer) As Byte
        Return mobjReader.GetByte(ordinal)
    End Function

    Public Overrides Function GetBytes(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer() As Byte, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
        Return mobjReader.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
    End Function

    Public Overrides Function GetChar(ByVal ordinal As Integer) As Char
        Return mobjReader.GetChar(ordinal)
    End Function

    Public Overrides Function GetChars(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer() As Char, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
        Return mobjReader.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
    End Function

    Public Overrides Function GetDateTime(ByVal ordinal As Integer) As Date
        Return mobjReader.GetDateTime(ordinal)
    End Function

    Public Overrides Function GetDecimal(ByVal ordinal As Integer) As Decimal
        Return mobjReader.GetDecimal(ordinal)
    End Function

    Public Overrides Function GetDouble(ByVal ordinal As Integer) As Double
        Return mobjReader.GetDouble(ordinal)
    End Function

    Public Overrides Function GetFloat(ByVal ordinal As Integer) As Single
        Return mobjReader.GetFloat(ordinal)
    End Function

    Public Overrides Function GetGuid(ByVal ordinal As Integer) As Guid
        Return mobjReader.GetGuid(ordinal)
    End Function

    Public Overrides Function GetInt16(ByVal ordinal As Integer) As Short
        Return mobjReader.GetInt16(ordinal)
    End Function

    Public Overrides Function GetInt32(ByVal ordinal As Integer) As Integer
        Return mobjReader.GetInt32(ordinal)
    End Function

    Public Overrides Function GetInt64(ByVal ordinal As Integer) As Long
        Return mobjReader.GetInt64(ordinal)
    End Function

    Public Overrides Function GetSchemaTable() As DataTable
        Return mobjReader.GetSchemaTable()
    End Function

    Public Overrides Function GetEnumerator() As IEnumerator
        Return mobjReader.GetEnumerator()
    End Function
End Class
