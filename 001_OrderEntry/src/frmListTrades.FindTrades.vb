' Fills and maintains the trades list, either from a full query or from single trade broadcasts.
' FindTrades is the entry point: it moves onto the UI thread, applies the account prefix, then
' either queries the server (over TCP, falling back to a servlet call) or hands off to
' AutoRefresh. AutoRefresh builds a pipe-separated, tilde-delimited message from the local
' database screen or from a broadcast record mapped through the shared name-to-field table. It
' then either replaces the whole list or passes the message to addTrdEntry for an insert or an
' in-place update. Column indexes cached by InitializeColumnIndexes are reread after each
' SetMessage, because the list's columns can change.
Imports Microsoft.VisualBasic.ApplicationServices
Imports Utilities
Imports System.Text
Imports Constants
Imports System.Threading
Imports System.Net.Sockets
Imports GUI
Imports Infrastructure
Imports RecordSplitter

Partial Public Class frmListTrades
    Inherits cmpForm
    Implements IBaseForm

#Region " Declarations "

    ''''''''''''''''''''''''''''''''''''Properties'''''''''''''''''''''''''''''''''''''
    Public WriteOnly Property SetSymbol() As String
        Set(ByVal Value As String)
            ' Presets the symbol in the search control and makes that field visible, so a caller
            ' can open the screen already narrowed to one symbol.
            ctlSearchControl.SelectedSymbol = Value
            ctlSearchControl.ShowSymbol = True
        End Set
    End Property
    Public WriteOnly Property SetSeries() As String
        Set(ByVal Value As String)
            ' Same pattern as SetSymbol: the series is preset and its field is shown.
            ctlSearchControl.SelectedSeries = Value
            ctlSearchControl.ShowSeries = True
        End Set
    End Property
    Public WriteOnly Property SetInstrumentName() As String
        Set(ByVal Value As String)
            ' The instrument name is preset, but the control shown is the instrument type field.
            ctlSearchControl.SelectedInstrumentName = Value
            ctlSearchControl.ShowInstrumentType = True
        End Set
    End Property

    ''' <summary>
    ''' Handler for the list's ColumnResizePositionComplete event, attached in AutoRefresh. With
    ''' either local-database flag on, the list is reloaded with FindTrade(False), so the current
    ''' filter values are kept and not reread from the search control. Otherwise only the cached
    ''' column indexes are rebuilt, because moving a column changes their positions.
    ''' </summary>
    Private Sub onColoPositonsChanged()
        If gblnLDBSelf = True OrElse gblnLDBAll = True Then
            FindTrade(False)
        Else
            InitializeColumnIndexes()
        End If
    End Sub

    ''' <summary>
    ''' Caches each column's position in the list so other methods can address cells by index. Those
    ''' positions change whenever SetMessage rebuilds the columns or the user moves one, so this is
    ''' rerun after every such change.
    ''' </summary>
    Private Sub InitializeColumnIndexes()
        With ctlInheritedList
            mintExchIndex = .GetColumnIndex("Exch")
            mintMarketIndex = .GetColumnIndex("Market")
            mintSegmentIndex = .GetColumnIndex("Segment")
            mintQtyIndex = .GetColumnIndex("Qty")
            mintValueIndex = .GetColumnIndex("Value")
            mintClientIdIndex = .GetColumnIndex("ClientId")
            mintAdminIdIndex = .GetColumnIndex("User/Admin")
            mintSymbolIndex = .GetColumnIndex("Symbol")
            mintExpiryDtIndex = .GetColumnIndex("Expiry Dt")
            mintStrikePriceIndex = .GetColumnIndex("Strike Price")
            mintTraderNumberIndex = .GetColumnIndex("Trd No.")
            mintBuySellColumnIndex = .GetColumnIndex("Buy/Sell")
            mintMarketLotIndex = .GetColumnIndex("MarketLot")
            mintInstrumentIndex = .GetColumnIndex("Inst Type")
            mintTrIdIndx = .GetColumnIndex("TRID")
            mintOrdNoColIndex = .GetColumnIndex("Ord. No")

            ' The header text of the total value and total quantity columns comes from the form's
            ' key map, not from a literal, so these two indexes follow whatever column name that
            ' map holds.
            mintTotalValueIndex = .GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALVALUE, ""), KeyMaps.FormColumnMap).ActualColumnName)
            mintTotaQtyIndex = .GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALQTY, ""), KeyMaps.FormColumnMap).ActualColumnName)

            ' These three go through ctlInheritedList directly instead of the With block; the
            ' effect is the same.
            mintRemarksColumnIndex = ctlInheritedList.GetColumnIndex("Remarks")
            mintIntradayDeliveryColumnIndex = ctlInheritedList.GetColumnIndex("Intra/CNC")
            mintuniqueidentifier = ctlInheritedList.GetColumnIndex("Unique Identifier")
        End With
    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' Fills the account box with the back-office prefix only when the caller asks for it and the
    ''' prefix is not blank, so an empty prefix never clears an account the user typed.
    ''' </summary>
    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)
        If pblnSetPrefix AndAlso LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
            ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
        End If
    End Sub

    ''' <summary>
    ''' Wrapper with defaults so callers can omit arguments. FindTrades takes all eight
    ''' positionally, which is the shape it is reinvoked with through del_FindTrades.
    ''' </summary>
    Public Sub FindTrade(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNum As String = "", Optional ByVal pobjRecordHelper As RecordHelper = Nothing)
        FindTrades(pblnGetValuesFromControl, pblnSetPrefix, pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum, pobjRecordHelper)
    End Sub

    Public Sub FindTrades(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrTrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdOrdNum As String, ByRef pobjRecordHelper As RecordHelper)
        ' Calls that arrive before the form finishes loading are dropped, not queued.
        If mblnLoadComplete = False Then
            Exit Sub
        End If
        ''Fetching the records from Local Database.
        Dim lstrAccount As String

        ' Called from a background thread, the method reinvokes itself on the UI thread with the
        ' same arguments and waits for it, so everything after the Else runs on the UI thread.
        If InvokeRequired Then
            Dim d As New del_FindTrades(AddressOf FindTrades)
            Invoke(d, New Object() {pblnGetValuesFromControl, pblnSetPrefix, pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum, pobjRecordHelper})
        Else
            SetPrefix(pblnSetPrefix)

            lstrAccount = ctlSearchControl.SelectedAccount
            ' When the local database is not used for this user and account, and no broadcast
            ' record came with the call, this is a user-driven search answered by the server. A
            ' broadcast record, or local-database use, goes to AutoRefresh instead.
            If FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, lstrAccount) = False Then
                If pobjRecordHelper Is Nothing Then
                    ' A non-blank trade number marks the call as an automatic refresh; any other
                    ' call counts as a manual one.
                    If pstrTrdNum.Trim.Length > 0 Then
                        mblnisAutoRefresh = True
                    Else
                        mblnisAutoRefresh = False
                    End If
                    ' The filter values are reread from the search control unless the caller opted
                    ' out; an order number forces the reread even then, so that value reaches the
                    ' parameters.
                    If pblnGetValuesFromControl = True OrElse pstrTrdOrdNum.Length > 0 Then
                        SetValueParametersFromControl(pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum)
                    End If

                    ' While this flag is True, AutoRefresh does nothing, so broadcast updates are
                    ' held off until the flag is set back to False.
                    mblnManualRefreshing = True

                    If gblnBooksOverTCP = True Then
                        Dim lobjBookRequestParams As RequestBookFilterParameters
                        lobjBookRequestParams = GetRequestBookFilterParameters()
                        ' A failed TCP query falls back to the servlet, so the list still gets
                        ' data when the socket path is down.
                        If QueryServerOverTCP(lobjBookRequestParams) = False Then
                            GetDataByCallingServlet()
                        End If
                    Else
                        GetDataByCallingServlet()
                    End If
                Else
                    AutoRefresh(pblnGetValuesFromControl, pblnSetPrefix, pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum, pobjRecordHelper)
                End If
            Else
                AutoRefresh(pblnGetValuesFromControl, pblnSetPrefix, pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum, pobjRecordHelper)
            End If
            ' When the search panel is not opened by default, a user search that returned rows
            ' puts focus on the list. Broadcast updates carry a record helper and leave focus
            ' where it is.
            If gblnDefaultOpenSearchPanelInBooks = False Then
                If pobjRecordHelper Is Nothing AndAlso ctlInheritedList.GetItemCount > 0 Then
                    ctlInheritedList.Focus()
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Maps the positional filter values into the TCP request. It reads slots 0 to 20, skipping 7,
    ''' so mstrValueParameters must already hold at least 21 entries from
    ''' SetValueParametersFromControl. Slot 20 feeds StrikePrice and slot 17 feeds TRNumber, so the
    ''' order is not the order of the properties.
    ''' </summary>
    Private Function GetRequestBookFilterParameters() As RequestBookFilterParameters
        Dim lobjParams As RequestBookFilterParameters = New RequestBookFilterParameters()
        lobjParams.RequestScreenID = ScreenConstants.SCREEN_LIST_TRADES
        lobjParams.Exchange = mstrValueParameters(0)
        lobjParams.Segment = mstrValueParameters(1)
        lobjParams.Symbol = mstrValueParameters(2)
        lobjParams.Market = mstrValueParameters(3)
        lobjParams.Series = mstrValueParameters(4)
        lobjParams.InstrumentType = mstrValueParameters(5)
        lobjParams.OptionType = mstrValueParameters(6)
        lobjParams.SelectedBackOfficeID = mstrValueParameters(8)
        ' The admin id is the logged-in user, not a value from the search control.
        lobjParams.AdminUsID = CStr(gobjUtilityLoginDetails.UserId)
        lobjParams.IntraDay = mstrValueParameters(9)
        lobjParams.BuySellIndicator = mstrValueParameters(10)
        lobjParams.Group = mstrValueParameters(11)
        lobjParams.BookType = mstrValueParameters(12)
        lobjParams.Aggregate = mstrValueParameters(13)
        lobjParams.Token = mstrValueParameters(14)
        lobjParams.ExpiryDate = mstrValueParameters(15)
        lobjParams.OrderNumber = mstrValueParameters(16)
        lobjParams.StrikePrice = mstrValueParameters(20)
        lobjParams.TRNumber = mstrValueParameters(17)
        lobjParams.StartTime = mstrValueParameters(18)
        lobjParams.EndTime = mstrValueParameters(19)
        ' The compression mode comes from the form's socket setting, not from the filter values.
        lobjParams.CompressionMode = SocketCompressionType
        Return lobjParams
    End Function


    ''' <summary>
    ''' Reached from FindTrades when the local database is used or when a broadcast record arrives.
    ''' It turns that input into a list message and applies it to the list.
    ''' </summary>
    Private Sub AutoRefresh(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNum As String = "", Optional ByVal pobjRecordHelper As RecordHelper = Nothing)
        ' Skipped entirely while a manual server query is in progress, so a broadcast cannot
        ' overwrite that query's result.
        If mblnManualRefreshing = False Then
            ' Locking on the form keeps two refreshes from building and applying messages at the
            ' same time.
            SyncLock Me
                Try
                    ' The name-to-field map must exist before either branch: the broadcast builder
                    ' and the local-database screen both read it.
                    PopulateTradeNameLocationMapColl()
                    If pblnGetValuesFromControl = True Then
                        ' Blank arguments mean only the control's own values are used here; the
                        ' trade-specific values go to the where clause below.
                        SetValueParametersFromControl("", "", "", "", "")
                    End If
                    Dim lstrListMessage As String

                    If gblnLDBAll = True OrElse gblnLDBSelf = True Then
                        ' The local-database screen object is created once and reused. The column
                        ' handler is removed before it is added so repeated creation never
                        ' subscribes it twice.
                        If mobjTradeScreen Is Nothing Then
                            mobjTradeScreen = New LocalDb.ScreenSQL(gobjUtilityLoginDetails.UserId, CInt(ScreenConstants.SCREEN_LIST_TRADES), gobjSQLScreensConn, gobjUserScreenFieldsConn)
                            AddHandler mobjTradeScreen.GetDatabaseConnection, AddressOf GetTradesDbConnection
                            RemoveHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf onColoPositonsChanged
                            AddHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf onColoPositonsChanged
                            mobjTradeScreen.NameLocationMap = mobjTradeNameLocationMap
                        End If
                        Dim lstrWhereClause As String
                        lstrWhereClause = GetWhereClauseForLDB(pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum)
                        ' The where clause, and the broadcast record when there is one, narrow
                        ' what ProcessHeaderData loads; the result is read back from FullData as
                        ' one message.
                        mobjTradeScreen.ProcessHeaderData(lstrWhereClause, pobjRecordHelper)
                        lstrListMessage = mobjTradeScreen.FullData
                    Else
                        lstrListMessage = GetListViewRecordFromBroadcastMessage(pobjRecordHelper)
                    End If

                    ' Nothing means no message could be built, for example when the list has no
                    ' column headers yet, so the list is left unchanged.
                    If lstrListMessage Is Nothing Then Exit Sub

                    If pobjRecordHelper IsNot Nothing Then


                        ' checkForFilter returns True unconditionally, so every broadcast record
                        ' passes this test.
                        If checkForFilter(pobjRecordHelper) Then


                            ' Field 1 of the first record is read as the message type. New trades
                            ' with an order number are added as single rows; without one, the
                            ' whole list is replaced. Modification and intraday-to-delivery
                            ' records instead go to addTrdEntry with the record helper, which
                            ' updates existing rows. A non-numeric field 1 makes CDbl throw, and
                            ' the Catch below logs it.
                            If CDbl(pobjRecordHelper.getField(0, 1)) <> StockConstants.TRADE_MODIFICATION_CONFIRMATION AndAlso CDbl(pobjRecordHelper.getField(0, 1)) <> StockConstants.TRADE_INTRADAY_TO_DELIVERY Then
                                If pstrTrdOrdNum.Length > 0 Then
                                    addTrdEntry(lstrListMessage, Nothing)
                                Else
                                    ClearStatusStrip()
                                    ' A full replacement: the status strip is cleared, the message
                                    ' becomes the list, the column indexes are reread because
                                    ' columns may have changed, and the label and focus are reset.
                                    ctlInheritedList.SetMessage(lstrListMessage)
                                    InitializeColumnIndexes()
                                    GetLablelNSetFocus(Nothing)
                                End If
                            Else
                                addTrdEntry(lstrListMessage, pobjRecordHelper)
                            End If

                        End If
                    Else

                        ClearStatusStrip()
                        ctlInheritedList.SetMessage(lstrListMessage)
                        InitializeColumnIndexes()
                        GetLablelNSetFocus(Nothing)
                    End If
                Catch ex As Exception
                    ' Every failure in the refresh is logged and swallowed, so a bad broadcast
                    ' never reaches the caller.
                    Logger.WriteLog("Error in frmListTrades.FindTrades : " & ex.Message)
                Finally
                End Try
            End SyncLock
        End If
    End Sub

    ''' <summary>
    ''' Turns one broadcast trade record into a list message in the same layout a full query
    ''' returns. The message has a preamble record "0||1|N", where N is the number of columns, then
    ''' the list's own header string, then one data row. Each cell is taken from the record field
    ''' that the name-to-field map gives for that column's header.
    ''' </summary>
    Private Function GetListViewRecordFromBroadcastMessage(ByRef pobjRecordHelper As RecordHelper) As String
        Dim lintColumnSequence As Integer
        Dim lstrListViewHeaders() As String, lstrListViewRecord As String
        Dim lobjStrBuilder As New StringBuilder
        Dim lintRecordCount As Integer

        lstrListViewRecord = ctlInheritedList.GetHeaderString

        lstrListViewHeaders = ctlInheritedList.GetColumnHeaders()

        ' Without column headers there is nothing to map, and the caller treats Nothing as "leave
        ' the list alone".
        If lstrListViewHeaders Is Nothing OrElse lstrListViewHeaders Is Nothing Then Return Nothing

        lintRecordCount = lstrListViewHeaders.Length

        lobjStrBuilder.Append("0||1|")
        lobjStrBuilder.Append(lintRecordCount)
        lobjStrBuilder.Append("~")
        lobjStrBuilder.Append(lstrListViewRecord)
        lobjStrBuilder.Append("~")

        ' Each column emits exactly one value followed by "|", even when that value is empty or
        ' its computation failed, so the cells stay aligned with the headers.
        For llngcolumns As Integer = 0 To lstrListViewHeaders.Length - 1
            'the multiple fields concept as sub columns will not be applicable for list trades.
            If mobjTradeNameLocationMap.ContainsKey(lstrListViewHeaders(llngcolumns).Trim.ToUpper) Then
                lintColumnSequence = CType(mobjTradeNameLocationMap(lstrListViewHeaders(llngcolumns).Trim.ToUpper), Int32)
            Else
                lintColumnSequence = -1
            End If
            ' A header missing from the map, or mapped to -1, gets an empty cell. The unique
            ' identifier column is exempt because it is built from several fields below.
            If lintColumnSequence = -1 AndAlso lstrListViewHeaders(llngcolumns).Trim.ToUpper() <> "Unique Identifier".ToUpper Then 'NOT A HELPER FIELD OR NOT PRESENT IN MAP
                lobjStrBuilder.Append("")
            ElseIf lintColumnSequence = 4 AndAlso lstrListViewHeaders(llngcolumns).Trim.ToUpper() <> "SEGMENT" Then 'MARKET COLUMN
                Try
                    ' Field 4 is the segment; the market follows from it and the instrument (field 35), as the net position derives it.
                    lobjStrBuilder.Append(gobjUtilityEMS.GetMarketString(CStr(gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, 4)), pobjRecordHelper.getField(0, 35)))))
                Catch lobjException As Exception
                End Try
            ElseIf lstrListViewHeaders(llngcolumns).Trim.ToUpper() = "Unique Identifier".ToUpper Then
                ' The unique identifier has the form tradeNo^token^exchangeId^segment^buySell. It
                ' takes fields 8 and 5 of the record, the exchange id looked up from field 3, and
                ' field 4 plus the Buy/Sell field read again from GetActualData. addTrdEntry
                ' compares this string against the list to skip a trade that is already shown.
                lobjStrBuilder.Append(pobjRecordHelper.getField(0, 8))
                lobjStrBuilder.Append("^")
                lobjStrBuilder.Append(pobjRecordHelper.getField(0, 5))
                lobjStrBuilder.Append("^")
                lobjStrBuilder.Append(gobjUtilityEMS.GetExchangeId(pobjRecordHelper.getField(0, 3)))
                lobjStrBuilder.Append("^")
                lobjStrBuilder.Append(New RecordHelper(pobjRecordHelper.GetActualData).getField(0, 4))
                lobjStrBuilder.Append("^")
                lobjStrBuilder.Append(New RecordHelper(pobjRecordHelper.GetActualData).getField(0, CInt(mobjTradeNameLocationMap("BUY/SELL"))))
            Else

                ' Every other column copies the mapped field as it is.
                lobjStrBuilder.Append(pobjRecordHelper.getField(0, lintColumnSequence))
            End If
            lobjStrBuilder.Append("|")
        Next
        ' This drops the trailing separator. With three columns "a|b|c|" becomes "a|b|c"; with no
        ' columns nothing was appended, so nothing is removed.
        If lintRecordCount > 0 Then
            lobjStrBuilder.Remove(lobjStrBuilder.Length - 1, 1)
        End If
        Return lobjStrBuilder.ToString()

    End Function

    ''' <summary>
    ''' Gets the data from Local database and caches it into a local variable.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetDataFromLDB(ByVal pstrListMessage As String, ByRef pobjClassInstance As FetchDataFromLDB, ByRef pobjThreadReference As System.Threading.Thread)
        ' Receives data from a FetchDataFromLDB worker. On a non-empty message it clears the
        ' fetching flag and unsubscribes from ReturnLDBData, so one fetch refreshes the form only
        ' once, then redraws the form with the data. An empty or Nothing message keeps the
        ' subscription and the flag as they are.
        If (pstrListMessage Is Nothing = False) AndAlso pstrListMessage.Trim.Length > 0 Then
            mblnFetching = False
            RemoveHandler pobjClassInstance.ReturnLDBData, AddressOf GetDataFromLDB
            RefreshForm(pstrListMessage)
        End If
        ' The wait cursor is reset whether or not data arrived.
        Me.Cursor = Cursors.Default
        Try

        Catch ex As Exception

        End Try

    End Sub

    Private Function checkForFilter(ByRef pobjRecordHelper As RecordHelper) As Boolean
        'Check previous filters as BO selection filters are Highlighted and this filter is not required
        Return True
    End Function


    ''' <summary>
    ''' Populates the TradeNameLocationMap Collection if it has not alreday been
    ''' populated.
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared Sub PopulateTradeNameLocationMapColl()
        If mobjTradeNameLocationMap Is Nothing = True Then
            mobjTradeNameLocationMap = New Hashtable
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
            mobjTradeNameLocationMap.Add("LogTime".ToUpper, 46)
            mobjTradeNameLocationMap.Add("Trd No.".ToUpper, 8)
            mobjTradeNameLocationMap.Add("ClientId".ToUpper, 32)
            mobjTradeNameLocationMap.Add("Buy/Sell".ToUpper, 41)
            mobjTradeNameLocationMap.Add("Qty".ToUpper, 9)
            mobjTradeNameLocationMap.Add("Price".ToUpper, 10)
            mobjTradeNameLocationMap.Add("ORD. NO", 11)
            mobjTradeNameLocationMap.Add("Broker".ToUpper, 47)
            mobjTradeNameLocationMap.Add("Trader".ToUpper, 48)
            mobjTradeNameLocationMap.Add("Branch Id".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Time".ToUpper, 45)
            mobjTradeNameLocationMap.Add("Intra/CNC".ToUpper, 42)
            mobjTradeNameLocationMap.Add("Value".ToUpper, 43)
            mobjTradeNameLocationMap.Add("USER/ADMIN", 17)
            mobjTradeNameLocationMap.Add("Internal Ref. No.".ToUpper, 2)
            mobjTradeNameLocationMap.Add("Remarks".ToUpper, 24)
            mobjTradeNameLocationMap.Add("Expiry Dt".ToUpper, 38)
            mobjTradeNameLocationMap.Add("Avg Trade Price".ToUpper, -1)
            mobjTradeNameLocationMap.Add("MarketLot".ToUpper, 44)
            mobjTradeNameLocationMap.Add("UserRemarks".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Market".ToUpper, 4)
            mobjTradeNameLocationMap.Add("Participant Code".ToUpper, 33)

            mobjTradeNameLocationMap.Add("Total Wt.".ToUpper, 49)
            mobjTradeNameLocationMap.Add("Wt. Unit".ToUpper, 50)
            mobjTradeNameLocationMap.Add("Pending Wt.".ToUpper, 51)
            mobjTradeNameLocationMap.Add("SettlementType".ToUpper, 52)
            mobjTradeNameLocationMap.Add("RepoTenor".ToUpper, 53)
            mobjTradeNameLocationMap.Add("SecurityType".ToUpper, 54)
            mobjTradeNameLocationMap.Add("RepoType".ToUpper, 55)
            mobjTradeNameLocationMap.Add("Amt(in Lacs)".ToUpper, 56)
            mobjTradeNameLocationMap.Add("Repo Rate".ToUpper, 57)

        End If
    End Sub

    ''' <summary>
    ''' Applies one list message without rebuilding the list wherever it can. Without a record
    ''' helper, the message is either loaded whole (into an empty list or one holding a single blank
    ''' row) or its data row, record 5, is inserted as a new trade. With a record helper, the
    ''' matching existing row is found by trade number and order number and only the changed cells
    ''' are rewritten.
    ''' </summary>
    Private Sub addTrdEntry(ByVal pstrMessage As String, Optional ByVal pobjRecordHelper As RecordHelper = Nothing)
        Dim lsngInsertionPoint As Short
        Dim lblnFound As Boolean
        Try
            ' Locking on the list control keeps inserts and cell updates from interleaving with
            ' other writers that lock the same control.
            SyncLock ctlInheritedList

                Dim lobjRecordHelper As RecordHelper
                Dim lstrUniqueIdentifier As String
                Dim lobjTempListViewItem As ListViewItem = Nothing
                lobjRecordHelper = New RecordHelper(pstrMessage)

                If pobjRecordHelper Is Nothing Then
                    If CDbl(lobjRecordHelper.getField(0, 0)) <> 1.0 Then 'Now Qty, Value no longer gets populated as in records recieved for Trade Bust 
                        'Subsequently the Level 2 records can be interpretted.
                        InitializeColumnIndexes()

                        ' Messages with fewer records than mintSearchTRIDForRecords are ignored on
                        ' this path.
                        If lobjRecordHelper.numberOfRecords >= mintSearchTRIDForRecords Then

                            'Care should be taken incase of a Master.
                            If ctlInheritedList.FullListCount() = 0 Then
                                ' With six records the message holds one data row at index 5. When
                                ' either local-database flag is on, a blank record is appended
                                ' after it. The preamble fields 2 and 4 are set to "2" and "1",
                                ' and the row's Qty and Value are copied into the blank record
                                ' before the list is loaded again.
                                If lobjRecordHelper.numberOfRecords() = 6 Then
                                    ' Processing data from ems Cache
                                    ctlInheritedList.SetMessage(lobjRecordHelper)

                                    ' SetMessage can change the columns, so mintQtyIndex and
                                    ' mintValueIndex are reread before the copy below uses them.
                                    InitializeColumnIndexes()

                                    FilterBook()
                                    If gblnLDBSelf = True OrElse gblnLDBAll = True Then

                                        lobjRecordHelper = New RecordHelper(pstrMessage & "~" & ConstructBlankRecord(lobjRecordHelper))
                                        lobjRecordHelper.setField(0, 2, CStr(2))
                                        lobjRecordHelper.setField(0, 4, CStr(1))

                                        ' The new last record, index 6, gets the Qty and Value of
                                        ' the data row at index 5; its other cells stay empty.
                                        lobjRecordHelper.setField(6, mintQtyIndex, lobjRecordHelper.getField(5, mintQtyIndex))
                                        lobjRecordHelper.setField(6, mintValueIndex, lobjRecordHelper.getField(5, mintValueIndex))

                                        ctlInheritedList.SetMessage(lobjRecordHelper)
                                        InitializeColumnIndexes()

                                    End If
                                Else
                                    ' Processing data from ems Cache
                                    ctlInheritedList.SetMessage(lobjRecordHelper)
                                    InitializeColumnIndexes()
                                    FilterBook()

                                End If
                                ' This also runs after the list was loaded from scratch, the same
                                ' as after a full replacement in AutoRefresh.
                                GetLablelNSetFocus(Nothing)
                            ElseIf ctlInheritedList.GetItemCount = 1 AndAlso (ctlInheritedList.GetItemAt(0, 0) Is Nothing OrElse ctlInheritedList.GetItemAt(0, 0).Length = 0) Then 'result of delete trade should be a full list
                                If lobjRecordHelper.numberOfRecords() = 6 Then

                                    ' The columns are built from the message first if the list has
                                    ' none, so the Qty and Value indexes used below exist.
                                    If ctlInheritedList.Columns.Count = 0 Then
                                        ctlInheritedList.SetMessage(lobjRecordHelper)
                                    End If

                                    lobjRecordHelper = New RecordHelper(pstrMessage & "~" & ConstructBlankRecord(lobjRecordHelper))
                                    lobjRecordHelper.setField(0, 2, CStr(2))
                                    lobjRecordHelper.setField(0, 4, CStr(1))

                                    lobjRecordHelper.setField(6, mintQtyIndex, lobjRecordHelper.getField(5, mintQtyIndex))
                                    lobjRecordHelper.setField(6, mintValueIndex, lobjRecordHelper.getField(5, mintValueIndex))

                                    ctlInheritedList.SetMessage(lobjRecordHelper)
                                    InitializeColumnIndexes()
                                    ' Processing data from ems Cache
                                    FilterBook()
                                Else
                                    ctlInheritedList.SetMessage(lobjRecordHelper)
                                    InitializeColumnIndexes()

                                    FilterBook()
                                End If
                                GetLablelNSetFocus(Nothing)
                            Else

                                ' Incremental case: only the data row, record 5, is inserted. When
                                ' the list has a unique identifier column, that row's identifier
                                ' is looked up first so the same trade is never added twice.
                                lstrUniqueIdentifier = String.Empty
                                If mintuniqueidentifier > -1 Then
                                    lstrUniqueIdentifier = lobjRecordHelper.getField(5, mintuniqueidentifier)
                                End If
                                If lstrUniqueIdentifier.Length > 0 Then

                                    Try
                                        lsngInsertionPoint = -1
                                        ' FindTextMatchInRange returns the matching row index, or
                                        ' a negative number when there is no match. Without a
                                        ' match the insertion point falls back to 0, the value
                                        ' CalculateTotals and the selection fix are then given.
                                        lsngInsertionPoint = ctlInheritedList.FindTextMatchInRange(lstrUniqueIdentifier, 0, mintuniqueidentifier)
                                        If lsngInsertionPoint > -1 Then
                                            lblnFound = True
                                        Else
                                            lsngInsertionPoint = 0
                                        End If
                                        If lblnFound = False Then
                                            Try
                                                ' insertItem returns True only when the row went in.
                                                ' Totals and selection are updated only then, and
                                                ' the totals row index is reset to the last row,
                                                ' since the insert moved it.
                                                If ctlInheritedList.insertItem(lobjRecordHelper, 5, Nothing) Then

                                                    CalculateTotals(lsngInsertionPoint, lobjRecordHelper)
                                                    If ctlInheritedList.SelectedIndices.Count > 0 Then
                                                        ctlInheritedList.CheckSetNRemoveFocusNSelection(lsngInsertionPoint, ctlInheritedList.SelectedIndices)

                                                        ctlInheritedList.RowIndexOfTotals = ctlInheritedList.GetItemCount - 1

                                                    End If
                                                End If
                                            Catch ex As Exception
                                                Logger.WriteLog("Error in AddTrdEntry" & ex.Message)
                                            End Try

                                        End If
                                    Catch ex As Exception
                                    Finally
                                        lobjTempListViewItem = Nothing

                                    End Try

                                Else
                                    ' Without an identifier column or value there is nothing to
                                    ' compare, so the row is inserted unconditionally, and
                                    ' lsngInsertionPoint keeps its default of 0.
                                    Try
                                        If ctlInheritedList.insertItem(lobjRecordHelper, 5, Nothing) Then

                                            CalculateTotals(lsngInsertionPoint, lobjRecordHelper)
                                            If ctlInheritedList.SelectedIndices.Count > 0 Then
                                                ctlInheritedList.CheckSetNRemoveFocusNSelection(lsngInsertionPoint, ctlInheritedList.SelectedIndices)

                                                ctlInheritedList.RowIndexOfTotals = ctlInheritedList.GetItemCount - 1

                                            End If
                                        End If
                                    Catch ex As Exception
                                        Logger.WriteLog("Error in AddTrdEntry  without unique" & ex.Message)
                                    End Try
                                End If
                            End If

                        End If


                    End If
                Else
                    Dim lstrTrdNum, lstrTraderNumber, lstrOrdNumber, lstrOrdNoFromEMS, lstrTRID, lstrIntraDay As String
                    Dim lintOldTradeIndeces() As Integer
                    Dim lintTemp As Integer

                    ' Modification path: the trade number, client id, TRID, formatted order number
                    ' (field 11), order number from field 27, and intraday flag (field 42) come
                    ' from the broadcast record, each at a fixed position or one taken from the
                    ' map.
                    lstrTrdNum = pobjRecordHelper.getField(0, CInt(mobjTradeNameLocationMap("Trd No.".ToUpper)))
                    lstrTraderNumber = pobjRecordHelper.getField(0, CInt(mobjTradeNameLocationMap("ClientId".ToUpper)))
                    lstrTRID = pobjRecordHelper.getField(0, 2)
                    lstrOrdNumber = pobjRecordHelper.getField(0, 11).Trim 'formated Order Number
                    lstrOrdNoFromEMS = pobjRecordHelper.getField(0, 27).Trim
                    ' This drops the first character. An empty field 27 is left empty.
                    If lstrOrdNoFromEMS.Length > 0 Then
                        lstrOrdNoFromEMS = lstrOrdNoFromEMS.Remove(0, 1).Trim
                    End If

                    lstrIntraDay = pobjRecordHelper.getField(0, 42)

                    'while modifying trade we are changing the ClientId
                    lintOldTradeIndeces = ctlInheritedList.FindTextMatchsInRange(lstrTrdNum, 0, mintTraderNumberIndex)
                    For lintTemp = 0 To lintOldTradeIndeces.Length - 1
                        'Order Changes
                        If lstrOrdNumber = ctlInheritedList.GetItemAt(lintOldTradeIndeces(lintTemp), CInt(mintOrdNoColIndex)) Then
                            Try
                                ' A modification confirmation rewrites the client id. An
                                ' intraday-to-delivery record rewrites Remarks with the field 27
                                ' order number and Intra/CNC with the new flag. Every matched row
                                ' also gets the new TRID in column 0, and any failure in these
                                ' writes is swallowed so the row is still refreshed.
                                If CDbl(pobjRecordHelper.getField(0, 1)) = StockConstants.TRADE_MODIFICATION_CONFIRMATION Then
                                    ctlInheritedList.SetModifiedValueToRecord(lstrTraderNumber, lintOldTradeIndeces(lintTemp), mintClientIdIndex, False)
                                ElseIf CDbl(pobjRecordHelper.getField(0, 1)) = StockConstants.TRADE_INTRADAY_TO_DELIVERY Then

                                    ctlInheritedList.SetModifiedValueToRecord(lstrOrdNoFromEMS, lintOldTradeIndeces(lintTemp), mintRemarksColumnIndex, False)

                                    ctlInheritedList.SetModifiedValueToRecord(lstrIntraDay, lintOldTradeIndeces(lintTemp), mintIntradayDeliveryColumnIndex, False)

                                End If
                                ctlInheritedList.SetModifiedValueToRecord(lstrTRID, lintOldTradeIndeces(lintTemp), 0, False)

                            Catch ex As Exception
                            End Try

                            ctlInheritedList.RefreshRow(lintOldTradeIndeces(lintTemp))
                            Exit For
                        End If
                    Next
                End If
                ' The list and its child controls are repainted after every path, including the
                ' ones that changed nothing.
                ctlInheritedList.Invalidate(True)
            End SyncLock

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds an empty record with the same field count as the message. Field 3 of the first record
    ''' is read as that count, and one "|" is appended per field. If field 3 is "25", the loop runs
    ''' 0 to 24 and returns 25 separators. A non-numeric field 3 makes CInt throw to the caller.
    ''' </summary>
    Private Function ConstructBlankRecord(ByVal pobjRecordHelper As RecordHelper) As String

        Dim lstrMessageString As New System.Text.StringBuilder
        Dim lintNoOfFields As Integer
        lintNoOfFields = CInt(pobjRecordHelper.getField(0, 3)) - 1
        For lintTemp As Integer = 0 To lintNoOfFields

            'Adding All field in special Row which are not in summary row... 
            lstrMessageString.Append("")
            lstrMessageString.Append("|")

        Next

        Return lstrMessageString.ToString()


    End Function
#End Region
End Class
