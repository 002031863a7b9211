' A stand-in for the old Finisar.SQLite ADO.NET provider: SQLiteDataReader over Mono.Data.Sqlite.
Imports System.Data
Imports System.Data.Common
Imports M = Mono.Data.Sqlite

Namespace Finisar.SQLite

    ''' <summary>Reads the rows of a SQLiteCommand, forwarding to the Mono.Data.Sqlite reader.</summary>
    Public Class SQLiteDataReader
        Inherits DbDataReader

        Private ReadOnly mobjInner As M.SqliteDataReader

        Friend Sub New(ByVal pobjInner As M.SqliteDataReader)
            mobjInner = pobjInner
        End Sub

        Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return GetValue(mobjInner.GetOrdinal(name))
            End Get
        End Property

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return mobjInner.Depth
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return mobjInner.FieldCount
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return mobjInner.HasRows
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return mobjInner.IsClosed
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return mobjInner.RecordsAffected
            End Get
        End Property

        Public Overrides Sub Close()
            mobjInner.Close()
        End Sub

        Public Overrides Function Read() As Boolean
            Return mobjInner.Read()
        End Function

        Public Overrides Function NextResult() As Boolean
            Return mobjInner.NextResult()
        End Function

        Public Overrides Function GetSchemaTable() As DataTable
            Return mobjInner.GetSchemaTable()
        End Function

        ''' <summary>
        ''' The value of a column. A text that its column's declared type (DATETIME) can't parse
        ''' comes back as the text, as the old provider gave it.
        ''' </summary>
        Public Overrides Function GetValue(ordinal As Integer) As Object
            Try
                Return mobjInner.GetValue(ordinal)
            Catch ex As FormatException
                Return mobjInner.GetString(ordinal)
            End Try
        End Function

        Public Overrides Function GetValues(values() As Object) As Integer
            Dim lintCount As Integer = Math.Min(values.Length, FieldCount)
            For lintIndex As Integer = 0 To lintCount - 1
                values(lintIndex) = GetValue(lintIndex)
            Next
            Return lintCount
        End Function

        Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
            Return mobjInner.GetBoolean(ordinal)
        End Function

        Public Overrides Function GetByte(ordinal As Integer) As Byte
            Return mobjInner.GetByte(ordinal)
        End Function

        Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer() As Byte, bufferOffset As Integer, length As Integer) As Long
            Return mobjInner.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetChar(ordinal As Integer) As Char
            Return mobjInner.GetChar(ordinal)
        End Function

        Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer() As Char, bufferOffset As Integer, length As Integer) As Long
            Return mobjInner.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetDataTypeName(ordinal As Integer) As String
            Return mobjInner.GetDataTypeName(ordinal)
        End Function

        Public Overrides Function GetDateTime(ordinal As Integer) As Date
            Return mobjInner.GetDateTime(ordinal)
        End Function

        Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
            Return mobjInner.GetDecimal(ordinal)
        End Function

        Public Overrides Function GetDouble(ordinal As Integer) As Double
            Return mobjInner.GetDouble(ordinal)
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function

        Public Overrides Function GetFieldType(ordinal As Integer) As Type
            Return mobjInner.GetFieldType(ordinal)
        End Function

        Public Overrides Function GetFloat(ordinal As Integer) As Single
            Return mobjInner.GetFloat(ordinal)
        End Function

        Public Overrides Function GetGuid(ordinal As Integer) As Guid
            Return mobjInner.GetGuid(ordinal)
        End Function

        Public Overrides Function GetInt16(ordinal As Integer) As Short
            Return mobjInner.GetInt16(ordinal)
        End Function

        Public Overrides Function GetInt32(ordinal As Integer) As Integer
            Return mobjInner.GetInt32(ordinal)
        End Function

        Public Overrides Function GetInt64(ordinal As Integer) As Long
            Return mobjInner.GetInt64(ordinal)
        End Function

        Public Overrides Function GetName(ordinal As Integer) As String
            Return mobjInner.GetName(ordinal)
        End Function

        Public Overrides Function GetOrdinal(name As String) As Integer
            Return mobjInner.GetOrdinal(name)
        End Function

        Public Overrides Function GetString(ordinal As Integer) As String
            Return mobjInner.GetString(ordinal)
        End Function

        Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
            Return mobjInner.IsDBNull(ordinal)
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then mobjInner.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
