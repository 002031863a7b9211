' A stand-in for the Jet OLE DB text driver: fills a DataSet from one SELECT, opening and
' closing the connection itself when it was closed, as the real adapter does.

Public Class OleDbDataAdapter
    Implements IDisposable

    Public Property SelectCommand As OleDbCommand

    Public Sub New()
    End Sub

    Public Sub New(ByVal pstrSelect As String, ByVal pobjConnection As OleDbConnection)
        SelectCommand = New OleDbCommand(pstrSelect, pobjConnection)
    End Sub

    Public Sub New(ByVal pobjSelectCommand As OleDbCommand)
        SelectCommand = pobjSelectCommand
    End Sub

    Public Function Fill(ByVal pobjDataSet As DataSet) As Integer
        Return Fill(pobjDataSet, "Table")
    End Function

    Public Function Fill(ByVal pobjDataSet As DataSet, ByVal pstrTableName As String) As Integer
        Dim lobjResult As DataTable = Query()
        If pobjDataSet.Tables.Contains(pstrTableName) Then
            Return Fill(pobjDataSet.Tables(pstrTableName), lobjResult)
        End If
        lobjResult.TableName = pstrTableName
        pobjDataSet.Tables.Add(lobjResult)
        Return lobjResult.Rows.Count
    End Function

    Public Function Fill(ByVal pobjTable As DataTable) As Integer
        Return Fill(pobjTable, Query())
    End Function

    Private Shared Function Fill(ByVal pobjTarget As DataTable, ByVal pobjResult As DataTable) As Integer
        For Each lobjColumn As DataColumn In pobjResult.Columns
            If Not pobjTarget.Columns.Contains(lobjColumn.ColumnName) Then
                pobjTarget.Columns.Add(lobjColumn.ColumnName, lobjColumn.DataType)
            End If
        Next
        For Each lobjRow As DataRow In pobjResult.Rows
            Dim lobjNew As DataRow = pobjTarget.NewRow()
            For Each lobjColumn As DataColumn In pobjResult.Columns
                lobjNew(lobjColumn.ColumnName) = lobjRow(lobjColumn)
            Next
            pobjTarget.Rows.Add(lobjNew)
        Next
        Return pobjResult.Rows.Count
    End Function

    Private Function Query() As DataTable
        ' A SelectCommand or Connection left unset fails here with a NullReferenceException,
        ' unlike the real adapter, which throws InvalidOperationException before it runs any
        ' query.
        Dim lobjConnection As OleDbConnection = SelectCommand.Connection
        Dim lblnOpened As Boolean = False
        If lobjConnection.State <> ConnectionState.Open Then
            lobjConnection.Open()
            lblnOpened = True
        End If
        Try
            Return SelectCommand.RunQuery()
        Finally
            If lblnOpened Then lobjConnection.Close()
        End Try
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
