' Runs the session's background threads and routes every incoming server message to the open
' screens. StartThreads clears the shared stop flags and both queues, then starts two pumps, a
' connect thread and a heartbeat. The connect thread either opens the broadcast socket or starts
' an HTTP polling thread, and both paths feed QueueMessage. QueueMessage puts order and trade
' streams on one synchronized queue and everything else on the other. Each pump drains its own
' queue and hands each message to the window's thread. StopThreads raises mblnStopThreads and
' gblnStopHTTPThread, closes the socket, and then waits on each thread before clearing the
' references.
Imports Constants
Imports Constants.General
Imports Infrastructure
Imports System.Threading

''' <summary>
''' The session's threads: the connection to the broadcast (a socket, or polling over HTTP when the
''' ports file says BROADCASTOVERHTTP=Y), the heartbeat that reconnects a dropped socket, and the two
''' message pumps that hand broadcast and order/trade messages to the open screens.
''' </summary>
Partial Public Class frmMDI

    ''' <summary>
    ''' Each code is compared with the text before the first "|" of a message: time and index in
    ''' DispatchBroadcast, and auction as a prefix in the broadcast pump.
    ''' </summary>
    Private Const TIME_MESSAGE_CODE As String = "74"
    Private Const INDEX_MESSAGE_CODE As String = "72"
    Private Const AUCTION_MESSAGE_CODE As String = "4141"
    ''' <summary>
    ''' Both intervals are in milliseconds. The poll interval is also the minimum wait for an HTTP
    ''' reply.
    ''' </summary>
    Private Const HEARTBEAT_INTERVAL As Integer = 5000
    Private Const HTTP_POLL_INTERVAL As Integer = 1000

    ''' <summary>
    ''' Producers and consumers run on different threads: the socket's event thread or the HTTP poll
    ''' thread enqueues, and a pump dequeues. Each queue is read only by its own pump, so a Count
    ''' above zero still holds when that pump calls Dequeue.
    ''' </summary>
    Private mobjBroadcastQueue As Queue = Queue.Synchronized(New Queue)
    Private mobjInteractiveQueue As Queue = Queue.Synchronized(New Queue)
    ''' <summary>
    ''' Every loop in this class tests this flag. StopThreads sets it and StartThreads clears it.
    ''' </summary>
    Private mblnStopThreads As Boolean

    Private Function NewThread(ByVal pobjStart As ThreadStart, ByVal pstrName As String) As Thread
        Dim lobjThread As New Thread(pobjStart)
        lobjThread.Name = pstrName
        ' Background threads do not hold the process open when the application exits.
        lobjThread.IsBackground = True
        lobjThread.Start()
        Return lobjThread
    End Function

    Private Sub StartThreads()
        ' The flags are cleared before any thread starts; otherwise every loop would exit on its
        ' first test. The queues are emptied so that messages from the previous connection are not
        ' dispatched after a reconnect.
        mblnStopThreads = False
        gblnStopHTTPThread = False
        mobjBroadcastQueue.Clear()
        mobjInteractiveQueue.Clear()
        gobjBroadCastMessagePumpThread = NewThread(AddressOf BroadcastMessagePump, "Broadcast message pump")
        gobjInteractiveMessagePumpThread = NewThread(AddressOf InteractiveMessagePump, "Interactive message pump")
        ' The pumps start before the connect thread, so the queues already have consumers when the
        ' first messages arrive.
        gobjConnectThread = NewThread(AddressOf ConnectToBroadcast, "Connect")
        gobjHBThread = NewThread(AddressOf HeartBeat, "Heartbeat")
    End Sub

    ''' <summary>Stops every session thread and closes the broadcast socket.</summary>
    Private Sub StopThreads()
        ' The flags are set before the socket is closed, so each loop sees the stop after its
        ' current sleep or poll.
        mblnStopThreads = True
        gblnStopHTTPThread = True
        CloseBroadcastSocket()
        ' Each thread gets up to 3000 ms, so the whole loop takes at most 15 s. The calling thread
        ' is skipped because joining itself would never return. The heartbeat sleeps 5000 ms, so
        ' its join can time out before the thread ends.
        For Each lobjThread As Thread In New Thread() {gobjConnectThread, gobjConnectOverHTTP, gobjHBThread, gobjBroadCastMessagePumpThread, gobjInteractiveMessagePumpThread}
            If lobjThread IsNot Nothing AndAlso lobjThread IsNot Thread.CurrentThread Then lobjThread.Join(3000)
        Next
        ' The references are cleared so that StartThreads, and a later StopThreads, only ever work
        ' with the threads of the current session.
        gobjConnectThread = Nothing
        gobjConnectOverHTTP = Nothing
        gobjHBThread = Nothing
        gobjBroadCastMessagePumpThread = Nothing
        gobjInteractiveMessagePumpThread = Nothing
        SetConnectionStatus("Disconnected")
    End Sub

    Public Sub Reconnect()
        ' Before the session starts this does nothing. After that it restarts every thread, which
        ' also empties both queues.
        If Not mblnSessionStarted Then Return
        StopThreads()
        StartThreads()
    End Sub

    Public Sub Disconnect()
        StopThreads()
    End Sub

    Private Sub SetConnectionStatus(ByVal pstrStatus As String)
        If Me.IsDisposed Then Return
        ' Any thread may call this. Off the window's thread the update is posted with BeginInvoke
        ' and the caller does not wait. A failure to post is ignored.
        If Me.InvokeRequired Then
            Try
                Me.BeginInvoke(New System.Action(Of String)(AddressOf SetConnectionStatus), pstrStatus)
            Catch ex As Exception
            End Try
            Return
        End If
        sbpConnection.Text = pstrStatus
    End Sub

#Region "Connection"

    Private Sub ConnectToBroadcast()
        ' gblnConnectOnHTTP records the transport chosen, so HeartBeat skips its socket check
        ' while polling. The connect thread ends after this step. In HTTP mode the poll thread is
        ' kept in gobjConnectOverHTTP so that StopThreads joins it.
        If gblnBroadcastOverHTTP Then
            gblnConnectOnHTTP = True
            gobjConnectOverHTTP = NewThread(AddressOf PollBroadcastOverHTTP, "Broadcast over HTTP")
        Else
            gblnConnectOnHTTP = False
            ConnectBroadcastSocket()
        End If
    End Sub

    ''' <summary>
    ''' Opens the broadcast socket (BROADCASTSERVERIP "host:port"), names the session with the
    ''' CONNECT message and subscribes what the open screens show.
    ''' </summary>
    Private Function ConnectBroadcastSocket() As Boolean
        ' Only the first comma-separated entry is used, and a Nothing address becomes empty. For
        ' "hostA:9000,hostB:9100" the entry is "hostA:9000", LastIndexOf gives 5, the host is
        ' "hostA" and the port is 9000.
        Dim lstrAddress As String = If(gstrBroadcastServerIP, "").Split(","c)(0).Trim
        Dim lintColon As Integer = lstrAddress.LastIndexOf(":"c)
        Dim lintPort As Integer
        ' lintColon <= 0 rejects an entry with no colon (-1) and one with an empty host, such as
        ' ":9000" (0).
        If lintColon <= 0 OrElse Not Integer.TryParse(lstrAddress.Substring(lintColon + 1), lintPort) Then
            Logger.WriteLog("Broadcast server address has no port : " & lstrAddress)
            SetConnectionStatus("Not connected")
            Return False
        End If
        ' This socket is stored in the globals only after Connect succeeds. A failed attempt
        ' leaves the previous values untouched.
        Dim lobjSocket As New SocketConnection.SocketHelper(lstrAddress.Substring(0, lintColon), lintPort, SocketCompressionType)
        AddHandler lobjSocket.MessageArrived, AddressOf BroadcastSocketMessageArrived
        If Not lobjSocket.Connect() Then
            SetConnectionStatus("Not connected")
            Return False
        End If
        gobjReceiveSocket = lobjSocket
        ' Both globals refer to the same socket. HeartBeat judges the connection through
        ' gobjReceiveSocket.
        gobjHBSocket = lobjSocket
        ' CONNECT goes out first. The subscriptions of the open screens follow, so after a
        ' reconnect those screens receive their data again.
        lobjSocket.send(GetConnectMessage(), False)
        For Each lstrMessage As String In SubscriptionMessages()
            SendMessagesOverSocket(lstrMessage)
        Next
        gblnConnectedToServerEntered = True
        SetConnectionStatus("Connected")
        Return True
    End Function

    Private Function SubscriptionMessages() As List(Of String)
        Dim lobjMessages As New List(Of String)
        ' The four groups are added in order. If one group throws, the error is logged and the
        ' messages gathered before it are still sent.
        Try
            lobjMessages.AddRange(GetOpenMWMessage())
            lobjMessages.AddRange(GetOpenMBPMessage())
            lobjMessages.AddRange(GetConcizeIndexMessageString(True))
            lobjMessages.AddRange(GetOpenIndexFormMessage())
        Catch ex As Exception
            Logger.WriteLog("Error collecting subscriptions : " & ex.Message)
        End Try
        Return lobjMessages
    End Function

    Private Sub CloseBroadcastSocket()
        ' The globals are cleared before the disconnect, so other threads see Nothing and
        ' HeartBeat treats the link as dropped. The handler is removed first, so the closing
        ' socket queues no further messages.
        Dim lobjSocket As SocketConnection.SocketHelper = gobjReceiveSocket
        gobjReceiveSocket = Nothing
        gobjHBSocket = Nothing
        If lobjSocket IsNot Nothing Then
            RemoveHandler lobjSocket.MessageArrived, AddressOf BroadcastSocketMessageArrived
            lobjSocket.Disconnect()
        End If
    End Sub

    Private Sub BroadcastSocketMessageArrived(ByVal sender As Object, ByVal e As SocketConnection.MessageArrivedEventArgs)
        ' This runs on the socket's thread, so it only enqueues and never touches a screen.
        QueueMessage(e.MessageString)
    End Sub

    ''' <summary>
    ''' Polls the broadcast servlet: each poll sends CONNECT and every open subscription
    ''' (SendAllMessagesOverHTTP) and the reply "0|time|n~message~message..." brings the messages.
    ''' </summary>
    Private Sub PollBroadcastOverHTTP()
        ' Either flag ends polling, so gblnStopHTTPThread alone can stop this thread while the
        ' rest keep running.
        While Not mblnStopThreads AndAlso Not gblnStopHTTPThread
            Try
                ' Each poll builds a new event and helper, so a late reply to an earlier poll sets
                ' only that poll's event.
                Dim lobjDone As New ManualResetEvent(False)
                Dim lobjHelper As New HTTPRequestHelper.HTTPHelper
                lobjHelper.TimeOut = gintHTTPTimeOut
                AddHandler lobjHelper.OnHTTPResponseCompleted, Sub(pstrResponse As String)
                                                                   ReceiveHTTPBroadcast(pstrResponse)
                                                                   lobjDone.Set()
                                                               End Sub
                ' When SendAllMessagesOverHTTP returns Nothing, the thread blocks until the
                ' completion handler sets lobjDone or the wait runs out. A timeout of 3000 waits
                ' up to 3000 ms; a timeout of 500 waits up to 1000 ms.
                If SendAllMessagesOverHTTP(lobjHelper) Is Nothing Then lobjDone.WaitOne(Math.Max(gintHTTPTimeOut, HTTP_POLL_INTERVAL))
            Catch ex As Exception
                Logger.WriteLog("Error in broadcast over HTTP : " & ex.Message)
            End Try
            ' The thread sleeps after every poll, including failed ones, so polls start at least 1
            ' s apart.
            Thread.Sleep(HTTP_POLL_INTERVAL)
        End While
    End Sub

    Private Sub ReceiveHTTPBroadcast(ByVal pstrResponse As String)
        If String.IsNullOrEmpty(pstrResponse) Then Return
        ' Record 0 holds the status and each later record is one message. "0|t|2~A~B" splits into
        ' "0|t|2", "A" and "B". When the status field equals SUCCESS_FLAG, A and B are queued.
        Dim lstrRecords() As String = pstrResponse.Split(New Char() {"~"c})
        Dim lstrStatus() As String = lstrRecords(0).Split("|"c)
        If lstrStatus(0) <> SUCCESS_FLAG Then
            ' On failure, the reply's second field becomes the status text, or "Not connected"
            ' when that field is missing.
            SetConnectionStatus(If(lstrStatus.Length > 1, lstrStatus(1), "Not connected"))
            Return
        End If
        SetConnectionStatus("Connected")
        For lintIndex As Integer = 1 To lstrRecords.Length - 1
            QueueMessage(lstrRecords(lintIndex))
        Next
    End Sub

    ''' <summary>Order and trade streams go to the interactive pump, everything else to the broadcast pump.</summary>
    Private Sub QueueMessage(ByVal pstrMessage As String)
        If String.IsNullOrEmpty(pstrMessage) Then Return
        ' Only the trimmed text before the first "|" decides the queue. A message without "|" is
        ' judged by its whole text.
        Dim lstrCode As String = pstrMessage.Split("|"c)(0).Trim
        If lstrCode = MessageIdentifiers.MESSAGE_ORDER_STREAM OrElse lstrCode = MessageIdentifiers.MESSAGE_TRADE_STREAM Then
            mobjInteractiveQueue.Enqueue(pstrMessage)
        Else
            mobjBroadcastQueue.Enqueue(pstrMessage)
        End If
    End Sub

    ''' <summary>Reconnects a dropped broadcast socket while the session runs.</summary>
    Private Sub HeartBeat()
        While Not mblnStopThreads
            Thread.Sleep(HEARTBEAT_INTERVAL)
            ' The flag is tested again after the sleep, so a stop that arrives during the sleep
            ' does not set off a reconnect. In HTTP mode no socket check is made.
            If mblnStopThreads OrElse gblnConnectOnHTTP Then Continue While
            If gobjReceiveSocket Is Nothing OrElse Not gobjReceiveSocket.ConnectedToServer Then
                SetConnectionStatus("Reconnecting")
                ' Without gblnUseForceFullReconnect, only the status changes to "Reconnecting" and
                ' the check repeats every 5 s.
                If gblnUseForceFullReconnect Then
                    CloseBroadcastSocket()
                    ConnectBroadcastSocket()
                End If
            End If
        End While
    End Sub

#End Region

#Region "Message pumps"

    Private Sub BroadcastMessagePump()
        While Not mblnStopThreads
            If mobjBroadcastQueue.Count > 0 Then
                Dim lstrMessage As String = CStr(mobjBroadcastQueue.Dequeue())
                Try
                    ' The alert controller sees each broadcast on this pump thread, before the
                    ' message is posted to the window.
                    If gobjUserAlertController IsNot Nothing Then gobjUserAlertController.AddBroadcast(lstrMessage)
                    ' The auction depth (4141) is handed on from this thread: its UpdateMBP waits for the window to apply it.
                    If lstrMessage.StartsWith(AUCTION_MESSAGE_CODE & "|") AndAlso gfrmAuctionMBP IsNot Nothing AndAlso Not gfrmAuctionMBP.IsDisposed Then gfrmAuctionMBP.UpdateMBP(lstrMessage)
                    ' BeginInvoke does not wait, so the pump keeps draining while the window
                    ' applies the posted messages in order.
                    If Not Me.IsDisposed Then Me.BeginInvoke(New System.Action(Of String)(AddressOf DispatchBroadcast), lstrMessage)
                Catch ex As Exception
                    Logger.WriteLog("Error in broadcast pump : " & ex.Message)
                End Try
            Else
                ' The idle sleep is at least 10 ms. A poll frequency of 0 gives 10 ms, and 50
                ' gives 50 ms.
                Thread.Sleep(Math.Max(gintSocketPoolFreqBroadcast, 10))
            End If
        End While
    End Sub

    Private Sub InteractiveMessagePump()
        While Not mblnStopThreads
            If mobjInteractiveQueue.Count > 0 Then
                Dim lstrMessage As String = CStr(mobjInteractiveQueue.Dequeue())
                Try
                    ' Invoke waits for the window's thread, so order and trade messages are
                    ' handled one at a time and in arrival order. An exception in
                    ' DispatchInteractive comes back through Invoke and is logged below.
                    If Not Me.IsDisposed Then Me.Invoke(New System.Action(Of String)(AddressOf DispatchInteractive), lstrMessage)
                Catch ex As Exception
                    Logger.WriteLog("Error in interactive pump : " & ex.Message)
                End Try
            Else
                ' Net position inserts are written only when no order or trade message is waiting,
                ' and on this pump's thread.
                WriteNetPosInsertQueue()
                Thread.Sleep(Math.Max(gintSocketPoolFreqInteractive, 10))
            End If
        End While
    End Sub

    ''' <summary>Hands a broadcast message (on the window's thread) to the screens that show its kind.</summary>
    Private Sub DispatchBroadcast(ByVal pstrMessage As String)
        Dim lstrFields() As String = pstrMessage.Split("|"c)
        ' Codes not listed here are dropped without effect.
        Select Case lstrFields(0).Trim
            Case TIME_MESSAGE_CODE
                If lstrFields.Length > 1 Then sbpTime.Text = lstrFields(1)
                ' The exchange clock runs on from the exchange's time (field 1), kept per exchange (field 2).
                If lstrFields.Length > 2 AndAlso gfrmExchangeTime IsNot Nothing AndAlso Not gfrmExchangeTime.IsDisposed Then gfrmExchangeTime.CtlTime1.StartTimeDisplay(lstrFields(2), CDate(lstrFields(1)))
            Case INDEX_MESSAGE_CODE
                UpdateIndices(pstrMessage)
            Case MessageIdentifiers.MESSAGE_MARKET_WATCH_TEXT
                ' ToArray takes a copy, so a market watch that closes during the loop does not
                ' change the collection being walked.
                For Each lfrmMW As frmMultiLegMW In gfrmMarketWatch.ToArray
                    If lfrmMW IsNot Nothing AndAlso Not lfrmMW.IsDisposed Then lfrmMW.MessageArrived(pstrMessage)
                Next
                If gobjfrmQuoteStrategies IsNot Nothing AndAlso Not gobjfrmQuoteStrategies.IsDisposed Then gobjfrmQuoteStrategies.UpdateLTP(pstrMessage)
                ' The option aid prices its option, future and cash from their quotes (in real time).
                If gfrmOptionAid IsNot Nothing AndAlso Not gfrmOptionAid.IsDisposed Then gfrmOptionAid.MessageArrived(pstrMessage)
                ' The action watch compares each quote's LTP with the high and low it keeps for its contracts.
                For Each lfrmChild As Form In ChildScreens()
                    If TypeOf lfrmChild Is frmActionwatch Then CType(lfrmChild, frmActionwatch).CalculateNewHighLow(pstrMessage)
                Next
            Case MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_TEXT
                If gfrmMarketByPrice IsNot Nothing AndAlso Not gfrmMarketByPrice.IsDisposed Then gfrmMarketByPrice.UpdateMBP(pstrMessage)
                If gobjfrmQuoteStrategies IsNot Nothing AndAlso Not gobjfrmQuoteStrategies.IsDisposed Then gobjfrmQuoteStrategies.ReceiveMBP_Message(pstrMessage)
                ' The net position and the online MTM open their contracts with OpenMBP and read the depth message (lot in field 64/70).
                If gfrmOnlineMTMPL IsNot Nothing AndAlso Not gfrmOnlineMTMPL.IsDisposed Then gfrmOnlineMTMPL.UpdateOnlineMTM(pstrMessage)
                For Each lfrmChild As Form In ChildScreens()
                    If TypeOf lfrmChild Is frmListNetPosition Then CType(lfrmChild, frmListNetPosition).UpdateMTM(pstrMessage)
                Next
        End Select
    End Sub

    Private Function ChildScreens() As Form()
        ' Owned forms are included so that floating windows that are not MDI children also receive
        ' the messages.
        Return Me.MdiChildren.Concat(Me.OwnedForms).ToArray
    End Function

    ''' <summary>Index message 72 (name in field 4, value 5, change 10): the masters' index and its tiles.</summary>
    Private Sub UpdateIndices(ByVal pstrMessage As String)
        Dim lstrFields() As String = pstrMessage.Split("|"c)
        ' The name (field 4) and value (field 5) need at least six fields. The name is trimmed and
        ' upper-cased before lookup, so " nifty " finds the entry kept as "NIFTY".
        If lstrFields.Length < 6 OrElse gobjUtilityScript Is Nothing OrElse gobjUtilityScript.gobjIndicesByName Is Nothing Then Return
        Dim lobjIndice As Utilities.UtilitiesHelper.Indices = TryCast(gobjUtilityScript.gobjIndicesByName(lstrFields(4).Trim.ToUpper), Utilities.UtilitiesHelper.Indices)
        If lobjIndice Is Nothing Then Return
        lobjIndice.Value = lstrFields(5)
        ' The change is updated only when field 10 exists, meaning at least 11 fields.
        If lstrFields.Length > 10 Then lobjIndice.ChangeValue = lstrFields(10)
        For Each lobjControl As Control In pnlIndicesContainer.Controls
            If TypeOf lobjControl Is IndexInfoControl Then CType(lobjControl, IndexInfoControl).UpdateIndexControl(lobjIndice)
        Next
        ' The indices window receives the raw message only while it is visible.
        If gobjfrmIndices IsNot Nothing AndAlso Not gobjfrmIndices.IsDisposed AndAlso gobjfrmIndices.Visible Then gobjfrmIndices.MessageArrived(pstrMessage)
    End Sub

    ''' <summary>An order (50) or trade (51) message: the broadcast line, the ticker and the screens that follow the streams.</summary>
    Private Sub DispatchInteractive(ByVal pstrMessage As String)
        Dim lobjRecord As New RecordSplitter.RecordHelper(pstrMessage)
        Dim lstrCode As String = lobjRecord.getField(0, 0)
        ' Buy/sell comes from field 7 when the record has more than seven fields; otherwise it is
        ' empty.
        Dim lstrBuySell As String = If(lobjRecord.numberOfFields(0) > 7, lobjRecord.getField(0, 7), "")
        If lstrCode = MessageIdentifiers.MESSAGE_ORDER_STREAM Then
            Dim lstrQty As String = lobjRecord.getField(0, 10), lstrPrice As String = lobjRecord.getField(0, 15)
            ' A scheme order (market MF) keeps its purchase amount or its redemption units scaled by 10000, as Star MF sends them.
            If lobjRecord.getField(0, 6) = SELRANEX_MF_VALUE Then
                ' For a purchase, a price of "125000" becomes "12.50". For a redemption, a
                ' quantity of "25000" becomes "2.5".
                If lstrBuySell = BUY_VALUE Then lstrPrice = Format(Val(lstrPrice) / 10000, "0.00") Else lstrQty = CStr(Val(lstrQty) / 10000)
            End If
            ' Order lines appear only when gblnShowOrderSent is set. Trade lines below are always
            ' shown.
            If gblnShowOrderSent Then OrderSentShowBroadCastMsg("Order " & lobjRecord.getField(0, 8) & " " & lobjRecord.getField(0, 1) & " " & lobjRecord.getField(0, 55) & " " & lstrQty & " @ " & lstrPrice, lstrBuySell)
        Else
            OrderSentShowBroadCastMsg("Trade " & lobjRecord.getField(0, 8) & " " & lobjRecord.getField(0, 36) & " " & lobjRecord.getField(0, 9) & " @ " & lobjRecord.getField(0, 10), lstrBuySell)
            If mobjTradeTickerController IsNot Nothing Then mobjTradeTickerController.SetMessageOnTicker(pstrMessage)
            If gblnBeepOnTrade Then Microsoft.VisualBasic.Interaction.Beep()
        End If
        If gobjfrmQuoteStrategies IsNot Nothing AndAlso Not gobjfrmQuoteStrategies.IsDisposed Then gobjfrmQuoteStrategies.AutoRefresh(lobjRecord)
        For Each lfrmChild As Form In ChildScreens()
            If TypeOf lfrmChild Is frmListActivityLog Then CType(lfrmChild, frmListActivityLog).RunTimeUpdate(New RecordSplitter.RecordHelper(pstrMessage))
            If lstrCode = MessageIdentifiers.MESSAGE_TRADE_STREAM AndAlso TypeOf lfrmChild Is frmAdminMarginSummary Then CType(lfrmChild, frmAdminMarginSummary).AutoRefresh(New RecordSplitter.RecordHelper(pstrMessage))
            ' The trade book adds the streamed trade (trade no 8, order no 11) as a row; the order book lists afresh.
            If lstrCode = MessageIdentifiers.MESSAGE_TRADE_STREAM AndAlso TypeOf lfrmChild Is frmListTrades Then CType(lfrmChild, frmListTrades).FindTrade(False, False, lobjRecord.getField(0, 8), "", "", "", lobjRecord.getField(0, 11), New RecordSplitter.RecordHelper(pstrMessage))
            ' The order book relists for both order and trade messages. The trade book above
            ' reacts only to trades.
            If TypeOf lfrmChild Is frmListOrders Then CType(lfrmChild, frmListOrders).ListOrder(False, False, lobjRecord.getField(0, 8), "", "", "", "", "", New RecordSplitter.RecordHelper(pstrMessage))
        Next
    End Sub

#End Region

End Class
