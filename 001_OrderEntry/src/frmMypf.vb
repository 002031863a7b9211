' Shows a client's portfolio in a checked list, lets the user add, edit and delete portfolio lots,
' and starts buy, sell or market-by-price actions for the checked row. Every server call goes
' through GetDataFromServer, which posts parallel name and value arrays and writes the login key
' and thick-client pair into their last two slots, so each caller declares its arrays two slots
' larger than the names it sets. Replies are read two ways: as '|' fields (flag, message, record
' count) and as '~' segments, whose last segment holds the row tokens. The split reply is kept in
' totalqty and splittoken so later clicks can find the checked row's record and token. Modifying
' and deleting take two steps: Modify or Delete loads one symbol's lots, then the panel's modify
' button or Script delete acts on the checked lot and reloads the list.
Imports Search
Imports CommonDialog
Imports Constants.General
Imports System.Text.RegularExpressions

''' <summary>
''' Column 0 of ctlInheritedList is the check column. It is reset to 20 pixels wide after loads and
''' mode changes, and the CSV export leaves it out.
''' </summary>
Public Class frmMypf
    Inherits GUI.cmpForm
    Private mobjUtilityConnParameters As Utilities.UtilitiesHelper.UtilityConnParameters
    ''' <summary>
    ''' Servlet names, without slashes, that IsServletInSecureList looks up as keys. While this is
    ''' Nothing, every request goes out over http.
    ''' </summary>
    Private mobjSecureServletList As Hashtable = Nothing
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Last '~' segment of the latest portfolio reply. Its '|' parts, kept in splittoken, are the
    ''' list rows' tokens in order, so splittoken(n) is the token of row n.
    ''' </summary>
    Dim tokenstring As String
    Dim splittoken() As String
    ''' <summary>
    ''' True only while ReceiveSelectedUser writes the searched back office id into ctlBackOffice.
    ''' </summary>
    Dim mblnFillingFromSearch As Boolean
    ''' <summary>
    ''' Raised by GenerateOrder. pstrKey has the form 'token ^ exchange ^ 1', and the market id is
    ''' always 1.
    ''' </summary>
    Public Event PlaceOrderEvent(ByVal pintBuySellIndicator As Integer, ByVal pintMarketId As Integer, ByVal pstrKey As String, ByVal pstrQty As String, ByVal pstrPrice As String)
    Dim series As String
    Dim splitseries() As String
    Dim curtotalqty() As String
    ''' <summary>
    ''' The latest portfolio reply split on '~'. List row n is read from element n + 5, so the first
    ''' row's record is totalqty(5). curtotalqty holds that element split on '|' for the row last
    ''' read by GetSymbol, GetEditItems or GenerateOrder.
    ''' </summary>
    Dim totalqty() As String

    ''' <summary>
    ''' Slot numbers in mstrValueParameters used by SetUserStockValues: the back office id goes in
    ''' slot 0 and the login id in slot 1.
    ''' </summary>
    Public Enum UserStock
        BackOfficeId = 0
        LoginId = 1
        SIZE = 4
    End Enum

    ''' <summary>
    ''' Eight slots each. frmMypf_Load and setData use slots 0 to 5. GetDataFromServer writes the
    ''' login key into slot 6 and the thick-client pair into slot 7 on every call, so those two stay
    ''' set between requests.
    ''' </summary>
    Dim mstrNameParameters(7) As String
    Dim mstrValueParameters(7) As String
    ''' <summary>
    ''' Contract search form handed to ShowScripSearchForm by ScriptSearch.
    ''' </summary>
    Dim mobjSearchedScriptSearchForm As Search.frmSearchContracts

    ''' <summary>
    ''' frmMypf_Load has no Handles clause, so this AddHandler is what makes it run when the form
    ''' loads.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmMypf_Load
    End Sub

    ''' <summary>
    ''' Names the portfolio request's parameters in the slots setData fills, and starts on the
    ''' first exchange, market and portfolio type for today, with the add panel closed.
    ''' </summary>
    Private Sub frmMypf_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ctlBackOffice.LoginDetails = gobjUtilityLoginDetails
        mstrNameParameters(0) = "exchange"
        mstrNameParameters(1) = Constants.UserConstants.PARAMPORTFOLIOTYPE1
        mstrNameParameters(2) = "USBackOfficeId"
        mstrNameParameters(3) = Constants.UserConstants.PARAMFROMDATE1
        mstrNameParameters(4) = Constants.UserConstants.PARAMTODATE1
        ' Slots 6 and 7 are left for GetDataFromServer, which fills them with the login key and
        ' thick-client names.
        mstrNameParameters(5) = "Market"
        ' Index 0 of each combo is picked, so setData sends exchange 1, market 1 and portfolio
        ' type 1 until the user changes them.
        cmbExchange.SelectedIndex = 0
        cmbMarket.SelectedIndex = 0
        cmbPFType.SelectedIndex = 0
        frmdate.Value = Date.Today
        todate.Value = Date.Today
        ' The add panel, Script delete and Edit stay hidden or disabled until btnAdd_Click,
        ' btnModify_Click or a search that finds lots turns them on.
        pnlAdd.Visible = False
        btnScriptdelete.Hide()
        btnEdit.Enabled = False
    End Sub

    ''' <summary>
    ''' Receive Selected User
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As UserSearchEventArgs)
        Dim objSearchedUser As Search.SearchedUser
        Dim objUsers As Collection
        If e IsNot Nothing AndAlso e.Users IsNot Nothing Then
            objUsers = e.Users
            If objUsers.Count > 0 Then
                ' Collection is one-based, so index 1 is the first user. Any further users in the
                ' search result are ignored.
                objSearchedUser = objUsers(1)
                mblnFillingFromSearch = True
                ctlBackOffice.SetTxtBackOfficeId = objSearchedUser.BackOfficeId
                mblnFillingFromSearch = False
            End If
        End If
        If sender IsNot Nothing Then
            ' sender is late bound here. The search form is hidden rather than closed, and this
            ' form is shown again below.
            sender.Hide()
        End If
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Copies the back office and login ids from ctlBackOffice into slots 0 and 1 through
    ''' SetUserStockValues.
    ''' </summary>
    Private Sub SetValueParametersFromControl()
        SetUserStockValues(ctlBackOffice.SubUserBackOfficeId, ctlBackOffice.SubUserLoginId)
    End Sub

    ''' <summary>
    ''' Set User Stock Values
    ''' </summary>
    ''' <param name="pstrBackOfficeId"></param>
    ''' <param name="pstrLoginId"></param>
    ''' <remarks></remarks>
    Private Sub SetUserStockValues(ByVal pstrBackOfficeId As String, ByVal pstrLoginId As String)
        Dim i As Integer

        ' Every slot is cleared to empty text first so values from an earlier request don't carry
        ' over. Only the two UserStock slots are then filled.
        For i = 0 To mstrValueParameters.Length - 1
            mstrValueParameters(i) = ""
        Next

        mstrValueParameters(UserStock.BackOfficeId) = pstrBackOfficeId
        mstrValueParameters(UserStock.LoginId) = pstrLoginId
    End Sub
    ''' <summary>
    ''' Resets the form to list mode and posts the portfolio request built from the combos, dates
    ''' and client code. It returns the raw reply, and the callers split it. A non-ALL exchange
    ''' enables trading, Modify and Delete; the 'Zero Holdings' type then turns Modify and Delete
    ''' off again. Besides its callers' own mode changes, this is where the panel is hidden and
    ''' Script delete swapped back for Delete.
    ''' </summary>
    Private Function setData() As String
        btnAdd.Enabled = True
        btnModify.Enabled = True
        btnEdit.Enabled = False
        btnScriptdelete.Hide()
        btnDelete.Show()
        pnlAdd.Visible = False
        If cmbExchange.SelectedItem <> "ALL" Then
            btnEnable()
            btnModify.Enabled = True
            btnScriptdelete.Enabled = False
            btnDelete.Enabled = True
        End If
        If cmbPFType.SelectedItem = "Zero Holdings" Then
            btnModify.Enabled = False
            btnDelete.Enabled = False
        End If

        ' The wait cursor is left on here; each calling handler resets it once it has used the
        ' reply.
        Me.Cursor = Cursors.WaitCursor
        ' Combo indexes are sent one-based: ZALVITRO 1, NSE 2, ALL 3. Portfolio type and market follow
        ' the same rule.
        mstrValueParameters(0) = cmbExchange.SelectedIndex + 1
        mstrValueParameters(1) = cmbPFType.SelectedIndex + 1
        ' Slot 2 must hold the client code. The handlers that reach setData check that it isn't
        ' empty first.
        mstrValueParameters(2) = ctlBackOffice.SubUserBackOfficeId
        mstrValueParameters(3) = frmdate.Text
        mstrValueParameters(4) = todate.Text
        mstrValueParameters(5) = cmbMarket.SelectedIndex + 1

        ' The call is synchronous because no delegate is passed. On a transport error the reply is
        ' '1|message|0', the same shape as a server error.
        Return GetDataFromServer(Constants.UserConstants.SERVLET_PORTFOLIO, mstrNameParameters, mstrValueParameters, False)
    End Function

    ''' <summary>
    ''' Splits on '/', swaps the first two parts and joins them with '-', so the text 'p/q/r'
    ''' becomes 'q-p-r'. Text with fewer than two slashes fails at str(2) with an
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private Function setDate1(ByVal pstrDate As String) As String
        Dim str() As String
        str = pstrDate.Split("/")
        Return str(1) & "-" & str(0) & "-" & str(2)
    End Function

    ''' <summary>
    ''' Validates the inputs, fetches the portfolio through setData and loads it into the list. It
    ''' also rebuilds totalqty and splittoken, which the trading and edit buttons read.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim objRecordset As RecordSplitter.RecordHelper
        Dim account As String
        Dim str As String
        If ctlBackOffice.SubUserBackOfficeId = "" Then
            MyMessage.Show("Please Enter Client Code !!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            ctlBackOffice.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If frmdate.Value > todate.Value Then
            MyMessage.Show("From date should not be greater than To date!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            frmdate.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Market index 1 is accepted only with exchange index 1, NSE. For example, market 1 with
        ' ZALVITRO (index 0) or ALL (index 2) is rejected. The indexes are compared with the
        ' string "1" through VB conversion.
        If cmbMarket.SelectedIndex = "1" And cmbExchange.SelectedIndex <> "1" Then
            MyMessage.Show("Please select Exchange NSE for Futures & Options.", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            cmbExchange.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        str = setData()

        Dim splstring() As String
        ' Reply fields split on '|': field 0 is the flag, where '1' marks an error whose text is
        ' field 1, and field 2 is the record count. A reply with fewer than three fields fails at
        ' the count lookups.
        splstring = str.Split("|")
        If splstring(0) = "1" Then
            MyMessage.Show(splstring(1), gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Dim errormsg As String = splstring(2)

        ' Exchange index 2 plus one gives 3, which is ALL. That branch passes the whole reply to
        ' the list and leaves totalqty and splittoken as they were; Buy, Sell and MBP are off for
        ' ALL through cmbExchange_SelectedIndexChanged.
        If cmbExchange.SelectedIndex + 1 <> 3 Then

            Dim strsp() As String
            strsp = str.Split("~")
            totalqty = str.Split("~")
            account = ""
            Dim ii As Integer
            ' Rejoins every '~' segment except the last two into the record text. Example:
            ' 'a~b~c~d~t' has five segments, so the loop runs from 0 to 2 and gives 'a~b~c'. 'd'
            ' is dropped and 't' becomes the token list.
            For ii = 0 To strsp.Length - 3

                If ii = strsp.Length - 3 Then
                    account = account + strsp(ii)
                Else
                    account = account + strsp(ii) + "~"

                End If

            Next
            ' The last segment holds the row tokens, separated by '|', in list order.
            tokenstring = strsp(strsp.Length - 1)
            splittoken = tokenstring.Split("|")
            Dim s() As String
            s = account.Split("|")
            ' Count field 2 of the record part decides between loading and clearing. A count of
            ' zero or less shows 'No Records Found' and empties the list so that stale rows can't
            ' be picked.
            If s(2) > 0 Then
                objRecordset = New RecordSplitter.RecordHelper(account)

                ctlInheritedList.SetMessage(objRecordset)
                ctlInheritedList.Columns(0).Width = 20
            Else
                MyMessage.Show("No Records Found !!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
                ctlInheritedList.Items.Clear()
            End If

            Me.Cursor = Cursors.Default

        Else
            Dim s1() As String
            s1 = str.Split("|")
            If s1(2) > 0 Then
                objRecordset = New RecordSplitter.RecordHelper(str)

                ctlInheritedList.SetMessage(objRecordset)
                ctlInheritedList.Columns(0).Width = 20
            Else
                MyMessage.Show("No Records Found !!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            End If
            Me.Cursor = Cursors.Default
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Function setDate(ByVal pstrDate As String) As String
        Dim str() As String
        str = pstrDate.Split("/")
        Return str(1) & "/" & str(0) & "/" & str(2)
    End Function
    ''' <summary>
    ''' Posts the parallel name and value arrays to the servlet and returns the reply text. It
    ''' writes into the caller's arrays: the last slot gets the thick-client name and value, and the
    ''' slot before it gets the login key. Arrays therefore need two spare slots at the end, and
    ''' anything a caller puts there is overwritten. Example: a request naming slots 0 to 6 declares
    ''' (8), which gives nine slots and leaves 7 and 8 for these.
    ''' </summary>
    Public Function GetDataFromServer(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, Optional ByVal pblnSecure As Boolean = False, Optional ByVal pobjDelegate As [Delegate] = Nothing) As String
        ' Only the lengths are compared. A mismatch returns the same '1|message|0' shape that
        ' callers already treat as an error.
        If (pstrParameters.Length() <> pstrValues.Length()) Then
            Return "1|Parameter size mismatch|0"
        End If

        Dim strData As String
        Dim objHTTPHelper As New HTTPRequestHelper.HTTPHelper
        objHTTPHelper.Method = "Post"
        objHTTPHelper.TimeOut = gintHTTPTimeOut

        ' Proxy settings are applied only when a proxy server is set, and proxy credentials only
        ' when a proxy user is also set.
        If gobjUtilityConnParameters.PROXYSERVER IsNot Nothing Then
            objHTTPHelper.ProxyServer = gobjUtilityConnParameters.PROXYSERVER
            objHTTPHelper.ProxyPort = gobjUtilityConnParameters.PROXYPORT

            If gobjUtilityConnParameters.PROXYUSER IsNot Nothing Then
                objHTTPHelper.ProxyUserId = gobjUtilityConnParameters.PROXYUSER
                objHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
            End If
        End If
        ' The caller's pblnSecure is replaced by the secure-list lookup, so the list alone decides
        ' between https and http.
        pblnSecure = IsServletInSecureList(pstrServlet)

        If pblnSecure = True Then
            objHTTPHelper.Protocol = "https://"
        Else
            objHTTPHelper.Protocol = "http://"
        End If
        objHTTPHelper.Server = gobjUtilityConnParameters.SERVER
        objHTTPHelper.Servlet = pstrServlet
        objHTTPHelper.CompressData = gblnHTTPCompressed
        pstrParameters(pstrParameters.Length() - 1) = gobjUtilityConnParameters.ThickClientParameter
        pstrValues(pstrValues.Length() - 1) = gobjUtilityConnParameters.ThickClientValue

        pstrParameters(pstrParameters.Length() - 2) = gobjUtilityConnParameters.LoginKeyName
        ' A missing login key value is sent as empty text so that the name and value arrays stay
        ' paired.
        If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
            pstrValues(pstrValues.Length() - 2) = ""
        Else
            pstrValues(pstrValues.Length() - 2) = gobjUtilityConnParameters.LoginKeyValue
        End If

        objHTTPHelper.setValues(pstrParameters, pstrValues)
        Try
            ' With a delegate, the request runs through sendThread, the reply goes to that handler
            ' through OnHTTPResponseCompleted, and this method returns empty text at once. Without
            ' one, send blocks and its reply is returned.
            If pobjDelegate IsNot Nothing Then
                AddHandler objHTTPHelper.OnHTTPResponseCompleted, pobjDelegate
                objHTTPHelper.sendThread()
                strData = ""
            Else
                strData = objHTTPHelper.send
            End If
        Catch ex As Exception
            ' Any exception from the helper becomes '1|' plus its message plus '|0', so callers
            ' see a flagged error with a zero count instead of an exception.
            strData = "1|" & ex.Message & "|0"
        End Try
        Return strData
    End Function

    ''' <summary>
    ''' Is Servlet In Secure List
    ''' </summary>
    ''' <param name="pstrServlet"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsServletInSecureList(ByVal pstrServlet As String) As Boolean
        Try
            'remove the / we receive afterword
            If pstrServlet IsNot Nothing AndAlso pstrServlet <> "" Then
                ' Every '/' is removed, not only a leading one; for example, '/abc/' is looked up
                ' as 'abc'.
                pstrServlet = pstrServlet.Replace("/", "")
                If pstrServlet <> "" AndAlso mobjSecureServletList IsNot Nothing Then
                    Return mobjSecureServletList.ContainsKey(pstrServlet)
                End If
            End If
            ' An empty or Nothing name, a Nothing list and any exception all give False, which
            ' means http.
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Stores the value in mobjUtilityConnParameters. GetDataFromServer reads
    ''' gobjUtilityConnParameters instead.
    ''' </summary>
    Public Property ConnectionParameters() As Utilities.UtilitiesHelper.UtilityConnParameters
        Get
            Return mobjUtilityConnParameters
        End Get
        Set(ByVal Value As Utilities.UtilitiesHelper.UtilityConnParameters)
            mobjUtilityConnParameters = Value
        End Set
    End Property
    ''' <summary>
    ''' Raises PlaceOrderEvent for the single checked row. It stops silently on an empty list, and
    ''' with a message when no row, more than one row or the 'Total' row is checked. The event fires
    ''' only for BuySell 1 or 2, which is passed on as BUY_VALUE or SELL_VALUE respectively.
    ''' </summary>
    Private Sub GenerateOrder(ByVal BuySell As Integer)
        Dim LiViewItem As ListViewItem = Nothing
        Dim strQty As String
        Dim pintMarketId As String
        pintMarketId = 1

        strQty = Nothing
        If ctlInheritedList.Items.Count = 0 Then Exit Sub
        ' The shared market-by-price form is created here if needed so later calls find it; it
        ' isn't shown.
        If gfrmMarketByPrice Is Nothing Then gfrmMarketByPrice = New frmMarketByPrice()
        If ctlInheritedList.CheckedItems.Count > 1 Then
            MyMessage.Show("Please select only one symbol!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Exit Sub
        End If
        If ctlInheritedList.CheckedItems.Count > 0 Then
            LiViewItem = ctlInheritedList.CheckedItems.Item(0)
        End If
        gintCurrentSegment = 1
        If ctlInheritedList.CheckedItems.Count = 0 Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Exit Sub
        End If

        ' The last list row is never given a token. When it is checked, glngCMToken keeps its
        ' earlier value, and the check below stops the order if column 1 of that row reads
        ' 'Total'.
        If LiViewItem.Index < ctlInheritedList.Items.Count - 1 Then
            glngCMToken = splittoken(LiViewItem.Index)
        End If

        If ctlInheritedList.CheckedItems.Item(0).SubItems(1).Text = "Total" Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Exit Sub
        End If
        ' Slot 0 still holds the one-based exchange that setData sent, so the order key names the
        ' exchange the list was loaded for.
        Dim account As String = mstrValueParameters(0)
        ' Fields 2 and 4 of the checked row's record go out as the event's quantity and price
        ' arguments.
        curtotalqty = totalqty(LiViewItem.Index + 5).Split("|")
        ' The key is "token ^ exchange ^ 1", where exchange is the one-based index setData stored
        ' in slot 0. Example: token 123 on ZALVITRO gives "123 ^ 1 ^ 1".
        strQty = glngCMToken.ToString() & " ^ " & account.ToString() & " ^ 1"
        If BuySell = 1 Then
            RaiseEvent PlaceOrderEvent(BUY_VALUE, pintMarketId, strQty, curtotalqty(2), curtotalqty(4))
        Else
            If BuySell = 2 Then
                RaiseEvent PlaceOrderEvent(SELL_VALUE, pintMarketId, strQty, curtotalqty(2), curtotalqty(4))
            End If
        End If
    End Sub

    Private Sub btnBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuy.Click
        GenerateOrder(BUY_VALUE)
    End Sub
    ''' <summary>
    ''' Builds a token string for the checked row and shows the shared market-by-price window with
    ''' it. The string is made of 'segment||token||exchange' entries joined by '~'. The token comes
    ''' from splittoken by row index, and the last row is refused with a message.
    ''' </summary>
    Public Sub ShowMarketByPrice(ByVal strTestToken() As String)

        Dim LiViewItem As ListViewItem = Nothing
        Dim strTokenString As String = ""
        Dim blnIsFuture As Boolean = False

        Dim strTempToken As String = ""
        If gfrmMarketByPrice Is Nothing Then gfrmMarketByPrice = New frmMarketByPrice()
        If ctlInheritedList.Items.Count = 0 Then Exit Sub
        If ctlInheritedList.CheckedItems.Count > 1 Then
            MyMessage.Show("Please select only one symbol!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Exit Sub
        End If
        If ctlInheritedList.CheckedItems.Count = 0 Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Exit Sub
        End If

        If ctlInheritedList.CheckedItems.Count > 0 Then LiViewItem = ctlInheritedList.CheckedItems.Item(0)
        ' The segment is set to 1 before the branches below, so which branch runs depends on how 1
        ' compares with SELRANEX_EQUITY_VALUE.
        gintCurrentSegment = 1
        If LiViewItem.Index < ctlInheritedList.Items.Count - 1 Then
            glngCMToken = splittoken(LiViewItem.Index)
        Else
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Exit Sub
        End If

        ' With combined MBP, the security is looked up by CM exchange and token. If it has an
        ' ISIN, the security with the same ISIN on the other exchange is appended. Example: token
        ' 123 whose ISIN maps to token 456 gives '1||123||' plus gstrCMExchange, then '~1||456||'
        ' plus the other exchange's name.
        If gblnCombinedMBP Then
            'Try to get CM token
            If gintCurrentSegment = SELRANEX_EQUITY_VALUE Then
                Dim objSecurity As Utilities.SecurityBase = CType(gobjUtilityScript.GetScript(gobjUtilityEMS.GetExchangeId(gstrCMExchange), glngCMToken, Integer.Parse(SELRANEX_EQUITY_VALUE)), Utilities.SecurityBase)
                ' If no security is found, strTokenString stays empty and is passed on as it is.
                If objSecurity IsNot Nothing Then
                    Dim strISIN As String = objSecurity.ISIN
                    If strISIN IsNot Nothing AndAlso strISIN.Trim.Length > 0 Then
                        strTokenString = gintCurrentSegment & "||" & glngCMToken & "||" & gstrCMExchange
                        If gobjUtilityEMS.GetExchangeId(gstrCMExchange) = EX_ZALVITRO_VALUE Then
                            objSecurity = gobjUtilityScript.GetSecurityWithISIN_No(EX_NSE_VALUE, strISIN)
                            If objSecurity IsNot Nothing Then
                                strTokenString = strTokenString & "~" & gintCurrentSegment & "||" & objSecurity.Token & "||" & EX_NSE
                            End If
                        ElseIf gobjUtilityEMS.GetExchangeId(gstrCMExchange) = EX_NSE_VALUE Then
                            objSecurity = gobjUtilityScript.GetSecurityWithISIN_No(EX_ZALVITRO_VALUE, strISIN)
                            If objSecurity IsNot Nothing Then
                                strTokenString = strTokenString & "~" & gintCurrentSegment & "||" & objSecurity.Token & "||" & EX_ZALVITRO
                            End If
                        End If
                    Else
                        ' Without an ISIN, only the single entry is built. It is named by the
                        ' exchange string for the CM exchange id or, for any other exchange, by
                        ' the security's own exchange id.
                        If gobjUtilityEMS.GetExchangeId(gstrCMExchange) = EX_ZALVITRO_VALUE Then
                            strTokenString = gintCurrentSegment & "||" & glngCMToken & "||" & gobjUtilityEMS.GetExchangeString(EX_ZALVITRO_VALUE)
                        ElseIf gobjUtilityEMS.GetExchangeId(gstrCMExchange) = EX_NSE_VALUE Then
                            strTokenString = gintCurrentSegment & "||" & glngCMToken & "||" & gobjUtilityEMS.GetExchangeString(EX_NSE_VALUE)
                        Else
                            strTokenString = gintCurrentSegment & "||" & glngCMToken & "||" & gobjUtilityEMS.GetExchangeString(objSecurity.ExchangeId.ToString())
                        End If
                    End If
                End If
            Else
                ' Outside the equity segment, the FNO token and exchange globals are used instead
                ' of the checked row.
                strTokenString = gintCurrentSegment & "||" & glngFNOToken & "||" & gstrFNOExchange
            End If
        Else
            If gintCurrentSegment = SELRANEX_EQUITY_VALUE Then
                strTokenString = gintCurrentSegment & "||" & glngCMToken & "||" & gstrCMExchange
            Else
                strTokenString = gintCurrentSegment & "||" & glngFNOToken & "||" & gstrFNOExchange
            End If
        End If

        ' The token string is applied before the window is made an MDI child and shown, and then
        ' the window is brought to the front.
        gfrmMarketByPrice.UpdateMBPUsingTokenString(strTokenString, False, False, False)
        gfrmMarketByPrice.MdiParent = gfrmMDIMain
        gfrmMarketByPrice.Show()
        If blnIsFuture Then gfrmMarketByPrice.UpdateMBPUsingTokenString(strTokenString, False, False, False)
        gfrmMarketByPrice.Focus()

    End Sub

    Private Sub btnMbp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMbp.Click
        ShowMarketByPrice(splittoken)

    End Sub

    ''' <summary>
    ''' Exchange index 2 is ALL, for which no row tokens are kept, so Buy, Sell and MBP are turned
    ''' off. Market index 1 with exchange index 1 also turns them off.
    ''' </summary>
    Private Sub cmbExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbExchange.SelectedIndexChanged
        If cmbExchange.SelectedIndex = "2" Then
            btnBuy.Enabled = False
            btnSell.Enabled = False
            btnMbp.Enabled = False
        Else
            btnBuy.Enabled = True
            btnSell.Enabled = True
            btnMbp.Enabled = True
        End If

        If cmbMarket.SelectedIndex = "1" And cmbExchange.SelectedIndex = "1" Then
            btnBuy.Enabled = False
            btnSell.Enabled = False
            btnMbp.Enabled = False
        End If
    End Sub

    Private Sub btnSell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSell.Click

        GenerateOrder(SELL_VALUE)
    End Sub

    ''' <summary>
    ''' Applies the same rule as cmbExchange_SelectedIndexChanged, written as one chain, so the
    ''' buttons match whichever combo changed last.
    ''' </summary>
    Private Sub cmbMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMarket.SelectedIndexChanged

        If cmbMarket.SelectedIndex = "1" And cmbExchange.SelectedIndex = "1" Then
            btnBuy.Enabled = False
            btnSell.Enabled = False
            btnMbp.Enabled = False

        ElseIf cmbExchange.SelectedIndex = "2" Then
            btnBuy.Enabled = False
            btnSell.Enabled = False
            btnMbp.Enabled = False
        Else
            btnBuy.Enabled = True
            btnSell.Enabled = True
            btnMbp.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Returns field 1 of the checked row's record and leaves that record in curtotalqty. It needs
    ''' a checked row; btnModify_Click and Modify check the selection before calling it. An empty
    ''' list returns Nothing. If no shared market-by-price form exists, it also creates one as an
    ''' MDI child.
    ''' </summary>
    Private Function GetSymbol() As String
        Dim LiViewItem As ListViewItem = Nothing
        Dim strQty As String
        Dim pintMarketId As String
        pintMarketId = 1
        strQty = Nothing

        If ctlInheritedList.Items.Count = 0 Then Return Nothing
        If gfrmMarketByPrice Is Nothing Then
            gfrmMarketByPrice = New frmMarketByPrice()
            gfrmMarketByPrice.MdiParent = gfrmMDIMain
        End If
        If ctlInheritedList.CheckedItems.Count > 0 Then
            LiViewItem = ctlInheritedList.CheckedItems.Item(0)
        End If
        Dim account As String = mstrValueParameters(0)
        curtotalqty = totalqty(LiViewItem.Index + 5).Split("|")

        Return curtotalqty(1)

    End Function
    ''' <summary>
    ''' Returns field 0 of the checked row's record, which is the id sent to the edit and delete
    ''' servlets, and leaves the whole record in curtotalqty for btnEdit_Click. With no checked row
    ''' it returns empty text after a message; with an empty list it returns empty text silently. A
    ''' field 0 of '-1' marks a lot that the edit and delete handlers refuse.
    ''' </summary>
    Private Function GetEditItems() As String

        If ctlInheritedList.CheckedItems.Count = 0 Then
            MyMessage.Show("Please select the Symbol which is to modify!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Return ""
        End If

        Dim LiViewItem As ListViewItem = Nothing
        Dim strQty As String
        Dim pintMarketId As String
        pintMarketId = 1
        strQty = Nothing
        If ctlInheritedList.Items.Count = 0 Then
            Return ""
        End If
        If gfrmMarketByPrice Is Nothing Then gfrmMarketByPrice = New frmMarketByPrice()

        If ctlInheritedList.CheckedItems.Count > 0 Then
            LiViewItem = ctlInheritedList.CheckedItems.Item(0)
        End If

        gintCurrentSegment = 1
        Dim account As String = mstrValueParameters(0)
        curtotalqty = totalqty(LiViewItem.Index + 5).Split("|")

        Return curtotalqty(0)

    End Function
    ''' <summary>
    ''' True only for an optional leading minus followed by one or more digits. '42' and '-7' pass,
    ''' while '', '1-2', '+3' and '4.0' fail. btnScriptadd_Click uses it for quantities, so a
    ''' negative quantity passes there.
    ''' </summary>
    Public Function IsInteger(ByVal strNumber As String) As Boolean
        Dim objNotIntegerPattern As Regex = New Regex("[^0-9-]")
        Dim objIntegerPattern As Regex = New Regex("^-[0-9]+$|^[0-9]+$")
        If objNotIntegerPattern.IsMatch(strNumber) OrElse Not objIntegerPattern.IsMatch(strNumber) Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Accepts digits with at most one decimal point and at least one digit after it: '12', '3.25'
    ''' and '.5' pass, while '3.', '1..2', '-1' and '' fail. The first pattern rejects signs and
    ''' other characters, the second checks the shape, and the third rejects a second dot that the
    ''' second pattern's '[.]*' would let through.
    ''' </summary>
    Function IsPositiveNumber(ByVal strNumber As String) As Boolean
        Dim objNotNumberPattern As Regex = New Regex("[^0-9.]")
        Dim objNumberPattern As Regex = New Regex("^[.][0-9]+$|^[0-9]*[.]*[0-9]+$")
        Dim objTwoDotPattern As Regex = New Regex("[0-9]*[.][0-9]*[.][0-9]*")

        If objNotNumberPattern.IsMatch(strNumber) OrElse Not objNumberPattern.IsMatch(strNumber) OrElse objTwoDotPattern.IsMatch(strNumber) Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Opens the panel in add mode. Script add is shown and the modify button hidden, every field
    ''' is enabled and cleared, and series and buy/sell start on their first entries.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        btnSecuritySearch.Enabled = True


        pnlAdd.Visible = True

        btnScriptadd.Visible = True
        btnScrpitmodify.Visible = False

        ' Both exchange lists start ZALVITRO, NSE, so the same index picks the same exchange; ALL has
        ' no entry in cboExchange.
        cboExchange.SelectedIndex = cmbExchange.SelectedIndex

        cboSeries.SelectedIndex = 0
        cboBUYSELL.SelectedIndex = 0
        txtSaudaDate.Enabled = True

        cboExchange.Enabled = True
        cboSeries.Enabled = True
        cboBUYSELL.Enabled = True
        txtSymbol.Enabled = True
        txtSymbol.Text = ""
        txtPrice.Text = ""
        txtQty.Text = ""


    End Sub

    ''' <summary>
    ''' Sends a new lot for the client from the panel's fields and, on success, reloads the
    ''' portfolio through btnRefresh_Click. The names fill slots 0 to 13 of sixteen, and
    ''' GetDataFromServer fills 14 and 15.
    ''' </summary>
    Private Sub btnScriptadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScriptadd.Click
        Dim strspl3() As String
        Dim beScriptAdd As String
        Dim nameParametersScripAdd(15) As String
        Dim valuesParametersScripAdd(15) As String
        nameParametersScripAdd(0) = Constants.UserConstants.PARAMEXCHANGE
        nameParametersScripAdd(1) = Constants.UserConstants.PARAMMARKET
        nameParametersScripAdd(2) = Constants.UserConstants.PARAMSYMBOL
        nameParametersScripAdd(3) = Constants.UserConstants.PARAMSERIES
        nameParametersScripAdd(4) = Constants.UserConstants.PARAMINSTTYPE
        nameParametersScripAdd(5) = Constants.UserConstants.PARAMEXPIRYDATE
        nameParametersScripAdd(6) = Constants.UserConstants.PARAMSTRIKEPRICE
        nameParametersScripAdd(7) = Constants.UserConstants.PARAMOPTIONTYPE
        nameParametersScripAdd(8) = Constants.UserConstants.PARAMTOKEN
        nameParametersScripAdd(9) = Constants.UserConstants.PARAMUSERID1
        nameParametersScripAdd(10) = Constants.UserConstants.PARAMBUYSELL
        nameParametersScripAdd(11) = Constants.UserConstants.PARAMQUANTITY
        nameParametersScripAdd(12) = Constants.UserConstants.PARAMPRICE
        nameParametersScripAdd(13) = Constants.UserConstants.PARAMSAUDADATE

        Me.Cursor = Cursors.WaitCursor
        valuesParametersScripAdd(0) = cboExchange.SelectedIndex + 1  'Exchange is Base 1.
        ' Market, instrument type, expiry, strike, option type and token are always sent as the
        ' fixed texts below.
        valuesParametersScripAdd(1) = "1"
        valuesParametersScripAdd(2) = txtSymbol.Text
        valuesParametersScripAdd(3) = cboSeries.SelectedItem
        valuesParametersScripAdd(4) = "1"
        valuesParametersScripAdd(5) = "00"
        valuesParametersScripAdd(6) = "1"
        valuesParametersScripAdd(7) = "1"
        valuesParametersScripAdd(8) = "0"
        valuesParametersScripAdd(9) = ctlBackOffice.SubUserBackOfficeId
        ' Buy/sell is sent one-based: the first cboBUYSELL entry sends 1 and the second sends 2.
        ' btnEdit_Click maps it back by subtracting one.
        valuesParametersScripAdd(10) = cboBUYSELL.SelectedIndex + 1
        valuesParametersScripAdd(11) = txtQty.Text
        valuesParametersScripAdd(12) = txtPrice.Text
        ' The values are built before validation, but they are sent only when every check below
        ' passes.
        valuesParametersScripAdd(13) = setDate1(txtSaudaDate.Text)
        ' Checks run in order, and the first failure shows its message and focuses that field. The
        ' order is: client code, symbol, quantity present and integer, price present and a
        ' positive number, and date not after today.
        If ctlBackOffice.SubUserBackOfficeId = "" Then
            MyMessage.Show("Please Enter Client Code !!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            ctlBackOffice.Focus()

        ElseIf txtSymbol.Text = "" Then
            MyMessage.Show("Please Enter Symbol!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            txtSymbol.Focus()
        ElseIf txtQty.Text = "" Then
            MyMessage.Show("Please Enter Quantity !!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            txtQty.Focus()
        ElseIf IsInteger(txtQty.Text) = False Then
            MyMessage.Show("Please Enter numbers!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            txtQty.Focus()
        ElseIf txtPrice.Text = "" Then
            MyMessage.Show("Please Enter Price !!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            txtPrice.Focus()

        ElseIf IsPositiveNumber(txtPrice.Text) = False Then
            MyMessage.Show("Please Enter Numbers OR Decimal Numbers!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            txtPrice.Focus()

        ElseIf txtSaudaDate.Value > Date.Today Then
            MyMessage.Show("Date should not be greater than Today's date!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            txtSaudaDate.Focus()
        Else
            beScriptAdd = GetDataFromServer(Constants.UserConstants.SERVLET_AddPortfolioScript, nameParametersScripAdd, valuesParametersScripAdd, False)
            strspl3 = beScriptAdd.Split("|")
            ' Success is compared with General.SUCCESS_FLAG. Any other flag is reported as the
            ' symbol being unavailable on the chosen exchange, and the server's own text is not
            ' shown.
            If strspl3(0) = General.SUCCESS_FLAG Then
                MyMessage.Show(strspl3(1), gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
                btnRefresh_Click(sender, e)
            Else
                Dim strtr As CustomDialogResults
                strtr = MyMessage.Show("Symbol is not available in  " + cboExchange.SelectedItem + "!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
                ' The list is refreshed only when that dialog returns something other than Ok.
                If strtr <> CustomDialogResults.btrOk Then

                    btnRefresh_Click(sender, e)

                End If
            End If
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' First step of modifying. It checks that a single non-'Total' row is checked, switches the
    ''' buttons to modify mode, loads the lots for that row's symbol and shows how much quantity can
    ''' be edited. Edit is enabled only when lots are found; otherwise the full portfolio is
    ''' reloaded and the form returns to list mode.
    ''' </summary>
    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click

        If ctlInheritedList.CheckedItems.Count = 0 Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Exit Sub
        End If
        If ctlInheritedList.CheckedItems.Count > 1 Then
            MyMessage.Show("Please select only one symbol!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Exit Sub
        End If
        If ctlInheritedList.CheckedItems.Item(0).SubItems(1).Text = "Total" Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Exit Sub
        End If
        ' The mode switch happens before the ALL check, so with ALL selected the buttons stay
        ' switched after the message.
        btnAdd.Enabled = False
        btnDelete.Enabled = False
        btnScriptdelete.Enabled = False
        btnScriptadd.Visible = False
        btnScrpitmodify.Visible = True
        btnScriptdelete.Show()
        btnDisable()
        btnModify.Enabled = False
        ctlInheritedList.Columns(0).Width = 20
        If cmbExchange.SelectedItem = "ALL" Then
            MyMessage.Show("Please select Exchange", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Exit Sub
        End If
        Dim nameParameters(8) As String
        Dim valuesParameters(8) As String

        Dim objRecordset As RecordSplitter.RecordHelper

        ' The to-date is reset to today and the portfolio type to its first entry before the
        ' values are read. The search therefore always runs up to today with type 1, and the user
        ' sees both controls change.
        todate.Value = Date.Today
        cmbPFType.SelectedIndex = 0
        nameParameters(0) = "exchange"
        nameParameters(1) = "Market"
        nameParameters(2) = Constants.UserConstants.PARAMPORTFOLIOTYPE1
        nameParameters(3) = "USBackOfficeId"
        nameParameters(4) = Constants.UserConstants.PARAMFROMDATE1
        nameParameters(5) = Constants.UserConstants.PARAMTODATE1
        nameParameters(6) = "newsymbol"

        Me.Cursor = Cursors.WaitCursor
        valuesParameters(0) = cmbExchange.SelectedIndex + 1
        valuesParameters(1) = cmbMarket.SelectedIndex + 1 'Market is Base 1.
        valuesParameters(2) = cmbPFType.SelectedIndex + 1
        valuesParameters(3) = ctlBackOffice.SubUserBackOfficeId
        valuesParameters(4) = setDate1(frmdate.Text)
        valuesParameters(5) = setDate1(todate.Text)
        ' GetSymbol reads the checked row from the previous reply, so it must run before totalqty
        ' is replaced with this reply's split below.
        valuesParameters(6) = GetSymbol()

        If ctlBackOffice.SubUserBackOfficeId = "" Then
            MyMessage.Show("Please Enter Client Code !!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            ctlBackOffice.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If


        If frmdate.Value > todate.Value Then
            MyMessage.Show("From date should not be greater than To date!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            frmdate.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If cmbMarket.SelectedIndex = "1" And cmbExchange.SelectedIndex <> "1" Then
            MyMessage.Show("Please select Exchange NSE for Futures & Options.", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            cmbExchange.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Dim strData As String
        strData = GetDataFromServer(Constants.UserConstants.SERVLET_SearchPortfolioScript, nameParameters, valuesParameters)

        Dim strParts() As String = strData.Split("|")
        If strParts(0) = "1" Then
            MyMessage.Show(strParts(1), gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Dim Response As String = strParts(2)

        ' This is the same split as in btnRefresh_Click: segments up to the third from last are
        ' rejoined, and the last segment becomes the token list.
        Dim sp() As String = strData.Split("~"c)
        totalqty = strData.Split("~")
        Dim qty As String
        Dim strOutputString As String
        Dim OutputString As String
        Dim I As Integer
        qty = ""
        For I = 0 To sp.Length - 3
            If I = sp.Length - 3 Then
                qty = qty + sp(I)
            Else
                qty = qty + sp(I) + "~"
            End If
        Next

        tokenstring = sp(sp.Length - 1)
        splittoken = tokenstring.Split("|"c)


        Dim s() As String
        strOutputString = qty
        s = strOutputString.Split("|")

        s = strData.Split("|")

        If s(2) > 0 Then
            ' The text after the last '~' is shown as the editable quantity, and everything before
            ' it is loaded as the lots. Example: the reply 'x~y~7' shows quantity 7 and loads
            ' 'x~y'.
            OutputString = strData.Substring(strData.LastIndexOf("~") + 1, strData.Length - (strData.LastIndexOf("~") + 1))
            MyMessage.Show("For " + valuesParameters(6) + "," + "Quantity " + OutputString + " can be editable !!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)

            objRecordset = New RecordSplitter.RecordHelper(strData.Substring(0, strData.LastIndexOf("~")))
            ctlInheritedList.SetMessage(objRecordset)

            ctlInheritedList.Columns(0).Width = 20
            btnEdit.Enabled = True
        Else
            strOutputString = strData.Substring(strData.LastIndexOf("~") + 1, strData.Length - (strData.LastIndexOf("~") + 1))
            MyMessage.Show("For " + valuesParameters(6) + "," + "Quantity " + strOutputString + " can be editable !!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)

            ' When no lots match, setData reloads the whole portfolio. This also returns the
            ' buttons to list mode and hides the panel.
            strData = setData()
            Dim sp1() As String = strData.Split("~"c)
            totalqty = strData.Split("~")
            qty = ""

            For I = 0 To sp1.Length - 3
                If I = sp1.Length - 3 Then
                    qty = qty + sp1(I)
                Else
                    qty = qty + sp1(I) + "~"
                End If
            Next

            tokenstring = sp1(sp1.Length - 1)
            splittoken = tokenstring.Split("|"c)


            s = qty.Split("|")

            If s(2) > 0 Then
                objRecordset = New RecordSplitter.RecordHelper(qty)
                ctlInheritedList.SetMessage(objRecordset)
                ctlInheritedList.Columns(0).Width = 20
            Else
                MyMessage.Show("No Records Found !!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
                ctlInheritedList.Items.Clear()
            End If
            Me.Cursor = Cursors.Default
            btnEdit.Enabled = False
            btnDelete.Show()
            btnScriptdelete.Hide()
            Exit Sub
        End If

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs the same symbol search as btnModify_Click for the delete path and returns text to
    ''' btnDelete_Click and btnScriptdelete_Click. It returns the quantity after the last '~' only
    ''' when no lots match. It returns empty text after loading lots or when any check fails, so a
    ''' caller testing for '0' stops only when no lots matched and that quantity read '0'.
    ''' </summary>
    Private Function Modify() As String
        If ctlInheritedList.CheckedItems.Count = 0 Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Return ""
        End If
        If ctlInheritedList.CheckedItems.Count > 1 Then
            MyMessage.Show("Please select only one symbol!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Return ""
        End If
        If ctlInheritedList.CheckedItems.Item(0).SubItems(1).Text = "Total" Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Return ""
        End If
        btnAdd.Enabled = False
        btnDelete.Enabled = False
        btnScriptdelete.Enabled = False
        btnScriptadd.Visible = False
        btnScrpitmodify.Visible = True
        btnScriptdelete.Show()
        btnDisable()
        btnModify.Enabled = False
        ctlInheritedList.Columns(0).Width = 20
        If cmbExchange.SelectedItem = "ALL" Then
            MyMessage.Show("Please select Exchange", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Return ""
        End If

        Dim nameParameters(8) As String
        Dim valuesParameters(8) As String
        Dim objRecordset As RecordSplitter.RecordHelper

        ' These resets change what the user sees as well as the request, just as in
        ' btnModify_Click.
        todate.Value = Date.Today
        cmbPFType.SelectedIndex = 0
        nameParameters(0) = "exchange"
        nameParameters(1) = "Market"
        nameParameters(2) = Constants.UserConstants.PARAMPORTFOLIOTYPE1
        nameParameters(3) = "USBackOfficeId"
        nameParameters(4) = Constants.UserConstants.PARAMFROMDATE1
        nameParameters(5) = Constants.UserConstants.PARAMTODATE1
        nameParameters(6) = "newsymbol"

        Me.Cursor = Cursors.WaitCursor
        valuesParameters(0) = cmbExchange.SelectedIndex + 1
        valuesParameters(1) = cmbMarket.SelectedIndex + 1 'Market is Base 1.
        valuesParameters(2) = cmbPFType.SelectedIndex + 1
        valuesParameters(3) = ctlBackOffice.SubUserBackOfficeId
        valuesParameters(4) = setDate1(frmdate.Text)
        valuesParameters(5) = setDate1(todate.Text)
        valuesParameters(6) = GetSymbol()
        If ctlBackOffice.SubUserBackOfficeId = "" Then
            MyMessage.Show("Please Enter Client Code !!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            ctlBackOffice.Focus()
            Me.Cursor = Cursors.Default
            Return ""
        End If
        If frmdate.Value > todate.Value Then
            MyMessage.Show("From date should not be greater than To date!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            frmdate.Focus()
            Me.Cursor = Cursors.Default
            Return ""
        End If

        If cmbMarket.SelectedIndex = "1" And cmbExchange.SelectedIndex <> "1" Then
            MyMessage.Show("Please select Exchange NSE for Futures & Options.", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            cmbExchange.Focus()
            Me.Cursor = Cursors.Default
            Return ""
        End If
        Dim strData As String

        strData = GetDataFromServer(Constants.UserConstants.SERVLET_SearchPortfolioScript, nameParameters, valuesParameters)

        Dim strParts() As String = strData.Split("|")
        If strParts(0) = "1" Then
            MyMessage.Show(strParts(1), gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Me.Cursor = Cursors.Default
            Return ""
        End If
        Dim Response As String = strParts(2)

        Dim sp() As String = strData.Split("~"c)
        totalqty = strData.Split("~")

        'divide the symbols on the basis of ~
        Dim OutputString As String
        Dim I As Integer
        Dim qty As String
        qty = ""
        For I = 0 To sp.Length - 3
            If I = sp.Length - 3 Then
                qty = qty + sp(I)
            Else
                qty = qty + sp(I) + "~"
            End If
        Next

        tokenstring = sp(sp.Length - 1)
        splittoken = tokenstring.Split("|"c)

        Dim s() As String
        Dim s1() As String

        Dim strQty As String
        s = qty.Split("|")
        s = strData.Split("|")
        ' When lots are found, the list shows them and the method returns empty text, which
        ' callers treat as a signal to carry on.
        If s(2) > 0 Then
            strQty = strData.Substring(strData.LastIndexOf("~") + 1, strData.Length - (strData.LastIndexOf("~") + 1))
            OutputString = strQty
            MyMessage.Show("For " + valuesParameters(6) + "," + "Quantity " + OutputString + " can be editable !!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)

            objRecordset = New RecordSplitter.RecordHelper(strData.Substring(0, strData.LastIndexOf("~")))
            ctlInheritedList.SetMessage(objRecordset)
            ctlInheritedList.Columns(0).Width = 20
        Else
            strQty = strData.Substring(strData.LastIndexOf("~") + 1, strData.Length - (strData.LastIndexOf("~") + 1))
            OutputString = strQty
            MyMessage.Show("For " + valuesParameters(6) + "," + "Quantity " + OutputString + " can be editable !!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)

            strData = setData()
            Dim sp1() As String = strData.Split("~"c)
            totalqty = strData.Split("~")
            qty = ""
            For I = 0 To sp1.Length - 3
                If I = sp1.Length - 3 Then
                    qty = qty + sp1(I)
                Else
                    qty = qty + sp1(I) + "~"
                End If
            Next

            tokenstring = sp1(sp1.Length - 1)
            splittoken = tokenstring.Split("|"c)

            s1 = qty.Split("|")

            If s1(2) > 0 Then
                objRecordset = New RecordSplitter.RecordHelper(qty)
                ctlInheritedList.SetMessage(objRecordset)
                ctlInheritedList.Columns(0).Width = 20
            Else
                MyMessage.Show("No Records Found !!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
                ctlInheritedList.Items.Clear()
            End If
            Me.Cursor = Cursors.Default
            Return OutputString
        End If

        Me.Cursor = Cursors.Default
        Return ""

    End Function
    ''' <summary>
    ''' Sends the panel's quantity and price for the checked lot, using the id that GetEditItems
    ''' reads from field 0. It then re-runs btnModify_Click to reload that symbol's lots and hides
    ''' the panel. The names fill slots 0 to 2 of five; the last two go to GetDataFromServer.
    ''' </summary>
    Private Sub btnScrpitmodify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScrpitmodify.Click
        btnDisable()
        ctlInheritedList.Columns(0).Width = 20

        If ctlInheritedList.CheckedItems.Count = 0 Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Exit Sub
        End If

        If ctlInheritedList.CheckedItems.Item(0).SubItems(1).Text = "Total" Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Exit Sub
        End If
        If ctlInheritedList.CheckedItems.Count > 1 Then
            MyMessage.Show("Please select only one symbol!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Exit Sub
        End If

        Dim nameParameters(4) As String
        Dim valuesParameters(4) As String
        Dim s As String
        ' GetEditItems runs before the input checks, but the id is sent only when every check
        ' passes.
        s = GetEditItems()
        cmbPFType.SelectedIndex = 0
        nameParameters(0) = Constants.UserConstants.PARAMQUANTITY1
        nameParameters(1) = Constants.UserConstants.PARAMPRICE1
        nameParameters(2) = Constants.UserConstants.PARAMCPFID1

        valuesParameters(0) = txtQty.Text
        valuesParameters(1) = txtPrice.Text
        valuesParameters(2) = s
        If ctlBackOffice.SubUserBackOfficeId = "" Then

            MyMessage.Show("please enter client code !!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            ctlBackOffice.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Dim strspl7() As String
        Dim separ As String

        If txtQty.Text = "" Then
            MyMessage.Show("Please Enter Quantity !!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            txtQty.Focus()
        ElseIf IsInteger(txtQty.Text) = False Then
            MyMessage.Show("Please Enter numbers!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            txtQty.Focus()
        ElseIf txtPrice.Text = "" Then
            MyMessage.Show("Please Enter Price !!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            txtPrice.Focus()
        ElseIf IsPositiveNumber(txtPrice.Text) = False Then
            MyMessage.Show("Please Enter Numbers OR Decimal Numbers!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            txtPrice.Focus()
        Else
            separ = GetDataFromServer(Constants.UserConstants.SERVLET_EditPortfolioScript, nameParameters, valuesParameters, False)
            strspl7 = separ.Split("|")
            ' Flag '1' is an error. Any other flag shows the server's message as a success.
            If strspl7(0) = "1" Then
                MyMessage.Show(strspl7(1), gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
                Me.Cursor = Cursors.Default
                Exit Sub
            Else
                MyMessage.Show(strspl7(1), gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
                Me.Cursor = Cursors.Default
                ' btnModify_Click checks the selection again and reloads the lots, so the edited
                ' quantity shows at once.
                btnModify_Click(sender, e)
                pnlAdd.Hide()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Fills the panel from the checked lot for editing. Symbol, series, exchange, date, buy/sell
    ''' and search are locked first, so only quantity and price can change before
    ''' btnScrpitmodify_Click sends them.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        If ctlInheritedList.CheckedItems.Count = 0 Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Exit Sub
        End If
        If ctlInheritedList.CheckedItems.Item(0).SubItems(1).Text = "Total" Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Exit Sub
        End If
        btnDisable()

        btnSecuritySearch.Enabled = False
        txtSymbol.Enabled = False
        cboSeries.Enabled = False
        cboExchange.Enabled = False
        txtSaudaDate.Enabled = False
        cboBUYSELL.Enabled = False
        If ctlInheritedList.CheckedItems.Count > 1 Then
            MyMessage.Show("Please select only one symbol!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Exit Sub
        End If

        ctlInheritedList.Columns(0).Width = 20
        Dim str As String = GetEditItems()


        ' curtotalqty was just set by GetEditItems. A field 0 of '-1' marks a lot that can't be
        ' edited.
        If curtotalqty(0).ToString = "-1" Then
            MyMessage.Show("You can not edit this record!!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Exit Sub
        Else
            pnlAdd.Visible = True

            ' Record fields used here: 1 symbol, 2 series, 3 exchange, 4 quantity, 5 price, 8 date
            ' and 9 buy/sell.
            txtSymbol.Text = curtotalqty(1)
            cboSeries.SelectedItem = curtotalqty(2) 'Series
            ' Upper-cased to match the "ZALVITRO" and "NSE" items.
            cboExchange.SelectedItem = curtotalqty(3).ToUpper  'exchange
            txtQty.Text = curtotalqty(4)
            txtPrice.Text = curtotalqty(5)

            ' The lot's date comes as the list shows it, day/month/year; the short-date picker's
            ' text follows the culture, so its value is set.
            txtSaudaDate.Value = Date.ParseExact(curtotalqty(8), "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)

            ' Buy/sell is one-based in the record. CDbl followed by CInt turns text such as '2'
            ' into index 1.
            cboBUYSELL.SelectedIndex = CInt(CDbl(curtotalqty(9)) - 1)
        End If
    End Sub

    ''' <summary>
    ''' First step of deleting. After the usual single-row checks, it loads the checked row's lots
    ''' through Modify and then enables Script delete, which removes one lot. With ALL selected it
    ''' disables both delete buttons instead.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        If ctlInheritedList.CheckedItems.Count = 0 Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Exit Sub
        End If
        If ctlInheritedList.CheckedItems.Item(0).SubItems(1).Text = "Total" Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Exit Sub
        End If
        If ctlInheritedList.CheckedItems.Count > 1 Then
            MyMessage.Show("Please select only one symbol!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Exit Sub
        End If

        If (cmbExchange.SelectedItem = "ALL") Then
            MyMessage.Show("Please select Exchange", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            btnDelete.Enabled = False
            btnScriptdelete.Enabled = False
            Exit Sub
        End If
        Dim str As String
        If ctlInheritedList.CheckedItems.Count = 1 Then
            str = Modify()
            ' Modify returns '0' only when no lots matched. In that case its setData reload has
            ' returned the form to list mode with Script delete hidden.
            If str = "0" Then
                Exit Sub

            End If
            btnScriptdelete.Visible = True
            btnScriptdelete.Enabled = True
            btnEdit.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Deletes the checked lot after a confirmation, using the id from field 0 of its record, and
    ''' then reloads the symbol's lots through Modify. The names fill slot 0 of three, and
    ''' GetDataFromServer fills slots 1 and 2.
    ''' </summary>
    Private Sub btnScriptdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScriptdelete.Click

        If ctlInheritedList.CheckedItems.Count = 0 Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Exit Sub
        End If

        If ctlInheritedList.CheckedItems.Item(0).SubItems(1).Text = "Total" Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Exit Sub
        End If
        If ctlInheritedList.CheckedItems.Count > 1 Then
            MyMessage.Show("Please select only one symbol!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Exit Sub
        End If

        ' The empty If branch lets a non-ALL exchange through, while ALL stops with a message.
        If cmbExchange.SelectedItem <> "ALL" Then
        Else
            MyMessage.Show("Please select Exchange!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Exit Sub
        End If

        btnDisable()
        ctlInheritedList.Columns(0).Width = 20
        Dim actfundId As String
        actfundId = GetEditItems()
        ' A field 0 of '-1' marks a lot that can't be deleted. Empty text, which comes from an
        ' empty list, exits further down without a request.
        If actfundId = "-1" Then
            MyMessage.Show("You cannot delete this record!!", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            Exit Sub
        End If

        Dim nameParameters(2) As String
        Dim valuesParameters(2) As String
        ' todate and the portfolio type are reset so that the Modify reload after deleting
        ' searches up to today with type 1.
        todate.Value = Date.Today
        cmbPFType.SelectedIndex = 0
        nameParameters(0) = Constants.UserConstants.PARAMCPFID2
        Me.Cursor = Cursors.WaitCursor
        valuesParameters(0) = actfundId


        If actfundId <> "" Then
            Dim str As String

            If MyMessage.Show("Are you sure to delete the selected record?", gstrMyTitle, Text, CustomDialogButtons.btbOk_Cancel, CustomDialogIcons.btiQuestion) = CustomDialogResults.btrOk Then
                str = GetDataFromServer(Constants.UserConstants.SERVLET_DeletePortfolioScript, nameParameters, valuesParameters, False)
                Dim strParts() As String = str.Split("|")
                If strParts(0) = "1" Then
                    MyMessage.Show(strParts(1), gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                Dim Response As String = strParts(1)
                ' The message field may carry more text after a '~'; only the part before it is
                ' shown.
                Dim splResp() As String = Response.Split("~"c)
                MyMessage.Show(splResp(0), gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
                ' Modify reloads the lots. Unless it returns '0', Script delete stays available
                ' for the next lot.
                If Modify() <> "0" Then
                    btnScriptdelete.Visible = True
                    btnScriptdelete.Enabled = True
                    btnEdit.Enabled = False
                End If
                btnAdd.Enabled = True
                btnEdit.Enabled = False
            End If
        Else
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Reruns the symbol search and reloads the list with the lots. It shows no message for an
    ''' empty client code or when no lots match. Unlike btnModify_Click, it leaves totalqty,
    ''' tokenstring and splittoken as they were.
    ''' </summary>
    Private Sub DataRefresh()
        ctlInheritedList.Columns(0).Width = 20
        Dim objRecordset As RecordSplitter.RecordHelper

        Dim nameParameters(8) As String
        Dim valuesParameters(8) As String
        Dim str As String
        Dim account As String
        Dim spl() As String
        todate.Value = Date.Today
        cmbPFType.SelectedIndex = 0
        nameParameters(0) = "exchange"
        nameParameters(1) = "Market"
        nameParameters(2) = Constants.UserConstants.PARAMPORTFOLIOTYPE1
        nameParameters(3) = "USBackOfficeId"
        nameParameters(4) = Constants.UserConstants.PARAMFROMDATE1
        nameParameters(5) = Constants.UserConstants.PARAMTODATE1
        nameParameters(6) = "newsymbol"
        Me.Cursor = Cursors.WaitCursor
        valuesParameters(0) = cmbExchange.SelectedIndex + 1
        valuesParameters(1) = cmbMarket.SelectedIndex + 1 'Market is Base 1.
        valuesParameters(2) = cmbPFType.SelectedIndex + 1
        valuesParameters(3) = ctlBackOffice.SubUserBackOfficeId
        valuesParameters(4) = setDate1(frmdate.Text)
        valuesParameters(5) = setDate1(todate.Text)
        valuesParameters(6) = GetSymbol()
        If ctlBackOffice.SubUserBackOfficeId = "" Then
        End If
        If cmbMarket.SelectedIndex = "1" And cmbExchange.SelectedIndex <> "1" Then
            MyMessage.Show("Please select Exchange NSE for Futures & Options.", gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
            cmbExchange.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        str = GetDataFromServer(Constants.UserConstants.SERVLET_SearchPortfolioScript, nameParameters, valuesParameters, False)

        spl = str.Split("|")

        ' A positive count loads everything before the last '~'; otherwise the list is left
        ' unchanged.
        If spl(2) > 0 Then
            account = str.Substring(str.LastIndexOf("~") + 1, str.Length - (str.LastIndexOf("~") + 1))
            objRecordset = New RecordSplitter.RecordHelper(str.Substring(0, str.LastIndexOf("~")))
            ctlInheritedList.SetMessage(objRecordset)
        End If
        Me.Cursor = Cursors.Default
        ctlInheritedList.Columns(0).Width = 20

    End Sub
    ''' <summary>
    ''' Turns off the three buttons that act on a row's token: Buy, Sell and MBP. setData turns them
    ''' back on through btnEnable for a non-ALL exchange.
    ''' </summary>
    Private Sub btnDisable()
        btnBuy.Enabled = False
        btnSell.Enabled = False
        btnMbp.Enabled = False

    End Sub
    Private Sub btnEnable()
        btnBuy.Enabled = True
        btnSell.Enabled = True
        btnMbp.Enabled = True

    End Sub
    ''' <summary>
    ''' Opens the contract search for the given exchange and market, with this form as caller and
    ''' ReceiveSelectedScript named as the method that receives the pick. Any exception is shown as
    ''' a message, and the cursor is reset either way.
    ''' </summary>
    Public Sub ScriptSearch(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        Dim intExchangeId As Integer
        Dim intMarketId As Integer
        Try

            intExchangeId = pintExchangeId
            intMarketId = pintMarketId

            ShowScripSearchForm(intExchangeId, intMarketId, mobjSearchedScriptSearchForm, Me, Me.ParentForm, "ReceiveSelectedScript", "", "", "", "", "", False, False)

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
        End Try
        Me.Cursor = Cursors.Default

    End Sub
    Private Sub btnSecuritySearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSecuritySearch.Click
        ' The exchange id comes from the panel's exchange name, and the market is always 1.
        ScriptSearch(gobjUtilityEMS.GetExchangeId(cboExchange.Text), "1")

    End Sub
    ''' <summary>
    ''' Looks through this form's MDI children, skipping frmMultiLegMW. It restores, shows and
    ''' activates the first child of the given type and returns True, or returns False when none
    ''' matches.
    ''' </summary>
    Private Function IsFormAlreadyOpen(ByVal pobjType As Type) As Boolean
        Dim objChildForm As Form
        Dim objChildForms As Form() = Me.MdiChildren
        For Each objChildForm In objChildForms
            If objChildForm.GetType Is GetType(frmMultiLegMW) Then
                'Ignore that window
            Else
                If objChildForm.GetType Is pobjType Then
                    objChildForm.WindowState = FormWindowState.Normal
                    objChildForm.Show()
                    objChildForm.Activate()
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Handles a pick from the contract search. Only events whose caller is this form are used. For
    ''' a non-derivative market, the first script's symbol and series fill the panel; a derivative
    ''' market only works out a segment and leaves the panel unchanged. The search form is then
    ''' hidden and this form shown and activated.
    ''' </summary>
    Private Sub ReceiveSelectedScript(ByVal sender As Object, ByVal e As ISearchEventArgs)
        Dim objScriptCollection As Utilities.ScriptCollection
        Dim objScript As Utilities.IScript
        Dim pstrExchange As String
        Dim pstrMarket As String
        Dim pstrSegment As String
        Dim objContractBase As Utilities.ContractBase

        Try
            If e IsNot Nothing Then
                If e.Caller IsNot Nothing Then
                    ' Events raised for another caller form are ignored, since their handle hash
                    ' codes differ from this form's.
                    If CType(e.Caller, Form).Handle().GetHashCode().Equals(Me.Handle().GetHashCode()) Then
                        pstrSegment = Constants.General.SGT_EQUITY_VALUE
                        objScriptCollection = e.Script
                        If objScriptCollection.Count > 0 Then
                            objScript = objScriptCollection.Item(0)
                            pstrExchange = objScript.ExchangeId
                            pstrMarket = objScript.MarketId


                            ' Markets at or above SELRANEX_DERIVATIVE_VALUE are treated as
                            ' contracts.
                            If pstrMarket >= SELRANEX_DERIVATIVE_VALUE Then
                                objContractBase = objScript
                                pstrSegment = Utilities.UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(objContractBase.InstrumentName, "N")
                            Else

                                txtSymbol.Text = objScript.Symbol
                                cboSeries.SelectedItem = CType(objScript, Utilities.SecurityBase).Series
                            End If
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
        End Try

        ' Kept in its own Try so the search form is hidden and this form shown even when reading
        ' the script failed.
        Try
            If sender IsNot Nothing Then
                sender.Hide()
            End If
            Me.Visible = True
            Me.Activate()
            Me.Cursor = Cursors.Default

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Hiding the panel leaves its fields and the button mode as they were.
    ''' </summary>
    Private Sub btnPnlclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPnlclose.Click
        pnlAdd.Visible = False
    End Sub

    ''' <summary>
    ''' Writes the list to a file the user picks, as a header line and then one line per row, and
    ''' opens the file afterwards. Fields aren't quoted and each one is followed by a comma. A line
    ''' therefore ends with a comma, and a cell that contains a comma spans two columns.
    ''' </summary>
    Private Sub mntExportAsCSV_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mntExportAsCSV.Click
        Dim dlgSaveFile As SaveFileDialog
        Dim objOutstreamWrtr As System.IO.StreamWriter = Nothing
        Dim strFileName As String
        Dim strData As String
        Dim intRows As Integer
        Dim intLoopCount As Integer
        dlgSaveFile = New SaveFileDialog()
        dlgSaveFile.AddExtension = True
        dlgSaveFile.DefaultExt = "*.csv"
        dlgSaveFile.Filter = "Comma Seperated File (*.csv)|*.csv|Text files (*.txt)|*.txt|All files (*.*)|*.*"
        dlgSaveFile.InitialDirectory = Application.StartupPath
        If dlgSaveFile.ShowDialog() <> DialogResult.OK Then
            Exit Sub
        End If
        Dim objStringBuilder As New System.Text.StringBuilder
        Try
            ' CheckPathExists and CheckFileExists are dialog settings, not tests on the chosen
            ' file; with CheckPathExists at its default of True, the export runs.
            If dlgSaveFile.CheckPathExists Then
                If dlgSaveFile.CheckFileExists Then
                End If
                Cursor = Cursors.WaitCursor
                strFileName = dlgSaveFile.FileName
                objOutstreamWrtr = New System.IO.StreamWriter(strFileName, False)
                ' Columns with empty header text are left out of the header line. The row lines
                ' below write every column from 1 onwards.
                For intLoopCount = 1 To ctlInheritedList.Columns.Count - 1
                    If ctlInheritedList.Columns(intLoopCount).Text <> "" Then
                        strData = ctlInheritedList.Columns(intLoopCount).Text
                        objStringBuilder.Append(strData).Append(",")
                    End If

                Next
                objOutstreamWrtr.WriteLine(objStringBuilder.ToString)
                objStringBuilder.Remove(0, objStringBuilder.Length)
                strData = ctlInheritedList.Items(0).SubItems(0).Text
                For intRows = 0 To ctlInheritedList.Items.Count - 1
                    For intLoopCount = 1 To ctlInheritedList.Columns.Count - 1
                        strData = ctlInheritedList.Items(intRows).SubItems(intLoopCount).Text
                        objStringBuilder.Append(strData).Append(",")
                    Next
                    objOutstreamWrtr.WriteLine(objStringBuilder.ToString)
                    objStringBuilder.Remove(0, objStringBuilder.Length)
                Next
                objStringBuilder = Nothing

                objOutstreamWrtr.Flush()

                objOutstreamWrtr.Close()
                objOutstreamWrtr = Nothing
                Cursor = Cursors.Default
                MyMessage.Show("Data Successfully stored to " & strFileName, gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
                Cursor = Cursors.WaitCursor
                ' Mid is one-based, so this takes the last three characters. For 'a.csv', with
                ' length 5, it reads from position 3 and gives 'csv'. Both sides are upper-cased,
                ' so the extension's case doesn't matter.
                If Mid(strFileName, strFileName.Length - 2, 3).ToUpper = "csv".ToUpper Then
                    Try
                        ' If the 'excel' command can't be started, Shell throws and the file opens
                        ' in Notepad instead.
                        Shell("excel """ & strFileName & """", AppWinStyle.NormalFocus)
                    Catch ex As Exception
                        Shell("Notepad """ & strFileName & """", AppWinStyle.NormalFocus)
                    End Try
                ElseIf Mid(strFileName, strFileName.Length - 2, 3).ToUpper = "txt".ToUpper Then
                    Shell("Notepad """ & strFileName & """", AppWinStyle.NormalFocus)
                End If

                Cursor = Cursors.Default
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            MyMessage.Show("Some Error Occured While Saving the File " & ControlChars.NewLine & ex.Message, gstrMyTitle, Text, CustomDialogIcons.btiExclamation)
        Finally
            ' After a successful write the writer was already closed and set to Nothing, so this
            ' closes it only when an exception stopped the write.
            If Not objOutstreamWrtr Is Nothing Then
                objOutstreamWrtr.Close()

            End If
        End Try
        Cursor = Cursors.Default

    End Sub


End Class
