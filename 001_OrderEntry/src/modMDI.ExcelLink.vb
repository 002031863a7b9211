' Links the client to socket peers such as spreadsheets, algo tools and charts through
' gobjServerSocket. Incoming text goes to ServerSocketMessageReceived, which tags each connection
' from its handshake as "ExcelId", "AlgoTrading" or "CHART" and starts an order thread for each
' accepted EXCEL~ request. Outgoing data takes two routes: SendAsynchDataToExcel writes straight
' to connections tagged "ExcelId" or "AlgoTrading", while the Convert methods and
' SendOrderStatusToExcel turn data into pipe-delimited rows and enqueue them on
' gobjSync_ExcelAndChartMsgQueue. A connection gets direct writes only after a handshake has set
' its tag.
Imports System.Drawing.Text
Imports System.Threading
Imports System.Web
Imports GUI
Imports Infrastructure
Imports ICSharpCode.SharpZipLib.Zip
Imports RecordSplitter.RecordHelper
Imports System.Net.Sockets

Partial Module modMDI

    ''' <summary>
    ''' Writes the text plus CRLF to each listed connection whose tag is "ExcelId" or "AlgoTrading",
    ''' and skips untagged and "CHART" connections. With no server socket nothing is sent. An
    ''' exception ends the loop, so connections after the failing one miss this message, and only
    ''' the exception message is logged.
    ''' </summary>
    Public Sub SendAsynchDataToExcel(ByVal pstrData As String)
        Try
            If Not gobjServerSocket Is Nothing Then
                For intIndex As Integer = 0 To gobjServerSocket.gobjList.Count - 1
                    If Not gobjServerSocket.gobjList.Item(intIndex) Is Nothing Then
                        If Not gobjServerSocket.gobjList.Item(intIndex).sTag Is Nothing Then
                            If gobjServerSocket.gobjList.Item(intIndex).sTag = "ExcelId" Then
                                gobjServerSocket.Send(pstrData & ControlChars.CrLf, gobjServerSocket.gobjList.Item(intIndex).intIndex)
                                Logger.WriteLog("Excel" & pstrData)
                            ElseIf gobjServerSocket.gobjList.Item(intIndex).sTag = "AlgoTrading" Then
                                gobjServerSocket.Send(pstrData & ControlChars.CrLf, gobjServerSocket.gobjList.Item(intIndex).intIndex)
                                Logger.WriteLog("Send Data To AlgoExcel" & pstrData)
                            End If
                        End If
                    End If
                Next

            End If
        Catch ex As Exception
            Logger.WriteLog("Error In SendAsynchDataToExcel : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Turns an order-book response into one 74-field pipe-delimited row per order and enqueues
    ''' each row on gobjSync_ExcelAndChartMsgQueue. Slot 0 holds "75" and slot 1 holds "2073". Every
    ''' other slot comes from frmListOrders.OrderLocationHash, which maps a column name to its
    ''' position. Nothing is enqueued unless field (0,0) equals SUCCESS_FLAG.
    ''' </summary>
    Public Sub ConvertServeletResponseToSocketResponse(ByVal pstrResult As String)
        ' Indexes 0 to 73 give 74 fields. Each position in OrderLocationHash must be below 74, or
        ' the exception ends the whole conversion.
        Dim strArr(0 To 73) As String
        Try
            Dim i As Integer
            For i = 0 To 73
                strArr(i) = ""
            Next
            Dim strDataArr As New RecordSplitter.RecordHelper(pstrResult)
            If strDataArr.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                strArr(0) = CStr(75)
                strArr(1) = CStr(2073)
                ' Field (0,2) sets the row count. A value of 4 gives rowCount 0 to 2, which is
                ' three rows read from record rows 5, 6 and 7. A value of 1 or less gives no rows.
                ' The same array serves every row, and each row overwrites the mapped slots.
                For rowCount As Integer = 0 To strDataArr.getField(0, 2) - 2
                    For Each strKey In frmListOrders.OrderLocationHash.Keys
                        ' Positions 0 and 1 are skipped, so the header values set above are never
                        ' overwritten.
                        If frmListOrders.OrderLocationHash(strKey) >= 2 Then
                            If strKey = "EXCH" Then
                                strArr(frmListOrders.OrderLocationHash(strKey)) = gobjUtilityEMS.GetExchangeId(strDataArr.getFieldByName(rowCount + 5, strKey, 1))

                            ElseIf strKey = "SEGMENT" Then
                                ' A futures segment is split by INST TYPE. "FUTCUR" (trimmed, any
                                ' case) gives the currency value, and anything else gives the
                                ' derivative value. Other segments pass their segment id through.
                                If gobjUtilityEMS.GetSegmentId(strDataArr.getFieldByName(rowCount + 5, strKey, 1)) = Constants.General.SGT_FUTURES_VALUE Then
                                    If strDataArr.getFieldByName(rowCount + 5, "INST TYPE", 1).Trim.ToUpper = "FUTCUR" Then
                                        strArr(frmListOrders.OrderLocationHash(strKey)) = Constants.General.SELRANEX_CURRENCY_VALUE
                                    Else
                                        strArr(frmListOrders.OrderLocationHash(strKey)) = Constants.General.SELRANEX_DERIVATIVE_VALUE
                                    End If
                                Else
                                    strArr(frmListOrders.OrderLocationHash(strKey)) = gobjUtilityEMS.GetSegmentId(strDataArr.getFieldByName(rowCount + 5, strKey, 1))
                                End If
                            ElseIf strKey = "PRICE" Then

                                ' Prices are sent as scaled numbers. With exchange EX_USE a price
                                ' of 12.5 becomes 125000, and elsewhere it becomes 1250. A
                                ' non-numeric price makes CDbl throw, which ends the conversion,
                                ' but rows already enqueued stay queued.
                                If strDataArr.getFieldByName(rowCount + 5, "EXCH", 1).ToUpper = Constants.General.EX_USE.ToUpper Then
                                    strArr(frmListOrders.OrderLocationHash(strKey)) = CDbl(strDataArr.getFieldByName(rowCount + 5, strKey, 1)) * 10000

                                Else
                                    strArr(frmListOrders.OrderLocationHash(strKey)) = CDbl(strDataArr.getFieldByName(rowCount + 5, strKey, 1)) * 100

                                End If
                            ElseIf strKey.ToString.Contains("VOLUME") Then
                                ' In VB a string compared with Nothing is also equal when it is
                                ' empty, so a null or empty volume is sent as "0". VOLUME is
                                ' tested before QTY, so a name containing both takes this branch.
                                If strDataArr.getFieldByName(rowCount + 5, strKey, 1) = Nothing Then
                                    strArr(frmListOrders.OrderLocationHash(strKey)) = "0"
                                Else
                                    strArr(frmListOrders.OrderLocationHash(strKey)) = strDataArr.getFieldByName(rowCount + 5, strKey, 1)
                                End If
                            ElseIf strKey.ToString.Contains("QTY") Then

                                If strDataArr.getFieldByName(rowCount + 5, strKey, 1) = Nothing Then
                                    strArr(frmListOrders.OrderLocationHash(strKey)) = "0"
                                Else
                                    strArr(frmListOrders.OrderLocationHash(strKey)) = strDataArr.getFieldByName(rowCount + 5, strKey, 1)
                                End If
                            Else
                                strArr(frmListOrders.OrderLocationHash(strKey)) = strDataArr.getFieldByName(rowCount + 5, strKey, 1)
                            End If
                            ' Separately from the value written above, an exchange order number is
                            ' mapped to the row's OEID in gobjExcelOrderColl. A repeated number
                            ' replaces the earlier OEID instead of adding a duplicate key.
                            If strKey.ToString.Contains("EX. ORDER NO") And gobjExcelOrderColl Is Nothing = False Then
                                If gobjExcelOrderColl.ContainsKey(strDataArr.getFieldByName(rowCount + 5, strKey, 1)) = False Then
                                    gobjExcelOrderColl.Add(strDataArr.getFieldByName(rowCount + 5, strKey, 1), strDataArr.getFieldByName(rowCount + 5, "OEID", 1))
                                Else
                                    gobjExcelOrderColl.Item(strDataArr.getFieldByName(rowCount + 5, strKey, 1)) = strDataArr.getFieldByName(rowCount + 5, "OEID", 1)
                                End If
                            End If
                        End If
                    Next

                    Dim objMessageArrivedEventArgs As SocketConnection.MessageArrivedEventArgs
                    ' Join yields 74 fields separated by 73 pipes, including the empty slots. If
                    ' the queue does not exist, the row is dropped without any log.
                    objMessageArrivedEventArgs = New SocketConnection.MessageArrivedEventArgs(Join(strArr, "|"))
                    If gobjSync_ExcelAndChartMsgQueue IsNot Nothing Then
                        gobjSync_ExcelAndChartMsgQueue.Enqueue(objMessageArrivedEventArgs)
                    End If
                    ' Blocks the calling thread for 5 ms per row, so 200 rows take at least one
                    ' second.
                    Thread.Sleep(5)
                Next
            End If
        Catch ex As Exception
            Logger.WriteLog("Error In ConvertServeletResponseToSocketResponse : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Does the same conversion for the trade book. It uses 51 fields, puts "75" and "2222" in
    ''' slots 0 and 1, and takes positions from TradeLocationHash. There is no VOLUME branch here,
    ''' so volume columns are copied raw.
    ''' </summary>
    Public Sub ConvertTradeBookServeletResponseToSocketResponse(ByVal pstrResult As String)
        Dim strArr(0 To 50) As String
        Try
            Dim i As Integer
            For i = 0 To 50
                strArr(i) = ""
            Next
            Dim strDataArr As New RecordSplitter.RecordHelper(pstrResult)
            If strDataArr.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                strArr(0) = CStr(75)
                strArr(1) = CStr(2222)
                For rowCount As Integer = 0 To strDataArr.getField(0, 2) - 2
                    For Each strKey In frmListOrders.TradeLocationHash.Keys
                        If frmListOrders.TradeLocationHash(strKey) >= 2 Then
                            If strKey = "EXCH" Then
                                strArr(frmListOrders.TradeLocationHash(strKey)) = gobjUtilityEMS.GetExchangeId(strDataArr.getFieldByName(rowCount + 5, strKey, 1))
                            ElseIf strKey = "SEGMENT" Then
                                If gobjUtilityEMS.GetSegmentId(strDataArr.getFieldByName(rowCount + 5, strKey, 1)) = Constants.General.SGT_FUTURES_VALUE Then
                                    If strDataArr.getFieldByName(rowCount + 5, "INST TYPE", 1).Trim.ToUpper = "FUTCUR" Then
                                        strArr(frmListOrders.TradeLocationHash(strKey)) = Constants.General.SELRANEX_CURRENCY_VALUE
                                    Else
                                        strArr(frmListOrders.TradeLocationHash(strKey)) = Constants.General.SELRANEX_DERIVATIVE_VALUE
                                    End If
                                Else
                                    strArr(frmListOrders.TradeLocationHash(strKey)) = gobjUtilityEMS.GetSegmentId(strDataArr.getFieldByName(rowCount + 5, strKey, 1))
                                End If
                            ElseIf strKey = "PRICE" Then

                                If strDataArr.getFieldByName(rowCount + 5, "EXCH", 1).ToUpper = Constants.General.EX_USE.ToUpper Then
                                    strArr(frmListOrders.TradeLocationHash(strKey)) = CDbl(strDataArr.getFieldByName(rowCount + 5, strKey, 1)) * 10000
                                Else
                                    strArr(frmListOrders.TradeLocationHash(strKey)) = CDbl(strDataArr.getFieldByName(rowCount + 5, strKey, 1)) * 100
                                End If
                            ElseIf strKey.ToString.Contains("QTY") Then

                                If strDataArr.getFieldByName(rowCount + 5, strKey, 1) = Nothing Then
                                    strArr(frmListOrders.TradeLocationHash(strKey)) = "0"
                                Else
                                    strArr(frmListOrders.TradeLocationHash(strKey)) = strDataArr.getFieldByName(rowCount + 5, strKey, 1)
                                End If
                            ElseIf strKey.ToString.Contains("QTY") Then

                                If strDataArr.getFieldByName(rowCount + 5, strKey, 1) = Nothing Then
                                    strArr(frmListOrders.TradeLocationHash(strKey)) = "0"
                                Else
                                    strArr(frmListOrders.TradeLocationHash(strKey)) = strDataArr.getFieldByName(rowCount + 5, strKey, 1)
                                End If
                            Else
                                strArr(frmListOrders.TradeLocationHash(strKey)) = strDataArr.getFieldByName(rowCount + 5, strKey, 1)
                            End If
                            'Assigning the tradeid for excel orders.
                            If strKey.ToString.Contains("ORD. NO") And gobjExcelOrderColl Is Nothing = False Then
                                ' Maps each order number to the row's TRID and replaces any
                                ' earlier trade id stored for that number.
                                If gobjExcelOrderColl.ContainsKey(strDataArr.getFieldByName(rowCount + 5, strKey, 1)) = False Then
                                    gobjExcelOrderColl.Add(strDataArr.getFieldByName(rowCount + 5, strKey, 1), strDataArr.getFieldByName(rowCount + 5, "TRID", 1))
                                Else
                                    gobjExcelOrderColl.Item(strDataArr.getFieldByName(rowCount + 5, strKey, 1)) = strDataArr.getFieldByName(rowCount + 5, "TRID", 1)
                                End If
                            End If
                        End If
                    Next

                    Dim objMessageArrivedEventArgs As SocketConnection.MessageArrivedEventArgs
                    objMessageArrivedEventArgs = New SocketConnection.MessageArrivedEventArgs(Join(strArr, "|"))
                    If gobjSync_ExcelAndChartMsgQueue Is Nothing = False Then
                        gobjSync_ExcelAndChartMsgQueue.Enqueue(objMessageArrivedEventArgs)
                    End If
                    Thread.Sleep(5)
                Next
            End If
        Catch ex As Exception
            Logger.WriteLog("Error In ConvertTradeServeletResponseToSocketResponse : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Builds 61-field net-position rows with "82" in slot 0. There is no second header field, so
    ''' positions from 1 upward come from NetPositionHash. Values are copied without conversion or
    ''' "0" substitution.
    ''' </summary>
    Public Sub ConvertNetPositionServeletResponseToSocketResponse(ByVal pstrResult As String)
        Dim strArr(0 To 60) As String
        Try
            Dim i As Integer
            For i = 0 To 60
                strArr(i) = ""
            Next
            Dim strDataArr As New RecordSplitter.RecordHelper(pstrResult)
            If strDataArr.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                strArr(0) = CStr(82)
                For rowCount As Integer = 0 To strDataArr.getField(0, 2) - 2
                    For Each strKey In frmListNetPosition.NetPositionHash.Keys
                        If frmListNetPosition.NetPositionHash(strKey) >= 1 Then
                            ' These two columns are read under different source names: BUY VALUE
                            ' from "B. Val" and SELL VALUE from "S. Val".
                            If strKey.ToString = "BUY VALUE" Then
                                strArr(frmListNetPosition.NetPositionHash(strKey)) = strDataArr.getFieldByName(rowCount + 5, "B. Val", 1)
                            ElseIf strKey.ToString = "SELL VALUE" Then
                                strArr(frmListNetPosition.NetPositionHash(strKey)) = strDataArr.getFieldByName(rowCount + 5, "S. Val", 1)
                            Else
                                strArr(frmListNetPosition.NetPositionHash(strKey)) = strDataArr.getFieldByName(rowCount + 5, strKey, 1)
                            End If

                        End If
                    Next
                    Dim objMessageArrivedEventArgs As SocketConnection.MessageArrivedEventArgs
                    objMessageArrivedEventArgs = New SocketConnection.MessageArrivedEventArgs(Join(strArr, "|"))
                    If gobjSync_ExcelAndChartMsgQueue Is Nothing = False Then
                        gobjSync_ExcelAndChartMsgQueue.Enqueue(objMessageArrivedEventArgs)
                    End If
                    Thread.Sleep(5)
                Next
            End If
        Catch ex As Exception
            Logger.WriteLog("Error In ConvertNetPositionServeletResponseToSocketResponse : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Enqueues a type 810 message for one market-watch cell. For example, name "MW1", row 3,
    ''' column 5 and value 1 give "810|MW1|3|5|1". Nothing is queued when the queue is absent.
    ''' </summary>
    Public Sub SendOrderStatusToExcel(ByVal pstrMarketWatchName As String, ByVal pRow As Integer, ByVal pCol As Integer, ByVal pVal As Integer)
        Dim pstrMSG As String
        pstrMSG = "810" & "|" & pstrMarketWatchName & "|" & pRow & "|" & pCol & "|" & pVal
        If Not gobjSync_ExcelAndChartMsgQueue Is Nothing Then
            gobjSync_ExcelAndChartMsgQueue.Enqueue(New SocketConnection.MessageArrivedEventArgs(pstrMSG))
        End If
    End Sub
    ''' <summary>
    ''' Dispatches text from a socket client by prefix. Prefix checks are case-sensitive, and the
    ''' first match wins. Null or blank text is ignored inside the Try, and any parse failure is
    ''' caught and logged with the raw text.
    ''' </summary>
    Public Sub ServerSocketMessageReceived(ByVal pstrData As String, ByVal pobjStateObject As SocketConnection.clsgState)
        Dim strData As String = pstrData
        Logger.WriteLog("Excel Data Receive : " & pstrData.ToString)
        Try
            If strData Is Nothing = False AndAlso strData.Trim.Length > 0 Then
                If strData.StartsWith("EXCEL~") Then

                    Dim value As String
                    Dim strSplitResult() As String
                    ' Expects a form such as "EXCEL~3,2,5,4~text", where the third ~ field is the
                    ' order text. If that field is missing, the index throws and the message is
                    ' logged and dropped.
                    value = strData.Split("~")(2)
                    strSplitResult = strData.Split("~")(1).Split(",")

                    ' Four comma values are checked. The third must be at least the fourth as
                    ' integers, and the first must not exceed the active market watch's MaxRow +
                    ' 1. For example, "3,2,5,4" passes when MaxRow is 2 or more. The order thread
                    ' then starts and the comma list goes to SetExcelValue. Lists of 2, 3 or more
                    ' than 4 values do nothing.
                    If strSplitResult.Length = 4 Then
                        If CInt(strSplitResult(2)) >= CInt(strSplitResult(3)) Then
                            If (strSplitResult(0)) <= gfrmActiveMarketWatch.ctlMarketWatchControl.MaxRow + 1 Then
                                Dim objExcelOrderThread As Thread = New Thread(AddressOf PumpExcelOrder)
                                objExcelOrderThread.Name = "Excel Order Pump"
                                ' Each accepted order runs on its own new single-threaded
                                ' apartment thread, so this handler returns without waiting for
                                ' order entry.
                                objExcelOrderThread.SetApartmentState(ApartmentState.STA)
                                objExcelOrderThread.Start(value)
                                gfrmActiveMarketWatch.SetExcelValue(strData.Split("~")(1))
                            End If
                        End If
                    ElseIf strSplitResult.Length = 1 Then
                        ' A single value skips all checks and the grid update, and only the order
                        ' thread starts.
                        Dim objExcelOrderThread As Thread = New Thread(AddressOf PumpExcelOrder)
                        objExcelOrderThread.Name = "Excel Order Pump"
                        objExcelOrderThread.SetApartmentState(ApartmentState.STA)
                        objExcelOrderThread.Start(value)
                    End If
                ElseIf strData.StartsWith("CHART~") Then
                    Dim strMBP As String 'Message received for MBP Chart.
                    Dim strMessage() As String
                    strMessage = strData.Split("~")
                    strMBP = strMessage(1)
                    Dim strChartType As String = strMBP 'MBP or Index or ...

                    Dim strMessageToProcess() As String
                    ' The second ~ field is split by "|". Token 0 is the command, compared trimmed
                    ' and upper-cased, and token 3 goes to the chart handler. An open or close
                    ' command with fewer than four tokens throws and is logged.
                    strMessageToProcess = strChartType.Split("|")

                    If strMessageToProcess(0).Trim.ToUpper = "OPENMBP" Then
                        ' The list entry is found by matching intIndex, and the state object is
                        ' tagged as well, so both read "CHART". SendAsynchDataToExcel then skips
                        ' this connection, even if it was tagged for Excel before.
                        For intIndex As Integer = 0 To gobjServerSocket.gobjList.Count - 1
                            If gobjServerSocket.gobjList.Item(intIndex).intIndex = pobjStateObject.intIndex Then
                                gobjServerSocket.gobjList.Item(intIndex).sTag = "CHART"
                                Exit For
                            End If
                        Next
                        pobjStateObject.sTag = "CHART"
                        HandleChartsOPENMessage(strMessageToProcess(3))
                    ElseIf strMessageToProcess(0).Trim.ToUpper = "CLOSEMBP" Then
                        HandleChartsCloseMessage(strMessageToProcess(3))
                    ElseIf strMessageToProcess(0).Trim.ToUpper = "OPENINDEX" Then
                        For intIndex As Integer = 0 To gobjServerSocket.gobjList.Count - 1
                            If gobjServerSocket.gobjList.Item(intIndex).intIndex = pobjStateObject.intIndex Then
                                gobjServerSocket.gobjList.Item(intIndex).sTag = "CHART"
                                Exit For
                            End If
                        Next
                        pobjStateObject.sTag = "CHART"
                        HandleChartsOPENMessage(strMessageToProcess(3))
                    ElseIf strMessageToProcess(0).Trim.ToUpper = "CLOSEINDEX" Then
                        HandleChartsCloseMessage(strMessageToProcess(3))
                    End If
                ElseIf strData.StartsWith("ExcelId") Then
                    ' Here intIndex is used directly as the list position, unlike the search in
                    ' the chart branch, so it must equal the connection's place in gobjList.
                    gobjServerSocket.gobjList.Item(pobjStateObject.intIndex).sTag = "ExcelId"
                ElseIf strData.StartsWith("AlgoTrading") Then

                    gobjServerSocket.gobjList.Item(pobjStateObject.intIndex).sTag = "AlgoTrading"
                    Logger.WriteLog("Connection Req receive from : " & pobjStateObject.intIndex & "" & strData)
                ElseIf strData.StartsWith("EXCELTIME") Then


                    ' EXCELTIME tags a connection only if it is untagged, so an existing
                    ' "AlgoTrading" or "CHART" tag is kept.
                    If gobjServerSocket.gobjList.Item(pobjStateObject.intIndex).sTag Is Nothing = True Then
                        gobjServerSocket.gobjList.Item(pobjStateObject.intIndex).sTag = "ExcelId"
                    End If

                End If
            End If

        Catch ex As Exception
            Logger.WriteLog("Error while receiving data in ServerSideSocket. Message " & strData)
            Logger.WriteLog("Error while receiving data in ServerSideSocket" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Thread entry point for ServerSocketMessageReceived. It takes Object because Thread.Start
    ''' passes its argument that way. It constructs an ExcelOrderEntry from the message text with
    ''' ForceFullExcelOrderSentHandler as the delegate and keeps no reference to it.
    ''' </summary>
    Private Sub PumpExcelOrder(ByVal pstrMessage As Object)
        Dim objExcelOrder As New OrderEntry.ExcelOrderEntry(CStr(pstrMessage), AddressOf ForceFullExcelOrderSentHandler)

    End Sub

    ''' <summary>
    ''' Fills slots 0 to 19 of mstrOrderNameParameters. The slot index, not the assignment order,
    ''' fixes each parameter's place, so the token goes in slot 15 even though it is written between
    ''' slots 2 and 3. The array must hold at least 20 entries, and any slots beyond 19 are left
    ''' untouched.
    ''' </summary>
    Private Sub SetOrderNameParameters()
        mstrOrderNameParameters(0) = Constants.SearchConstants.PARAMEXCHANGE
        mstrOrderNameParameters(1) = Constants.SearchConstants.PARAMSEGMENT
        mstrOrderNameParameters(2) = Constants.SearchConstants.PARAMSYMBOL
        mstrOrderNameParameters(15) = Constants.SearchConstants.PARAMTOKEN
        mstrOrderNameParameters(3) = Constants.SearchConstants.PARAMMARKET
        mstrOrderNameParameters(4) = Constants.SearchConstants.PARAMSERIES
        mstrOrderNameParameters(5) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
        mstrOrderNameParameters(6) = Constants.SearchConstants.PARAMOPTIONTYPE
        mstrOrderNameParameters(7) = Constants.SearchConstants.PARAMUSER
        mstrOrderNameParameters(8) = Constants.SearchConstants.PARAMACCOUNT
        mstrOrderNameParameters(9) = Constants.SearchConstants.PARAMINTRADAY
        mstrOrderNameParameters(10) = Constants.SearchConstants.PARAMBUYSELLINDICATOR
        mstrOrderNameParameters(11) = Constants.SearchConstants.PARAMGROUP
        mstrOrderNameParameters(12) = Constants.OrderBean.f_BookType
        mstrOrderNameParameters(13) = Constants.SearchConstants.PARAMAGGREGATE
        mstrOrderNameParameters(14) = Constants.OrderBean.f_Status
        mstrOrderNameParameters(16) = Constants.SearchConstants.PARAMEXPIRYDATE
        mstrOrderNameParameters(17) = Constants.SearchConstants.PARAMORDERNUMBER
        mstrOrderNameParameters(18) = "StartTime"
        mstrOrderNameParameters(19) = "EndTime"

    End Sub

End Module
