' Loads and edits bulk OFS orders from a book form. Filter choices from the search control, the
' book-type and status combos and the order-number box are copied into parallel name/value arrays
' for the order book, and optionally for the trade book when the combined view is checked.
' OpenOrderBook and SetValueParametersFromControl are the two entry points that fill those arrays
' before a listing is requested. EditOrder sends the checked orders and the entered price to the
' server in one "EditBulkOFSOrders" request. The remaining handlers manage popup-window switching,
' the search panel, button enabling and UI-thread refreshes.
Imports GUI
Imports Constants.OrderBean
Imports Constants.TradeBean
Imports Constants.SearchConstants
Imports Constants.General
Imports Constants.Order
Imports Constants.Portfolio
Imports Constants

Partial Public Class frmOFSBulkOrderModificationBook
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Parameter names for the order-book request; each slot pairs with the same index in
    ''' mstrValueParameters, so index 18 must hold at least 21 slots.
    ''' </summary>
    Private mstrNameParameters() As String
    ''' <summary>
    ''' Values for the order-book request, cleared and refilled by SetOrderBookValues on every call,
    ''' so nothing from an earlier filter carries over.
    ''' </summary>
    Private mstrValueParameters() As String

    'Added for TradeBook 
    Private mstrTradeNameParameters() As String
    ''' <summary>
    ''' Values for the trade-book request, indexed to match mstrTradeNameParameters, which uses a
    ''' different layout from the order arrays (token at 14, trade number at 17, strike at 18).
    ''' </summary>
    Private mstrTradeValueParameters() As String

    ''' <summary>
    ''' Book-type table; column 0 of the row picked by cboBookType.SelectedIndex is the value sent
    ''' as the book type.
    ''' </summary>
    Public mStrBookType(,) As String

    'array to send filter parameter to listorders
    Private mstrFilterParam() As String
    ''' <summary>
    ''' Whether the search panel is docked open; read after F5 to decide where focus goes, and reset
    ''' to False when the form closes.
    ''' </summary>
    Private mblnDockpnlstate As Boolean

    Friend WithEvents cmdFind As GUI.cmpButton
    Friend WithEvents btnEditorder As GUI.cmpButton
    Friend WithEvents ctlSearchControl As SearchControl.SearchControl
    Friend WithEvents cboBookType As GUI.cmpCombobox
    Friend WithEvents txtOrderNumber As GUI.cmpTextbox
    Friend WithEvents chkShowCombinedBook As GUI.cmpCheckbox

    ''' <summary>
    ''' The optional flag is not read in the body, so every caller gets the same checks and prompts.
    ''' </summary>
    Public Sub EditOrder(Optional ByVal pblnCalledFromOrderEntryForm As Boolean = False)

        ' Only the first two slots are filled (the old order ids and the price); the other four
        ' stay Nothing when passed to the server call.
        Dim arrColumn(5) As String
        Dim arrValue(5) As String
        Dim strData As String = Nothing
        Try
            Dim intCount As Integer
            Dim itmCheck As ListViewItem = Nothing
            ' Editing works only in checkbox mode; a list without checkboxes gets a prompt and the
            ' method exits before anything is sent.
            If ctlInheritedList.CheckBoxes Then
                intCount = ctlInheritedList.CheckedItems.Count
                If ctlInheritedList.CheckedItems.Count > 0 Then
                    itmCheck = ctlInheritedList.CheckedItems(0)
                End If
            Else
                MessageBox_Show(Me, "Please mark the checkbox to modify", gstrMyTitle, Text, MessageBoxIcon.Information)
                Exit Sub
            End If


            ' intCount is still zero here if nothing is checked, so this message covers an empty
            ' selection.
            If intCount = 0 Then
                MessageBox_Show(Me, "Please Select an Order/Auction to modify", gstrMyTitle, Text, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim FirstElementAfterSplit() As String
            If MessageBox_Show(Me, "Are you sure you want to Edit selected orders?", Text, gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then


                arrColumn(0) = "BULKOLDIDS"
                ' SelectedNodes(False) supplies the combined id text for the checked rows; if it
                ' comes back empty, the request is skipped silently after the user has already
                ' confirmed.
                arrValue(0) = SelectedNodes(False)
                arrColumn(1) = OrderBean.f_Price
                arrValue(1) = txtPrice.Text.ToString

                If String.IsNullOrEmpty(arrValue(0)) = False Then
                    ' The global flag decides which server path carries the request; both calls
                    ' take identical arguments.
                    If gblnSendOrderOverInteractiveIP Then
                        strData = GetDataFromInteractiveServer("EditBulkOFSOrders", arrColumn, arrValue, False, Nothing, False, "")
                    Else
                        strData = GetDataFromServer("EditBulkOFSOrders", arrColumn, arrValue, False, Nothing, False, "")
                    End If

                    ' The reply is pipe-delimited, field 0 being a status and field 1 a message;
                    ' for a reply like "X|Price out of range" the status differs from SUCCESS_FLAG
                    ' and "Price out of range" is shown.
                    FirstElementAfterSplit = strData.Split("|"c)
                    If FirstElementAfterSplit(0) <> SUCCESS_FLAG Then
                        MessageBox_Show(Me, FirstElementAfterSplit(1).ToString, gstrMyTitle, Text, MessageBoxIcon.Exclamation)
                    Else
                        MessageBox_Show(Me, "Orders sent for modification", gstrMyTitle, Text, MessageBoxIcon.Information)
                    End If

                End If
            End If

        Catch objException As Exception
            ' Any failure, including a reply with no second field, ends here as an error box
            ' instead of propagating.
            MessageBox_Show(Me, "Error while modify Bulk OFS Order : " & objException.Message.ToString, gstrMyTitle, Text, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmListOrders_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Escape and Delete are both swallowed; only Escape does anything, and only when no
        ' multi-form owner is set.
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape AndAlso SetMultiFrmOnwer Is Nothing Then
                ' With books frozen, Escape moves to the next popup instead of closing this one.
                If gblnFeezeKeyBooks = False Then
                    ' The form leaves the switch collection before closing so later Escape or
                    ' Ctrl+Tab cycling never lands on a disposed window.
                    gfrmSwitchPopupWinColl.Remove(Me)
                    ShiftBetweenPopupWindowsOnEscape(True)
                    Me.Close()
                Else
                    ShiftBetweenPopupWindows(True)
                End If
            End If
            e.Handled = True
        ElseIf e.Control = True AndAlso e.KeyCode = Keys.Tab Then
            ShiftBetweenPopupWindows(True)
        ElseIf e.KeyCode = Keys.F5 Then
            ' F5 toggles the docked search panel; mblnDockpnlstate is then read to put focus on
            ' the exchange field when the panel is open, or back on the form when it is closed.
            ShowHideSearchPnl(dockmanger, mblnDockpnlstate)

            If mblnDockpnlstate Then
                ctlSearchControl.setFocusOnExchange()
            Else
                Me.Activate()
            End If

            e.Handled = True
        Else
            ' Keys not handled here fall through to the MDI main form so global shortcuts still
            ' work while this form has focus.
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If
    End Sub


    Private Sub frmListOrders_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Same cleanup as the Escape path, for closes started elsewhere, such as the window's
        ' close box.
        gfrmSwitchPopupWinColl.Remove(Me)
        mblnDockpnlstate = False
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub EnabledDisable(ByVal pblnEnabled As Boolean)
        If Me.InvokeRequired Then
            ' Calls from a worker thread are re-posted to the UI thread with BeginInvoke; the
            ' buttons change later, not before this call returns.
            BeginInvoke(New del_EnabledDisable(AddressOf EnabledDisable), New Object() {pblnEnabled})
        Else
            btnDelete.Enabled = pblnEnabled
            btnDeleteAll.Enabled = pblnEnabled
            cmdFind.Enabled = pblnEnabled
            btnEditorder.Enabled = pblnEnabled
        End If
    End Sub


    Public Sub RefreshControls()
        ctlSearchControl.RefreshControls()
        ' Resets the status filter to its first entry alongside the search control's own reset.
        cboStatus.SelectedIndex = 0

    End Sub
    Private Function AreButtonsDiabled() As Boolean

        ' Returns True if any one of the four action buttons is disabled, which is the state
        ' EnabledDisable(False) leaves behind.
        If btnDelete.Enabled = False Or btnDeleteAll.Enabled = False Or cmdFind.Enabled = False Or btnEditorder.Enabled = False Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub SetNameParameters()
        ' set the values in name parameter array
        mstrNameParameters(0) = PARAMEXCHANGE
        mstrNameParameters(1) = PARAMSEGMENT
        mstrNameParameters(2) = PARAMSYMBOL
        mstrNameParameters(15) = PARAMTOKEN
        mstrNameParameters(3) = PARAMMARKET
        mstrNameParameters(4) = PARAMSERIES
        mstrNameParameters(5) = PARAMINSTRUMENTTYPE
        mstrNameParameters(6) = PARAMOPTIONTYPE
        mstrNameParameters(7) = PARAMUSER
        mstrNameParameters(8) = PARAMACCOUNT
        mstrNameParameters(9) = PARAMINTRADAY
        mstrNameParameters(10) = PARAMBUYSELLINDICATOR
        mstrNameParameters(11) = PARAMGROUP
        mstrNameParameters(12) = OrderBean.f_BookType
        mstrNameParameters(13) = PARAMAGGREGATE
        mstrNameParameters(14) = OrderBean.f_Status
        mstrNameParameters(16) = PARAMEXPIRYDATE

        mstrNameParameters(17) = PARAMORDERNUMBER

        mstrNameParameters(18) = "StartTime"
        mstrNameParameters(19) = "EndTime"
        mstrNameParameters(20) = PARAMSTRIKEPRICE

        ' Names for the unsent-orders request, filled here together with the book names.
        mstrUnsentOrdersNameParameters(0) = "oeid"
        mstrUnsentOrdersNameParameters(1) = "whattodo"

        'Set Traded name parameter array 
        mstrTradeNameParameters(0) = PARAMEXCHANGE
        mstrTradeNameParameters(1) = PARAMSEGMENT
        mstrTradeNameParameters(14) = PARAMTOKEN
        mstrTradeNameParameters(2) = PARAMSYMBOL
        mstrTradeNameParameters(4) = PARAMSERIES
        mstrTradeNameParameters(3) = PARAMMARKET
        mstrTradeNameParameters(5) = PARAMINSTRUMENTTYPE
        mstrTradeNameParameters(6) = PARAMOPTIONTYPE
        mstrTradeNameParameters(7) = PARAMUSER
        mstrTradeNameParameters(8) = PARAMACCOUNT
        mstrTradeNameParameters(9) = PARAMINTRADAY
        mstrTradeNameParameters(10) = PARAMBUYSELLINDICATOR
        mstrTradeNameParameters(11) = PARAMGROUP
        mstrTradeNameParameters(12) = TradeBean.f_BookType
        mstrTradeNameParameters(13) = PARAMAGGREGATE
        mstrTradeNameParameters(15) = PARAMEXPIRYDATE
        mstrTradeNameParameters(16) = PARAMORDERNUMBER
        mstrTradeNameParameters(17) = TradeBean.f_Number
        mstrTradeNameParameters(18) = PARAMSTRIKEPRICE
    End Sub

    Private Sub SetValueParametersFromControl(Optional ByVal pstrOrdNum As String = "", _
                                              Optional ByVal pstrUsId As String = "", _
                                              Optional ByVal pstrExch As String = "", _
                                              Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdNum As String = "")
        '---
        'To send trade book request
        '---
        'The trade number is added when the trade number is double clicked
        If pstrOrdNum.Length > 0 Then
            SetOrderBookValues(pstrUsId, _
                pstrExch, _
                ctlSearchControl.SelectedMarketId, _
                ctlSearchControl.SelectedSegmentId, _
                pstrToken, _
                ctlSearchControl.SelectedSymbol, _
                ctlSearchControl.SelectedSeries, _
                ctlSearchControl.SelectedInstrumentName, _
                ctlSearchControl.SelectedDisplayExpiryDate, _
                ctlSearchControl.SelectedStrikePrice, _
                ctlSearchControl.SelectedOptionType, _
                ctlSearchControl.SelectedBuySell, _
                ctlSearchControl.SelectDay, _
                ctlSearchControl.SelectedGroup, _
                mStrBookType(cboBookType.SelectedIndex, 0), _
                ctlSearchControl.SelectedAggregate, _
                mStrStatus(cboStatus.SelectedIndex, 0), _
                ctlSearchControl.SelectedLongExpiryDate, _
                pstrOrdNum)
        Else
            ' Normal path: all filters come from the search control, the token is blank, and the
            ' order number is whatever is typed in txtOrderNumber.
            SetOrderBookValues(ctlSearchControl.SelectedAccount, _
                ctlSearchControl.SelectedExchangeId, _
                ctlSearchControl.SelectedMarketId, _
                ctlSearchControl.SelectedSegmentId, _
                "", _
                ctlSearchControl.SelectedSymbol, _
                ctlSearchControl.SelectedSeries, _
                ctlSearchControl.SelectedInstrumentName, _
                ctlSearchControl.SelectedDisplayExpiryDate, _
                ctlSearchControl.SelectedStrikePrice, _
                ctlSearchControl.SelectedOptionType, _
                ctlSearchControl.SelectedBuySell, _
                ctlSearchControl.SelectDay, _
                ctlSearchControl.SelectedGroup, _
                mStrBookType(cboBookType.SelectedIndex, 0), _
                ctlSearchControl.SelectedAggregate, _
                mStrStatus(cboStatus.SelectedIndex, 0), _
                ctlSearchControl.SelectedLongExpiryDate, _
                txtOrderNumber.Text)
        End If
        '--
        'To send trade book request
        '---
        If chkShowCombinedBook.Checked Then
            ' The trade book is filled only for the combined view; with a trade number both the
            ' row's order and trade numbers are sent, but account and exchange still come from the
            ' search control and the token stays blank.
            If pstrTrdNum.Length > 0 Then
                SetTradeBookValues(ctlSearchControl.SelectedAccount, _
                    ctlSearchControl.SelectedExchangeId, _
                    ctlSearchControl.SelectedMarketId, _
                    ctlSearchControl.SelectedSegmentId, _
                    "", _
                    ctlSearchControl.SelectedSymbol, _
                    ctlSearchControl.SelectedSeries, _
                    ctlSearchControl.SelectedInstrumentName, _
                    ctlSearchControl.SelectedDisplayExpiryDate, _
                    ctlSearchControl.SelectedStrikePrice, _
                    ctlSearchControl.SelectedOptionType, _
                    ctlSearchControl.SelectedBuySell, _
                    ctlSearchControl.SelectDay, _
                    ctlSearchControl.SelectedGroup, _
                    mStrBookType(cboBookType.SelectedIndex, 0), _
                    ctlSearchControl.SelectedAggregate, _
                    mStrStatus(cboStatus.SelectedIndex, 0), _
                    ctlSearchControl.SelectedLongExpiryDate, _
                    pstrOrdNum, _
                    pstrTrdNum)
            Else
                SetTradeBookValues(ctlSearchControl.SelectedAccount, _
                    ctlSearchControl.SelectedExchangeId, _
                    ctlSearchControl.SelectedMarketId, _
                    ctlSearchControl.SelectedSegmentId, _
                    "", _
                    ctlSearchControl.SelectedSymbol, _
                    ctlSearchControl.SelectedSeries, _
                    ctlSearchControl.SelectedInstrumentName, _
                    ctlSearchControl.SelectedDisplayExpiryDate, _
                    ctlSearchControl.SelectedStrikePrice, _
                    ctlSearchControl.SelectedOptionType, _
                    ctlSearchControl.SelectedBuySell, _
                    ctlSearchControl.SelectDay, _
                    ctlSearchControl.SelectedGroup, _
                    mStrBookType(cboBookType.SelectedIndex, 0), _
                    ctlSearchControl.SelectedAggregate, _
                    mStrStatus(cboStatus.SelectedIndex, 0), _
                    ctlSearchControl.SelectedLongExpiryDate, _
                    txtOrderNumber.Text)
            End If
        End If
        ' User id slot 7 is written again after the fill methods, and the trade array gets it even
        ' when the combined view is off.
        mstrValueParameters(7) = gobjUtilityLoginDetails.UserId
        mstrTradeValueParameters(7) = gobjUtilityLoginDetails.UserId

    End Sub
    ''' <summary>
    ''' Several parameters (exchange, market, expiry, option type) are accepted but not stored,
    ''' since exchange and market are fixed values and expiry comes from pstrLongExpiryDate.
    ''' </summary>
    Private Sub SetOrderBookValues(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, _
        ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, _
        ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, _
        ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, _
        ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String, _
        ByVal pstrLongExpiryDate As String, ByVal pstrOrderNumber As String, Optional ByVal pstrStartTime As String = "", Optional ByVal pstrEndTime As String = "")
        ' mstrFilterParam keeps the search control's display values for the listing screen,
        ' separate from the ids sent to the server.
        mstrFilterParam(0) = ctlSearchControl.selectedExchange
        mstrFilterParam(1) = ctlSearchControl.SelectedAccount
        mstrFilterParam(2) = ctlSearchControl.SelectedSymbol
        mstrFilterParam(3) = ctlSearchControl.SelectedDisplayExpiryDate
        mstrFilterParam(4) = ctlSearchControl.SelectedDisplayStrikePrice
        mstrFilterParam(5) = ctlSearchControl.selectedSegment
        mstrFilterParam(6) = ctlSearchControl.selectedMarket
        mstrFilterParam(7) = ctlSearchControl.SelectedOptionType

        '--
        'initialise the value parameter array
        'and set the parameters
        '--
        Dim intCount As Integer
        ' Every slot is cleared first, so optional slots such as 16, 18, 19 and 20 are blank
        ' unless set below.
        For intCount = 0 To mstrValueParameters.Length - 1
            mstrValueParameters(intCount) = ""
        Next

        ' Set the default value for group
        If pstrGroup Is Nothing OrElse pstrGroup.Trim.Length = 0 Then
            pstrGroup = "Y"
        End If


        If pstrAggregate Is Nothing OrElse pstrAggregate.Trim.Length = 0 Then
            pstrAggregate = "N"
        End If
        '--
        ' set value for the exchange
        '--
        If Not mstrValueParameters(0) Is Nothing Then
            If mstrValueParameters(0).Length = 0 Then
                mstrValueParameters(0) = EX_ZALVITRO_VALUE
            End If
        Else
            mstrValueParameters(0) = EX_ZALVITRO_VALUE
        End If

        '--
        ' Set the segment
        '--
        mstrValueParameters(1) = pstrSegmentId

        '--
        ' Set the symbol
        '--
        mstrValueParameters(2) = pstrSymbol
        mstrValueParameters(15) = pstrToken
        ' The market slot is fixed to SELRANEX_OFS_VALUE; pstrMarketId is not consulted.
        mstrValueParameters(3) = SELRANEX_OFS_VALUE
        mstrValueParameters(4) = pstrSeries
        mstrValueParameters(5) = pstrInstrumentType
        If pstrStrikePrice IsNot Nothing Then
            ' The strike slot stays blank for the values "-0.01" and "-1"; any other non-null
            ' strike such as "150" is sent as is.
            If pstrStrikePrice <> "-0.01" AndAlso pstrStrikePrice <> "-1" Then
                mstrValueParameters(20) = pstrStrikePrice
            End If
        End If


        '------------
        ' set the values for LDB and non-LDB users
        '------------
        ' for LDB users

        If gblnLDBSelf OrElse gblnLDBAll Then

            ' LDB users: a non-blank account is resolved to a user id (the logged-in user's own id
            ' when there are no sub-users, otherwise a lookup by account); a blank account leaves
            ' slot 8 empty.
            If pstrBackOfficeId IsNot Nothing AndAlso pstrBackOfficeId.Trim.Length > 0 Then
                If gobjUtilityLoginDetails.HasSubUsers = False Then
                    mstrValueParameters(8) = gobjUtilityLoginDetails.UserId()

                Else
                    mstrValueParameters(8) = LDB.User.GetUserId(pstrBackOfficeId)
                End If
            End If
        Else
            '' for non-LDB users

            If pstrBackOfficeId IsNot Nothing AndAlso pstrBackOfficeId.Trim.Length > 0 AndAlso pstrBackOfficeId = "OWN" Then
                mstrValueParameters(8) = gobjUtilityLoginDetails.UserLoginId
            ElseIf Not mstrValueParameters(8) Is Nothing Then
                If mstrValueParameters(8).Length = 0 Then
                    mstrValueParameters(8) = pstrBackOfficeId
                End If
            Else
                mstrValueParameters(8) = pstrBackOfficeId
            End If
        End If

        ' Set the time in force or intraday parameter
        mstrValueParameters(9) = pstrIntraDay


        ' Set the value for buy sell indicator
        mstrValueParameters(10) = pstrBuySellIndicator


        ' Set the value for group
        mstrValueParameters(11) = pstrGroup


        ' Set the value for bookType
        mstrValueParameters(12) = pstrBookType

        mstrValueParameters(13) = pstrAggregate

        ' Set the value for status
        mstrValueParameters(14) = pstrStatus

        ' The long expiry date is compared numerically; zero leaves slot 16 blank.
        If pstrLongExpiryDate <> 0 Then
            mstrValueParameters(16) = pstrLongExpiryDate
        End If

        mstrValueParameters(17) = pstrOrderNumber
        mstrValueParameters(7) = gobjUtilityLoginDetails.UserId
        ' Start and end times go out only when non-blank, so callers that omit them send no time
        ' window.
        If pstrStartTime.Trim.Length > 0 Then mstrValueParameters(18) = pstrStartTime
        If pstrEndTime.Trim.Length > 0 Then mstrValueParameters(19) = pstrEndTime

    End Sub


    Private Sub SetTradeBookValues(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, _
        ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, _
        ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, _
        ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, _
        ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String, _
        ByVal pstrLongExpiryDate As String, ByVal pstrOrderNumber As String, Optional ByVal pstrTrdNum As String = "")

        '--
        'initialise the value parameter array
        'and set the parameters
        '--
        Dim intCount As Integer
        ' The trade array is cleared fully before each fill, just like the order array.
        For intCount = 0 To mstrTradeValueParameters.Length - 1
            mstrTradeValueParameters(intCount) = ""
        Next

        ' Set the default value for group
        If pstrGroup Is Nothing OrElse pstrGroup.Trim.Length = 0 Then
            pstrGroup = "Y"
        End If


        If pstrAggregate Is Nothing OrElse pstrAggregate.Trim.Length = 0 Then
            pstrAggregate = "N"
        End If
        '--
        ' set value for the exchange
        '--
        mstrTradeValueParameters(0) = pstrExchangeId


        '--
        ' Set the market
        '--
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
        '------------
        ' set the values for LDB and non-LDB users
        '------------
        ' for LDB users

        If gblnLDBSelf OrElse gblnLDBAll Then

            If pstrBackOfficeId IsNot Nothing AndAlso pstrBackOfficeId.Trim.Length > 0 Then
                If gobjUtilityLoginDetails.HasSubUsers = False Then
                    mstrTradeValueParameters(8) = gobjUtilityLoginDetails.UserId()

                Else
                    mstrTradeValueParameters(8) = LDB.User.GetUserId(pstrBackOfficeId)
                End If
            End If
        Else
            '' for non-LDB users


            mstrTradeValueParameters(8) = pstrBackOfficeId

        End If

        If pstrLongExpiryDate <> 0 Then
            mstrTradeValueParameters(15) = pstrLongExpiryDate
        End If

        mstrTradeValueParameters(16) = pstrOrderNumber
        ' Slot 17 carries the trade number; it is "" unless a specific trade was double-clicked.
        mstrTradeValueParameters(17) = pstrTrdNum

        If pstrStrikePrice IsNot Nothing Then
            ' Same strike rule as the order book: "-0.01" and "-1" leave slot 18 blank.
            If pstrStrikePrice <> "-0.01" AndAlso pstrStrikePrice <> "-1" Then
                mstrTradeValueParameters(18) = pstrStrikePrice
            End If
        End If
    End Sub

    Private Sub HandleOrderBookRefreshAfterPartialDownload()
        Try
            ' The refresh is posted to the UI thread with BeginInvoke, so this can be called from
            ' the download thread; failures are only logged and the book keeps its current rows.
            Dim objRefresh As New RefreshBook(AddressOf RefreshOrderBook)
            BeginInvoke(objRefresh)
        Catch objException As Exception
            Infrastructure.Logger.WriteLog("Error in HandleOrderBookRefreshAfterPartialDownload " + objException.Message)
        End Try
    End Sub

    Private Sub RefreshOrderBook()
        ' Reloads the book with the flags set to True and no row filters.
        ListOrder(True, True, "", "", "", "", "", "", Nothing)
    End Sub

    ''' <summary>
    ''' The key event is ignored; this opens the book with all defaults.
    ''' </summary>
    Public Sub OpenOrderList(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)
        OpenOrderBook()
    End Sub


    Public Sub OpenOrderBook(Optional ByVal pstrBackOfficeId As String = "", _
        Optional ByVal pstrExchangeId As String = "0", _
        Optional ByVal pstrMarketId As String = "0", _
        Optional ByVal pstrSegmentId As String = "0", _
        Optional ByVal pstrToken As String = "", _
        Optional ByVal pstrSymbol As String = "", _
        Optional ByVal pstrSeries As String = "", _
        Optional ByVal pstrInstrumentType As String = "", _
        Optional ByVal pstrExpiryDate As String = "", _
        Optional ByVal pstrStrikePrice As String = "", _
        Optional ByVal pstrOptionType As String = "", _
        Optional ByVal pstrBuySellIndicator As String = "", _
        Optional ByVal pstrIntraDay As String = "", _
        Optional ByVal pstrGroup As String = "", _
        Optional ByVal pstrBookType As String = "", _
        Optional ByVal pstrAggregate As String = "", _
        Optional ByVal pstrStatus As String = "", _
        Optional ByVal pobjStartTime As DateTime = Nothing, _
        Optional ByVal pobjEndTime As DateTime = Nothing)
        SetSymbol = pstrSymbol
        SetSeries = pstrSeries
        ' Exchange and market on the search control are always set to the fixed OFS values,
        ' whatever ids were passed; only the segment follows pstrSegmentId.
        ctlSearchControl.selectedExchange = EX_ZALVITRO

        ctlSearchControl.selectedMarket = SELRANEX_OFS
        ctlSearchControl.selectedSegment = gobjUtilityEMS.GetSegmentString(pstrSegmentId)
        ctlSearchControl.SelectedSymbol = pstrSymbol
        ctlSearchControl.SelectedDisplayExpiryDate = ""
        ctlSearchControl.SelectedDisplayStrikePrice = ""
        ctlSearchControl.SelectedOptionType = ""

        ' Contract details are looked up only when exchange > 0, market > 1 and token > 0; with
        ' the default "0" exchange the lookup is skipped and expiry, strike and option type stay
        ' blank.
        If pstrExchangeId > 0 AndAlso pstrMarketId > 1 AndAlso pstrToken > 0 Then
            Dim objContract As Utilities.ContractBase = gobjUtilityScript.GetScript(pstrExchangeId, pstrToken, pstrMarketId)
            If objContract IsNot Nothing Then
                ctlSearchControl.SelectedDisplayExpiryDate = objContract.DisplayExpiryDate
                ctlSearchControl.SelectedOptionType = objContract.OptionType
                ' Strike values of "-0.01" and "-1" are not shown, the same rule used when
                ' building the request arrays.
                If objContract.DisplayStrikePrice <> "-0.01" AndAlso objContract.DisplayStrikePrice <> "-1" Then
                    ctlSearchControl.SelectedDisplayStrikePrice = objContract.DisplayStrikePrice
                End If
            End If

        End If
        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
        ' A null account is turned into "" so the Trim calls below can run.
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
            pstrBackOfficeId = ""
        End If
        ctlSearchControl.SelectedAccount = pstrBackOfficeId
        ' With no account given, the login's account prefix (if any) is shown in the search
        ' control but not sent; a given account is read back from the control so the value the
        ' control holds is what is sent.
        If pstrBackOfficeId.Trim.Length = 0 Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        Else
            pstrBackOfficeId = ctlSearchControl.SelectedAccount
        End If
        ' Omitted DateTime arguments are DateTime.MinValue and format as "0001-01-01 00:00:00",
        ' which is not blank, so SetOrderBookValues always fills the start and end time slots.
        Dim endTime As String = pobjEndTime.ToString("yyyy-MM-dd HH:mm:ss")
        Dim startTime As String = pobjStartTime.ToString("yyyy-MM-dd HH:mm:ss")

        ' The order number is passed as Nothing, so slot 17 carries no order number on this path.
        SetOrderBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, _
                           ctlSearchControl.SelectedDisplayExpiryDate, ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, _
                           pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, ctlSearchControl.SelectedLongExpiryDate, Nothing, startTime, endTime)
        If chkShowCombinedBook.Checked Then
            SetTradeBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, _
                               ctlSearchControl.SelectedDisplayExpiryDate, ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, _
                               pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, ctlSearchControl.SelectedLongExpiryDate, Nothing)
        End If
        ' The form is made visible before the listing is requested so the book can fill into a
        ' shown window.
        Me.Visible = True
        Me.Invalidate()
        ListOrder(False, False, "", "", "", "", "", "", Nothing)

    End Sub


End Class
