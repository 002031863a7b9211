' A stand-in for the old Finisar.SQLite ADO.NET provider: SQLiteTransaction over Mono.Data.Sqlite.
Imports System.Data
Imports System.Data.Common
Imports M = Mono.Data.Sqlite

Namespace Finisar.SQLite

    ''' <summary>
    ''' A transaction begun on a connection. Until it is committed or rolled back, every command
    ''' on that connection runs inside it and returns it from its Transaction property.
    ''' </summary>
    Public Class SQLiteTransaction
        Inherits DbTransaction

        Private ReadOnly mobjConnection As SQLiteConnection
        Friend ReadOnly Inner As M.SqliteTransaction
        Private mblnPending As Boolean = True

        Friend Sub New(ByVal pobjConnection As SQLiteConnection, ByVal pobjInner As M.SqliteTransaction)
            mobjConnection = pobjConnection
            Inner = pobjInner
        End Sub

        Friend ReadOnly Property IsPending As Boolean
            Get
                Return mblnPending
            End Get
        End Property

        Public Shadows ReadOnly Property Connection As SQLiteConnection
            Get
                Return mobjConnection
            End Get
        End Property

        Protected Overrides ReadOnly Property DbConnection As DbConnection
            Get
                Return mobjConnection
            End Get
        End Property

        Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
            Get
                Return Inner.IsolationLevel
            End Get
        End Property

        Public Overrides Sub Commit()
            mblnPending = False
            Inner.Commit()
        End Sub

        Public Overrides Sub Rollback()
            mblnPending = False
            Inner.Rollback()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso mblnPending Then
                mblnPending = False
                Inner.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
