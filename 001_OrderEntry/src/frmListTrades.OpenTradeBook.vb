' Builds the trade book's search as two parallel arrays: a parameter name and a value at each of
' indexes 0 to 20. The values come either from the search panel (SetValueParametersFromControl) or
' from another screen through OpenTradeBook. OpenTradeBook first loads the contract into the
' panel, then fills the values, shows and registers the window, and fetches with FindTrade(False,
' False) so the values are used as set. FilterBook narrows the fetched rows by the symbol held in
' value slot 2. The key, activation and focus handlers route keys to closing, window switching,
' the search panel or the main window's key map, and keep the list focused.
Imports Utilities
Imports Constants
Imports GUI
Imports Infrastructure
Imports RecordSplitter
Imports System.ComponentModel

''' <summary>
''' The trade book's search parameters, its opening from other screens, the list filter, the key
''' handling and the status strip set-up.
''' </summary>
Partial Public Class frmListTrades

    ''' <summary>
    ''' Signature for calling a trade search through a delegate. Because the RecordHelper is ByRef,
    ''' the callee can hand a different record set back to the caller.
    ''' </summary>
    Public Delegate Sub del_FindTrades(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrTrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdOrdNum As String, ByRef pobjRecordHelper As RecordHelper)
    Public Delegate Sub del_SetTotalBuySellQty()
    Private Delegate Sub del_EnabledDisableButton(ByVal pblnEnabled As Boolean)
    ''' <summary>
    ''' Used by HandleTradeBookRefreshAfterPartialDownload to queue RefreshTradeBook onto the form's
    ''' UI thread.
    ''' </summary>
    Private Delegate Sub RefreshBook()

    ''' <summary>The trade book's column name to trade message place map, built once.</summary>
    Friend Shared ReadOnly Property TradeNameLocationMap() As Hashtable
        Get
            ' The populate call runs before the shared map is returned, so the first reader
            ' already receives a filled map.
            PopulateTradeNameLocationMapColl()
            Return mobjTradeNameLocationMap
        End Get
    End Property

    ''' <summary>
    ''' Only the search and mark buttons are toggled. Cross-thread calls wait until the UI thread
    ''' applies the change.
    ''' </summary>
    Private Sub EnabledDisableButton(ByVal pblnEnabled As Boolean)
        If Me.InvokeRequired Then
            ' BeginInvoke queues the same method on the UI thread. Polling IsCompleted every 5 ms
            ' keeps the calling thread waiting until it has run, and EndInvoke then rethrows any
            ' exception raised there.
            Dim lobjResult As IAsyncResult = Me.BeginInvoke(New del_EnabledDisableButton(AddressOf EnabledDisableButton), pblnEnabled)
            Do Until lobjResult.IsCompleted
                System.Threading.Thread.Sleep(5)
            Loop
            Me.EndInvoke(lobjResult)
        Else
            cmdFind.Enabled = pblnEnabled
            btnMarkForDelivery.Enabled = pblnEnabled
            btnMarkForIntraday.Enabled = pblnEnabled
        End If
    End Sub

    Public Sub RefreshControls()
        ' Passes the refresh to the search panel only; the list and the parameter arrays are not
        ' touched.
        ctlSearchControl.RefreshControls()
    End Sub

    ''' <summary>
    ''' Shows only the rows whose symbol starts the way the searched symbol does; with no symbol
    ''' searched every row is shown.
    ''' </summary>
    Private Sub FilterBook()
        ' Slot 2 holds the symbol set by SetTradeBookValues. The filter therefore follows the
        ' symbol of the last search, not whatever the panel shows now.
        Dim lstrSymbol As String = mstrValueParameters(2)
        ' Raised for the whole filter call and lowered in Finally, so it is cleared even when
        ' filtering throws.
        mblnISFilterBookCall = True
        Try
            ' A symbol column index that is negative or past the last column also clears the
            ' filter, instead of indexing out of range.
            If lstrSymbol Is Nothing OrElse lstrSymbol.Trim.Length = 0 OrElse mintSymbolIndex < 0 OrElse mintSymbolIndex >= ctlInheritedList.Columns.Count Then
                ctlInheritedList.FilterData(Nothing)
            Else
                Dim lobjColumn As FasTradeListview.OLVColumn = TryCast(ctlInheritedList.Columns(mintSymbolIndex), FasTradeListview.OLVColumn)
                ' The filter is a one-element array holding a text match on the trimmed symbol,
                ' limited to the symbol column.
                ctlInheritedList.FilterData(New FasTradeListview.TextMatchFilter() {New FasTradeListview.TextMatchFilter(ctlInheritedList, lstrSymbol.Trim, New FasTradeListview.OLVColumn() {lobjColumn})})
            End If
        Catch ex As Exception
            Logger.WriteLog("frmListTrades FilterBook Exception " & ex.Message)
        Finally
            mblnISFilterBookCall = False
        End Try
    End Sub

    ''' <summary>
    ''' Each name sits at the index its value takes in mstrValueParameters (see
    ''' GetRequestBookFilterParameters).
    ''' </summary>
    Private Sub SetNameParameters()
        ' Slots 0 to 20 must match the slots SetTradeBookValues writes. Moving a name here without
        ' moving its value there pairs the wrong name with a value.
        mstrNameParameters(0) = SearchConstants.PARAMEXCHANGE
        mstrNameParameters(1) = SearchConstants.PARAMSEGMENT
        mstrNameParameters(2) = SearchConstants.PARAMSYMBOL
        mstrNameParameters(3) = SearchConstants.PARAMMARKET
        mstrNameParameters(4) = SearchConstants.PARAMSERIES
        mstrNameParameters(5) = SearchConstants.PARAMINSTRUMENTTYPE
        mstrNameParameters(6) = SearchConstants.PARAMOPTIONTYPE
        mstrNameParameters(7) = SearchConstants.PARAMUSER
        mstrNameParameters(8) = SearchConstants.PARAMACCOUNT
        mstrNameParameters(9) = SearchConstants.PARAMINTRADAY
        mstrNameParameters(10) = SearchConstants.PARAMBUYSELLINDICATOR
        mstrNameParameters(11) = SearchConstants.PARAMGROUP
        mstrNameParameters(12) = TradeBean.f_BookType
        mstrNameParameters(13) = SearchConstants.PARAMAGGREGATE
        mstrNameParameters(14) = SearchConstants.PARAMTOKEN
        mstrNameParameters(15) = SearchConstants.PARAMEXPIRYDATE
        mstrNameParameters(16) = SearchConstants.PARAMORDERNUMBER
        mstrNameParameters(17) = TradeBean.f_Number
        mstrNameParameters(18) = SearchConstants.PARAMTRADETIME
        ' Slot 19 is the upper end of the trade time window; slot 18 carries the lower end.
        mstrNameParameters(19) = "ToTradeTime"
        mstrNameParameters(20) = SearchConstants.PARAMSTRIKEPRICE
    End Sub

    ''' <summary>
    ''' With a trade number, the user, exchange and token come from the arguments; otherwise
    ''' everything comes from the search panel, the book type, the order number box and the time
    ''' pickers.
    ''' </summary>
    Private Sub SetValueParametersFromControl(Optional ByVal pstrTrNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNum As String = "")
        ' An unchecked picker gives "", which leaves that side of the time window open. A checked
        ' one gives the time in the current culture's long time format.
        Dim lstrFromTime As String = CStr(IIf(dtpTradeTime.Checked = True, dtpTradeTime.Value.ToLongTimeString, ""))
        Dim lstrToTime As String = CStr(IIf(dtpToTradeTime.Checked = True, dtpToTradeTime.Value.ToLongTimeString, ""))
        ' SelectedIndex is -1 when nothing is chosen, and Math.Max turns that into row 0. Column 0
        ' of that row is the book type value sent.
        Dim lintBookType As Integer = Math.Max(cboBookType.SelectedIndex, 0)
        If pstrTrNum.Length > 0 Then
            ' On this path pstrUsId fills the back-office id slot, so in local-database mode it
            ' goes through the same user mapping as a panel account. The order number comes from
            ' pstrTrdOrdNum, not the text box.
            SetTradeBookValues(pstrUsId.Trim, pstrExch.Trim, ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId, pstrToken, _
                    ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedSeries, ctlSearchControl.SelectedInstrumentName, _
                    ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, _
                    ctlSearchControl.SelectedGroup, mStrBookType(lintBookType, 0), ctlSearchControl.SelectedAggregate, ctlSearchControl.SelectedLongExpiryDate, _
                    pstrTrdOrdNum, pstrTrNum.Trim, lstrFromTime, lstrToTime)
        Else
            ' On this path the token and trade number are blank, and the order number is taken
            ' from the text box.
            SetTradeBookValues(ctlSearchControl.SelectedAccount, ctlSearchControl.SelectedExchangeId, ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId, "", _
                    ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedSeries, ctlSearchControl.SelectedInstrumentName, _
                    ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, _
                    ctlSearchControl.SelectedGroup, mStrBookType(lintBookType, 0), ctlSearchControl.SelectedAggregate, ctlSearchControl.SelectedLongExpiryDate, _
                    txtOrderNumber.Text, "", lstrFromTime, lstrToTime)
        End If
    End Sub

    Private Sub SetTradeBookValues(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, _
                                   ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, _
                                   ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, _
                                   ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrLongExpiryDate As String, _
                                   ByVal pstrOrderNumber As String, ByVal pstrTrNumber As String, ByVal pstrTradeTime As String, ByVal pstrToTradeTime As String)
        ' Every slot is reset first. Slots that are set only conditionally below (account, expiry,
        ' strike) would otherwise keep values from the previous search.
        For lintTemp As Integer = 0 To mstrValueParameters.Length - 1
            mstrValueParameters(lintTemp) = ""
        Next
        ' A blank group becomes "Y" and a blank aggregate becomes "N" before they are stored.
        If pstrGroup Is Nothing OrElse pstrGroup.Trim.Length = 0 Then pstrGroup = "Y"
        If pstrAggregate Is Nothing OrElse pstrAggregate.Trim.Length = 0 Then pstrAggregate = "N"

        mstrValueParameters(0) = pstrExchangeId
        mstrValueParameters(1) = pstrSegmentId
        mstrValueParameters(2) = pstrSymbol
        mstrValueParameters(3) = pstrMarketId
        mstrValueParameters(4) = pstrSeries
        mstrValueParameters(5) = pstrInstrumentType
        mstrValueParameters(6) = pstrOptionType
        ' The user slot always holds the logged-in user, whatever account is searched.
        mstrValueParameters(7) = CStr(gobjUtilityLoginDetails.UserId)
        ' In local-database mode the account filter is a user id; a blank back-office id means no
        ' account filter.
        If gblnLDBSelf OrElse gblnLDBAll Then
            ' A blank back-office id leaves slot 8 as the "" set by the reset. Without sub-users
            ' the own user id is used; with sub-users the id is looked up for the given
            ' back-office id.
            If pstrBackOfficeId IsNot Nothing AndAlso pstrBackOfficeId.Trim.Length > 0 Then
                If gobjUtilityLoginDetails.HasSubUsers = False Then
                    mstrValueParameters(8) = CStr(gobjUtilityLoginDetails.UserId)
                Else
                    mstrValueParameters(8) = LDB.User.GetUserId(pstrBackOfficeId)
                End If
            End If
        Else
            ' Outside local-database mode the back-office id is passed on exactly as given, blank
            ' included.
            mstrValueParameters(8) = pstrBackOfficeId
        End If
        mstrValueParameters(9) = pstrIntraDay
        mstrValueParameters(10) = pstrBuySellIndicator
        mstrValueParameters(11) = pstrGroup
        mstrValueParameters(12) = pstrBookType
        mstrValueParameters(13) = pstrAggregate
        mstrValueParameters(14) = pstrToken
        ' A blank or "0" expiry leaves slot 15 empty; for example "0" gives "" and "20240125" is
        ' kept as is.
        If pstrLongExpiryDate IsNot Nothing AndAlso pstrLongExpiryDate.Trim.Length > 0 AndAlso pstrLongExpiryDate.Trim <> "0" Then
            mstrValueParameters(15) = pstrLongExpiryDate
        End If
        mstrValueParameters(16) = pstrOrderNumber
        mstrValueParameters(17) = pstrTrNumber
        mstrValueParameters(18) = pstrTradeTime
        mstrValueParameters(19) = pstrToTradeTime
        ' Strike values "-0.01" and "-1" mean no strike.
        If pstrStrikePrice IsNot Nothing AndAlso pstrStrikePrice <> "-0.01" AndAlso pstrStrikePrice <> "-1" Then
            mstrValueParameters(20) = pstrStrikePrice
        End If
    End Sub

    ''' <summary>Opens the book for a contract and a time window; the window applies to this fetch only.</summary>
    Public Sub OpenTradeBook(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, _
                             ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, _
                             ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, _
                             ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, _
                             ByVal pstrStatus As String, ByVal pobjStartTime As DateTime, ByVal pobjEndTime As DateTime)
        ' Both pickers are checked and set before the fetch, so the form shows the window it
        ' opened with. The times are also passed as strings, so the fetch does not depend on
        ' reading the pickers back.
        dtpToTradeTime.Checked = True
        dtpToTradeTime.Value = pobjEndTime
        dtpTradeTime.Checked = True
        dtpTradeTime.Value = pobjStartTime
        OpenTradeBookFor(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, _
                         pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pobjStartTime.ToLongTimeString, pobjEndTime.ToLongTimeString)
        ' Unchecking the pickers after the fetch means a later Find from the panel searches
        ' without this time window.
        dtpToTradeTime.Checked = False
        dtpTradeTime.Checked = False
    End Sub

    ''' <summary>Opens the book for a contract with no time window.</summary>
    Public Sub OpenTradeBook(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, _
                             ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, _
                             ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, _
                             ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, _
                             ByVal pstrStatus As String)
        ' Both pickers are cleared so a window left from an earlier timed opening cannot apply;
        ' the time strings passed on are "".
        dtpToTradeTime.Checked = False
        dtpTradeTime.Checked = False
        OpenTradeBookFor(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, _
                         pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, "", "")
    End Sub

    ''' <summary>
    ''' Puts the contract into the search panel ("0" selects all exchanges, markets or segments),
    ''' sets the parameters from it and fetches the trades.
    ''' </summary>
    Private Sub OpenTradeBookFor(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, _
                                 ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, _
                                 ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, _
                                 ByVal pstrAggregate As String, ByVal pstrFromTime As String, ByVal pstrToTime As String)
        SetSymbol = pstrSymbol
        SetSeries = pstrSeries
        ' The id "0" selects ALL; any other id is turned into its display name before it is put
        ' into the panel.
        If pstrExchangeId = "0" Then
            ctlSearchControl.selectedExchange = "ALL"
        Else
            ctlSearchControl.selectedExchange = gobjUtilityEMS.GetExchangeString(pstrExchangeId)
        End If
        If pstrMarketId = "0" Then
            ctlSearchControl.selectedMarket = "ALL"
        Else
            ctlSearchControl.selectedMarket = gobjUtilityEMS.GetMarketString(pstrMarketId)
        End If
        If pstrSegmentId = "0" Then
            ctlSearchControl.selectedSegment = "ALL"
        Else
            ctlSearchControl.selectedSegment = gobjUtilityEMS.GetSegmentString(pstrSegmentId)
        End If
        ctlSearchControl.SelectedSymbol = pstrSymbol
        ' Expiry, strike and option type are cleared first. When the lookup below is skipped or
        ' finds nothing, no earlier contract's values remain.
        ctlSearchControl.SelectedDisplayExpiryDate = ""
        ctlSearchControl.SelectedDisplayStrikePrice = ""
        ctlSearchControl.SelectedOptionType = ""
        ' Blank ids skip the contract lookup.
        If IsNumeric(pstrExchangeId) AndAlso CDbl(pstrExchangeId) > 0 AndAlso IsNumeric(pstrMarketId) AndAlso CDbl(pstrMarketId) > 1 AndAlso _
           IsNumeric(pstrToken) AndAlso CDbl(pstrToken) > 0 Then
            ' A result that is Nothing, or not a ContractBase, leaves expiry, strike and option
            ' type blank.
            Dim lobjScript As ContractBase = TryCast(gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), CInt(pstrMarketId)), ContractBase)
            If lobjScript IsNot Nothing Then
                ctlSearchControl.SelectedDisplayExpiryDate = lobjScript.DisplayExpiryDate
                ctlSearchControl.SelectedOptionType = lobjScript.OptionType
                If lobjScript.DisplayStrikePrice <> "-0.01" AndAlso lobjScript.DisplayStrikePrice <> "-1" Then
                    ctlSearchControl.SelectedDisplayStrikePrice = lobjScript.DisplayStrikePrice
                End If
            End If
        End If
        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
        ' Nothing is turned into "" so the Trim calls below cannot fail on a null.
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then pstrBackOfficeId = ""
        ctlSearchControl.SelectedAccount = pstrBackOfficeId
        ' With a blank id the panel shows the login's account prefix, but pstrBackOfficeId stays
        ' "" so the search is not filtered by account. Otherwise the id is read back from the
        ' panel, so the value sent is the one the panel holds.
        If pstrBackOfficeId.Trim.Length = 0 Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        Else
            pstrBackOfficeId = ctlSearchControl.SelectedAccount
        End If

        ' Strike, option type and long expiry are read from the panel, where the contract lookup
        ' put them. The order and trade numbers are sent blank.
        SetTradeBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, _
                           ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, _
                           pstrBookType, pstrAggregate, ctlSearchControl.SelectedLongExpiryDate, "", "", pstrFromTime, pstrToTime)
        ' The window is shown before it is registered and before the fetch starts.
        Me.Visible = True
        Me.Invalidate()
        ' As the order book: one entry in the pop-up windows' switch list, and the book kept by its
        ' Name, where the next opening (and the quote entry) finds it after a close hid it.
        If gfrmSwitchPopupWinColl IsNot Nothing Then
            ' Removing before adding means the book never appears twice in the switch list.
            gfrmSwitchPopupWinColl.Remove(Me)
            gfrmSwitchPopupWinColl.Add(Me)
        End If
        If gfrmPopupWinColl IsNot Nothing Then
            If gfrmPopupWinColl.Contains(Me.Name) Then gfrmPopupWinColl.Remove(Me.Name)
            gfrmPopupWinColl.Add(Me.Name, Me)
        End If
        ' The parameters just set are used as they are: not read again from the controls.
        FindTrade(False, False)
    End Sub

    Private Sub HandleTradeBookRefreshAfterPartialDownload()
        Try
            ' BeginInvoke returns at once and runs the refresh later on the UI thread. If the form
            ' cannot accept the call, for example because its handle is not yet created, the
            ' exception is logged and no refresh happens.
            Me.BeginInvoke(New RefreshBook(AddressOf RefreshTradeBook))
        Catch ex As Exception
            Logger.WriteLog("Error in HandleTradeBookRefreshAfterPartialDownload " & ex.Message)
        End Try
    End Sub

    Private Sub RefreshTradeBook()
        ' Calls FindTrade with its default arguments, unlike the FindTrade(False, False) that
        ' OpenTradeBookFor uses.
        FindTrade()
    End Sub

    ''' <summary>
    ''' Escape closes (hides) the book unless an owner is set or the books are frozen; F5 toggles
    ''' the search panel; other keys go to the main window's key map.
    ''' </summary>
    Private Sub frmListTrades_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' Delete is marked handled without doing anything, so it never reaches the main window's
        ' key map. Escape with an owner set is swallowed the same way.
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape AndAlso Me.SetMultiFrmOnwer Is Nothing Then
                ' While the books are frozen, Escape moves to another popup window instead of
                ' closing this one.
                If gblnFeezeKeyBooks = False Then
                    Me.Close()
                Else
                    ShiftBetweenPopupWindows(True)
                End If
            End If
            e.Handled = True
        ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
            ' Ctrl+Tab switches windows but is not marked handled.
            ShiftBetweenPopupWindows(True)
        ElseIf e.KeyCode = Keys.F5 Then
            ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
            ' After the toggle, focus goes to the exchange box when the dock state flag is set,
            ' and back to the form otherwise.
            If mblnDockpnlstate Then
                ctlSearchControl.setFocusOnExchange()
            Else
                Me.Activate()
            End If
            e.Handled = True
        ElseIf e.Alt AndAlso e.KeyCode = Keys.Menu Then
            ' Alt with the Menu key is neither handled nor forwarded.
            Exit Sub
        Else
            ' Every remaining key is forwarded to the main window's key map.
            gfrmMDIMain.CallKeyMappedFunction(e)
        End If
    End Sub

    ''' <summary>
    ''' The book becomes the active popup window (the one Ctrl+Tab and a sent order return to);
    ''' with the blank back-office id setting its account filter is cleared; the list takes the focus.
    ''' </summary>
    Private Sub frmListTrades_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' The active popup is recorded by its form name string, not by the instance.
        gstrActivePopupWin = "frmListTrades"
        If gblnSetBlankBankOfficeId Then
            ctlSearchControl.SelectedAccount = ""
        End If
        ' Activation reuses the GotFocus handler, so both paths end with the list focused.
        frmListTrades_GotFocus(sender, e)
    End Sub

    ''' <summary>The focus goes on to the list, its first row selected when none is.</summary>
    Private Sub frmListTrades_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ctlInheritedList.Focus()
        ' A row is selected only when the list has rows and none is selected yet; an existing
        ' selection is kept.
        If ctlInheritedList.GetItemCount > 0 AndAlso ctlInheritedList.SelectedItems.Count = 0 Then
            ctlInheritedList.SetFocusNSelection(0, True)
        End If
    End Sub

    ''' <summary>Runs after the close was cancelled: the book is hidden, its instance kept.</summary>
    Private Overloads Sub OnClosing()
        Me.Hide()
    End Sub

    ''' <summary>The status strip panels, left to right.</summary>
    Private Sub Initialize_CustomComponent()
        sbarStatusStrip.Items.Add(sbarTotal)
        sbarStatusStrip.Items.Add(sbarTotalBuy)
        sbarStatusStrip.Items.Add(sbarTotalBuyValue)
        sbarStatusStrip.Items.Add(sbarTotalSell)
        sbarStatusStrip.Items.Add(sbarTotalSellValue)
        sbarStatusStrip.Items.Add(sbpBuyAvgPrc)
        sbarStatusStrip.Items.Add(sbpSellAvgPrc)
        sbarStatusStrip.Items.Add(sbpValue)
        sbarStatusStrip.Items.Add(sbpVWAP)
    End Sub

End Class
