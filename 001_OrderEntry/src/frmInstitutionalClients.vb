Imports System.ComponentModel
Imports System.Configuration
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.Text
Imports KeyMaps
Imports Infrastructure

''' <summary>
''' This is the Institutional Client form
''' </summary>
''' <remarks></remarks>
Partial Public Class frmInstitutionalClients
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' HandleTradeBookRefreshAfterPartialDownload uses this delegate to queue RefreshTradeBook onto
    ''' the form's thread with BeginInvoke.
    ''' </summary>
    Private Delegate Sub RefreshBook()
    Private Delegate Sub SetLDBMessageDelegate(ByVal pstrWhereClause As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
    ''' <summary>
    ''' ClearList, GetLablelNSetFocus and the list's SetMessage all match this signature.
    ''' RefreshForm can therefore bind any of them by name with Delegate.CreateDelegate and run it
    ''' through BeginInvoke. Changing the parameter list of any of those three methods breaks that
    ''' binding, and the break only shows at run time.
    ''' </summary>
    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
    ''' <summary>
    ''' The ordinal of each member equals the slot that SetNameParameters and SetTradeBookValues use
    ''' for the same item: Exchange is 0, Segment is 1, Token is 14, MemberType is 21. SIZE is 22,
    ''' the count of those slots.
    ''' </summary>
    Public Enum TradeList
        Exchange
        Segment
        Symbol
        Market
        Series
        InstrumentType
        OptionType
        User
        Account
        IntraDay
        BuySellIndicator
        Group
        BookType
        Aggregate
        Token
        ExpiryDate
        OrderNumber
        TRNumber
        TradeTime
        ToTradeTime
        Permission
        MemberType
        SIZE
    End Enum
    ''' <summary>
    ''' Holds request parameter names, paired index by index with mstrValueParameters when both go
    ''' to GetDataFromServer. The array has 27 slots, 0 to 26. SetNameParameters fills slots 0 to
    ''' 21, so the rest stay Nothing.
    ''' </summary>
    Dim mstrNameParameters(26) As String
    ''' <summary>
    ''' Holds the value for each name slot. SetTradeBookValues blanks every slot and then refills
    ''' them, and GetWhereClauseForLDB reads the same slots to build the local-database filter. A
    ''' slot left as "" is skipped by that builder.
    ''' </summary>
    Dim mstrValueParameters(26) As String
    ''' <summary>
    ''' Created on the first local-database AutoRefresh and reused afterwards. Its connection comes
    ''' on demand from GetTradesDbConnection.
    ''' </summary>
    Dim mobjTradeScreen As LocalDb.ScreenSQL
    ''' <summary>
    ''' Set only at the very end of Load. RefreshForm drops any reply that arrives while this is
    ''' False.
    ''' </summary>
    Dim mblnLoadComplete As Boolean
    ''' <summary>
    ''' Each row is {code sent to the server, label shown}. Load adds column 1 to cboBookType in row
    ''' order, so the combo index equals the row index, and SetValueParametersFromControl reads
    ''' column 0 at the selected index.
    ''' </summary>
    Public mStrBookType(,) As String = {{"-1", "All"}, {"1", "Normal"}, {"7", "Auction"}}
    ''' <summary>
    ''' True while a single-trade refresh is in progress (FindTrades was given a trade number).
    ''' RefreshForm then inserts the one returned row instead of replacing the list.
    ''' </summary>
    Dim mblnisAutoRefresh As Boolean = False
    ''' <summary>
    ''' Maps an upper-cased list column header to the field position of that value in a broadcast
    ''' trade record. A value of -1 marks a column the record has no field for.
    ''' </summary>
    Dim mobjTradeNameLocationMap As Hashtable
    Dim mblnFetching As Boolean
    Dim mstrOldWhereClause As String
    ''' <summary>
    ''' Holds the exchange, account, symbol and display expiry as they stood in the search control
    ''' at the last search. checkForFilter compares incoming records against these four values.
    ''' </summary>
    Dim mstrFilterParam(4) As String
    Dim mblnDockpnlstate As Boolean
    ''' <summary>
    ''' Date text from getformattedDate, fetched on the first search that needs it and then reused
    ''' for the life of the form. The time-of-day values from the pickers are appended to it.
    ''' </summary>
    Dim mstrFormattedtFortime As String = ""
    ''' <summary>
    ''' Receives the reason id from the reject dialog through AcceptReason. Both approve and reject
    ''' reset it to 0 when they finish, so a reason never carries over to the next rejection.
    ''' </summary>
    Dim mintReason As Integer
    ''' <summary>
    ''' These three fields are filled by OpenMarketWatch and PopulateScripColl, which build a
    ''' temporary market watch from the selected trades.
    ''' </summary>
    Dim mobjTempMW As TemporaryMW
    Dim mobjSearchEventArg As Search.SearchEventArgs
    Dim mobjScripColl As Utilities.ScriptCollection

    ''' <summary>
    ''' Presets the symbol in the search control and makes that field visible. OpenTradeBook uses
    ''' this property and SetSeries. SetInstrumentName below works the same way for the instrument
    ''' type.
    ''' </summary>
    Public WriteOnly Property SetSymbol() As String
        Set(ByVal Value As String)
            Me.ctlSearchControl.SelectedSymbol = Value
            Me.ctlSearchControl.ShowSymbol = True
        End Set
    End Property
    Public WriteOnly Property SetSeries() As String
        Set(ByVal Value As String)
            Me.ctlSearchControl.SelectedSeries = Value
            Me.ctlSearchControl.ShowSeries = True
        End Set
    End Property
    Public WriteOnly Property SetInstrumentName() As String
        Set(ByVal Value As String)
            Me.ctlSearchControl.SelectedInstrumentName = Value
            Me.ctlSearchControl.ShowInstrumentType = True
        End Set
    End Property
    ''' <summary>
    ''' Replaces the account in the search control with the back-office account prefix, but only
    ''' when asked and when the prefix is not blank. With a blank prefix, whatever account the user
    ''' typed stays in place.
    ''' </summary>
    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)
        If pblnSetPrefix = True Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                Me.ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        End If
    End Sub
    ''' <summary>
    ''' Entry point for every search. The search-control values are copied into the parameter arrays
    ''' only when asked, or when an order number is given. The request is then sent with RefreshForm
    ''' as its reply handler. A non-empty trade number switches on auto-refresh mode, so RefreshForm
    ''' inserts the returned row rather than reloading the list. The closing focus check looks at
    ''' whatever the list holds when this method returns.
    ''' </summary>
    Public Sub FindTrades(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNum As String = "", Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)
        Dim lblnNavigated As Boolean
        Dim lstrBackup As String
        SetPrefix(pblnSetPrefix)
        lstrBackup = Me.ctlSearchControl.SelectedAccount
        ' AutoRefresh and the full-reload path of RefreshForm lock the same object. This keeps the
        ' shared parameter arrays and the mode flag from being rewritten halfway through another
        ' request.
        SyncLock Me
            ' For example, FindTrades(False, False, "1001", ...) sets auto-refresh, while
            ' cmdFind_Click, which passes no trade number, clears it.
            If pstrTrdNum.Length > 0 Then
                mblnisAutoRefresh = True
            Else
                mblnisAutoRefresh = False
            End If
            ' OpenTradeBook calls with pblnGetValuesFromControl = False after filling the arrays
            ' itself, so its values survive. A non-empty order number still forces a reload from
            ' the control and the passed identifiers.
            If pblnGetValuesFromControl = True OrElse pstrTrdOrdNum.Length > 0 Then
                SetValueParametersFromControl(pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum)
            End If
            Me.ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
            lblnNavigated = GetDataByCallingServlet()
        End SyncLock
        If ctlInheritedList.Items.Count > 0 Then
            ctlInheritedList.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Builds the text for one row or a whole list and hands it to the list. When the local
    ''' database is enabled, the text comes from a ScreenSQL query filtered by GetWhereClauseForLDB.
    ''' Otherwise it is rebuilt from the broadcast record through the header-to-field map. A record
    ''' first has to pass the last search's filters. A modification confirmation then updates the
    ''' matching row in place, while any other record is added as a new row or replaces the list.
    ''' </summary>
    Private Sub AutoRefresh(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNum As String = "", Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)
        Dim lstrMessage As String
        SyncLock Me
            Try
                ' The map must exist before GetListViewRecordFromBroadcastMessage and the
                ' modification branch of addTrdEntry look up field positions in it.
                PopulateTradeNameLocationMapColl()
                If pblnGetValuesFromControl = True Then
                    SetValueParametersFromControl()
                End If
                If (gblnLDBAll = True OrElse gblnLDBSelf = True) Then
                    ' The ScreenSQL object is built once and shares the same name-to-field map, so
                    ' its column lookups match those used for broadcast records.
                    If mobjTradeScreen Is Nothing Then
                        mobjTradeScreen = New LocalDb.ScreenSQL(gobjUtilityLoginDetails.UserId, Constants.ScreenConstants.SCREEN_LIST_TRADES, gobjSQLScreensConn, gobjUserScreenFieldsConn)
                        AddHandler mobjTradeScreen.GetDatabaseConnection, AddressOf Me.GetTradesDbConnection
                        mobjTradeScreen.NameLocationMap = mobjTradeNameLocationMap
                    End If
                    Dim lstrWhereClause As String
                    lstrWhereClause = Me.GetWhereClauseForLDB(pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum)
                    mobjTradeScreen.ProcessHeaderData(lstrWhereClause, pobjRecordHelper)
                    lstrMessage = Me.mobjTradeScreen.FullData
                Else
                    lstrMessage = GetListViewRecordFromBroadcastMessage(pobjRecordHelper)
                End If
                If pobjRecordHelper IsNot Nothing Then 'IF RECORD HELPER IS NOT NOTHING CALL ONLY TO SHOW REFRESH OF PARTICULAR ROW

                    If Not checkForFilter(pobjRecordHelper) Then
                        Exit Sub
                    End If
                    ' Field 1 of the first record carries the message type. A modification
                    ' confirmation goes to addTrdEntry together with the record, which rewrites
                    ' client code and user on the existing row. Any other record with an order
                    ' number becomes a new top row. Without an order number, the whole list is
                    ' replaced.
                    If pobjRecordHelper.getField(0, 1) <> Constants.StockConstants.TRADE_MODIFICATION_CONFIRMATION Then
                        If pstrTrdOrdNum.Length > 0 Then
                            addTrdEntry(lstrMessage)
                        Else
                            ClearStatusStrip()
                            Me.ctlInheritedList.SetMessage(lstrMessage)
                            GetLablelNSetFocus(Nothing)
                        End If
                    Else
                        addTrdEntry(lstrMessage, pobjRecordHelper)
                    End If
                Else
                    ClearStatusStrip()
                    Me.ctlInheritedList.SetMessage(lstrMessage)
                    GetLablelNSetFocus(Nothing)

                End If
            Catch ex As Exception
                Logger.WriteLog("Error in frmInstitutionalClients.FindTrades : " & ex.Message)
            End Try
            Cursor = Cursors.Default
        End SyncLock
    End Sub
    ''' <summary>
    ''' Wraps one broadcast record in the layout that the list's SetMessage reads: "0||1|", the
    ''' column count, "~", the header string, "~", then one pipe-separated row in column order. For
    ''' example, columns Qty and Broker give "0||1|2~hdr~" followed by field 9 of the record, a "|",
    ''' and an empty Broker cell. The trailing pipe is then removed.
    ''' </summary>
    Private Function GetListViewRecordFromBroadcastMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As String
        Dim lintNumberOfColumns As Integer = 0
        Dim lintIndexOfData As Integer
        Dim lstrColumnHeaders() As String

        Dim lobjStringBuilder As New StringBuilder
        Dim lstrHeaders As String
        lstrHeaders = Me.ctlInheritedList.GetHeaderString()
        lstrColumnHeaders = Me.ctlInheritedList.GetColumnHeaders
        lintNumberOfColumns = lstrColumnHeaders.Length
        lobjStringBuilder.Append("0||1|")
        lobjStringBuilder.Append(lintNumberOfColumns)
        lobjStringBuilder.Append("~")
        lobjStringBuilder.Append(lstrHeaders)
        lobjStringBuilder.Append("~")
        Dim lintI As Integer
        For lintI = 0 To lstrColumnHeaders.Length - 1
            ' The Hashtable returns Nothing for a missing header, and Nothing becomes 0 in an
            ' Integer. The ContainsKey test below is what stops such a column from being filled
            ' with field 0.
            lintIndexOfData = mobjTradeNameLocationMap(lstrColumnHeaders(lintI).Trim.ToUpper)
            ' -1, or a header missing from the map, marks a column with no source field in the
            ' broadcast record, so its cell is left empty.
            If lintIndexOfData = -1 OrElse Not mobjTradeNameLocationMap.ContainsKey(lstrColumnHeaders(lintI).Trim.ToUpper) Then
                lobjStringBuilder.Append("")
            Else
                lobjStringBuilder.Append(pobjRecordHelper.getField(0, lintIndexOfData))
            End If
            lobjStringBuilder.Append("|")
        Next
        ' Removes the separator added after the last cell. With zero columns nothing was appended
        ' after the second "~", so nothing is removed.
        If lintNumberOfColumns > 0 Then
            lobjStringBuilder.Remove(lobjStringBuilder.Length - 1, 1)
        End If
        Return lobjStringBuilder.ToString
    End Function
    ''' <summary>
    ''' Handler for ReturnLDBData. Only a non-blank message detaches the handler and renders through
    ''' RefreshForm, so a blank reply leaves it attached for the next delivery. The cursor is reset
    ''' in either case.
    ''' </summary>
    Private Sub GetDataFromLDB(ByVal pstrListMessage As String, ByRef pobjClassInstance As FetchDataFromLDB, ByRef pobjThreadReference As System.Threading.Thread)
        If pstrListMessage IsNot Nothing AndAlso pstrListMessage.Trim.Length > 0 Then
            mblnFetching = False
            RemoveHandler pobjClassInstance.ReturnLDBData, AddressOf Me.GetDataFromLDB
            RefreshForm(pstrListMessage)
        End If
        Cursor = Cursors.Default
        Try
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Decides whether a broadcast record belongs to the last search. The result starts True, and
    ''' each failed test only sets it False, so every test runs and the result is their logical AND.
    ''' Record field 3 is checked against the exchange, field 36 against the symbol and field 38
    ''' against the expiry. A blank filter, or an exchange filter of "ALL", always passes. Any
    ''' exception while reading fields rejects the record.
    ''' </summary>
    Private Function checkForFilter(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As Boolean
        Dim objscript As Utilities.IScript
        checkForFilter = True
        Try
            If mstrFilterParam(0) IsNot Nothing AndAlso mstrFilterParam(0).Length > 0 AndAlso UCase(mstrFilterParam(0)) <> "ALL" Then
                If pobjRecordHelper.getField(0, 3).Trim.ToUpper <> mstrFilterParam(0).Trim.ToUpper Then
                    checkForFilter = False
                End If
            End If
            ' Field 32 holds the client id. For OWN, BROKER and PRO trades, the account filter is
            ' compared with field 17 instead. For example, with the filter "A1", a PRO record
            ' whose field 17 is "U5" fails, while a client record whose field 32 is "A1" passes.
            If pobjRecordHelper.getField(0, 32).Trim.ToUpper = "OWN" OrElse pobjRecordHelper.getField(0, 32).Trim.ToUpper = "BROKER" OrElse pobjRecordHelper.getField(0, 32).Trim.ToUpper = "PRO" Then
                If mstrFilterParam(1) IsNot Nothing AndAlso mstrFilterParam(1).Trim.Length > 0 AndAlso pobjRecordHelper.getField(0, 17).Trim.ToUpper <> mstrFilterParam(1).Trim.ToUpper Then
                    checkForFilter = False
                End If
            Else
                If mstrFilterParam(1) IsNot Nothing AndAlso mstrFilterParam(1).Trim.Length > 0 AndAlso pobjRecordHelper.getField(0, 32).Trim.ToUpper <> mstrFilterParam(1).Trim.ToUpper Then
                    checkForFilter = False
                End If
            End If
            ' The symbol passes when the filter text appears anywhere inside field 36, so "AB"
            ' matches "XABY". The exchange, account and expiry tests need an exact upper-case
            ' match.
            If mstrFilterParam(2) IsNot Nothing AndAlso mstrFilterParam(2).Length > 0 AndAlso pobjRecordHelper.getField(0, 36).Trim.IndexOf(mstrFilterParam(2)) = -1 Then
                checkForFilter = False
            End If

            If mstrFilterParam(3) IsNot Nothing AndAlso mstrFilterParam(3).Length > 0 AndAlso pobjRecordHelper.getField(0, 38).Trim.ToUpper <> mstrFilterParam(3).Trim.ToUpper Then
                checkForFilter = False
            End If

        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Built once per form. Keys must equal the list's column headers after Trim and ToUpper, and
    ''' values are field positions in a broadcast record. TRID and Internal Ref. No. both read field
    ''' 2. Columns mapped to -1 are shown empty. Hashtable.Add throws on a repeated key, so each
    ''' header may appear only once.
    ''' </summary>
    Private Sub PopulateTradeNameLocationMapColl()
        If mobjTradeNameLocationMap Is Nothing Then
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
            mobjTradeNameLocationMap.Add("LogTime".ToUpper, 45)
            mobjTradeNameLocationMap.Add("Trd No.".ToUpper, 8)
            mobjTradeNameLocationMap.Add("ClientId".ToUpper, 32)
            mobjTradeNameLocationMap.Add("Buy/Sell".ToUpper, 41)
            mobjTradeNameLocationMap.Add("Qty".ToUpper, 9)
            mobjTradeNameLocationMap.Add("Price".ToUpper, 10)
            mobjTradeNameLocationMap.Add("ORD. NO", 11)
            mobjTradeNameLocationMap.Add("Broker".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Trader".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Branch Id".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Time".ToUpper, 46)
            mobjTradeNameLocationMap.Add("Intra/Delv".ToUpper, 42)
            mobjTradeNameLocationMap.Add("Value".ToUpper, 43)
            mobjTradeNameLocationMap.Add("USER/ADMIN", 17)
            mobjTradeNameLocationMap.Add("Internal Ref. No.".ToUpper, 2)
            mobjTradeNameLocationMap.Add("Remarks".ToUpper, 24)
            mobjTradeNameLocationMap.Add("Expiry Dt".ToUpper, 38)
            mobjTradeNameLocationMap.Add("Avg Trade Price".ToUpper, -1)
            mobjTradeNameLocationMap.Add("MarketLot".ToUpper, 44)
        End If
    End Sub
    ''' <summary>
    ''' Has two modes. Without pobjRecordHelper, the message is parsed and either seeds an empty
    ''' list or inserts its data row, record 5, at the top of a filled list and updates the totals.
    ''' With a helper, the row whose Trd No. matches the record is found and its ClientId cell and
    ''' first cell are rewritten. The whole method holds the list's lock, and any exception is
    ''' swallowed by the outer Catch.
    ''' </summary>
    Private Sub addTrdEntry(ByVal pstrMessage As String, Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)
        Try
            SyncLock Me.ctlInheritedList
                Dim lintIndex As Short
                Dim lobjlstvitem As ListViewItem
                Dim lobjRecordHelper As RecordSplitter.RecordHelper
                lobjRecordHelper = New RecordSplitter.RecordHelper(pstrMessage)

                Dim lstrData As String
                lobjlstvitem = Nothing
                If pobjRecordHelper Is Nothing Then


                    ' A first field of 1 in the parsed message stops here without touching the
                    ' list.
                    If lobjRecordHelper.getField(0, 0) = 1 Then
                        Exit Sub
                    End If
                    ' Fewer than five records carry no data row and are ignored. When exactly six
                    ' records arrive for an empty list, the data sits in record 5.
                    If lobjRecordHelper.numberOfRecords >= 5 Then
                        If Me.ctlInheritedList.Items.Count = 0 Then
                            If lobjRecordHelper.numberOfRecords = 6 Then
                                If Me.ctlInheritedList.Columns.Count = 0 Then
                                    'A list with no columns gets its headers first, so downloaded orders show them.
                                    lobjRecordHelper = New RecordSplitter.RecordHelper(pstrMessage)
                                    Me.ctlInheritedList.SetMessage(lobjRecordHelper)
                                End If
                                ' Only with the local database enabled does a blank record get
                                ' appended as the totals row. In the broadcast-built message,
                                ' field 2 of the header is written as 1, and here it becomes 2 to
                                ' go with the added record. The totals row is seeded with the
                                ' trade's Qty and Value, so later calls to CalculateTotals add
                                ' onto that trade's own numbers.
                                If gblnLDBSelf = True OrElse gblnLDBAll = True Then
                                    lobjRecordHelper = New RecordSplitter.RecordHelper(pstrMessage & "~" & ConstructBlankRecord(lobjRecordHelper))
                                    lobjRecordHelper.setField(0, 2, 2)
                                    lobjRecordHelper.setField(0, 4, 1)
                                    lobjRecordHelper.setField(6, Me.ctlInheritedList.GetColumnIndex("Qty"), lobjRecordHelper.getField(5, Me.ctlInheritedList.GetColumnIndex("Qty")))
                                    lobjRecordHelper.setField(6, Me.ctlInheritedList.GetColumnIndex("Value"), lobjRecordHelper.getField(5, Me.ctlInheritedList.GetColumnIndex("Value")))
                                    Me.ctlInheritedList.SetMessage(lobjRecordHelper)
                                End If
                            Else
                                Me.ctlInheritedList.SetMessage(lobjRecordHelper)
                            End If

                            Me.ctlInheritedList.ApplyColorToListView(0)
                            GetLablelNSetFocus(Nothing)
                        ElseIf Me.ctlInheritedList.Items.Count = 1 AndAlso Me.ctlInheritedList.Items(0).Text.Length = 0 Then
                            If lobjRecordHelper.numberOfRecords = 6 Then
                                If Me.ctlInheritedList.Columns.Count = 0 Then
                                    'A list with no columns gets its headers first, so downloaded orders show them.
                                    lobjRecordHelper = New RecordSplitter.RecordHelper(pstrMessage)
                                    Me.ctlInheritedList.SetMessage(lobjRecordHelper)
                                End If
                                lobjRecordHelper = New RecordSplitter.RecordHelper(pstrMessage & "~" & ConstructBlankRecord(lobjRecordHelper))
                                lobjRecordHelper.setField(0, 2, 2)
                                lobjRecordHelper.setField(0, 4, 1)
                                lobjRecordHelper.setField(6, Me.ctlInheritedList.GetColumnIndex("Qty"), lobjRecordHelper.getField(5, Me.ctlInheritedList.GetColumnIndex("Qty")))
                                lobjRecordHelper.setField(6, Me.ctlInheritedList.GetColumnIndex("Value"), lobjRecordHelper.getField(5, Me.ctlInheritedList.GetColumnIndex("Value")))
                                Me.ctlInheritedList.SetMessage(lobjRecordHelper)
                            Else
                                Me.ctlInheritedList.SetMessage(lobjRecordHelper)
                            End If

                            Me.ctlInheritedList.ApplyColorToListView(0)
                            GetLablelNSetFocus(Nothing)
                        Else
                            ' Record 5 is the data row, and its first field becomes the item text.
                            ' An empty first field means there is nothing to insert.
                            lstrData = lobjRecordHelper.getField(5, 0)
                            If lstrData.Length > 0 Then
                                Try
                                    Me.ctlInheritedList.SuspendLayout()
                                    Me.ctlInheritedList.BeginUpdate()
                                    ' New trades go in at index 0, which keeps the totals row
                                    ' last, where CalculateTotals, GetValue and VWAPTotal expect
                                    ' it.
                                    lintIndex = 0
                                    Try
                                        lobjlstvitem = Me.ctlInheritedList.Items.Insert(lintIndex, lstrData)
                                    Catch ex As Exception
                                        Logger.WriteLog("Error in AddTrdEntry" & ex.Message)
                                        Logger.WriteLog("Error in AddTrdEntry" & ex.StackTrace)
                                        Logger.WriteLog("Trying to insert once again ")
                                        Try
                                            lobjlstvitem = Me.ctlInheritedList.Items.Insert(lintIndex, lstrData)
                                        Catch ex1 As Exception
                                            Logger.WriteLog("Screwed Up in Trade Book . Tata Bye Bye")
                                        End Try
                                    End Try

                                    ' The freeze flags are set around filling the cells and
                                    ' cleared again in the Catch below, so a failure part-way does
                                    ' not leave the list frozen.
                                    Me.ctlInheritedList.stopFlicker = True
                                    Me.ctlInheritedList.ItemToFreeze = lobjlstvitem
                                    ' The loop starts at 1 because field 0 is already the item
                                    ' text.
                                    For lintI As Short = 1 To lobjRecordHelper.getRecord(5).Length - 1
                                        Me.ctlInheritedList.Items(lintIndex).SubItems.Add(lobjRecordHelper.getField(5, lintI))
                                    Next
                                    Me.ctlInheritedList.ApplyColorToListView(lintIndex)
                                    Me.ctlInheritedList.ItemToFreeze = Nothing
                                    Me.ctlInheritedList.stopFlicker = False
                                    ' Adds only this row's quantity and value onto the totals row
                                    ' and the buy or sell status panels, instead of recounting
                                    ' every row.
                                    CalculateTotals(lintIndex)
                                    ' The selected indexes are copied first because clearing
                                    ' Selected changes SelectedItems while it is being walked. The
                                    ' selection moves to the new row only if something was
                                    ' selected before.
                                    If Me.ctlInheritedList.SelectedItems.Count > 0 Then
                                        Dim pitems As ArrayList
                                        pitems = New ArrayList
                                        For i As Integer = 0 To Me.ctlInheritedList.SelectedItems.Count - 1
                                            pitems.Add(Me.ctlInheritedList.SelectedItems(i).Index)
                                        Next
                                        For i As Integer = 0 To pitems.Count - 1
                                            Me.ctlInheritedList.Items.Item(pitems(i)).Selected = False
                                            Me.ctlInheritedList.Items.Item(pitems(i)).Focused = False
                                        Next
                                        Me.ctlInheritedList.Items(lintIndex).Focused = True
                                        Me.ctlInheritedList.Items(lintIndex).Selected = True
                                    End If
                                Catch ex As Exception
                                    Me.ctlInheritedList.ItemToFreeze = Nothing
                                    Me.ctlInheritedList.stopFlicker = False
                                    Logger.WriteLog("Error in AddTrdEntry" & ex.Message)
                                End Try


                                ' These calls sit after the inner Try, so BeginUpdate and
                                ' SuspendLayout are always paired, even when building the row
                                ' fails.
                                Me.ctlInheritedList.EndUpdate()
                                Me.ctlInheritedList.ResumeLayout(True)
                                lobjlstvitem = Nothing
                            End If
                        End If
                    End If
                Else
                    ' Trade number and client code are read through the map (Trd No. is field 8,
                    ' ClientId is field 32), and the user id is read from field 2 directly.
                    Dim lstrTrdNo As String = pobjRecordHelper.getField(0, mobjTradeNameLocationMap("Trd No.".ToUpper))

                    Dim lstrClientCode As String = pobjRecordHelper.getField(0, mobjTradeNameLocationMap("ClientId".ToUpper))
                    Dim lstrUsId As String = pobjRecordHelper.getField(0, 2)


                    Dim lintClientCodeCol As Integer = Me.ctlInheritedList.GetColumnIndex("ClientId")
                    Dim lintTrdNoCol As Integer = Me.ctlInheritedList.GetColumnIndex("Trd No.")
                    Dim lstrOrderNo As String

                    Dim lintItempos As Short
                    Dim lblnItemFound As Boolean
                    ' A linear search compares the trimmed Trd No. cell of each row with the
                    ' record's trade number. The first matching row is updated, and if none
                    ' matches nothing changes.
                    For lintItempos = 0 To Me.ctlInheritedList.Items.Count - 1
                        lstrOrderNo = Me.ctlInheritedList.Items(lintItempos).SubItems(lintTrdNoCol).Text.Trim
                        If lstrOrderNo = lstrTrdNo Then
                            lintIndex = lintItempos
                            lblnItemFound = True
                            Exit For
                        End If
                    Next
                    If lblnItemFound Then

                        Me.ctlInheritedList.stopFlicker = True

                        Me.ctlInheritedList.ItemToFreeze = Me.ctlInheritedList.Items(lintIndex)

                        Me.ctlInheritedList.SuspendLayout()
                        Me.ctlInheritedList.BeginUpdate()
                        Try
                            ' Only the ClientId cell and the first cell change. Quantity and value
                            ' are untouched, so the totals need no recalculation.
                            Me.ctlInheritedList.Items(lintIndex).SubItems(lintClientCodeCol).Text = lstrClientCode
                            Me.ctlInheritedList.Items(lintIndex).SubItems(0).Text = lstrUsId

                        Catch ex As Exception

                        End Try


                        Me.ctlInheritedList.EndUpdate()
                        Me.ctlInheritedList.ResumeLayout(True)

                        Me.ctlInheritedList.ItemToFreeze = Nothing
                        Me.ctlInheritedList.stopFlicker = False
                    End If

                End If
            End SyncLock
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns one empty cell per column, each followed by "|". The column count is taken from
    ''' header field 3, so a count of 3 gives "|||". A non-numeric count makes CInt throw, and the
    ''' caller's Catch absorbs it.
    ''' </summary>
    Private Function ConstructBlankRecord(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As String
        Dim lstrBlank As String
        Dim lintNumberOfColumns As Integer

        Dim lobjStringBuilder As New StringBuilder
        Dim lintI As Integer
        lintNumberOfColumns = CInt(pobjRecordHelper.getField(0, 3))

        For lintI = 0 To lintNumberOfColumns - 1
            lobjStringBuilder.Append("")
            lobjStringBuilder.Append("|")
        Next
        Return lobjStringBuilder.ToString
    End Function
    ''' <summary>
    ''' Adds a newly inserted row into the totals without rescanning the list. The row's Qty and
    ''' Value are added into the last row, which is the totals row, but only where that cell already
    ''' holds a number. Then the buy or sell status text is parsed and rewritten, and its average
    ''' price is recomputed from the new running value and quantity. Column positions come from the
    ''' TOTALQTY and TOTALVALUE key-map entries, and any parse error is logged and abandons the
    ''' update.
    ''' </summary>
    Private Sub CalculateTotals(ByVal pintRowNum As Short)
        Dim lblnBuy As Boolean
        Try
            Dim lintTotalValueColIndex As Short = Me.ctlInheritedList.GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.TOTALVALUE, ""), FormColumnMap).ActualColumnName)
            Dim lintTotalQtyColIndex As Short = Me.ctlInheritedList.GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.TOTALQTY, ""), FormColumnMap).ActualColumnName)
            Dim lintBuySellColIndex As Integer = Me.ctlInheritedList.GetColumnIndex("Buy/Sell")
            Dim lintMarketLotColIndex As Integer = Me.ctlInheritedList.GetColumnIndex("MarketLot")
            Dim ldblValue As Double = 0

            Dim intActualQty As Integer = 0
            Dim lintLastRowNum As Integer
            Dim lstrTotalQty As String = ""
            Dim lstrTotalValue As String = ""
            Dim lstrTotalBuyQty As String = ""
            Dim lstrTotalBuyvalue As String = ""
            Dim lstrBuyAvgPrc As String = ""
            Dim lstrTotalSellQty As String = ""
            Dim lstrTotalSellvalue As String = ""
            Dim lstrSellAvgPrc As String = ""

            Dim lintQty As Integer
            Dim ldblValue2 As Double
            Dim lstrMarketLot As String
            Dim ldblBuyPrice As Double

            ' The last row is always treated as the totals row, which addTrdEntry keeps in place
            ' by inserting at index 0.
            lintLastRowNum = Me.ctlInheritedList.Items.Count - 1

            'from Items Collection
            intActualQty = Integer.Parse(Me.ctlInheritedList.Items(pintRowNum).SubItems(lintTotalQtyColIndex).Text)
            ldblValue = CDbl(Me.ctlInheritedList.Items(pintRowNum).SubItems(lintTotalValueColIndex).Text)
            lstrMarketLot = Me.ctlInheritedList.Items.Item(pintRowNum).SubItems(lintMarketLotColIndex).Text

            If Me.ctlInheritedList.Items(lintLastRowNum).SubItems(lintTotalQtyColIndex).Text.Length = 0 Then
                Me.Invalidate()
            End If

            lstrTotalQty = Me.ctlInheritedList.Items(lintLastRowNum).SubItems(lintTotalQtyColIndex).Text
            lstrTotalValue = Me.ctlInheritedList.Items(lintLastRowNum).SubItems(lintTotalValueColIndex).Text

            ' Example: a totals cell of 100 and a new row Qty of 50 give 150. A blank or
            ' non-numeric totals cell is left as it is.
            If lstrTotalQty.Trim.Length > 0 AndAlso IsNumeric(lstrTotalQty) Then
                Me.ctlInheritedList.Items(lintLastRowNum).SubItems(lintTotalQtyColIndex).Text = CInt(lstrTotalQty) + intActualQty
            End If
            If lstrTotalValue.Trim.Length > 0 AndAlso IsNumeric(lstrTotalValue) Then
                Me.ctlInheritedList.Items(lintLastRowNum).SubItems(lintTotalValueColIndex).Text = CDbl(lstrTotalValue) + ldblValue
            End If

            If Me.ctlInheritedList.Items(pintRowNum).SubItems(lintBuySellColIndex).Text.Trim.ToUpper = "BUY" Then
                lblnBuy = True
            ElseIf Me.ctlInheritedList.Items(pintRowNum).SubItems(lintBuySellColIndex).Text.Trim.ToUpper = "SELL" Then
                lblnBuy = False
            End If

            ' Excludes the totals row from the count. With 4 trades plus totals, lintLastRowNum is
            ' 4.
            sbarTotal.Text = "Tot. No. of Trades " & lintLastRowNum

            If lblnBuy = True Then
                If sbarTotalBuy.Text.Trim.Length > 0 Then
                    ' Takes the text after "=". For "Tot.BuyQty = 200", "=" is at index 11, so
                    ' Substring(12, 4) yields " 200", which CInt reads as 200.
                    lstrTotalBuyQty = sbarTotalBuy.Text.Substring(sbarTotalBuy.Text.IndexOf("=") + 1, sbarTotalBuy.Text.Length - 1 - sbarTotalBuy.Text.IndexOf("="))
                End If

                If sbarTotalBuyValue.Text.Trim.Length > 0 Then
                    lstrTotalBuyvalue = sbarTotalBuyValue.Text.Substring(sbarTotalBuyValue.Text.IndexOf("=") + 1, sbarTotalBuyValue.Text.Length - 1 - sbarTotalBuyValue.Text.IndexOf("="))
                End If

                If sbpBuyAvgPrc.Text.Trim.Length > 0 Then
                    lstrBuyAvgPrc = sbpBuyAvgPrc.Text.Substring(sbpBuyAvgPrc.Text.IndexOf("=") + 1, sbpBuyAvgPrc.Text.Length - 1 - sbpBuyAvgPrc.Text.IndexOf("="))
                End If
                ' Updates only when a previous total exists. Blank panels stay blank until
                ' SetTotalBuySellQty fills them.
                If lstrTotalBuyQty IsNot Nothing AndAlso lstrTotalBuyQty.Trim.Length > 0 Then
                    sbarTotalBuy.Text = "Tot.BuyQty" & " "c & "= "
                    lintQty = CInt(lstrTotalBuyQty) + intActualQty
                    sbarTotalBuy.Text &= lintQty
                End If

                If lstrTotalBuyvalue IsNot Nothing AndAlso lstrTotalBuyvalue.Trim.Length > 0 Then
                    sbarTotalBuyValue.Text = "Tot.BuyValue" & " "c & "= "

                    ldblValue2 = CDbl(lstrTotalBuyvalue) + ldblValue

                    sbarTotalBuyValue.Text &= CDbl(lstrTotalBuyvalue) + ldblValue

                End If


                If lstrBuyAvgPrc IsNot Nothing AndAlso lstrBuyAvgPrc.Trim.Length > 0 Then
                    If lstrMarketLot IsNot Nothing AndAlso lstrMarketLot.Trim.Length > 0 AndAlso IsNumeric(lstrMarketLot) Then
                        ' Average price is the running value divided by the running quantity,
                        ' times the market lot, divided by 1000000, to 4 places. Without a lot it
                        ' is the same without the lot factor, to 2 places. Example: value 5000000,
                        ' qty 250 and lot 1 give 0.02.
                        ldblBuyPrice = FormatNumber(ldblValue2 / lintQty * CInt(lstrMarketLot) / 1000000, 4)
                    Else
                        ldblBuyPrice = FormatNumber(ldblValue2 / lintQty / 1000000, 2)
                    End If
                    sbpBuyAvgPrc.Text = "BuyAvgPrc" & " "c & "= "
                    sbpBuyAvgPrc.Text &= ldblBuyPrice
                End If

            Else
                ' Mirrors the buy branch for the sell panels, reading the current totals after "="
                ' and adding this row's quantity and value.
                If sbarTotalSell.Text.Trim.Length > 0 Then
                    lstrTotalSellQty = sbarTotalSell.Text.Substring(sbarTotalSell.Text.IndexOf("=") + 1, sbarTotalSell.Text.Length - 1 - sbarTotalSell.Text.IndexOf("="))
                End If


                If sbarTotalSellValue.Text.Trim.Length > 0 Then
                    lstrTotalSellvalue = sbarTotalSellValue.Text.Substring(sbarTotalSellValue.Text.IndexOf("=") + 1, sbarTotalSellValue.Text.Length - 1 - sbarTotalSellValue.Text.IndexOf("="))
                End If

                If sbpSellAvgPrc.Text.Trim.Length > 0 Then
                    lstrSellAvgPrc = sbpSellAvgPrc.Text.Substring(sbpSellAvgPrc.Text.IndexOf("=") + 1, sbpSellAvgPrc.Text.Length - 1 - sbpSellAvgPrc.Text.IndexOf("="))
                End If
                If lstrTotalSellQty IsNot Nothing AndAlso lstrTotalSellQty.Trim.Length > 0 Then
                    sbarTotalSell.Text = "Tot.SellQty" & " "c & "= "
                    lintQty = CInt(lstrTotalSellQty) + intActualQty
                    sbarTotalSell.Text &= lintQty
                End If

                If lstrTotalSellvalue IsNot Nothing AndAlso lstrTotalSellvalue.Trim.Length > 0 Then
                    sbarTotalSellValue.Text = "Tot.SellValue" & " "c & "= "
                    ldblValue2 = CDbl(lstrTotalSellvalue) + ldblValue
                    sbarTotalSellValue.Text &= ldblValue2
                End If


                If lstrSellAvgPrc IsNot Nothing AndAlso lstrSellAvgPrc.Trim.Length > 0 Then
                    If lstrMarketLot IsNot Nothing AndAlso lstrMarketLot.Trim.Length > 0 AndAlso IsNumeric(lstrMarketLot) Then
                        ldblBuyPrice = FormatNumber(ldblValue2 / lintQty * CInt(lstrMarketLot) / 1000000, 4)
                    Else
                        ldblBuyPrice = FormatNumber(ldblValue2 / lintQty / 1000000, 2)
                    End If
                    sbpSellAvgPrc.Text = "SellAvgPrc" & " "c & "= "
                    sbpSellAvgPrc.Text &= ldblBuyPrice
                End If
            End If

            ' Refreshes the traded value and VWAP from the updated totals row.
            Me.SetTotalsToStatusStrip()
        Catch ex As Exception
            Logger.WriteLog("Error in CalculateTotals " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the WHERE text for the local-database trade query from the value slots, joining each
    ''' active condition with " AND ". Slots 0 (source) and 3 (market) are skipped when blank, "0"
    ''' or "-1". Slots 1 (segment) and 10 (buy/sell) are skipped when blank or "0". The other slots
    ''' are skipped only when blank. Values pass through ToSqlLiteral or are quoted with single
    ''' quotes doubled. No active filter gives "", and an exception also yields "".
    ''' </summary>
    Private Function GetWhereClauseForLDB(Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNumber As String = "") As String
        Dim lobjStringBuilder As New StringBuilder

        Try
            Dim lblnTimeCheck As Boolean
            Dim lstrCurrentTime As String
            If mstrValueParameters(0) IsNot Nothing AndAlso mstrValueParameters(0) <> "" AndAlso mstrValueParameters(0) <> "0" AndAlso mstrValueParameters(0) <> "-1" Then
                If lobjStringBuilder.Length() > 0 Then
                    lobjStringBuilder.Append(" AND ")
                End If
                lobjStringBuilder.Append(Constants.TradeBean.f_Source)
                lobjStringBuilder.Append(" = ")
                lobjStringBuilder.Append(ToSqlLiteral(mstrValueParameters(0)))
            End If
            If mstrValueParameters(1) IsNot Nothing AndAlso mstrValueParameters(1) <> "" And mstrValueParameters(1) <> "0" Then
                If lobjStringBuilder.Length() > 0 Then
                    lobjStringBuilder.Append(" AND ")
                End If
                lobjStringBuilder.Append(Constants.TradeBean.f_Segment)
                lobjStringBuilder.Append(" = ")
                lobjStringBuilder.Append(ToSqlLiteral(mstrValueParameters(1)))
            End If
            If mstrValueParameters(2) IsNot Nothing AndAlso mstrValueParameters(2) <> "" Then
                If lobjStringBuilder.Length() > 0 Then
                    lobjStringBuilder.Append(" AND ")
                End If
                lobjStringBuilder.Append(Constants.TradeBean.f_Symbol)
                ' The symbol uses a prefix match, so slot 2 "AB'C" becomes a LIKE test against
                ' 'AB''C%'. Series, instrument type and option type are upper-cased and compared
                ' exactly.
                lobjStringBuilder.Append(" LIKE ")
                lobjStringBuilder.Append("'")
                lobjStringBuilder.Append(mstrValueParameters(2).Replace("'", "''"))
                lobjStringBuilder.Append("%")
                lobjStringBuilder.Append("'")
            End If
            If mstrValueParameters(3) IsNot Nothing AndAlso mstrValueParameters(3) <> "" AndAlso mstrValueParameters(3) <> "0" AndAlso mstrValueParameters(3) <> "-1" Then
                If lobjStringBuilder.Length() > 0 Then
                    lobjStringBuilder.Append(" AND ")
                End If
                lobjStringBuilder.Append(Constants.TradeBean.f_Market)
                lobjStringBuilder.Append(" = ")
                lobjStringBuilder.Append(ToSqlLiteral(mstrValueParameters(3)))
            End If
            If mstrValueParameters(4) IsNot Nothing AndAlso mstrValueParameters(4) <> "" Then
                If lobjStringBuilder.Length() > 0 Then
                    lobjStringBuilder.Append(" AND ")
                End If
                lobjStringBuilder.Append(Constants.TradeBean.f_Series)
                lobjStringBuilder.Append(" = ")
                lobjStringBuilder.Append("'")
                lobjStringBuilder.Append(mstrValueParameters(4).ToUpper.Replace("'", "''"))
                lobjStringBuilder.Append("'")
            End If
            If mstrValueParameters(5) IsNot Nothing AndAlso mstrValueParameters(5) <> "" Then
                If lobjStringBuilder.Length() > 0 Then
                    lobjStringBuilder.Append(" AND ")
                End If
                lobjStringBuilder.Append(Constants.TradeBean.f_InstrumentType)
                lobjStringBuilder.Append(" = ")
                lobjStringBuilder.Append("'")
                lobjStringBuilder.Append(mstrValueParameters(5).ToUpper.Replace("'", "''"))
                lobjStringBuilder.Append("'")
            End If
            If mstrValueParameters(6) IsNot Nothing AndAlso mstrValueParameters(6) <> "" Then
                If lobjStringBuilder.Length() > 0 Then
                    lobjStringBuilder.Append(" AND ")
                End If
                lobjStringBuilder.Append(Constants.TradeBean.f_OptionType)
                lobjStringBuilder.Append(" = ")
                lobjStringBuilder.Append("'")
                lobjStringBuilder.Append(mstrValueParameters(6).ToUpper.Replace("'", "''"))
                lobjStringBuilder.Append("'")
            End If
            If mstrValueParameters(8) IsNot Nothing AndAlso mstrValueParameters(8) <> "" Then
                If lobjStringBuilder.Length() > 0 Then
                    lobjStringBuilder.Append(" AND ")
                End If
                ' Slot 8 holds the user id that SetTradeBookValues resolved for local-database
                ' mode.
                lobjStringBuilder.Append(" TRUSID")
                lobjStringBuilder.Append(" = ")
                lobjStringBuilder.Append(ToSqlLiteral(mstrValueParameters(8).ToUpper))
            End If

            If mstrValueParameters(15) IsNot Nothing AndAlso mstrValueParameters(15).Trim <> "" Then
                If lobjStringBuilder.Length() > 0 Then
                    lobjStringBuilder.Append(" AND ")
                End If
                lobjStringBuilder.Append(Constants.TradeBean.f_ExpiryDate)
                lobjStringBuilder.Append(" = ")
                lobjStringBuilder.Append(ToSqlLiteral(mstrValueParameters(15).Trim))
            End If
            If mstrValueParameters(16) IsNot Nothing AndAlso mstrValueParameters(16).Trim <> "" Then
                If lobjStringBuilder.Length() > 0 Then
                    lobjStringBuilder.Append(" AND ")
                End If
                lobjStringBuilder.Append(Constants.TradeBean.f_OrderNumber)
                lobjStringBuilder.Append(" = ")
                lobjStringBuilder.Append(ToSqlLiteral(mstrValueParameters(16).Trim))
            End If

            If mstrValueParameters(10) IsNot Nothing AndAlso mstrValueParameters(10) <> "" And mstrValueParameters(10) <> "0" Then
                If lobjStringBuilder.Length() > 0 Then
                    lobjStringBuilder.Append(" AND ")
                End If

                lobjStringBuilder.Append(Constants.TradeBean.f_BuySellindicator)
                lobjStringBuilder.Append(" = ")
                lobjStringBuilder.Append(ToSqlLiteral(mstrValueParameters(10)))
            End If

            lblnTimeCheck = True
            If lblnTimeCheck = True Then
                'Time filtration done here
                If mstrFormattedtFortime.Length = 0 Then
                    mstrFormattedtFortime = getformattedDate()
                End If
                If mstrFormattedtFortime.Length > 0 Then
                    If dtpTradeTime.Checked = True Then
                        lstrCurrentTime = mstrFormattedtFortime & " " & dtpTradeTime.Value.ToLongTimeString
                        If lobjStringBuilder.Length() > 0 Then
                            lobjStringBuilder.Append(" AND ")
                        End If
                        lobjStringBuilder.Append(" DATEADD(s,").Append(Constants.TradeBean.f_TradeTime).Append(" + case when trsource = 7 or trsource = 1 then 19800 else 0 end,case when trsource = 7 or trsource = 1 then 'Jan  1 1970' else 'Jan  1 1980' end) >= '").Append(lstrCurrentTime).Append("'")
                    End If
                    If dtpToTradeTime.Checked = True Then
                        lstrCurrentTime = mstrFormattedtFortime & " " & dtpToTradeTime.Value.ToLongTimeString
                        If lobjStringBuilder.Length() > 0 Then
                            lobjStringBuilder.Append(" AND ")
                        End If
                        lobjStringBuilder.Append(" DATEADD(s,").Append(Constants.TradeBean.f_TradeTime).Append(" + case when trsource = 7 or trsource = 1 then 19800 else 0 end,case when trsource = 7 or trsource = 1 then 'Jan  1 1970' else 'Jan  1 1980' end) <= '").Append(lstrCurrentTime).Append("'")
                    End If
                End If
            End If

            ' A single-trade refresh narrows the query to trade number, order number, user, source
            ' and token together. All five are appended even when blank, so a blank one becomes
            ' ''.
            If pstrTrdNum.Length > 0 Then
                If lobjStringBuilder.Length() > 0 Then
                    lobjStringBuilder.Append(" AND ")
                End If
                lobjStringBuilder.Append(Constants.TradeBean.f_Number).Append(" = ").Append(ToSqlLiteral(pstrTrdNum))
                lobjStringBuilder.Append(" AND " & Constants.TradeBean.f_OrderNumber).Append(" = ").Append(ToSqlLiteral(pstrTrdOrdNumber))
                lobjStringBuilder.Append(" AND " & Constants.TradeBean.f_UsId).Append(" = ").Append(ToSqlLiteral(pstrUsId.Trim))
                lobjStringBuilder.Append(" AND " & Constants.TradeBean.f_Source).Append(" = ").Append(ToSqlLiteral(pstrExch.Trim))
                lobjStringBuilder.Append(" AND " & Constants.TradeBean.f_Token).Append(" = ").Append(ToSqlLiteral(pstrToken.Trim))
            End If
            GetWhereClauseForLDB = lobjStringBuilder.ToString
        Catch ex As Exception
            GetWhereClauseForLDB = ""
        End Try
    End Function
    ''' <summary>
    ''' Integer-looking text, including a sign and surrounding spaces, is emitted as a bare number,
    ''' and anything else is single-quoted with quotes doubled. Examples: "0042" gives 42, " -7 "
    ''' gives -7, "12.5" gives '12.5', "O'Neil" gives 'O''Neil', and Nothing or "" gives ''. A digit
    ''' string too large for Decimal fails TryParse and is quoted.
    ''' </summary>
    Private Shared Function ToSqlLiteral(ByVal pstrValue As String) As String
        Dim ldecValue As Decimal
        If pstrValue Is Nothing Then
            pstrValue = ""
        End If
        If Decimal.TryParse(pstrValue, NumberStyles.Integer, CultureInfo.InvariantCulture, ldecValue) Then
            Return ldecValue.ToString(CultureInfo.InvariantCulture)
        End If
        Return "'" & pstrValue.Replace("'", "''") & "'"
    End Function
    ''' <summary>
    ''' Supplies ScreenSQL with the shared transaction connection. An open connection is returned as
    ''' it is. Otherwise the reference is dropped and LDB.Trade.OpenTable opens a new one into the
    ''' same global, which is handed back through the ByRef parameter.
    ''' </summary>
    Private Sub GetTradesDbConnection(ByRef pobjDatabaseConn As SqlConnection, ByVal pintScreenId As Integer)
        If gobjTransactionConn Is Nothing OrElse gobjTransactionConn.State <> ConnectionState.Open Then
            If gobjTransactionConn IsNot Nothing Then
                gobjTransactionConn = Nothing
            End If
            LDB.Trade.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, False)
        End If
        pobjDatabaseConn = gobjTransactionConn
    End Sub
    ''' <summary>
    ''' Disables Find before posting the search, and RefreshForm enables it again once the reply is
    ''' handled. Returns True once GetDataFromServer returns without an exception, and False when it
    ''' throws.
    ''' </summary>
    Private Function GetDataByCallingServlet() As Boolean
        Try

            Dim lobjDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned
            EnabledDisableButton(False)
            lobjDelegate = AddressOf RefreshForm
            GetDataFromServer(Constants.OrderConstants.URL_LIST_INSTITUTIONAL_TRADE, mstrNameParameters, mstrValueParameters, False, lobjDelegate, False, "")
            GetDataByCallingServlet = True

        Catch ex As Exception
            Logger.WriteLog("frmInstitutionalClients GetDataByCallingServlet Exception" & ex.Message)
            GetDataByCallingServlet = False
        End Try
    End Function
    ''' <summary>
    ''' Reply handler for searches. Replies arriving before Load completes are dropped. In
    ''' auto-refresh mode the method re-posts itself to the form's thread and then inserts the
    ''' single row. Otherwise, under the instance lock, a nonzero status shows the server message
    ''' and clears the list, and a zero status lets the list load the whole message. Each UI call is
    ''' posted with BeginInvoke and polled every 5 ms until complete. EndInvoke then brings any
    ''' exception from the UI thread into the surrounding Catch.
    ''' </summary>
    Private Sub RefreshForm(ByVal pstrResult As String)
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lblnAdd As Boolean
        Dim lintIndex As Integer
        Dim lintItempos As Integer
        Dim lobjdelegate As SetDelegatedMessage
        Dim lobjDelegate1 As [Delegate]
        CheckForIllegalCrossThreadCalls = False
        If mblnLoadComplete = True Then
            If mblnisAutoRefresh Then
                If Me.InvokeRequired Then
                    Me.BeginInvoke(New Action(Of String)(AddressOf RefreshForm), pstrResult)
                    Exit Sub
                End If
                Me.addTrdEntry(pstrResult)
                Cursor = Cursors.Default
                EnabledDisableButton(True)
            Else
                SyncLock Me


                    Dim lobjiar As IAsyncResult
                    Try
                        Me.Cursor = Cursors.WaitCursor
                        lobjRecordHelper = New RecordSplitter.RecordHelper(pstrResult)

                        ClearStatusStrip()
                        If CInt(lobjRecordHelper.getField(0, 0)) > 0 Then
                            Cursor = Cursors.Default
                            MessageBox_Show(Me, lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                            ' The method is bound by name, so renaming ClearList or changing its
                            ' parameter fails only at run time, as an exception logged by the
                            ' Catch below.
                            lobjDelegate1 = [Delegate].CreateDelegate(GetType(SetDelegatedMessage), Me, "ClearList")
                            If lobjDelegate1 IsNot Nothing Then
                                lobjdelegate = CType(lobjDelegate1, SetDelegatedMessage)
                                lobjiar = Me.BeginInvoke(lobjdelegate, New Object() {lobjRecordHelper})
                                While lobjiar.IsCompleted = False
                                    Thread.Sleep(5)
                                End While
                                Me.EndInvoke(lobjiar)
                            End If

                        Else
                            lobjDelegate1 = [Delegate].CreateDelegate(GetType(SetDelegatedMessage), Me.ctlInheritedList, "SetMessage")
                            If lobjDelegate1 IsNot Nothing Then
                                lobjdelegate = CType(lobjDelegate1, SetDelegatedMessage)
                                lobjiar = Me.ctlInheritedList.BeginInvoke(lobjdelegate, New Object() {lobjRecordHelper})
                                While lobjiar.IsCompleted = False
                                    Thread.Sleep(5)
                                End While
                                Me.ctlInheritedList.EndInvoke(lobjiar)
                            End If
                        End If
                        lobjDelegate1 = Nothing
                    Catch ex As Exception
                        Logger.WriteLog("frmInstitutionalClients RefreshForm Exception : " & ex.Message)
                    End Try
                    Try
                        Me.Cursor = Cursors.Default
                        ' The record is released before GetLablelNSetFocus runs, which is harmless
                        ' because that method ignores its argument.
                        lobjRecordHelper = Nothing
                        EnabledDisableButton(True)

                        lobjDelegate1 = [Delegate].CreateDelegate(GetType(SetDelegatedMessage), Me, "GetLablelNSetFocus")
                        If lobjDelegate1 IsNot Nothing Then
                            lobjdelegate = CType(lobjDelegate1, SetDelegatedMessage)
                            lobjiar = Me.BeginInvoke(lobjdelegate, New Object() {lobjRecordHelper})
                            While lobjiar.IsCompleted = False
                                Thread.Sleep(5)
                            End While
                            Me.EndInvoke(lobjiar)
                        End If
                    Catch ex As Exception
                        Logger.WriteLog("Erro in Institutional Clients. GetLablelNSetFocus RefreshForm Exception : " & ex.Message)
                    End Try

                End SyncLock

            End If
        End If
    End Sub
    ''' <summary>
    ''' Clears only the trade count, traded value and VWAP panels. The buy and sell panels are
    ''' rebuilt in full by SetTotalBuySellQty.
    ''' </summary>
    Private Sub ClearStatusStrip()
        sbarTotal.Text = ""
        sbpValue.Text = ""
        sbpVWAP.Text = ""
    End Sub
    ''' <summary>
    ''' The parameter exists only to match SetDelegatedMessage. The trade count subtracts one for
    ''' the totals row, and the totals and buy/sell panels are then recomputed from the current rows
    ''' before the first row is selected.
    ''' </summary>
    Private Sub GetLablelNSetFocus(ByVal pobjDumpVariable As RecordSplitter.RecordHelper)
        If Me.ctlInheritedList.Items.Count > 0 Then
            sbarTotal.Text = "Tot. No. of Trades " & Me.ctlInheritedList.Items.Count - 1
            Me.SetTotalsToStatusStrip()
            SetTotalBuySellQty()
            Me.ctlInheritedList.Items(0).Selected = True
        End If
    End Sub
    ''' <summary>
    ''' Shows the traded value from the totals row. VWAP is that value divided by VWAPTotal, shown
    ''' to 4 places, and only when both totals are non-zero and the divisor is positive. Example: a
    ''' value of 1000000 over a VWAPTotal of 500 shows 2,000.0000. With an empty list GetValue
    ''' returns 0, so VWAP stays blank.
    ''' </summary>
    Private Sub SetTotalsToStatusStrip()
        Try
            Dim lstrTotalValue As String = GetValue(KeyMapConstants.TOTALVALUE)
            Dim lstrTotalQty As String = GetValue(KeyMapConstants.TOTALQTY)
            sbpValue.Text = "Total Traded Value = " & lstrTotalValue
            If lstrTotalQty <> "" AndAlso lstrTotalValue <> "" AndAlso CDbl(lstrTotalQty) <> 0 AndAlso CDbl(lstrTotalValue) <> 0 Then
                sbpVWAP.Text = ""
                Dim lintTotalValue As Long = 0
                lintTotalValue = VWAPTotal()
                If lintTotalValue > 0 Then
                    sbpVWAP.Text = "VWAP = " & FormatNumber(CDbl(lstrTotalValue) / lintTotalValue, 4, TriState.True)
                End If
            End If

            Me.Invalidate()
        Catch ex As Exception
            Logger.WriteLog("There was as problem while setting the text of status bars." & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Recounts the buy and sell quantity and value over every row from scratch. A row whose
    ''' Buy/Sell cell is neither BUY nor SELL, such as a blank totals row, adds nothing. CLng rounds
    ''' fractional values to whole numbers before they are summed. The market lot and instrument
    ''' type are read from the first row only and applied to all trades.
    ''' </summary>
    Private Sub SetTotalBuySellQty()
        Dim lintBuySellRow As Integer = -1
        Dim lintTotalQtyRow As Integer = -1
        Dim lintTotalVlaueRow As Integer = -1
        Dim lintMarketLotRow As Integer = -1
        Dim lintInstTypeRow As Integer = -1
        Dim lintBuyQty As Long
        Dim lintBuyValue As Long
        Dim lintSellQty As Long
        Dim lintSellvalue As Long
        Dim lstrMarketLot As String
        Dim lstrInstrumentType As String
        Dim lintTotalVlaue As String = ""
        Dim lstrTotalQty As String
        Dim lstrTotalVlaue As String
        Dim lintCount As Integer

        Try
            lintBuySellRow = Me.ctlInheritedList.GetColumnIndex("Buy/Sell")
            lintTotalQtyRow = Me.ctlInheritedList.GetColumnIndex("Qty")
            lintTotalVlaueRow = Me.ctlInheritedList.GetColumnIndex("Value")
            lintMarketLotRow = Me.ctlInheritedList.GetColumnIndex("MarketLot")
            lintInstTypeRow = Me.ctlInheritedList.GetColumnIndex("Inst Type")

            lstrMarketLot = Me.ctlInheritedList.Items(0).SubItems(lintMarketLotRow).Text
            lstrInstrumentType = Me.ctlInheritedList.Items(0).SubItems(lintInstTypeRow).Text

            If lintBuySellRow > -1 AndAlso lintTotalQtyRow > -1 Then

                For lintCount = 0 To Me.ctlInheritedList.Items.Count - 1

                    lstrTotalQty = Me.ctlInheritedList.Items(lintCount).SubItems(lintTotalQtyRow).Text
                    If lintTotalVlaueRow > -1 Then
                        lintTotalVlaue = Me.ctlInheritedList.Items(lintCount).SubItems(lintTotalVlaueRow).Text
                    End If
                    If Me.ctlInheritedList.Items(lintCount).SubItems(lintBuySellRow).Text.Trim.ToUpper = "BUY" Then
                        If lstrTotalQty IsNot Nothing AndAlso lstrTotalQty.Trim.Length > 0 AndAlso IsNumeric(lstrTotalQty) Then
                            lintBuyQty += CLng(lstrTotalQty)
                        End If
                        If lintTotalVlaue IsNot Nothing AndAlso lintTotalVlaue.Trim.Length > 0 AndAlso IsNumeric(lintTotalVlaue) Then
                            lintBuyValue += CLng(lintTotalVlaue)
                        End If
                    ElseIf Me.ctlInheritedList.Items(lintCount).SubItems(lintBuySellRow).Text.Trim.ToUpper = "SELL" Then
                        If lstrTotalQty IsNot Nothing AndAlso lstrTotalQty.Trim.Length > 0 AndAlso IsNumeric(lstrTotalQty) Then
                            lintSellQty += CLng(lstrTotalQty)
                        End If
                        If lintTotalVlaue IsNot Nothing AndAlso lintTotalVlaue.Trim.Length > 0 AndAlso IsNumeric(lintTotalVlaue) Then
                            lintSellvalue += CLng(lintTotalVlaue)
                        End If
                    End If
                Next
                sbarTotalBuy.Text = "Tot.BuyQty" & " "c & "= "
                sbarTotalSell.Text = "Tot.SellQty" & " "c & "= "
                sbarTotalBuy.Text &= lintBuyQty
                sbarTotalSell.Text &= lintSellQty
                sbarTotalBuyValue.Text = "Tot.BuyValue" & " "c & "= "
                sbarTotalSellValue.Text = "Tot.SellValue" & " "c & "= "
                sbarTotalBuyValue.Text &= lintBuyValue
                sbarTotalSellValue.Text &= lintSellvalue

                sbpBuyAvgPrc.Text = "BuyAvgPrc" & " "c & "= "
                sbpSellAvgPrc.Text = "SellAvgPrc" & " "c & "= "

                ' With a lot, the average is value divided by quantity, times the lot, over
                ' 1000000 to 4 places when "CUR" appears after the first character of the
                ' instrument type, otherwise over 10000 to 2 places. For example, a buy value of
                ' 300000, quantity 30, lot 1 and type "FUTIDX" give 1.00. A type of "FUTCUR" takes
                ' the 1000000 path, but "CURX" does not, because its "CUR" is at index 0.
                If lstrMarketLot IsNot Nothing AndAlso lstrMarketLot.Trim.Length > 0 Then
                    If lintBuyQty > 0 Then
                        If (lstrInstrumentType.Trim.Length > 0 AndAlso lstrInstrumentType.ToUpper.IndexOf("CUR") > 0) Then
                            sbpBuyAvgPrc.Text &= FormatNumber((lintBuyValue / lintBuyQty) * (CInt(lstrMarketLot)) / 1000000, 4)
                        Else
                            sbpBuyAvgPrc.Text &= FormatNumber((lintBuyValue / lintBuyQty) * (CInt(lstrMarketLot)) / 10000, 2)
                        End If
                    Else
                        sbpBuyAvgPrc.Text &= CStr(0)
                    End If

                    If lintSellQty > 0 Then
                        If (lstrInstrumentType.Trim.Length > 0 AndAlso lstrInstrumentType.ToUpper.IndexOf("CUR") > 0) Then
                            sbpSellAvgPrc.Text &= FormatNumber((lintSellvalue / lintSellQty) * (CInt(lstrMarketLot)) / 1000000, 4)
                        Else
                            sbpSellAvgPrc.Text &= FormatNumber((lintSellvalue / lintSellQty) * (CInt(lstrMarketLot)) / 10000, 2)
                        End If
                    Else
                        sbpSellAvgPrc.Text &= CStr(0)
                    End If

                Else
                    ' With no market lot the average is plain value divided by quantity, to 2
                    ' places. A side with zero quantity shows 0.
                    If lintBuyQty > 0 Then
                        sbpBuyAvgPrc.Text &= FormatNumber((lintBuyValue / lintBuyQty), 2)
                    Else
                        sbpBuyAvgPrc.Text &= CStr(0)
                    End If

                    If lintSellQty > 0 Then
                        sbpSellAvgPrc.Text &= FormatNumber((lintSellvalue / lintSellQty), 2)
                    Else
                        sbpSellAvgPrc.Text &= CStr(0)
                    End If
                End If
            End If ''Buy/Sell exits
        Catch ex As Exception
            Logger.WriteLog(" Error in GetTotalBuySellQty ." & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Returns the sum of quantity times market lot over every row except the last, which is the
    ''' totals row. The first column index read is the TOTALQTY column and the second is the
    ''' MARKETLOT column. Example: rows with quantity 10 and lot 50, and quantity 4 and lot 100,
    ''' give 900. With fewer than two rows, a market-lot index of -999, or any parse failure, the
    ''' result is 0.
    ''' </summary>
    Private Function VWAPTotal() As Long
        Dim lintTotalValue As Long
        Dim lintMarketLot As Short
        Dim lintTotalQty As Long
        Dim lintQty As Long
        Dim lintNumberofLoops As Short
        Dim ldblPrice As Double
        Try
            lintNumberofLoops = Me.ctlInheritedList.GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.TOTALQTY, ""), FormColumnMap).ActualColumnName)
            lintMarketLot = Me.ctlInheritedList.GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.MARKETLOT, ""), FormColumnMap).ActualColumnName)
            lintTotalValue = 0
            lintQty = 0
            ldblPrice = 0

            If lintMarketLot <> -999 Then
                If Me.ctlInheritedList.Items.Count > 1 Then
                    For lintCount As Short = 0 To Me.ctlInheritedList.Items.Count - 2
                        lintQty = Me.ctlInheritedList.Items(lintCount).SubItems(lintNumberofLoops).Text
                        lintTotalQty = Me.ctlInheritedList.Items(lintCount).SubItems(lintMarketLot).Text
                        ldblPrice += (lintQty * lintTotalQty)
                    Next
                End If
            End If
            lintTotalValue = ldblPrice
        Catch ex As Exception
            lintTotalValue = 0
        End Try
        Return lintTotalValue
    End Function
    ''' <summary>
    ''' The parameter exists only so RefreshForm can bind this method through SetDelegatedMessage.
    ''' </summary>
    Private Sub ClearList(ByVal pobjDumpVariable As RecordSplitter.RecordHelper)
        Me.ctlInheritedList.Items.Clear()

    End Sub
    ''' <summary>
    ''' A manual search reads the control but does not apply the account prefix, so the account the
    ''' user typed stays.
    ''' </summary>
    Private Sub cmdFind_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdFind.Click
        mblnisAutoRefresh = False
        Me.FindTrades(True, False)
    End Sub
    ''' <summary>
    ''' Order matters here. Combos are filled before their index is set, and the name slots are
    ''' filled before any search can run. The partial-download event attached here is detached in
    ''' FormClosed. The optional initial search, enabled by the BookAutoRefresh setting, runs before
    ''' mblnLoadComplete is set, and a missing setting is only logged.
    ''' </summary>
    Private Sub frmInstitutionalClients_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If File.Exists(Application.StartupPath & "\ColumnHeader.gif") Then
            pnlButtons.BackgroundImage = New Bitmap(Application.StartupPath & "\ColumnHeader.gif")
        End If

        ' mStrBookType.Length counts all 6 elements, so dividing by 2 gives 3 rows and the loop
        ' covers indexes 0 to 2.
        For intIndex As Integer = 0 To mStrBookType.Length / 2 - 1
            cboBookType.Items.Add(mStrBookType(intIndex, 1))
        Next
        cboPermission.SelectedIndex = 0
        cboBookType.SelectedIndex = 0

        ' For member type "T" the approve and reject buttons are hidden.
        ' cboPermission_SelectedIndexChanged only shows them for type "C".
        If gstrExchLimitMemType.Trim.ToUpper = "T" Then
            btnAllowTrade.Visible = False
            btnDisAllowTrade.Visible = False
        End If

        ' Slot 0 is overwritten a few lines later by SetNameParameters.
        mstrNameParameters(0) = Constants.UserConstants.PARAMUSERLOGINID
        Me.ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_TRADES

        Me.ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
        FillSearchControlDefaults(Me.ctlSearchControl)
        Me.ctlSearchControl.Focus()
        Me.AcceptButton = Me.cmdFind
        SetNameParameters()

        ctlInheritedList.FetchNSaveToLDB = FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId)

        AddHandler Me.txtOrderNumber.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler gfrmMDIMain.RefreshTradeBookAfterPartialDownload, AddressOf Me.HandleTradeBookRefreshAfterPartialDownload
        ShowDockableMsgPnl(Me, pnlSearch, "InstitutionalTradeBook Search.", 3, pnlSearchResult, dockmanger)
        Dim ConfigReader As New AppSettingsReader
        Try
            If CBool(ConfigReader.GetValue("BookAutoRefresh", GetType(System.Boolean))) = True Then
                FindTrades()
            End If
        Catch ex As Exception
            Logger.WriteLog("frmInstitutionalClients : " & ex.Message)
        Finally
            ConfigReader = Nothing
        End Try
        mblnLoadComplete = True
        ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
    End Sub
    ''' <summary>
    ''' A column change is reported to ScreenSQL when the local database is enabled. The search is
    ''' then re-run so the rows follow the new layout.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        If gblnLDBAll OrElse gblnLDBSelf Then
            mobjTradeScreen.ColumnSettingChanged()
        End If
        Me.FindTrades()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Removes the form from the popup-switching collection, except while the whole MDI window is
    ''' closing.
    ''' </summary>
    Private Sub frmInstitutionalClients_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        Try
            If gblnMDIClosing = False Then
                If gfrmSwitchPopupWinColl.Contains(Me) Then
                    gfrmSwitchPopupWinColl.Remove(Me)
                End If
            End If
            mblnDockpnlstate = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Pairs with the AddHandler in Load, so the MDI event never reaches a closed form.
    ''' </summary>
    Private Sub frmInstitutionalClients_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        RemoveHandler gfrmMDIMain.RefreshTradeBookAfterPartialDownload, AddressOf Me.HandleTradeBookRefreshAfterPartialDownload
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Me.ctlInheritedList.SaveToTextFile(False)
    End Sub
    ''' <summary>
    ''' Fetches the user's details and returns True only when the USFlags value has the bit given by
    ''' the mask set. A failed status is logged and gives False, and so do blank or non-positive
    ''' flags.
    ''' </summary>
    Private Function CheckAuthorityOfUser() As Boolean
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lstrNameParams(3) As String
        Dim lstrValueParams(3) As String
        Dim lstrResults As String
        lstrNameParams(0) = Constants.UserBean.f_Id
        lstrValueParams(0) = gobjUtilityLoginDetails.UserId
        lstrResults = GetDataFromServer(Constants.UserConstants.SERVLET_GET_USER_DETAILS, lstrNameParams, lstrValueParams, False, Nothing, False, "")
        lobjRecordHelper = New RecordSplitter.RecordHelper(lstrResults)
        If lobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            Dim lstrUserFlags As String
            lstrUserFlags = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, "USFlags")
            If lstrUserFlags Is Nothing OrElse lstrUserFlags.Trim.Length <= 0 OrElse lstrUserFlags <= 0 Then
                Return False
            Else
                If ((CLng(lstrUserFlags) And 536870912L) = 536870912L) Then
                    Return True
                Else
                    Return False
                End If
            End If
        Else
            Logger.WriteLog("There was some error while fetching user's detail at the time of Trade Modification")
            Return False
        End If

    End Function

    ''' <summary>
    ''' Copies the order number of the first selected row. The Ord. No column must be among the
    ''' displayed columns, otherwise the user is told to add it.
    ''' </summary>
    Public Sub CopyOrderNumerInClipBoard()
        Dim lintOrderNumberColumn As Integer = -1
        If Me.ctlInheritedList.SelectedItems.Count > 0 Then
            lintOrderNumberColumn = Me.ctlInheritedList.GetColumnIndex("Ord. No")
            If lintOrderNumberColumn > -1 Then
                Dim lstrOrderNo As String = Me.ctlInheritedList.SelectedItems(0).SubItems(lintOrderNumberColumn).Text
                If lstrOrderNo IsNot Nothing AndAlso lstrOrderNo.Trim.Length > 0 Then
                    Clipboard.SetDataObject(lstrOrderNo)
                End If
            Else
                MessageBox_Show(Me, " Please select OrderNumber Column from Select Column Option.", gstrMyTitle, " Order Number Column ", MessageBoxIcon.Information)
            End If
        Else
            MessageBox_Show(Me, " Please select a Trade Record. ", gstrMyTitle, " No record Selected.", MessageBoxIcon.Information)
        End If
    End Sub
    ''' <summary>
    ''' Copies the text of the first cell of the first selected row, which is taken as the trade
    ''' number.
    ''' </summary>
    Public Sub CopyTradeNumerInClipBoard()
        Dim lintTradeNumberColumn As Integer = -1
        If Me.ctlInheritedList.SelectedItems.Count > 0 Then
            lintTradeNumberColumn = 0
            Dim lstrtrdNo As String = Me.ctlInheritedList.SelectedItems(0).SubItems(lintTradeNumberColumn).Text
            If lstrtrdNo IsNot Nothing AndAlso lstrtrdNo.Trim.Length > 0 Then
                Clipboard.SetDataObject(lstrtrdNo)
            End If
        Else
            MessageBox_Show(Me, " Please select a Trade Record. ", gstrMyTitle, " No record Selected.", MessageBoxIcon.Information)
        End If
    End Sub
    ''' <summary>
    ''' Only the Find button is toggled, and AreButtonsDiabled reports its state.
    ''' </summary>
    Private Sub EnabledDisableButton(ByVal pblnEnabled As Boolean)
        CheckForIllegalCrossThreadCalls = False
        Me.cmdFind.Enabled = pblnEnabled
    End Sub

    Public Sub RefreshControls()
        ctlSearchControl.RefreshControls()
    End Sub

    Private Function AreButtonsDiabled() As Boolean
        If cmdFind.Enabled = False Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Each slot here matches the TradeList ordinal of the same item. Slots 22 to 26 are never
    ''' named.
    ''' </summary>
    Private Sub SetNameParameters()

        mstrNameParameters(0) = Constants.SearchConstants.PARAMEXCHANGE
        mstrNameParameters(1) = Constants.SearchConstants.PARAMSEGMENT
        mstrNameParameters(14) = Constants.SearchConstants.PARAMTOKEN
        mstrNameParameters(2) = Constants.SearchConstants.PARAMSYMBOL
        mstrNameParameters(4) = Constants.SearchConstants.PARAMSERIES
        mstrNameParameters(3) = Constants.SearchConstants.PARAMMARKET
        mstrNameParameters(5) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
        mstrNameParameters(6) = Constants.SearchConstants.PARAMOPTIONTYPE
        mstrNameParameters(7) = Constants.SearchConstants.PARAMUSER
        mstrNameParameters(8) = Constants.SearchConstants.PARAMACCOUNT
        mstrNameParameters(9) = Constants.SearchConstants.PARAMINTRADAY
        mstrNameParameters(10) = Constants.SearchConstants.PARAMBUYSELLINDICATOR
        mstrNameParameters(11) = Constants.SearchConstants.PARAMGROUP
        mstrNameParameters(12) = Constants.TradeBean.f_BookType
        mstrNameParameters(13) = Constants.SearchConstants.PARAMAGGREGATE
        mstrNameParameters(15) = Constants.SearchConstants.PARAMEXPIRYDATE
        mstrNameParameters(16) = Constants.SearchConstants.PARAMORDERNUMBER
        mstrNameParameters(17) = Constants.TradeBean.f_Number
        mstrNameParameters(18) = Constants.SearchConstants.PARAMTRADETIME
        mstrNameParameters(19) = "ToTradeTime"
        mstrNameParameters(20) = "PERMISSION"
        mstrNameParameters(21) = "MEMBERTYPE"

    End Sub
    ''' <summary>
    ''' With a trade number, user id, exchange, token and order number come from the arguments.
    ''' Otherwise they come from the account, exchange and order-number fields, and the token is
    ''' blank. Each time limit is sent only when its picker is checked, as long-time text.
    ''' </summary>
    Private Sub SetValueParametersFromControl(Optional ByVal pstrTrNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNum As String = "")
        If pstrTrNum.Length > 0 Then
            SetTradeBookValues(pstrUsId.Trim, pstrExch.Trim, Me.ctlSearchControl.SelectedMarketId, Me.ctlSearchControl.SelectedSegmentId, pstrToken, Me.ctlSearchControl.SelectedSymbol, Me.ctlSearchControl.SelectedSeries, Me.ctlSearchControl.SelectedInstrumentName, "", "", Me.ctlSearchControl.SelectedOptionType, Me.ctlSearchControl.SelectedBuySell, Me.ctlSearchControl.SelectDay, Me.ctlSearchControl.SelectedGroup, Me.mStrBookType(cboBookType.SelectedIndex, 0), Me.ctlSearchControl.SelectedAggregate, Nothing, Me.ctlSearchControl.SelectedLongExpiryDate, pstrTrdOrdNum, pstrTrNum.Trim, CStr(IIf(dtpTradeTime.Checked, dtpTradeTime.Value.ToLongTimeString, "")), CStr(IIf(dtpToTradeTime.Checked, dtpToTradeTime.Value.ToLongTimeString, "")))
        Else
            SetTradeBookValues(Me.ctlSearchControl.SelectedAccount, Me.ctlSearchControl.SelectedExchangeId, Me.ctlSearchControl.SelectedMarketId, Me.ctlSearchControl.SelectedSegmentId, "", Me.ctlSearchControl.SelectedSymbol, Me.ctlSearchControl.SelectedSeries, Me.ctlSearchControl.SelectedInstrumentName, "", "", Me.ctlSearchControl.SelectedOptionType, Me.ctlSearchControl.SelectedBuySell, Me.ctlSearchControl.SelectDay, Me.ctlSearchControl.SelectedGroup, Me.mStrBookType(cboBookType.SelectedIndex, 0), Me.ctlSearchControl.SelectedAggregate, Nothing, Me.ctlSearchControl.SelectedLongExpiryDate, Me.txtOrderNumber.Text, "", CStr(IIf(dtpTradeTime.Checked, dtpTradeTime.Value.ToLongTimeString, "")), CStr(IIf(dtpToTradeTime.Checked, dtpToTradeTime.Value.ToLongTimeString, "")))
        End If
        mstrValueParameters(7) = gobjUtilityLoginDetails.UserId
    End Sub
    ''' <summary>
    ''' Saves the filter values from the search control, not from the arguments, then blanks all 27
    ''' value slots and refills them. Group defaults to "Y" and Aggregate to "N". With the local
    ''' database, slot 8 gets the user's own id when there are no sub-users, otherwise an id looked
    ''' up from the back-office id. Without it, slot 8 gets the back-office id. The permission combo
    ''' text becomes P, A or R, and any other text leaves slot 20 blank.
    ''' </summary>
    Private Sub SetTradeBookValues(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String, ByVal pstrLongExpiryDate As String, ByVal pstrOrderNumber As String, ByVal pstrTrNumber As String, ByVal pstrTradeTime As String, ByVal pstrToTradeTime As String)
        mstrFilterParam(0) = Me.ctlSearchControl.selectedExchange
        mstrFilterParam(1) = Me.ctlSearchControl.SelectedAccount
        mstrFilterParam(2) = Me.ctlSearchControl.SelectedSymbol
        mstrFilterParam(3) = Me.ctlSearchControl.SelectedDisplayExpiryDate

        For lintI As Integer = 0 To mstrValueParameters.Length - 1
            mstrValueParameters(lintI) = ""
        Next
        If pstrGroup Is Nothing OrElse pstrGroup.Trim.Length = 0 Then
            pstrGroup = "Y"
        End If
        If pstrAggregate Is Nothing OrElse pstrAggregate.Trim.Length = 0 Then
            pstrAggregate = "N"
        End If
        If mstrValueParameters(0) IsNot Nothing Then
            If mstrValueParameters(0).Length = 0 Then mstrValueParameters(0) = pstrExchangeId
        Else
            mstrValueParameters(0) = pstrExchangeId
        End If
        mstrValueParameters(1) = pstrSegmentId
        mstrValueParameters(14) = pstrToken
        mstrValueParameters(2) = pstrSymbol
        mstrValueParameters(4) = pstrSeries
        mstrValueParameters(3) = pstrMarketId
        mstrValueParameters(5) = pstrInstrumentType
        mstrValueParameters(6) = pstrOptionType
        mstrValueParameters(9) = pstrIntraDay
        mstrValueParameters(10) = pstrBuySellIndicator
        mstrValueParameters(11) = pstrGroup
        mstrValueParameters(12) = pstrBookType
        mstrValueParameters(13) = pstrAggregate
        mstrValueParameters(7) = gobjUtilityLoginDetails.UserId
        If (gblnLDBSelf OrElse gblnLDBAll) Then
            If pstrBackOfficeId IsNot Nothing AndAlso pstrBackOfficeId.Trim.Length > 0 Then
                If gobjUtilityLoginDetails.HasSubUsers = False Then
                    mstrValueParameters(8) = gobjUtilityLoginDetails.UserId
                Else
                    mstrValueParameters(8) = LDB.User.GetUserId(pstrBackOfficeId)
                End If
            End If
        Else
            If mstrValueParameters(8) IsNot Nothing Then
                If mstrValueParameters(8).Length = 0 Then mstrValueParameters(8) = pstrBackOfficeId
            Else
                mstrValueParameters(8) = pstrBackOfficeId
            End If
        End If
        ' A long expiry of 0 means no expiry, and slot 15 stays blank.
        If pstrLongExpiryDate <> 0 Then
            mstrValueParameters(15) = pstrLongExpiryDate
        End If
        mstrValueParameters(16) = pstrOrderNumber
        mstrValueParameters(17) = pstrTrNumber

        mstrValueParameters(18) = pstrTradeTime
        mstrValueParameters(19) = pstrToTradeTime

        If cboPermission.Text.Trim = "Pending Approval" Then
            mstrValueParameters(20) = "P"
        ElseIf cboPermission.Text.Trim = "Approved" Then
            mstrValueParameters(20) = "A"
        ElseIf cboPermission.Text.Trim = "Rejected" Then
            mstrValueParameters(20) = "R"
        End If
        mstrValueParameters(21) = gstrExchLimitMemType
    End Sub

    ''' <summary>
    ''' Opens the book for identifiers passed from elsewhere. A value of "0" selects ALL for
    ''' exchange, market and segment, and other ids are turned into display names. A blank account
    ''' falls back to the account prefix. A given account is read back from the control after being
    ''' set. Both time pickers are cleared, the arrays are filled directly, and FindTrades(False,
    ''' False) then searches without re-reading the control.
    ''' </summary>
    Public Sub OpenTradeBook(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String)

        SetSymbol = pstrSymbol
        SetSeries = pstrSeries


        If pstrExchangeId = "0" Then
            Me.ctlSearchControl.selectedExchange = "ALL"
        Else
            Me.ctlSearchControl.selectedExchange = gobjUtilityEMS.GetExchangeString(pstrExchangeId)
        End If

        If pstrMarketId = "0" Then
            Me.ctlSearchControl.selectedMarket = "ALL"
        Else
            Me.ctlSearchControl.selectedMarket = gobjUtilityEMS.GetMarketString(pstrMarketId)
        End If

        If pstrSegmentId = "0" Then
            Me.ctlSearchControl.selectedSegment = "ALL"
        Else
            Me.ctlSearchControl.selectedSegment = gobjUtilityEMS.GetSegmentString(pstrSegmentId)
        End If

        Me.ctlSearchControl.SelectedSymbol = pstrSymbol
        Me.ctlSearchControl.SelectedDisplayExpiryDate = pstrExpiryDate
        Me.ctlSearchControl.LoginDetails = gobjUtilityLoginDetails

        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
            pstrBackOfficeId = ""
        End If
        Me.ctlSearchControl.SelectedAccount = pstrBackOfficeId
        If pstrBackOfficeId.Trim.Length = 0 Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                Me.ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        Else
            pstrBackOfficeId = Me.ctlSearchControl.SelectedAccount
        End If

        dtpToTradeTime.Checked = False
        dtpTradeTime.Checked = False
        'Added for Single Trades Search Panel to work end of day
        SetTradeBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, pstrExpiryDate, pstrStrikePrice, pstrOptionType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, Me.ctlSearchControl.SelectedLongExpiryDate, Nothing, "", "", "")
        Me.FindTrades(False, False)
    End Sub

    ''' <summary>
    ''' The MDI event may be raised off the form's thread. BeginInvoke queues the refresh on the
    ''' form's thread and returns without waiting.
    ''' </summary>
    Private Sub HandleTradeBookRefreshAfterPartialDownload()
        Try
            Dim lobjDele As RefreshBook = AddressOf RefreshTradeBook
            Me.BeginInvoke(lobjDele)
        Catch ex As Exception
            Logger.WriteLog("Error in HandleTradeBookRefreshAfterPartialDownload " & ex.Message)
            Logger.WriteLog("Error in HandleTradeBookRefreshAfterPartialDownload " & ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Runs a full default search, which re-reads the control and applies the account prefix.
    ''' </summary>
    Private Sub RefreshTradeBook()

        Me.FindTrades()

    End Sub
    ''' <summary>
    ''' Opens the book unfiltered: exchange, market and segment are all "0", so they show as ALL,
    ''' and everything else is blank.
    ''' </summary>
    Private Sub OpenTradeBook(ByVal pobjEvents As KeyEventArgs)
        OpenTradeBook("", "0", "0", "0", "", "", "", "", "", "", "", "", "", "", "", "", "")
    End Sub

    ''' <summary>
    ''' Answers key-map requests from other forms using the selected row. Each requested name is
    ''' first resolved through the base key map to an actual column, and a name without a mapping
    ''' returns Nothing. The cases are matched against pstrName upper-cased, so KEY, TOTALVALUE and
    ''' TOTALQTY match only if those constants are themselves upper case. Exceptions are logged and
    ''' return Nothing.
    ''' </summary>
    Public Overloads Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Dim lblnKeyMapFound As Boolean
        Dim lstrKeyMapName As String = ""
        Dim lobjFieldNameMap As FormColumnMap
        Dim lstrExchangeId As String
        Dim lstrMarketId As String
        Dim lstrSegmentId As String
        Dim lstrToken As String
        Dim lstrKey As String
        Dim lstrExchange As String
        Dim lstrMarket As String
        Dim lintColIndex As Integer
        GetValue = Nothing
        lblnKeyMapFound = False

        Try
            If pstrName IsNot Nothing AndAlso pstrName.Trim.Length > 0 Then

                If (gobjKeyMapController IsNot Nothing) Then
                    lobjFieldNameMap = MyBase.GetValue(pstrName, "")
                    If lobjFieldNameMap IsNot Nothing Then
                        lstrKeyMapName = lobjFieldNameMap.ActualColumnName
                        lblnKeyMapFound = True
                    End If
                End If
                If lblnKeyMapFound Then
                    Select Case pstrName.Trim.ToUpper
                        Case KeyMapConstants.EXCHANGE.ToUpper
                            lstrExchangeId = ctlInheritedList.GetSelectedValue(lstrKeyMapName)
                            GetValue = gobjUtilityEMS.GetExchangeId(lstrExchangeId)
                            Exit Function
                        ' The column mapped to MARKET is read as a segment name and turned into a
                        ' segment id. The market id is then derived from that segment id and the
                        ' row's Inst Type.
                        Case KeyMapConstants.MARKET.ToUpper
                            lstrSegmentId = ctlInheritedList.GetSelectedValue(lstrKeyMapName)
                            lstrSegmentId = gobjUtilityEMS.GetSegmentId(lstrSegmentId)
                            If lstrSegmentId IsNot Nothing AndAlso lstrSegmentId.Trim.Length > 0 Then
                                Dim lstrInstrumentType As String
                                lstrInstrumentType = ctlInheritedList.GetSelectedValue("Inst Type")
                                GetValue = CStr(gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(lstrSegmentId, lstrInstrumentType))
                            End If
                            Exit Function
                        Case KeyMapConstants.SEGMENT.ToUpper
                            lstrMarketId = ctlInheritedList.GetSelectedValue(lstrKeyMapName)
                            GetValue = gobjUtilityEMS.GetSegmentId(lstrMarketId)
                            Exit Function
                        Case KeyMapConstants.TOKEN.ToUpper
                            lstrToken = ctlInheritedList.GetSelectedValue(lstrKeyMapName)
                            GetValue = lstrToken
                            Exit Function
                        Case KeyMapConstants.KEY
                            ' Each part comes from a recursive GetValue call. The key, in the form
                            ' token^exchange^market, is returned only when all three are
                            ' non-blank.
                            lstrToken = CStr(GetValue(KeyMapConstants.TOKEN))
                            lstrExchange = CStr(GetValue(KeyMapConstants.EXCHANGE))
                            lstrMarket = CStr(GetValue(KeyMapConstants.MARKET))
                            If lstrToken IsNot Nothing AndAlso lstrToken.Trim.Length > 0 AndAlso lstrExchange IsNot Nothing AndAlso lstrExchange.Trim.Length > 0 AndAlso lstrMarket IsNot Nothing AndAlso lstrMarket.Trim.Length > 0 Then
                                GetValue = lstrToken & "^" & lstrExchange & "^" & lstrMarket
                            End If
                            Exit Function
                        ' Totals are read from the last row. An empty list gives 0, and a missing
                        ' column gives "".
                        Case KeyMapConstants.TOTALVALUE
                            GetValue = 0
                            If ctlInheritedList.Items.Count > 0 Then
                                lintColIndex = ctlInheritedList.GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.TOTALVALUE, ""), FormColumnMap).ActualColumnName)
                                If lintColIndex >= 0 Then
                                    GetValue = ctlInheritedList.Items(ctlInheritedList.Items.Count - 1).SubItems(lintColIndex).Text
                                Else
                                    GetValue = ""
                                End If
                            End If
                        Case KeyMapConstants.TOTALQTY
                            GetValue = 0

                            If ctlInheritedList.Items.Count > 0 Then
                                lintColIndex = ctlInheritedList.GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.TOTALQTY, ""), FormColumnMap).ActualColumnName)
                                If lintColIndex >= 0 Then
                                    GetValue = ctlInheritedList.Items(ctlInheritedList.Items.Count - 1).SubItems(lintColIndex).Text
                                Else
                                    GetValue = ""
                                End If
                            End If

                        Case Else
                            GetValue = ctlInheritedList.GetSelectedValue(lstrKeyMapName)
                    End Select
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmInstitutionalClients.GetValue : " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' When the global flag is set, the account is blanked every time the form is activated.
    ''' </summary>
    Private Sub frmInstitutionalClients_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If gblnSetBlankBankOfficeId Then Me.ctlSearchControl.SelectedAccount = ""
        ctlInheritedList.Focus()

    End Sub

    ''' <summary>
    ''' Builds a scrip collection from the selected rows and opens a temporary market watch only
    ''' when at least one scrip was resolved.
    ''' </summary>
    Private Sub OpenMarketWatch()
        If Me.ctlInheritedList.Items.Count > 0 Then
            Me.PopulateScripColl()
            If mobjScripColl IsNot Nothing AndAlso mobjScripColl.Count > 0 Then
                mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                mobjTempMW = New TemporaryMW("Trades", mobjSearchEventArg, "Default", False, False, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the exchange, market and token columns of the selected rows and converts the names to
    ''' ids. Each distinct token^exchange^market key is added once. For example, two trades with
    ''' token 500, exchange 1 and market 2 both give 500^1^2 and add a single scrip. A missing
    ''' column gives Nothing in the first element, and the user is asked to add the column.
    ''' </summary>
    Private Sub PopulateScripColl()
        Dim exchanges() As String
        Dim segments() As String
        Dim instrumentTypes() As String
        Dim marketlot As Integer
        Dim tokens() As String
        Dim exch As String
        Dim seg As String
        Dim selranex As String
        Dim token As String

        Dim key As String
        Dim keySet As ArrayList

        keySet = New ArrayList
        exchanges = Me.ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.EXCHANGE, ""), FormColumnMap).ActualColumnName)
        segments = Me.ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.MARKET, ""), FormColumnMap).ActualColumnName)
        tokens = Me.ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.TOKEN, ""), FormColumnMap).ActualColumnName)

        Dim lobjScrip As Utilities.IScript

        mobjScripColl = New Utilities.ScriptCollection
        If exchanges(0) Is Nothing OrElse segments(0) Is Nothing OrElse tokens(0) Is Nothing Then
            MessageBox_Show(Me, "Please select Exchange,Segment and Token Columns from the SelectColumn option.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Exit Sub
        End If
        For lintI As Integer = 0 To exchanges.Length - 1
            If exchanges(lintI).Trim.Length > 0 AndAlso segments(lintI).Trim.Length > 0 AndAlso tokens(lintI).Trim.Length > 0 Then
                exch = gobjUtilityEMS.GetExchangeId(exchanges(lintI).Trim)
                selranex = gobjUtilityEMS.GetMarketId(segments(lintI).Trim)
                token = tokens(lintI).Trim
                key = token & "^" & exch & "^" & selranex
                ' The "token^exch^selranex" key keeps each scrip once, even when several trades share
                ' it.
                If Not keySet.Contains(key) Then
                    keySet.Add(key)
                    lobjScrip = gobjUtilityScript.GetScript(CType(exch, Integer), CLng(token), CType(selranex, Integer))
                    If lobjScrip IsNot Nothing Then
                        mobjScripColl.Add(lobjScrip)
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Escape closes the form, or only switches windows when books are frozen, and it does so only
    ''' when no multi-form owner is set. Delete passes the first test but does nothing, so it never
    ''' reaches the MDI handler. Ctrl+Tab switches popups, F5 toggles the search panel, and every
    ''' other key is forwarded to the MDI window.
    ''' </summary>
    Private Sub frmInstitutionalClients_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape AndAlso SetMultiFrmOnwer Is Nothing Then
                If gblnFeezeKeyBooks = False Then
                    Me.Close()
                    ShiftBetweenPopupWindowsOnEscape(True)
                Else
                    ShiftBetweenPopupWindows(True)
                End If
            End If
        ElseIf e.Control AndAlso (e.KeyCode = Keys.Tab) Then
            ShiftBetweenPopupWindows(True)
        ElseIf e.KeyCode = Keys.F5 Then
            ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
            If (mblnDockpnlstate) Then
                ctlSearchControl.setFocusOnExchange()

            Else
                Me.Activate()
            End If
        Else
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If

    End Sub

    Private Sub frmInstitutionalClients_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ctlInheritedList.Focus()
    End Sub

    ''' <summary>
    ''' Opens the position-transfer dialog for the buy side as a modal dialog. The sell button below
    ''' does the same with the sell constant.
    ''' </summary>
    Private Sub btnTransferBuyPosition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransferBuyPosition.Click
        Dim lobjFrmTransferInstitutionalPosition As frmTransferInstitutionalPosition
        lobjFrmTransferInstitutionalPosition = New frmTransferInstitutionalPosition(Constants.General.BUY_VALUE)
        lobjFrmTransferInstitutionalPosition.ShowDialog()

    End Sub

    Private Sub btnTransferSellPosition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransferSellPosition.Click
        Dim lobjFrmTransferInstitutionalPosition As frmTransferInstitutionalPosition
        lobjFrmTransferInstitutionalPosition = New frmTransferInstitutionalPosition(Constants.General.SELL_VALUE)
        lobjFrmTransferInstitutionalPosition.ShowDialog()
    End Sub

    ''' <summary>
    ''' Joins the first cell of each checked row with commas, so "T1" and "T2" become "T1,T2", and
    ''' posts it with ActionType "A". The final comma is removed safely because at least one row is
    ''' checked. A nonzero status shows the server message. The list is not reloaded here, and the
    ''' cursor, button and reason are reset afterwards.
    ''' </summary>
    Private Sub btnAllowTrade_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAllowTrade.Click
        Me.Cursor = Cursors.WaitCursor
        Dim lintCount As Integer
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lstrNameParameters(5) As String
        Dim lstrValueParameters(5) As String
        Dim lstrUserDetailsResult As String
        Dim lstrTrdIds As StringBuilder
        Try

            If Me.ctlInheritedList.CheckedItems.Count = 0 Then
                MessageBox_Show(Me, "Please select a trade for Approval", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Me.Cursor = Cursors.Default

                Exit Sub
            End If

            lstrTrdIds = New StringBuilder

            EnabledDisableButton(False)
            For lintCount = 0 To (Me.ctlInheritedList.CheckedItems.Count - 1)
                lstrTrdIds.Append(Me.ctlInheritedList.CheckedItems(lintCount).SubItems(0).Text.Trim)
                lstrTrdIds.Append(",")
            Next
            lstrTrdIds.Remove(lstrTrdIds.Length - 1, 1)

            lstrNameParameters(0) = Constants.TradeBean.f_Id
            lstrValueParameters(0) = lstrTrdIds.ToString
            lstrNameParameters(1) = "ActionType"
            lstrValueParameters(1) = "A"

            lstrUserDetailsResult = GetDataFromServer("InstTrades_AppRej", lstrNameParameters, lstrValueParameters, False, Nothing, False, "")
            lobjRecordHelper = New RecordSplitter.RecordHelper(lstrUserDetailsResult)

            If CInt(lobjRecordHelper.getField(0, 0)) > 0 Then
                Cursor = Cursors.Default
                MessageBox_Show(Me, lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
            End If


        Catch ex As Exception
            Logger.WriteLog("btnAllowTrade_Click Exception = " & ex.Message)
        End Try

        mintReason = 0
        Me.Cursor = Cursors.Default
        EnabledDisableButton(True)
    End Sub

    ''' <summary>
    ''' Same as approval, with ActionType "R" plus a reason id taken from the modal reason dialog
    ''' through AcceptReason. The handler is removed right after the dialog closes. Without a
    ''' positive reason the user is warned and Exit Try skips the request but still reaches the
    ''' reset below. An empty selection exits before Find is disabled.
    ''' </summary>
    Private Sub btnDisAllowTrade_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDisAllowTrade.Click
        Me.Cursor = Cursors.WaitCursor
        Dim lintCount As Integer
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lstrNameParameters(4) As String
        Dim lstrValueParameters(4) As String
        Dim lstrUserDetailsResult As String
        Dim lstrTrdIds As StringBuilder
        Dim lobjReasonForm As frmInstitutionalReason
        Try


            If Me.ctlInheritedList.CheckedItems.Count = 0 Then
                MessageBox_Show(Me, "Please select a trade for Rejection", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            lstrTrdIds = New StringBuilder

            EnabledDisableButton(False)
            For lintCount = 0 To (Me.ctlInheritedList.CheckedItems.Count - 1)
                lstrTrdIds.Append(Me.ctlInheritedList.CheckedItems(lintCount).SubItems(0).Text.Trim)
                lstrTrdIds.Append(",")
            Next
            lstrTrdIds.Remove(lstrTrdIds.Length - 1, 1)

            lstrNameParameters(0) = Constants.TradeBean.f_Id
            lstrValueParameters(0) = lstrTrdIds.ToString
            lstrNameParameters(1) = "ActionType"
            lstrValueParameters(1) = "R"
            lstrNameParameters(2) = "RejectionId"

            lobjReasonForm = New frmInstitutionalReason
            AddHandler lobjReasonForm.Reason, AddressOf AcceptReason
            lobjReasonForm.ShowDialog()
            RemoveHandler lobjReasonForm.Reason, AddressOf AcceptReason
            If mintReason > 0 Then
                lstrValueParameters(2) = CStr(mintReason)
            Else
                MessageBox_Show(Me, "Mandatory Parameter 'Reason' Missing.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Exit Try
            End If
            lstrUserDetailsResult = GetDataFromServer("InstTrades_AppRej", lstrNameParameters, lstrValueParameters, False, Nothing, False, "")
            lobjRecordHelper = New RecordSplitter.RecordHelper(lstrUserDetailsResult)
            If CInt(lobjRecordHelper.getField(0, 0)) > 0 Then
                Cursor = Cursors.Default
                MessageBox_Show(Me, lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)

            End If

        Catch ex As Exception
            Logger.WriteLog("btnDisAllowTrade_Click Exception = " & ex.Message)

        End Try
        mintReason = 0
        Me.Cursor = Cursors.Default
        EnabledDisableButton(True)
    End Sub
    ''' <summary>
    ''' Stores the reason raised by frmInstitutionalReason for btnDisAllowTrade_Click to read after
    ''' the dialog closes.
    ''' </summary>
    Private Sub AcceptReason(ByVal pintReason As Integer)
        mintReason = pintReason
    End Sub

    ''' <summary>
    ''' The approve and reject buttons appear only for Pending Approval and member type "C". Any
    ''' other choice hides them.
    ''' </summary>
    Private Sub cboPermission_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPermission.SelectedIndexChanged
        If cboPermission.Text = "Pending Approval" Then
            If gstrExchLimitMemType.Trim.ToUpper = "C" Then

                Me.btnAllowTrade.Visible = True
                Me.btnDisAllowTrade.Visible = True
            End If
        Else
            Me.btnAllowTrade.Visible = False
            Me.btnDisAllowTrade.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Asks the server for trade files matching the exchange, market, account, member type and
    ''' permission. After a success status, each "~"-separated part after the first is read as a
    ''' file name, "|", and the file content. Example: "0~a.txt|rows~b.txt|more" prompts twice. A
    ''' part with no "|", or with "|" first, is skipped. Only the first "|" splits the part, so the
    ''' content may contain more pipes.
    ''' </summary>
    Private Sub btnDownloadTrades_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownloadTrades.Click
        Dim lblnDownloadSuccess As Boolean
        Dim larrstrParts() As String
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lobjFile As IO.StreamWriter
        Dim lstrData As String
        Dim lstrLogFilePath As String
        Dim lstrReturn As String
        Dim lintI As Integer
        Dim lstrDownloadedFile As String
        Dim lstrNameParameters(6) As String
        Dim lstrValueParameters(6) As String
        lstrDownloadedFile = ""
        lstrLogFilePath = Application.StartupPath & "\Downloads"
        lstrNameParameters(0) = Constants.SearchConstants.PARAMEXCHANGE
        lstrNameParameters(1) = Constants.SearchConstants.PARAMMARKET
        lstrNameParameters(2) = Constants.SearchConstants.PARAMUSERID
        lstrNameParameters(3) = "MEMBERTYPE"
        lstrNameParameters(4) = "PERMISSION"

        lstrValueParameters(0) = gobjUtilityEMS.GetExchangeId(Me.ctlSearchControl.selectedExchange)
        lstrValueParameters(1) = Me.ctlSearchControl.SelectedMarketId
        lstrValueParameters(2) = gobjUtilityEMS.GetExchangeId(Me.ctlSearchControl.SelectedAccount)
        lstrValueParameters(3) = gstrExchLimitMemType
        If cboPermission.Text.Trim = "Pending Approval" Then
            lstrValueParameters(4) = "P"
        ElseIf cboPermission.Text.Trim = "Approved" Then
            lstrValueParameters(4) = "A"
        ElseIf cboPermission.Text.Trim = "Rejected" Then
            lstrValueParameters(4) = "R"
        End If
        lstrReturn = GetDataFromServer("DownloadInstitutionalTradeFile", lstrNameParameters, lstrValueParameters, False, Nothing, False, "")
        lobjRecordHelper = New RecordSplitter.RecordHelper(lstrReturn)
        If lobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            ' A success reply with no "~" shows no message at all.
            If lstrReturn.IndexOf("~") <> -1 Then
                lstrReturn = lstrReturn.Substring(lstrReturn.IndexOf("~") + 1)
                larrstrParts = lstrReturn.Split("~"c)
                If larrstrParts.Length > 0 Then
                    Dim lstrFileName As String
                    Dim lstrEOF As String
                    For lintI = 0 To larrstrParts.Length - 1
                        lstrFileName = ""
                        lstrData = ""
                        lstrEOF = CType(larrstrParts(lintI).IndexOf("|"), String)
                        If CDbl(lstrEOF) > 0 Then

                            lstrFileName = larrstrParts(lintI).Substring(0, CInt(lstrEOF))
                            If lstrFileName.Trim <> "" Then
                                'File content shd be updated in Save dialog
                                lstrData = larrstrParts(lintI).Substring(CInt(lstrEOF + 1))
                                SaveDownLoadTrade.InitialDirectory = lstrLogFilePath
                                SaveDownLoadTrade.FileName = lstrFileName
                                SaveDownLoadTrade.Filter = "All files (*.*)|*.*"
                                ' The save dialog starts in the Downloads folder under the startup
                                ' path with the suggested name. Cancelling skips that file only.
                                If (SaveDownLoadTrade.ShowDialog() = Windows.Forms.DialogResult.OK) Then

                                    If lstrData IsNot Nothing AndAlso lstrData.Trim <> "" Then
                                        Try
                                            lobjFile = New IO.StreamWriter(SaveDownLoadTrade.FileName)
                                            Try
                                                lobjFile.WriteLine(lstrData)
                                                lobjFile.Flush()
                                            Finally
                                                ' The Finally closes the writer even if writing
                                                ' fails. The outer Catch then logs the error, and
                                                ' that file is not counted as downloaded.
                                                lobjFile.Close()
                                            End Try
                                            lobjFile = Nothing
                                            lblnDownloadSuccess = True
                                            lstrDownloadedFile = lstrDownloadedFile & SaveDownLoadTrade.FileName & vbCrLf
                                        Catch ex As Exception
                                            Logger.WriteLog("Error in btnDownloadTrades_Click " & ex.Message)
                                        End Try
                                    End If
                                End If
                            End If

                        End If
                    Next
                End If

                ' One message lists every file saved. It appears if any save succeeded, otherwise
                ' a failure notice is shown.
                If lblnDownloadSuccess Then
                    MessageBox_Show(Me, "Downloaded the follwing Trade file/files : " + vbCrLf + lstrDownloadedFile, gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Else
                    MessageBox_Show(Me, "Unable to Download data for selected parameters", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                End If
            End If
        Else
            MessageBox_Show(Me, lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
        End If
    End Sub
End Class
