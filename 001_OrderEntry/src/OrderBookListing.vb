Imports RecordSplitter

''' <summary>
''' What the order book (frmListOrders) and the OFS bulk order book (frmOFSBulkOrderModificationBook)
''' share in listing: their book type and status lists, their panels, the request sent for a list
''' or a cancel and the reading of an order list reply.
''' </summary>
Friend Module OrderBookListing

    ''' <summary>
    ''' Fills the book type and status lists (status row 1, pending, is the one selected) and the
    ''' code/name pairs behind them.
    ''' </summary>
    Friend Sub FillOrderBookLists(ByVal pcboBookType As ComboBox, ByVal pcboStatus As ComboBox, ByRef pstrBookType(,) As String, ByRef pstrStatus(,) As String)
        pstrBookType = New String(,) {{"-1", "All"}, {"1", "Normal"}, {"7", "Auction"}}
        pstrStatus = New String(,) {{"-1", "All"}, {"5", "Pending"}}
        For lintRow As Integer = 0 To pstrBookType.GetUpperBound(0)
            pcboBookType.Items.Add(pstrBookType(lintRow, 1))
        Next
        pcboBookType.SelectedIndex = 0
        For lintRow As Integer = 0 To pstrStatus.GetUpperBound(0)
            pcboStatus.Items.Add(pstrStatus(lintRow, 1))
        Next
        pcboStatus.SelectedIndex = 1
    End Sub

    ''' <summary>
    ''' True shows the trade panel under the orders with the splitter between them; False gives the
    ''' whole window to the orders.
    ''' </summary>
    Friend Sub ShowOrderBookPanels(ByVal pblnValue As Boolean, ByVal pnlOrder As Control, ByVal SplitterDtls As Control, ByVal pnlSeperator As Control, ByVal pnlTrade As Control)
        If pblnValue = True Then
            pnlOrder.Dock = DockStyle.Top
            SplitterDtls.Visible = True
            pnlSeperator.Visible = True : pnlTrade.Visible = True
        Else
            SplitterDtls.Visible = False
            pnlSeperator.Visible = False : pnlTrade.Visible = False
            pnlOrder.Dock = DockStyle.Fill
        End If
    End Sub

    ''' <summary>
    ''' Sends a book's request on a worker thread and returns the delegate its reply goes to. ""
    ''' lists orders (to pobjRefreshOrders) or, with pblnCalled_For_Trade, trades (to
    ''' pobjRefreshTrades); the replies to "CANCELALL", "RELEASEALL" and "CANCELUNSEND" go to
    ''' pobjCancelAll. Anything else sends nothing and returns Nothing.
    ''' </summary>
    Friend Function SendOrderBookRequest(ByVal pstrServletName As String, ByVal pstrParameterNames() As String, ByVal pstrParameterValues() As String, _
                                         ByVal pblnCalled_For_Trade As Boolean, ByVal pstrCancelledFrom As String, ByVal pstrOrderNumber As String, _
                                         ByVal pobjRefreshOrders As HTTPRequestHelper.HTTPHelper.ResponseReturnedForOrder, ByVal pobjRefreshTrades As HTTPRequestHelper.HTTPHelper.ResponseReturned, _
                                         ByVal pobjCancelAll As HTTPRequestHelper.HTTPHelper.ResponseReturned) As [Delegate]
        Dim lobjCallBackDelg As [Delegate] = Nothing
        Dim lblnAutoRefresh As Boolean = False
        Select Case pstrCancelledFrom
            Case ""
                If pblnCalled_For_Trade = False Then
                    lobjCallBackDelg = pobjRefreshOrders
                    lblnAutoRefresh = True
                Else
                    lobjCallBackDelg = pobjRefreshTrades
                End If
            Case "CANCELALL", "RELEASEALL", "CANCELUNSEND"
                lobjCallBackDelg = pobjCancelAll
            Case Else
                Return Nothing
        End Select
        If pstrCancelledFrom = "CANCELALL" AndAlso gblnSendOrderOverInteractiveIP Then
            GetDataFromInteractiveServer(pstrServletName, pstrParameterNames, pstrParameterValues, False, lobjCallBackDelg, lblnAutoRefresh, pstrOrderNumber)
        Else
            GetDataFromServer(pstrServletName, pstrParameterNames, pstrParameterValues, False, lobjCallBackDelg, lblnAutoRefresh, pstrOrderNumber)
        End If
        Return lobjCallBackDelg
    End Function

    ''' <summary>
    ''' Reads an order list reply into pobjRecords (the text before its last "~"). A positive status
    ''' in field (0,0) returns False: the message is in field (0,1). Otherwise the totals record
    ''' after the last "~" gives the Qty, Pending Qty and Value totals, and True is returned.
    ''' </summary>
    Friend Function ReadOrderListReply(ByVal pstrResult As String, ByRef pobjRecords As RecordHelper, ByRef plngTotalQty As Long, ByRef plngTotalPendingQty As Long, ByRef pdmlTotalOrderValue As Decimal) As Boolean
        If pstrResult.LastIndexOf("~") > 0 Then
            pobjRecords = New RecordHelper(pstrResult.Substring(0, pstrResult.LastIndexOf("~")))
        Else
            pobjRecords = New RecordHelper(pstrResult)
        End If
        If CInt(pobjRecords.getField(0, 0)) > 0 Then Return False
        pobjRecords.setField(0, 4, CStr(-1))
        If pobjRecords.records.Length > 5 Then
            Try
                Dim lobjExtraRecordHelper As New RecordHelper("~" & pstrResult.Substring(pstrResult.LastIndexOf("~"), (pstrResult.Length - pstrResult.LastIndexOf("~"))) & "~~~")
                lobjExtraRecordHelper.records(1) = pobjRecords.getRecord(1)
                lobjExtraRecordHelper.records(Constants.LEVEL_5) = lobjExtraRecordHelper.records(Constants.LEVEL_2)
                plngTotalQty = IIf(lobjExtraRecordHelper.getFieldByName(Constants.LEVEL_5, "Qty", 1) = "", 0, lobjExtraRecordHelper.getFieldByName(Constants.LEVEL_5, "Qty", 1))
                plngTotalPendingQty = IIf(lobjExtraRecordHelper.getFieldByName(Constants.LEVEL_5, "Pending Qty", 1) = "", 0, lobjExtraRecordHelper.getFieldByName(Constants.LEVEL_5, "Pending Qty", 1))
                pdmlTotalOrderValue = IIf(lobjExtraRecordHelper.getFieldByName(Constants.LEVEL_5, "Value", 1) = "", 0, lobjExtraRecordHelper.getFieldByName(Constants.LEVEL_5, "Value", 1))
            Catch ex As Exception
            End Try
        End If
        Return True
    End Function

End Module
