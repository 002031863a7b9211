' A stand-in for the old Finisar.SQLite ADO.NET provider: SQLiteCommand over Mono.Data.Sqlite.
Imports System.Data
Imports System.Data.Common
Imports M = Mono.Data.Sqlite

Namespace Finisar.SQLite

    ''' <summary>
    ''' A command on a SQLiteConnection. Without a transaction of its own it runs inside the one
    ''' pending on its connection, and Transaction returns that one.
    ''' </summary>
    Public Class SQLiteCommand
        Inherits DbCommand

        Private ReadOnly mobjInner As New M.SqliteCommand()
        Private mobjConnection As SQLiteConnection
        Private mobjTransaction As SQLiteTransaction

        Public Sub New()
        End Sub

        Public Sub New(ByVal pstrCommandText As String)
            CommandText = pstrCommandText
        End Sub

        Public Sub New(ByVal pstrCommandText As String, ByVal pobjConnection As SQLiteConnection)
            CommandText = pstrCommandText
            Connection = pobjConnection
        End Sub

        Public Overrides Property CommandText As String
            Get
                Return mobjInner.CommandText
            End Get
            Set(value As String)
                mobjInner.CommandText = value
            End Set
        End Property

        Public Overrides Property CommandTimeout As Integer
            Get
                Return mobjInner.CommandTimeout
            End Get
            Set(value As Integer)
                mobjInner.CommandTimeout = value
            End Set
        End Property

        Public Overrides Property CommandType As CommandType
            Get
                Return mobjInner.CommandType
            End Get
            Set(value As CommandType)
                mobjInner.CommandType = value
            End Set
        End Property

        Public Shadows Property Connection As SQLiteConnection
            Get
                Return mobjConnection
            End Get
            Set(value As SQLiteConnection)
                mobjConnection = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return mobjConnection
            End Get
            Set(value As DbConnection)
                mobjConnection = DirectCast(value, SQLiteConnection)
            End Set
        End Property

        Public Shadows Property Transaction As SQLiteTransaction
            Get
                If mobjTransaction IsNot Nothing AndAlso mobjTransaction.IsPending Then Return mobjTransaction
                If mobjConnection Is Nothing Then Return Nothing
                Return mobjConnection.CurrentTransaction
            End Get
            Set(value As SQLiteTransaction)
                mobjTransaction = value
            End Set
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return Transaction
            End Get
            Set(value As DbTransaction)
                mobjTransaction = DirectCast(value, SQLiteTransaction)
            End Set
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return mobjInner.Parameters
            End Get
        End Property

        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource

        ''' <summary>Hands the connection and the pending transaction to the command underneath.</summary>
        Private Sub Prepared()
            If mobjConnection Is Nothing Then Throw New InvalidOperationException("The command has no connection.")
            mobjInner.Connection = mobjConnection.Inner
            Dim lobjTransaction As SQLiteTransaction = Transaction
            mobjInner.Transaction = If(lobjTransaction Is Nothing, Nothing, lobjTransaction.Inner)
        End Sub

        Public Overrides Sub Cancel()
            mobjInner.Cancel()
        End Sub

        Public Overrides Sub Prepare()
            Prepared()
            mobjInner.Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return mobjInner.CreateParameter()
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Prepared()
            Return mobjInner.ExecuteNonQuery()
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Prepared()
            Return mobjInner.ExecuteScalar()
        End Function

        Public Shadows Function ExecuteReader() As SQLiteDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Shadows Function ExecuteReader(ByVal behavior As CommandBehavior) As SQLiteDataReader
            Prepared()
            Return New SQLiteDataReader(mobjInner.ExecuteReader(behavior))
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Return ExecuteReader(behavior)
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then mobjInner.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
