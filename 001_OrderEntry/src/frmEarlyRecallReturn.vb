' A dialog for early recall, early repay or rollover of an existing trade, which sends the new
' order as a single derivatives order. EditTradeAndPlaceNewOrder must run before the form is used.
' It sets the buy/sell side, the title and colour, the contract, the quantity cap and the rollover
' choices. Clicking the button runs ValidateParameter, then SendOrders, which builds order entries
' through GetCurrentlySelectedScript and SetDerivativeValuesFromControl, and then SaveOrder. Each
' entry's OrderSent event is passed on to callers as ForceFullOrderSent.
Imports Constants
Imports Utilities
Imports CommonDialog
Imports OrderEntry
Imports Infrastructure

Public Class frmEarlyRecallReturn

    ''' <summary>
    ''' Upper limit for the quantity in ValidateParameter, set from the trade volume. It stays 0 if
    ''' no contract was found, so every positive quantity is then rejected.
    ''' </summary>
    Private Property mintQty As Long
    Private mlngTradeId As Long
    ''' <summary>
    ''' Rebuilt by SendOrders on each click and read only by SaveOrder.
    ''' </summary>
    Private mobjOrderEntry As ArrayList
    ''' <summary>
    ''' Raised by OrderSentToServer whenever an order entry built by this form reports that its
    ''' order was sent.
    ''' </summary>
    Public Event ForceFullOrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
    Private mstrExchange As String
    Private mintMarketId As Integer
    Private mstrSymbol As String
    Private mintExpiryDate As Integer
    Private lstrTradeTime As String
    Private mstrTradeVolume As String
    Private llngTradeNumber As String
    Private lstrParticipantCode As String
    Private mstrBackOfficeId As String
    Private lstrTradeId As String
    Private mstrScriptCode As String
    Private mstrOrderNo As String
    ''' <summary>
    ''' Holds "Buy" for recall and "Sell" for repay. GetCurrentlySelectedScript checks it for "Buy"
    ''' to pick the side, so EditTradeAndPlaceNewOrder must run before an order is sent.
    ''' </summary>
    Private mobjBuySell As String
    ''' <summary>
    ''' Chooses between the rollover and limit order types in SetDerivativeValuesFromControl.
    ''' </summary>
    Private mblnRollOver As Boolean
    ''' <summary>
    ''' The contract found in EditTradeAndPlaceNewOrder. SetDerivativeValuesFromControl copies
    ''' symbol, expiry and strike from it and refuses to fill the order while it is Nothing.
    ''' </summary>
    Private lobjScrip As IScript
    Public Shared mstrRetainClient As String


    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AddHandler Me.txtQuantity.TextChanged, AddressOf txtQuantity_TextChenged
        AddHandler txtQuantity.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtAmount.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

    End Sub

    ''' <summary>
    ''' Returns False only when a rollover is asked for and neither the near nor the far contract
    ''' can be found. When the main contract itself is not found it still returns True, with the
    ''' order fields left empty and the quantity cap at 0.
    ''' </summary>
    Public Function EditTradeAndPlaceNewOrder(ByVal pstrExchangeId As String, _
                                              ByVal pstrMarketId As String, _
                                              ByVal plngTradeId As Long, _
                                              ByVal pblnIsEarlyRecall As Boolean, _
                                              ByVal pstrToken As String, _
                                              ByVal pstrOrderNumber As String, _
                                              ByVal pstrBackOfficeId As String, _
                                              ByVal pintVolume As Int32, _
                                              ByVal pblnIsRollOver As Boolean) As Boolean

        ' Recall sends a buy and repay sends a sell. The side string set here is what
        ' GetCurrentlySelectedScript later turns into the buy/sell indicator.
        If pblnIsEarlyRecall = True Then
            Me.Text = "Early Recall"
            btnPlaceOrder.Text = "Early Recall"
            mobjBuySell = "Buy"
            Me.tblpMain.BackColor = Color.Blue
        Else
            Me.Text = "Early Repay"
            btnPlaceOrder.Text = "Early Repay"
            mobjBuySell = "Sell"
            Me.tblpMain.BackColor = Color.Red
        End If

        ' For a rollover the title and button text replace the recall/repay wording set just
        ' above, while the buy/sell side chosen there is kept.
        If pblnIsRollOver = True Then
            Me.lblRollOver.Visible = True
            Me.cboRollOver.Visible = True
            If pblnIsEarlyRecall = True Then
                Me.Text = "Borrow RollOver"
                Me.btnPlaceOrder.Text = "Borrow RollOver"
            Else
                Me.Text = "Lend RollOver"
                Me.btnPlaceOrder.Text = "Lend RollOver"
            End If
        Else
            Me.lblRollOver.Visible = False
            Me.cboRollOver.Visible = False
        End If

        mstrExchange = pstrExchangeId
        mintMarketId = gobjUtilityEMS.GetMarketId(pstrMarketId)
        mlngTradeId = plngTradeId
        mstrScriptCode = pstrToken
        mstrOrderNo = pstrOrderNumber
        mstrBackOfficeId = pstrBackOfficeId
        ' The Int32 volume is stored as a string and turned back into a number for the quantity
        ' cap further down.
        mstrTradeVolume = pintVolume
        mblnRollOver = pblnIsRollOver
        Call EnableDisableRollOver(pblnIsRollOver)
        ' The contract is looked up in one of two script sources, chosen by gblnLDBSelf.
        If gblnLDBSelf = True Or gblnLDBSelf = True Then
            lobjScrip = gobjUtilitySQLScript.GetScript(gobjUtilityEMS.GetExchangeId(mstrExchange), mstrScriptCode, mintMarketId)
        Else
            lobjScrip = gobjUtilityScript.GetScript(gobjUtilityEMS.GetExchangeId(mstrExchange), mstrScriptCode, mintMarketId)
        End If
        If Not lobjScrip Is Nothing Then
            txtOrderNo.Text = mstrOrderNo
            txtSymbol.Text = lobjScrip.Name
            mstrSymbol = lobjScrip.Name
            txtExpity.Text = CType(lobjScrip, ContractBase).DisplayExpiryDate
            If pblnIsRollOver Then
                'check condition whether rollover is null or empty,
                'Convert the Rollover string to an array of strings - i.e. Actionid, NearTokenNumber, FarTokenNumber
                Dim lstrRollOverDetails() As String
                Dim ArraySeparator As Char() = New [Char](0) {","c}
                If Not String.IsNullOrEmpty(CType(lobjScrip, VELRORENContract).RollOver) Then
                    lstrRollOverDetails = CType(lobjScrip, VELRORENContract).RollOver.Split(ArraySeparator)
                    Dim lobjNearContract As IScript = Nothing
                    Dim lobjFarContract As IScript = Nothing
                    ' With fewer than three parts the combo stays unbound and both contracts stay
                    ' Nothing, so the check below rejects the rollover. For example, "7,1001,1002"
                    ' gives near token "1001" and far token "1002".
                    If lstrRollOverDetails.Length >= 3 Then
                        If Not String.IsNullOrEmpty(lstrRollOverDetails(1)) Then
                            lobjNearContract = gobjUtilityScript.GetScriptByToken(gobjUtilityEMS.GetExchangeId(mstrExchange), lstrRollOverDetails(1), mintMarketId, False)
                        End If
                        If Not String.IsNullOrEmpty(lstrRollOverDetails(2)) Then
                            lobjFarContract = gobjUtilityScript.GetScriptByToken(gobjUtilityEMS.GetExchangeId(mstrExchange), lstrRollOverDetails(2), mintMarketId, False)
                        End If
                        ' Each entry maps a contract token to its display expiry, so the combo
                        ' shows the expiry while its SelectedValue is the token that later goes
                        ' into the order's RollOver.
                        Dim dicScripts As New Dictionary(Of String, String)
                        If Not lobjNearContract Is Nothing Then
                            dicScripts.Add(CType(lobjNearContract, ContractBase).Token, CType(lobjNearContract, ContractBase).DisplayExpiryDate)
                        End If
                        If Not lobjFarContract Is Nothing Then
                            dicScripts.Add(CType(lobjFarContract, ContractBase).Token, CType(lobjFarContract, ContractBase).DisplayExpiryDate)
                        End If

                        Try
                            ' A failure while binding is caught and ignored, so the form still
                            ' opens. The combo then has no SelectedValue and no RollOver is set on
                            ' the order.
                            cboRollOver.DataSource = New BindingSource(dicScripts, Nothing)
                            cboRollOver.DisplayMember = "Value"
                            cboRollOver.ValueMember = "Key"
                        Catch ex As Exception

                        End Try
                    End If
                    ' One resolvable contract, near or far, is enough to allow the rollover.
                    If lobjNearContract Is Nothing AndAlso lobjFarContract Is Nothing Then
                        CommonDialog.MyMessage.Show("You can not RollOver this Contract", Me.Text, gstrMyTitle)
                        Return False
                    End If
                Else
                    CommonDialog.MyMessage.Show("You can not RollOver this Contract", Me.Text, gstrMyTitle)
                    Return False
                End If
            End If
            ' This integer expiry is later passed to GetCurrentlySelectedScript as its expiry-date
            ' argument.
            mintExpiryDate = CType(lobjScrip, ContractBase).ExpiryDate
            txtQuantity.Text = mstrTradeVolume
            ' The trade volume becomes the most the user may enter. For example, a volume of 500
            ' allows 1 to 500.
            mintQty = CLng(mstrTradeVolume)
            BackOffice1.SetTxtBackOfficeId = mstrBackOfficeId
        End If
        Return True

    End Function
    ''' <summary>
    ''' The combo is enabled exactly when a rollover was requested.
    ''' </summary>
    Private Sub EnableDisableRollOver(ByVal pblnIsEnable As Boolean)
        cboRollOver.Enabled = pblnIsEnable
    End Sub

    ''' <summary>
    ''' The form closes after sending whether or not SaveOrder succeeded. When validation fails the
    ''' form stays open with focus on the bad field.
    ''' </summary>
    Private Sub btnPlaceOrder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPlaceOrder.Click

        Dim lstrKeys(6), lstrValues(6) As String
        If Me.ValidateParameter Then
            lstrKeys(0) = "Tradeid"
            lstrValues(0) = mlngTradeId
            lstrKeys(1) = "OrderNo"
            lstrValues(1) = Me.lblOrderNo.Text.Trim
            lstrKeys(2) = "OrderQuantity"
            lstrValues(2) = Me.txtQuantity.Text.Trim
            lstrKeys(3) = "OrderPrice"
            lstrValues(3) = Me.txtAmount.Text.Trim
            Call SendOrders()
            Me.Close()

        End If
    End Sub
    Private Sub SendOrders()
        ' Looks the contract up again with instrument "SLBINS", strike -1 and option "XX". For
        ' equity markets an empty list comes back, so no entries are built and SaveOrder does
        ' nothing.
        Dim objCurrentlySelectedScripForExchange As ArrayList = Me.GetCurrentlySelectedScript(mstrBackOfficeId, gobjUtilityEMS.GetExchangeId(mstrExchange), mintMarketId, "SLBINS", mintExpiryDate, -1, "XX", mstrSymbol, "")
        Dim lobjDerOrderEntry As DerivativesOrderEntry
        If Not objCurrentlySelectedScripForExchange Is Nothing Then
            mobjOrderEntry = New ArrayList
            For Each lobjOrderInfo As OrderInfo In objCurrentlySelectedScripForExchange
                If mintMarketId <> Constants.General.SELRANEX_EQUITY_VALUE Then
                    CType(lobjOrderInfo, DerivativesOrderInfo).Volume = txtQuantity.Text
                    CType(lobjOrderInfo, DerivativesOrderInfo).Price = txtAmount.Text
                    lobjDerOrderEntry = New DerivativesOrderEntry(CType(lobjOrderInfo, DerivativesOrderInfo))
                    ' Mode 1 is the only mode in which SetDerivativeValuesFromControl fills the
                    ' entry's fields.
                    lobjDerOrderEntry.Mode = 1
                    lobjDerOrderEntry.BusinessLogic = gobjBusinessLogic
                    lobjDerOrderEntry.BuySellIndicator = lobjOrderInfo.BuySellIndicator
                    ' This flag is shared by all DerivativesOrderEntry instances. It is refreshed
                    ' from the global setting on each send, and SaveOrder reads it to decide how
                    ' many save passes to run.
                    DerivativesOrderEntry.CONTROL_ON_ORDER_ENTRY = gblnControlOnOrderEntry
                    ' Removing the handler before adding it keeps this form subscribed only once
                    ' to the entry's OrderSent event.
                    RemoveHandler lobjDerOrderEntry.OrderSent, AddressOf OrderSentToServer
                    AddHandler lobjDerOrderEntry.OrderSent, AddressOf OrderSentToServer

                    ' The price passed here is the txtAmount value just written to the order info.
                    Call SetDerivativeValuesFromControl(lobjDerOrderEntry, CType(lobjOrderInfo, DerivativesOrderInfo).Price)
                    mobjOrderEntry.Add(lobjDerOrderEntry)
                End If
            Next
            Call SaveOrder()
        Else
            Logger.WriteLog("Error in EarlyRecall/Returns,SendOrders. Currently Selected Scrip is nothing")
        End If
    End Sub
    ''' <summary>
    ''' Saves each entry in list order and stops at the first one whose save fails. Entries after a
    ''' failure are never saved.
    ''' </summary>
    Private Sub SaveOrder()
        Dim lblnOrderSaved As Boolean
        Dim lintOrderSerialId As Int32
        Dim lstrKey As String = String.Empty
        For index As Integer = 0 To mobjOrderEntry.Count - 1
            If mobjOrderEntry(index).GetType() Is GetType(CashOrderEntry) Then
                lblnOrderSaved = DirectCast(mobjOrderEntry(index), CashOrderEntry).SaveOrder(lstrKey, lintOrderSerialId, False, False, False)
            Else
                ' The entry is tagged with the button caption, such as "Early Repay" or "Lend
                ' RollOver", so it knows which action it stands for.
                DirectCast(mobjOrderEntry(index), DerivativesOrderEntry).ErlyRecallRepay = btnPlaceOrder.Text.Trim
                ' With control on order entry the first save only validates; the button is the confirmation, so the second sends.
                For lintPass As Integer = 1 To If(DerivativesOrderEntry.CONTROL_ON_ORDER_ENTRY, 2, 1)
                    lblnOrderSaved = DirectCast(mobjOrderEntry(index), DerivativesOrderEntry).SaveOrder(lstrKey, lintOrderSerialId, False, False, True, False)
                    ' If the validating pass fails, the sending pass is skipped.
                    If Not lblnOrderSaved Then Exit For
                Next
            End If

            If lblnOrderSaved = False Then
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Passes the order entry's message and side on to this form's own subscribers unchanged.
    ''' </summary>
    Private Sub OrderSentToServer(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        RaiseEvent ForceFullOrderSent(pstrMessage, pstrBuySellIndicator) 'Event Raised when full order is sent
    End Sub
    ''' <summary>
    ''' Fills the order entry from the form's stored trade data and controls. It only shows a
    ''' message when no contract is known, and does nothing when the entry is not in mode 1.
    ''' </summary>
    Private Sub SetDerivativeValuesFromControl(ByRef pobjDerivativeOrderEntry As DerivativesOrderEntry, ByVal pstrPrice As String)
        If lobjScrip Is Nothing Then
            CommonDialog.MyMessage.Show("Contract Not Found.", Me.Text, "")
        Else
            If pobjDerivativeOrderEntry.Mode = 1 Then
                pobjDerivativeOrderEntry.Exchange = mstrExchange
                pobjDerivativeOrderEntry.Market = gobjUtilityEMS.GetMarketString(mintMarketId)
                pobjDerivativeOrderEntry.InstrumentName = "SLBINS"
                pobjDerivativeOrderEntry.Symbol = CType(lobjScrip, ContractBase).Symbol
                pobjDerivativeOrderEntry.ExpiryDate = CType(lobjScrip, ContractBase).DisplayExpiryDate
                pobjDerivativeOrderEntry.StrikePrice = CType(lobjScrip, ContractBase).StrikePrice
                pobjDerivativeOrderEntry.OptionType = "XX"
                pobjDerivativeOrderEntry.Volume = Me.txtQuantity.Text.Trim
                pobjDerivativeOrderEntry.Price = pstrPrice
                pobjDerivativeOrderEntry.TriggerPrice = ""
                ' "OWN" marks the order as pro (ProClientIndicator True). The lines after this set
                ' BackOfficeId and UserId from mstrBackOfficeId in both cases, so only the
                ' indicator differs between the branches.
                If mstrBackOfficeId = "OWN" Then
                    pobjDerivativeOrderEntry.BackOfficeId = mstrBackOfficeId
                    pobjDerivativeOrderEntry.ProClientIndicator = True
                Else
                    pobjDerivativeOrderEntry.BackOfficeId = gobjUtilityLoginDetails.UserLoginId
                    pobjDerivativeOrderEntry.ProClientIndicator = False
                End If
                pobjDerivativeOrderEntry.BackOfficeId = mstrBackOfficeId
                pobjDerivativeOrderEntry.UserId = mstrBackOfficeId
                ' Markets are compared trimmed and upper-cased. Derivative and currency markets
                ' clear all three retention fields, while commodities keep OrderRetentionStatus.
                If pobjDerivativeOrderEntry.Market.Trim().ToUpper() = Constants.General.SELRANEX_DERIVATIVE.ToUpper() OrElse _
                   pobjDerivativeOrderEntry.Market.Trim().ToUpper() = Constants.General.SELRANEX_CURRENCY.ToUpper() Then
                    pobjDerivativeOrderEntry.GoodTillCancel = ""
                    pobjDerivativeOrderEntry.OrderRetentionStatus = ""
                    pobjDerivativeOrderEntry.GoodTillDate = ""
                ElseIf pobjDerivativeOrderEntry.Market.Trim().ToUpper() = Constants.General.SELRANEX_COMMODITIES.ToUpper() Then
                    pobjDerivativeOrderEntry.GoodTillCancel = ""
                    pobjDerivativeOrderEntry.GoodTillDate = ""
                End If
                pobjDerivativeOrderEntry.OrderNumber = mstrOrderNo
                pobjDerivativeOrderEntry.ClientType = ""
                ' GoodTillCancel is cleared for every market, whichever branch above ran.
                pobjDerivativeOrderEntry.GoodTillCancel = ""
                If mblnRollOver Then
                    pobjDerivativeOrderEntry.OrderType = Constants.General.ORDER_TYPE_RollOver_VALUE
                Else
                    pobjDerivativeOrderEntry.OrderType = Constants.General.ORDER_TYPE_LIMIT_VALUE
                End If
                pobjDerivativeOrderEntry.UserRemarks = ""
                pobjDerivativeOrderEntry.ParticipantCode = ""
                ' The rollover target is the token chosen in the combo. It is only set when the
                ' combo has a selection.
                If Me.cboRollOver.SelectedValue IsNot Nothing Then
                    pobjDerivativeOrderEntry.RollOver = Me.cboRollOver.SelectedValue
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns a list with at most one DerivativesOrderInfo. The list is empty when the contract is
    ''' not found (a warning is shown) or when the market is equity. The back-office id is used as
    ''' both LoginId and BackOfficeId.
    ''' </summary>
    Public Function GetCurrentlySelectedScript(ByVal pstrBackOfficeId As String, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, _
                                              ByVal pstrInstrumentName As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, _
                                               ByVal pstrOptionType As String, ByVal pstrSymbol As String, ByVal pstrSeries As String) As ArrayList
        Dim objCurrentlyTradedScript As ArrayList = New ArrayList()
        Dim lobjOrderInfo As OrderInfo
        Dim lobjScript As IScript
        If gblnLDBSelf = True Or gblnLDBSelf = True Then
            lobjScript = gobjUtilitySQLScript.GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrInstrumentName, pstrExpiryDate, pstrStrikePrice, pstrOptionType, pstrSeries)
        Else
            ' This path ignores the descriptive arguments and looks up by the stored token, which
            ' CLng requires to be numeric.
            lobjScript = gobjUtilityScript.GetScript(pintExchangeId, CLng(mstrScriptCode), pintMarketId)
        End If
        If Not lobjScript Is Nothing Then
            If (pintMarketId <> Constants.General.SELRANEX_EQUITY_VALUE) Then
                lobjOrderInfo = New DerivativesOrderInfo
                CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo = CType(lobjScript, ContractBase)
                ' The side comes from the string set in EditTradeAndPlaceNewOrder: text containing
                ' "Buy" gives BUY_VALUE and anything else gives SELL_VALUE.
                If mobjBuySell.Contains("Buy") Then
                    CType(lobjOrderInfo, DerivativesOrderInfo).BuySellIndicator = Constants.General.BUY_VALUE
                Else
                    CType(lobjOrderInfo, DerivativesOrderInfo).BuySellIndicator = Constants.General.SELL_VALUE
                End If
                CType(lobjOrderInfo, DerivativesOrderInfo).Symbol = CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo.Symbol
                CType(lobjOrderInfo, DerivativesOrderInfo).InstrumentName = CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo.InstrumentName
                CType(lobjOrderInfo, DerivativesOrderInfo).ExpiryDate = CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo.ExpiryDate
                CType(lobjOrderInfo, DerivativesOrderInfo).StrikePrice = CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo.StrikePrice
                CType(lobjOrderInfo, DerivativesOrderInfo).OptionType = CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo.OptionType
                CType(lobjOrderInfo, DerivativesOrderInfo).Token = CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo.Id
            Else
                Return objCurrentlyTradedScript
            End If
            lobjOrderInfo.LoginId = pstrBackOfficeId
            lobjOrderInfo.BackOfficeId = pstrBackOfficeId
            lobjOrderInfo.Exchange = pintExchangeId
            lobjOrderInfo.Market = pintMarketId
            lobjOrderInfo.Token = lobjScript.Id
            objCurrentlyTradedScript.Add(lobjOrderInfo)
        Else
            MyMessage.Show("Scrip Not found.", gstrMyTitle, Me.Text, CustomDialogIcons.WARNING_ICON)
        End If
        Return objCurrentlyTradedScript
    End Function

    Public Sub frmEarlyRecallReturn_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form and marks the key as handled.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The checks run in order, and the empty-text tests must come before CLng, which
    ''' throws on an empty string. The accepted quantity range is 1 to mintQty.
    ''' </summary>
    Private Function ValidateParameter() As Boolean
        If txtQuantity.Text.Trim.Length = 0 Then
            MyMessage.Show("Enter Quantity", gstrMyTitle, Text, CustomDialogIcons.WARNING_ICON)
            txtQuantity.Focus()
            Return False
        ElseIf CLng(txtQuantity.Text.Trim) <= 0 Then
            MyMessage.Show("Quantity should be  greater than or equal to 1", gstrMyTitle, Text, CustomDialogIcons.WARNING_ICON)
            txtQuantity.Focus()
            Return False
        ElseIf CLng(txtQuantity.Text.Trim) > mintQty Then
            MyMessage.Show("You can not enter more then " + mintQty.ToString + " Quantity", gstrMyTitle, Text, CustomDialogIcons.WARNING_ICON)
            txtQuantity.Focus()
            Return False

        ElseIf txtAmount.Text.Trim.Length = 0 Then
            MyMessage.Show("Enter Amount for Scheme.", gstrMyTitle, Text, CustomDialogIcons.WARNING_ICON)
            txtAmount.Focus()
            Return False
        ElseIf txtAmount.Text.Trim.Length <> 0 Then
            Dim ldecAmount As Decimal
            ' Only text that does not parse as a Decimal, or that parses to zero, is rejected
            ' here. For example, "0.00" and "abc" fail and "12.5" passes.
            If Not Decimal.TryParse(txtAmount.Text.Trim, ldecAmount) OrElse ldecAmount = 0 Then
                MyMessage.Show("LIMIT PRICE BEYOND CIRCUIT LIMIT", gstrMyTitle, Text, CustomDialogIcons.WARNING_ICON)
                txtAmount.Focus()
                Return False
            End If

        End If
        Return True
    End Function

    ''' <summary>
    ''' Splits the text on '.' and '-', keeps only the pieces IsNumeric accepts and joins them. For
    ''' example, "12.5" becomes "125" and "3-x" becomes "3".
    ''' </summary>
    Private Sub txtQuantity_TextChenged(ByVal sender As Object, ByVal e As EventArgs)
        Dim chars() As Char = {"."c, "-"c}
        Dim strBuilder As New System.Text.StringBuilder
        strBuilder.Append("")

        Dim txtText As TextBox = CType(sender, TextBox)
        Dim strArr As String() = txtText.Text.Split(chars)

        For intCnt As Integer = 0 To strArr.Length - 1
            If (IsNumeric(strArr(intCnt))) Then
                strBuilder.Append(strArr(intCnt))
            End If
        Next
        ' Setting Text raises this handler again, but the cleaned text contains no separators, so
        ' the second pass leaves it unchanged.
        txtText.Text = strBuilder.ToString
    End Sub
End Class
