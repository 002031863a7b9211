' Shows the trades of one basket and can send them back to the server as a single new basket
' order. On load it requests the trades with "ListBasketTrades", using the Flag, BasketRefNo, USID
' and AdminUSID properties, so these must be set before the form loads. FillBasketTradeDetail then
' puts the reply into the list. The button, visible only for the DetailTrade and CancelOrder
' flags, reads every list row into a dictionary of legs and builds parallel name and value arrays
' indexed by FNOBuySellParameters. It sends those arrays as "AddBasketOrder". Server replies come
' back through ResponseReturned delegates and are moved onto the form's thread before any control
' is touched.
Imports Constants
Imports RecordSplitter
Imports HTTPRequestHelper.HTTPHelper
Imports Infrastructure
Imports Utilities

Public Class frmBasketTradeDetail

    ''' <summary>
    ''' Slot positions shared by GetNamesContract and GetValuesContract, so the name and the value
    ''' at the same index form one request parameter. The first basket leg fills these 43 slots, 0
    ''' to 42. Each further leg goes after BasketName, at 42 plus its position.
    ''' </summary>
    Public Enum FNOBuySellParameters As Integer
        Destination = 0
        Market = 1
        Token = 2
        NseToken = 3
        Symbol = 4
        Name = 5
        InstrumentType = 6
        ExpiryDate = 7
        StrikePrice = 8
        OptionType = 9
        Volume = 10
        Price = 11
        TriggerPrice = 12
        VolumeRemaining = 13
        BuySellIndicator = 14
        DisclosedVolume = 15
        SolicitorPeriod = 16
        BackOfficeId = 17
        Reason = 18
        GoodTillCancel = 19
        IOC = 20
        UserId = 21
        LoginId = 22
        ProClientIndicator = 23
        ParticipantCode = 24
        TransactionCode = 25
        OrderId = 26
        OrderNumber = 27
        Source = 28
        RowState = 29
        OrderType = 30
        ClientType = 31
        Settlor = 32
        UserRemarks = 33
        Series = 34
        ExcelFlag = 35
        GoodTillDate = 36
        AON = 37
        TotalBasketOrders = 38
        ZalvitroToken = 39
        Delivery = 40
        BasketRefNo = 41
        BasketName = 42
    End Enum

#Region " Variables "

    ''' <summary>
    ''' Sent unchanged in the list request; for CancelOrder it is also split on "=" when the order
    ''' values are built.
    ''' </summary>
    Private _basketRefNo As String
    Private _usId As String
    ''' <summary>
    ''' Chooses the button caption, the confirmation text, and whether each leg's side is reversed
    ''' when the order is built.
    ''' </summary>
    Private _flage As frmAddBasketOrders.TradeType
    Private _adminUsId As String

    ''' <summary>
    ''' Matches the 43 enum slots, 0 to 42; the first extra-leg slot, 42 + 1, is index 43, just past
    ''' them.
    ''' </summary>
    Public Const NO_OF_PARAMETERS As Integer = 43 'Change NO_OF_PARAMETERS as Parameters are added

    'Response catcher
    Private mobjMessageArrivedDelegate As ResponseReturned

#End Region

#Region " Properties "

    Public Property BasketRefNo() As String
        Get
            Return _basketRefNo
        End Get
        Set(ByVal value As String)
            _basketRefNo = value
        End Set
    End Property

    Public Property USID() As String
        Get
            Return _usId
        End Get
        Set(ByVal value As String)
            _usId = value
        End Set
    End Property

    Public Property Flag() As frmAddBasketOrders.TradeType
        Get
            Return _flage
        End Get
        Set(ByVal value As frmAddBasketOrders.TradeType)
            _flage = value
        End Set
    End Property

    Public Property AdminUSID() As String
        Get
            Return _adminUsId
        End Get
        Set(ByVal value As String)
            _adminUsId = value
        End Set
    End Property

#End Region

#Region " Form Events "
    ''' <summary>
    ''' Escape closes the form from any focused control that lets the key reach the form.
    ''' </summary>
    Private Sub frmBasketTradeDetail_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        'On Escape key
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub frmBasketTradeDetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnSquareOff.Visible = True
        lsvTradeDetails.ShowSelectColumns = False
        lsvTradeDetails.ShowSaveSettings = False
        ' Created here, before the button can be clicked, so PlaceBasketOrder always has a
        ' delegate for the AddBasketOrder reply.
        mobjMessageArrivedDelegate = New ResponseReturned(AddressOf OrderResponseArrived)
        Try
            Dim strSendKeys(5) As String
            Dim strSendValues(5) As String
            Dim strResponse As String ' variable to store response
            ' Any flag other than CancelOrder or DetailTrade hides the button, so the order path
            ' can only be reached from those two.
            If Flag = frmAddBasketOrders.TradeType.CancelOrder Then
                btnSquareOff.Text = "Execute Residual Basket"
            ElseIf Flag = frmAddBasketOrders.TradeType.DetailTrade Then
                btnSquareOff.Text = "Square Off Basket"
            Else
                btnSquareOff.Text = ""
                btnSquareOff.Visible = False
            End If
            strResponse = Nothing
            strSendKeys(0) = "flag"
            ' Flag is an enum assigned to a String, so its numeric value is sent, not its name.
            strSendValues(0) = Flag
            strSendKeys(1) = "BasketRefNo"
            strSendValues(1) = BasketRefNo
            strSendKeys(2) = "usid"
            strSendValues(2) = USID
            strSendKeys(3) = "AdminUSID"
            strSendValues(3) = AdminUSID
            Dim hresponse As ResponseReturned = New ResponseReturned(AddressOf FillBasketTradeDetail)
            ' The list is filled from the reply passed to hresponse, not from strResponse.
            strResponse = modMDI.GetDataFromServer("ListBasketTrades", strSendKeys, strSendValues, False, hresponse, False, "")
        Catch ex As Exception
            ' Errors while building or sending the request are only logged; the form stays open
            ' with an empty list.
            Logger.WriteLog("Error while frmBasketTradeDetail_Load : " & ex.Message)
        End Try

    End Sub
#End Region

#Region " Methods "

    ''' <summary>
    ''' Field (0,0) of the reply is a status. "0" replaces the list contents with the reply's
    ''' records; any other value shows field (0,1) as the message and closes the form.
    ''' </summary>
    Public Sub FillBasketTradeDetail(ByVal pstrResult As String)
        ' The reply comes on the request's thread; the list is filled on the form's own.
        If InvokeRequired Then
            BeginInvoke(New ResponseReturned(AddressOf FillBasketTradeDetail), pstrResult)
            Exit Sub
        End If
        Try
            Dim objRecordSplitter As New RecordHelper(pstrResult)
            If objRecordSplitter.getField(0, 0) = "0" Then
                lsvTradeDetails.ClearObjects()
                lsvTradeDetails.SetMessage(objRecordSplitter)
            Else
                MessageBox.Show(Me, objRecordSplitter.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK)
                Me.Close()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while FillBasketTrade :" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' DetailTrade asks to confirm a square-off. Every other flag gets the re-order prompt, and
    ''' since Load hides the button for other flags, that means CancelOrder. Both paths run
    ''' PlaceOrderForBasket.
    ''' </summary>
    Private Sub btnSquareOff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSquareOff.Click
        If Flag = frmAddBasketOrders.TradeType.DetailTrade Then
            If MessageBox_Show(Me, "Are you sure you want Square Off?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Try
                    Call PlaceOrderForBasket()
                Catch ex As Exception
                    Logger.WriteLog("Error while btnSquareOff_Click : " & ex.Message)
                End Try
            End If
        Else
            If MessageBox_Show(Me, "Are you sure you want ReOrder Cancel Basket?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Try
                    Call PlaceOrderForBasket()
                Catch ex As Exception
                    Logger.WriteLog("Error while btnSquareOff_Click : " & ex.Message)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' All or nothing. An empty token, a token the script lookup cannot resolve, a token already
    ''' seen in an earlier row, or a quantity of zero or less stops with a message, and nothing is
    ''' sent. Only when every row passes is the basket handed to PlaceBasketOrder.
    ''' </summary>
    Private Sub PlaceOrderForBasket()
        Try
            ' Keyed by token plus "^1^1"; for example, token "500" is stored as "500^1^1", so two
            ' rows with the same token collide.
            Dim lobjScriptColl As New Dictionary(Of String, BasketOrderInfo)
            Dim lobjAddOrderInfo As New AdditionalBasketOrderInfo

            For counter As Integer = 0 To lsvTradeDetails.GetItemCount() - 1
                Dim lstrToken As String = lsvTradeDetails.GetItemAt(counter, 0)
                If Not String.IsNullOrEmpty(lstrToken) Then
                    Dim lobjBasketOrderInfo As New BasketOrderInfo
                    lobjBasketOrderInfo.lobjIScript = gobjUtilityScript.GetScriptByToken(1, lstrToken, 1, True)
                    If Not (lobjBasketOrderInfo.lobjIScript Is Nothing) Then
                        If Not lobjScriptColl.ContainsKey(lstrToken + "^1" + "^1") Then
                            lobjBasketOrderInfo.lintQty = lsvTradeDetails.GetItemAt(counter, lsvTradeDetails.GetColumnIndex("Qty"))
                            Dim buysel As String = lsvTradeDetails.GetItemAt(counter, lsvTradeDetails.GetColumnIndex("BuySell"))
                            ' For DetailTrade each leg is reversed to close it: a row read as BUY
                            ' is sent as SELL, and any other text becomes BUY. CancelOrder keeps
                            ' the row's side, only upper-cased and trimmed.
                            If Flag = frmAddBasketOrders.TradeType.DetailTrade Then
                                If buysel.ToUpper.Trim = General.BUY Then
                                    lobjBasketOrderInfo.lstrBuySell = General.SELL
                                Else
                                    lobjBasketOrderInfo.lstrBuySell = General.BUY
                                End If
                            Else
                                lobjBasketOrderInfo.lstrBuySell = buysel.ToUpper.Trim
                            End If
                            ' Account fields come from the first row only and apply to the whole
                            ' basket. They are read before the quantity check, so row 0 can fill
                            ' them and still be rejected.
                            If counter = 0 Then
                                lobjAddOrderInfo.llngUserID = lsvTradeDetails.GetItemAt(counter, lsvTradeDetails.GetColumnIndex("Userid"))
                                lobjAddOrderInfo.lsrtProClient = lsvTradeDetails.GetItemAt(counter, lsvTradeDetails.GetColumnIndex("ProClient"))
                                lobjAddOrderInfo.lstrBackOfficeID = lsvTradeDetails.GetItemAt(counter, lsvTradeDetails.GetColumnIndex("LoginId"))
                                lobjAddOrderInfo.lstrClientType = lsvTradeDetails.GetItemAt(counter, lsvTradeDetails.GetColumnIndex("DispClientType"))
                            End If
                            ' Checked before the leg is added; returning here discards every leg
                            ' already collected.
                            If lobjBasketOrderInfo.lintQty <= 0 Then
                                MessageBox_Show(Me, "You can not placeOrder!Some of the script Quantity is ZERO", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                                Exit Sub
                            End If


                            lobjScriptColl.Add(lstrToken + "^1" + "^1", lobjBasketOrderInfo)

                        Else
                            Call PlaceOrderFailMessage()
                            Exit Sub
                        End If

                    Else
                        Call PlaceOrderFailMessage()
                        Exit Sub
                    End If
                Else
                    Call PlaceOrderFailMessage()
                    Exit Sub
                End If
            Next

            Dim strMessage As String = ""
            ' Count is zero only when the list has no rows, because every bad row exits the loop
            ' earlier.
            If lobjScriptColl.Count > 0 Then
                PlaceBasketOrder(lobjScriptColl, lobjAddOrderInfo)
            Else
                If Not String.IsNullOrEmpty(strMessage) Then
                    MessageBox_Show(Me, strMessage, gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                End If
            End If

        Catch ex As Exception
            ' Exceptions from reading rows or from the script lookup end up here as an error box;
            ' PlaceBasketOrder catches its own.
            MessageBox_Show(Me, "Error while place order" & ex.Message, gstrMyTitle, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by all three row failures in PlaceOrderForBasket, including a duplicate token, not
    ''' only a script that cannot be found.
    ''' </summary>
    Private Sub PlaceOrderFailMessage()
        MessageBox_Show(Me, "Place order fail due to Sctipt not found", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Builds one parameter name per FNOBuySellParameters slot for a basket of pintCount legs. The
    ''' array runs from 0 to 47 + pintCount; for example, with 3 legs it has indexes 0 to 50. Slots
    ''' 43 and 44 get "ScriptInfo2" and "ScriptInfo3", and 45 to 50 stay Nothing.
    ''' </summary>
    Private Function GetNamesContract(ByVal pintCount As Integer, ByVal pintExcId As Integer) As String()
        Dim larrstrFields(47 + pintCount) As String
        larrstrFields(FNOBuySellParameters.Destination) = OrderBean.f_Destination
        larrstrFields(FNOBuySellParameters.Market) = OrderBean.f_Market
        larrstrFields(FNOBuySellParameters.Token) = OrderBean.f_Token
        larrstrFields(FNOBuySellParameters.NseToken) = OrderBean.f_NseToken
        larrstrFields(FNOBuySellParameters.ZalvitroToken) = OrderBean.f_ZalvitroToken


        larrstrFields(FNOBuySellParameters.Symbol) = OrderBean.f_Symbol
        larrstrFields(FNOBuySellParameters.Name) = OrderBean.f_Name
        larrstrFields(FNOBuySellParameters.InstrumentType) = OrderBean.f_InstrumentType
        larrstrFields(FNOBuySellParameters.ExpiryDate) = OrderBean.f_ExpiryDate
        larrstrFields(FNOBuySellParameters.StrikePrice) = OrderBean.f_StrikePrice
        larrstrFields(FNOBuySellParameters.OptionType) = OrderBean.f_OptionType

        larrstrFields(FNOBuySellParameters.Volume) = OrderBean.f_Volume
        larrstrFields(FNOBuySellParameters.Price) = OrderBean.f_Price
        larrstrFields(FNOBuySellParameters.TriggerPrice) = OrderBean.f_TriggerPrice

        larrstrFields(FNOBuySellParameters.VolumeRemaining) = OrderBean.f_VolumeRemaining
        larrstrFields(FNOBuySellParameters.BuySellIndicator) = OrderBean.f_BuySellIndicator
        larrstrFields(FNOBuySellParameters.DisclosedVolume) = OrderBean.f_DisclosedVolume
        larrstrFields(FNOBuySellParameters.SolicitorPeriod) = OrderBean.f_SolicitorPeriod

        larrstrFields(FNOBuySellParameters.BackOfficeId) = UserBean.f_BackOfficeId

        larrstrFields(FNOBuySellParameters.Reason) = OrderBean.f_Reason
        larrstrFields(FNOBuySellParameters.Delivery) = OrderBean.f_Field3
        larrstrFields(FNOBuySellParameters.BasketRefNo) = "BasketRefNo"
        ' The names for GoodTillDate, IOC and GoodTillCancel depend on the exchange id. The NSE
        ' branch sets GoodTillDate and IOC but not GoodTillCancel; the listed exchanges set all
        ' three; any other id leaves them Nothing, while the value array still fills those slots.
        If pintExcId = General.EX_NSE_VALUE Then

            larrstrFields(FNOBuySellParameters.GoodTillDate) = OrderBean.f_GoodTillDate

            larrstrFields(FNOBuySellParameters.IOC) = OrderConstants.PARAMORDERIOC
        Else
            If pintExcId = General.EX_NCDEX_VALUE OrElse pintExcId = General.EX_NMCE_VALUE OrElse pintExcId = General.EX_DGCX_VALUE OrElse pintExcId = General.EX_MCX_VALUE OrElse _
               pintExcId = General.EX_ZALVITRO_VALUE OrElse pintExcId = General.EX_USE_VALUE Then
                larrstrFields(FNOBuySellParameters.GoodTillDate) = OrderBean.f_GoodTillDate
                larrstrFields(FNOBuySellParameters.GoodTillCancel) = OrderConstants.PARAMORDERGTC
                larrstrFields(FNOBuySellParameters.IOC) = OrderConstants.PARAMORDERIOC
            End If
        End If

        larrstrFields(FNOBuySellParameters.ProClientIndicator) = OrderBean.f_ProClientIndicator
        larrstrFields(FNOBuySellParameters.ParticipantCode) = OrderBean.f_Settlor

        ' ClientType and OrderType names are set for these three exchanges and for MCX and DGCX,
        ' which also get UserRemarks; for other ids those slots stay Nothing.
        If pintExcId = General.EX_NMCE_VALUE OrElse pintExcId = General.EX_ZALVITRO_VALUE OrElse pintExcId = General.EX_USE_VALUE Then

            larrstrFields(FNOBuySellParameters.ClientType) = OrderBean.f_IntuitionalClient
            larrstrFields(FNOBuySellParameters.OrderType) = OrderBean.f_Field1
        Else
            If pintExcId = General.EX_MCX_VALUE OrElse pintExcId = General.EX_DGCX_VALUE Then
                larrstrFields(FNOBuySellParameters.ClientType) = OrderBean.f_IntuitionalClient
                larrstrFields(FNOBuySellParameters.OrderType) = OrderBean.f_Field1
                larrstrFields(FNOBuySellParameters.UserRemarks) = OrderBean.f_Remarks

            End If

        End If
        larrstrFields(FNOBuySellParameters.TransactionCode) = ""
        larrstrFields(FNOBuySellParameters.OrderId) = ""
        larrstrFields(FNOBuySellParameters.OrderNumber) = OrderBean.f_OrderNumber
        larrstrFields(FNOBuySellParameters.RowState) = ""
        larrstrFields(FNOBuySellParameters.Source) = ""
        ' Settlor's name is empty; the ParticipantCode slot above carries the settlor name taken
        ' from OrderBean.
        larrstrFields(FNOBuySellParameters.Settlor) = ""
        larrstrFields(FNOBuySellParameters.UserId) = UserBean.f_Id
        larrstrFields(FNOBuySellParameters.LoginId) = UserBean.f_LoginId
        larrstrFields(FNOBuySellParameters.ExcelFlag) = OrderBean.f_ApproverRemarks
        larrstrFields(FNOBuySellParameters.SolicitorPeriod) = OrderBean.f_SolicitorPeriod
        larrstrFields(FNOBuySellParameters.Series) = OrderBean.f_Series
        larrstrFields(FNOBuySellParameters.AON) = "AON"
        larrstrFields(FNOBuySellParameters.TotalBasketOrders) = "TotalBasketOrders"
        larrstrFields(FNOBuySellParameters.BasketName) = "BasketName"

        ' Each leg after the first gets one slot from index 43 on, numbered from 2. The loop runs
        ' pintCount - 1 times, so a one-leg basket adds none.
        For counter As Integer = 1 To pintCount - 1

            larrstrFields(42 + counter) = "ScriptInfo" & (counter + 1).ToString()

        Next
        Return larrstrFields
    End Function

    ''' <summary>
    ''' The first leg the dictionary enumerates fills the named slots. Every further leg is packed
    ''' into one pipe-separated string at 42 plus its position, matching the ScriptInfo names.
    ''' Account fields come from pobjAddOrderInfo, and pintExcId is used only as the Destination
    ''' value.
    ''' </summary>
    Private Function GetValuesContract(ByVal pobjScriptColl As Dictionary(Of String, BasketOrderInfo), ByVal pintExcId As Integer, ByVal pobjAddOrderInfo As AdditionalBasketOrderInfo) As String()
        Dim larrstrValues(47 + pobjScriptColl.Count) As String
        Dim llngIdx As Integer = 0
        Try

            larrstrValues(FNOBuySellParameters.Destination) = (pintExcId)
            For Each lobjBasketOrder As KeyValuePair(Of String, BasketOrderInfo) In pobjScriptColl


                If llngIdx = 0 Then

                    larrstrValues(FNOBuySellParameters.Token) = lobjBasketOrder.Value.lobjIScript.Id
                    ' The cast throws if the script is not a ZALVITROSecurity. The Catch below logs
                    ' it and throws it on, so no array is returned.
                    larrstrValues(FNOBuySellParameters.ZalvitroToken) = CType(lobjBasketOrder.Value.lobjIScript, ZALVITROSecurity).Token

                    ' Apart from the script's ids, symbol, series and name and the row's quantity
                    ' and side, the first leg is sent with fixed values. These are NseToken "-1",
                    ' price "0", Delivery "Y", and empty instrument type, expiry, disclosed volume
                    ' and trigger price.
                    larrstrValues(FNOBuySellParameters.NseToken) = "-1"
                    larrstrValues(FNOBuySellParameters.InstrumentType) = ""

                    larrstrValues(FNOBuySellParameters.ExpiryDate) = ""

                    larrstrValues(FNOBuySellParameters.Source) = lobjBasketOrder.Value.lobjIScript.ExchangeId
                    larrstrValues(FNOBuySellParameters.Market) = lobjBasketOrder.Value.lobjIScript.MarketId
                    larrstrValues(FNOBuySellParameters.Symbol) = lobjBasketOrder.Value.lobjIScript.Symbol
                    larrstrValues(FNOBuySellParameters.Series) = CType(lobjBasketOrder.Value.lobjIScript, ZALVITROSecurity).Series

                    larrstrValues(FNOBuySellParameters.Volume) = lobjBasketOrder.Value.lintQty
                    larrstrValues(FNOBuySellParameters.DisclosedVolume) = ""
                    larrstrValues(FNOBuySellParameters.Price) = "0"
                    larrstrValues(FNOBuySellParameters.Name) = CType(lobjBasketOrder.Value.lobjIScript, ZALVITROSecurity).Name
                    larrstrValues(FNOBuySellParameters.TriggerPrice) = ""
                    larrstrValues(FNOBuySellParameters.Delivery) = "Y"
                    If Flag = frmAddBasketOrders.TradeType.CancelOrder Then
                        ' BasketRefNo must contain "=" here. Only the text between the first and
                        ' second "=" is sent, so "Ref=123" sends "123". Without an "=", index 1 is
                        ' out of range and the Catch below throws it on, so no order is sent.
                        Dim strBsketref() As String = BasketRefNo.Split(CType("=", Char))
                        larrstrValues(FNOBuySellParameters.BasketRefNo) = strBsketref(1)
                    End If

                    ' General.BUY maps to BUY_VALUE and anything else to SELL_VALUE. The strings
                    ' for extra legs below carry no side field.
                    If lobjBasketOrder.Value.lstrBuySell = General.BUY Then
                        larrstrValues(FNOBuySellParameters.BuySellIndicator) = General.BUY_VALUE
                    Else
                        larrstrValues(FNOBuySellParameters.BuySellIndicator) = General.SELL_VALUE
                    End If

                Else

                    ' For example, a second leg with symbol "ABC", series "EQ", quantity 10 and
                    ' name "ABC LTD" becomes "ABC|EQ|10| |0|ABC LTD|" at index 43.
                    larrstrValues(42 + llngIdx) = lobjBasketOrder.Value.lobjIScript.Symbol & "|" & CType(lobjBasketOrder.Value.lobjIScript, ZALVITROSecurity).Series & "|" & lobjBasketOrder.Value.lintQty & "| |0|" & CType(lobjBasketOrder.Value.lobjIScript, ZALVITROSecurity).Name & "|"
                End If
                ' Counts legs, so the first leg is 0 and later legs land at 43, 44 and on, in step
                ' with the ScriptInfo names.
                llngIdx += 1
            Next

            larrstrValues(FNOBuySellParameters.GoodTillDate) = ""

            larrstrValues(FNOBuySellParameters.VolumeRemaining) = ""
            ' ProClient "2" sends the fixed values "2", "BROKER" and "PRO". Any other value sends
            ' "1" with the client type and back office ID read from the first row.
            If pobjAddOrderInfo.lsrtProClient.ToString = "2" Then
                larrstrValues(FNOBuySellParameters.ProClientIndicator) = "2"
                larrstrValues(FNOBuySellParameters.BackOfficeId) = "BROKER"
                larrstrValues(FNOBuySellParameters.ClientType) = "PRO"

            Else
                larrstrValues(FNOBuySellParameters.ProClientIndicator) = "1"
                larrstrValues(FNOBuySellParameters.ClientType) = pobjAddOrderInfo.lstrClientType

                larrstrValues(FNOBuySellParameters.BackOfficeId) = pobjAddOrderInfo.lstrBackOfficeID

            End If

            ' UserId comes from the first row, while LoginId is the logged-in user's.
            larrstrValues(FNOBuySellParameters.UserId) = pobjAddOrderInfo.llngUserID
            larrstrValues(FNOBuySellParameters.LoginId) = gobjUtilityLoginDetails.UserId
            ' The integer 1 becomes the string "1" in the slot.
            larrstrValues(FNOBuySellParameters.IOC) = 1
            larrstrValues(FNOBuySellParameters.OrderType) = "0"

            larrstrValues(FNOBuySellParameters.GoodTillCancel) = ""
            larrstrValues(FNOBuySellParameters.Settlor) = ""
            larrstrValues(FNOBuySellParameters.OrderNumber) = ""
            larrstrValues(FNOBuySellParameters.Reason) = ""
            larrstrValues(FNOBuySellParameters.UserRemarks) = ""

            ' Stored as text and counts the first leg too; a three-leg basket sends "3".
            larrstrValues(FNOBuySellParameters.TotalBasketOrders) = pobjScriptColl.Count
            larrstrValues(FNOBuySellParameters.AON) = General.YESNO_N
            larrstrValues(FNOBuySellParameters.BasketName) = ""
        Catch ex As Exception
            ' Logged and then thrown on, so PlaceBasketOrder's Catch stops the send and no
            ' half-built array is used.
            Logger.WriteLog("Multileg OrderEntry GetValuesDerivative" & ex.Message)
            Throw
        End Try
        Return larrstrValues
    End Function

    ''' <summary>
    ''' Handles the AddBasketOrder reply. When field (0,0) equals General.SUCCESS_FLAG it confirms
    ''' and closes the form. Otherwise it shows field (0,1) and leaves the form open, so the basket
    ''' can be sent again.
    ''' </summary>
    Private Sub OrderResponseArrived(ByVal pstrResponse As String)
        If InvokeRequired Then
            BeginInvoke(New ResponseReturned(AddressOf OrderResponseArrived), pstrResponse)
            Exit Sub
        End If
        Dim lobjRecordSplitter As New RecordHelper(pstrResponse)
        If Not (lobjRecordSplitter.getField(0, 0) = General.SUCCESS_FLAG) Then

            MessageBox_Show(Me, lobjRecordSplitter.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)

        Else

            MessageBox_Show(Me, "Order Sent", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Passes exchange id 1 to both builders, so the names and values take the same branches and
    ''' line up by index. A failure in either builder is logged here and nothing is sent. The reply
    ''' goes to OrderResponseArrived through the delegate created in Load.
    ''' </summary>
    Private Sub PlaceBasketOrder(ByVal pobjScriptColl As Dictionary(Of String, BasketOrderInfo), ByVal pobjAddOrderInfo As AdditionalBasketOrderInfo)
        Try
            modMDI.GetDataFromServer("AddBasketOrder", GetNamesContract(pobjScriptColl.Count, 1), GetValuesContract(pobjScriptColl, 1, pobjAddOrderInfo), False, mobjMessageArrivedDelegate, False, "")

        Catch ex As Exception
            Logger.WriteLog("Error while PlaceBasketOrder :" & ex.Message)
        End Try
    End Sub

#End Region

End Class
