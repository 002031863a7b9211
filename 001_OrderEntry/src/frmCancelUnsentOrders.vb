' Lists a user's unsent orders and cancels either the checked ones or every listed one. ListOrders
' first asks FetchFromLocalDatabase; when that returns True it filters the local order table with
' the clause from GetWhereClauseForLDB through a ScreenSQL object, otherwise it sends the search
' values to the server and RefreshForm fills the list when the reply arrives. The two cancel
' handlers put a mode string in their button's Tag, which SelectedNodes reads to join the order
' ids, then send a blocking request and start tmrRefresh so the list reloads once afterwards.
' EnabledDisable turns the three action buttons off while a request is outstanding, and the
' Activated handler checks that state before starting a reload.
Imports System.Text
Imports System.Data.SqlClient
Imports LDB.Util
Imports Utilities.UtilityString
Imports HTTPRequestHelper
Imports RecordSplitter
Imports LDB
Imports CommonDialog
Imports Utilities
Imports Constants
Imports Infrastructure
Imports LoginBackOfficeIdControl

''' <summary>
'''   Cancels UnSent Orders
''' </summary>
Public Class frmCancelUnsentOrders
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Positions of the search parameters in mstrListOrderParameters and mstrListOrderValues, so
    ''' each parameter name and its value share one index; SIZE follows the last entry and equals
    ''' their count.
    ''' </summary>
    Public Enum ListOrderParameters
        Exchange = 0
        Segment
        Symbol
        Market
        Series
        InstrumentName
        OptionType
        UserIds
        Account
        Day
        BuySell
        Group
        SIZE
    End Enum

    ''' <summary>
    ''' Positions of the name and value entries in the cancel request arrays built by
    ''' btnDelete_Click and btnDeleteAll_Click.
    ''' </summary>
    Public Enum FetchParameter
        Id = 0
        Cancellation_Transcode
        Destination
        SIZE
    End Enum

    ''' <summary>
    ''' Server parameter names for the list request, indexed by ListOrderParameters and refilled on
    ''' every GetDataByCallingServlet call.
    ''' </summary>
    Private mstrListOrderParameters(14) As String

    ''' <summary>
    ''' Values paired by index with mstrListOrderParameters.
    ''' </summary>
    Private mstrListOrderValues(14) As String

    ''' <summary>
    ''' Built on the first listing from the local database and reused by later ones, so its
    ''' connection handler is attached only once.
    ''' </summary>
    Private mobjOrderScreen As InheritedList.LocalDb.ScreenSQL

    ''' <summary>
    ''' Both tags start empty, so SelectedNodes returns an empty string until a cancel handler
    ''' stores its mode string.
    ''' </summary>
    Private Sub IntializeComponent_Custom()
        btnDelete.Tag = ""
        btnDeleteAll.Tag = ""
    End Sub

    ''' <summary>
    ''' Loads when the form loads
    ''' </summary>
    ''' <param name="sender">sender of the event</param>
    ''' <param name="e">EventArgs which needs to be passed to the procedure</param>
    Private Sub frmCancelUnsentOrders_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Enter in the search panel runs the same search as the Find button.
        Me.AcceptButton = cmdFind
        ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_ORDER
        ShowDockableMsgPnl(Me, pnlSearch, "CancelUnsentOrders Search.", 3, ctlInheritedList, dockmanger)
    End Sub

    ''' <summary>
    ''' Loads List of Orders
    ''' </summary>
    ''' <param name="sender">sender of the event</param>
    ''' <param name="e">EventArgs which needs to be passed to the procedure</param>
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        ' Routes through ListOrders, so the local database is tried before the server.
        ListOrders()
    End Sub

    ''' <summary>
    ''' List Orders
    ''' </summary>
    ''' <map>ListOrder->$Order List.html</map>
    Private Sub ListOrders()
        ' The user id and account are passed to FetchFromLocalDatabase, whose result picks the
        ' data source.
        Dim lintUserId As Integer
        lintUserId = gobjUtilityLoginDetails.UserId

        Dim lstrAccount As String
        lstrAccount = ctlSearchControl.SelectedAccount

        ' On False the server path runs; its list arrives later through RefreshForm, so nothing
        ' here touches the list.
        If Not FetchFromLocalDatabase(lintUserId, lstrAccount) Then
            GetDataByCallingServlet()
        Else
            ' Starts empty so the error dialog still has text when the failure comes before
            ' FullData is read.
            Dim lstrMessage As String = ""
            Try
                If mobjOrderScreen Is Nothing Then
                    mobjOrderScreen = New InheritedList.LocalDb.ScreenSQL(lintUserId, ScreenConstants.SCREEN_LIST_ORDER, gobjSQLScreensConn, gobjUserScreenFieldsConn)
                    ' ScreenSQL raises this event to obtain its connection; GetOrdersDbConnection
                    ' returns the shared order connection, opening it first if needed.
                    AddHandler mobjOrderScreen.GetDatabaseConnection, AddressOf GetOrdersDbConnection
                End If

                ' The clause combines the fixed unsent-order conditions with the search filters;
                ' if building it fails it is an empty string.
                mobjOrderScreen.ProcessHeaderData(GetWhereClauseForLDB, Nothing)
                lstrMessage = mobjOrderScreen.FullData

                ' Old rows are cleared before the new data is set, so results from an earlier
                ' search are not mixed in.
                ctlInheritedList.Items.Clear()
                ctlInheritedList.SetMessage(lstrMessage)
            Catch ex As Exception
                Logger.WriteLog("Error in frmCancelUnsentOrders.ListOrders : " + ex.Message)
                MyMessage.Show("Error While Retrieving from Local Database : " + lstrMessage, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Prepares returns Stringstatus query for LDB Fetching
    ''' </summary>
    Public Overridable Function GetOrdersToDisplay() As String
        ' Stays Nothing only if an exception escapes before the assignment; the Catch returns an
        ' empty string in that case.
        Dim strOrdersToDisplay As String = Nothing

        Try

            Dim strQuery As StringBuilder = New StringBuilder
            Dim lobjOpenOrder As Order
            Dim strIds As String = Nothing

            'open the table and put the where clause
            lobjOpenOrder = New Order
            ' The table is opened before the ids are read from the same connection.
            Order.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, Application.StartupPath, False)
            strIds = Order.GetOrderIdsToBeDisplayed(gobjTransactionConn)

            ' The result has the shape " Id IN (ids) AND TransactionCode IN (four confirmation or
            ' mirage codes) AND VolumeRemaining > 0 ", with the column names taken from OrderBean.
            strQuery.Append(" ")
            strQuery.Append(OrderBean.f_Id)
            strQuery.Append(" IN ( ").Append(strIds).Append(")")
            strQuery.Append(" AND ")
            strQuery.Append(OrderBean.f_TransactionCode)
            strQuery.Append(" IN ( ")
            strQuery.Append(StockConstants.ORDER_ENTRY_CONFIRMATION)
            strQuery.Append(", ")
            strQuery.Append(StockConstants.ORDER_PRICE_CONFIRMATION)
            strQuery.Append(", ")
            strQuery.Append(StockConstants.ORDER_MODIFICATION_CONFIRMATION)
            strQuery.Append(", ")
            strQuery.Append(StockConstants.ORDER_MIRAGE)
            strQuery.Append(" ) ")
            strQuery.Append(" AND ")
            ' Orders with no remaining volume are left out.
            strQuery.Append(OrderBean.f_VolumeRemaining)
            strQuery.Append(" > 0 ")

            strOrdersToDisplay = strQuery.ToString()
        Catch ex As Exception
            ' An empty string makes GetWhereClauseForLDB start its clause from the first active
            ' filter, without a leading AND.
            Return ""
        End Try

        Return strOrdersToDisplay
    End Function

    ''' <summary>
    ''' Appends each active filter from the search control to the base clause, joined with AND; an
    ''' AND goes in only when the builder already holds text, so no clause starts with one. Returns
    ''' an empty string if any step throws.
    ''' </summary>
    Public Overridable Function GetWhereClauseForLDB() As String
        Dim strCriteriaClause As String

        Dim strWhereClause As StringBuilder = New StringBuilder


        Try
            strWhereClause.Append(GetOrdersToDisplay)


            ' An empty value and "0" both mean no filter; the id is appended unquoted as a number.
            If ctlSearchControl.SelectedExchangeId <> "" AndAlso ctlSearchControl.SelectedExchangeId <> "0" Then
                If strWhereClause.Length > 0 Then
                    strWhereClause.Append(" AND ")
                End If
                strWhereClause.Append(OrderBean.f_Exchange)
                strWhereClause.Append(" = ")
                strWhereClause.Append(ctlSearchControl.SelectedExchangeId)

            End If

            'Segment
            If ctlSearchControl.SelectedSegmentId <> "" AndAlso ctlSearchControl.SelectedSegmentId <> "0" Then
                If strWhereClause.Length > 0 Then
                    strWhereClause.Append(" AND ")
                End If
                strWhereClause.Append(OrderBean.f_Segment)
                strWhereClause.Append(" = ")
                strWhereClause.Append(ctlSearchControl.SelectedSegmentId)
            End If


            'Symbol
            If ctlSearchControl.SelectedSymbol <> "" Then
                If strWhereClause.Length > 0 Then
                    strWhereClause.Append(" AND ")
                End If
                strWhereClause.Append(OrderBean.f_Symbol)
                strWhereClause.Append(" LIKE ")
                strWhereClause.Append("'")
                strWhereClause.Append(ctlSearchControl.SelectedSymbol.ToUpper().Replace("'", "''"))
                strWhereClause.Append("%")
                strWhereClause.Append("'")
            End If

            'Market
            If ctlSearchControl.SelectedMarketId <> "" AndAlso ctlSearchControl.SelectedMarketId <> "0" Then
                If strWhereClause.Length > 0 Then
                    strWhereClause.Append(" AND ")
                End If
                strWhereClause.Append(OrderBean.f_Market)
                strWhereClause.Append(" = ")
                strWhereClause.Append(ctlSearchControl.SelectedMarketId)
            End If

            'Series
            If ctlSearchControl.SelectedSeries <> "" Then
                If strWhereClause.Length > 0 Then
                    strWhereClause.Append(" AND ")
                End If
                strWhereClause.Append(OrderBean.f_Series)
                strWhereClause.Append(" = ")
                strWhereClause.Append("'")
                strWhereClause.Append(ctlSearchControl.SelectedSeries.ToUpper().Replace("'", "''"))
                strWhereClause.Append("'")
            End If

            'Instrument Type
            If ctlSearchControl.SelectedInstrumentName <> "" Then
                If strWhereClause.Length > 0 Then
                    strWhereClause.Append(" AND ")
                End If
                strWhereClause.Append(OrderBean.f_InstrumentType)
                strWhereClause.Append(" LIKE ")
                strWhereClause.Append("'")
                strWhereClause.Append(ctlSearchControl.SelectedInstrumentName.ToUpper().Replace("'", "''"))
                strWhereClause.Append("%")
                strWhereClause.Append("'")
            End If

            'OptionType CALL/PUT
            If ctlSearchControl.SelectedOptionType <> "" Then
                If strWhereClause.Length > 0 Then
                    strWhereClause.Append(" AND ")
                End If
                strWhereClause.Append(OrderBean.f_OptionType)
                strWhereClause.Append(" = ")
                strWhereClause.Append("'")
                strWhereClause.Append(ctlSearchControl.SelectedOptionType.Replace("'", "''"))
                strWhereClause.Append("'")
            End If

            'Account
            If ctlSearchControl.SelectedAccount <> "" Then
                If strWhereClause.Length > 0 Then
                    strWhereClause.Append(" AND ")
                End If
                strWhereClause.Append(OrderBean.f_USBackOfficeId)
                strWhereClause.Append(" = ")
                strWhereClause.Append("'")
                strWhereClause.Append(ctlSearchControl.SelectedAccount.Replace("'", "''"))
                strWhereClause.Append("'")
            End If

            'Day
            'Intraday values are entered in the field3 of LDB.Order Table
            'so we look into this field for the intraday value
            If ctlSearchControl.SelectDay <> "" Then
                If strWhereClause.Length > 0 Then
                    strWhereClause.Append(" AND ")
                End If
                strWhereClause.Append(OrderBean.f_Field3)
                strWhereClause.Append(" = ")
                strWhereClause.Append("'")
                strWhereClause.Append(ctlSearchControl.SelectDay.Replace("'", "''"))
                strWhereClause.Append("'")
            End If

            'Buy /Sell
            If ctlSearchControl.SelectedBuySell <> "" AndAlso ctlSearchControl.SelectedBuySell <> "0" Then
                If strWhereClause.Length > 0 Then
                    strWhereClause.Append(" AND ")
                End If
                strWhereClause.Append(OrderBean.f_BuySellIndicator)
                strWhereClause.Append(" = ")
                strWhereClause.Append(ctlSearchControl.SelectedBuySell)
            End If


            strCriteriaClause = strWhereClause.ToString
        Catch objException As Exception
            ' Any failure gives an empty clause rather than a partial one.
            strCriteriaClause = ""
        End Try
        Return strCriteriaClause
    End Function

    ''' <summary>
    ''' Returns the DB Connection for Orders
    ''' </summary>
    ''' <param name="pobjDatabaseConn">Database COnnection</param>
    ''' <param name="pintScreenId">Screen Id</param>
    Private Sub GetOrdersDbConnection(ByRef pobjDatabaseConn As SqlConnection, ByVal pintScreenId As Integer)
        ' The shared connection is reused while open; a missing or non-open one is replaced.
        If gobjOrdTransactionConn Is Nothing OrElse gobjOrdTransactionConn.State <> ConnectionState.Open Then
            If gobjOrdTransactionConn IsNot Nothing Then
                gobjOrdTransactionConn = Nothing
            End If

            ' Opens the user's transaction database into the shared variable, passed by reference.
            LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjOrdTransactionConn, gobjUtilityLoginDetails.UserId, DATABASE_TRANSACTION, Application.StartupPath, "")
        End If

        ' The connection goes back through the ByRef parameter, which is how the raising ScreenSQL
        ' receives it.
        pobjDatabaseConn = gobjOrdTransactionConn
    End Sub

    ''' <summary>
    ''' Fills the List of Orders with the return parameters
    ''' </summary>
    ''' <map>LoadOrderData()->ListOrder.xsl->frmCancelUnsentOrders.xsl</map>
    Private Function GetDataByCallingServlet() As Boolean
        ' Every request slot is refilled from the current search control values, so nothing from
        ' an earlier search is sent again.
        Try
            mstrListOrderParameters(ListOrderParameters.Exchange) = SearchConstants.PARAMEXCHANGE
            mstrListOrderValues(ListOrderParameters.Exchange) = ctlSearchControl.SelectedExchangeId

            mstrListOrderParameters(ListOrderParameters.Segment) = SearchConstants.PARAMSEGMENT
            mstrListOrderValues(ListOrderParameters.Segment) = ctlSearchControl.SelectedSegmentId

            mstrListOrderParameters(ListOrderParameters.Symbol) = SearchConstants.PARAMSYMBOL
            mstrListOrderValues(ListOrderParameters.Symbol) = ctlSearchControl.SelectedSymbol

            mstrListOrderParameters(ListOrderParameters.Market) = SearchConstants.PARAMMARKET
            mstrListOrderValues(ListOrderParameters.Market) = ctlSearchControl.SelectedMarketId

            mstrListOrderParameters(ListOrderParameters.Series) = SearchConstants.PARAMSERIES
            mstrListOrderValues(ListOrderParameters.Series) = ctlSearchControl.SelectedSeries

            mstrListOrderParameters(ListOrderParameters.InstrumentName) = SearchConstants.PARAMINSTRUMENTTYPE
            mstrListOrderValues(ListOrderParameters.InstrumentName) = ctlSearchControl.SelectedInstrumentName

            mstrListOrderParameters(ListOrderParameters.OptionType) = SearchConstants.PARAMOPTIONTYPE
            mstrListOrderValues(ListOrderParameters.OptionType) = ctlSearchControl.SelectedOptionType

            mstrListOrderParameters(ListOrderParameters.UserIds) = SearchConstants.PARAMUSER
            ' The list is always asked for the logged-in user only.
            mstrListOrderValues(ListOrderParameters.UserIds) = gobjUtilityLoginDetails.UserId

            mstrListOrderParameters(ListOrderParameters.Account) = SearchConstants.PARAMACCOUNT
            mstrListOrderValues(ListOrderParameters.Account) = ctlSearchControl.SelectedAccount

            mstrListOrderParameters(ListOrderParameters.Day) = SearchConstants.PARAMINTRADAY
            mstrListOrderValues(ListOrderParameters.Day) = ctlSearchControl.SelectDay

            mstrListOrderParameters(ListOrderParameters.BuySell) = SearchConstants.PARAMBUYSELLINDICATOR
            mstrListOrderValues(ListOrderParameters.BuySell) = ctlSearchControl.SelectedBuySell

            mstrListOrderParameters(ListOrderParameters.Group) = SearchConstants.PARAMGROUP
            mstrListOrderValues(ListOrderParameters.Group) = ctlSearchControl.SelectedGroup


            ' The buttons stay disabled until RefreshForm runs, or until the Catch below when the
            ' request can't be sent.
            Call EnabledDisable(False)

            ' RefreshForm is handed over as the reply handler; this method returns without waiting
            ' for the reply.
            Dim objDelegate As HTTPHelper.ResponseReturned = AddressOf RefreshForm

            Me.Cursor = Cursors.WaitCursor
            GetDataFromServer(OrderConstants.URL_LIST_UNSENT_ORDERS, mstrListOrderParameters, mstrListOrderValues, False, objDelegate, False, "")

            ' True only means the request was handed off; the list itself is filled later by
            ' RefreshForm.
            Return True

        Catch ex As Exception
            Logger.WriteLog("frmOrderList GetDataByCallingServlet Exception " + ex.Message)
            ' On failure the cursor and buttons are restored here, since RefreshForm will not run
            ' for this request.
            Me.Cursor = Cursors.Default
            EnabledDisable(True)
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Refresh the list of orders
    ''' </summary>
    ''' <param name="pstrResult">Result Returned by server</param>
    ''' <map>$Order List.html</map>
    ''' <remarks>Calls List of Orders maps to the frmListOrder.xsl</remarks>
    Private Sub RefreshForm(ByVal pstrResult As String)
        ' This is the callback handed to GetDataFromServer: the reply comes on the request's
        ' thread, and the list is filled on the form's own. The lock keeps two results from
        ' filling the list at once.
        If InvokeRequired Then
            BeginInvoke(New HTTPHelper.ResponseReturned(AddressOf RefreshForm), pstrResult)
            Exit Sub
        End If
        SyncLock Me
            Try
                ' The reply is a record set whose first row carries a status in column 0 and, on
                ' error, a message in column 1.
                Dim objRecord As RecordHelper = New RecordHelper(pstrResult)
                ' A status above zero is a server error: its message is shown and Exit Try skips
                ' filling the list. A non-numeric status makes CInt throw, which is only logged.
                If CInt(objRecord.getField(0, 0)) > 0 Then
                    Me.Cursor = Cursors.Default
                    MyMessage.Show(objRecord.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                    Exit Try
                End If
                ' Only a zero or negative status reaches here, and the whole record set is handed
                ' to the list.
                ctlInheritedList.SetMessage(objRecord)
            Catch ex As Exception
                Logger.WriteLog("frmOrderList RefreshForm Exception" + ex.Message)
            End Try
            ' This runs on success, on server error and on exception alike. It re-enables the
            ' buttons disabled by GetDataByCallingServlet once its request has been sent.
            Me.Cursor = Cursors.Default
            EnabledDisable(True)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Cancels the Selected Order
    ''' </summary>
    ''' <param name="sender">sender of the event</param>
    ''' <param name="e">EventArgs which needs to be passed to the procedure</param>
    '''   <map>DeleteBid->DeleteOrder.java</map>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Cancels the checked orders in one request; the ids go as a comma-separated list built by
        ' SelectedNodes.
        Dim lobjMessage As String
        Dim lobjSplitstr() As String

        Dim lstrParameters(5) As String
        Dim lstrValues(5) As String

        Cursor = Cursors.WaitCursor

        ' The wait cursor is already set, so each early exit restores the default cursor.
        If ctlInheritedList.CheckedItems.Count = 0 Then
            MyMessage.Show("Select Order to Cancel", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Cursor = Cursors.Default
            Exit Sub
        End If

        ' A checked first row with an empty id column holds no order and is refused.
        If ctlInheritedList.CheckedItems(0).SubItems(0).Text = "" Then
            MyMessage.Show("There is no Order to Cancel", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Cursor = Cursors.Default
            Exit Sub
        End If


        If MyMessage.Show("Are you Sure you want to Cancel selected Order?", gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Information) = CustomDialogResults.Yes Then

            ' Must be set before SelectedNodes is called, since that method picks checked or all
            ' rows by this tag and clears both tags before returning.
            btnDelete.Tag = "CANCEL".ToUpper()

            lstrParameters(FetchParameter.Id) = Orders.OE_ID
            lstrValues(FetchParameter.Id) = SelectedNodes()

            lstrParameters(FetchParameter.Cancellation_Transcode) = Orders.OE_TRANSCODE
            lstrValues(FetchParameter.Cancellation_Transcode) = CStr(Orders.ORDER_CANCELLATION_TRANSCODE)

            ' The destination name and its value "1" are fixed for both cancel requests.
            lstrParameters(FetchParameter.Destination) = "OEDestination"
            lstrValues(FetchParameter.Destination) = "1"

            Try
                Call EnabledDisable(False)
                ' Passing Nothing as the handler makes this call return the reply text directly,
                ' so the handler blocks until the server answers.
                lobjMessage = GetDataFromServer(Orders.SERVLET_NAME_DELETE_UNSENTORDER, lstrParameters, lstrValues, False, Nothing, False, "")
                ' Started before the reply is parsed, so the list reloads once even when the
                ' server reports a failure.
                tmrRefresh.Enabled = True
                ' The reply is split on the pipe sign: the first part is compared with
                ' SUCCESS_FLAG and the second is shown as the error text. A reply without a pipe
                ' sign throws on the second part and is only logged.
                lobjSplitstr = lobjMessage.Split("|"c)

                If Not lobjSplitstr(0) = SUCCESS_FLAG Then
                    MyMessage.Show(lobjSplitstr(1).ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                End If


            Catch ex As Exception
                Logger.WriteLog(" Exception" + ex.Message)
            End Try
            ' Runs after both a normal reply and a caught exception, so the buttons never stay
            ' disabled here.
            Call EnabledDisable(True)
            Cursor = Cursors.Default
        Else
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    '''  Returns the String of Orders to be cancelled e.g. 201,204,205 to cancel Orders at 201,204,205 in the ListView
    ''' </summary>
    ''' <returns>String containing the Selected Orders to be Cancelled</returns>
    Private Function SelectedNodes() As String
        ' Joins order ids from column 0 of either the checked rows or all rows, chosen by which
        ' button tag holds its mode string.
        Dim i As Integer
        Dim objItem As ListViewItem
        ' VB sizes this with Count + 1 slots, so the last slot stays empty and the join loop stops
        ' one short of the array length.
        Dim larrValues(ctlInheritedList.CheckedItems.Count) As String
        Dim larrAllValues(ctlInheritedList.Items.Count) As String
        i = 0
        Dim lstrValues As String = ""
        ' The CANCEL tag is tested first, so if both tags are set the checked rows win.
        If btnDelete.Tag = "CANCEL".ToUpper() Then
            If ctlInheritedList.CheckedItems.Count = 0 Then
                Return ""
            End If
            For Each objItem In ctlInheritedList.CheckedItems
                larrValues(i) = objItem.SubItems(0).Text.Trim()
                i += 1
            Next
            lstrValues = larrValues(0)
            ' With 201, 204 and 205 checked the array has four slots; i runs from 1 to 2 and the
            ' result is "201,204,205".
            For i = 1 To larrValues.GetLength(0) - 2
                lstrValues += "," + larrValues(i)
            Next
            ' Both tags are cleared so a later call without a fresh tag returns an empty string.
            btnDelete.Tag = ""
            btnDeleteAll.Tag = ""
            Return lstrValues
        ElseIf btnDeleteAll.Tag = "CANCELALL".ToUpper() Then
            For Each objItem In ctlInheritedList.Items
                larrAllValues(i) = objItem.SubItems(0).Text.Trim()
                i += 1
            Next
            lstrValues = larrAllValues(0)
            For i = 1 To larrAllValues.GetLength(0) - 2
                lstrValues += "," + larrAllValues(i)
            Next
            btnDelete.Tag = ""
            btnDeleteAll.Tag = ""
            Return lstrValues
        End If
        ' Reached only when neither tag holds its mode string.
        Return ""
    End Function

    ''' <summary>
    ''' Reloads the listof Orders
    ''' </summary>
    ''' <map>GetOrdersFromServer</map>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        ' Any finished column resize or move reloads the whole list through ListOrders.
        ListOrders()
    End Sub

    ''' <summary>
    ''' Cancels All The Orders Listed in the List
    ''' </summary>
    ''' <param name="sender">sender of the event</param>
    ''' <param name="e">EventArgs which needs to be passed to the procedure</param>
    '''   <map>DeleteBid->DeleteOrder.java</map>
    Private Sub btnDeleteAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteAll.Click
        ' Cancels every listed order in one request, in the same way as btnDelete_Click but with
        ' all rows' ids.
        Dim lobjMessage As String
        Dim lobjSplitstr() As String

        Dim lstrParameters(5) As String
        Dim lstrValues(5) As String

        Cursor = Cursors.WaitCursor

        ' An empty list, or a first row with an empty id column, counts as no orders to cancel.
        If ctlInheritedList.Items.Count = 0 OrElse ctlInheritedList.Items(0).SubItems(0).Text = "" Then
            MyMessage.Show("There is no Order to Cancel", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Cursor = Cursors.Default
            Exit Sub
        End If

        If MyMessage.Show("Are you Sure you want to Cancel All Orders?", gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Information) = CustomDialogResults.Yes Then

            ' Set before SelectedNodes so it collects every row instead of the checked ones.
            btnDeleteAll.Tag = "CANCELALL".ToUpper()

            lstrParameters(FetchParameter.Id) = Orders.OE_ID
            lstrValues(FetchParameter.Id) = SelectedNodes()

            lstrParameters(FetchParameter.Cancellation_Transcode) = Orders.OE_TRANSCODE
            lstrValues(FetchParameter.Cancellation_Transcode) = CStr(Orders.ORDER_CANCELLATION_TRANSCODE)

            lstrParameters(FetchParameter.Destination) = "OEDestination"
            lstrValues(FetchParameter.Destination) = "1"

            Try
                Call EnabledDisable(False)
                lobjMessage = GetDataFromServer(Orders.SERVLET_NAME_DELETE_UNSENTORDER, lstrParameters, lstrValues, False, Nothing, False, "")
                ' The list is reloaded after the request, as Cancel reloads it.
                tmrRefresh.Enabled = True
                lobjSplitstr = lobjMessage.Split("|"c)

                ' Unlike the single cancel, a failure here is shown with the information icon.
                If Not lobjSplitstr(0) = SUCCESS_FLAG Then
                    MyMessage.Show(lobjSplitstr(1).ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                End If


            Catch ex As Exception
                Logger.WriteLog("Exception " + ex.Message)
            End Try
            ' Runs whether the request finished or threw, so the buttons come back in both cases.
            Call EnabledDisable(True)

            Cursor = Cursors.Default
        Else
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Enables Disables To UI according to result
    ''' </summary>
    ''' <param name="pblnEnabled">True or False</param>
    Private Sub EnabledDisable(ByVal pblnEnabled As Boolean)
        ' All three action buttons change together, so a cancel or search cannot start while
        ' another request is outstanding.
        btnDelete.Enabled = pblnEnabled
        btnDeleteAll.Enabled = pblnEnabled
        cmdFind.Enabled = pblnEnabled
    End Sub

    ''' <summary>
    ''' Returns true if all the buttons on the UI are disabled
    ''' </summary>
    Private Function AreButtonsDiabled() As Boolean
        ' Returns True when at least one of the three buttons is disabled, and False only when all
        ' three are enabled.
        If btnDelete.Enabled = True AndAlso btnDeleteAll.Enabled = True AndAlso cmdFind.Enabled = True Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Closes the form when ESC Key is pressed
    ''' </summary>
    ''' <param name="sender">sender of the event</param>
    ''' <param name="e">EventArgs which needs to be passed to the procedure</param>
    Private Sub frmCancelUnsentOrders_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Escape is marked handled before the form closes, so the key is not processed further.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            e.Handled = True
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reloads the table after 2 Seconds after cancelling the Orders
    ''' </summary>
    ''' <param name="sender">sender of the event</param>
    ''' <param name="e">EventArgs which needs to be passed to the procedure</param>
    Private Sub tmrRefresh_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrRefresh.Tick
        ' Reloads once and then stops the timer, so each cancel produces one refresh.
        ListOrders()
        tmrRefresh.Enabled = False
    End Sub

    ''' <summary>
    ''' When Closing the Form
    ''' </summary>
    ''' <param name="sender">sender of the event</param>
    ''' <param name="e">CancelEventArgs which needs to be passed to the procedure</param>
    Private Sub frmCancelUnsentOrders_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
    End Sub

    ''' <summary>
    ''' Cancels the form
    ''' </summary>
    ''' <param name="sender">sender of the event</param>
    ''' <param name="e">EventArgs which needs to be passed to the procedure</param>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closes without cancelling anything.
        Me.Close()
    End Sub

    Private Sub frmCancelUnsentOrders_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Reloads on activation only when an account is chosen and no request has the buttons
        ' disabled, so returning to the form does not start a second listing alongside one already
        ' running.
        If ctlSearchControl.SelectedAccount <> "" AndAlso Not AreButtonsDiabled() Then
            ListOrders()
        End If
    End Sub
End Class
