' Drives an order-list window. It acts on the checked or selected row, either approving a
' negotiating order through a server call or raising an edit event with the order id. It also
' handles shortcut keys and closing, and builds the request parameters for order-book and
' trade-book queries. SetNameParameters fills name arrays whose slots line up, index for index,
' with value arrays that SetValueParametersFromControl fills. That method picks the repo or
' non-repo selections and delegates to SetOrderBookValues and, when the combined book is ticked,
' SetTradeBookValues. Work started on other threads is posted back to the UI thread with
' BeginInvoke.
Option Explicit On

Imports System.Web
Imports GUI
Imports Infrastructure

Partial Public Class frmListOrders
    Inherits cmpForm
    Implements IBaseForm


#Region "Constant/Enum Declaration"
    ''' <summary>
    ''' Parallel with mstrValueParameters: slot i here names the value in slot i there (for example
    ''' 2 symbol, 15 token, 20 strike price). Both must already be sized to at least 21 entries
    ''' before SetNameParameters or SetOrderBookValues write index 20.
    ''' </summary>
    Private mstrNameParameters() As String
    Private mstrValueParameters() As String
    ''' <summary>
    ''' Trade counterparts of the two arrays above, also parallel but with their own layout: token
    ''' at 14, expiry at 15, order number at 16, trade number at 17 and strike price at 18.
    ''' </summary>
    Private mstrTradeNameParameters() As String
    Private mstrTradeValueParameters() As String

    ''' <summary>
    ''' Raised by EditOrder with the trimmed order-id text of the chosen row; listeners receive only
    ''' that string.
    ''' </summary>
    Public Event EditOrderEvent As EditOrderEventEventHandler

    ''' <summary>
    ''' Indexed by cboBookType.SelectedIndex; column 0 holds the book-type value copied into the
    ''' order and trade parameter arrays.
    ''' </summary>
    Public mStrBookType(,) As String

#End Region

#Region "Variables Declaration"

    ''' <summary>
    ''' Filled by SetOrderBookValues: slot 0 exchange and 1 account, then slots 2 to 7 hold symbol,
    ''' expiry, strike or tenure, segment, market and option or settlement type, depending on
    ''' whether the market is repo.
    ''' </summary>
    Private mstrFilterParam() As String
    ''' <summary>
    ''' True while the search dock panel is shown; F5 passes it to ShowHideSearchPnl, and closing
    ''' resets it to False.
    ''' </summary>
    Private mblnDockpnlstate As Boolean
    ''' <summary>
    ''' Subitem index of the order-id column that EditOrder reads from the chosen row.
    ''' </summary>
    Private mintOrderIDIndex As Short

#End Region

#Region "Controls"

    Friend WithEvents cmdFind As GUI.cmpButton
    Friend WithEvents btnEditorder As GUI.cmpButton

    Friend WithEvents ctlSearchControl As SearchControl.SearchControl
    Friend WithEvents cboBookType As GUI.cmpCombobox
    Friend WithEvents txtOrderNumber As GUI.cmpTextbox
    Friend WithEvents chkShowCombinedBook As GUI.cmpCheckbox

#End Region


#Region "Form Code"

    ''' <summary>
    ''' Sends "ApproveNego" with ORDID and STATUS "3" for the chosen row, but only when its Status
    ''' cell is "6". On success it marks that row's Approved/Rejected cell as "Approved" in place.
    ''' </summary>
    Public Sub CancelNegotiatingOrder()
        Dim lintOrderIdColIdx As Integer
        Dim lintOrderStatusColIdx As Integer
        Dim lintOrderAprovalStatusIdx As Integer
        ' GetColumnIndex gives -999 for a column not shown in the list. All three columns are
        ' needed, otherwise the final message asks the user to add them.
        lintOrderIdColIdx = ctlInheritedList.GetColumnIndex("OEID")
        lintOrderStatusColIdx = ctlInheritedList.GetColumnIndex("Status")
        lintOrderAprovalStatusIdx = ctlInheritedList.GetColumnIndex("Approved/Rejected")
        If lintOrderIdColIdx <> -999 AndAlso lintOrderStatusColIdx <> -999 AndAlso lintOrderAprovalStatusIdx <> -999 Then
            Dim lstrSelectedorderId As String
            Dim lstrSelectedOrderStatus As String
            Dim lstrApprovedRejectedStatus As String
            Dim larrVariables(3) As String
            Dim larrValues(3) As String

            lstrSelectedorderId = ""
            lstrSelectedOrderStatus = ""
            lstrApprovedRejectedStatus = ""


            Dim ltvwCheckedItem As ListViewItem

            ltvwCheckedItem = Nothing

            ' With check boxes on, the first checked item is used, otherwise the first selected
            ' item; further checked or selected rows are ignored here.
            If CType(ctlInheritedList, FasTradeListview.VirtualObjectListView).CheckBoxes Then
                If ctlInheritedList.CheckedItems.Count > 0 Then
                    ltvwCheckedItem = CType(ctlInheritedList.CheckedItems(0), ListViewItem)
                End If
            Else
                If ctlInheritedList.SelectedItems.Count > 0 Then
                    ltvwCheckedItem = CType(ctlInheritedList.SelectedItems(0), ListViewItem)
                End If
            End If

            If ltvwCheckedItem IsNot Nothing Then
                Dim larrMatchedIndexes() As Integer
                ' The row index comes from matching the item's text with FindTextMatchsInRange,
                ' and only the first returned index is used for all three cell reads.
                larrMatchedIndexes = ctlInheritedList.FindTextMatchsInRange(ltvwCheckedItem.Text, 0, lintOrderIdColIdx)
                lstrSelectedorderId = ctlInheritedList.GetItemAt(larrMatchedIndexes(0), lintOrderIdColIdx).Trim()
                lstrSelectedOrderStatus = ctlInheritedList.GetItemAt(larrMatchedIndexes(0), lintOrderStatusColIdx).Trim()
                lstrApprovedRejectedStatus = ctlInheritedList.GetItemAt(larrMatchedIndexes(0), lintOrderAprovalStatusIdx).Trim()
                larrVariables(0) = "ORDID"
                larrVariables(1) = "STATUS"
                larrValues(0) = lstrSelectedorderId
                ' Only rows whose Status reads "6" go to the server. Any other status, such as
                ' "2", gets the "not a Negotiating Order" message and no request.
                If lstrSelectedOrderStatus = "6" Then
                    larrValues(1) = "3"
                    Dim lstrReturnServer As String
                    lstrReturnServer = GetDataFromServer("ApproveNego", larrVariables, larrValues, False, Nothing, False, "")
                    ' A reply starting with "0" counts as success; any other reply text is shown
                    ' to the user unchanged.
                    If lstrReturnServer.StartsWith("0") Then
                        ' we need to update only approved/rejected column
                        ctlInheritedList.SetModifiedValueToRecord("Approved", larrMatchedIndexes(0), lintOrderAprovalStatusIdx, False)
                        ' Redraws just that row so the new Approved value shows without reloading
                        ' the list.
                        ctlInheritedList.RefreshRow(larrMatchedIndexes(0))
                    Else
                        modMDI.MessageBox_Show(Me, lstrReturnServer, gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                Else
                    modMDI.MessageBox_Show(Me, "This is not a Negotiating Order", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                modMDI.MessageBox_Show(Me, "Please select a row", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            modMDI.MessageBox_Show(Me, "Please make sure that you have OEID , Status and Approved/Rejected Columns Selected", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

    End Sub


    ''' <summary>
    ''' Event-handler wrapper that forwards to CancelAllOrderNew and ignores its arguments.
    ''' </summary>
    Private Sub CancelAllOrders(ByVal sender As Object, ByVal e As System.EventArgs)
        CancelAllOrderNew()
    End Sub

    ''' <summary>
    ''' Event-handler overload that always passes False to the public EditOrder.
    ''' </summary>
    Private Sub EditOrder(ByVal sender As System.Object, ByVal e As System.EventArgs)
        EditOrder(False)
    End Sub

    ''' <summary>
    ''' Counts checked items when check boxes are on, otherwise selected items. It falls back to the
    ''' first row, rejects zero or several rows, and raises EditOrderEvent with the row's order id.
    ''' </summary>
    Public Sub EditOrder(Optional ByVal pblnCalledFromOrderEntryForm As Boolean = False)
        Dim lintCheckedItemsCount As Integer
        Dim ltvwSelectedItem As ListViewItem

        ltvwSelectedItem = Nothing

        If CType(ctlInheritedList, FasTradeListview.VirtualObjectListView).CheckBoxes Then
            lintCheckedItemsCount = ctlInheritedList.CheckedItems.Count

            If ctlInheritedList.CheckedItems.Count > 0 Then
                ltvwSelectedItem = CType(ctlInheritedList.CheckedItems(0), ListViewItem)
            End If
        Else
            lintCheckedItemsCount = ctlInheritedList.SelectedItems.Count

            If ctlInheritedList.SelectedItems.Count > 0 Then
                ltvwSelectedItem = CType(ctlInheritedList.SelectedItems(0), ListViewItem)
            End If
        End If

        'Block start
        If lintCheckedItemsCount = 0 AndAlso CType(ctlInheritedList, FasTradeListview.VirtualObjectListView).GetItemCount > 0 Then
            'If Trade Event Occur Then Checked zero But lvwinheritedlists Have Rows
            'Then Select The First Row In Listview
            ctlInheritedList.SetFocusNSelection(0, True)
            ' This fallback turns a count of 0 into 1 whenever the list has rows. For example,
            ' with 10 rows and none checked, row 0 is selected and edited. The "Please Select"
            ' message below is therefore reached only for an empty list.
            ltvwSelectedItem = ctlInheritedList.Items(0)
            lintCheckedItemsCount = 1
        End If
        'Block End
        If lintCheckedItemsCount = 0 Then
            ' Here we sre showing message for only one case 
            'that is when no Order is selected  
            'and list is already containing some row.
            modMDI.MessageBox_Show(Me, "Please Select an Order/Auction to modify", gstrMyTitle, Text, MessageBoxIcon.Information)
            Exit Sub
        ElseIf lintCheckedItemsCount > 1 Then
            ' With check boxes, three ticked rows give a count of 3 and this message; nothing is
            ' raised.
            modMDI.MessageBox_Show(Me, "Single order can be modified at a time", gstrMyTitle, Text, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' A blank order-id cell shows a message instead of raising the event, so listeners never
        ' receive an empty id.
        If ltvwSelectedItem.SubItems.Item(mintOrderIDIndex).Text.Trim <> "" Then
            RaiseEvent EditOrderEvent(ltvwSelectedItem.SubItems.Item(mintOrderIDIndex).Text.Trim)
        Else
            modMDI.MessageBox_Show(Me, "There is no Order/Auction to modify", gstrMyTitle, Text, MessageBoxIcon.Information)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Escape closes the form only when SetMultiFrmOnwer is Nothing and gblnFeezeKeyBooks is off;
    ''' with the flag on it switches popup windows instead. Ctrl+Tab switches windows, F5 toggles
    ''' the search panel, and Alt+Menu is ignored.
    ''' </summary>
    Private Sub frmListOrders_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape AndAlso Me.SetMultiFrmOnwer Is Nothing Then
                If Not (gblnFeezeKeyBooks) Then
                    gfrmSwitchPopupWinColl.Remove(Me)
                    Me.Close()
                Else
                    modMDI.ShiftBetweenPopupWindows(True)

                End If
            End If
            ' Escape and Delete are both marked handled, even when nothing closes, so the key does
            ' not reach other handlers.
            e.Handled = True
        ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
            modMDI.ShiftBetweenPopupWindows(True)
        ElseIf e.KeyCode = Keys.F5 Then
            ' ShowHideSearchPnl gets mblnDockpnlstate and the result is read back, so the flag
            ' holds the panel's state after the toggle. Focus goes to the exchange field when the
            ' panel is shown, otherwise back to the form.
            modMDI.ShowHideSearchPnl(Me.dockmanger, mblnDockpnlstate)
            If mblnDockpnlstate = True Then
                ctlSearchControl.setFocusOnExchange()
            Else
                Me.Activate()
            End If
            e.Handled = True
        ElseIf e.Alt AndAlso e.KeyCode = Keys.Menu Then
            Exit Sub
        ElseIf gfrmMDIMain.CallKeyMappedFunction(e) Then
        End If
    End Sub

    ''' <summary>
    ''' Closing is always cancelled, so the form is hidden from switching rather than disposed. It
    ''' leaves the popup collection, and the panel flag is reset.
    ''' </summary>
    Private Sub frmListOrders_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Locks on the list object, so this runs exclusively with any other code that locks
        ' ctlInheritedList.
        SyncLock ctlInheritedList
            gfrmSwitchPopupWinColl.Remove(Me)
            mblnDockpnlstate = False
            e.Cancel = True
            ' Posted with BeginInvoke, so pending messages are discarded later on the list's UI
            ' thread rather than inside the Closing event.
            ctlInheritedList.BeginInvoke(New MethodInvoker(AddressOf DiscardAllPendingActiveOrderMessages))
            modMDI.ShiftBetweenPopupWindowsOnEscape(True)
        End SyncLock
    End Sub
    ''' <summary>
    ''' Reuses the Escape path of the key handler, passing Nothing as sender, so the Cancel button
    ''' follows the same close or switch rules.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        frmListOrders_KeyDown(Nothing, New KeyEventArgs(Keys.Escape))
    End Sub
#End Region

#Region "Sub Definitions"
    ''' <summary>
    ''' Called from a worker thread, it re-posts itself to the UI thread with BeginInvoke and
    ''' returns before the buttons change. On the UI thread it sets all four buttons to the same
    ''' state.
    ''' </summary>
    Private Sub EnabledDisable(ByVal pblnEnabled As Boolean)
        If Me.InvokeRequired Then
            Dim lobjdel_EnabledDisable As New del_EnabledDisable(AddressOf EnabledDisable)
            Me.BeginInvoke(lobjdel_EnabledDisable, pblnEnabled)
        Else
            btnDelete.Enabled = pblnEnabled
            btnDeleteAll.Enabled = pblnEnabled
            cmdFind.Enabled = pblnEnabled
            btnEditorder.Enabled = pblnEnabled


        End If

    End Sub



    ''' <summary>
    ''' Resets the search control and puts the status combo back on its first entry, index 0.
    ''' </summary>
    Public Sub RefreshControls()

        ctlSearchControl.RefreshControls()
        cboStatus.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Returns True if any one of the four buttons is disabled. Since EnabledDisable sets them
    ''' together, this normally reflects that method's last call.
    ''' </summary>
    Private Function AreButtonsDiabled() As Boolean
        If btnDelete.Enabled = False Or btnDeleteAll.Enabled = False Or cmdFind.Enabled = False Or btnEditorder.Enabled = False Then
            Return True
        End If
        Return False

    End Function

    ''' <summary>
    ''' Slot numbers here must match the value slots written in SetOrderBookValues and
    ''' SetTradeBookValues; moving a name means moving its value too. Token sits at 15 for orders
    ''' but 14 for trades.
    ''' </summary>
    Private Sub SetNameParameters()

        mstrNameParameters(0) = Constants.SearchConstants.PARAMEXCHANGE
        mstrNameParameters(1) = Constants.SearchConstants.PARAMSEGMENT
        mstrNameParameters(2) = Constants.SearchConstants.PARAMSYMBOL
        mstrNameParameters(15) = Constants.SearchConstants.PARAMTOKEN
        mstrNameParameters(3) = Constants.SearchConstants.PARAMMARKET
        mstrNameParameters(4) = Constants.SearchConstants.PARAMSERIES
        mstrNameParameters(5) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
        mstrNameParameters(6) = Constants.SearchConstants.PARAMOPTIONTYPE
        mstrNameParameters(7) = Constants.SearchConstants.PARAMUSER
        mstrNameParameters(8) = Constants.SearchConstants.PARAMACCOUNT
        mstrNameParameters(9) = Constants.SearchConstants.PARAMINTRADAY
        mstrNameParameters(10) = Constants.SearchConstants.PARAMBUYSELLINDICATOR
        mstrNameParameters(11) = Constants.SearchConstants.PARAMGROUP
        mstrNameParameters(12) = Constants.OrderBean.f_BookType
        mstrNameParameters(13) = Constants.SearchConstants.PARAMAGGREGATE
        mstrNameParameters(14) = Constants.OrderBean.f_Status
        mstrNameParameters(16) = Constants.SearchConstants.PARAMEXPIRYDATE
        mstrNameParameters(17) = Constants.SearchConstants.PARAMORDERNUMBER
        mstrNameParameters(18) = "StartTime"
        mstrNameParameters(19) = "EndTime"
        mstrNameParameters(20) = Constants.SearchConstants.PARAMSTRIKEPRICE

        ' Names for unsent-order requests: slot 0 the order id, slot 1 the action.
        mstrUnsentOrdersNameParameters(0) = "oeid"
        mstrUnsentOrdersNameParameters(1) = "whattodo"


        ' The trade layout lacks the order book's start and end time names and adds a trade number
        ' at 17.
        mstrTradeNameParameters(0) = Constants.SearchConstants.PARAMEXCHANGE
        mstrTradeNameParameters(1) = Constants.SearchConstants.PARAMSEGMENT
        mstrTradeNameParameters(14) = Constants.SearchConstants.PARAMTOKEN
        mstrTradeNameParameters(2) = Constants.SearchConstants.PARAMSYMBOL
        mstrTradeNameParameters(4) = Constants.SearchConstants.PARAMSERIES
        mstrTradeNameParameters(3) = Constants.SearchConstants.PARAMMARKET
        mstrTradeNameParameters(5) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
        mstrTradeNameParameters(6) = Constants.SearchConstants.PARAMOPTIONTYPE
        mstrTradeNameParameters(7) = Constants.SearchConstants.PARAMUSER
        mstrTradeNameParameters(8) = Constants.SearchConstants.PARAMACCOUNT
        mstrTradeNameParameters(9) = Constants.SearchConstants.PARAMINTRADAY
        mstrTradeNameParameters(10) = Constants.SearchConstants.PARAMBUYSELLINDICATOR
        mstrTradeNameParameters(11) = Constants.SearchConstants.PARAMGROUP
        mstrTradeNameParameters(12) = Constants.TradeBean.f_BookType
        mstrTradeNameParameters(13) = Constants.SearchConstants.PARAMAGGREGATE
        mstrTradeNameParameters(15) = Constants.SearchConstants.PARAMEXPIRYDATE
        mstrTradeNameParameters(16) = Constants.SearchConstants.PARAMORDERNUMBER
        mstrTradeNameParameters(17) = Constants.TradeBean.f_Number
        mstrTradeNameParameters(18) = Constants.SearchConstants.PARAMSTRIKEPRICE


    End Sub

    ''' <summary>
    ''' For the repo market, repo selections fill the symbol, series, instrument, expiry, strike and
    ''' option slots, and the segment is left blank. When pstrOrdNum is given, user, exchange, token
    ''' and order number come from the arguments. Otherwise account and exchange come from the
    ''' search control, the token is blank, and the order number comes from txtOrderNumber.
    ''' </summary>
    Private Sub SetValueParametersFromControl(Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdNum As String = "")
        'Contract Info report is not getting generated as token is passed from clcikRestCodes
        'so Contract Info is also ascc using this value if we cancel order Contract Info is not showing procced adding one more paramerter token

        'if market is repo
        If ctlSearchControl.SelectedMarketId = Constants.General.SELRANEX_REPO_VALUE Then
            If pstrOrdNum.Length > 0 Then
                Me.SetOrderBookValues(pstrUsId, pstrExch, ctlSearchControl.SelectedMarketId, "", pstrToken, ctlSearchControl.SelectedRepoSymbol, ctlSearchControl.SelectedSecurityType, ctlSearchControl.SelectedRepoType, ctlSearchControl.SelectedMaturityDate, ctlSearchControl.SelectedRepoTenure, ctlSearchControl.SelectedSettlementType, ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, mStrBookType(cboBookType.SelectedIndex, 0), ctlSearchControl.SelectedAggregate, mStrStatus(cboStatus.SelectedIndex, 0), ctlSearchControl.SelectedRepoLongExpiryDate, pstrOrdNum)
            Else
                Me.SetOrderBookValues(ctlSearchControl.SelectedAccount, ctlSearchControl.SelectedExchangeId, ctlSearchControl.SelectedMarketId, "", "", ctlSearchControl.SelectedRepoSymbol, ctlSearchControl.SelectedSecurityType, ctlSearchControl.SelectedRepoType, ctlSearchControl.SelectedMaturityDate, ctlSearchControl.SelectedRepoTenure, ctlSearchControl.SelectedSettlementType, ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, mStrBookType(cboBookType.SelectedIndex, 0), ctlSearchControl.SelectedAggregate, mStrStatus(cboStatus.SelectedIndex, 0), ctlSearchControl.SelectedRepoLongExpiryDate, txtOrderNumber.Text)
            End If

        Else
            If pstrOrdNum.Length > 0 Then
                Me.SetOrderBookValues(pstrUsId, pstrExch, ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId, pstrToken, ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedSeries, ctlSearchControl.SelectedInstrumentName, ctlSearchControl.SelectedDisplayExpiryDate, ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, mStrBookType(cboBookType.SelectedIndex, 0), ctlSearchControl.SelectedAggregate, mStrStatus(cboStatus.SelectedIndex, 0), ctlSearchControl.SelectedLongExpiryDate, pstrOrdNum)
            Else
                Me.SetOrderBookValues(ctlSearchControl.SelectedAccount, ctlSearchControl.SelectedExchangeId, ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId, "", ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedSeries, ctlSearchControl.SelectedInstrumentName, ctlSearchControl.SelectedDisplayExpiryDate, ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, mStrBookType(cboBookType.SelectedIndex, 0), ctlSearchControl.SelectedAggregate, mStrStatus(cboStatus.SelectedIndex, 0), ctlSearchControl.SelectedLongExpiryDate, txtOrderNumber.Text)
            End If

        End If


        ' Trade parameters are rebuilt only when the combined book is ticked. Those calls always
        ' take account and exchange from the search control and a blank token, whatever order
        ' arguments were passed.
        If chkShowCombinedBook.Checked = True Then
            If pstrTrdNum.Length > 0 Then
                SetTradeBookValues(ctlSearchControl.SelectedAccount, ctlSearchControl.SelectedExchangeId, ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId, "", ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedSeries, ctlSearchControl.SelectedInstrumentName, ctlSearchControl.SelectedDisplayExpiryDate _
                                , ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, mStrBookType(cboBookType.SelectedIndex, 0), ctlSearchControl.SelectedAggregate, mStrStatus(cboStatus.SelectedIndex, 0), ctlSearchControl.SelectedLongExpiryDate, pstrOrdNum, pstrTrdNum)
            Else
                SetTradeBookValues(ctlSearchControl.SelectedAccount, ctlSearchControl.SelectedExchangeId, ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId, "", ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedSeries, ctlSearchControl.SelectedInstrumentName, ctlSearchControl.SelectedDisplayExpiryDate _
                                , ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, mStrBookType(cboBookType.SelectedIndex, 0), ctlSearchControl.SelectedAggregate, mStrStatus(cboStatus.SelectedIndex, 0), ctlSearchControl.SelectedLongExpiryDate, txtOrderNumber.Text)
            End If

        End If

        ' Slot 7 of both value arrays ends up holding the logged-in user id, and the trade array
        ' gets it even when the combined book is unticked.
        mstrValueParameters(7) = gobjUtilityLoginDetails.UserId
        mstrTradeValueParameters(7) = gobjUtilityLoginDetails.UserId
    End Sub

    ''' <summary>
    ''' Fills mstrFilterParam and every slot of mstrValueParameters from the given filter values.
    ''' Blank group and aggregate get defaults, and the back-office id is mapped to a user according
    ''' to the LDB flags.
    ''' </summary>
    Private Sub SetOrderBookValues(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, _
                               ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, _
                                ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, _
                                ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, _
                                ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String, _
                                ByVal pstrLongExpiryDate As String, ByVal pstrOrderNumber As String, Optional ByVal pstrStartTime As String = "", Optional ByVal pstrEndTime As String = "")

        mstrFilterParam(0) = Me.ctlSearchControl.selectedExchange
        mstrFilterParam(1) = ctlSearchControl.SelectedAccount

        ' Repo markets put repo symbol, maturity, tenure and settlement type in the filter slots
        ' and leave slot 5 empty, where others keep the segment.
        If pstrMarketId = Constants.General.SELRANEX_REPO_VALUE Then
            mstrFilterParam(2) = Me.ctlSearchControl.SelectedRepoSymbol
            mstrFilterParam(3) = Me.ctlSearchControl.SelectedMaturityDate
            mstrFilterParam(4) = Me.ctlSearchControl.SelectedRepoTenure
            mstrFilterParam(5) = ""
            mstrFilterParam(6) = Me.ctlSearchControl.selectedMarket
            mstrFilterParam(7) = Me.ctlSearchControl.SelectedSettlementType
        Else
            mstrFilterParam(2) = Me.ctlSearchControl.SelectedSymbol
            mstrFilterParam(3) = Me.ctlSearchControl.SelectedDisplayExpiryDate
            mstrFilterParam(4) = Me.ctlSearchControl.SelectedDisplayStrikePrice
            mstrFilterParam(5) = Me.ctlSearchControl.selectedSegment
            mstrFilterParam(6) = Me.ctlSearchControl.selectedMarket
            mstrFilterParam(7) = Me.ctlSearchControl.SelectedOptionType
        End If

        ' Every slot is cleared first, so values from the previous query never leak into this one.
        ' Slots 0 and 8 are therefore empty when tested below, and the incoming exchange and
        ' back-office ids are stored.
        For intNumLoop = 0 To mstrValueParameters.Length - 1
            mstrValueParameters(intNumLoop) = ""
        Next
        ' Blank or Nothing group becomes "Y" and blank aggregate becomes "N" before they are
        ' stored in slots 11 and 13.
        If pstrGroup Is Nothing OrElse pstrGroup.Trim.Length = 0 Then
            pstrGroup = "Y"
        End If
        If pstrAggregate Is Nothing OrElse pstrAggregate.Trim.Length = 0 Then
            pstrAggregate = "N"
        End If
        If mstrValueParameters(0) IsNot Nothing Then
            If mstrValueParameters(0).Length = 0 Then
                mstrValueParameters(0) = pstrExchangeId
            End If
        Else
            mstrValueParameters(0) = pstrExchangeId
        End If


        mstrValueParameters(1) = pstrSegmentId
        ' The symbol is URL-encoded because it travels in a request; "M&M" becomes "M%26M". The
        ' trade array stores the symbol unencoded.
        mstrValueParameters(2) = HttpUtility.UrlEncode(pstrSymbol)
        mstrValueParameters(15) = pstrToken
        mstrValueParameters(3) = pstrMarketId
        mstrValueParameters(4) = pstrSeries
        mstrValueParameters(5) = pstrInstrumentType
        ' Strike prices "-0.01" and "-1" leave slot 20 as the empty string set by the clear above;
        ' "250" would be stored as is.
        If Not (pstrStrikePrice Is Nothing) AndAlso pstrStrikePrice <> "-0.01" AndAlso pstrStrikePrice <> "-1" Then
            mstrValueParameters(20) = pstrStrikePrice
        End If
        ' In LDB mode a non-blank back-office id becomes the own user id when there are no
        ' sub-users, or the id from LDB.User.GetUserId; a blank one leaves slot 8 empty. Outside
        ' LDB mode, "OWN" maps to the login id, otherwise the raw id is stored.
        If gblnLDBSelf OrElse gblnLDBAll Then
            If pstrBackOfficeId IsNot Nothing AndAlso pstrBackOfficeId.Trim.Length > 0 Then
                If gobjUtilityLoginDetails.HasSubUsers = False Then
                    mstrValueParameters(8) = gobjUtilityLoginDetails.UserId
                Else
                    mstrValueParameters(8) = LDB.User.GetUserId(pstrBackOfficeId)
                End If
            End If
        Else
            If pstrBackOfficeId IsNot Nothing AndAlso pstrBackOfficeId.Trim.Length > 0 AndAlso pstrBackOfficeId = "OWN" Then
                mstrValueParameters(8) = gobjUtilityLoginDetails.UserLoginId
            ElseIf mstrValueParameters(8) IsNot Nothing Then
                If mstrValueParameters(8).Length = 0 Then
                    mstrValueParameters(8) = pstrBackOfficeId
                End If
            Else
                mstrValueParameters(8) = pstrBackOfficeId
            End If
        End If

        mstrValueParameters(9) = pstrIntraDay
        mstrValueParameters(10) = pstrBuySellIndicator
        mstrValueParameters(11) = pstrGroup
        mstrValueParameters(12) = pstrBookType
        mstrValueParameters(13) = pstrAggregate
        mstrValueParameters(14) = pstrStatus
        ' The string is compared with the number 0, so it must be numeric text. "0" leaves slot 16
        ' empty, and any other number is stored.
        If pstrLongExpiryDate <> 0 Then
            mstrValueParameters(16) = pstrLongExpiryDate
        End If
        mstrValueParameters(17) = pstrOrderNumber
        mstrValueParameters(6) = pstrOptionType
        mstrValueParameters(7) = gobjUtilityLoginDetails.UserId
        ' Start and end times are only stored when non-blank. The calls from
        ' SetValueParametersFromControl omit them, so slots 18 and 19 stay empty there.
        If pstrStartTime.Trim.Length > 0 Then
            mstrValueParameters(18) = pstrStartTime
        End If
        If pstrEndTime.Trim.Length > 0 Then
            mstrValueParameters(19) = pstrEndTime
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as SetOrderBookValues for the trade arrays. Differences: the exchange is always
    ''' stored, the symbol is not encoded, outside LDB mode the back-office id is stored with no
    ''' "OWN" mapping, and a trade number fills slot 17.
    ''' </summary>
    Private Sub SetTradeBookValues(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, _
                         ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, _
                            ByVal pstrSeries As String, _
                            ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, _
                            ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, _
                            ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String, _
                            ByVal pstrLongExpiryDate As String, ByVal pstrOrderNumber As String, Optional ByVal pstrTrdNum As String = "")

        ' Clearing every slot first means options not set below, such as expiry or strike, go out
        ' as empty strings.
        For intNumLoop = 0 To mstrTradeValueParameters.Length - 1
            mstrTradeValueParameters(intNumLoop) = ""
        Next
        If pstrGroup Is Nothing OrElse pstrGroup.Trim.Length = 0 Then
            pstrGroup = "Y"
        End If
        If pstrAggregate Is Nothing OrElse pstrAggregate.Trim.Length = 0 Then
            pstrAggregate = "N"
        End If

        mstrTradeValueParameters(0) = pstrExchangeId
        mstrTradeValueParameters(1) = pstrSegmentId
        mstrTradeValueParameters(14) = pstrToken
        mstrTradeValueParameters(2) = pstrSymbol
        mstrTradeValueParameters(4) = pstrSeries
        mstrTradeValueParameters(3) = pstrMarketId
        mstrTradeValueParameters(5) = pstrInstrumentType
        mstrTradeValueParameters(6) = pstrOptionType
        mstrTradeValueParameters(9) = pstrIntraDay
        mstrTradeValueParameters(10) = pstrBuySellIndicator
        mstrTradeValueParameters(11) = pstrGroup
        mstrTradeValueParameters(12) = pstrBookType
        mstrTradeValueParameters(13) = pstrAggregate
        mstrTradeValueParameters(7) = gobjUtilityLoginDetails.UserId
        If gblnLDBSelf OrElse gblnLDBAll Then
            If pstrBackOfficeId IsNot Nothing AndAlso pstrBackOfficeId.Trim.Length > 0 Then
                If gobjUtilityLoginDetails.HasSubUsers = False Then
                    mstrTradeValueParameters(8) = gobjUtilityLoginDetails.UserId
                Else
                    mstrTradeValueParameters(8) = LDB.User.GetUserId(pstrBackOfficeId)
                End If

            End If
        Else
            mstrTradeValueParameters(8) = pstrBackOfficeId
        End If
        If pstrLongExpiryDate <> 0 Then
            mstrTradeValueParameters(15) = pstrLongExpiryDate
        End If
        mstrTradeValueParameters(16) = pstrOrderNumber
        mstrTradeValueParameters(17) = pstrTrdNum
        If pstrStrikePrice IsNot Nothing AndAlso pstrStrikePrice <> "-0.01" AndAlso pstrStrikePrice <> "-1" Then
            mstrTradeValueParameters(18) = pstrStrikePrice
        End If
    End Sub

    ''' <summary>
    ''' Posts RefreshOrderBook to the form's UI thread. BeginInvoke raises an exception when the
    ''' form has no window handle, and that is caught and logged instead of propagating.
    ''' </summary>
    Private Sub HandleOrderBookRefreshAfterPartialDownload()
        Try
            Dim lobjRefreshBook As New RefreshBook(AddressOf RefreshOrderBook)
            Me.BeginInvoke(lobjRefreshBook)
        Catch ex As Exception
            Logger.WriteLog("Error in HandleOrderBookRefreshAfterPartialDownload " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the order book with both flags True, blank string filters and Nothing as the last
    ''' argument.
    ''' </summary>
    Private Sub RefreshOrderBook()
        ListOrder(True, True, "", "", "", "", "", "", Nothing)
    End Sub
    ''' <summary>
    ''' The key arguments are not read; the order book is opened with blank and "0" arguments after
    ''' a fixed log entry.
    ''' </summary>
    Public Sub OpenOrderList(ByVal pobjEvents As KeyEventArgs)
        Logger.WriteLog("OpenOrderList 11255")
        OpenOrderBook("", "0", "0", "0", "", "", "", "", "", "", "", "", "", "", "", "", "")
    End Sub

#End Region
End Class
