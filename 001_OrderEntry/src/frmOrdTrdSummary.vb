' Shows a summary list of orders and trades, filtered by the exchange, market, segment, symbol,
' account and other values chosen in ctlSearchControl. A search fills two parallel arrays: the
' names once on Load, and the values through SetOrderBookValues. When
' modMDI.FetchFromLocalDatabase is false, the arrays are posted to the order trade summary URL and
' RefreshForm later loads the reply into ctlInheritedList. Otherwise the same values become a SQL
' WHERE clause, and a ScreenSQL object reads the local transaction database with it. Both paths
' end in GetLablelNSetFocus, which writes the order count and quantity totals to the status strip.
' Closing only hides the form, so its fields and the lazily created ScreenSQL object survive
' between openings.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Text
Imports System.Threading
Imports RecordSplitter
Imports Constants
Imports LDB

Imports HTTPRequestHelper.HTTPHelper
Imports InheritedList.LocalDb.ScreenSQL

Public Class frmOrdTrdSummary
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Parallel arrays of 23 slots, indexed by OrderList. Slots 0 to 17 get names in
    ''' SetNameParameters, and slot i of the value array goes with slot i of the name array when
    ''' both are sent to the server.
    ''' </summary>
    Private mstrNameParameters(22) As String
    Private mstrValueParameters(22) As String
    ''' <summary>
    ''' Created on the first local-database listing and then reused. It also serves the
    ''' column-setting refresh in onColoPositonsChanged.
    ''' </summary>
    Private mobjOrdTrdScreen As InheritedList.LocalDb.ScreenSQL
    ''' <summary>
    ''' Passed to ShowHideSearchPnl on Load and on F5. It is reset to False when the form hides on
    ''' close, and the F5 handler reads it to choose where focus goes.
    ''' </summary>
    Private mblnDockpnlstate As Boolean
    ''' <summary>
    ''' Set at the end of Load. RefreshForm drops any server reply that arrives before then.
    ''' </summary>
    Private mblnLoadComplete As Boolean

#Region " Enumerations "
    ''' <summary>
    ''' Each member is an index into both parameter arrays, so the numbers must stay unique and
    ''' below 23. Nothing in this form uses SIZE as an index.
    ''' </summary>
    Enum OrderList
        Exchange = 0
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
        Status = 14
        Token = 15
        ExpiryDate = 16
        OrderNumber = 17
        SIZE = 18
    End Enum
#End Region


    ''' <summary>
    ''' Write-only setter that also makes the symbol field visible on the search control. SetSeries
    ''' and SetInstrumentName follow the same pattern for their own fields.
    ''' </summary>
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

    ''' <summary>
    ''' Returns the requested name unchanged. It does not look anything up on the form.
    ''' </summary>
    Public Overloads Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue

        Return pstrName

    End Function

    ''' <summary>
    ''' The key event is not read. The form opens with every id set to "0", which the overload below
    ''' turns into "ALL" for exchange, market and segment, and with every text filter blank.
    ''' </summary>
    Public Overloads Sub OpenOrdTrdSummary(ByVal pobjEvents As KeyEventArgs)
        OpenOrderTradeSummary("", "0", "0", "0", _
                              "", "", "", _
                              "", "", "", _
                              "", "", "")
    End Sub

    ''' <summary>
    ''' Copies the caller's filters into the search control and the value array, shows the form,
    ''' then lists using those stored values instead of re-reading the control.
    ''' </summary>
    Public Overloads Sub OpenOrderTradeSummary(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, _
                                                ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, _
                                                ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, _
                                                ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String)

        Me.SetSymbol = pstrSymbol
        Me.SetSeries = pstrSeries
        ' Id "0" stands for no filter and is shown as "ALL". Any other id is converted to its
        ' display string by gobjUtilityEMS.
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
        ctlSearchControl.SelectedDisplayExpiryDate = pstrExpiryDate
        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails

        ' Turns Nothing into "" so the Trim calls below cannot fail on a null reference.
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
            pstrBackOfficeId = ""
        End If

        ctlSearchControl.SelectedAccount = pstrBackOfficeId
        ' A blank account falls back to the login account prefix, but only in the control:
        ' pstrBackOfficeId stays "". For a given account, the value is read back from the control
        ' so the stored filter matches what the control accepted.
        If pstrBackOfficeId.Trim.Length = 0 Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        Else
            pstrBackOfficeId = ctlSearchControl.SelectedAccount
        End If

        ' Token, strike price and the other ids come from the caller. Group and aggregate are
        ' passed blank, so SetOrderBookValues defaults them to "Y" and "N". The expiry filter uses
        ' the control's long expiry date.
        SetOrderBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, _
                   pstrToken, pstrSymbol, pstrSeries, _
                   pstrInstrumentType, pstrExpiryDate, pstrStrikePrice, _
                   pstrOptionType, pstrBuySellIndicator, pstrIntraDay, "", "", "", "", CStr(ctlSearchControl.SelectedLongExpiryDate), Nothing)

        ' On the first show, setting Visible raises Load. Load fills the name array and sets
        ' mblnLoadComplete before the listing below runs.
        Me.Visible = True
        Me.Invalidate()

        ' False keeps the values just stored instead of replacing them from the control. True
        ' still lets SetPrefix put the login prefix into the account box.
        ListOrdTrdSummary(False, True)
    End Sub

    ''' <summary>
    ''' Loads the optional header image, makes Enter trigger cmdFind, and registers the screen id
    ''' and local-database flag with the list. Then it builds the docked search panel and fills the
    ''' parameter names.
    ''' </summary>
    Private Sub frmOrdTrdSummary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If System.IO.File.Exists(Application.StartupPath & "\ColumnHeader.gif") Then
            plnSearchControlExtraControls.BackgroundImage = New Bitmap(Application.StartupPath & "\ColumnHeader.gif")
        End If

        Me.AcceptButton = cmdFind
        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
        ctlInheritedList.ScreenId = CStr(Constants.ScreenConstants.SCREEN_ORDER_TRADE_SUMMARY)
        ctlInheritedList.FetchNSaveToLDB = modMDI.FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId)

        ShowDockableMsgPnl(Me, pnlSearch, "Order Trade Summary.", 3, pnlSearchResult, dockmanger)
        ' Set before the panel is shown, so replies that arrive from this point on are processed
        ' by RefreshForm.
        mblnLoadComplete = True
        ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
        SetNameParameters()

        ' After a column is resized or moved, the list is rebuilt so the data follows the new
        ' layout.
        AddHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf onColoPositonsChanged
    End Sub

    ''' <summary>
    ''' Tells ScreenSQL about the column change only when a local-database mode flag is on. It then
    ''' lists again, reading the current search control values.
    ''' </summary>
    Private Sub onColoPositonsChanged()

        If gblnLDBAll OrElse gblnLDBSelf Then
            mobjOrdTrdScreen.ColumnSettingChanged()
        End If
        ListOrdTrdSummary(True, True)

    End Sub

    ''' <summary>
    ''' Fills every OrderList index from 0 to 17 with the parameter name the server expects.
    ''' BookType and Status use OrderBean field names instead of SearchConstants.
    ''' </summary>
    Private Sub SetNameParameters()

        mstrNameParameters(OrderList.Exchange) = SearchConstants.PARAMEXCHANGE
        mstrNameParameters(OrderList.Segment) = SearchConstants.PARAMSEGMENT
        mstrNameParameters(OrderList.Symbol) = SearchConstants.PARAMSYMBOL
        mstrNameParameters(OrderList.Token) = SearchConstants.PARAMTOKEN
        mstrNameParameters(OrderList.Market) = SearchConstants.PARAMMARKET
        mstrNameParameters(OrderList.Series) = SearchConstants.PARAMSERIES
        mstrNameParameters(OrderList.InstrumentType) = SearchConstants.PARAMINSTRUMENTTYPE
        mstrNameParameters(OrderList.OptionType) = SearchConstants.PARAMOPTIONTYPE
        mstrNameParameters(OrderList.User) = SearchConstants.PARAMUSER
        mstrNameParameters(OrderList.Account) = SearchConstants.PARAMACCOUNT
        mstrNameParameters(OrderList.IntraDay) = SearchConstants.PARAMINTRADAY
        mstrNameParameters(OrderList.BuySellIndicator) = SearchConstants.PARAMBUYSELLINDICATOR
        mstrNameParameters(OrderList.Group) = SearchConstants.PARAMGROUP
        mstrNameParameters(OrderList.BookType) = OrderBean.f_BookType
        mstrNameParameters(OrderList.Aggregate) = SearchConstants.PARAMAGGREGATE
        mstrNameParameters(OrderList.Status) = OrderBean.f_Status
        mstrNameParameters(OrderList.ExpiryDate) = SearchConstants.PARAMEXPIRYDATE
        mstrNameParameters(OrderList.OrderNumber) = SearchConstants.PARAMORDERNUMBER

    End Sub

    ''' <summary>
    ''' Clears the count and pending-quantity labels before a new search. The executed-quantity
    ''' label keeps its old text until GetLablelNSetFocus writes it again.
    ''' </summary>
    Private Sub ClearStatusStrip()

        sbpPendingQty.Text = ""
        sbarTotal.Text = ""

    End Sub

    ''' <summary>
    ''' Entry point for every search: the Find button, a column change and an external open all end
    ''' here.
    ''' </summary>
    Public Sub ListOrdTrdSummary(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True)


        Dim lstrBackOfficeId As String
        Dim lstrWhere As String

        ' Runs before the account is read below. When the login prefix is non-empty, any account
        ' typed in the control is replaced by the prefix.
        SetPrefix(pblnSetPrefix)
        ClearStatusStrip()
        lstrBackOfficeId = ctlSearchControl.SelectedAccount

        ' Server path. The lock makes concurrent calls fill and post the shared value array one at
        ' a time. The reply arrives later through RefreshForm, not here.
        If Not modMDI.FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, lstrBackOfficeId) Then
            SyncLock Me

                If pblnGetValuesFromControl Then
                    SetValueParametersFromControl()
                End If

                GetDataByCallingServlet(OrderConstants.URL_ORDER_TRADE_SUMMARY, mstrNameParameters, mstrValueParameters)

            End SyncLock
        Else

            ' Local path. It does not call SetValueParametersFromControl, so it filters on
            ' whatever values the last SetOrderBookValues call stored.
            If mobjOrdTrdScreen Is Nothing Then
                mobjOrdTrdScreen = New InheritedList.LocalDb.ScreenSQL(gobjUtilityLoginDetails.UserId, CInt(ScreenConstants.SCREEN_ORDER_TRADE_SUMMARY), gobjSQLScreensConn, gobjUserScreenFieldsConn)
                AddHandler mobjOrdTrdScreen.GetDatabaseConnection, AddressOf GetOrdersDbConnection
            End If

            Dim lstrOrdDisplayList As String

            ' ProcessHeaderData runs the query with this WHERE text. Its FullData output is passed
            ' as one string to the list's SetMessage, and the totals are then read from the list.
            lstrWhere = GetWhereClauseForLDB()
            mobjOrdTrdScreen.ProcessHeaderData(lstrWhere, Nothing)
            lstrOrdDisplayList = mobjOrdTrdScreen.FullData
            ctlInheritedList.SetMessage(lstrOrdDisplayList)
            GetLablelNSetFocus()


        End If

    End Sub

    ''' <summary>
    ''' Builds a filter that keeps one row per order number: the highest id among rows whose
    ''' transaction code is not a modification or cancellation request or rejection. That row must
    ''' then carry an entry, price, modification or cancellation confirmation, or the ORDER_MIRAGE
    ''' code.
    ''' </summary>
    Public Overridable Function GetOrdersToDisplay() As String

        Dim lstrWhereClause As New StringBuilder
        Dim lstrSql As New StringBuilder

        Try

            ' The string is built while holding the lock on gobjTransactionConn, so it runs one at
            ' a time with any other code that locks that object.
            SyncLock gobjTransactionConn
                'get the max orderId for the given order number, and display that record
                'this is also used in frmorders populate grid function

                'make sure only those orders are displayed
                'whose satatus is not modification requsest, modification rejection, cancellation request, cancellation rejection
                lstrSql.Append("SELECT Max(").Append(OrderBean.f_Id).Append(")")
                ' The inner query groups by order number and takes the maximum id, so later events
                ' on the same order replace earlier ones.
                lstrSql.Append(" FROM ").Append(General.TABLE_ORDERS).Append(" WHERE ").Append(OrderBean.f_TransactionCode).Append(" NOT IN ( ")
                lstrSql.Append(StockConstants.ORDER_MODIFICATION_REQUEST).Append(", ").Append(StockConstants.ORDER_MODIFICATION_REJECTION).Append(", ").Append(StockConstants.ORDER_CANCELLATION_REQUEST).Append(", ")
                lstrSql.Append(StockConstants.ORDER_CANCELLATION_REJECTION).Append(" ) GROUP BY ").Append(OrderBean.f_OrderNumber)

                lstrWhereClause.Append(" ")
                lstrWhereClause.Append(OrderBean.f_Id)
                lstrWhereClause.Append(" IN ( ").Append(lstrSql.ToString).Append(")")


                ' The outer IN list applies only to the row chosen by the inner query. If that
                ' latest row has another code, the order is not shown at all.
                lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(OrderBean.f_TransactionCode)
                lstrWhereClause.Append(" IN ( ")
                lstrWhereClause.Append(StockConstants.ORDER_ENTRY_CONFIRMATION)
                lstrWhereClause.Append(", ")
                lstrWhereClause.Append(StockConstants.ORDER_PRICE_CONFIRMATION)
                lstrWhereClause.Append(", ")
                lstrWhereClause.Append(StockConstants.ORDER_MODIFICATION_CONFIRMATION)
                lstrWhereClause.Append(", ")
                lstrWhereClause.Append(StockConstants.ORDER_CANCELLATION_CONFIRMATION)
                lstrWhereClause.Append(", ")
                lstrWhereClause.Append(StockConstants.ORDER_MIRAGE)
                lstrWhereClause.Append(" ) ")
            End SyncLock

            Return lstrWhereClause.ToString

        Catch ex As Exception
            Return ""
        End Try

    End Function


    ''' <summary>
    ''' Starts from GetOrdersToDisplay and adds one AND term for each value slot that holds a usable
    ''' filter. Slots for token, user, group, book type, aggregate and status are never used here.
    ''' For example, Exchange "1" and Symbol "ab" produce "... AND &lt;source&gt; = 1 AND
    ''' &lt;symbol&gt; LIKE 'AB%' AND OELastUpdatedBy &lt;&gt; -8888 ". Any exception returns "".
    ''' </summary>
    Public Overridable Function GetWhereClauseForLDB() As String

        Dim lstrWhereClause As StringBuilder = New StringBuilder

        Try
            lstrWhereClause.Append(GetOrdersToDisplay())
            ' Exchange and market are skipped when they are blank, "0" or "-1". Segment and
            ' buy/sell below are skipped only when blank or "0".
            If mstrValueParameters(OrderList.Exchange) IsNot Nothing AndAlso mstrValueParameters(OrderList.Exchange).Trim() <> "" AndAlso mstrValueParameters(OrderList.Exchange).Trim <> "0" AndAlso mstrValueParameters(OrderList.Exchange).Trim <> "-1" Then
                If lstrWhereClause.Length > 0 Then
                    lstrWhereClause.Append(" AND ")
                End If
                lstrWhereClause.Append(OrderBean.f_Source)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append(ToSqlNumber(mstrValueParameters(OrderList.Exchange).Trim()))
            End If
            If mstrValueParameters(OrderList.Segment) IsNot Nothing AndAlso mstrValueParameters(OrderList.Segment).Trim() <> "" AndAlso mstrValueParameters(OrderList.Segment).Trim <> "0" Then
                If lstrWhereClause.Length > 0 Then
                    lstrWhereClause.Append(" AND ")
                End If
                lstrWhereClause.Append(OrderBean.f_Segment)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append(ToSqlNumber(mstrValueParameters(OrderList.Segment).Trim()))
            End If
            ' Symbol is a prefix match: it is trimmed, upper-cased, quotes are doubled, and "%" is
            ' added. Series is matched exactly and keeps its case.
            If mstrValueParameters(OrderList.Symbol) IsNot Nothing AndAlso mstrValueParameters(OrderList.Symbol).Trim() <> "" Then
                If lstrWhereClause.Length > 0 Then
                    lstrWhereClause.Append(" AND ")
                End If
                lstrWhereClause.Append(OrderBean.f_Symbol)
                lstrWhereClause.Append(" LIKE ")
                lstrWhereClause.Append("'")
                lstrWhereClause.Append(mstrValueParameters(OrderList.Symbol).Trim.ToUpper.Replace("'", "''"))
                lstrWhereClause.Append("%")
                lstrWhereClause.Append("'")

            End If

            If mstrValueParameters(OrderList.Market) IsNot Nothing AndAlso mstrValueParameters(OrderList.Market).Trim() <> "" AndAlso mstrValueParameters(OrderList.Market).Trim <> "0" AndAlso mstrValueParameters(OrderList.Market).Trim <> "-1" Then
                If lstrWhereClause.Length > 0 Then
                    lstrWhereClause.Append(" AND ")
                End If
                lstrWhereClause.Append(OrderBean.f_Market)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append(ToSqlNumber(mstrValueParameters(OrderList.Market).Trim()))
            End If
            If mstrValueParameters(OrderList.Series) IsNot Nothing AndAlso mstrValueParameters(OrderList.Series).Trim() <> "" Then
                If lstrWhereClause.Length > 0 Then
                    lstrWhereClause.Append(" AND ")
                End If
                lstrWhereClause.Append(OrderBean.f_Series)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append("'")
                lstrWhereClause.Append(mstrValueParameters(OrderList.Series).Trim().Replace("'", "''"))
                lstrWhereClause.Append("'")
            End If
            If mstrValueParameters(OrderList.InstrumentType) IsNot Nothing AndAlso mstrValueParameters(OrderList.InstrumentType).Trim() <> "" Then
                If lstrWhereClause.Length > 0 Then
                    lstrWhereClause.Append(" AND ")
                End If
                lstrWhereClause.Append(OrderBean.f_InstrumentType)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append("'")
                lstrWhereClause.Append(mstrValueParameters(OrderList.InstrumentType).Trim.ToUpper.Replace("'", "''"))
                lstrWhereClause.Append("'")
            End If
            If mstrValueParameters(OrderList.OptionType) IsNot Nothing AndAlso mstrValueParameters(OrderList.OptionType).Trim() <> "" Then
                If lstrWhereClause.Length > 0 Then
                    lstrWhereClause.Append(" AND ")
                End If
                lstrWhereClause.Append(OrderBean.f_OptionType)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append("'")
                lstrWhereClause.Append(mstrValueParameters(OrderList.OptionType).Trim.ToUpper.Replace("'", "''"))
                lstrWhereClause.Append("'")
            End If

            ' The account slot holds a user id in local-database modes, as set in
            ' SetOrderBookValues. It is compared with the OEUSID column as a number when it parses
            ' as one.
            If mstrValueParameters(OrderList.Account) IsNot Nothing AndAlso mstrValueParameters(OrderList.Account).Trim <> "" Then
                If lstrWhereClause.Length > 0 Then
                    lstrWhereClause.Append(" AND ")
                End If
                lstrWhereClause.Append(" OEUSID ")
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append(ToSqlNumber(mstrValueParameters(OrderList.Account).Trim.ToUpper))
            End If

            If mstrValueParameters(OrderList.IntraDay) IsNot Nothing AndAlso mstrValueParameters(OrderList.IntraDay).Trim() <> "" Then
                If lstrWhereClause.Length > 0 Then
                    lstrWhereClause.Append(" AND ")
                End If
                lstrWhereClause.Append(OrderBean.f_Field3)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append("'")
                lstrWhereClause.Append(mstrValueParameters(OrderList.IntraDay).Trim().Replace("'", "''"))
                lstrWhereClause.Append("'")
            End If

            If mstrValueParameters(OrderList.ExpiryDate) IsNot Nothing AndAlso mstrValueParameters(OrderList.ExpiryDate).Trim <> "" Then
                If lstrWhereClause.Length > 0 Then
                    lstrWhereClause.Append(" AND ")
                End If
                lstrWhereClause.Append(OrderBean.f_ExpiryDate)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append(ToSqlNumber(mstrValueParameters(OrderList.ExpiryDate).Trim()))
            End If
            If mstrValueParameters(OrderList.OrderNumber) IsNot Nothing AndAlso mstrValueParameters(OrderList.OrderNumber).Trim() <> "" Then
                If lstrWhereClause.Length > 0 Then
                    lstrWhereClause.Append(" AND ")
                End If
                lstrWhereClause.Append(OrderBean.f_OrderNumber)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append(ToSqlNumber(mstrValueParameters(OrderList.OrderNumber).Trim()))
            End If

            If mstrValueParameters(OrderList.BuySellIndicator) IsNot Nothing AndAlso mstrValueParameters(OrderList.BuySellIndicator).Trim() <> "" AndAlso mstrValueParameters(OrderList.BuySellIndicator).Trim <> "0" Then
                If lstrWhereClause.Length > 0 Then
                    lstrWhereClause.Append(" AND ")
                End If
                lstrWhereClause.Append(OrderBean.f_BuySellIndicator)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append(ToSqlNumber(mstrValueParameters(OrderList.BuySellIndicator).Trim()))
            End If

            ' Added only after the clause already has content, so an empty result stays empty
            ' instead of beginning with AND.
            If lstrWhereClause.Length > 0 Then
                lstrWhereClause.Append(" AND OELastUpdatedBy <> -8888 ")
            End If

            Return lstrWhereClause.ToString

        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Decides whether a filter value goes into SQL bare or quoted. Only a plain decimal with an
    ''' optional leading sign, parsed with invariant culture, passes: "12" and "-1.5" stay as they
    ''' are. Thousands separators and surrounding spaces do not pass, so "1,000" becomes '1,000'.
    ''' </summary>
    Private Shared Function ToSqlNumber(ByVal pstrValue As String) As String
        Dim ldecValue As Decimal
        If Decimal.TryParse(pstrValue, NumberStyles.AllowLeadingSign Or NumberStyles.AllowDecimalPoint, CultureInfo.InvariantCulture, ldecValue) Then
            Return pstrValue
        End If
        ' Anything else becomes a quoted literal with its quotes doubled, so O'K becomes 'O''K'.
        Return "'" & pstrValue.Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' ScreenSQL raises this when it needs a connection. The screen id is not read. The shared
    ''' order connection is reopened whenever it is missing or not Open, and then handed back
    ''' through the ByRef argument.
    ''' </summary>
    Private Sub GetOrdersDbConnection(ByRef pobjDatabaseConn As SqlClient.SqlConnection, ByVal pintScreenId As Integer)
        If gobjOrdTransactionConn Is Nothing OrElse gobjOrdTransactionConn.State <> ConnectionState.Open Then
            If gobjOrdTransactionConn IsNot Nothing Then
                gobjOrdTransactionConn = Nothing
            End If
            Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjOrdTransactionConn, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, "")
        End If
        pobjDatabaseConn = gobjOrdTransactionConn
    End Sub

    ''' <summary>
    ''' Rebuilds the value array from the current search control. Token, expiry text, strike price,
    ''' book type and status are passed blank, and the order number is "", so the order-number
    ''' filter is skipped.
    ''' </summary>
    Private Sub SetValueParametersFromControl()

        SetOrderBookValues(ctlSearchControl.SelectedAccount, ctlSearchControl.SelectedExchangeId, _
                           ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId, _
                           "", ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedSeries, _
                           ctlSearchControl.SelectedInstrumentName, "", "", ctlSearchControl.SelectedOptionType, _
                           ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, "", ctlSearchControl.SelectedAggregate, "", _
                           CStr(ctlSearchControl.SelectedLongExpiryDate), "")

    End Sub

    ''' <summary>
    ''' Starts an asynchronous request and returns at once. RefreshForm receives the reply string
    ''' through the ResponseReturned delegate.
    ''' </summary>
    Private Sub GetDataByCallingServlet(ByVal pstrServletName As String, ByVal pstrParameterNames() As String, ByVal pstrParameterValues() As String)


        Try

            Dim lblnGetFileFromURL As Boolean = False
            Dim lblnShowMessageBox As Boolean = False
            ' Find stays disabled until RefreshForm re-enables it in its Finally block, so one
            ' search cannot overlap another.
            cmdFind.Enabled = False
            Dim lobjResponseDelegate As ResponseReturned = New ResponseReturned(AddressOf RefreshForm)
            GetDataFromServer(pstrServletName, pstrParameterNames, pstrParameterValues, lblnGetFileFromURL, lobjResponseDelegate, False, "")

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Passes the refresh on to the search control, which reloads its own lists.
    ''' </summary>
    Sub RefreshControls()

        ctlSearchControl.RefreshControls()

    End Sub

    ''' <summary>
    ''' SetDelegatedMessage is bound by method name in RefreshForm, so ClearList and the list's
    ''' SetMessage must keep this name and a compatible single-RecordHelper signature.
    ''' </summary>
    Private Delegate Sub del_RefreshForm(ByVal pstrResponse As String)
    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordHelper)
    ''' <summary>
    ''' Handles the server reply. Field (0,0) is an error number; any value above zero shows the
    ''' text in field (0,1) and empties the list. Otherwise the whole record set goes to the list,
    ''' and the totals and first-row selection follow.
    ''' </summary>
    Private Sub RefreshForm(ByVal pstrResponse As String)

        ' When called from another thread, the call is marshalled to the UI thread. The calling
        ' thread then polls every 5 ms until the UI thread has finished, so it returns only after
        ' the form is updated.
        If Me.InvokeRequired Then
            Dim objAsyncResult As IAsyncResult = Me.BeginInvoke(New del_RefreshForm(AddressOf RefreshForm), New Object() {pstrResponse})
            Do While (Not objAsyncResult.IsCompleted)
                Thread.Sleep(5)
            Loop
            Me.EndInvoke(objAsyncResult)
        Else
            ' Replies that arrive before Load has finished are dropped. In that case Find is not
            ' re-enabled here.
            If Not mblnLoadComplete Then Exit Sub
            SyncLock Me
                Dim lobjRecordHelper As RecordHelper
                Dim lintErrorNumber As Integer
                Dim SetMessage As System.Delegate
                Try
                    lobjRecordHelper = New RecordHelper(pstrResponse)

                    ' CInt throws if the first field is not numeric. The Catch logs it, and
                    ' Finally still re-enables Find.
                    lintErrorNumber = CInt(lobjRecordHelper.getField(0, 0))
                    If lintErrorNumber > 0 Then
                        Me.Cursor = Cursors.Default
                        CommonDialog.MyMessage.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.IMPORTANT_ICON)
                        SetMessage = System.Delegate.CreateDelegate(GetType(SetDelegatedMessage), Me, "ClearList")
                        If SetMessage IsNot Nothing Then
                            Dim delMethod As SetDelegatedMessage = DirectCast(SetMessage, SetDelegatedMessage)
                            ' This branch runs on the form's thread, so the delegate runs here.
                            delMethod(lobjRecordHelper)

                        End If
                    Else
                        ' Hands the parsed reply to the list's own SetMessage, bound by name at
                        ' run time.
                        SetMessage = System.Delegate.CreateDelegate(GetType(SetDelegatedMessage), ctlInheritedList, "SetMessage")
                        If SetMessage IsNot Nothing Then
                            Dim delMethod As SetDelegatedMessage = DirectCast(SetMessage, SetDelegatedMessage)
                            delMethod(lobjRecordHelper)

                        End If
                    End If

                    GetLablelNSetFocus()

                    SetMessage = Nothing

                Catch ex As Exception
                    Infrastructure.Logger.WriteLog("frmListOrders RefreshForm Exception" & ex.Message)
                Finally
                    lobjRecordHelper = Nothing
                    ' Pairs with the disable in GetDataByCallingServlet. Both the success and the
                    ' failure paths end here.
                    cmdFind.Enabled = True

                End Try
                Me.Cursor = Cursors.Default
            End SyncLock
        End If

    End Sub

    ''' <summary>An error reply empties the list (bound by name in RefreshForm).</summary>
    Private Sub ClearList(ByVal pobjDumpVariable As RecordHelper)
        ctlInheritedList.Items.Clear()
    End Sub

    ''' <summary>
    ''' The last list row is read as the totals row, so it is left out of the count: 5 rows give
    ''' "Tot. No. of Orders = 4". Its EXECUTED QTY and PENDING QTY cells fill the status labels. Any
    ''' failure, such as a missing column, is swallowed and leaves the labels as they were.
    ''' </summary>
    Private Sub GetLablelNSetFocus()

        Try

            If ctlInheritedList.Items.Count > 0 Then
                sbarTotal.Text = "Tot. No. of Orders = " & CStr(ctlInheritedList.Items.Count - 1)

                Dim lshtExecQtyColumn As Short
                lshtExecQtyColumn = CType(ctlInheritedList.GetColumnIndex("EXECUTED QTY"), Short)
                Dim lshtPendQtyColumn As Short
                lshtPendQtyColumn = CType(ctlInheritedList.GetColumnIndex("PENDING QTY"), Short)
                sbpExecQty.Text = "Total Executed Qty = " & ctlInheritedList.Items(ctlInheritedList.Items.Count - 1).SubItems(lshtExecQtyColumn).Text
                sbpPendingQty.Text = "Total Pending Qty = " & ctlInheritedList.Items(ctlInheritedList.Items.Count - 1).SubItems(lshtPendQtyColumn).Text
                ctlInheritedList.Items(0).Selected = True
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Resets all 23 value slots to "" and then stores each filter at its OrderList index. The
    ''' lookups below that keep an existing value therefore always see an empty slot and take the
    ''' new argument.
    ''' </summary>
    Private Sub SetOrderBookValues(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, _
            ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, _
            ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, _
            ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, _
            ByVal pstrGroup As String, _
            ByVal pstrBookType As String, _
            ByVal pstrAggregate As String, _
            ByVal pstrStatus As String, _
            ByVal pstrLongExpiryDate As String, _
            ByVal pstrOrderNumber As String)

        Dim lintLoopCount As Integer

        For lintLoopCount = 0 To mstrValueParameters.Length - 1
            mstrValueParameters(lintLoopCount) = ""
        Next

        ' Blank group defaults to "Y" and blank aggregate to "N", so both always reach the server
        ' with a value.
        If pstrGroup Is Nothing OrElse pstrGroup.Trim.Length = 0 Then
            pstrGroup = "Y"
        End If

        If pstrAggregate Is Nothing OrElse pstrAggregate.Trim.Length = 0 Then
            pstrAggregate = "N"
        End If

        'when selected exchange from search screen was coming blank, while blank was coming for last firm selected exchange.
        If Not mstrValueParameters(OrderList.Exchange) Is Nothing Then
            ' After the clearing loop this slot is always "", so it always receives
            ' pstrExchangeId.
            If mstrValueParameters(OrderList.Exchange).Length = 0 Then
                mstrValueParameters(OrderList.Exchange) = pstrExchangeId
            End If
        Else
            mstrValueParameters(OrderList.Exchange) = pstrExchangeId
        End If

        mstrValueParameters(OrderList.Segment) = pstrSegmentId
        mstrValueParameters(OrderList.Symbol) = pstrSymbol
        mstrValueParameters(OrderList.Token) = pstrToken
        mstrValueParameters(OrderList.Market) = pstrMarketId
        mstrValueParameters(OrderList.Series) = pstrSeries
        mstrValueParameters(OrderList.InstrumentType) = pstrInstrumentType
        ' In local-database modes the account becomes a user id, and only when an account was
        ' given. Without sub-users it is the login user's id; with sub-users, LDB.User.GetUserId
        ' maps the given account. A blank account leaves the slot "", so no account filter
        ' applies.
        If gblnLDBSelf OrElse gblnLDBAll Then
            If (pstrBackOfficeId IsNot Nothing AndAlso pstrBackOfficeId.Trim.Length > 0) Then
                If (Not gobjUtilityLoginDetails.HasSubUsers) Then
                    mstrValueParameters(OrderList.Account) = CStr(gobjUtilityLoginDetails.UserId)
                Else
                    mstrValueParameters(OrderList.Account) = LDB.User.GetUserId(pstrBackOfficeId)
                End If
            End If
        Else
            ' In server mode the account text is passed through as given, because the cleared slot
            ' is always empty here.
            If Not mstrValueParameters(OrderList.Account) Is Nothing Then
                If mstrValueParameters(OrderList.Account).Length = 0 Then
                    mstrValueParameters(OrderList.Account) = pstrBackOfficeId
                End If
            Else
                mstrValueParameters(OrderList.Account) = pstrBackOfficeId
            End If
        End If

        mstrValueParameters(OrderList.IntraDay) = pstrIntraDay
        mstrValueParameters(OrderList.BuySellIndicator) = pstrBuySellIndicator
        mstrValueParameters(OrderList.Group) = pstrGroup
        mstrValueParameters(OrderList.BookType) = pstrBookType
        mstrValueParameters(OrderList.Aggregate) = pstrAggregate
        mstrValueParameters(OrderList.Status) = pstrStatus
        ' The string is compared with 0 through late-bound conversion. "0" leaves the expiry slot
        ' "", so no expiry filter is added.
        If pstrLongExpiryDate <> 0 Then
            mstrValueParameters(OrderList.ExpiryDate) = pstrLongExpiryDate
        End If
        mstrValueParameters(OrderList.OrderNumber) = pstrOrderNumber

        ' The user slot always carries the logged-in user id, whatever the caller passed.
        mstrValueParameters(OrderList.User) = CStr(gobjUtilityLoginDetails.UserId)

    End Sub

    ''' <summary>
    ''' With True and a non-empty login prefix, the search control's account is overwritten with the
    ''' prefix. With False, or an empty prefix, the account is left alone.
    ''' </summary>
    Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)
        If pblnSetPrefix Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        End If

    End Sub

    ''' <summary>
    ''' A manual search rebuilds the filter values from the control and applies the prefix rule.
    ''' </summary>
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click

        ListOrdTrdSummary(True, True)

    End Sub

    ''' <summary>
    ''' Cancels the close and only hides the form, so a later OpenOrderTradeSummary reuses it with
    ''' its state. The panel flag is reset to False.
    ''' </summary>
    Private Sub frmOrdTrdSummary_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.Hide()
        mblnDockpnlstate = False
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Escape closes the form, which hides it through the Closing handler, only when
    ''' SetMultiFrmOnwer is Nothing. Delete passes the first test but matches no inner branch, so it
    ''' is neither acted on nor forwarded.
    ''' </summary>
    Private Sub frmOrdTrdSummary_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape AndAlso SetMultiFrmOnwer Is Nothing Then
                If Not gblnFeezeKeyBooks Then
                    Me.Close()
                    ShiftBetweenPopupWindowsOnEscape(True)
                Else
                    ShiftBetweenPopupWindows(True)
                End If
            End If
        ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
            ' Ctrl+Tab moves to the next popup window instead of moving between controls.
            ShiftBetweenPopupWindows(True)
        ElseIf e.KeyCode = Keys.F5 Then
            ' F5 toggles the search panel. Focus goes to the exchange field when the panel is
            ' shown, otherwise back to the form.
            ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
            If mblnDockpnlstate Then
                ctlSearchControl.setFocusOnExchange()
            Else
                MyBase.Activate()
            End If
        Else
            ' Every other key is handed to the main MDI form's key handler.
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Goes through Close, so the Closing handler hides the form instead of disposing it.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub
End Class
