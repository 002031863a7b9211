' Lists trades for one fixed market value and the SLBINS instrument type, showing Buy and Sell as
' Borrow and Lend, with running totals in a status strip. A full load either posts the filter
' values to the trade-list servlet, with the reply arriving in RefreshForm, or, when an LDB flag
' is on, runs a screen query with a WHERE clause built from the same values. A single broadcast
' trade record goes through AutoRefresh, checkForFilter and addTrdEntry, which either replace the
' list, insert one row and add it into the totals row, or patch an existing row. The filter values
' live in parallel name and value arrays indexed by TradeList, and mstrFilterParam keeps a copy of
' the search control's choices for broadcast filtering. mblnManualRefreshing makes AutoRefresh do
' nothing while a servlet reply is pending. Cached column indexes are re-read after every list
' load because the user can move or hide columns.
Imports Infrastructure
Imports SearchControl.SearchControl
Imports GUI.GUI
Imports InheritedList.InheritedList
Imports RecordSplitter
Imports RecordSplitter.RecordSplitter
Imports Constants
Imports Constants.ScreenConstants
Imports Constants.StockConstants
Imports Constants.OrderConstants
Imports Constants.UserConstants
Imports Constants.General
Imports Constants.SearchConstants
Imports Utilities
Imports LoginBackOfficeIdControl.LoginBackOfficeId
Imports Search.Search
Imports CommonDialog

Partial Public Class frmListVELRORENTrades
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Private Variables"

    ''' <summary>
    ''' Servlet parameter names, indexed by TradeList values and filled by SetNameParameters. Each
    ''' slot pairs with the same slot of mstrValueParameters when both arrays are passed to
    ''' GetDataFromServer. The declared bound of 25 gives 26 slots, which is more than
    ''' TradeList.SIZE (21).
    ''' </summary>
    Private mstrNameParameters(25) As String
    ''' <summary>
    ''' Values matching mstrNameParameters slot for slot. SetTradeBookValues blanks every slot
    ''' before filling, so a filter left out of a call is sent as an empty string.
    ''' GetWhereClauseForLDB reads the same slots to build SQL, which keeps the servlet path and the
    ''' LDB path on identical filters.
    ''' </summary>
    Private mstrValueParameters(25) As String
    ''' <summary>
    ''' Created on the first AutoRefresh in LDB mode and kept afterwards. It shares
    ''' mobjTradeNameLocationMap and asks GetTradesDbConnection for its connection; after
    ''' ProcessHeaderData its FullData property holds the list message that AutoRefresh loads.
    ''' </summary>
    Private mobjTradeScreen As LocalDb.ScreenSQL
    ''' <summary>
    ''' FindTrades and RefreshForm do nothing while this is False, so neither a fetch nor a late
    ''' reply touches the list before it is set.
    ''' </summary>
    Private mblnLoadComplete As Boolean
    ''' <summary>
    ''' Book-type choices as value and label pairs. SetValueParametersFromControl reads column 0 at
    ''' cboBookType.SelectedIndex, so the combo's item order must match the row order here, and an
    ''' index of -1 (no selection) makes that lookup throw.
    ''' </summary>
    Public mStrBookType(,) As String = New String(,) {{"-1", "All"}, {"1", "Normal"}, {"7", "Auction"}}
    ''' <summary>
    ''' When True, RefreshForm hands the reply to addTrdEntry to merge a single trade instead of
    ''' replacing the list. FindTrades sets it from whether a trade number was passed; cmdFind_Click
    ''' and btnModify_Click reset it to False.
    ''' </summary>
    Private mblnisAutoRefresh As Boolean = False
    ''' <summary>
    ''' Maps upper-cased column header text to the field position of that column in a broadcast
    ''' trade record; -1 marks a column with no source field. PopulateTradeNameLocationMapColl
    ''' builds it once, and the same instance is handed to mobjTradeScreen.
    ''' </summary>
    Private mobjTradeNameLocationMap As Hashtable
    ''' <summary>
    ''' Cleared by GetDataFromLDB once a non-empty message has arrived.
    ''' </summary>
    Private mblnFetching As Boolean
    Private mstrOldWhereClause As String
    ''' <summary>
    ''' Copies of the search control's exchange, account, symbol, expiry, strike, segment and market
    ''' choices in slots 0 to 6, written by SetTradeBookValues and compared by checkForFilter
    ''' against each broadcast record.
    ''' </summary>
    Private mstrFilterParam(8) As String
    ''' <summary>
    ''' Passed to ShowHideSearchPnl on F5 and read right after to decide whether focus goes to the
    ''' exchange field or back to the form; closing resets it to False.
    ''' </summary>
    Private mblnDockpnlstate As Boolean
    ''' <summary>
    ''' Date part used by the trade-time conditions in GetWhereClauseForLDB. It is filled from
    ''' getformattedDate on first use and then reused for every later query.
    ''' </summary>
    Private mstrFormattedtFortime As String = ""
    ''' <summary>
    ''' True from the start of a server fetch until RefreshForm handles the reply. AutoRefresh
    ''' does nothing while it is set.
    ''' </summary>
    Private mblnManualRefreshing As Boolean
    Public Event EditOrderEvent(ByVal plngOrderId As Long)
    ''' <summary>
    ''' Minimum record count a reply message must have before addTrdEntry does anything with it;
    ''' shorter messages leave the list untouched.
    ''' </summary>
    Private Const mintSearchTRIDForRecords As Short = 5
    ''' <summary>
    ''' Used by SetTotalBuySellQty to re-run itself on the UI thread.
    ''' </summary>
    Public Delegate Sub del_SetTotalBuySellQty()
    ''' <summary>
    ''' Used by HandleTradeBookRefreshAfterPartialDownload to post RefreshTradeBook to the UI
    ''' thread.
    ''' </summary>
    Private Delegate Sub RefreshBook()
    Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordHelper)
    Private Delegate Sub SetLDBMessageDelegate(ByVal pstrWhereClause As String, ByVal pobjRecordHelper As RecordHelper)
    ''' <summary>
    ''' Column indexes below are cached from ctlInheritedList by InitializeColumnIndexes. They go
    ''' stale whenever the list is reloaded or columns are moved, so every path that calls
    ''' SetMessage re-reads them afterwards. Code here tests them against -1 or -999 before relying
    ''' on a column.
    ''' </summary>
    Private mintQtyIndex As Short
    Private mintValueIndex As Short
    Private mintClientIdIndex As Short
    Private mintTraderNumberIndex As Short
    Private mintBuySellColumnIndex As Short
    Private mintMarketLotIndex As Short
    Private mintInstrumentIndex As Short
    Private mintTrIdIndx As Short
    Private mintOrdNoColIndex As Short
    ''' <summary>
    ''' Set only when the key map has a TOTALVALUE entry; the index refers to the last row, which
    ''' holds the totals.
    ''' </summary>
    Private mintTotalValueIndex As Short
    ''' <summary>
    ''' Set only when the key map has a TOTALQTY entry; VWAPTotal reads this column from every row
    ''' except the last.
    ''' </summary>
    Private mintTotaQtyIndex As Short
    Private mintRemarksColumnIndex As Short
    Private mintIntradayDeliveryColumnIndex As Short
    Private mintTokenColumnIndex As Short
    Private lobjEarlyRecallReturm As frmEarlyRecallReturn
    ''' <summary>
    ''' Set by OpenMarketWatch, together with mobjSearchEventArg and mobjScripColl below.
    ''' </summary>
    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As Search.SearchEventArgs
    Private mobjScripColl As Utilities.ScriptCollection
#End Region

    ''' <summary>
    ''' Lets RefreshForm re-run itself on the UI thread.
    ''' </summary>
    Private Delegate Sub del_RefreshForm(ByVal pstrResult As String)
    ''' <summary>
    ''' Lets FindTrades re-run itself on the UI thread with the same arguments.
    ''' </summary>
    Public Delegate Sub del_FindTrades(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrTrdNum As String, ByVal pstrUsId As String, ByVal _
        pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdOrdNum As String, ByRef pobjRecordHelper As RecordHelper)

    ''' <summary>
    ''' Lets EnabledDisableButton re-run itself on the UI thread.
    ''' </summary>
    Private Delegate Sub del_EnabledDisableButton(ByVal pblnEnabled As Boolean)

    ''' <summary>
    ''' Slot numbers in mstrNameParameters and mstrValueParameters. Changing a value moves that
    ''' filter to another array slot and so changes which name it is paired with for the servlet.
    ''' </summary>
    Enum TradeList
        Exchange = 0    'These enumerators are not logical rather they are in accordance 
        ' with the list of parameters expected by the BOL of Trades
        Segment = 1
        Symbol = 2
        Market = 3
        Series = 4
        InstrumentType = 5
        OptionType = 6
        User = 7
        Account = 8
        IntraDay = 9
        BuySellIndicator = 10
        Group = 11
        BookType = 12
        Aggregate = 13
        Token = 14
        ExpiryDate = 15
        OrderNumber = 16
        TRNumber = 17
        TradeTime = 18
        ToTradeTime = 19
        StrikePrice = 20
        ''' <summary>
        ''' One past the last used slot, StrikePrice (20).
        ''' </summary>
        SIZE
    End Enum

    ''' <summary>
    ''' Builds the designer controls first, because Initialize_CustomComponent adds those status
    ''' panels to the status strip, and then subscribes the Load handler.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Initialize_CustomComponent()
        AddHandler Me.Load, AddressOf frmListVELRORENTrades_Load
    End Sub

#Region "Public Methods"

    ''' <summary>
    ''' Used by OpenTradeBook; writing a symbol also makes the symbol field visible in the search
    ''' control.
    ''' </summary>
    Public WriteOnly Property SetSymbol() As String
        Set(ByVal value As String)
            ctlSearchControl.SelectedSymbol = value
            ctlSearchControl.ShowSymbol = True
        End Set
    End Property

    ''' <summary>
    ''' Writing a series also makes the series field visible.
    ''' </summary>
    Public WriteOnly Property SetSeries() As String
        Set(ByVal value As String)
            ctlSearchControl.SelectedSeries = value
            ctlSearchControl.ShowSeries = True
        End Set
    End Property

    ''' <summary>
    ''' Writing an instrument name also makes the instrument type field visible.
    ''' </summary>
    Public WriteOnly Property SetInstrumentName() As String
        Set(ByVal value As String)
            ctlSearchControl.SelectedInstrumentName = value
            ctlSearchControl.ShowInstrumentType = True
        End Set
    End Property

    ''' <summary>
    ''' Subscribed by AutoRefresh to ColumnResizePositionComplete. In LDB mode it reloads the list
    ''' without re-reading the controls, so the screen query is redone with the new column layout;
    ''' otherwise it only re-reads the cached indexes. The same event also reaches
    ''' ctlInheritedList_ColumnResizePositionComplete through Handles.
    ''' </summary>
    Private Sub onColoPositonsChanged()
        If gblnLDBSelf OrElse gblnLDBAll Then
            FindTrade(False)
        Else
            InitializeColumnIndexes()
        End If
    End Sub

    ''' <summary>
    ''' Looks each column up by its header text, so a renamed header gives a different index. The
    ''' total value and total quantity columns are looked up through the key map's actual column
    ''' names instead of fixed headers.
    ''' </summary>
    Private Sub InitializeColumnIndexes()
        With ctlInheritedList
            mintQtyIndex = .GetColumnIndex("Qty")
            mintValueIndex = .GetColumnIndex("Value")
            mintClientIdIndex = .GetColumnIndex("ClientId")
            mintTraderNumberIndex = .GetColumnIndex("Trd No.")
            mintBuySellColumnIndex = .GetColumnIndex("Borrow/Lend")
            mintMarketLotIndex = .GetColumnIndex("MarketLot")
            mintInstrumentIndex = .GetColumnIndex("Inst Type")
            mintTrIdIndx = .GetColumnIndex("TRID")
            mintOrdNoColIndex = .GetColumnIndex("Ord. No")
            ' With no key-map entry the previous index is left as it is.
            If MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALVALUE, "") IsNot Nothing Then
                mintTotalValueIndex = .GetColumnIndex(DirectCast(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALVALUE, ""), KeyMaps.FormColumnMap).ActualColumnName)

            End If

            If MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALQTY, "") IsNot Nothing Then
                mintTotaQtyIndex = .GetColumnIndex(DirectCast(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALQTY, ""), KeyMaps.FormColumnMap).ActualColumnName)
            End If

            ' These three indexes feed the patch path of addTrdEntry, which rewrites remarks, the
            ' intraday/delivery flag and the trade number search column.
            mintRemarksColumnIndex = ctlInheritedList.GetColumnIndex("Remarks")
            mintIntradayDeliveryColumnIndex = ctlInheritedList.GetColumnIndex("Intra/Delv")
            mintTokenColumnIndex = ctlInheritedList.GetColumnIndex("Token")
        End With
    End Sub

    ''' <summary>
    ''' Overwrites the account field with the back-office account prefix, but only when the flag is
    ''' set and the prefix is not blank; otherwise the field keeps whatever the user typed.
    ''' </summary>
    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)

        If pblnSetPrefix Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim().Length > 0 Then
                ctlSearchControl.SelectedAccount() = LoginBackOfficeIdControl.BackOffice.AccountPrefix()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Convenience wrapper whose defaults mean: read filters from the controls, apply the account
    ''' prefix, and do a full load rather than a single-trade lookup or broadcast merge.
    ''' </summary>
    Public Sub FindTrade(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, Optional ByVal pstrTrdNum As String = "", _
                Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNum As String = "", _
                Optional ByVal pobjRecordHelper As RecordHelper = Nothing)
        FindTrades(pblnGetValuesFromControl, pblnSetPrefix, pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum, pobjRecordHelper)
    End Sub

    ''' <summary>
    ''' Central entry for every refresh. Outside LDB mode a call without a record helper fetches
    ''' from the servlet, and a call with one merges that broadcast record through AutoRefresh. When
    ''' FetchFromLocalDatabase returns True, every call goes through AutoRefresh. Nothing happens
    ''' before mblnLoadComplete is set.
    ''' </summary>
    Public Sub FindTrades(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrTrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdOrdNum As String, ByRef pobjRecordHelper As RecordHelper)
        If mblnLoadComplete Then

            ' Off the UI thread the call is posted to the UI thread and this thread then polls
            ' every 5 ms until it has run, so the caller does not return before the list is
            ' updated.
            If Me.InvokeRequired Then
                Dim lobjResult As IAsyncResult = Me.BeginInvoke(New del_FindTrades(AddressOf FindTrades), pblnGetValuesFromControl, pblnSetPrefix, pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum, pobjRecordHelper)
                Do Until lobjResult.IsCompleted
                    System.Threading.Thread.Sleep(5)
                Loop
                Me.EndInvoke(lobjResult)
            Else
                Dim lstrAccount As String
                SetPrefix(pblnSetPrefix)
                ' The account is read after SetPrefix so the prefix, when applied, is what
                ' FetchFromLocalDatabase sees.
                lstrAccount = ctlSearchControl.SelectedAccount()

                If Not (FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, lstrAccount)) Then
                    If pobjRecordHelper Is Nothing Then
                        ' A trade number means a single-trade lookup, whose reply RefreshForm
                        ' merges with addTrdEntry instead of replacing the list.
                        If pstrTrdNum.Trim().Length > 0 Then
                            mblnisAutoRefresh = True
                        Else
                            mblnisAutoRefresh = False
                        End If

                        ' Values are refreshed only when asked for or when an order number comes
                        ' in; otherwise the last stored values are sent, such as those
                        ' OpenTradeBook stores just before it calls FindTrade(False, False).
                        If pblnGetValuesFromControl OrElse pstrTrdOrdNum.Length > 0 Then
                            SetValueParametersFromControl(pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum)
                        End If

                        ' Raised before the request goes out so broadcasts arriving in the
                        ' meantime are ignored by AutoRefresh; RefreshForm clears it, as does
                        ' GetDataByCallingServlet if sending fails.
                        mblnManualRefreshing = True
                        GetDataByCallingServlet()
                    Else

                        AutoRefresh(pblnGetValuesFromControl, pblnSetPrefix, pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum, pobjRecordHelper)
                    End If
                Else
                    Call AutoRefresh(pblnGetValuesFromControl, pblnSetPrefix, pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum, pobjRecordHelper)
                End If

                ' Only user-driven loads move focus to the list; broadcast merges leave focus
                ' where it is.
                If pobjRecordHelper Is Nothing AndAlso ctlInheritedList.GetItemCount > 0 Then
                    ctlInheritedList.Focus()
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Builds one list message and applies it under a lock on the form, the same lock RefreshForm
    ''' takes, so a broadcast cannot change the list while a reply is being loaded. The message
    ''' comes from the screen query in LDB mode, or otherwise from the single broadcast record.
    ''' Exceptions are only logged.
    ''' </summary>
    Private Sub AutoRefresh(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, Optional ByVal pstrTrdNum As String = "", _
             Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNum As String = "", _
               Optional ByVal pobjRecordHelper As RecordHelper = Nothing)

        ' While a servlet fetch is pending, the whole call is dropped rather than queued.
        If Not mblnManualRefreshing Then
            SyncLock Me
                Try
                    ' The map must exist before either the screen object below or
                    ' GetListViewRecordFromBroadcastMessage uses it.
                    PopulateTradeNameLocationMapColl()                  'Population Name Location Map Collection to be used further.
                    If pblnGetValuesFromControl Then
                        SetValueParametersFromControl()
                    End If
                    Dim lstrMessage As String
                    If gblnLDBAll OrElse gblnLDBSelf Then
                        ' The screen object is created once and then reused for every later query.
                        If (mobjTradeScreen Is Nothing) Then
                            mobjTradeScreen = New LocalDb.ScreenSQL(gobjUtilityLoginDetails.UserId, SCREEN_LIST_TRADES, gobjSQLScreensConn, gobjUserScreenFieldsConn)
                            AddHandler mobjTradeScreen.GetDatabaseConnection, AddressOf GetTradesDbConnection
                            ' Removing before adding keeps exactly one subscription, even though
                            ' this block can be reached again after the object has been created.
                            RemoveHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf onColoPositonsChanged
                            AddHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf onColoPositonsChanged
                            mobjTradeScreen.NameLocationMap = mobjTradeNameLocationMap     'The Name Location map is being populated 
                        End If
                        Dim lstrWhereClause As String
                        ' The where clause carries either the stored filters or, for a single
                        ' trade, the exact trade keys.
                        lstrWhereClause = GetWhereClauseForLDB(pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum)
                        mobjTradeScreen.ProcessHeaderData(lstrWhereClause, pobjRecordHelper)
                        lstrMessage = mobjTradeScreen.FullData
                    Else
                        lstrMessage = GetListViewRecordFromBroadcastMessage(pobjRecordHelper)
                    End If

                    ' Nothing here means the list has no columns yet or the query produced no
                    ' message; the list is left unchanged.
                    If lstrMessage Is Nothing Then Exit Sub

                    ' The replacement works on the whole message text, so it applies to every
                    ' field that contains these words, not only the side column.
                    lstrMessage = lstrMessage.Replace("Buy", "Borrow")
                    lstrMessage = lstrMessage.Replace("Sell", "Lend")

                    ' A broadcast record that fails checkForFilter is dropped. A modification or
                    ' intraday-to-delivery confirmation patches the matching row; any other record
                    ' is appended when an order number came with the call, or else replaces the
                    ' list.
                    If pobjRecordHelper IsNot Nothing Then
                        If checkForFilter(pobjRecordHelper) Then
                            If pobjRecordHelper.getField(0, 1) <> TRADE_MODIFICATION_CONFIRMATION AndAlso pobjRecordHelper.getField(0, 1) <> TRADE_INTRADAY_TO_DELIVERY Then
                                If pstrTrdOrdNum.Length > 0 Then
                                    addTrdEntry(lstrMessage)
                                Else
                                    ClearStatusStrip()
                                    ctlInheritedList.SetMessage(lstrMessage)
                                    InitializeColumnIndexes()
                                    GetLablelNSetFocus(Nothing)
                                End If
                            Else
                                addTrdEntry(lstrMessage, pobjRecordHelper)
                            End If
                        End If

                    Else
                        ' With no broadcast record, as in an LDB reload, the message replaces the
                        ' whole list and the status-strip totals are rebuilt from it.
                        ClearStatusStrip()
                        ctlInheritedList.SetMessage(lstrMessage)
                        InitializeColumnIndexes()
                        GetLablelNSetFocus(Nothing)
                    End If

                Catch lobjException As Exception
                    ' Log is being written in case there is any exception.
                    Logger.WriteLog("Error in frmListVELRORENTrades.FindTrades : " + lobjException.Message)
                End Try

            End SyncLock
        End If
    End Sub

    ''' <summary>
    ''' Turns one broadcast record into a list message in the form "0||1|&lt;column
    ''' count&gt;~&lt;header string&gt;~&lt;one row&gt;", taking each cell from the record field
    ''' that mobjTradeNameLocationMap gives for that column's header. For example, with columns TRID
    ''' and Qty, the row part is field 2 followed by "|" and field 9.
    ''' </summary>
    Private Function GetListViewRecordFromBroadcastMessage(ByRef pobjRecordHelper As RecordHelper) As String

        Dim lintTrdNum As Integer
        Dim lintCounter As Integer
        Dim lintKey As Integer
        Dim lobjListViewRecord As System.Text.StringBuilder
        Dim lstrListViewHeader As String

        Dim lstrColumnHeaders As String()
        lobjListViewRecord = New System.Text.StringBuilder()
        lstrListViewHeader = ctlInheritedList.GetHeaderString()
        lstrColumnHeaders = ctlInheritedList.GetColumnHeaders()

        ' With no column headers the list has nothing to fill, so Nothing is returned and
        ' AutoRefresh stops.
        If lstrColumnHeaders Is Nothing OrElse lstrColumnHeaders Is Nothing Then
            Return Nothing
        End If
        ' Holds the column count, which goes into the message and decides later whether a trailing
        ' separator must be removed.
        lintTrdNum = lstrColumnHeaders.Length

        lobjListViewRecord.Append("0||1|")
        lobjListViewRecord.Append(lintTrdNum)
        lobjListViewRecord.Append("~")
        lobjListViewRecord.Append(lstrListViewHeader)
        lobjListViewRecord.Append("~")

        For lintCounter = 0 To lstrColumnHeaders.Length - 1
            ' A header missing from the Hashtable gives Nothing, which becomes 0 in an Integer;
            ' the check below uses ContainsKey so such a column is not filled from field 0 by
            ' mistake.
            lintKey = mobjTradeNameLocationMap.Item(lstrColumnHeaders(lintCounter).Trim().ToUpper())

            ' A map entry of -1, or a header missing from the map (other than Unique Identifier),
            ' marks a column with no source field in the broadcast, and its cell is left empty.
            If lintKey = -1 OrElse (Not mobjTradeNameLocationMap.ContainsKey(lstrColumnHeaders(lintCounter).Trim().ToUpper()) AndAlso lstrColumnHeaders(lintCounter).Trim().ToUpper() <> "Unique Identifier".ToUpper) Then
                lobjListViewRecord.Append("")
            ElseIf lintKey = 4 AndAlso lstrColumnHeaders(lintCounter).Trim().ToUpper() <> "SEGMENT" Then
                Try
                    ' Field 4 is the segment; the market follows from it and the instrument (field 35), as the net position derives it.
                    lobjListViewRecord.Append(gobjUtilityEMS.GetMarketString(CStr(gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, 4)), pobjRecordHelper.getField(0, 35)))))
                Catch lobjException As Exception

                End Try
            ElseIf lstrColumnHeaders(lintCounter).Trim().ToUpper() = "Unique Identifier".ToUpper Then
                ' The identifier joins, with "^", field 8, field 5, the exchange id derived from
                ' field 3, field 4 and the Borrow/Lend field. The last two are read from a
                ' RecordHelper rebuilt from GetActualData rather than from the helper passed in.
                lobjListViewRecord.Append(pobjRecordHelper.getField(0, 8))
                lobjListViewRecord.Append("^")
                lobjListViewRecord.Append(pobjRecordHelper.getField(0, 5))
                lobjListViewRecord.Append("^")
                lobjListViewRecord.Append(gobjUtilityEMS.GetExchangeId(pobjRecordHelper.getField(0, 3)))
                lobjListViewRecord.Append("^")
                lobjListViewRecord.Append(New RecordSplitter.RecordHelper(pobjRecordHelper.GetActualData()).getField(0, 4))
                lobjListViewRecord.Append("^")
                lobjListViewRecord.Append(New RecordSplitter.RecordHelper(pobjRecordHelper.GetActualData()).getField(0, mobjTradeNameLocationMap.Item("Borrow/Lend".ToUpper())))
            Else
                lobjListViewRecord.Append(pobjRecordHelper.getField(0, lintKey))
            End If
            ' Every cell is followed by "|", and the trailing one is removed after the loop.
            lobjListViewRecord.Append("|")
        Next

        ' With zero columns no cell was added, and removing a character would cut the "~" that
        ' ends the header part.
        If lintTrdNum > 0 Then
            lobjListViewRecord.Remove(lobjListViewRecord.Length - 1, 1)
        End If
        Return lobjListViewRecord.ToString
    End Function

    ''' <summary>
    ''' Takes one LDB reply. A non-empty message clears the fetching flag, unsubscribes this handler
    ''' so later replies are not handled, and loads the list through RefreshForm. An empty or
    ''' Nothing message keeps the subscription, but the cursor is reset either way.
    ''' </summary>
    Private Sub GetDataFromLDB(ByVal pstrListMessage As String, ByRef pobjClassInstance As FetchDataFromLDB, ByRef pobjThreadReference As Threading.Thread)
        If pstrListMessage IsNot Nothing AndAlso pstrListMessage.Trim().Length > 0 Then

            mblnFetching = False
            RemoveHandler pobjClassInstance.ReturnLDBData, AddressOf GetDataFromLDB
            RefreshForm(pstrListMessage)
        End If

        Me.Cursor = Cursors.Default
        Try

        Catch lobjException As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Starts from True and sets False for each filter that is set and does not match. A record
    ''' that fails can still be shown if its scrip is present in market watch. Any exception while
    ''' reading fields makes the record fail and be dropped.
    ''' </summary>
    Private Function checkForFilter(ByVal pobjRecordHelper As RecordHelper) As Boolean
        Dim lblnPresent As Boolean = True
        Dim lstrExchangeId As String = ""
        Dim lstrSegmentId As String = ""
        Dim lstrMarketId As String = ""
        Dim lstrToken As String = ""
        Dim lstrTemp As String = ""

        Try
            lstrExchangeId = pobjRecordHelper.getField(0, 3).Trim().ToUpper()
            ' Holds the id that GetExchangeId returns for the exchange field; it is only passed on
            ' to CheckIfScripPresentInMBP.
            lstrSegmentId = gobjUtilityEMS.GetExchangeId(lstrExchangeId)
            lstrToken = pobjRecordHelper.getField(0, 5).Trim()
            ' An empty or "ALL" exchange filter lets every exchange through.
            If mstrFilterParam(0) IsNot Nothing AndAlso mstrFilterParam(0).Length > 0 AndAlso UCase(mstrFilterParam(0)) <> "ALL" _
              AndAlso lstrExchangeId <> mstrFilterParam(0).Trim().ToUpper() Then
                lblnPresent = False
            End If

            ' For client field values OWN, BROKER or PRO the account filter is matched against
            ' field 17 instead. For example, a record with field 32 "PRO" and field 17 "U1" passes
            ' an account filter of "u1", since both sides are upper-cased.
            If pobjRecordHelper.getField(0, 32).Trim().ToUpper() = "OWN" OrElse pobjRecordHelper.getField(0, 32).Trim().ToUpper() = "BROKER" _
              OrElse pobjRecordHelper.getField(0, 32).Trim().ToUpper() = "PRO" Then
                If mstrFilterParam(1) IsNot Nothing AndAlso mstrFilterParam(1).Trim.Length > 0 AndAlso pobjRecordHelper.getField(0, 17).Trim().ToUpper <> mstrFilterParam(1).Trim().ToUpper Then
                    lblnPresent = False
                End If
            Else

                If mstrFilterParam(1) IsNot Nothing AndAlso mstrFilterParam(1).Trim().Length > 0 AndAlso pobjRecordHelper.getField(0, 32).Trim().ToUpper() <> mstrFilterParam(1).Trim().ToUpper() Then
                    lblnPresent = False
                End If
            End If
            ' The symbol filter is a case-sensitive substring test, so "ABC" passes a record whose
            ' symbol is "XABCY".
            If mstrFilterParam(2) IsNot Nothing AndAlso mstrFilterParam(2).Length > 0 AndAlso pobjRecordHelper.getField(0, 36).Trim().IndexOf(mstrFilterParam(2)) = -1 Then
                lblnPresent = False
            End If
            If mstrFilterParam(3) IsNot Nothing AndAlso mstrFilterParam(3).Length > 0 AndAlso pobjRecordHelper.getField(0, 38).Trim().ToUpper() <> mstrFilterParam(3).Trim().ToUpper() Then
                lblnPresent = False
            End If
            ' The market is derived from the segment and instrument fields and compared by display
            ' name; lstrMarketId is also reused for the market-watch check below.
            lstrTemp = gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, 4).Trim())
            lstrMarketId = gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(lstrTemp, pobjRecordHelper.getField(0, 35).Trim())
            If mstrFilterParam(6) IsNot Nothing AndAlso mstrFilterParam(6).Trim().Length > 0 AndAlso UCase(mstrFilterParam(6)) <> "ALL" _
                     AndAlso gobjUtilityEMS.GetMarketString(lstrMarketId).Trim.ToUpper() <> mstrFilterParam(6).Trim().ToUpper() Then
                lblnPresent = False
            End If

            If mstrFilterParam(5) IsNot Nothing AndAlso mstrFilterParam(5).Trim().Length > 0 AndAlso UCase(mstrFilterParam(5)) <> "ALL" _
                     AndAlso pobjRecordHelper.getField(0, 4).Trim.ToUpper <> mstrFilterParam(5).Trim().ToUpper Then
                lblnPresent = False
            End If
            ' Filter for Strike Price
            If mstrFilterParam(4) IsNot Nothing AndAlso mstrFilterParam(4).Trim().Length > 0 _
                      AndAlso pobjRecordHelper.getField(0, 39).Trim().Length > 0 AndAlso _
                         IsNumeric(pobjRecordHelper.getField(0, 39)) AndAlso _
                             pobjRecordHelper.getField(0, 39) > 0 AndAlso _
                                 pobjRecordHelper.getField(0, 39).Trim.ToUpper() <> mstrFilterParam(4).Trim.ToUpper Then
                ' Applies only when the record's strike is numeric and above zero, and the
                ' comparison is on text, so "100" and "100.00" do not match.
                lblnPresent = False
            End If

            If Not lblnPresent Then
                ''Filter is not present but we need to find whether a script is being monitored in Market Watch 
                ''we need to show the script even if it not pass the filter criteria 
                lblnPresent = CheckIfScripPresentInMBP(lstrSegmentId, lstrMarketId, lstrToken)
            End If

            Return lblnPresent

        Catch ex As Exception
            ' Any failure while reading the record hides it.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds the header-to-field map once; later calls do nothing. Keys are upper-case, and
    ''' Hashtable.Add throws on a duplicate key, so each header may appear once. TRID and Internal
    ''' Ref. No. share field 2, and Segment and Market share field 4.
    ''' </summary>
    Private Sub PopulateTradeNameLocationMapColl()

        If mobjTradeNameLocationMap Is Nothing Then
            mobjTradeNameLocationMap = New Hashtable()

            mobjTradeNameLocationMap.Add("TRID".ToUpper(), 2)
            mobjTradeNameLocationMap.Add("N Token".ToUpper(), -1)
            mobjTradeNameLocationMap.Add("Use Token".ToUpper(), -1)
            mobjTradeNameLocationMap.Add("Token".ToUpper(), 5)
            mobjTradeNameLocationMap.Add("Inst Type".ToUpper(), 35)
            mobjTradeNameLocationMap.Add("Symbol".ToUpper(), 36)
            mobjTradeNameLocationMap.Add("Series".ToUpper(), 37)
            mobjTradeNameLocationMap.Add("Strike Price".ToUpper(), 39)
            mobjTradeNameLocationMap.Add("Option Type".ToUpper(), 40)
            mobjTradeNameLocationMap.Add("Exch".ToUpper(), 3)
            mobjTradeNameLocationMap.Add("Segment".ToUpper(), 4)
            mobjTradeNameLocationMap.Add("LogTime".ToUpper(), 46)
            mobjTradeNameLocationMap.Add("Trd No.".ToUpper(), 8)
            mobjTradeNameLocationMap.Add("ClientId".ToUpper(), 32)
            mobjTradeNameLocationMap.Add("Borrow/Lend".ToUpper(), 41)
            mobjTradeNameLocationMap.Add("Qty".ToUpper(), 9)
            mobjTradeNameLocationMap.Add("Price".ToUpper(), 10)
            mobjTradeNameLocationMap.Add("ORD. NO", 11)
            mobjTradeNameLocationMap.Add("Broker".ToUpper(), -1)
            mobjTradeNameLocationMap.Add("Trader".ToUpper(), -1)
            mobjTradeNameLocationMap.Add("Branch Id".ToUpper(), -1)
            mobjTradeNameLocationMap.Add("Time".ToUpper(), 45)
            mobjTradeNameLocationMap.Add("Intra/CNC".ToUpper(), 42)
            mobjTradeNameLocationMap.Add("Market".ToUpper(), 4)
            mobjTradeNameLocationMap.Add("Value".ToUpper(), 43)
            mobjTradeNameLocationMap.Add("USER/ADMIN", 17)
            mobjTradeNameLocationMap.Add("Internal Ref. No.".ToUpper(), 2)
            mobjTradeNameLocationMap.Add("Remarks".ToUpper(), 24)
            mobjTradeNameLocationMap.Add("Expiry Dt".ToUpper(), 38)
            mobjTradeNameLocationMap.Add("Avg Trade Price".ToUpper(), -1)
            mobjTradeNameLocationMap.Add("MarketLot".ToUpper(), 44)
            mobjTradeNameLocationMap.Add("UserRemarks".ToUpper(), -1)


        End If
    End Sub

    ''' <summary>
    ''' Works in two modes. Without a record helper, it parses a servlet reply and either loads it
    ''' into an empty list or inserts its data row and adds that row into the totals. With a helper,
    ''' it patches the client id, or the remarks and intraday/delivery columns, of the existing row
    ''' that matches the broadcast's trade and order numbers. Everything runs under a lock on the
    ''' list control, and all exceptions are swallowed.
    ''' </summary>
    Private Sub addTrdEntry(ByVal pstrMessage As String, Optional ByVal pobjRecordHelper As RecordHelper = Nothing)
        Try
            SyncLock ctlInheritedList
                Dim lintOrdNo As Integer          'Returns the index of order number
                Dim lstrOrdNum As String
                Dim blnAlreadyListed As Boolean
                Dim lintNum As Short
                Dim lobjNewRecord As RecordHelper
                Dim litem As ListViewItem = Nothing
                lobjNewRecord = New RecordHelper(pstrMessage)
                If pobjRecordHelper Is Nothing Then
                    ' A reply whose first field is 1 leaves the list unchanged.
                    If lobjNewRecord.getField(0, 0) <> 1 Then

                        ' Indexes are refreshed first because the qty and value indexes are used
                        ' below to seed the totals row.
                        InitializeColumnIndexes()

                        If lobjNewRecord.numberOfRecords >= mintSearchTRIDForRecords Then
                            If ctlInheritedList.GetItemCount() = 0 Then
                                ' This is the first time the records are being added to the list view. This means that there should be headers as well as all the records that are being returned by the server.
                                If lobjNewRecord.numberOfRecords = 6 Then
                                    ' Change done to fix the problem of differing column width. Initially, the record was being added to the list view and searched for, for instrument type. 
                                    ' However, in the add trade screen, as soon as the trade got added to the list view, the header and the first answer record was explicitely added and instrument type searched for, for the first record only. So this fixes the problem of the varying column width.
                                    If ctlInheritedList.Columns.Count = 0 Then
                                        lobjNewRecord = New RecordHelper(pstrMessage)
                                        ctlInheritedList.SetMessage(lobjNewRecord)
                                    End If
                                    If gblnLDBSelf OrElse gblnLDBAll Then
                                        ' Appends a blank record of field (0,3) empty cells and
                                        ' adjusts two header fields. It then copies qty and value
                                        ' from data row 5 into the new row 6, so the last row
                                        ' starts as a totals row equal to the one trade; for
                                        ' example, qty 100 and value 25000 are copied as 100 and
                                        ' 25000.
                                        lobjNewRecord = New RecordHelper(pstrMessage & "~" & ConstructBlankRecord(lobjNewRecord))
                                        lobjNewRecord.setField(0, 2, 2)
                                        lobjNewRecord.setField(0, 4, 1)

                                        lobjNewRecord.setField(6, mintQtyIndex, lobjNewRecord.getField(5, mintQtyIndex))
                                        lobjNewRecord.setField(6, mintValueIndex, lobjNewRecord.getField(5, mintValueIndex))
                                        ctlInheritedList.SetMessage(lobjNewRecord)
                                        InitializeColumnIndexes()
                                    Else
                                        ctlInheritedList.SetMessage(lobjNewRecord)
                                        InitializeColumnIndexes()
                                    End If


                                Else
                                    ctlInheritedList.SetMessage(lobjNewRecord)
                                    InitializeColumnIndexes()

                                End If

                                GetLablelNSetFocus(Nothing)
                            ElseIf ctlInheritedList.GetItemCount() = 1 AndAlso ctlInheritedList.GetItemAt(0, 0).Length = 0 Then
                                If lobjNewRecord.numberOfRecords = 6 Then
                                    If ctlInheritedList.Columns.Count = 0 Then
                                        lobjNewRecord = New RecordHelper(pstrMessage)
                                        ctlInheritedList.SetMessage(lobjNewRecord)
                                    End If

                                    ' Unlike the empty-list branch above, this one always adds the
                                    ' blank totals row, in LDB mode or not.
                                    lobjNewRecord = New RecordHelper(pstrMessage & "~" & ConstructBlankRecord(lobjNewRecord))
                                    lobjNewRecord.setField(0, 2, 2)
                                    lobjNewRecord.setField(0, 4, 1)

                                    lobjNewRecord.setField(6, mintQtyIndex, lobjNewRecord.getField(5, mintQtyIndex))
                                    lobjNewRecord.setField(6, mintValueIndex, lobjNewRecord.getField(5, mintValueIndex))
                                    ctlInheritedList.SetMessage(lobjNewRecord)
                                    InitializeColumnIndexes()

                                Else
                                    ctlInheritedList.SetMessage(lobjNewRecord)
                                    InitializeColumnIndexes()
                                End If
                                GetLablelNSetFocus(Nothing)

                            Else
                                ' Column 0 of record 5 is searched in column 0 of the list, so a
                                ' trade already shown is not added twice.
                                lstrOrdNum = lobjNewRecord.getField(5, 0)
                                If lstrOrdNum.Length > 0 Then

                                    Try
                                        lintNum = -1
                                        lintNum = ctlInheritedList.FindTextMatchInRange(lstrOrdNum, 0, 0)
                                        If lintNum > -1 Then
                                            blnAlreadyListed = True
                                        Else
                                            ' Row 0 is then passed to CalculateTotals as the row
                                            ' whose quantity and value are added into the totals.
                                            lintNum = 0
                                        End If

                                        If Not blnAlreadyListed Then
                                            Try

                                                ' A failed insert is only logged, and the totals
                                                ' below are still updated.
                                                ctlInheritedList.insertItem(lobjNewRecord, 5, Nothing)
                                            Catch lobjException As Exception
                                                Logger.WriteLog("Error in AddTrdEntry" & lobjException.Message)
                                            End Try

                                            CalculateTotals(lintNum)
                                            ' Selection is moved, and the totals row index reset
                                            ' to the last row, only when some row was selected.
                                            If (ctlInheritedList.SelectedIndices.Count > 0) Then
                                                ctlInheritedList.CheckSetNRemoveFocusNSelection(lintNum, ctlInheritedList.SelectedIndices)
                                                ctlInheritedList.RowIndexOfTotals = ctlInheritedList.GetItemCount() - 1
                                            End If
                                        End If
                                    Catch lobjException As Exception

                                    Finally
                                        litem = Nothing
                                    End Try

                                End If
                            End If
                        End If

                    End If
                Else
                    ' Field positions for the trade number and client id come from the map rather
                    ' than being fixed here.
                    Dim lStrTrNum As String = pobjRecordHelper.getField(0, mobjTradeNameLocationMap.Item("Trd No.".ToUpper()))        'Return the TR. NUM
                    Dim lStrClientId As String = pobjRecordHelper.getField(0, mobjTradeNameLocationMap.Item("ClientId".ToUpper()))
                    Dim lStrBuySell As String = pobjRecordHelper.getField(0, 2)
                    Dim lStrRecordOrdNum As String = pobjRecordHelper.getField(0, 11).Trim
                    Dim lStrRemark As String = pobjRecordHelper.getField(0, 27).Trim
                    ' Drops the first character of the remark. An empty field is left as it is.
                    If lStrRemark.Length > 0 Then
                        lStrRemark = lStrRemark.Remove(0, 1).Trim
                    End If
                    Dim lStrIntraDayDeliveryIndicator As String = pobjRecordHelper.getField(0, 42)
                    Dim lintTempVariable As Integer
                    ' Several rows can share a trade number, so the order number decides which one
                    ' is patched; only the first match is changed, because of Exit For.
                    Dim lintNumArr() As Integer = ctlInheritedList.FindTextMatchsInRange(lStrTrNum, 0, mintTraderNumberIndex)
                    For lintTempVariable = 0 To lintNumArr.Length - 1
                        If lStrRecordOrdNum = ctlInheritedList.GetItemAt(lintNumArr(lintTempVariable), mintOrdNoColIndex) Then
                            Try
                                If pobjRecordHelper.getField(0, 1) = TRADE_MODIFICATION_CONFIRMATION Then
                                    ctlInheritedList.SetModifiedValueToRecord(lStrClientId, lintNumArr(lintTempVariable), mintClientIdIndex, False)
                                ElseIf pobjRecordHelper.getField(0, 1) = TRADE_INTRADAY_TO_DELIVERY Then
                                    ctlInheritedList.SetModifiedValueToRecord(lStrRemark, lintNumArr(lintTempVariable), mintRemarksColumnIndex, False)
                                    ctlInheritedList.SetModifiedValueToRecord(lStrIntraDayDeliveryIndicator, lintNumArr(lintTempVariable), mintIntradayDeliveryColumnIndex, False)
                                End If
                                ' Column 0 of the matched row is set to field 2 for both message
                                ' types.
                                ctlInheritedList.SetModifiedValueToRecord(lStrBuySell, lintNumArr(lintTempVariable), 0, False)

                            Catch Ex As Exception

                            End Try

                            ' The row is redrawn even if a patch above threw.
                            ctlInheritedList.RefreshRow(lintNumArr(lintTempVariable))
                            Exit For
                        End If
                    Next
                End If
            End SyncLock
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns an empty row made of a count of "|" separators, where the count is field 3 of record
    ''' 0. In the layout GetListViewRecordFromBroadcastMessage builds, that field is the column
    ''' count; for example, a count of 3 gives "|||".
    ''' </summary>
    Private Function ConstructBlankRecord(ByVal pobjRecordHelper As RecordHelper) As String
        Dim lintCount As Integer
        Dim lStrBlankRecord As New System.Text.StringBuilder
        lintCount = pobjRecordHelper.getField(0, 3)
        For lintTemp As Integer = 0 To lintCount - 1
            lStrBlankRecord.Append("")
            lStrBlankRecord.Append("|")
        Next
        Return lStrBlankRecord.ToString()

    End Function

    ''' <summary>
    ''' Updates the totals after one new row, without rescanning the list. It adds the row's qty and
    ''' value into the last (totals) row, then reads each buy or sell panel's number after "=", adds
    ''' the row, and writes it back. For example, "TBQ = 100" plus a row qty of 50 becomes
    ''' "TBQ=150". Errors are only logged.
    ''' </summary>
    Private Sub CalculateTotals(ByVal pintRowNum As Short)
        Try
            ' Calculate total buy value and total sell value
            Dim lintRecord As Integer
            Dim lintCurrentQty As Integer
            Dim lintTotalQty As Integer
            Dim mblnTradeBuy As Boolean
            Dim ldblCurrentValue As Double
            Dim sndBookType As Short
            Dim dblTotalValue As Double
            Dim dblVWAP As Double
            Dim strMarketLot As String
            Dim strQty As String
            Dim strValue As String
            Dim strExchangeId As String
            Dim strSegmentId As String
            Dim pstrStrikePrice As String
            With ctlInheritedList
                ' The last row is the totals row, so its index also equals the number of trade
                ' rows shown in "TT =".
                lintRecord = .GetItemCount() - 1

                lintCurrentQty = Integer.Parse(.GetItemAt(pintRowNum, mintQtyIndex))
                ldblCurrentValue = .GetItemAt(pintRowNum, mintValueIndex)
                strMarketLot = .GetItemAt(pintRowNum, mintMarketLotIndex)
                strQty = .GetItemAt(lintRecord, mintQtyIndex)
                strValue = .GetItemAt(lintRecord, mintValueIndex)
                ' A blank or non-numeric totals cell is left as it is instead of being started
                ' from zero.
                If strQty.Trim.Length > 0 AndAlso IsNumeric(strQty) Then
                    .SetModifiedValueToRecord(CType(strQty, Integer) + lintCurrentQty, lintRecord, mintQtyIndex, True)
                End If
                If strValue.Trim.Length > 0 AndAlso IsNumeric(strValue) Then
                    .SetModifiedValueToRecord(CType(strValue, Double) + ldblCurrentValue, lintRecord, mintValueIndex, True)
                End If
                ' A side that reads neither as buy/borrow nor sell/lend leaves the flag False, so
                ' that row goes into the sell panels.
                If .GetItemAt(pintRowNum, mintBuySellColumnIndex).Trim.ToUpper() = "BUY" OrElse .GetItemAt(pintRowNum, mintBuySellColumnIndex).Trim.ToUpper() = "BORROW" Then
                    mblnTradeBuy = True
                ElseIf .GetItemAt(pintRowNum, mintBuySellColumnIndex).Trim.ToUpper() = "SELL" OrElse .GetItemAt(pintRowNum, mintBuySellColumnIndex).Trim.ToUpper() = "LEND" Then
                    mblnTradeBuy = False
                End If
                sbarTotal.Text = "TT =" + CType(lintRecord, String)
                If mblnTradeBuy Then
                    Dim lstrTotalBuy As String = String.Empty
                    Dim lstrTotalBuyValue As String = String.Empty
                    Dim lstrBuyAvgPrc As String = String.Empty
                    Dim dblAveragePrice As Double

                    If sbarTotalBuy.Text.Trim.Length > 0 Then
                        ' Takes everything after the first "=" in the panel text; a panel with no
                        ' "=" yields its whole text.
                        lstrTotalBuy = sbarTotalBuy.Text.Substring(sbarTotalBuy.Text.IndexOf("=") + 1, sbarTotalBuy.Text.Length - 1 - sbarTotalBuy.Text.IndexOf("="))
                    End If

                    If sbarTotalBuyValue.Text.Trim.Length > 0 Then
                        lstrTotalBuyValue = sbarTotalBuyValue.Text.Substring(sbarTotalBuyValue.Text.IndexOf("=") + 1, sbarTotalBuyValue.Text.Length - 1 - sbarTotalBuyValue.Text.IndexOf("="))
                    End If
                    If sbpBuyAvgPrc.Text.Trim.Length > 0 Then
                        lstrBuyAvgPrc = sbpBuyAvgPrc.Text.Substring(sbpBuyAvgPrc.Text.IndexOf("=") + 1, sbpBuyAvgPrc.Text.Length - 1 - sbpBuyAvgPrc.Text.IndexOf("="))
                    End If

                    If lstrTotalBuy IsNot Nothing AndAlso lstrTotalBuy.Trim.Length > 0 Then
                        sbarTotalBuy.Text = "TBQ="
                        lintTotalQty = CType(lstrTotalBuy, Integer) + lintCurrentQty
                        sbarTotalBuy.Text += CType(lintTotalQty, String)
                    End If

                    If lstrTotalBuyValue IsNot Nothing AndAlso lstrTotalBuyValue.Trim.Length > 0 Then
                        sbarTotalBuyValue.Text = "TBV.="
                        dblTotalValue = CType(lstrTotalBuyValue, Double) + ldblCurrentValue
                        sbarTotalBuyValue.Text += CType(CType(lstrTotalBuyValue, Double) + ldblCurrentValue, String)
                    End If
                    ' The average price is only rewritten when the panel already had a value. It
                    ' uses the totals computed just above; for example, value 35000, qty 150 and
                    ' lot 1 give (35000 / 150 * 1) / 10000, shown as 0.02.
                    If lstrBuyAvgPrc IsNot Nothing AndAlso lstrBuyAvgPrc.Trim.Length > 0 Then
                        If strMarketLot IsNot Nothing AndAlso strMarketLot.Trim.Length > 0 AndAlso IsNumeric(strMarketLot) Then
                            ' The CUR test needs CUR after the first character of the instrument
                            ' type, so "FUTCUR" uses four decimals while "CURFUT" does not.
                            If mintInstrumentIndex > -1 AndAlso .GetItemAt(pintRowNum, mintInstrumentIndex).ToUpper.IndexOf("CUR") > 0 Then
                                dblAveragePrice = FormatNumber(((dblTotalValue / (lintTotalQty)) * CType(strMarketLot, Integer)) / 1000000, 4)
                            Else
                                dblAveragePrice = FormatNumber(((dblTotalValue / (lintTotalQty)) * CType(strMarketLot, Integer)) / 10000, 2)
                            End If
                        Else
                            ' With no numeric market lot, value per unit is divided by 1000000 and
                            ' shown to two decimals.
                            dblAveragePrice = FormatNumber((dblTotalValue / (lintTotalQty)) / 1000000, 2)
                        End If
                        sbpBuyAvgPrc.Text = "BAP="
                        sbpBuyAvgPrc.Text += CType(dblAveragePrice, String)
                    End If
                Else
                    'change the value of Average Sell Price
                    Dim lstrTotalSell As String = String.Empty
                    Dim lstrTotalSellValue As String = String.Empty
                    Dim lstrSellAvgPrc As String = String.Empty
                    Dim dblAveragePrice As Double
                    If sbarTotalSell.Text.Trim.Length > 0 Then
                        lstrTotalSell = sbarTotalSell.Text.Substring(sbarTotalSell.Text.IndexOf("=") + 1, sbarTotalSell.Text.Length - 1 - sbarTotalSell.Text.IndexOf("="))
                    End If
                    If sbarTotalSellValue.Text.Trim.Length > 0 Then
                        lstrTotalSellValue = sbarTotalSellValue.Text.Substring(sbarTotalSellValue.Text.IndexOf("=") + 1, sbarTotalSellValue.Text.Length - 1 - sbarTotalSellValue.Text.IndexOf("="))
                    End If
                    If sbpSellAvgPrc.Text.Trim.Length > 0 Then
                        lstrSellAvgPrc = sbpSellAvgPrc.Text.Substring(sbpSellAvgPrc.Text.IndexOf("=") + 1, sbpSellAvgPrc.Text.Length - 1 - sbpSellAvgPrc.Text.IndexOf("="))
                    End If

                    If lstrTotalSell IsNot Nothing AndAlso lstrTotalSell.Trim.Length > 0 Then
                        sbarTotalSell.Text = "TSQ="

                        ' Mirrors the buy side above, using the sell panels.
                        lintTotalQty = CType(lstrTotalSell, Integer) + lintCurrentQty
                        sbarTotalSell.Text += CType(lintTotalQty, String)
                    End If

                    If lstrTotalSellValue IsNot Nothing AndAlso lstrTotalSellValue.Trim.Length > 0 Then
                        sbarTotalSellValue.Text = "TSV="
                        dblTotalValue = CType(lstrTotalSellValue, Double) + ldblCurrentValue
                        sbarTotalSellValue.Text += CType(dblTotalValue, String)

                    End If

                    If lstrSellAvgPrc IsNot Nothing AndAlso lstrSellAvgPrc.Trim.Length > 0 Then
                        If strMarketLot IsNot Nothing AndAlso strMarketLot.Trim.Length > 0 AndAlso IsNumeric(strMarketLot) Then
                            If mintInstrumentIndex > -1 AndAlso .GetItemAt(pintRowNum, mintInstrumentIndex).ToUpper.IndexOf("CUR") > 0 Then
                                dblAveragePrice = FormatNumber(((dblTotalValue / (lintTotalQty)) * CType(strMarketLot, Integer)) / 1000000, 4)
                            Else
                                dblAveragePrice = FormatNumber(((dblTotalValue / (lintTotalQty)) * CType(strMarketLot, Integer)) / 10000, 2)
                            End If
                        Else
                            dblAveragePrice = FormatNumber((dblTotalValue / (lintTotalQty)) / 1000000, 2)
                        End If
                        sbpSellAvgPrc.Text = "SAP="
                        sbpSellAvgPrc.Text += CType(dblAveragePrice, String)
                    End If

                End If

            End With
            ' Rebuilds the trade value and VWAP panels from the totals row just updated.
            SetTotalsToStatusStrip()
        Catch ex As Exception
            Logger.WriteLog("Error in CalculateTotals " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a WHERE clause by joining with AND one condition for each non-empty value slot.
    ''' Numeric values go through ToSqlNumber, and text values have single quotes doubled. An empty
    ''' result means no filtering, and any exception returns "".
    ''' </summary>
    Private Function GetWhereClauseForLDB(Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNumber As String = "") As String

        Dim lstbOverAllWhereClause As New System.Text.StringBuilder()
        Dim lblnAggregateTrades As Boolean
        Dim lstrFormattedTime As String
        Dim llngOrderNumber As Long
        Try
            ' An exchange of "", "0" or "-1" adds no condition.
            If mstrValueParameters(TradeList.Exchange) IsNot Nothing AndAlso mstrValueParameters(TradeList.Exchange) <> "" AndAlso mstrValueParameters(TradeList.Exchange) <> "0" AndAlso mstrValueParameters(TradeList.Exchange) <> "-1" Then
                If lstbOverAllWhereClause.Length > 0 Then
                    lstbOverAllWhereClause.Append(" AND ")
                End If
                lstbOverAllWhereClause.Append(Constants.TradeBean.f_Source)
                lstbOverAllWhereClause.Append(" = ")
                lstbOverAllWhereClause.Append(ToSqlNumber(mstrValueParameters(TradeList.Exchange)))
            End If
            ' A segment of "" or "0" adds no condition.
            If mstrValueParameters(TradeList.Segment) IsNot Nothing AndAlso mstrValueParameters(TradeList.Segment) <> "" AndAlso mstrValueParameters(TradeList.Segment) <> "0" Then
                If lstbOverAllWhereClause.Length > 0 Then
                    lstbOverAllWhereClause.Append(" AND ")
                End If
                lstbOverAllWhereClause.Append(Constants.TradeBean.f_Segment)
                lstbOverAllWhereClause.Append(" = ")
                lstbOverAllWhereClause.Append(ToSqlNumber(mstrValueParameters(TradeList.Segment)))
            End If

            ' Matches symbol or identifier by prefix; "AB" gives (symbol LIKE 'AB%' OR identifier
            ' LIKE 'AB%').
            If mstrValueParameters(TradeList.Symbol) IsNot Nothing AndAlso mstrValueParameters(TradeList.Symbol) <> "" Then
                If lstbOverAllWhereClause.Length > 0 Then
                    lstbOverAllWhereClause.Append(" AND  ")
                End If
                lstbOverAllWhereClause.Append("( " + Constants.TradeBean.f_Symbol)
                lstbOverAllWhereClause.Append(" LIKE ")
                lstbOverAllWhereClause.Append("'")
                lstbOverAllWhereClause.Append(mstrValueParameters(TradeList.Symbol).Replace("'", "''"))
                lstbOverAllWhereClause.Append("%")
                lstbOverAllWhereClause.Append("'")
                lstbOverAllWhereClause.Append(" OR ")
                lstbOverAllWhereClause.Append(Constants.TradeBean.f_Identifier)
                lstbOverAllWhereClause.Append(" LIKE ")
                lstbOverAllWhereClause.Append("'")
                lstbOverAllWhereClause.Append(mstrValueParameters(TradeList.Symbol).Replace("'", "''"))
                lstbOverAllWhereClause.Append("%")
                lstbOverAllWhereClause.Append("')")
            End If
            ' SetTradeBookValues always stores SELRANEX_VELROREN_VALUE here, so this condition is
            ' added unless that value is "", "0" or "-1".
            If mstrValueParameters(TradeList.Market) IsNot Nothing AndAlso mstrValueParameters(TradeList.Market) <> "" _
                          AndAlso mstrValueParameters(TradeList.Market) <> "0" AndAlso mstrValueParameters(TradeList.Market) <> "-1" Then
                If lstbOverAllWhereClause.Length > 0 Then
                    lstbOverAllWhereClause.Append(" AND ")
                End If
                lstbOverAllWhereClause.Append(Constants.TradeBean.f_Market)
                lstbOverAllWhereClause.Append(" = ")
                lstbOverAllWhereClause.Append(ToSqlNumber(mstrValueParameters(TradeList.Market)))
            End If
            If mstrValueParameters(TradeList.Series) IsNot Nothing AndAlso mstrValueParameters(TradeList.Series) <> "" Then
                If lstbOverAllWhereClause.Length > 0 Then
                    lstbOverAllWhereClause.Append(" AND ")
                End If
                lstbOverAllWhereClause.Append(Constants.TradeBean.f_Series)
                lstbOverAllWhereClause.Append(" = ")
                lstbOverAllWhereClause.Append("'")
                lstbOverAllWhereClause.Append(mstrValueParameters(TradeList.Series).ToUpper.Replace("'", "''"))
                lstbOverAllWhereClause.Append("'")
            End If
            If mstrValueParameters(TradeList.InstrumentType) IsNot Nothing AndAlso mstrValueParameters(TradeList.InstrumentType) <> "" Then
                If lstbOverAllWhereClause.Length > 0 Then
                    lstbOverAllWhereClause.Append(" AND ")
                End If
                lstbOverAllWhereClause.Append(Constants.TradeBean.f_InstrumentType)
                lstbOverAllWhereClause.Append(" = ")
                lstbOverAllWhereClause.Append("'")
                lstbOverAllWhereClause.Append(mstrValueParameters(TradeList.InstrumentType).ToUpper.Replace("'", "''"))
                lstbOverAllWhereClause.Append("'")
            End If

            If mstrValueParameters(TradeList.StrikePrice) IsNot Nothing AndAlso mstrValueParameters(TradeList.StrikePrice) <> "" Then
                If lstbOverAllWhereClause.Length > 0 Then
                    lstbOverAllWhereClause.Append(" AND ")
                End If
                lstbOverAllWhereClause.Append(Constants.TradeBean.f_StrikePrice)
                lstbOverAllWhereClause.Append(" = ")
                lstbOverAllWhereClause.Append(ToSqlNumber(mstrValueParameters(TradeList.StrikePrice)))
            End If


            ' "XX" also matches rows whose option type is empty or NULL; any other value must
            ' match exactly, upper-cased.
            If mstrValueParameters(TradeList.OptionType) IsNot Nothing AndAlso mstrValueParameters(TradeList.OptionType) <> "" Then
                If lstbOverAllWhereClause.Length > 0 Then
                    lstbOverAllWhereClause.Append(" AND ")
                End If
                If mstrValueParameters(TradeList.OptionType).ToUpper = "XX" Then
                    lstbOverAllWhereClause.Append("( ")
                    lstbOverAllWhereClause.Append(Constants.TradeBean.f_OptionType)
                    lstbOverAllWhereClause.Append(" = ")
                    lstbOverAllWhereClause.Append("'")
                    lstbOverAllWhereClause.Append(mstrValueParameters(TradeList.OptionType).ToUpper)
                    lstbOverAllWhereClause.Append("'")
                    lstbOverAllWhereClause.Append(" OR ")
                    lstbOverAllWhereClause.Append(Constants.TradeBean.f_OptionType)
                    lstbOverAllWhereClause.Append(" = ")
                    lstbOverAllWhereClause.Append("'")
                    lstbOverAllWhereClause.Append("'")
                    lstbOverAllWhereClause.Append(" OR ")
                    lstbOverAllWhereClause.Append(Constants.TradeBean.f_OptionType)
                    lstbOverAllWhereClause.Append(" IS ")
                    lstbOverAllWhereClause.Append(" NULL ")
                    lstbOverAllWhereClause.Append(" )")
                Else
                    lstbOverAllWhereClause.Append(Constants.TradeBean.f_OptionType)
                    lstbOverAllWhereClause.Append(" = ")
                    lstbOverAllWhereClause.Append("'")
                    lstbOverAllWhereClause.Append(mstrValueParameters(TradeList.OptionType).ToUpper.Replace("'", "''"))
                    lstbOverAllWhereClause.Append("'")
                End If

            End If

            ' In LDB mode SetTradeBookValues stores a user id in this slot, which is compared with
            ' the TRUSID column.
            If mstrValueParameters(TradeList.Account) IsNot Nothing AndAlso mstrValueParameters(TradeList.Account) <> "" Then
                If lstbOverAllWhereClause.Length > 0 Then
                    lstbOverAllWhereClause.Append(" AND ")
                End If
                lstbOverAllWhereClause.Append(" TRUSID")
                lstbOverAllWhereClause.Append(" = ")
                lstbOverAllWhereClause.Append(ToSqlNumber(mstrValueParameters(TradeList.Account)))
            End If
            If mstrValueParameters(TradeList.ExpiryDate) IsNot Nothing AndAlso mstrValueParameters(TradeList.ExpiryDate).Trim <> "" Then
                If lstbOverAllWhereClause.Length > 0 Then
                    lstbOverAllWhereClause.Append(" AND ")
                End If
                lstbOverAllWhereClause.Append(Constants.TradeBean.f_ExpiryDate)
                lstbOverAllWhereClause.Append(" = ")
                lstbOverAllWhereClause.Append(ToSqlNumber(mstrValueParameters(TradeList.ExpiryDate)))
            End If
            ' Only an order number that parses as a Long adds a condition; other text is left out
            ' silently.
            If mstrValueParameters(TradeList.OrderNumber) IsNot Nothing AndAlso mstrValueParameters(TradeList.OrderNumber).Trim <> "" _
                          AndAlso Long.TryParse(mstrValueParameters(TradeList.OrderNumber).Trim, llngOrderNumber) Then
                If lstbOverAllWhereClause.Length > 0 Then
                    lstbOverAllWhereClause.Append(" AND ")
                End If
                lstbOverAllWhereClause.Append(Constants.TradeBean.f_OrderNumber)
                lstbOverAllWhereClause.Append(" = ")
                lstbOverAllWhereClause.Append(llngOrderNumber.ToString(System.Globalization.CultureInfo.InvariantCulture))
            End If
            ' A side of "0" adds no condition, so both sides are listed.
            If mstrValueParameters(TradeList.BuySellIndicator) IsNot Nothing AndAlso mstrValueParameters(TradeList.BuySellIndicator) <> "" AndAlso _
                          mstrValueParameters(TradeList.BuySellIndicator) <> "0" Then
                If lstbOverAllWhereClause.Length > 0 Then
                    lstbOverAllWhereClause.Append(" AND ")
                End If
                lstbOverAllWhereClause.Append(Constants.TradeBean.f_BuySellindicator)
                lstbOverAllWhereClause.Append(" = ")
                lstbOverAllWhereClause.Append(ToSqlNumber(mstrValueParameters(TradeList.BuySellIndicator)))
            End If

            lblnAggregateTrades = True
            If lblnAggregateTrades Then
                If mstrFormattedtFortime.Length = 0 Then
                    mstrFormattedtFortime = getformattedDate()
                End If
                If mstrFormattedtFortime.Length > 0 Then
                    ' The pickers are read directly here, not through the stored value slots, so
                    ' they must be checked at the time of the query; OpenTradeBook keeps them
                    ' checked until its fetch has run.
                    If dtpTradeTime.Checked Then
                        lstrFormattedTime = mstrFormattedtFortime & " " & dtpTradeTime.Value.ToLongTimeString
                        If lstbOverAllWhereClause.Length > 0 Then
                            lstbOverAllWhereClause.Append(" AND ")
                        End If
                        ' For trsource 7 or 1, 19800 seconds are added to the stored trade time
                        ' and counted from 'Jan 1 1970'; other sources count from 'Jan 1 1980'.
                        ' The result is compared as text with the cached date plus the picker's
                        ' long time string.
                        lstbOverAllWhereClause.Append(" DATEADD(s,").Append(Constants.TradeBean.f_TradeTime).Append(" + case when trsource = 7 or trsource = 1 then 19800 else 0 end,case when trsource = 7 or trsource = 1 then 'Jan  1 1970' else 'Jan  1 1980' end) >= '").Append(lstrFormattedTime).Append("'")
                    End If
                    If dtpToTradeTime.Checked Then
                        lstrFormattedTime = mstrFormattedtFortime & " " & dtpToTradeTime.Value.ToLongTimeString
                        If lstbOverAllWhereClause.Length > 0 Then
                            lstbOverAllWhereClause.Append(" AND ")
                        End If
                        lstbOverAllWhereClause.Append(" DATEADD(s,").Append(Constants.TradeBean.f_TradeTime).Append(" + case when trsource = 7 or trsource = 1 then 19800 else 0 end,case when trsource = 7 or trsource = 1 then 'Jan  1 1970' else 'Jan  1 1980' end) <= '").Append(lstrFormattedTime).Append("'")
                    End If
                End If
            End If


            ' A single-trade lookup adds exact matches on trade number, order number, user, source
            ' and token. ToSqlNumber turns any blank one into NULL, so an empty token gives "=
            ' NULL".
            If pstrTrdNum.Length > 0 Then
                If lstbOverAllWhereClause.Length > 0 Then
                    lstbOverAllWhereClause.Append(" AND ")
                End If
                lstbOverAllWhereClause.Append(Constants.TradeBean.f_Number).Append(" = ").Append(ToSqlNumber(pstrTrdNum))
                lstbOverAllWhereClause.Append(" AND " + Constants.TradeBean.f_OrderNumber).Append(" = ").Append(ToSqlNumber(pstrTrdOrdNumber))
                lstbOverAllWhereClause.Append(" AND " + Constants.TradeBean.f_UsId).Append(" = ").Append(ToSqlNumber(pstrUsId))
                lstbOverAllWhereClause.Append(" AND " + Constants.TradeBean.f_Source).Append(" = ").Append(ToSqlNumber(pstrExch))
                lstbOverAllWhereClause.Append(" AND " + Constants.TradeBean.f_Token).Append(" = ").Append(ToSqlNumber(pstrToken))
            End If
            Return lstbOverAllWhereClause.ToString()
        Catch lobjException As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Parses with invariant culture and Float style, then writes the number back in invariant
    ''' form, so only a plain number reaches the SQL text. For example, " 12.50 " gives "12.50",
    ''' "1e3" gives "1000", and "1,000", "abc" or Nothing give "NULL".
    ''' </summary>
    Private Function ToSqlNumber(ByVal pstrValue As String) As String
        Dim ldecValue As Decimal
        If pstrValue IsNot Nothing AndAlso Decimal.TryParse(pstrValue.Trim(), System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, ldecValue) Then
            Return ldecValue.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return "NULL"
    End Function

    ''' <summary>
    ''' Handler for the screen object's connection request. An open global connection is reused;
    ''' otherwise the stale reference is dropped and LDB.Trade.OpenTable is called before whatever
    ''' gobjTransactionConn then holds is handed back.
    ''' </summary>
    Private Sub GetTradesDbConnection(ByRef pobjDatabaseConn As SqlClient.SqlConnection, ByVal pintScreenId As Integer)
        If gobjTransactionConn Is Nothing OrElse gobjTransactionConn.State <> ConnectionState.Open Then
            If gobjTransactionConn IsNot Nothing Then
                gobjTransactionConn = Nothing
            End If
            LDB.Trade.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, False)
        End If
        pobjDatabaseConn = gobjTransactionConn
    End Sub

    ''' <summary>
    ''' On success, buttons stay disabled until RefreshForm re-enables them. True only means the request was
    ''' issued, not that data arrived.
    ''' </summary>
    Private Function GetDataByCallingServlet() As Boolean
        Try
            ' Disabling Find and early recall here means a second request cannot be started while
            ' this one is pending.
            EnabledDisableButton(False)
            ' RefreshForm is the reply callback; the last arguments are passed through to
            ' GetDataFromServer unchanged.
            GetDataFromServer(URL_LIST_TRADE, mstrNameParameters, mstrValueParameters, False, New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshForm), False, "")
            Return True
        Catch lobjException As Exception
            Logger.WriteLog("frmListVELRORENTrades GetDataByCallingServlet Exception" & lobjException.Message)
            ' No reply will arrive after a failed send, so the pending flag and the buttons are
            ' restored here.
            mblnManualRefreshing = False
            EnabledDisableButton(True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Handles a servlet reply and may be called off the UI thread, in which case it re-posts
    ''' itself and waits. In single-trade mode the reply is merged by addTrdEntry; otherwise the
    ''' list is replaced under the same lock AutoRefresh uses. Either way the pending flag is
    ''' cleared and the buttons come back on.
    ''' </summary>
    Private Sub RefreshForm(ByVal pstrResult As String)
        If mblnLoadComplete Then
            If Me.InvokeRequired Then
                Dim lobjResult As IAsyncResult = Me.BeginInvoke(New del_RefreshForm(AddressOf RefreshForm), pstrResult)
                Do Until lobjResult.IsCompleted
                    System.Threading.Thread.Sleep(5)
                Loop
                Me.EndInvoke(lobjResult)
            Else
                If mblnisAutoRefresh Then
                    addTrdEntry(pstrResult)
                    mblnManualRefreshing = False
                    EnabledDisableButton(True)
                Else
                    SyncLock Me
                        ' Held True while the list is rebuilt so that broadcasts arriving now are
                        ' skipped by AutoRefresh.
                        mblnManualRefreshing = True
                        Try
                            ' As in AutoRefresh, the wording is replaced throughout the reply text
                            ' before parsing.
                            pstrResult = pstrResult.Replace("Buy", "Borrow")
                            pstrResult = pstrResult.Replace("Sell", "Lend")
                            Dim lobjNewRecord As RecordHelper = New RecordHelper(pstrResult)
                            ClearStatusStrip()
                            ' A leading field above 0 marks an error reply: field 1 is shown as
                            ' the message and the list is emptied. A non-numeric leading field
                            ' throws and is only logged.
                            If CInt(lobjNewRecord.getField(0, 0)) > 0 Then
                                MessageBox.Show(lobjNewRecord.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                ClearList(lobjNewRecord)
                            Else
                                ctlInheritedList.SetMessage(lobjNewRecord)
                            End If

                            Dim lobjItem As System.Delegate = Nothing
                        Catch lobjException As Exception
                            ' Log is being written in case there is any exception.
                            Logger.WriteLog("frmListVELRORENTrades RefreshForm Exception : " + lobjException.Message)
                        End Try
                        ' These steps run after the Try block, so even a bad reply leaves the
                        ' buttons enabled and the flag cleared.
                        InitializeColumnIndexes()

                        mblnManualRefreshing = False
                        Dim lobjMsgResult As RecordHelper = Nothing

                        EnabledDisableButton(True)
                        GetLablelNSetFocus(lobjMsgResult)
                    End SyncLock
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Clears only the count, trade value and VWAP panels; the buy and sell panels are rewritten in
    ''' full by SetTotalBuySellQty.
    ''' </summary>
    Private Sub ClearStatusStrip()
        sbarTotal.Text = ""
        sbpValue.Text = ""
        sbpVWAP.Text = ""
    End Sub

    ''' <summary>
    ''' The count excludes the last row, which holds totals; for example, 11 rows show "TT =10". It
    ''' then refreshes every panel and selects the first row.
    ''' </summary>
    Private Sub GetLablelNSetFocus(ByVal pobjDumpVariable As RecordHelper)
        If ctlInheritedList.GetItemCount() > 0 Then
            sbarTotal.Text = "TT =" + CType(ctlInheritedList.GetItemCount() - 1, String)
            SetTotalsToStatusStrip()
            SetTotalBuySellQty()
            ctlInheritedList.Items(0).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' TTV is read from the totals row through GetValue. VWAP is that total value divided by
    ''' VWAPTotal, to four decimals; for example, 500000 over 2000 shows 250.0000. With no rows
    ''' GetValue yields 0, so VWAP is left blank.
    ''' </summary>
    Private Sub SetTotalsToStatusStrip()
        Try
            ' These fields are required as the V_WAP is calculated from these fields
            Dim strTotalValue As String
            Dim strTotalQty As String
            strTotalValue = GetValue(KeyMaps.KeyMapConstants.TOTALVALUE)
            strTotalQty = GetValue(KeyMaps.KeyMapConstants.TOTALQTY)

            sbpValue.Text = "TTV = " + strTotalValue

            If strTotalQty <> "" AndAlso strTotalValue <> "" AndAlso strTotalQty <> 0 AndAlso strTotalValue <> 0 Then
                sbpVWAP.Text = ""
                ' Total Quantity includes total buy and total sell
                Dim lngVWAP As Long = VWAPTotal()
                If lngVWAP > 0 Then
                    sbpVWAP.Text = "VWAP = " + FormatNumber((CType(strTotalValue, Double) / lngVWAP), 4, True)
                End If
            End If
            Me.Invalidate()
        Catch ex As Exception
            Logger.WriteLog("There was as problem while setting the text of status bars." & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Recounts buy and sell quantity and value over every row and rewrites all six buy/sell
    ''' panels. Rows with a blank side are skipped, which leaves out the totals row built with a
    ''' blank side column.
    ''' </summary>
    Private Sub SetTotalBuySellQty()

        If Me.InvokeRequired Then
            Dim lobjResult As IAsyncResult = Me.BeginInvoke(New del_SetTotalBuySellQty(AddressOf SetTotalBuySellQty))
            Do Until lobjResult.IsCompleted
                System.Threading.Thread.Sleep(5)
            Loop
            Me.EndInvoke(lobjResult)
        Else
            Dim lintTotalBuyQty As Long
            Dim lintTotalBuyValue As Long
            Dim lintTotalSellQty As Long
            Dim lintTotalSellValue As Long
            Dim lstrCurrentBuyQty As String = Nothing
            Dim lstrCurrentValue As String = Nothing
            Dim litem As Integer
            Dim lstrMarketLot As String
            Dim lstrCurrentQty As String
            Dim lstrInstrumentType As String
            Try
                ' Market lot and instrument type come from row 0 only and are applied to the
                ' averages of all rows.
                lstrMarketLot = ctlInheritedList.GetItemAt(0, mintMarketLotIndex)
                lstrInstrumentType = ctlInheritedList.GetItemAt(0, mintInstrumentIndex)

                If mintBuySellColumnIndex > -1 AndAlso mintQtyIndex > -1 Then
                    For litem = 0 To ctlInheritedList.GetItemCount() - 1
                        lstrCurrentQty = ctlInheritedList.GetItemAt(litem, mintQtyIndex)
                        ' this will work for all the lists

                        If mintValueIndex > -1 Then
                            lstrCurrentValue = ctlInheritedList.GetItemAt(litem, mintValueIndex)
                        End If

                        If String.IsNullOrWhiteSpace(ctlInheritedList.GetItemAt(litem, mintBuySellColumnIndex)) Then Continue For
                        If ctlInheritedList.GetItemAt(litem, mintBuySellColumnIndex).Trim.ToUpper() = "BUY" OrElse ctlInheritedList.GetItemAt(litem, mintBuySellColumnIndex).Trim.ToUpper() = "BORROW" Then
                            If lstrCurrentQty IsNot Nothing AndAlso lstrCurrentQty.Trim.Length > 0 AndAlso IsNumeric(lstrCurrentQty) Then
                                ' Values are summed as Long, so a cell such as "10.5" is rounded
                                ' by the conversion, here to 10.
                                lintTotalBuyQty = lintTotalBuyQty + CType(lstrCurrentQty, Long)
                            End If

                            If lstrCurrentValue IsNot Nothing AndAlso lstrCurrentValue.Trim.Length > 0 AndAlso IsNumeric(lstrCurrentValue) Then
                                lintTotalBuyValue = lintTotalBuyValue + CType(lstrCurrentValue, Long)
                            End If
                        ElseIf ctlInheritedList.GetItemAt(litem, mintBuySellColumnIndex).Trim.ToUpper() = "SELL" OrElse ctlInheritedList.GetItemAt(litem, mintBuySellColumnIndex).Trim.ToUpper() = "LEND" Then
                            If lstrCurrentQty IsNot Nothing AndAlso lstrCurrentQty.Trim.Length > 0 AndAlso IsNumeric(lstrCurrentQty) Then
                                lintTotalSellQty = lintTotalSellQty + CType(lstrCurrentQty, Long)
                            End If
                            If lstrCurrentValue IsNot Nothing AndAlso lstrCurrentValue.Trim.Length > 0 AndAlso IsNumeric(lstrCurrentValue) Then
                                lintTotalSellValue = lintTotalSellValue + CType(lstrCurrentValue, Long)
                            End If
                        End If
                    Next
                    sbarTotalBuy.Text = "TBQ = "
                    sbarTotalSell.Text = "TSQ = "
                    sbarTotalBuy.Text += CType(lintTotalBuyQty, String)
                    sbarTotalSell.Text += CType(lintTotalSellQty, String)
                    sbarTotalBuyValue.Text = "TBV = "
                    sbarTotalSellValue.Text = "TSV = "
                    sbarTotalBuyValue.Text += CType(lintTotalBuyValue, String)
                    sbarTotalSellValue.Text += CType(lintTotalSellValue, String)

                    sbpBuyAvgPrc.Text = "BAP = "
                    sbpSellAvgPrc.Text = "SAP = "
                    If lstrMarketLot IsNot Nothing AndAlso lstrMarketLot.Trim.Length > 0 Then
                        If lintTotalBuyQty > 0 Then
                            If lstrInstrumentType.Trim.Length > 0 AndAlso lstrInstrumentType.ToUpper.IndexOf("CUR") > 0 Then
                                ' For example, buy value 500000, qty 100 and lot 50 outside CUR
                                ' give (5000 * 50) / 10000, shown as 25.00.
                                sbpBuyAvgPrc.Text = sbpBuyAvgPrc.Text & FormatNumber((((lintTotalBuyValue / lintTotalBuyQty) * CType(lstrMarketLot, Integer)) / 1000000), 4)
                            Else
                                sbpBuyAvgPrc.Text = sbpBuyAvgPrc.Text & FormatNumber((((lintTotalBuyValue / lintTotalBuyQty) * CType(lstrMarketLot, Integer)) / 10000), 2)
                            End If

                        Else
                            sbpBuyAvgPrc.Text = sbpBuyAvgPrc.Text & CType(0, String)
                        End If

                        If lintTotalSellQty > 0 Then
                            If lstrInstrumentType.Trim.Length > 0 AndAlso lstrInstrumentType.ToUpper.IndexOf("CUR") > 0 Then
                                sbpSellAvgPrc.Text = sbpSellAvgPrc.Text & FormatNumber((((lintTotalSellValue / lintTotalSellQty) * CType(lstrMarketLot, Integer)) / 1000000), 4)
                            Else
                                sbpSellAvgPrc.Text = sbpSellAvgPrc.Text & FormatNumber((((lintTotalSellValue / lintTotalSellQty) * CType(lstrMarketLot, Integer)) / 10000), 2)
                            End If

                        Else
                            sbpSellAvgPrc.Text = sbpSellAvgPrc.Text & CType(0, String)
                        End If

                    Else
                        ' With no market lot the average is plain value over quantity, for example
                        ' 1000 / 8 shown as 125.00.
                        If lintTotalBuyQty > 0 Then
                            sbpBuyAvgPrc.Text = sbpBuyAvgPrc.Text + FormatNumber(lintTotalBuyValue / lintTotalBuyQty, 2)
                        Else
                            sbpBuyAvgPrc.Text = sbpBuyAvgPrc.Text + CType(0, String)
                        End If

                        If lintTotalSellQty > 0 Then
                            sbpSellAvgPrc.Text = sbpSellAvgPrc.Text + FormatNumber(lintTotalSellValue / lintTotalSellQty, 2)
                        Else
                            sbpSellAvgPrc.Text = sbpSellAvgPrc.Text + CType(0, String)
                        End If
                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog(" Error in GetTotalBuySellQty ." & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sums the total-quantity column times the market lot over every row except the last (totals)
    ''' row; a blank lot counts the quantity as it stands. For example, rows with qty 10 and lot 50
    ''' plus qty 4 with a blank lot give 504. Any conversion error returns 0, which
    ''' SetTotalsToStatusStrip takes as no VWAP.
    ''' </summary>
    Private Function VWAPTotal() As Long
        Dim lngQty As Long
        Dim lngMarketLot As Long
        Dim lngValue As Long
        Dim lngTotalQty As Double
        Dim lngTotal As Long
        Dim lngItemCount As Short
        Try
            With ctlInheritedList
                lngMarketLot = 0
                lngValue = 0
                lngTotalQty = 0

                ' Needs at least one trade row besides the totals row.
                If mintMarketLotIndex <> -999 AndAlso .GetItemCount() > 1 Then
                    For lngItemCount = 0 To ctlInheritedList.GetItemCount() - 2
                        lngValue = .GetItemAt(lngItemCount, mintTotaQtyIndex)
                        If .GetItemAt(lngItemCount, mintMarketLotIndex) Is Nothing OrElse .GetItemAt(lngItemCount, mintMarketLotIndex).Trim.Length = 0 Then
                            lngTotalQty = lngTotalQty + lngValue
                        Else
                            lngMarketLot = CType(.GetItemAt(lngItemCount, mintMarketLotIndex), Long)
                            lngTotalQty = lngTotalQty + (lngValue * lngMarketLot)
                        End If
                    Next
                End If
                lngTotal = CType(lngTotalQty, Long)
            End With
            Return lngTotal
        Catch lobjException As Exception
            Return 0
        End Try
    End Function

    Private Sub ClearList(ByVal pobjDumpVariable As RecordHelper)
        ctlInheritedList.Items.Clear()
    End Sub

#End Region


    ''' <summary>
    ''' Reads all filters from the controls but does not apply the account prefix, so an account the
    ''' user typed is kept.
    ''' </summary>
    Private Sub cmdFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        mblnisAutoRefresh = False
        FindTrade(True, False)
    End Sub

    ''' <summary>
    ''' In LDB mode the screen object must already exist from an earlier AutoRefresh, because it is
    ''' told about the new column setting before a full reload from the controls.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        If gblnLDBAll OrElse gblnLDBSelf Then
            mobjTradeScreen.ColumnSettingChanged()
        End If
        FindTrade()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Early return and early recall share this handler and both open editing with the same
    ''' arguments.
    ''' </summary>
    Private Sub btnEarlyRecall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEarlyReturn.Click, btnEarlyRecall.Click
        EditOrder(False, False)
    End Sub

    ''' <summary>
    ''' Closing is cancelled and the form is hidden instead, so the same instance is reused the next
    ''' time. Hide is posted with BeginInvoke so it runs after this event has finished.
    ''' </summary>
    Private Sub frmListVELRORENTrades_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        gfrmSwitchPopupWinColl.Remove(Me)
        mblnDockpnlstate = False
        e.Cancel = True
        Me.BeginInvoke(New MethodInvoker(AddressOf Me.Hide))
        ShiftBetweenPopupWindowsOnEscape(True)

    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ctlInheritedList.SaveToTextFile(False)
    End Sub

    ''' <summary>
    ''' Needs modify authority from the server, at least one checked row, a TRID column and a
    ''' non-blank TRID in the first checked row. Column 0 of each checked row is joined with commas,
    ''' for example "101,102,105" with a count of 3, and passed to the edit form.
    ''' </summary>
    Private Sub btnModify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModify.Click
        Dim lobjModifyTrade As frmModifyTrade
        Dim lintCounter As Integer
        Dim lstrMultipleTrades As String
        mblnisAutoRefresh = False

        If CheckAuthorityOfUser() Then
            Dim lintNoOfitemscheckedinListView As Integer
            lintNoOfitemscheckedinListView = ctlInheritedList.CheckedItems.Count
            If lintNoOfitemscheckedinListView = 0 Then
                MyMessage.Show("Please Select trades to modify", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Exit Sub
            ElseIf mintTrIdIndx = -999 Then
                Exit Sub
            End If

            If ctlInheritedList.CheckedItems(0).SubItems(mintTrIdIndx).Text.Trim() <> "" Then

                If Not lobjModifyTrade Is Nothing AndAlso Not (lobjModifyTrade.IsDisposed) Then
                    lobjModifyTrade.Close()
                End If

                lobjModifyTrade = Nothing

                lobjModifyTrade = New frmModifyTrade(False)
                lobjModifyTrade.MdiParent = MdiParent

                lstrMultipleTrades = ctlInheritedList.CheckedItems(0).SubItems(0).Text.Trim()

                If (ctlInheritedList.CheckedItems.Count > 1) Then
                    For lintCounter = 1 To ctlInheritedList.CheckedItems.Count - 1
                        lstrMultipleTrades = lstrMultipleTrades + "," & ctlInheritedList.CheckedItems(lintCounter).SubItems(0).Text.Trim()
                    Next

                    lobjModifyTrade.EditMultipleTrades(lstrMultipleTrades, ctlInheritedList.CheckedItems.Count)
                Else
                    lobjModifyTrade.EditTrade(lstrMultipleTrades)
                End If

                lobjModifyTrade.Show()
            Else
                MyMessage.Show("There is no order to modify", gstrMyTitle, Me.Text, CustomDialogIcons.Information)

                Exit Sub
            End If
        Else
            MyMessage.Show("You are not authorized to Modify Trades", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End If
    End Sub

    ''' <summary>
    ''' Makes a blocking server call for the user's details and tests the USFlags value with a
    ''' bitwise And against BooleanFlags.IsModifyTradeAuthority. When the reply is not SUCCESS_FLAG
    ''' it logs, and the function ends without a Return, so it gives the default False.
    ''' </summary>
    Private Function CheckAuthorityOfUser() As Boolean
        Dim lstrNames(3) As String
        Dim lstrValues(3) As String
        lstrNames(0) = UserBean.f_Id
        lstrValues(0) = gobjUtilityLoginDetails.UserId
        Dim lstrResult As String = GetDataFromServer(SERVLET_GET_USER_DETAILS, lstrNames, lstrValues, False, Nothing, False, "")

        Dim lobjMsgResult As New RecordHelper(lstrResult)
        If lobjMsgResult.getField(0, 0) = SUCCESS_FLAG Then
            Dim lstrUserFlags As String = lobjMsgResult.getFieldByName(ROW_DATA_START, "USFlags")
            If Not lstrUserFlags Is Nothing AndAlso lstrUserFlags.Trim.Length > 0 _
                      AndAlso CDbl(lstrUserFlags) > 0 _
                          AndAlso (CType(lstrUserFlags, Int64) And BooleanFlags.IsModifyTradeAuthority) Then
                Return True
            Else
                Return False
            End If
        Else
            Logger.WriteLog("There was some error while fetching user's detail at the time of Trade Modification")
        End If
    End Function

    ''' <summary>
    ''' Copies the order number from the first selected row; if the order column is not shown, the
    ''' user is told to add it instead.
    ''' </summary>
    Public Sub CopyOrderNumerInClipBoard()
        If ctlInheritedList.SelectedItems.Count > 0 Then
            If mintOrdNoColIndex > -1 Then
                Dim lstrTrdNo As String = ctlInheritedList.SelectedItems(0).SubItems(mintOrdNoColIndex).Text
                If lstrTrdNo IsNot Nothing AndAlso lstrTrdNo.Trim.Length > 0 Then
                    Clipboard.SetDataObject(lstrTrdNo)
                End If
            Else
                ' Tradebook is not rendered to show Order Number column.
                MyMessage.Show(" Please select OrderNumber Column from Select Column Option.", gstrMyTitle, " Order Number Column ", CustomDialogIcons.Information)
            End If
        Else
            ' No Trade record is selected.
            MyMessage.Show(" Please select a Trade Record. ", gstrMyTitle, " No record Selected.", CustomDialogIcons.Information)
        End If
    End Sub

    ''' <summary>
    ''' The trade number is taken from column 0 of the first selected row.
    ''' </summary>
    Public Sub CopyTradeNumerInClipBoard()
        Dim lintTrNo As Integer = -1
        If ctlInheritedList.SelectedItems.Count > 0 Then
            lintTrNo = 0
            Dim lstrTrNo As String = ctlInheritedList.SelectedItems(0).SubItems(lintTrNo).Text
            If (lstrTrNo IsNot Nothing AndAlso lstrTrNo.Trim.Length > 0) Then
                Clipboard.SetDataObject(lstrTrNo)
            End If
        Else
            ' No Trade record is selected.
            MyMessage.Show(" Please select a Trade Record. ", gstrMyTitle, " No record Selected.", CustomDialogIcons.Information)
        End If
    End Sub

    ''' <summary>
    ''' Re-posts itself to the UI thread when needed and waits for it, like RefreshForm.
    ''' </summary>
    Private Sub EnabledDisableButton(ByVal pblnEnabled As Boolean)
        If Me.InvokeRequired Then
            Dim lobjResult As IAsyncResult = Me.BeginInvoke(New del_EnabledDisableButton(AddressOf EnabledDisableButton), pblnEnabled)
            Do Until lobjResult.IsCompleted
                System.Threading.Thread.Sleep(5)
            Loop
            Me.EndInvoke(lobjResult)
        Else
            btnEarlyRecall.Enabled = pblnEnabled
            cmdFind.Enabled = pblnEnabled
        End If
    End Sub

    Public Sub RefreshControls()
        ctlSearchControl.RefreshControls()
    End Sub

    ''' <summary>
    ''' True when either Find or early recall is disabled, which is the state
    ''' GetDataByCallingServlet sets while a request is pending.
    ''' </summary>
    Private Function AreButtonsDiabled() As Boolean
        If Not btnEarlyRecall.Enabled Or Not cmdFind.Enabled Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Writes the servlet parameter name into each TradeList slot; values come from
    ''' SetTradeBookValues.
    ''' </summary>
    Private Sub SetNameParameters()
        mstrNameParameters(TradeList.Exchange) = PARAMEXCHANGE
        mstrNameParameters(TradeList.Segment) = PARAMSEGMENT
        mstrNameParameters(TradeList.Token) = PARAMTOKEN
        mstrNameParameters(TradeList.Symbol) = PARAMSYMBOL
        mstrNameParameters(TradeList.Series) = PARAMSERIES
        mstrNameParameters(TradeList.Market) = PARAMMARKET
        mstrNameParameters(TradeList.InstrumentType) = PARAMINSTRUMENTTYPE

        mstrNameParameters(TradeList.OptionType) = PARAMOPTIONTYPE
        mstrNameParameters(TradeList.User) = PARAMUSER
        mstrNameParameters(TradeList.Account) = PARAMACCOUNT
        mstrNameParameters(TradeList.IntraDay) = PARAMINTRADAY
        mstrNameParameters(TradeList.BuySellIndicator) = PARAMBUYSELLINDICATOR
        mstrNameParameters(TradeList.Group) = PARAMGROUP
        mstrNameParameters(TradeList.BookType) = TradeBean.f_BookType  ' f_BookType used because now Booktype column is added to trade detail.
        mstrNameParameters(TradeList.Aggregate) = PARAMAGGREGATE
        mstrNameParameters(TradeList.ExpiryDate) = PARAMEXPIRYDATE
        mstrNameParameters(TradeList.OrderNumber) = PARAMORDERNUMBER
        mstrNameParameters(TradeList.TRNumber) = TradeBean.f_Number
        mstrNameParameters(TradeList.TradeTime) = PARAMTRADETIME
        mstrNameParameters(TradeList.ToTradeTime) = "ToTradeTime"
        mstrNameParameters(TradeList.StrikePrice) = PARAMSTRIKEPRICE
    End Sub

    ''' <summary>
    ''' With a trade number, it uses the passed user, exchange, token and order number for a
    ''' single-trade lookup; otherwise the account, exchange and order number come from the
    ''' controls. The remaining filters come from the search control in both cases.
    ''' </summary>
    Private Sub SetValueParametersFromControl(Optional ByVal pstrTrNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNum As String = "")

        If pstrTrNum.Length > 0 Then
            'in case of TrNum is given then set value of populating constrants accordingly
            SetTradeBookValues(pstrUsId.Trim, pstrExch.Trim, ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId, _
                    pstrToken, ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedSeries, _
                    ctlSearchControl.SelectedInstrumentName, ctlSearchControl.SelectedDisplayExpiryDate, _
                    ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, _
                    ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, _
                    ctlSearchControl.SelectedGroup, mStrBookType(cboBookType.SelectedIndex, 0), ctlSearchControl.SelectedAggregate, Nothing, ctlSearchControl.SelectedLongExpiryDate, pstrTrdOrdNum, pstrTrNum.Trim, _
                    IIf(dtpTradeTime.Checked = True, dtpTradeTime.Value.ToLongTimeString, ""), _
                    IIf(dtpToTradeTime.Checked = True, dtpToTradeTime.Value.ToLongTimeString, ""))
        Else

            'in case parameters are given by Pricewatch

            SetTradeBookValues(ctlSearchControl.SelectedAccount, ctlSearchControl.SelectedExchangeId, ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId, _
                    "", ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedSeries, _
                    ctlSearchControl.SelectedInstrumentName, ctlSearchControl.SelectedDisplayExpiryDate, _
                    ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, _
                    ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, _
                    ctlSearchControl.SelectedGroup, mStrBookType(cboBookType.SelectedIndex, 0), ctlSearchControl.SelectedAggregate, Nothing, ctlSearchControl.SelectedLongExpiryDate, txtOrderNumber.Text, "", IIf(dtpTradeTime.Checked = True, dtpTradeTime.Value.ToLongTimeString, ""), _
                    IIf(dtpToTradeTime.Checked = True, dtpToTradeTime.Value.ToLongTimeString, ""))
        End If
        mstrValueParameters(TradeList.User) = gobjUtilityLoginDetails.UserId
    End Sub


    ''' <summary>
    ''' Snapshots the search control's choices into mstrFilterParam (from the control, not from
    ''' these arguments), then blanks and refills every value slot. Group defaults to "Y" and
    ''' aggregate to "N". The account slot depends on LDB mode, and expiry and strike are stored
    ''' only when they hold real values.
    ''' </summary>
    Private Sub SetTradeBookValues(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, _
         ByVal pstrSegmentId As String, ByVal pstrToken As String, _
         ByVal pstrSymbol As String, ByVal pstrSeries As String, _
         ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, _
         ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, _
         ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, _
         ByVal pstrGroup As String, ByVal pstrBookType As String, _
         ByVal pstrAggregate As String, ByVal pstrStatus As String, ByVal pstrLongExpiryDate As String, ByVal pstrOrderNumber As String, ByVal pstrTrNumber As String, ByVal pstrTradeTime As String, ByVal pstrToTradeTime As String)


        ' Save the message to be taken by LDB for the key.
        mstrFilterParam(0) = ctlSearchControl.selectedExchange
        mstrFilterParam(1) = ctlSearchControl.SelectedAccount
        mstrFilterParam(2) = ctlSearchControl.SelectedSymbol
        mstrFilterParam(3) = ctlSearchControl.SelectedDisplayExpiryDate
        mstrFilterParam(4) = ctlSearchControl.SelectedDisplayStrikePrice
        mstrFilterParam(5) = ctlSearchControl.selectedSegment
        mstrFilterParam(6) = ctlSearchControl.selectedMarket

        Dim lintTemp As Integer
        ' Blanking every slot first means no filter from an earlier search is carried into this
        ' one.
        For lintTemp = 0 To mstrValueParameters.Length - 1
            mstrValueParameters(lintTemp) = ""
        Next

        If pstrGroup Is Nothing OrElse pstrGroup.Trim().Length = 0 Then
            pstrGroup = "Y"
        End If

        If pstrAggregate Is Nothing OrElse pstrAggregate.Trim.Length = 0 Then
            pstrAggregate = "N"
        End If

        If mstrValueParameters(TradeList.Exchange) IsNot Nothing Then
            If mstrValueParameters(TradeList.Exchange).Length = 0 Then
                mstrValueParameters(TradeList.Exchange) = pstrExchangeId
            End If
        Else
            mstrValueParameters(TradeList.Exchange) = pstrExchangeId
        End If

        mstrValueParameters(TradeList.Segment) = pstrSegmentId
        mstrValueParameters(TradeList.Token) = pstrToken
        mstrValueParameters(TradeList.Symbol) = pstrSymbol
        mstrValueParameters(TradeList.Series) = pstrSeries
        ' Market and instrument type are always the VELROREN values, whatever the search control shows.
        mstrValueParameters(TradeList.Market) = SELRANEX_VELROREN_VALUE
        mstrValueParameters(TradeList.InstrumentType) = "SLBINS"
        mstrValueParameters(TradeList.OptionType) = pstrOptionType
        mstrValueParameters(TradeList.IntraDay) = pstrIntraDay
        mstrValueParameters(TradeList.BuySellIndicator) = pstrBuySellIndicator
        mstrValueParameters(TradeList.Group) = pstrGroup
        mstrValueParameters(TradeList.BookType) = pstrBookType
        mstrValueParameters(TradeList.Aggregate) = pstrAggregate

        mstrValueParameters(TradeList.User) = gobjUtilityLoginDetails.UserId


        ' In LDB mode a given back-office id becomes a user id: the logged-in user's own when
        ' there are no sub-users, or otherwise the one looked up for that id. A blank id leaves
        ' the slot empty, so no account condition is added.
        If gblnLDBSelf OrElse gblnLDBAll Then
            If pstrBackOfficeId IsNot Nothing AndAlso pstrBackOfficeId.Trim.Length > 0 Then
                If Not gobjUtilityLoginDetails.HasSubUsers Then
                    mstrValueParameters(TradeList.Account) = gobjUtilityLoginDetails.UserId
                Else
                    mstrValueParameters(TradeList.Account) = LDB.User.GetUserId(pstrBackOfficeId)
                End If
            End If
        Else
            ' Setting values of back office Id and status enquiry flag in case LDB is not turned on.
            If mstrValueParameters(TradeList.Account) IsNot Nothing Then
                If mstrValueParameters(TradeList.Account).Length = 0 Then
                    mstrValueParameters(TradeList.Account) = pstrBackOfficeId
                End If
            Else
                mstrValueParameters(TradeList.Account) = pstrBackOfficeId

            End If
            'End of setting values of back office Id and status enquiry flag in case LDB is not turned on.
        End If
        ' The value must be numeric text; 0 leaves the expiry slot empty.
        If CDbl(pstrLongExpiryDate) <> 0 Then
            mstrValueParameters(TradeList.ExpiryDate) = pstrLongExpiryDate
        End If
        mstrValueParameters(TradeList.OrderNumber) = pstrOrderNumber
        mstrValueParameters(TradeList.TRNumber) = pstrTrNumber


        mstrValueParameters(TradeList.TradeTime) = pstrTradeTime
        mstrValueParameters(TradeList.ToTradeTime) = pstrToTradeTime

        ' These two values are not stored, so no strike condition is added for them.
        If pstrStrikePrice <> "-0.01" AndAlso pstrStrikePrice <> "-1" Then
            mstrValueParameters(TradeList.StrikePrice) = pstrStrikePrice
        End If
    End Sub

    ''' <summary>
    ''' Fills the search control from the given ids ("0" gives ALL), loads expiry, option type and
    ''' strike from the script when exchange, market and token qualify, sets the account or the
    ''' prefix, and checks both time pickers with the given range. It then stores the values and
    ''' fetches with FindTrade(False, False) so they are used as stored. The pickers are unchecked
    ''' only afterwards.
    ''' </summary>
    Public Sub OpenTradeBook(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, _
             ByVal pstrSegmentId As String, ByVal pstrToken As String, _
             ByVal pstrSymbol As String, ByVal pstrSeries As String, _
             ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, _
             ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, _
             ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, _
             ByVal pstrGroup As String, ByVal pstrBookType As String, _
             ByVal pstrAggregate As String, ByVal pstrStatus As String, ByVal pobjStartTime As DateTime, ByVal pobjEndTime As DateTime)


        SetSymbol = pstrSymbol
        SetSeries = pstrSeries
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
        ctlSearchControl.SelectedDisplayExpiryDate = ""
        ctlSearchControl.SelectedDisplayStrikePrice = ""
        ctlSearchControl.SelectedOptionType = ""
        ' Each id here must be numeric text for CDbl; the other overload tests for blank values
        ' before converting.
        If CDbl(pstrExchangeId) > 0 AndAlso CDbl(pstrMarketId) > 1 AndAlso CDbl(pstrToken) > 0 Then
            Dim lobjScript As ContractBase = gobjUtilityScript.GetScript(pstrExchangeId, pstrToken, pstrMarketId)
            If lobjScript IsNot Nothing Then

                ctlSearchControl.SelectedDisplayExpiryDate = lobjScript.DisplayExpiryDate
                ctlSearchControl.SelectedOptionType = lobjScript.OptionType
                If lobjScript.DisplayStrikePrice() <> CDbl("-0.01") _
                        AndAlso _
                    lobjScript.DisplayStrikePrice() <> CDbl("-1") Then
                    ctlSearchControl.SelectedDisplayStrikePrice = lobjScript.DisplayStrikePrice()
                End If

            End If
        End If

        ctlSearchControl.LoginDetails() = gobjUtilityLoginDetails

        If (pstrBackOfficeId Is Nothing) OrElse (pstrBackOfficeId.Trim.Length = 0) Then
            pstrBackOfficeId = ""
        End If

        ctlSearchControl.SelectedAccount = pstrBackOfficeId

        If pstrBackOfficeId.Trim.Length = 0 Then
            If (LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim().Length > 0) Then
                ctlSearchControl.SelectedAccount() = LoginBackOfficeIdControl.BackOffice.AccountPrefix()
            End If
        Else
            ' With an id given, the stored value is read back from the control after assignment.
            pstrBackOfficeId = ctlSearchControl.SelectedAccount()
        End If


        ' The pickers stay checked until after FindTrade, because GetWhereClauseForLDB reads them
        ' directly.
        dtpToTradeTime.Checked = True
        dtpToTradeTime.Value = pobjEndTime
        dtpTradeTime.Checked = True
        dtpTradeTime.Value = pobjStartTime

        ' Times are stored as full DateTime text here, while SetValueParametersFromControl stores
        ' only the long time string.
        SetTradeBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, _
                pstrSeries, pstrInstrumentType, ctlSearchControl.SelectedDisplayExpiryDate, ctlSearchControl.SelectedStrikePrice, _
                ctlSearchControl.SelectedOptionType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, _
                pstrBookType, pstrAggregate, pstrStatus, ctlSearchControl.SelectedLongExpiryDate, Nothing, "", pobjStartTime.ToString, pobjEndTime.ToString)
        Me.Visible = True


        Me.Invalidate()
        FindTrade(False, False)

        'Revert the Trade Time
        dtpToTradeTime.Checked = False
        dtpTradeTime.Checked = False


    End Sub

    ''' <summary>
    ''' Same as the overload above but with no time range: the pickers are unchecked before the
    ''' values are stored, so no time condition is added.
    ''' </summary>
    Public Sub OpenTradeBook(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, _
            ByVal pstrSegmentId As String, ByVal pstrToken As String, _
            ByVal pstrSymbol As String, ByVal pstrSeries As String, _
            ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, _
            ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, _
            ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, _
            ByVal pstrGroup As String, ByVal pstrBookType As String, _
            ByVal pstrAggregate As String, ByVal pstrStatus As String)



        SetSymbol = pstrSymbol
        SetSeries = pstrSeries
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
        ctlSearchControl.SelectedDisplayExpiryDate = ""
        ctlSearchControl.SelectedDisplayStrikePrice = ""
        ctlSearchControl.SelectedOptionType = ""
        If Not String.IsNullOrWhiteSpace(pstrExchangeId) AndAlso CDbl(pstrExchangeId) > 0 AndAlso _
           Not String.IsNullOrWhiteSpace(pstrMarketId) AndAlso CDbl(pstrMarketId) > 1 AndAlso _
           Not String.IsNullOrWhiteSpace(pstrToken) AndAlso CDbl(pstrToken) > 0 Then

            Dim lobjScript As ContractBase = gobjUtilityScript.GetScript(pstrExchangeId, pstrToken, pstrMarketId)
            If lobjScript IsNot Nothing Then
                ctlSearchControl.SelectedDisplayExpiryDate = lobjScript.DisplayExpiryDate
                ctlSearchControl.SelectedOptionType = lobjScript.OptionType
                If lobjScript.DisplayStrikePrice() <> CDbl("-0.01") _
                        AndAlso _
                    lobjScript.DisplayStrikePrice() <> CDbl("-1") Then
                    ctlSearchControl.SelectedDisplayStrikePrice = lobjScript.DisplayStrikePrice()
                End If
            End If

        End If
        ctlSearchControl.LoginDetails() = gobjUtilityLoginDetails

        If (pstrBackOfficeId Is Nothing) OrElse (pstrBackOfficeId.Trim.Length = 0) Then
            pstrBackOfficeId = ""
        End If

        ctlSearchControl.SelectedAccount = pstrBackOfficeId

        If pstrBackOfficeId.Trim.Length = 0 Then
            If (LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim().Length > 0) Then
                ctlSearchControl.SelectedAccount() = LoginBackOfficeIdControl.BackOffice.AccountPrefix()
            End If
        Else
            pstrBackOfficeId = ctlSearchControl.SelectedAccount()
        End If

        'Reset the TradeTime
        dtpToTradeTime.Checked = False
        dtpTradeTime.Checked = False

        SetTradeBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, _
                pstrSeries, pstrInstrumentType, ctlSearchControl.SelectedDisplayExpiryDate, ctlSearchControl.SelectedStrikePrice, _
                ctlSearchControl.SelectedOptionType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, _
                pstrBookType, pstrAggregate, pstrStatus, ctlSearchControl.SelectedLongExpiryDate, Nothing, "", "", "")
        Me.Visible = True


        Me.Invalidate()
        FindTrade(False, False)
    End Sub


    ''' <summary>
    ''' Posts RefreshTradeBook to the UI thread without waiting for it; a failure to post is only
    ''' logged.
    ''' </summary>
    Private Sub HandleTradeBookRefreshAfterPartialDownload()
        Try
            Dim lobjDelRefreshBook As New RefreshBook(AddressOf RefreshTradeBook)
            Me.BeginInvoke(lobjDelRefreshBook)
        Catch ex As Exception
            Logger.WriteLog("Error in HandleTradeBookRefreshAfterPartialDownload " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Full reload reading filters from the controls and applying the account prefix.
    ''' </summary>
    Private Sub RefreshTradeBook()
        FindTrade()
    End Sub

    ''' <summary>
    ''' Opens with all ids "0" and the rest empty, which shows ALL for exchange, market and segment;
    ''' the empty token passes the blank check of the overload it calls.
    ''' </summary>
    Private Sub OpenTradeBook(ByVal pobjEvents As KeyEventArgs)
        OpenTradeBook("", "0", "0", "0", "", "", "", "", "", "", "", "", "", "", "", "", "")
    End Sub

    ''' <summary>
    ''' Answers key-map names for other forms from the selected row, after mapping each name to its
    ''' actual column through the base class. EXCHANGE and SEGMENT give ids, MARKET is derived from
    ''' segment and Inst Type, and KEY joins token, exchange id and market id with "^". TOTALVALUE
    ''' and TOTALQTY come from the last row. A name with no mapping returns Nothing, and errors are
    ''' logged.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Dim lobjReturnValue As Object = Nothing
        Dim lobjMap As String = ""
        Dim lblnIsPresent As Boolean = False
        Try
            If pstrName IsNot Nothing AndAlso pstrName.Trim.Length > 0 Then
                If gobjKeyMapController IsNot Nothing Then
                    Dim lobjFCM = CType(MyBase.GetValue(pstrName, ""), KeyMaps.FormColumnMap)
                    If lobjFCM IsNot Nothing Then
                        lobjMap = lobjFCM.ActualColumnName
                        lblnIsPresent = True
                    End If
                End If
                If lblnIsPresent Then
                    Select Case pstrName.Trim.ToUpper
                        Case KeyMaps.KeyMapConstants.EXCHANGE.ToUpper
                            Dim lstrExchangeName As String = ctlInheritedList.GetSelectedValue(lobjMap)
                            lobjReturnValue = gobjUtilityEMS.GetExchangeId(lstrExchangeName)
                        Case KeyMaps.KeyMapConstants.MARKET.ToUpper
                            Dim lstrSegmentID As String
                            Dim lstrInstrumetype As String
                            Dim lstrMarketString As String
                            lstrSegmentID = ctlInheritedList.GetSelectedValue(lobjMap)
                            lstrSegmentID = gobjUtilityEMS.GetSegmentId(lstrSegmentID)
                            If lstrSegmentID IsNot Nothing AndAlso lstrSegmentID.Trim.Length > 0 Then
                                lstrInstrumetype = ctlInheritedList.GetSelectedValue("Inst Type")

                                lobjReturnValue = CStr(gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(lstrSegmentID, lstrInstrumetype))
                            End If
                        Case KeyMaps.KeyMapConstants.SEGMENT.ToUpper
                            Dim lstrSegmentName As String = ctlInheritedList.GetSelectedValue(lobjMap)
                            lobjReturnValue = gobjUtilityEMS.GetSegmentId(lstrSegmentName)
                        Case KeyMaps.KeyMapConstants.TOKEN.ToUpper
                            lobjReturnValue = ctlInheritedList.GetSelectedValue(lobjMap)
                        Case KeyMaps.KeyMapConstants.KEY
                            ' Calls itself for the three parts; the key is built only if all three
                            ' are non-blank, otherwise Nothing is returned.
                            Dim lstrToken As String = GetValue(KeyMaps.KeyMapConstants.TOKEN)
                            Dim lstrExchangeId As String = GetValue(KeyMaps.KeyMapConstants.EXCHANGE)
                            Dim lstrMarketId As String = GetValue(KeyMaps.KeyMapConstants.MARKET)
                            If lstrToken IsNot Nothing AndAlso lstrToken.Trim.Length > 0 AndAlso _
                                                   lstrExchangeId IsNot Nothing AndAlso lstrExchangeId.Trim.Length > 0 AndAlso _
                                                   lstrMarketId IsNot Nothing AndAlso lstrMarketId.Trim.Length > 0 Then
                                lobjReturnValue = lstrToken & "^" & lstrExchangeId & "^" & lstrMarketId

                            End If

                        Case KeyMaps.KeyMapConstants.TOTALVALUE
                            ' Starts at an Int32 of 0, which is what callers get when the list is
                            ' empty.
                            lobjReturnValue = New Int32
                            If ctlInheritedList.GetItemCount() > 0 Then
                                If mintTotalValueIndex >= 0 Then
                                    lobjReturnValue = ctlInheritedList.GetItemAt(ctlInheritedList.GetItemCount - 1, mintTotalValueIndex)
                                Else
                                    ' An index below zero means the column is not shown, and "" is
                                    ' returned.
                                    lobjReturnValue = ""
                                End If
                            End If
                        Case KeyMaps.KeyMapConstants.TOTALQTY
                            lobjReturnValue = New Int32
                            If ctlInheritedList.GetItemCount() > 0 Then
                                If mintTotaQtyIndex >= 0 Then
                                    lobjReturnValue = ctlInheritedList.GetItemAt(ctlInheritedList.GetItemCount - 1, mintTotaQtyIndex)
                                Else
                                    lobjReturnValue = ""
                                End If
                            End If
                        Case Else
                            lobjReturnValue = ctlInheritedList.GetSelectedValue(lobjMap)
                    End Select
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmListVELRORENTrades.GetValue : " & ex.Message)
        End Try
        Return lobjReturnValue
    End Function

#Region "Form Events"
    Private Sub frmListVELRORENTrades_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' Records this form as the active popup and can blank the account each time it is
        ' activated.
        gstrActivePopupWin = "frmListVELRORENTrades"
        If gblnSetBlankBankOfficeId Then
            ctlSearchControl.SelectedAccount = ""
        End If

        ctlInheritedList.Focus()
    End Sub

    ''' <summary>
    ''' Opens a temporary market watch named "Trades" with the scripts of the selected rows, only
    ''' when at least one script resolves.
    ''' </summary>
    Private Sub OpenMarketWatch()
        If ctlInheritedList.GetItemCount() > 0 Then
            PopulateScripColl()
            If mobjScripColl IsNot Nothing AndAlso mobjScripColl.Count > 0 Then
                mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                mobjTempMW = New TemporaryMW("Trades", mobjSearchEventArg, "Default", False, False, True)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Reads exchange, market and token text from the selected rows through their key-map columns,
    ''' turns them into ids, and adds each script found once, keyed as token^exchangeId^marketId.
    ''' Rows with any blank part are skipped, and a missing column in the first entry stops with a
    ''' message.
    ''' </summary>
    Private Sub PopulateScripColl()
        Dim lstrKeyColl As New ArrayList
        Dim lstrTemp As String
        Dim lstrExchangeIDs As String()
        Dim lstrMarketIDs As String()
        Dim lstrTokens As String()
        Dim lstrExchangeID As String
        Dim lstrMarketID As String
        Dim lstrToken As String
        Dim lobjScript As IScript
        lstrExchangeIDs = ctlInheritedList.GetAllTheSelectedValues(DirectCast(MyBase.GetValue(KeyMaps.KeyMapConstants.EXCHANGE, ""), KeyMaps.FormColumnMap).ActualColumnName)
        lstrMarketIDs = ctlInheritedList.GetAllTheSelectedValues(DirectCast(MyBase.GetValue(KeyMaps.KeyMapConstants.MARKET, ""), KeyMaps.FormColumnMap).ActualColumnName)
        lstrTokens = ctlInheritedList.GetAllTheSelectedValues(DirectCast(MyBase.GetValue(KeyMaps.KeyMapConstants.TOKEN, ""), KeyMaps.FormColumnMap).ActualColumnName)
        mobjScripColl = New ScriptCollection
        If (lstrExchangeIDs(0) Is Nothing OrElse lstrMarketIDs(0) Is Nothing OrElse lstrTokens(0) Is Nothing) Then
            MyMessage.Show("Please select Exchange,Segment and Token Columns from the SelectColumn option.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        Else
            Dim lintitemCount As Integer
            For lintitemCount = 0 To lstrExchangeIDs.Length - 1
                If lstrExchangeIDs(lintitemCount).Trim.Length > 0 AndAlso lstrMarketIDs(lintitemCount).Trim.Length > 0 AndAlso lstrTokens(lintitemCount).Trim.Length > 0 Then
                    lstrExchangeID = gobjUtilityEMS.GetExchangeId(lstrExchangeIDs(lintitemCount).Trim)
                    lstrMarketID = gobjUtilityEMS.GetMarketId(lstrMarketIDs(lintitemCount).Trim)
                    lstrToken = lstrTokens(lintitemCount).Trim
                    lstrTemp = lstrToken & "^" & lstrExchangeID & "^" & lstrMarketID
                    ' The key list removes rows that point to the same script, so each script is
                    ' added once.
                    If Not lstrKeyColl.Contains(lstrTemp) Then
                        lstrKeyColl.Add(lstrTemp)
                        lobjScript = gobjUtilityScript.GetScript(lstrExchangeID, lstrToken, lstrMarketID)
                        If lobjScript IsNot Nothing Then
                            mobjScripColl.Add(lobjScript)
                        End If
                    End If
                End If
            Next
        End If


    End Sub
#End Region

#Region "form Initialized Events"
    ''' <summary>
    ''' Escape closes the form, or switches popups when books are frozen, unless SetMultiFrmOnwer is
    ''' set. Delete does nothing, Ctrl+Tab switches popups, and F5 toggles the search panel; any
    ''' other key goes to the MDI main form.
    ''' </summary>
    Private Sub frmListVELRORENTrades_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then

            If e.KeyCode = Keys.Escape AndAlso SetMultiFrmOnwer Is Nothing Then
                If gblnFeezeKeyBooks = False Then
                    Me.Close()
                Else
                    ShiftBetweenPopupWindows(True)
                End If
            End If

        ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
            ShiftBetweenPopupWindows(True)
        ElseIf e.KeyCode = Keys.F5 Then
            ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
            If mblnDockpnlstate Then
                ctlSearchControl.setFocusOnExchange()
            Else
                Me.Activate()
            End If
            e.Handled = True
        Else
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Focus always passes to the list, so keyboard input reaches the grid.
    ''' </summary>
    Private Sub frmListVELRORENTrades_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ctlInheritedList.Focus()
    End Sub

#End Region

    Private Sub ctlSearchControl_ImeModeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlSearchControl.ImeModeChanged

    End Sub

    ''' <summary>
    ''' Adds the status panels in display order; VWAP comes last, after the spacer panel.
    ''' </summary>
    Private Sub Initialize_CustomComponent()
        sbarStatusStrip.Items.Add(sbarTotal)
        sbarStatusStrip.Items.Add(sbarTotalBuy)
        sbarStatusStrip.Items.Add(sbarTotalBuyValue)
        sbarStatusStrip.Items.Add(sbarTotalSell)
        sbarStatusStrip.Items.Add(sbarTotalSellValue)
        sbarStatusStrip.Items.Add(sbpBuyAvgPrc)
        sbarStatusStrip.Items.Add(sbpSellAvgPrc)
        sbarStatusStrip.Items.Add(sbpValue)
        sbarStatusStrip.Items.Add(sbpForRightAlignment)
        sbarStatusStrip.Items.Add(sbpVWAP)
        ctlSearchControl.ShowUserTypeSelection = False

    End Sub

    ''' <summary>
    ''' Roll over uses the same edit path as early recall, with the first argument True.
    ''' </summary>
    Private Sub btnRollOver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRollOver.Click
        EditOrder(True, False)
    End Sub
End Class
