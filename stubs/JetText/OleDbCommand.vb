' A stand-in for the Jet OLE DB text driver: runs one SELECT over the delimited files of the
' connection's folder. "?" markers take the parameters by position, as OLE DB does.

Public Class OleDbParameter
    Public Property ParameterName As String
    Public Property Value As Object

    Public Sub New(ByVal pstrName As String, ByVal pobjValue As Object)
        ParameterName = pstrName
        Value = pobjValue
    End Sub
End Class

Public Class OleDbParameterCollection
    Inherits System.Collections.ObjectModel.Collection(Of OleDbParameter)

    Public Function AddWithValue(ByVal pstrName As String, ByVal pobjValue As Object) As OleDbParameter
        Dim lobjParameter As New OleDbParameter(pstrName, pobjValue)
        Add(lobjParameter)
        Return lobjParameter
    End Function
End Class

Public Class OleDbCommand
    Implements IDisposable

    Public Property CommandText As String
    Public Property CommandType As CommandType = CommandType.Text
    Public Property Connection As OleDbConnection
    Public ReadOnly Property Parameters As New OleDbParameterCollection

    Public Sub New()
    End Sub

    Public Sub New(ByVal pstrCommandText As String, ByVal pobjConnection As OleDbConnection)
        CommandText = pstrCommandText
        Connection = pobjConnection
    End Sub

    ''' <summary>Runs the query into a table. The connection must be open, as with the real provider.</summary>
    Friend Function RunQuery() As DataTable
        If Connection Is Nothing OrElse Connection.State <> ConnectionState.Open Then
            Throw New InvalidOperationException("The command requires an open and available Connection.")
        End If
        Dim lobjValues As New List(Of Object)
        For Each lobjParameter As OleDbParameter In Parameters
            lobjValues.Add(lobjParameter.Value)
        Next
        Return TextQuery.Run(CommandText, Connection.DataSource, Connection.HasHeader, lobjValues)
    End Function

    Public Function ExecuteReader() As OleDbDataReader
        Return New OleDbDataReader(RunQuery())
    End Function

    Public Function ExecuteReader(ByVal pintBehavior As CommandBehavior) As OleDbDataReader
        Return ExecuteReader()
    End Function

    ''' <summary>First column of the first row, or Nothing when there is no row.</summary>
    Public Function ExecuteScalar() As Object
        Dim lobjTable As DataTable = RunQuery()
        If lobjTable.Rows.Count = 0 OrElse lobjTable.Columns.Count = 0 Then Return Nothing
        Return lobjTable.Rows(0)(0)
    End Function

    ''' <summary>The text driver reads only; a SELECT here reports no rows changed.</summary>
    Public Function ExecuteNonQuery() As Integer
        RunQuery()
        Return -1
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
