' A stand-in for the old Finisar.SQLite ADO.NET provider: SQLiteDataAdapter over the stand-in command.
Imports System.Data
Imports System.Data.Common

Namespace Finisar.SQLite

    ''' <summary>Fills DataSets and DataTables from a SQLiteCommand.</summary>
    Public Class SQLiteDataAdapter
        Inherits DbDataAdapter

        Public Sub New()
        End Sub

        Public Sub New(ByVal pobjSelectCommand As SQLiteCommand)
            SelectCommand = pobjSelectCommand
        End Sub

        Public Sub New(ByVal pstrCommandText As String, ByVal pobjConnection As SQLiteConnection)
            SelectCommand = New SQLiteCommand(pstrCommandText, pobjConnection)
        End Sub

        Public Shadows Property SelectCommand As SQLiteCommand
            Get
                Return DirectCast(MyBase.SelectCommand, SQLiteCommand)
            End Get
            Set(value As SQLiteCommand)
                MyBase.SelectCommand = value
            End Set
        End Property
    End Class

End Namespace
