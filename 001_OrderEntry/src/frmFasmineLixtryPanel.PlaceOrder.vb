' Loads one cash order or one derivatives order into a fast order-entry form and prepares its
' controls for entry or amendment. Each PlaceOrder overload clears the form and stores the order
' info. In Edit mode it looks the instrument up again, then copies market, exchange, board lot,
' symbol and tick size into form fields. It fills the book-type and client-type combos, applies
' defaults, and sets the caption and back color. The shared BACKOFFICE_ID_OF_PREVIOUS_ORDER is
' written by the back-office-id change handler and read when a later cash order is opened in Add
' or Arbitrage mode. Any exception is logged and the form closes.
#Region "References"

Imports GUI
Imports HTTPRequestHelper
Imports OrderEntry
Imports Utilities
Imports System.Runtime.InteropServices

#End Region

Partial Public Class frmFasmineLixtryPanel
    Inherits System.Windows.Forms.Form

#Region "Declarations"
    ''' <summary>
    ''' Captured from BuySellControl when the form is created, and read again on each non-Edit call
    ''' to SetValuesToControlCash, so a change made after the form was built is picked up there.
    ''' </summary>
    Private RETAIN_CLIENT As Boolean = BuySellControl.RETAIN_CLIENT
    ''' <summary>
    ''' Shared, so the value outlives this form and every new panel instance sees the back-office id
    ''' last recorded by any panel.
    ''' </summary>
    Public Shared BACKOFFICE_ID_OF_PREVIOUS_ORDER As String = ""
    ''' <summary>
    ''' Copied into the client-type combo by SetValuesToControlCash whenever the combo text is not
    ''' CLIENT.
    ''' </summary>
    Private CLIENT_TYPE_OF_PREVIOUS_ORDER As String = ""
    ''' <summary>
    ''' Reset to False by the cash overload of PlaceOrder and taken from the contract by the
    ''' derivatives overload.
    ''' </summary>
    Private IsSpreadContract As Boolean = False
    ''' <summary>
    ''' Space-padded fixed-width strings; for example both order codes are padded to ten characters,
    ''' so any edit must keep each field's length.
    ''' </summary>
    Private mstrMsgCode As String = "          "
    Private mstrTblName As String = "Orders                        "
    Private mstrAddOrdercd As String = "2000      "
    Private mstrEditOrdercd As String = "2040      "
    Private mstrDirection As String = "1"
    Private mstrIntToken As String = "0         "
    Private mstrISINNo As String = "                              "
    Private mstrSeries As String = "  "
    Private mstrMsgType As String = " "
    Private mstrFiller As String = "  "
    Private mstrToken2 As String = "0         "
    Private mstrMsgOrgTime As String = "0         "
    Private mstrPurpose As String = "P"
    ''' <summary>
    ''' Each PlaceOrder overload assigns only one of these two fields, and IsEquityOrder records
    ''' which overload ran last.
    ''' </summary>
    Private WithEvents mobjCashOrderInfo As CashOrderInfo
    Private WithEvents mobjDerOrderInfo As DerivativesOrderInfo
    ''' <summary>
    ''' Starts at 1 and is replaced by the instrument's board lot in PlaceOrder;
    ''' SetValuesToControlCash uses it as the default volume when no default quantity is configured.
    ''' </summary>
    Private mlngBoardLotQuantity As Long = 1
    Private mstrTempBackOfficeId As String = ""

    Private Property IsEquityOrder As Boolean
#End Region

#Region "Fields and Properties related to Contract"
    Public Property ContractInfo() As ContractBase
        Get
            Return mobjContractBase
        End Get
        Set(ByVal Value As ContractBase)
            mobjContractBase = Value
        End Set
    End Property
#End Region 'Contract Fields


    ''' <summary>
    ''' Wires the form once: it reads the pro-order flag, builds the response delegate, and routes
    ''' key presses from every nested control to ControlKeyDown.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Read once here; PlaceOrder later disables chkProClient whenever this is False.
        PRO_CLIENT_INDICATOR = modMDI.gblnProOrders
        mobjMessageArrivedDelegate = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf OrderResponseArrived)
        Me.SetKeyDownControl(Controls)
        ' Removing before adding leaves exactly one subscription, so a repeat of this wiring does
        ' not fire the handler twice per keystroke.
        RemoveHandler txtPrice.TextChanged, AddressOf HandlePriceChangeForProtectionPrice
        AddHandler txtPrice.TextChanged, AddressOf HandlePriceChangeForProtectionPrice
    End Sub

    ''' <summary>
    ''' SetValuesToControlCash fills the back-office box only when LoginDetails is set, so this must
    ''' run before an order is placed for that default to apply.
    ''' </summary>
    Public Sub InitializeBackOfficeIDControl()
        ctlBackOfficeId.LoginDetails = gobjBusinessLogic.LoginDetails
    End Sub

    Private Sub ctlBackOfficeId_BackOfficeIdChanged() Handles ctlBackOfficeId.BackOfficeIdChanged
        ' Records the id only when retain-client is on, the form is not amending an order, and the
        ' id is not blank, so an Edit never replaces the remembered client.
        If RETAIN_CLIENT AndAlso Me.Mode <> BuySellCashControl.MODES.Edit AndAlso Not String.IsNullOrWhiteSpace(ctlBackOfficeId.SubUserDetail) Then
            BACKOFFICE_ID_OF_PREVIOUS_ORDER = ctlBackOfficeId.SubUserDetail
        End If
    End Sub


    ''' <summary>
    ''' In Edit mode it restores the client fields from the stored cash order. Otherwise it applies
    ''' retain-client, account-prefix, pro-client, quantity, price and disclosed-quantity defaults,
    ''' which can overwrite the values PlaceOrder has just copied from the order.
    ''' </summary>
    Public Sub SetValuesToControlCash()

        Try
            If Me.Mode = BuySellCashControl.MODES.Edit Then
                ctlBackOfficeId.SetTxtBackOfficeId = mobjCashOrderInfo.BackOfficeId
                cboBookType.Text = mobjCashOrderInfo.BookType
                chkProClient.Checked = mobjCashOrderInfo.ProClientIndicator
                ' Called directly because setting Checked to its current value raises no
                ' CheckedChanged event, and the dependent controls must still be updated.
                chkProClient_CheckedChanged(Nothing, Nothing)
            Else
                RETAIN_CLIENT = BuySellControl.RETAIN_CLIENT
                chkRetainClient.Enabled = RETAIN_CLIENT
                chkRetainClient.Checked = RETAIN_CLIENT
                If RETAIN_CLIENT Then
                    If Me.Mode = BuySellCashControl.MODES.Add OrElse Me.Mode = BuySellCashControl.MODES.Arbitrage Then
                        ' The remembered id is not reused when it is BROKER (compared after Trim
                        ' and ToUpper, so " broker " matches) or when the client type is
                        ' INSTITUTION or OTHERS.
                        If BACKOFFICE_ID_OF_PREVIOUS_ORDER.Trim().ToUpper() <> "BROKER" AndAlso cboClientType.Text.Trim() <> Constants.General.INSTITUTION AndAlso cboClientType.Text.Trim() <> Constants.General.OTHERS Then
                            ctlBackOfficeId.SetTxtBackOfficeId = BACKOFFICE_ID_OF_PREVIOUS_ORDER
                            chkRetainClient.Checked = True
                        End If
                    End If
                Else
                    If Not ctlBackOfficeId.LoginDetails Is Nothing Then
                        ' With retain-client off, an Add starts from the account prefix when one
                        ' is configured; every other case clears the box.
                        If Me.Mode = BuySellCashControl.MODES.Add AndAlso modMDI.gstrAccountPrefix.Trim.Length > 0 Then
                            ctlBackOfficeId.SetTxtBackOfficeId = modMDI.gstrAccountPrefix
                        Else
                            ctlBackOfficeId.SetTxtBackOfficeId = ""
                        End If
                    End If
                End If
                If cboClientType.Text <> Constants.General.CLIENT Then
                    cboClientType.Text = CLIENT_TYPE_OF_PREVIOUS_ORDER
                End If

                ' The checked-change logic runs only when the default turns pro-client on.
                chkProClient.Checked = modMDI.gblnDefaultSettingOfProClientIfApplicable

                If chkProClient.Checked Then
                    chkProClient_CheckedChanged(Nothing, Nothing)
                End If

                ' This replaces the volume PlaceOrder copied from the order info. For example,
                ' with default quantity off and a board lot of 50, the box shows 50.
                If modMDI.gblnUseDefaultQuantity Then
                    txtVolume.Text = modMDI.glngDefaultQuantity
                Else
                    txtVolume.Text = mlngBoardLotQuantity
                End If

                If modMDI.gblnUseDefaultPrice Then txtPrice.Text = modMDI.glngDefaultPrice
                ' The disclosed-quantity default applies only while that box is enabled; otherwise
                ' the box is emptied, discarding any value copied from the order.
                If modMDI.gblnUseDefaultDQ AndAlso txtDisclosedVolume.Enabled Then
                    txtDisclosedVolume.Text = modMDI.glngDefaultDisclosedQuantity
                Else
                    txtDisclosedVolume.Text = ""
                End If
            End If
        Catch ex As Exception
            ' The error is only logged, so PlaceOrder goes on with whatever controls were set
            ' before the failure.
            Infrastructure.Logger.WriteLog("Fast OrderEntry Panel Setvalues To Control" & ex.Message)
        End Try
    End Sub

    Public Sub PlaceOrder(ByVal pobjCashOrderInfo As CashOrderInfo)
        Try

            chkDelivery.Text = "CNC"
            'this is used for open orders windwow so that it will created diff position panels for different amendspec
            IsEquityOrder = True
            ' Clearing first stops values from a previously loaded order from carrying into this
            ' one.
            ClearControls()
            mobjCashOrderInfo = pobjCashOrderInfo
            Me.Mode = mobjCashOrderInfo.Mode
            mstrBuySellIndicator = mobjCashOrderInfo.BuySellIndicator
            IsSpreadContract = False

            If mobjCashOrderInfo.Mode = BuySellCashControl.MODES.Edit Then
                ' The instrument is fetched again by exchange id, token and market id.
                ' Integer.Parse throws if either id is not numeric, which ends in the Catch that
                ' closes the form.
                mobjCashOrderInfo.SecurityInfo = CType(gobjUtilityScript.GetScript(Integer.Parse(gobjUtilityEMS.GetExchangeId(mobjCashOrderInfo.Exchange)), mobjCashOrderInfo.Token, Integer.Parse(gobjUtilityEMS.GetMarketId(mobjCashOrderInfo.Market.Trim()))), SecurityBase)
                mintMarketId = mobjCashOrderInfo.SecurityInfo.MarketId
                mintExchangeId = mobjCashOrderInfo.SecurityInfo.ExchangeId
                mlngBoardLotQuantity = mobjCashOrderInfo.SecurityInfo.BoardLotQuantity
                mstrSymbol = mobjCashOrderInfo.Symbol
                mdblTickSize = mobjCashOrderInfo.SecurityInfo.TickSize
            Else
                mintMarketId = mobjCashOrderInfo.SecurityInfo.MarketId
                mintExchangeId = mobjCashOrderInfo.SecurityInfo.ExchangeId
                mlngBoardLotQuantity = mobjCashOrderInfo.SecurityInfo.BoardLotQuantity
                mstrSymbol = mobjCashOrderInfo.Symbol
                mdblTickSize = mobjCashOrderInfo.SecurityInfo.TickSize
            End If

            btnSend.Text = mobjCashOrderInfo.BuySellIndicator
            txtPrice.Text = mobjCashOrderInfo.Price
            txtVolume.Text = mobjCashOrderInfo.Volume
            txtDisclosedVolume.Text = mobjCashOrderInfo.DisclosedVolume

            'to fillup book types as per exchange.
            FillBookTypeCash()
            'Fill client Type in Combo CLIENT / INSTITUTION / OTHER
            FillClientTypes()
            ' The book-type and client-type combos are filled before defaults are applied, so the
            ' text assignments and SelectedIndex = 0 below act on populated lists.
            SetValuesToControlCash()

            If Me.Mode = BuySellCashControl.MODES.Add Then
                EnableDisableControl(True)
                chkDelivery.Checked = gblnDefaultSettingOfDelivery
                ' When speculative trading is off, delivery is forced on and the checkbox is
                ' locked. For example, gblnSpeculative False gives Checked True and Enabled False.
                If gblnSpeculative = False Then
                    chkDelivery.Checked = True
                End If
                chkDelivery.Enabled = gblnSpeculative
                cboBookType.SelectedIndex = 0
            ElseIf Me.Mode = BuySellCashControl.MODES.Edit Then
                ' A trigger price is shown only for stop-loss book types.
                If mobjCashOrderInfo.BookType = Constants.General.ORDER_TYPE_SL Then
                    txtTriggerPrice.Text = mobjCashOrderInfo.TriggerPrice
                End If
                chkDelivery.Checked = mobjCashOrderInfo.Delivery
                EnableDisableControl(False)
            End If
            ' Nothing changes when pro orders are allowed; chkProClient is disabled only when
            ' PRO_CLIENT_INDICATOR is False.
            If PRO_CLIENT_INDICATOR Then
            Else
                chkProClient.Enabled = False
            End If

            Me.Text = mobjCashOrderInfo.Exchange & "-" & mobjCashOrderInfo.SecurityInfo.Name
            ' Only the exact text "BUY" gives blue; any other indicator, including "buy", gives
            ' red.
            If mobjCashOrderInfo.BuySellIndicator = "BUY" Then
                Me.BackColor = Color.Blue
            Else
                Me.BackColor = Color.Red
            End If
            setFocusOnControl()
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Fast OrderEntry PlaceOrder Contract" & ex.Message)
            ' Any failure while loading closes the form rather than leaving a half-filled order on
            ' screen.
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same steps as the cash overload, with three differences: the instrument is a
    ''' ContractBase, the spread flag comes from the contract, and the price is set last so that
    ''' ZALVITRO commodity prices can be padded.
    ''' </summary>
    Public Sub PlaceOrder(ByVal pobjDerOrderInfo As DerivativesOrderInfo)
        Try
            chkDelivery.Text = "CNC"
            'this is used for open orders windwow so that it will created diff position panels for different amendspec
            IsEquityOrder = False

            ClearControls()
            mobjDerOrderInfo = pobjDerOrderInfo
            Me.Mode = mobjDerOrderInfo.Mode
            mstrBuySellIndicator = mobjDerOrderInfo.BuySellIndicator

            If mobjDerOrderInfo.Mode = BuySellCashControl.MODES.Edit Then
                mobjDerOrderInfo.ContractInfo = CType(gobjUtilityScript.GetScript(Integer.Parse(gobjUtilityEMS.GetExchangeId(mobjDerOrderInfo.Exchange)), mobjDerOrderInfo.Token, Integer.Parse(gobjUtilityEMS.GetMarketId(mobjDerOrderInfo.Market.Trim()))), ContractBase)
                mintMarketId = mobjDerOrderInfo.ContractInfo.MarketId
                mintExchangeId = mobjDerOrderInfo.ContractInfo.ExchangeId
                mlngBoardLotQuantity = mobjDerOrderInfo.ContractInfo.BoardLotQuantity
                mstrSymbol = mobjDerOrderInfo.Symbol
                mdblTickSize = mobjDerOrderInfo.ContractInfo.TickSize
            Else
                mintMarketId = mobjDerOrderInfo.ContractInfo.MarketId
                mintExchangeId = mobjDerOrderInfo.ContractInfo.ExchangeId
                mlngBoardLotQuantity = mobjDerOrderInfo.ContractInfo.BoardLotQuantity
                mstrSymbol = mobjDerOrderInfo.Symbol
                mdblTickSize = mobjDerOrderInfo.ContractInfo.TickSize
            End If
            ' Unlike the cash path, this flag follows the contract.
            Me.IsSpreadContract = mobjDerOrderInfo.ContractInfo.IsSpreadContract

            FillBookTypeContract()
            'fill client Type in Combo CLIENT / INSTITUTION / OTHER
            FillClientTypes()
            If mobjDerOrderInfo.Exchange = Constants.General.EX_ZALVITRO _
                And mobjDerOrderInfo.Market = Constants.General.SELRANEX_DERIVATIVE Then

                ' Field3 needs the contract to be a ZALVITROContract. Any other type throws
                ' InvalidCastException, and the form closes.
                Me.Text = mobjDerOrderInfo.Exchange & " " _
                & mobjDerOrderInfo.ContractInfo.InstrumentName & " " _
                & mobjDerOrderInfo.ContractInfo.Name _
                & " (" & CType(pobjDerOrderInfo.ContractInfo, ZALVITROContract).Field3 _
                & " ) " _
                & mobjDerOrderInfo.ContractInfo.DisplayExpiryDate & " " _
                & IIf(mobjDerOrderInfo.ContractInfo.StrikePrice > 0, mobjDerOrderInfo.ContractInfo.StrikePrice, "") _
                & IIf(mobjDerOrderInfo.ContractInfo.OptionType = "XX" OrElse String.IsNullOrEmpty(mobjDerOrderInfo.ContractInfo.OptionType), "", mobjDerOrderInfo.ContractInfo.OptionType)
            Else
                ' Strike price is left out when it is not above 0, and option type is left out
                ' when it is "XX" or empty. A future with strike 0 and type "XX" therefore ends
                ' the caption at its expiry date followed by a space.
                Me.Text = mobjDerOrderInfo.Exchange & " " _
                & mobjDerOrderInfo.ContractInfo.InstrumentName & " " _
                & mobjDerOrderInfo.ContractInfo.Name & " " _
                & mobjDerOrderInfo.ContractInfo.DisplayExpiryDate & " " _
                & IIf(mobjDerOrderInfo.ContractInfo.StrikePrice > 0, mobjDerOrderInfo.ContractInfo.StrikePrice, "") _
                & IIf(mobjDerOrderInfo.ContractInfo.OptionType = "XX" OrElse String.IsNullOrEmpty(mobjDerOrderInfo.ContractInfo.OptionType), "", mobjDerOrderInfo.ContractInfo.OptionType)
            End If

            If mobjDerOrderInfo.BuySellIndicator = "BUY" Then
                Me.BackColor = Color.Blue
            Else
                Me.BackColor = Color.Red
            End If

            ' Delivery starts off and is then set by mode: the configured default in Add, and the
            ' stored order value in Edit further down.
            chkDelivery.Checked = False

            btnSend.Text = mobjDerOrderInfo.BuySellIndicator
            txtVolume.Text = mobjDerOrderInfo.Volume
            txtDisclosedVolume.Text = mobjDerOrderInfo.DisclosedVolume

            ' Runs after the volume and disclosed volume are copied from the order, so its
            ' defaults can replace them.
            SetValuesToControlContract()

            If Me.Mode = BuySellCashControl.MODES.Add Then
                chkDelivery.Checked = gblnDefaultSettingOfDelivery
                EnableDisableControl(True)
                cboBookType.SelectedIndex = 0
            ElseIf Me.Mode = BuySellCashControl.MODES.Edit Then
                If mobjDerOrderInfo.BookType = Constants.General.ORDER_TYPE_SL Then
                    txtTriggerPrice.Text = mobjDerOrderInfo.TriggerPrice
                End If
                EnableDisableControl(False)
            End If

            If PRO_CLIENT_INDICATOR Then
            Else
                chkProClient.Enabled = False
            End If
            ' Delivery is restored after EnableDisableControl, so the amended order keeps its own
            ' delivery setting.
            If Me.Mode = BuySellCashControl.MODES.Edit Then
                chkDelivery.Checked = mobjDerOrderInfo.Delivery
            End If
            ''Modified on 11 April for ZALVITRO Commodity
            If mobjDerOrderInfo.ExchangeID = CDbl(Constants.General.EX_ZALVITRO_VALUE) AndAlso mobjDerOrderInfo.MarketID = CDbl(Constants.General.SELRANEX_COMMODITIES_VALUE) Then

                ' For ZALVITRO commodities, a price with no decimal point after its first character is
                ' padded to DecimalLocator places. For example, 250 with locator 2 becomes 250.00.
                ' A locator outside 1 to 4 leaves the price box unset here.
                If mobjDerOrderInfo.Price.Trim <> "" AndAlso mobjDerOrderInfo.Price.IndexOf(".") < 1 Then

                    If mobjDerOrderInfo.ContractInfo.DecimalLocator = 1 Then
                        txtPrice.Text = mobjDerOrderInfo.Price & ".0"
                    ElseIf mobjDerOrderInfo.ContractInfo.DecimalLocator = 2 Then
                        txtPrice.Text = mobjDerOrderInfo.Price & ".00"
                    ElseIf mobjDerOrderInfo.ContractInfo.DecimalLocator = 3 Then
                        txtPrice.Text = mobjDerOrderInfo.Price & ".000"
                    ElseIf mobjDerOrderInfo.ContractInfo.DecimalLocator = 4 Then
                        txtPrice.Text = mobjDerOrderInfo.Price & ".0000"
                    End If
                Else
                    ' Prices that already have a decimal point are used as given.
                    txtPrice.Text = mobjDerOrderInfo.Price
                End If
            Else
                ' For any other exchange or market, the price is used exactly as it arrives.
                txtPrice.Text = mobjDerOrderInfo.Price
            End If
            setFocusOnControl()
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Fast OrderEntry PlaceOrder Contract" & ex.Message)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Walks the control tree depth first, so controls nested in panels or group boxes also send
    ''' key presses to ControlKeyDown, with the same remove-then-add guard against duplicate
    ''' handlers.
    ''' </summary>
    Private Sub SetKeyDownControl(ByRef pobjControls As Control.ControlCollection)
        For Each objControl As Control In pobjControls
            RemoveHandler objControl.KeyDown, AddressOf Me.ControlKeyDown
            AddHandler objControl.KeyDown, AddressOf Me.ControlKeyDown
            If objControl.Controls.Count > 0 Then
                SetKeyDownControl(objControl.Controls)
            End If
        Next
    End Sub

End Class
