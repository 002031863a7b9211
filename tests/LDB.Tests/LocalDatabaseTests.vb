' Tests the local order and start-of-day position stores, each on a new temporary SQLite file.
' LDB.Order.OpenTable sets up the Orders table, and InsertOrder writes rows with raw SQL. The
' tests then check lookup by order number, the ids shown, and the pre-edit image. Start-of-day
' positions go in through a reply record and through a static store and get pair.
Imports System.Data
Imports System.IO
Imports Finisar.SQLite
Imports Xunit

Public Class LocalDatabaseTests
    Implements IDisposable

    ''' <summary>
    ''' The GUID keeps each test's file apart.
    ''' </summary>
    Private ReadOnly mstrFile As String = Path.Combine(Path.GetTempPath(), "ldbtest_" & Guid.NewGuid.ToString("N") & ".db")
    Private ReadOnly mobjConnection As New SQLiteConnection("Data Source=" & mstrFile & ";New=True;Compress=True;Synchronous=False")

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The connection is closed before the file is deleted.
        mobjConnection.Close()
        File.Delete(mstrFile)
    End Sub

    Private Sub Execute(ByVal pstrSQL As String)
        Using lobjCommand As IDbCommand = mobjConnection.CreateCommand
            lobjCommand.CommandText = pstrSQL
            lobjCommand.ExecuteNonQuery()
        End Using
    End Sub

    Private Sub InsertOrder(ByVal plngId As Long, ByVal plngOrderNumber As Long, ByVal pstrTransactionCode As String, ByVal pstrSymbol As String)
        ' The transaction code is inserted unquoted and the symbol quoted. Source 1, market 2 and
        ' token 500 match the values the lookups pass.
        Execute("INSERT INTO Orders (OEId, OEOrderNumber, OESource, OEMarket, OEToken, OETransactionCode, OESymbol, OEBuySellIndicator, OEVolumeRemaining) VALUES (" &
                plngId & ", " & plngOrderNumber & ", 1, 2, 500, " & pstrTransactionCode & ", '" & pstrSymbol & "', '1', 10)")
    End Sub

    <Fact>
    Public Sub OrderStoredInTheOrdersTableIsReadBack()
        Dim lobjConnection As IDbConnection = mobjConnection
        Assert.True(LDB.Order.OpenTable(lobjConnection, 1, Path.GetTempPath(), False))
        InsertOrder(1, 7001, Constants.StockConstants.ORDER_ENTRY_CONFIRMATION, "ABC")
        InsertOrder(2, 7001, Constants.StockConstants.ORDER_MODIFICATION_REQUEST, "ABC")
        ' Three records share order number 7001: a confirmation, a modification request, and a
        ' modification confirmation that changes the symbol to ABCD.
        InsertOrder(3, 7001, Constants.StockConstants.ORDER_MODIFICATION_CONFIRMATION, "ABCD")

        Dim lobjOrder As New LDB.Order
        ' The arguments 7001, 1, 2 and 500 match the rows inserted above, and the lookup is
        ' expected to settle on the confirmed modification.
        lobjOrder.SetCurrentOrderUsingOrderNumber(mobjConnection, 1, 0, 7001, 1, 2, 500, 2222, "", "", True)
        Assert.Equal("7001", lobjOrder.GetFieldValue(2))
        Assert.Equal("ABCD", lobjOrder.GetFieldValue(12))
        Assert.Equal("1", lobjOrder.GetFieldValue(24))

        ' The modification request is not the order's shown state.
        Assert.Equal("3", LDB.Order.GetOrderIdsToBeDisplayed(mobjConnection))

        ' The pre-edit image of order id 1 is a record string whose symbol is still ABC.
        Dim lobjImage As New RecordSplitter.RecordHelper(lobjOrder.GetPreEditOrderUsingOrderId(mobjConnection, 1))
        Assert.Equal(Constants.General.SUCCESS_FLAG, lobjImage.getField(0, 0))
        Assert.Equal("ABC", lobjImage.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Symbol))
    End Sub

    <Fact>
    Public Sub MissingOrderReadsNothingAndNoIds()
        Dim lobjConnection As IDbConnection = mobjConnection
        LDB.Order.OpenTable(lobjConnection, 1, Path.GetTempPath(), False)
        Dim lobjOrder As New LDB.Order
        ' No row has order number 42.
        lobjOrder.SetCurrentOrderUsingOrderNumber(mobjConnection, 1, 0, 42, 1, 2, 500, 2222, "", "", True)
        Assert.Null(lobjOrder.GetFieldValue(2))
        Assert.Equal("0", LDB.Order.GetOrderIdsToBeDisplayed(mobjConnection))
        Assert.NotEqual(Constants.General.SUCCESS_FLAG, New RecordSplitter.RecordHelper(lobjOrder.GetPreEditOrderUsingOrderId(mobjConnection, 42)).getField(0, 0))
    End Sub

    <Fact>
    Public Sub StartOfDayPositionIsStoredAndKept()
        Dim lobjPositions As New LDB.StartOfDayPositions
        ' SDId|USID|EXID|SCID|Segment|BuyQty|BuyAmt|SellQty|SellAmt
        Assert.True(lobjPositions.SetStartOfDayPositions(mobjConnection, 1, "0||2~11|1|1|500|2|100|5000|40|2200~12|1|1|600|2|0|0|5|900"))
        Assert.Equal(12L, lobjPositions.SDId)
        Using lobjCommand As IDbCommand = mobjConnection.CreateCommand
            lobjCommand.CommandText = "SELECT SDNetQuantity, SDNetAmount FROM StartOfDayPositions WHERE SDId = 11"
            Using lobjReader As IDataReader = lobjCommand.ExecuteReader
                Assert.True(lobjReader.Read)
                Assert.Equal(60L, Convert.ToInt64(lobjReader.GetValue(0)))
                Assert.Equal(-2800L, Convert.ToInt64(lobjReader.GetValue(1)))
            End Using
        End Using
        ' A reply with status 1 stores nothing and returns False.
        Assert.False(lobjPositions.SetStartOfDayPositions(mobjConnection, 1, "1|Server error|0"))

        ' The values 100, 5000, 2200 and 40 come back as buy quantity 100, sell amount 2200 and
        ' sell quantity 40.
        LDB.StartOfDayPositions.storeSDBSQtyNAmnt("7", 1, 2, "500", "100", "5000", "2200", "40", "D1")
        Dim lobjValues As LDB.StartOfDayPositions.SDvalues = LDB.StartOfDayPositions.getSDBSQtyNAmnt(7, "1", "2", 500, "D1")
        Assert.Equal(100L, lobjValues.SDBuyQuantity)
        Assert.Equal(2200L, lobjValues.SDSellAmount)
        Assert.Equal(40L, lobjValues.SDSellQuantity)
        ' A different last key, "D2", is expected to give zero quantities.
        Assert.Equal(0L, LDB.StartOfDayPositions.getSDBSQtyNAmnt(7, 1, 2, 500, "D2").SDBuyQuantity)
    End Sub
End Class
