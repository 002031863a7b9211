' Turns one trade message into a TradeTickerData for the trade ticker. GetCurrentTradeInfo strips
' any leading download header and splits the rest into records with RecordHelper. For the first
' record whose field 1 is "2222" and whose order is found, it builds and returns the ticker data.
' GetCurrentOrderInfo looks that order up in the SQL Server orders table and stores its columns in
' CurrentOrder, which GetFieldValue reads back. CurrentTrade and CurrentOrder are instance state
' cleared at the start of each call, so calls on one instance overwrite each other's data.
Imports System.Text

Public Class TradeInfoRetriever
    ''' <summary>
    ''' Holds up to 55 trade fields, slots 0 to 54, rebuilt for each matching record.
    ''' </summary>
    Dim CurrentTrade() As String
    ''' <summary>
    ''' Order columns filled by GetCurrentOrderInfo and read through GetFieldValue; it is Nothing
    ''' until an order is first found.
    ''' </summary>
    Dim CurrentOrder() As String
    ''' <summary>
    ''' A message starting with one of these codes or "0", followed by COLUMNSEPARATOR, carries a
    ''' header record that is dropped before parsing.
    ''' </summary>
    Const NO_TRADE_DOWNLOAD As Integer = 3
    Const DELTA_TRADE_DOWNLOAD As Integer = 4
    Const FULL_TRADE_DOWNLOAD As Integer = 5

    ''' <summary>
    ''' Number of order columns copied into CurrentOrder, slots 1 to 79.
    ''' </summary>
    Const NUMBER_OF_COLUMNS As Integer = 79
    ''' <summary>
    ''' Returns the ticker data for the first usable "2222" record, or Nothing when no record yields
    ''' one.
    ''' </summary>
    Public Function GetCurrentTradeInfo(ByRef pobjConnection As SqlClient.SqlConnection, _
                                        ByVal plngUserIdForConnection As Long, _
                                        ByVal pstrTradeMessage As String, _
                                        ByVal plngCount As Long, _
                                        ByVal pobjCommand As SqlClient.SqlCommand) _
                                    As TradeTickerData

        ' Clearing keeps the array lengths but sets every slot to Nothing, so data from a previous
        ' message cannot pass the found-order check below.
        If Not CurrentTrade Is Nothing Then
            Array.Clear(CurrentTrade, 0, CurrentTrade.Length)
        End If
        If Not CurrentOrder Is Nothing Then
            Array.Clear(CurrentOrder, 0, CurrentOrder.Length)
        End If

        Dim lngExchange As Integer
        Dim lngMarket As Integer
        Dim lngToken As Long
        Dim lngOrderNumber As Long
        Dim lngUserId As Long

        Dim strOEID As String
        Dim lintTransactionCode As Integer

        Dim intSecondSepPostion As Integer

        Dim objRecHelper As RecordSplitter.RecordHelper

        ' For example, "5" + COLUMNSEPARATOR + header + RECORDSEPARATOR + records keeps only the
        ' text after the first RECORDSEPARATOR. With no RECORDSEPARATOR, the message becomes empty
        ' and yields no records.
        If (pstrTradeMessage.StartsWith(NO_TRADE_DOWNLOAD & Constants.StockConstants.COLUMNSEPARATOR) Or _
            pstrTradeMessage.StartsWith(FULL_TRADE_DOWNLOAD & Constants.StockConstants.COLUMNSEPARATOR) Or _
            pstrTradeMessage.StartsWith(DELTA_TRADE_DOWNLOAD & Constants.StockConstants.COLUMNSEPARATOR) Or _
            pstrTradeMessage.StartsWith("0" & Constants.StockConstants.COLUMNSEPARATOR)) Then

            intSecondSepPostion = pstrTradeMessage.IndexOf(Constants.StockConstants.RECORDSEPARATOR)
            If intSecondSepPostion < 0 Then
                pstrTradeMessage = ""
            Else
                pstrTradeMessage = pstrTradeMessage.Substring(intSecondSepPostion + 1)
            End If
        End If

        objRecHelper = New RecordSplitter.RecordHelper(pstrTradeMessage)

        For i As Integer = 0 To objRecHelper.getRecords.Length - 1
            ' Records with a single field are skipped.
            If objRecHelper.getRecord(i).Length > 1 Then
                ' A type-51 record fills CurrentTrade with at most its first 55 fields, but does
                ' not return; the loop moves on to later records.
                If objRecHelper.getField(i, 0) = "51" Then
                    ReDim CurrentTrade(54)
                    For j As Integer = 0 To objRecHelper.getRecord(i).Length - 1
                        If j <= 54 Then
                            CurrentTrade(j) = objRecHelper.getField(i, j)
                        End If
                    Next
                Else
                    ' A user id of 0 keeps GetCurrentOrderInfo from adding a user filter, so the
                    ' order is matched by number, exchange, market and token only.
                    lngUserId = 0
                    If objRecHelper.getField(i, 1) = "2222" Then

                        ' Field 3 gives the exchange, 4 the market, 5 the token and 11 the order
                        ' number. A non-numeric value makes Parse throw out of this method, and
                        ' SetMessageOnTicker logs it.
                        lngExchange = Integer.Parse(objRecHelper.getField(i, 3))
                        lngMarket = Integer.Parse(objRecHelper.getField(i, 4))
                        lngToken = Long.Parse(objRecHelper.getField(i, 5))
                        lngOrderNumber = Long.Parse(objRecHelper.getField(i, 11))
                        strOEID = objRecHelper.getField(i, 24)
                        lintTransactionCode = Long.Parse(objRecHelper.getField(i, 1))
                        GetCurrentOrderInfo(pobjConnection, _
                                            plngUserIdForConnection, _
                                            lngUserId, _
                                            lngOrderNumber, lngExchange, lngMarket, _
                                            lngToken, lintTransactionCode, _
                                            strOEID, "")

                        ' Slot 2 is Nothing when no order row was found, because CurrentOrder was
                        ' cleared at the start or never created. Such records are skipped.
                        If GetFieldValue(2) IsNot Nothing Then
                            ReDim CurrentTrade(54)
                            ' Quantity comes from record field 9 and price from field 10. Symbol,
                            ' series and side come from order columns 11, 12 and 23, which sit in
                            ' slots 12, 13 and 24.
                            CurrentTrade(0) = objRecHelper.getField(i, 0)
                            CurrentTrade(1) = objRecHelper.getField(i, 2)
                            CurrentTrade(2) = objRecHelper.getField(i, 3)
                            CurrentTrade(3) = objRecHelper.getField(i, 4)

                            CurrentTrade(25) = objRecHelper.getField(i, 9)
                            CurrentTrade(26) = objRecHelper.getField(i, 10)

                            CurrentTrade(11) = GetFieldValue(12) 'Symbol
                            CurrentTrade(12) = GetFieldValue(13) 'Series
                            CurrentTrade(24) = GetFieldValue(24) 'Buy/Sell

                            Dim objTickerData As TradeTickerData = New TradeTickerData
                            ' The price is formatted as a double with two decimals.
                            objTickerData.Price = LocalDbUtility.GetFormattedValue(CurrentTrade(26), ScreensConstants.DataType.DATA_TYPE_DOUBLE, 2, "")
                            objTickerData.Quantity = LocalDbUtility.GetStringValue(CurrentTrade(25))
                            objTickerData.Symbol = LocalDbUtility.GetStringValue(CurrentTrade(11))
                            objTickerData.Series = LocalDbUtility.GetStringValue(CurrentTrade(12))
                            objTickerData.BuySell = CurrentTrade(24)

                            Return objTickerData
                        Else
                            Continue For
                        End If
                    End If
                End If
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Builds a query of the form "WHERE UPPER(order number) = n AND [user = u AND] source =
    ''' exchange AND market = m AND token = t ORDER BY id DESC". The user clause is added only for a
    ''' user id above 0, and the newest matching row wins. When no row matches, CurrentOrder is left
    ''' as it was.
    ''' </summary>
    Public Sub GetCurrentOrderInfo(ByRef pobjConnection As SqlClient.SqlConnection, _
                                    ByVal plngUserIdForConnection As Long, _
                                    ByVal plngUserId As Long, _
                                    ByVal plngOrderNumber As Long, _
                                    ByVal pintExchange As Integer, _
                                    ByVal pintMarket As Integer, _
                                    ByVal plngToken As Long, _
                                    ByVal pintTransactionCode As Integer, _
                                    ByVal pstrOEId As String, _
                                    ByVal pstrRemarks As String)
        Dim lstrSQL As New StringBuilder
        Dim lobjCommand As SqlClient.SqlCommand
        Dim lobjReader As SqlClient.SqlDataReader = Nothing

        Dim lstrFieldNames(8) As String
        Dim lstrFieldValues(8) As String

        Try
            lstrSQL.Append("SELECT * FROM " & Constants.General.TABLE_ORDERS)
            lstrSQL.Append(" WHERE ")
            lstrSQL.Append(" UPPER(" & Constants.OrderBean.f_OrderNumber & ") = " & plngOrderNumber)
            lstrSQL.Append(" AND ")

            If plngUserId > 0 Then
                lstrSQL.Append(Constants.OrderBean.f_UsId & " = " & plngUserId)
                lstrSQL.Append(" AND ")
            End If

            lstrSQL.Append(Constants.OrderBean.f_Source & " = " & pintExchange)
            lstrSQL.Append(" AND ")
            lstrSQL.Append(Constants.OrderBean.f_Market & " = " & pintMarket)
            lstrSQL.Append(" AND ")
            lstrSQL.Append(Constants.OrderBean.f_Token & " = " & plngToken)

            lstrSQL.Append(" ORDER BY ").Append(Constants.OrderBean.f_Id).Append(" DESC")
            lobjCommand = pobjConnection.CreateCommand
            lobjCommand.CommandText = lstrSQL.ToString
            lobjReader = lobjCommand.ExecuteReader
            If lobjReader.Read Then
                Console.WriteLine("Found Order " & plngOrderNumber & " in LDB")
                ' Slot 0 stays empty: column k-1 goes to slot k, so GetFieldValue(12) is column
                ' 11. A null or non-string column makes GetString throw; the slots filled so far
                ' are then cleared.
                ReDim CurrentOrder(79)
                For k As Integer = 1 To NUMBER_OF_COLUMNS
                    CurrentOrder(k) = LocalDbUtility.GetStringValue(lobjReader.GetString(k - 1))
                Next
                ' Remaining rows are read through before Close, so the shared connection is free
                ' for its next command.
                If lobjReader.IsClosed = False Then
                    Do Until Not lobjReader.Read
                    Loop
                    lobjReader.Close()
                End If
                lobjReader = Nothing
                Exit Sub
            End If
            If lobjReader.IsClosed = False Then
                Do Until Not lobjReader.Read
                Loop
                lobjReader.Close()
            End If
            lobjReader = Nothing
        Catch ex As Exception
            ' On failure CurrentOrder is cleared, so GetFieldValue(2) returns Nothing and the
            ' caller skips the record.
            If CurrentOrder IsNot Nothing Then
                Array.Clear(CurrentOrder, 0, CurrentOrder.Length)
            End If
            If lobjReader IsNot Nothing AndAlso lobjReader.IsClosed = False Then
                Do Until Not lobjReader.Read
                Loop
                lobjReader.Close()
            End If
            lobjReader = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Returns the stored column for a slot, or Nothing when CurrentOrder is not yet created or the
    ''' slot is past its end. For example, with 80 slots GetFieldValue(80) returns Nothing.
    ''' </summary>
    Public Function GetFieldValue(ByVal pintOrderField As Integer) As String
        If Not Me.CurrentOrder Is Nothing Then
            If Me.CurrentOrder.Length > pintOrderField Then
                Return Me.CurrentOrder(pintOrderField)
            Else
                Return Nothing
            End If
        End If
        Return Nothing
    End Function

End Class
