' Lists the user's auto-quote strategies from the local database and keeps each row current as
' order, trade and price messages arrive. The button handlers open frmQuoteOrderEntry dialogs in
' add, modify or view mode and subscribe to their events, so saves, status changes and refresh
' requests come back into SaveStrategyToDatabase, StrategyStatusChanged and FetchRecords.
' FetchRecords builds the name maps and, on first use, a ScreenSQL; FetchNSetData then pulls rows
' filtered by a where clause built from the search control and turns coded fields into text.
' AutoRefresh and UpdateLTP work on the shared gobjActiveStrategyCache, keyed by user, exchange,
' market and token, updating quantities, list cells, stored values and the last trade price. When
' a strategy's status changes, open or close messages for its token go out over the socket.
Imports LocalDb
Imports CommonDialog
Imports Utilities.UtilitiesHelper
Imports RecordSplitter
Imports Infrastructure
Imports System.ComponentModel
Imports System.Text
Imports System.Data.SqlClient
Imports GUI

Partial Class frmQuoteStrategies

#Region "Constants"
    ''' <summary>
    ''' Named field positions inside a delimited broadcast record; LastTradePrice at 8 is the same
    ''' position UpdateLTP reads the last trade price from.
    ''' </summary>
    Private Enum POSITION
        Exchange = 2
        Segment = 3
        CommonToken = 4
        NseToken = 5
        ZalvitroToken = 6
        LastTradePrice = 8
    End Enum

    ''' <summary>
    ''' Column positions of the strategy list. They are used both as sub-item indexes on
    ''' ctlInheritedList rows and as field indexes on RecordHelper records. Members after SchemeId
    ''' count up from 0, so Id is 32, and inserting a member shifts every later column.
    ''' </summary>
    Public Enum QuoteStrategyColumns As Integer
        SchemeId = 0
        StrategyName
        Status
        BackOfficeId
        UserId
        ProClient
        ExhangeString
        ExhangeId
        MarketString
        MarketId
        Token
        Symbol
        Series
        InstrumentName
        ExpiryDate
        StrikePrice
        OptionType
        Qty
        BuyPrice
        PriceDiff
        SellPrice
        Frequency
        NoOfRounds
        Duration
        Executed_Buy_Rounds
        Executed_Sell_Rounds
        Pending_Buy_Rounds
        Pending_Sell_Rounds
        Executed_Buy_Qty
        Executed_Sell_Qty
        Pending_Buy_Qty
        Pending_Sell_Qty
        Id
    End Enum
#End Region

#Region "Member Variables"
    ''' <summary>
    ''' Created on the first FetchRecords call and kept for the form's lifetime, so the where clause
    ''' is the only thing that changes between fetches.
    ''' </summary>
    Private mobjAutoQuoteStrategiesScreen As ScreenSQL
    ''' <summary>
    ''' Maps upper-cased order column names to record field positions. It is built once and handed
    ''' to the ScreenSQL object as its NameLocationMap.
    ''' </summary>
    Private mobjOrderNameLocationMap As Hashtable
    ''' <summary>
    ''' Maps upper-cased trade column names to record field positions; it is built once, alongside
    ''' the order map.
    ''' </summary>
    Private mobjTradeNameLocationMap As Hashtable
    Private mstrNameParameters(25) As String
    Private mstrValueParameters(25) As String
    ''' <summary>
    ''' Current search filters. Index 0 holds the exchange, 1 the account, 2 the symbol, 3 the
    ''' expiry and 4 the market. GetWhereClauseForLDB refreshes them and checkForFilter reads them,
    ''' so the filter check uses whatever the last where clause was built from.
    ''' </summary>
    Private mstrFilterParam(5) As String
    Private mobjDelegate As del_UpdateListView
    ''' <summary>
    ''' Holds the UpdateDB delegate only while UpdateVariables is invoking it; it is cleared again
    ''' in that method's Finally block.
    ''' </summary>
    Private mobjDBDelegate As del_UpdateListView
#End Region

    ''' <summary>
    ''' Raised by OrderSent, which relays the same event from every order entry dialog this form
    ''' opens, so a listener needs to subscribe only here.
    ''' </summary>
    Public Event ForceFullOrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)

    ''' <summary>
    ''' Signature shared by the delegates that receive a Strategy, such as the one UpdateVariables
    ''' uses to call UpdateDB.
    ''' </summary>
    Private Delegate Sub del_UpdateListView(ByVal pobjStrategy As Strategy)

#Region "Load And Show Form"
    ''' <summary>
    ''' Wires up the list and search control before the first fetch. Errors are only logged, so the
    ''' form still opens if any of these steps fails.
    ''' </summary>
    Private Sub frmQuoteStrategies_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_QUOTESTRATEGIES
            ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
            ShowDockableMsgPnl(Me, pnlSearch, "Strategy Search.", 3, pnlSearchResult, dockmanger)
            ' The list is told whether to fetch from the local database for this user and back
            ' office id.
            ctlInheritedList.FetchNSaveToLDB = FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId)
            ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
        Catch ex As Exception
            Logger.WriteLog("Error in QuoteStrategy Load." + ex.Message)
            Logger.WriteLog("Error in QuoteStrategy Load. StackTrace :- " + ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Button Click Events"
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Hides the form instead of closing it, matching the Closing handler, so the same instance
        ' and its cache-driven updates survive.
        Me.Visible = False
    End Sub

    ''' <summary>
    ''' Opens a fresh entry dialog in Add mode. Its four events are routed here, so a saved strategy
    ''' is written to the database, status changes reach the list and the dialog can ask for a
    ''' refetch.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim lobjOrderEntry As New frmQuoteOrderEntry()
        lobjOrderEntry.IsManulaEntry = False
        lobjOrderEntry.Mode = modMDI.enumBOLTOrderEntryMode.Add
        ' Handlers are added to a new dialog each time, so no handler is ever attached twice.
        AddHandler lobjOrderEntry.ForceFullOrderSent, AddressOf OrderSent
        AddHandler lobjOrderEntry.SaveStrategyDetails, AddressOf SaveStrategyToDatabase
        AddHandler lobjOrderEntry.StrategyStatusChanged, AddressOf StrategyStatusChanged
        AddHandler lobjOrderEntry.RefreshBook, AddressOf FetchRecords
        ' Exceptions thrown while the modal dialog runs are swallowed, which leaves this form
        ' usable.
        Try
            lobjOrderEntry.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows the first checked strategy read-only. When the strategy is running in the active
    ''' cache, its own entry form is reused so the view reflects the live object; otherwise a new
    ''' form is built from the list row.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        If ctlInheritedList.CheckedItems.Count > 0 Then
            Dim lobjStrategyDetails As New LDB.StrategyDetails
            Dim lstrKey As String
            Dim lobjStrategy As Strategy
            Dim lobjOrderEntry As frmQuoteOrderEntry

            ' The details are read from the list's checked row, not from the cache, so the view
            ' shows what is currently displayed.
            lobjStrategyDetails.PopulateObject(ctlInheritedList)
            lstrKey = GetSelectedKey()

            ' Indexing the cache with a missing key yields Nothing here, which sends control to
            ' the new-form branch below.
            lobjStrategy = CType(gobjActiveStrategyCache.Item(lstrKey), Strategy)

            If Not lobjStrategy Is Nothing Then
                lobjOrderEntry = lobjStrategy.OrderEntryForm

                If Not lobjOrderEntry Is Nothing Then
                    lobjOrderEntry.IsManulaEntry = False
                    lobjOrderEntry.Mode = 3 ' View
                    lobjOrderEntry.StrategyDetails = lobjStrategyDetails
                    ' The cached form may be shown many times. Removing the handler before adding
                    ' it keeps exactly one OrderSent subscription, so each order is relayed once.
                    RemoveHandler lobjOrderEntry.ForceFullOrderSent, AddressOf OrderSent
                    AddHandler lobjOrderEntry.ForceFullOrderSent, AddressOf OrderSent
                    Try
                        lobjOrderEntry.ShowDialog()
                    Catch ex As Exception

                    End Try
                Else
                    ' Reached when a cached strategy has no entry form; the user is told and
                    ' nothing opens.
                    CommonDialog.MyMessage.Show("Error while viewing the Stategy Details. Form Object Disposed.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.MB_ICONSTOP)
                End If
            Else
                ' A strategy that is not active gets a throwaway view form; only the order relay
                ' is wired, because a view cannot save or change status.
                lobjOrderEntry = New frmQuoteOrderEntry()
                lobjOrderEntry.IsManulaEntry = False
                lobjOrderEntry.Mode = 3 'VIEW
                lobjOrderEntry.StrategyDetails = lobjStrategyDetails
                AddHandler lobjOrderEntry.ForceFullOrderSent, AddressOf OrderSent
                Try
                    lobjOrderEntry.ShowDialog()
                Catch ex As Exception

                End Try
            End If
        Else
            CommonDialog.MyMessage.Show("Please select a Scheme to view its details.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.MB_ICONSTOP)
        End If
    End Sub

    ''' <summary>
    ''' Loads the day's strategy data for the logged-in user over the quote entry connection and
    ''' shows it in a modal summary form.
    ''' </summary>
    Private Sub btnDaySummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDaySummary.Click
        Dim lobjFrmDaySummary As New frmDaySummary()
        lobjFrmDaySummary.Data = LDB.AutoQuoteOrder.GetDaysStrategy(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId)
        lobjFrmDaySummary.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens a new entry dialog in Modify mode, filled from the first checked row. It is wired the
    ''' same way as Add, so saving, status changes and refreshes flow back to this form.
    ''' </summary>
    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
        If ctlInheritedList.CheckedItems.Count > 0 Then
            Dim lobjOrderEntry As New frmQuoteOrderEntry
            Dim lobjStartegyDetails As New LDB.StrategyDetails
            lobjStartegyDetails.PopulateObject(ctlInheritedList)
            lobjOrderEntry.IsManulaEntry = False
            lobjOrderEntry.Mode = modMDI.enumBOLTOrderEntryMode.Modify
            lobjOrderEntry.StrategyDetails = lobjStartegyDetails
            AddHandler lobjOrderEntry.ForceFullOrderSent, AddressOf OrderSent
            AddHandler lobjOrderEntry.SaveStrategyDetails, AddressOf SaveStrategyToDatabase
            AddHandler lobjOrderEntry.StrategyStatusChanged, AddressOf StrategyStatusChanged
            AddHandler lobjOrderEntry.RefreshBook, AddressOf FetchRecords
            Try
                lobjOrderEntry.ShowDialog()
            Catch ex As Exception

            End Try
        Else
            CommonDialog.MyMessage.Show("Please select a Strategy to Modify.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.MB_ICONSTOP)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the first checked strategy after a yes/no confirmation. A running instance is
    ''' stopped and removed from the active cache before the database row is dropped, so no thread
    ''' keeps trading on a strategy that no longer exists.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If ctlInheritedList.CheckedItems.Count > 0 Then
            If CommonDialog.MyMessage.Show("Are you sure; you want to delete the Strategy " + ctlInheritedList.CheckedItems(0).SubItems(QuoteStrategyColumns.StrategyName).Text, gstrMyTitle, Me.Text, CustomDialogButtons.MB_YESNO, CustomDialogIcons.MB_ICONWARNING) = CustomDialogResults.MB_BUTTON1_YES Then
                Dim lstrKey As String
                lstrKey = GetSelectedKey()
                Dim lobjStartegy As Strategy
                Dim llngStartegyId As String

                ' The first column of the row holds the strategy id that is passed to the database
                ' drop; it must be numeric for the CLng below.
                llngStartegyId = ctlInheritedList.CheckedItems(0).Text

                ' A strategy that never started has no cache entry; the database delete still runs
                ' for it.
                If gobjActiveStrategyCache.Contains(lstrKey) Then
                    lobjStartegy = CType(gobjActiveStrategyCache.Item(lstrKey), Strategy)
                    If Not lobjStartegy Is Nothing Then
                        ' The worker thread is stopped before the cache entry is removed, so
                        ' nothing left in the cache refers to a stopped strategy.
                        lobjStartegy.StopThread()
                        lobjStartegy = Nothing
                    End If
                    gobjActiveStrategyCache.Remove(lstrKey)
                End If
                If Not LDB.AutoQuoteOrder.DropStrategyForUser(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId, CLng(llngStartegyId)) Then
                    CommonDialog.MyMessage.Show("Failed to Remove Strategy from Database. ", gstrMyTitle, Me.Text, CustomDialogIcons.MB_ICONSTOP)
                Else
                    CommonDialog.MyMessage.Show("Strategy Successfully Deleted.", gstrMyTitle, Me.Text, CustomDialogIcons.MB_ICONSTOP)
                    ' Refetching on success drops the deleted row from the list.
                    FetchRecords()
                End If
            End If
        Else
            CommonDialog.MyMessage.Show("No Strategy selected for deletion.", gstrMyTitle, Me.Text, CustomDialogIcons.MB_ICONSTOP)
        End If
    End Sub

#End Region

#Region "Selection Changed Events"
    ''' <summary>
    ''' Builds the active-strategy cache key for the first checked row. Columns are found by name,
    ''' so the key still works if the list's column order changes. Returns an empty string when
    ''' nothing is checked, and throws if any of the four cells is not numeric.
    ''' </summary>
    Private Function GetSelectedKey() As String
        Dim llngUserId As Long
        Dim lintExchId, lintSelranexId As Short
        Dim lintUserIndex, lintExchIndex, lintSelranexIndex, lintTokenIndex As Integer
        Dim llngToken As Long
        Dim lstrKey As String = ""

        If ctlInheritedList.CheckedItems.Count > 0 Then
            lintUserIndex = ctlInheritedList.GetColumnIndex("UserId")
            lintExchIndex = ctlInheritedList.GetColumnIndex("ExchangeId")
            lintSelranexIndex = ctlInheritedList.GetColumnIndex("MarketId")
            lintTokenIndex = ctlInheritedList.GetColumnIndex("Token")
            llngUserId = CType(ctlInheritedList.CheckedItems(0).SubItems(lintUserIndex).Text, Long)
            lintExchId = CType(ctlInheritedList.CheckedItems(0).SubItems(lintExchIndex).Text, Short)
            lintSelranexId = CType(ctlInheritedList.CheckedItems(0).SubItems(lintSelranexIndex).Text, Short)
            llngToken = CType(ctlInheritedList.CheckedItems(0).SubItems(lintTokenIndex).Text, Long)

            lstrKey = GetKey(llngUserId, lintExchId, lintSelranexId, llngToken)
        End If
        Return lstrKey
    End Function

    ''' <summary>
    ''' Joins user, exchange, market and token with "^". For example, user 101, exchange 1, market 2
    ''' and token 3045 give "101^1^2^3045". UpdateVariables builds the same format inline, so both
    ''' must stay in step with how the cache is keyed.
    ''' </summary>
    Private Function GetKey(ByVal plngUserID As Long, ByVal pintExchangeId As Short, ByVal pintMarketId As Short, ByVal plngToken As Long) As String
        Dim lobjStrBuilder As New StringBuilder
        lobjStrBuilder.Append(plngUserID)
        lobjStrBuilder.Append("^")
        lobjStrBuilder.Append(pintExchangeId)
        lobjStrBuilder.Append("^")
        lobjStrBuilder.Append(pintMarketId)
        lobjStrBuilder.Append("^")
        lobjStrBuilder.Append(plngToken)
        Return lobjStrBuilder.ToString()
    End Function

#End Region

#Region "Data Fetch Methods"
    ''' <summary>
    ''' The Find button re-runs the whole fetch using the current search control values.
    ''' </summary>
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        FetchRecords()
    End Sub

    ''' <summary>
    ''' Locks on the form so a refetch cannot overlap another call that locks the form, such as
    ''' UpdateLTP. Fetching works only when a local-database flag is set; otherwise the user gets a
    ''' message. Exceptions are swallowed, but the cursor is always reset afterwards.
    ''' </summary>
    Private Sub FetchRecords()
        SyncLock Me

            Try
                ' Both maps are built only on the first call; later calls return at once.
                PopulateOrderNameLocationMapColl()
                PopulateTradeNameLocationMapColl()
                If gblnLDBAll = True OrElse gblnLDBSelf = True Then
                    If mobjAutoQuoteStrategiesScreen Is Nothing Then
                        mobjAutoQuoteStrategiesScreen = New ScreenSQL(gobjUtilityLoginDetails.UserId, CInt(Constants.ScreenConstants.SCREEN_LIST_QUOTESTRATEGIES), gobjSQLScreensConn, gobjUserScreenFieldsConn)
                        ' The screen object asks for its database connection through this event;
                        ' GetQuoteEntryDbConnection answers with the shared quote entry
                        ' connection.
                        AddHandler mobjAutoQuoteStrategiesScreen.GetDatabaseConnection, AddressOf GetQuoteEntryDbConnection
                        ' The order map must be set before any fetch, because the screen uses it
                        ' to locate fields by name.
                        mobjAutoQuoteStrategiesScreen.NameLocationMap = mobjOrderNameLocationMap
                        FetchNSetData()
                    End If
                    FetchNSetData()
                Else
                    CommonDialog.MyMessage.Show("Auto Quote Entry is only configured for LDB user.", gstrMyTitle, Me.Text, CustomDialogIcons.MB_ICONSTOP)
                End If
            Catch ex As Exception
            End Try
            Me.Cursor = Cursors.Default
        End SyncLock
    End Sub

    ''' <summary>
    ''' Runs the screen query with the current filters, takes the full result message and hands it
    ''' to the list after coded fields are turned into text. Failures are logged and leave the list
    ''' as it was.
    ''' </summary>
    Private Sub FetchNSetData()
        Dim lstrOldListMessage As String
        Dim lstrWhereClause As String = ""
        lstrOldListMessage = ""

        Try
            lstrWhereClause = GetWhereClauseForLDB()
            mobjAutoQuoteStrategiesScreen.ProcessHeaderData(lstrWhereClause, Nothing)
            lstrOldListMessage = mobjAutoQuoteStrategiesScreen.FullData
            ctlInheritedList.SetMessage(ChangeIdsToText(lstrOldListMessage))

        Catch ex As Exception
            Logger.WriteLog("Error in FetchNSetData. " + ex.Message)
            Logger.WriteLog("Error in FetchNSetData. StackTrace. :-" + ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites coded fields of each data record in place: expiry, frequency, pro/client flag and
    ''' status become display strings. Field 4 of record 0 gives the record count, and data records
    ''' start at index 5. For example, a count of 3 touches records 5, 6 and 7. Records whose first
    ''' field is blank are skipped. An exception stops the loop, and the partly converted helper is
    ''' still returned.
    ''' </summary>
    Private Function ChangeIdsToText(ByVal pstrListMessage As String) As RecordHelper
        Dim lobjRH As New RecordHelper(pstrListMessage)
        Dim lintIndex As Integer
        Dim lintRecordNo As Integer

        Try
            lintIndex = 0
            For lintRecordNo = 0 To CType(lobjRH.getField(0, 4), Double) - 1

                lintIndex = 5 + lintRecordNo

                If lobjRH.getField(lintIndex, 0).Trim.Length > 0 Then
                    ' The expiry text depends on the exchange and market ids, so both must still
                    ' be numeric here, before any other conversion on this record.
                    lobjRH.setField(lintIndex, QuoteStrategyColumns.ExpiryDate, gobjUtilitySQLScript.GetStringExpiryDate(CType(lobjRH.getField(lintIndex, QuoteStrategyColumns.ExhangeId), Integer), CType(lobjRH.getField(lintIndex, QuoteStrategyColumns.ExpiryDate), Long), lobjRH.getField(lintIndex, QuoteStrategyColumns.MarketId)))
                    lobjRH.setField(lintIndex, QuoteStrategyColumns.Frequency, frmQuoteOrderEntry.GetFrequecyString(CType(lobjRH.getField(lintIndex, QuoteStrategyColumns.Frequency), Integer)))
                    lobjRH.setField(lintIndex, QuoteStrategyColumns.ProClient, frmQuoteOrderEntry.IsProClient(CShort(lobjRH.getField(lintIndex, QuoteStrategyColumns.ProClient))))
                    lobjRH.setField(lintIndex, QuoteStrategyColumns.Status, frmQuoteOrderEntry.GetStatusString(lobjRH.getField(lintIndex, QuoteStrategyColumns.Status)))
                End If
            Next
        Catch ex As Exception
            Logger.WriteLog("Error in changeIds to Text in frmQuoteStrategies." + ex.Message)
            Logger.WriteLog("Error in changeIds to Text in frmQuoteStrategies.Stack Trace : - " + ex.StackTrace)
        End Try

        Return lobjRH
    End Function

    ''' <summary>
    ''' Builds a SQL where clause from the search control, joining the filters that are set with
    ''' AND. Single quotes in text filters are doubled. For example, exchange X plus symbol AB gives
    ''' "ExhangeString LIKE 'X' AND Symbol LIKE 'AB'". Returns an empty string when no filter is set
    ''' or an exception occurs. It also stores the filters in mstrFilterParam for checkForFilter.
    ''' </summary>
    Public Overridable Function GetWhereClauseForLDB(Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "") As String
        Dim lstrWhereClause As String
        Dim lobjStrBuilder As New StringBuilder

        Try
            mstrFilterParam(0) = ctlSearchControl.selectedExchange
            mstrFilterParam(4) = ctlSearchControl.selectedMarket
            mstrFilterParam(1) = ctlSearchControl.SelectedAccount
            mstrFilterParam(2) = ctlSearchControl.SelectedSymbol
            mstrFilterParam(3) = ctlSearchControl.SelectedLongExpiryDate

            If mstrFilterParam(0) IsNot Nothing AndAlso mstrFilterParam(0).Trim.Length > 0 Then
                lobjStrBuilder.Append("ExhangeString")
                lobjStrBuilder.Append(" LIKE '")
                lobjStrBuilder.Append(mstrFilterParam(0).Trim.Replace("'", "''") & "'")
            End If

            If mstrFilterParam(4) IsNot Nothing AndAlso mstrFilterParam(4).Trim.Length > 0 Then
                If lobjStrBuilder.Length > 0 Then lobjStrBuilder.Append(" AND ")
                lobjStrBuilder.Append("MarketString")
                lobjStrBuilder.Append(" LIKE '")
                lobjStrBuilder.Append(mstrFilterParam(4).Trim.Replace("'", "''") & "'")
            End If

            If mstrFilterParam(1) IsNot Nothing AndAlso mstrFilterParam(1).Trim.Length > 0 Then
                If lobjStrBuilder.Length > 0 Then lobjStrBuilder.Append(" AND ")
                ' The account filter is put in parentheses with an OR, so rows whose
                ' User_For_Strategy is the literal BROKER also match, and the OR does not bind to
                ' the other AND terms.
                lobjStrBuilder.Append("( User_For_Strategy")
                lobjStrBuilder.Append(" LIKE '")
                lobjStrBuilder.Append(mstrFilterParam(1).Trim.Replace("'", "''") & "'")
                lobjStrBuilder.Append(" OR ")
                lobjStrBuilder.Append("User_For_Strategy")
                lobjStrBuilder.Append(" LIKE 'BROKER' )")
            End If

            If mstrFilterParam(2) IsNot Nothing AndAlso mstrFilterParam(2).Trim.Length > 0 Then
                If lobjStrBuilder.Length > 0 Then lobjStrBuilder.Append(" AND ")
                lobjStrBuilder.Append("Symbol")
                lobjStrBuilder.Append(" LIKE '")
                lobjStrBuilder.Append(mstrFilterParam(2).Trim.Replace("'", "''") & "'")
            End If

            ' Expiry is added only when it parses to a number above zero, and it is compared with
            ' = rather than LIKE, so it is written without quotes.
            If mstrFilterParam(3) IsNot Nothing AndAlso mstrFilterParam(3).Trim.Length > 0 AndAlso Val(mstrFilterParam(3)) > 0 Then
                If lobjStrBuilder.Length > 0 Then lobjStrBuilder.Append(" AND ")
                lobjStrBuilder.Append("Expiry_Dt")
                lobjStrBuilder.Append(" = ")
                lobjStrBuilder.Append(mstrFilterParam(3))
            End If

            lstrWhereClause = lobjStrBuilder.ToString
        Catch ex As Exception
            lstrWhereClause = ""
        End Try
        Return lstrWhereClause
    End Function

    ''' <summary>
    ''' Tests one streamed record against the stored filters and returns True unless a set filter
    ''' does not match. An exchange or market filter of "ALL" matches anything. Order-stream records
    ''' read account, symbol and expiry from fields 53, 55 and 57, with symbol as an upper-cased
    ''' substring match. Other records use fields 17 or 32, 36 and 38. If an exception is caught,
    ''' the function ends without a Return and so yields False.
    ''' </summary>
    Private Function checkForFilter(ByVal pobjRecordHelper As RecordHelper) As Boolean
        Dim blnReturnValue As Boolean = True
        Try
            Dim strMessageType As String = pobjRecordHelper.getField(0, 0).Trim
            ' Only filter with filter conditions if the message is Header Data message.
            If String.Compare(strMessageType, Constants.MessageIdentifiers.MESSAGE_ORDER_STREAM) = 0 Then
                If mstrFilterParam(0) IsNot Nothing AndAlso mstrFilterParam(0).Trim.Length > 0 Then
                    If ((UCase(mstrFilterParam(0)) <> "ALL") AndAlso pobjRecordHelper.getField(0, 3).Trim.ToUpper <> mstrFilterParam(0).Trim.ToUpper) Then
                        blnReturnValue = False
                    End If
                End If
                If mstrFilterParam(4) IsNot Nothing AndAlso mstrFilterParam(4).Trim.Length > 0 Then

                    If ((UCase(mstrFilterParam(4)) <> "ALL") AndAlso pobjRecordHelper.getField(0, 4).Trim.ToUpper <> mstrFilterParam(4).Trim.ToUpper) Then
                        blnReturnValue = False
                    End If
                End If
                If mstrFilterParam(1) IsNot Nothing AndAlso mstrFilterParam(1).Trim.Length > 0 Then
                    If pobjRecordHelper.getField(0, 53).Trim.ToUpper <> mstrFilterParam(1).Trim.ToUpper Then
                        blnReturnValue = False
                    End If
                End If
                If mstrFilterParam(2) IsNot Nothing AndAlso mstrFilterParam(2).Trim.Length > 0 Then
                    If pobjRecordHelper.getField(0, 55).Trim.ToUpper.IndexOf(mstrFilterParam(2).Trim.ToUpper) = -1 Then
                        blnReturnValue = False
                    End If
                End If
                If mstrFilterParam(3) IsNot Nothing AndAlso mstrFilterParam(3).Trim.Length > 0 Then
                    If pobjRecordHelper.getField(0, 57).Trim.ToUpper <> mstrFilterParam(3).Trim.ToUpper Then
                        blnReturnValue = False
                    End If
                End If
            Else
                If mstrFilterParam(0) IsNot Nothing AndAlso mstrFilterParam(0).Length > 0 Then
                    If ((UCase(mstrFilterParam(0)) <> "ALL") AndAlso pobjRecordHelper.getField(0, 3).Trim.ToUpper <> mstrFilterParam(0).Trim.ToUpper) Then
                        blnReturnValue = False
                    End If
                End If
                If mstrFilterParam(4) IsNot Nothing AndAlso mstrFilterParam(4).Trim.Length > 0 Then

                    If ((UCase(mstrFilterParam(4)) <> "ALL") AndAlso pobjRecordHelper.getField(0, 4).Trim.ToUpper <> mstrFilterParam(4).Trim.ToUpper) Then
                        blnReturnValue = False
                    End If
                End If
                ' In non-order records, field 32 values OWN, BROKER or PRO send the account
                ' comparison to field 17; any other value in field 32 is itself compared with the
                ' account filter.
                If pobjRecordHelper.getField(0, 32).Trim.ToUpper = "OWN" OrElse pobjRecordHelper.getField(0, 32).Trim.ToUpper = "BROKER" OrElse pobjRecordHelper.getField(0, 32).Trim.ToUpper = "PRO" Then
                    If mstrFilterParam(1) IsNot Nothing AndAlso mstrFilterParam(1).Trim.Length > 0 Then
                        If pobjRecordHelper.getField(0, 17).Trim.ToUpper <> mstrFilterParam(1).Trim.ToUpper Then
                            blnReturnValue = False
                        End If
                    End If
                Else
                    If mstrFilterParam(1) IsNot Nothing AndAlso mstrFilterParam(1).Trim.Length > 0 Then
                        If pobjRecordHelper.getField(0, 32).Trim.ToUpper <> mstrFilterParam(1).Trim.ToUpper Then
                            blnReturnValue = False
                        End If
                    End If
                End If
                If mstrFilterParam(2) IsNot Nothing AndAlso mstrFilterParam(2).Length > 0 Then
                    ' In this branch the symbol test is a case-sensitive substring match, unlike
                    ' the upper-cased match used for order-stream records.
                    If pobjRecordHelper.getField(0, 36).Trim.IndexOf(mstrFilterParam(2)) = -1 Then
                        blnReturnValue = False
                    End If
                End If
                If mstrFilterParam(3) IsNot Nothing AndAlso mstrFilterParam(3).Length > 0 Then
                    If pobjRecordHelper.getField(0, 38).Trim.ToUpper <> mstrFilterParam(3).Trim.ToUpper Then
                        blnReturnValue = False
                    End If
                End If
            End If

            Return blnReturnValue
        Catch ex As Exception

        End Try


    End Function

    ''' <summary>
    ''' Cancels the close and hides the form, so the single instance keeps receiving AutoRefresh and
    ''' price updates while out of sight.
    ''' </summary>
    Private Sub frmQuoteStrategies_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Me.Visible = False
        e.Cancel = True
    End Sub
#End Region

#Region "DataBase Functions"
    ''' <summary>
    ''' Callback for the screen object's connection request. When the shared quote entry connection
    ''' is missing or not open, the reference is dropped and a user-specific transaction database is
    ''' opened into the same global; the result is returned ByRef.
    ''' </summary>
    Private Sub GetQuoteEntryDbConnection(ByRef pobjDatabaseConn As System.Data.SqlClient.SqlConnection, ByVal pintScreenId As Integer)
        If (gobjQuoteEntryConn Is Nothing) OrElse (gobjQuoteEntryConn.State <> ConnectionState.Open) Then
            If gobjQuoteEntryConn IsNot Nothing Then
                gobjQuoteEntryConn = Nothing
            End If
            Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, "")
        End If

        pobjDatabaseConn = gobjQuoteEntryConn
    End Sub

#End Region

#Region "Populate Maps"
    ''' <summary>
    ''' Fills the order name map once, keyed by upper-cased column names. Some names map to -1, and
    ''' "User" and "Client Id" share position 53. Calling it again after the map exists does
    ''' nothing, which stops Hashtable.Add from throwing on duplicate keys.
    ''' </summary>
    Private Sub PopulateOrderNameLocationMapColl()
        If mobjOrderNameLocationMap Is Nothing Then
            mobjOrderNameLocationMap = New System.Collections.Hashtable
            mobjOrderNameLocationMap.Add("OEID", 2)
            mobjOrderNameLocationMap.Add("Exch".ToUpper, 3)
            mobjOrderNameLocationMap.Add("Segment".ToUpper, 4)
            mobjOrderNameLocationMap.Add("OENToken".ToUpper, -1)
            mobjOrderNameLocationMap.Add("OEUseToken".ToUpper, -1)
            mobjOrderNameLocationMap.Add("OEToken".ToUpper, 5)
            mobjOrderNameLocationMap.Add("Inst Type".ToUpper, 54)
            mobjOrderNameLocationMap.Add("Symbol".ToUpper, 55)
            mobjOrderNameLocationMap.Add("Ser".ToUpper, 56)
            mobjOrderNameLocationMap.Add("Expiry Dt".ToUpper, 57)
            mobjOrderNameLocationMap.Add("Strike Price".ToUpper, 58)
            mobjOrderNameLocationMap.Add("OEOptionType".ToUpper, 59)
            mobjOrderNameLocationMap.Add("Time".ToUpper, 67)
            mobjOrderNameLocationMap.Add("OETransactionCode".ToUpper, 1)
            mobjOrderNameLocationMap.Add("OEErrorCode".ToUpper, 7)
            mobjOrderNameLocationMap.Add("User".ToUpper, 53)
            mobjOrderNameLocationMap.Add("Client Id".ToUpper, 53)
            mobjOrderNameLocationMap.Add("Submit Status".ToUpper, -1)
            mobjOrderNameLocationMap.Add("Ex. Order No".ToUpper, 8)
            mobjOrderNameLocationMap.Add("Book".ToUpper, 9)
            mobjOrderNameLocationMap.Add("Buy/Sell".ToUpper, 60)
            mobjOrderNameLocationMap.Add("Qty".ToUpper, 10)
            mobjOrderNameLocationMap.Add("Pending Qty".ToUpper, 11)
            mobjOrderNameLocationMap.Add("D Qty".ToUpper, 12)
            mobjOrderNameLocationMap.Add("Disc. Qty. Rem".ToUpper, 13)
            mobjOrderNameLocationMap.Add("OEMinimumVolume".ToUpper, -1)
            mobjOrderNameLocationMap.Add("OEVolumeFilledToday".ToUpper, 14)
            mobjOrderNameLocationMap.Add("Price".ToUpper, 15)
            mobjOrderNameLocationMap.Add("Trg Price".ToUpper, 16)
            mobjOrderNameLocationMap.Add("Broker".ToUpper, 18)
            mobjOrderNameLocationMap.Add("Trader".ToUpper, 19)
            mobjOrderNameLocationMap.Add("Branch".ToUpper, 20)
            mobjOrderNameLocationMap.Add("Internal Ref. No.".ToUpper, 61)
            mobjOrderNameLocationMap.Add("Entry Date Time".ToUpper, 68)
            mobjOrderNameLocationMap.Add("Last Modified".ToUpper, 69)
            mobjOrderNameLocationMap.Add("OEReasonCode".ToUpper, 26)
            mobjOrderNameLocationMap.Add("OEAuctionNumber".ToUpper, 62)
            mobjOrderNameLocationMap.Add("OEGoodTillDate".ToUpper, 27)
            mobjOrderNameLocationMap.Add("OESettlor".ToUpper, 63)
            mobjOrderNameLocationMap.Add("Pro Cli".ToUpper, 28)
            mobjOrderNameLocationMap.Add("User/Admin".ToUpper, 30)
            mobjOrderNameLocationMap.Add("Reason".ToUpper, 31)
            mobjOrderNameLocationMap.Add("Status".ToUpper, 32)
            mobjOrderNameLocationMap.Add("Intra/Delv".ToUpper, 70)
            mobjOrderNameLocationMap.Add("Avg Trade Price".ToUpper, -1)
            mobjOrderNameLocationMap.Add("GTD/GTC".ToUpper, 65)
            mobjOrderNameLocationMap.Add("Use Retn".ToUpper, 66)
            mobjOrderNameLocationMap.Add("Value".ToUpper, 64)
        End If
    End Sub

    ''' <summary>
    ''' Fills the trade name map once with the same pattern. Both "TRID" and "Internal Ref. No."
    ''' point at position 2, and several names map to -1.
    ''' </summary>
    Private Sub PopulateTradeNameLocationMapColl()
        If mobjTradeNameLocationMap Is Nothing Then
            mobjTradeNameLocationMap = New System.Collections.Hashtable

            mobjTradeNameLocationMap.Add("TRID".ToUpper, 2)
            mobjTradeNameLocationMap.Add("N Token".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Use Token".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Token".ToUpper, 5)
            mobjTradeNameLocationMap.Add("Inst Type".ToUpper, 35)
            mobjTradeNameLocationMap.Add("Symbol".ToUpper, 36)
            mobjTradeNameLocationMap.Add("Series".ToUpper, 37)
            mobjTradeNameLocationMap.Add("Strike Price".ToUpper, 39)
            mobjTradeNameLocationMap.Add("Option Type".ToUpper, 40)
            mobjTradeNameLocationMap.Add("Exch".ToUpper, 3)
            mobjTradeNameLocationMap.Add("Segment".ToUpper, 4)
            mobjTradeNameLocationMap.Add("LogTime".ToUpper, 45)
            mobjTradeNameLocationMap.Add("Trd No.".ToUpper, 8)
            mobjTradeNameLocationMap.Add("ClientId".ToUpper, 32)
            mobjTradeNameLocationMap.Add("Buy/Sell".ToUpper, 41)
            mobjTradeNameLocationMap.Add("Qty".ToUpper, 9)
            mobjTradeNameLocationMap.Add("Price".ToUpper, 10)
            mobjTradeNameLocationMap.Add("ORD. NO", 11) 'ToUpper is not used for this column as this value can never be entered by the user. Its an automated number for the order.
            mobjTradeNameLocationMap.Add("Broker".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Trader".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Branch Id".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Time".ToUpper, 46)
            mobjTradeNameLocationMap.Add("Intra/Delv".ToUpper, 42)
            mobjTradeNameLocationMap.Add("Value".ToUpper, 43)
            mobjTradeNameLocationMap.Add("USER/ADMIN".ToUpper, 17)
            mobjTradeNameLocationMap.Add("Internal Ref. No.".ToUpper, 2)
            mobjTradeNameLocationMap.Add("Remarks".ToUpper, 24)
            mobjTradeNameLocationMap.Add("Expiry Dt".ToUpper, 38)
            mobjTradeNameLocationMap.Add("Avg Trade Price".ToUpper, -1)
            mobjTradeNameLocationMap.Add("MarketLot".ToUpper, 44)
        End If
    End Sub
#End Region

#Region "Callback Functions On Order/ExecutionReport Stream"
    ''' <summary>
    ''' Relays an order entry dialog's order to this form's own subscribers, unchanged.
    ''' </summary>
    Private Sub OrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        RaiseEvent ForceFullOrderSent(pstrMessage, pstrBuySellIndicator)
    End Sub
#End Region

#Region "Methods to be called on order entry form events"
    Private Sub SaveStrategyToDatabase(ByRef pobjStrategyDetails As LDB.StrategyDetails, ByRef pstrErrorMessage As String, ByVal plngStrategyId As Long)
        ' Locks the shared connection so writes through it run one at a time. When the call
        ' throws, the error text is returned in pstrErrorMessage.
        SyncLock gobjQuoteEntryConn
            Try
                LDB.AutoQuoteOrder.SaveStrategyToDatabase(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId, pobjStrategyDetails, pstrErrorMessage, plngStrategyId)
            Catch ex As Exception
                pstrErrorMessage = ex.Message
            End Try
        End SyncLock
    End Sub
#End Region

#Region "Update Process of Strategy ListView"
    ''' <summary>
    ''' Entry point for order and trade stream records. Under a lock on the active strategy cache it
    ''' pulls exchange, market, token, ids, side and quantity from stream-specific field positions,
    ''' then passes them to UpdateVariables. Nothing happens while the cache is empty. Side text
    ''' other than BUY is treated as sell.
    ''' </summary>
    Public Sub AutoRefresh(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        SyncLock gobjActiveStrategyCache
            Try
                If Not gobjActiveStrategyCache Is Nothing AndAlso gobjActiveStrategyCache.Count > 0 Then
                    Dim strMessageType As String = ""
                    Dim strExchangeId As String = ""
                    Dim strMarketId As String = ""
                    Dim strBackOfficeId As String = ""
                    Dim strUserId As String = ""
                    Dim strBuySell As String = ""
                    Dim strToken As String = ""
                    Dim strPendingQty As String = ""

                    strMessageType = pobjRecordHelper.getField(0, 0)
                    If String.Compare(strMessageType, Constants.MessageIdentifiers.MESSAGE_ORDER_STREAM) = 0 Then
                        strExchangeId = gobjUtilityEMS.GetExchangeId(pobjRecordHelper.getField(0, 3).Trim)
                        ' The market id comes from the segment id together with the instrument
                        ' name in field 54.
                        strMarketId = gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, 4).Trim), pobjRecordHelper.getField(0, 54).Trim)
                        ' CLng checks that the token is numeric, and the value is then stored back
                        ' as text, like the user id and quantity below.
                        strToken = CLng(pobjRecordHelper.getField(0, 5).Trim)
                        strBackOfficeId = pobjRecordHelper.getField(0, 53).Trim
                        strUserId = CLng((pobjRecordHelper.getField(0, 52).Trim))
                        strBuySell = pobjRecordHelper.getField(0, 60).Trim
                        If strBuySell.Trim.ToUpper = "BUY" Then
                            strBuySell = General.BUY_VALUE
                        Else
                            strBuySell = General.SELL_VALUE
                        End If
                        ' For order records the quantity read here is later ignored by
                        ' UpdateVariables, which changes quantities only on trades.
                        strPendingQty = CLng(pobjRecordHelper.getField(0, 10).Trim)

                    ElseIf String.Compare(strMessageType, Constants.MessageIdentifiers.MESSAGE_TRADE_STREAM) = 0 Then

                        strExchangeId = gobjUtilityEMS.GetExchangeId(pobjRecordHelper.getField(0, 3).Trim)
                        ' Exchange id 1 always uses market 1; other exchanges work out the market
                        ' from segment and instrument name, the same way as order records.
                        If CDbl(strExchangeId) = 1 Then
                            strMarketId = 1
                        Else
                            strMarketId = gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, 4).Trim), pobjRecordHelper.getField(0, 35).Trim)
                        End If
                        strToken = CLng(pobjRecordHelper.getField(0, 5).Trim)
                        strBackOfficeId = pobjRecordHelper.getField(0, 32).Trim
                        strUserId = CLng(pobjRecordHelper.getField(0, 31).Trim)
                        strBuySell = pobjRecordHelper.getField(0, 41).Trim
                        If strBuySell.Trim.ToUpper = "BUY" Then
                            strBuySell = General.BUY_VALUE
                        Else
                            strBuySell = General.SELL_VALUE
                        End If
                        ' For trades, field 9 is the traded quantity that UpdateVariables moves
                        ' from pending to executed.
                        strPendingQty = CLng(pobjRecordHelper.getField(0, 9).Trim)
                    End If

                    ' Update the controls
                    UpdateVariables(strExchangeId, strMarketId, strToken, strBackOfficeId, strUserId, strBuySell, strMessageType, strPendingQty)
                End If
            Catch ex As Exception
                Logger.WriteLog(" Error in AutoRefresh QuoteEntry. " + ex.Message)
                Logger.WriteLog(" Error in AutoRefresh QuoteEntry. StackTrace : - " + ex.StackTrace)
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Looks up the strategy with the same "^"-joined key format as GetKey. For trade records it
    ''' moves the quantity from pending to executed on the side's summary. For example, pending 100
    ''' and executed 0 with a trade of 40 give pending 60 and executed 40. The list row is then
    ''' refreshed and the values are written to the database. Unknown keys are ignored.
    ''' </summary>
    Private Sub UpdateVariables(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal plngToken As Long, ByVal pstrBackOfficeId As String, ByVal plngUserId As Long, ByVal pintBuyOrSell As Integer, ByVal pstrMessageType As String, ByVal plngQty As Long)
        Dim lobjStrBuilder As New StringBuilder
        Dim lobjCurrentSummary As CurrentSummary
        Dim lobjStrategy As Strategy
        Dim lstrKey As String

        lobjStrBuilder.Append(plngUserId)
        lobjStrBuilder.Append("^")
        lobjStrBuilder.Append(pintExchangeId)
        lobjStrBuilder.Append("^")
        lobjStrBuilder.Append(pintMarketId)
        lobjStrBuilder.Append("^")
        lobjStrBuilder.Append(plngToken)

        lstrKey = lobjStrBuilder.ToString()
        lobjStrategy = CType(gobjActiveStrategyCache.Item(lstrKey), Strategy)
        If Not lobjStrategy Is Nothing Then
            ' Each strategy keeps one current summary per side, selected by the buy or sell value.
            lobjCurrentSummary = lobjStrategy.CurrentSummary(CShort(pintBuyOrSell))
            If String.Compare(pstrMessageType, Constants.MessageIdentifiers.MESSAGE_ORDER_STREAM) = 0 Then
                'Do Nothing as updating pending and completed qty only on Trade stream
            ElseIf String.Compare(pstrMessageType, Constants.MessageIdentifiers.MESSAGE_TRADE_STREAM) = 0 Then
                lobjCurrentSummary.ExecutedQty = lobjCurrentSummary.ExecutedQty + plngQty
                lobjCurrentSummary.PendingQty = lobjCurrentSummary.PendingQty - plngQty
            End If

            ' The list row is redrawn before the database write, so the screen updates even if the
            ' write fails.
            UpdateControls(lobjStrategy)
            Try
                mobjDBDelegate = New del_UpdateListView(AddressOf UpdateDB)
                ' Invoke on the delegate runs UpdateDB synchronously on this thread, while the
                ' cache lock from AutoRefresh is still held.
                mobjDBDelegate.Invoke(lobjStrategy)
            Catch ex As Exception
                Logger.WriteLog("Error while calling Update Db in frmQuoteStrategies" + ex.Message)
            Finally
                mobjDBDelegate = Nothing
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Saves the strategy's current details through the shared connection. The error text from the
    ''' call and any exception are both discarded, so a failed write leaves only the in-memory
    ''' values changed.
    ''' </summary>
    Private Sub UpdateDB(ByVal pobjStrategy As Strategy)
        Try
            Dim lstrErrorMessage As String = ""
            LDB.AutoQuoteOrder.UpdateStategyValues(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId, pobjStrategy.StrategyDetails, lstrErrorMessage)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies executed and pending quantities and rounds for both sides onto the row whose first
    ''' column equals the strategy id. Rows with a blank first column are skipped, and only the
    ''' first match is updated. The lock on the list control keeps this from interleaving with other
    ''' updates that lock the list.
    ''' </summary>
    Public Sub UpdateControls(ByVal pobjStrategy As Strategy)
        SyncLock ctlInheritedList
            Dim lintRowCount As Integer
            Try
                For lintRowCount = 0 To ctlInheritedList.Items.Count - 1
                    If ctlInheritedList.Items(lintRowCount).Text.Trim.Length > 0 AndAlso CDbl(ctlInheritedList.Items(lintRowCount).Text.Trim) = pobjStrategy.StrategyDetails.Strategy_Id Then
                        ctlInheritedList.Items(lintRowCount).SubItems(QuoteStrategyColumns.Executed_Buy_Qty).Text = pobjStrategy.ExecutedQty(CShort(Constants.General.BUY_VALUE))
                        ctlInheritedList.Items(lintRowCount).SubItems(QuoteStrategyColumns.Executed_Sell_Qty).Text = pobjStrategy.ExecutedQty(CShort(Constants.General.SELL_VALUE))

                        ctlInheritedList.Items(lintRowCount).SubItems(QuoteStrategyColumns.Executed_Buy_Rounds).Text = pobjStrategy.ExecutedRounds(CShort(Constants.General.BUY_VALUE))
                        ctlInheritedList.Items(lintRowCount).SubItems(QuoteStrategyColumns.Executed_Sell_Rounds).Text = pobjStrategy.ExecutedRounds(CShort(Constants.General.SELL_VALUE))

                        ctlInheritedList.Items(lintRowCount).SubItems(QuoteStrategyColumns.Pending_Buy_Qty).Text = pobjStrategy.PendingQty(CShort(Constants.General.BUY_VALUE))
                        ctlInheritedList.Items(lintRowCount).SubItems(QuoteStrategyColumns.Pending_Sell_Qty).Text = pobjStrategy.PendingQty(CShort(Constants.General.SELL_VALUE))

                        ctlInheritedList.Items(lintRowCount).SubItems(QuoteStrategyColumns.Pending_Buy_Rounds).Text = pobjStrategy.PendingRounds(CShort(Constants.General.BUY_VALUE))
                        ctlInheritedList.Items(lintRowCount).SubItems(QuoteStrategyColumns.Pending_Sell_Rounds).Text = pobjStrategy.PendingRounds(CShort(Constants.General.SELL_VALUE))
                        Exit For
                    End If
                Next
            Catch ex As Exception
                Logger.WriteLog("Error in UpdateControls." + ex.Message)
                Logger.WriteLog("Error in UpdateControls. StackTrace : - " + ex.StackTrace)
            End Try
        End SyncLock
    End Sub
#End Region

#Region "Methods For handling status change in Update Strategy Form"
    ''' <summary>
    ''' Runs when an entry dialog reports a status change for a strategy shown in the list. It first
    ''' persists the change, either updating the status by id or inserting a full image when
    ''' pblnInsertNew is set. It then updates the row's cells that differ, and sends open or close
    ''' messages when the status text changed. Strategies with no matching row are ignored.
    ''' </summary>
    Private Sub StrategyStatusChanged(ByVal pobjStrategyDetails As LDB.StrategyDetails, ByVal pblnInsertNew As Boolean)

        Dim lintRowCount As Integer
        Dim lobjStrategy As Strategy = Nothing
        Dim lobjNewStrategyDetails As LDB.StrategyDetails = Nothing
        For lintRowCount = 0 To ctlInheritedList.Items.Count - 1
            If ctlInheritedList.Items(lintRowCount).Text.Trim.Length > 0 AndAlso CDbl(ctlInheritedList.Items(lintRowCount).Text.Trim) = pobjStrategyDetails.Strategy_Id Then
                If pblnInsertNew = False Then
                    LDB.AutoQuoteOrder.ChangeStrategyStatus(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId, pobjStrategyDetails.Id, frmQuoteOrderEntry.GetStatusID(pobjStrategyDetails.Status))
                Else
                    LDB.AutoQuoteOrder.InsertStrategyImage(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId, pobjStrategyDetails)
                End If
                If ctlInheritedList.Items(lintRowCount).SubItems(QuoteStrategyColumns.Status).Text <> pobjStrategyDetails.Status Then
                    ctlInheritedList.Items(lintRowCount).SubItems(QuoteStrategyColumns.Status).Text = pobjStrategyDetails.Status
                    ' Only a new record whose status id is "R" sends an open message; status id
                    ' "I" sends a close message whether or not the record is new. Both happen only
                    ' when the displayed status actually changed.
                    If pblnInsertNew AndAlso frmQuoteOrderEntry.GetStatusID(pobjStrategyDetails.Status) = "R" Then
                        SendOpenMsgForNewRecord(pobjStrategyDetails.Token_Key)
                    ElseIf frmQuoteOrderEntry.GetStatusID(pobjStrategyDetails.Status) = "I" Then
                        SendCloseMessage(pobjStrategyDetails.Token_Key)
                    End If
                End If

                ' Each cell is parsed with CDbl before comparing, so a blank or non-numeric cell
                ' throws here. The exception goes back to the raising dialog, and the cells after
                ' it are not updated.
                If CDbl(ctlInheritedList.Items(lintRowCount).SubItems(QuoteStrategyColumns.BuyPrice).Text) <> pobjStrategyDetails.Buy_Price_lmt Then
                    ctlInheritedList.Items(lintRowCount).SubItems(QuoteStrategyColumns.BuyPrice).Text = pobjStrategyDetails.Buy_Price_lmt
                End If

                If CDbl(ctlInheritedList.Items(lintRowCount).SubItems(QuoteStrategyColumns.SellPrice).Text) <> pobjStrategyDetails.Sell_Price_lmt Then
                    ctlInheritedList.Items(lintRowCount).SubItems(QuoteStrategyColumns.SellPrice).Text = pobjStrategyDetails.Sell_Price_lmt
                End If

                If CDbl(ctlInheritedList.Items(lintRowCount).SubItems(QuoteStrategyColumns.Qty).Text) <> pobjStrategyDetails.Qty Then
                    ctlInheritedList.Items(lintRowCount).SubItems(QuoteStrategyColumns.Qty).Text = pobjStrategyDetails.Qty
                End If

                ' Duration is updated only when positive and is shown divided by 10000. For
                ' example, 150000 is displayed as 15.
                If CDbl(ctlInheritedList.Items(lintRowCount).SubItems(QuoteStrategyColumns.Duration).Text) <> pobjStrategyDetails.Duration_In_Min AndAlso pobjStrategyDetails.Duration_In_Min > 0 Then
                    ctlInheritedList.Items(lintRowCount).SubItems(QuoteStrategyColumns.Duration).Text = pobjStrategyDetails.Duration_In_Min / 10000
                End If

                If CDbl(ctlInheritedList.Items(lintRowCount).SubItems(QuoteStrategyColumns.NoOfRounds).Text) <> pobjStrategyDetails.No_of_Rounds Then
                    ctlInheritedList.Items(lintRowCount).SubItems(QuoteStrategyColumns.NoOfRounds).Text = pobjStrategyDetails.No_of_Rounds
                End If

                If CDbl(ctlInheritedList.Items(lintRowCount).SubItems(QuoteStrategyColumns.Id).Text) <> pobjStrategyDetails.Id Then
                    ctlInheritedList.Items(lintRowCount).SubItems(QuoteStrategyColumns.Id).Text = pobjStrategyDetails.Id
                End If
                Exit For
            End If
        Next
    End Sub
#End Region

#Region "Send Open/Close messages"
    ''' <summary>
    ''' Shared list of tokens that is created on first read. SendCloseMessage removes a token from
    ''' it after a close message is sent.
    ''' </summary>
    Private Shared mobjTokenColl As ArrayList
    Public Shared Property TokenColl() As ArrayList
        Get
            If mobjTokenColl Is Nothing Then
                mobjTokenColl = New ArrayList
            End If

            Return mobjTokenColl
        End Get

        Set(ByVal Value As ArrayList)
            ' The setter creates a list first, but the assigned value then replaces it, so the
            ' field ends up holding whatever was passed in, Nothing included.
            If mobjTokenColl Is Nothing Then
                mobjTokenColl = New ArrayList
            End If

            mobjTokenColl = Value
        End Set
    End Property

    ''' <summary>
    ''' Converts the strategy's token key to the market-by-price key format and sends an open
    ''' request for it over the socket. Failures are logged with the converted key, because pstrKey
    ''' is reassigned before the send.
    ''' </summary>
    Private Sub SendOpenMsgForNewRecord(ByVal pstrKey As String)
        Dim lstrMessage As String
        Try
            pstrKey = GetMBPFormatKeyFrom_TEM_Key(pstrKey)
            lstrMessage = GetMBPMessageString(MBPMessageCalledFrom.QuoteEntry, True, pstrKey)
            SendMessagesOverSocket(lstrMessage)
        Catch ex As Exception
            Logger.WriteLog(" Error in SendOpenMsgForNewRecord. Key --> " + pstrKey)
            Logger.WriteLog(" Error in SendOpenMsgForNewRecord " + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Converts the key, sends a close request, and then removes the original, unconverted key from
    ''' the shared token list. If sending throws, the key stays in the list and the error is logged.
    ''' </summary>
    Public Sub SendCloseMessage(ByVal pstrKey As String)
        Dim lstrMessage As String
        Dim lstrMBPKey As String

        Try

            lstrMBPKey = GetMBPFormatKeyFrom_TEM_Key(pstrKey)
            lstrMessage = GetMBPMessageString(MBPMessageCalledFrom.QuoteEntry, False, lstrMBPKey)

            SendMessagesOverSocket(lstrMessage)
            mobjTokenColl.Remove(pstrKey)
        Catch ex As Exception
            Logger.WriteLog("Error while sending CloseMBP message from netposition " + ex.Message.ToString)
        End Try

    End Sub
#End Region

#Region "Receive MBP Updates for updating LTP"
    ''' <summary>
    ''' Accepts any broadcast but acts only on market-by-price messages, identified by their first
    ''' two characters. UpdateLTP is marshalled to the form's UI thread with BeginInvoke. This
    ''' thread polls every 5 ms until it completes, then calls EndInvoke to finish the call. Any
    ''' exception, including one from a message shorter than two characters, is swallowed.
    ''' </summary>
    Public Sub ReceiveMBP_Message(ByVal pstrBroadCastMsg As String)
        Try
            '60 is the message beginning for BPMUpdates.
            If pstrBroadCastMsg.Substring(0, 2) = Constants.MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_TEXT Then

                Dim lDataUpdate As New DataUpdate(AddressOf UpdateLTP)
                Dim lasyncResult As IAsyncResult = Me.BeginInvoke(lDataUpdate, New Object() {pstrBroadCastMsg})

                Do Until lasyncResult.IsCompleted
                    System.Threading.Thread.Sleep(5)
                Loop

                Me.EndInvoke(lasyncResult)
                lDataUpdate = Nothing

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Delegate type used to marshal a broadcast message onto the UI thread for UpdateLTP.
    ''' </summary>
    Private Delegate Sub DataUpdate(ByVal pstrBroadCastMsg As String)

    ''' <summary>
    ''' Reads the last trade price from field 8 and ignores it unless it parses above zero. It then
    ''' builds an exchange^token^segment key from fields 2, 3 and 4 and sets LTP on every cached
    ''' strategy that has auto update on and a matching Token_Key. For example, exchange 1, token
    ''' 3045 and segment 2 give "1^3045^2". This key order differs from the cache key format in
    ''' GetKey.
    ''' </summary>
    Public Sub UpdateLTP(ByVal pstrBroadCastMsg As String)
        SyncLock Me
            Dim lstrLTP As String = ""
            Dim lstrExchangeId As String = ""
            Dim lstrTokenNumber As String = ""
            Dim lstrSegmentId As String = ""
            Dim lstrTokenKey As String = ""
            Dim lobjStrBuilder As New System.Text.StringBuilder
            Dim lobjRecordHelper As New RecordSplitter.RecordHelper(pstrBroadCastMsg)
            Dim lobjStrategy As Strategy

            Try
                lstrLTP = lobjRecordHelper.getField(0, 8).Trim
                If Not lstrLTP Is Nothing AndAlso lstrLTP.Trim.Length > 0 AndAlso CDbl(lstrLTP) > 0 Then
                    lstrExchangeId = (lobjRecordHelper.getField(0, 2)).Trim
                    lstrTokenNumber = (lobjRecordHelper.getField(0, 3)).Trim
                    lstrSegmentId = (lobjRecordHelper.getField(0, 4)).Trim

                    lobjStrBuilder.Append(lstrExchangeId)
                    lobjStrBuilder.Append("^")
                    lobjStrBuilder.Append(lstrTokenNumber)
                    lobjStrBuilder.Append("^")
                    lobjStrBuilder.Append(lstrSegmentId)

                    lstrTokenKey = lobjStrBuilder.ToString

                    'Search form collection
                    If gobjActiveStrategyCache.Count > 0 Then
                        ' Several strategies can share one token, so the loop does not stop at the
                        ' first match.
                        For Each lobjStrategy In gobjActiveStrategyCache.Values
                            If lobjStrategy.StrategyDetails.IsAutoUpdateQuote Then
                                'Find tocken in Key
                                If lobjStrategy.Token_Key = lstrTokenKey Then
                                    lobjStrategy.LTP = lstrLTP
                                End If
                            End If
                        Next
                    End If
                End If

            Catch Ex As Exception
                Logger.WriteLog("Error While refreshing MTM in netposition " + Ex.Message.ToString)
            End Try
        End SyncLock
    End Sub
#End Region

    Private Sub ctlSearchControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctlSearchControl.Load

    End Sub
End Class
