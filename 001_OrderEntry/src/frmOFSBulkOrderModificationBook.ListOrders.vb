Imports Infrastructure
Imports RecordSplitter

''' <summary>
''' The OFS bulk order book's listing: the search properties, the fetch of the order (and, in the combined
''' view, the trade) list from the server, the reply handling and the cached column positions.
''' </summary>
Partial Public Class frmOFSBulkOrderModificationBook

    ''' <summary>
    ''' Builds the designer's controls, puts the totals on the status strip and joins the form's,
    ''' the buttons' and the lists' events to their handlers (none of them carries a Handles
    ''' clause).
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        sbarStatusStrip.Items.Add(sbpQty)
        sbarStatusStrip.Items.Add(sbpPendingQty)
        sbarStatusStrip.Items.Add(sbpValue)
        sbarStatusStrip.Items.Add(sbpTradesTotal)
        sbarStatusStrip.Items.Add(sbpTradedValue)
        AddHandler Me.Load, AddressOf frmOFSBulkOrderModificationBook_Load
        AddHandler Me.KeyDown, AddressOf frmListOrders_KeyDown
        AddHandler Me.Closing, AddressOf frmListOrders_Closing
        AddHandler Me.Activated, AddressOf frmListOrders_Activated
        AddHandler Me.GotFocus, AddressOf frmListOrders_GotFocus
        AddHandler cmdFind.Click, AddressOf cmdFind_Click
        AddHandler btnDelete.Click, AddressOf CancelSelectedOrder
        AddHandler btnDeleteAll.Click, AddressOf CancelAllOrders
        AddHandler btnEditorder.Click, AddressOf EditOrder
        AddHandler btnRelease.Click, AddressOf btnRelease_Click
        AddHandler btnReleaseAll.Click, AddressOf btnReleaseAll_Click
        AddHandler btnCancel.Click, AddressOf btnCancel_Click
        AddHandler chkShowCombinedBook.CheckedChanged, AddressOf chkShowCombinedBook_CheckedChanged
        AddHandler ctlInheritedList.GotFocus, AddressOf ctlInheritedList_GotFocus
        AddHandler ctlInheritedList.LostFocus, AddressOf ctlInheritedList_LostFocus
        AddHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf ctlInheritedList_ColumnResizePositionComplete
        AddHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf RefreshAfterColumnSettingChange
        AddHandler ctlTradeInheritedListview.ColumnResizePositionComplete, AddressOf ctlTradeInheritedListview_ColumnResizePositionComplete
    End Sub

    ''' <summary>
    ''' Sizes the request arrays (two spare slots at the end for the login key and client pairs),
    ''' fills the book type and status lists (status row 1, pending, is the one selected), sets up
    ''' the search panel and, with BookAutoRefresh set, lists the book at once.
    ''' </summary>
    Private Sub frmOFSBulkOrderModificationBook_Load(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ReDim mstrNameParameters(OrderList.SIZE + 1)
            ReDim mstrValueParameters(OrderList.SIZE + 1)
            ReDim mstrTradeNameParameters(TradeList.SIZE + 1)
            ReDim mstrTradeValueParameters(TradeList.SIZE + 1)
            ReDim mstrUnsentOrdersNameParameters(3)
            ReDim mstrUnsentOrdersValueParameters(3)
            ReDim mstrFilterParam(7)
            FillOrderBookLists(cboBookType, cboStatus, mStrBookType, mStrStatus)

            ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
            modMDI.FillSearchControlDefaults(ctlSearchControl)
            Me.AcceptButton = cmdFind
            SetNameParameters()
            ' With the local database the column changes are told to the order screen's fields.
            If gblnLDBAll OrElse gblnLDBSelf Then
                mobjOrderScreen = New LocalDb.ScreenSQL(gobjUtilityLoginDetails.UserId, Constants.ScreenConstants.SCREEN_LIST_ORDER, gobjSQLScreensConn, gobjUserScreenFieldsConn)
            End If
            ctlInheritedList.FetchNSaveToLDB = modMDI.FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId)
            ctlInheritedList.RetainListViewEvenAfterClosingForm = True
            ' The bulk modification and release work on the ticked orders.
            ctlInheritedList.CheckBoxes = True
            AddHandler txtOrderNumber.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
            ShowDockableMsgPnl(Me, pnlSearch, "OFS Bulk Order Book Search.", 3, pnlSearchResult, dockmanger)
            ShowOrderBookPanels(chkShowCombinedBook.Checked, pnlOrder, SplitterDtls, pnlSeperator, pnlTrade)
            mblnLoadComplete = True
            If gblnDefaultOpenSearchPanelInBooks = False Then
                ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
            End If
            Try
                If CBool(New System.Configuration.AppSettingsReader().GetValue("BookAutoRefresh", GetType(System.Boolean))) = True Then
                    ListOrder(True, True, "", "", "", "", "", "", Nothing)
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
            Logger.WriteLog("Error while loading OFS Bulk Order Book ." & ex.Message)
        End Try
    End Sub

    Private Sub cmdFind_Click(ByVal sender As Object, ByVal e As EventArgs)
        ListOrder(True, True, "", "", "", "", "", "", Nothing)
    End Sub

    Private Sub chkShowCombinedBook_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ShowOrderBookPanels(chkShowCombinedBook.Checked, pnlOrder, SplitterDtls, pnlSeperator, pnlTrade)
    End Sub

    Public WriteOnly Property SetSymbol() As String
        Set(ByVal Value As String)
            ctlSearchControl.SelectedSymbol = Value
            ctlSearchControl.ShowSymbol = True
        End Set
    End Property

    Public WriteOnly Property SetSeries() As String
        Set(ByVal Value As String)
            ctlSearchControl.SelectedSeries = Value
            ctlSearchControl.ShowSeries = True
        End Set
    End Property

    Public WriteOnly Property SetInstrumentName() As String
        Set(ByVal Value As String)
            ctlSearchControl.SelectedInstrumentName = Value
            ctlSearchControl.ShowInstrumentType = True
        End Set
    End Property


    Public Sub ListOrder(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrOrdTrnsCd As String = "", Optional ByVal pobjRecordHelper As RecordHelper = Nothing)
        ListOrders(pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper)
    End Sub

    ''' <summary>
    ''' Fetches the order list for the current filter; in the combined view the trade list too. A
    ''' broadcast (an order number or a record) reloads the book with the filter already set.
    ''' </summary>
    Public Sub ListOrders(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrOrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdNum As String, ByVal pstrOrdTrnsCd As String, ByVal pobjRecordHelper As RecordHelper)
        If mblnLoadComplete = False Then Exit Sub
        If Me.InvokeRequired Then
            Me.Invoke(New del_ListOrders(AddressOf ListOrders), New Object() {pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper})
            Exit Sub
        End If
        Try
            If pblnSetPrefix AndAlso LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 AndAlso ctlSearchControl.SelectedAccount.Trim.Length = 0 Then
                ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
            If pblnGetValuesFromControl Then
                SetValueParametersFromControl()
            End If
            GetDataByCallingServlet(Constants.OrderConstants.URL_LIST_ORDER, mstrNameParameters, mstrValueParameters, False, "", pstrOrdNum)
            If chkShowCombinedBook.Checked Then
                GetDataByCallingServlet(Constants.OrderConstants.URL_LIST_TRADE, mstrTradeNameParameters, mstrTradeValueParameters, True, "", "")
            End If
        Catch ex As Exception
            Logger.WriteLog("frmOFSBulkOrderModificationBook ListOrders Exception " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sends the request on a worker thread (OrderBookListing.SendOrderBookRequest). "" lists orders
    ''' (or trades); AsynchronousCancellALL, which takes the replies to "CANCELALL", "RELEASEALL" and
    ''' "CANCELUNSEND", relists the orders on success. Anything else sends nothing and returns False.
    ''' </summary>
    Private Function GetDataByCallingServlet(ByVal pstrServletName As String, ByVal pstrParameterNames() As String, ByVal pstrParameterValues() As String, _
                                             ByVal pblnCalled_For_Trade As Boolean, Optional ByVal pstrCancelledFrom As String = "", Optional ByVal pstrOrderNumber As String = "") As Boolean
        Try
            EnabledDisable(False)
            Dim lobjCallBackDelg As [Delegate] = SendOrderBookRequest(pstrServletName, pstrParameterNames, pstrParameterValues, pblnCalled_For_Trade, pstrCancelledFrom, pstrOrderNumber, _
                                                                      AddressOf RefreshForm, AddressOf RefreshTradeBook, AddressOf AsynchronousCancellALL)
            If lobjCallBackDelg Is Nothing Then EnabledDisable(True)
            Return lobjCallBackDelg IsNot Nothing
        Catch ex As Exception
            EnabledDisable(True)
            Logger.WriteLog("frmOFSBulkOrderModificationBook GetDataByCallingServlet Exception " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads an order list reply (OrderBookListing.ReadOrderListReply). A positive status shows the
    ''' reply's message and empties the list.
    ''' </summary>
    Public Sub RefreshForm(ByVal pstrResult As String, ByVal pstrOrdNumber As String)
        If mblnLoadComplete = False Then Exit Sub
        If Me.InvokeRequired Then
            Me.BeginInvoke(New del_RefreshForm(AddressOf RefreshForm), pstrResult, pstrOrdNumber)
            Exit Sub
        End If
        SyncLock Me
            Dim lobjReplyRecords As RecordHelper = Nothing
            Try
                If Not ReadOrderListReply(pstrResult, lobjReplyRecords, mlngTotalQty, mlngTotalPendingQty, mdmlTotalOrderValue) Then
                    MessageBox_Show(Me, lobjReplyRecords.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
                    ClearList(lobjReplyRecords)
                Else
                    ctlInheritedList.SetMessageForOrderBook(lobjReplyRecords, glstRemarksColl, "")
                    mblnFocusOnOrdList = True
                End If
                ClearOrderStatusStrip()
            Catch ex As Exception
                Logger.WriteLog("frmOFSBulkOrderModificationBook RefreshForm Exception " & ex.Message)
            End Try
            Try
                InitializeColumnIndexes()
                EnabledDisable(True)
                GetLablelNSetFocus(Nothing)
            Catch ex As Exception
                Logger.WriteLog("frmOFSBulkOrderModificationBook RefreshForm Exception1 " & ex.Message)
            End Try
        End SyncLock
    End Sub

    Private Sub InitializeColumnIndexes()
        With ctlInheritedList
            mintExOrderNoIndex = .GetColumnIndex("Ex. Order No")
            mintQtyColumnIndex = .GetColumnIndex("Qty")
            mintPendingQtyColumnIndex = .GetColumnIndex("Pending Qty")
            mintValueColumnIndex = .GetColumnIndex("Value")
            mintTotaQtyIndex = mintQtyColumnIndex
            mintTotalPenQtyColIndx = mintPendingQtyColumnIndex
            mintTotalValueIndex = mintValueColumnIndex
        End With
    End Sub

End Class
