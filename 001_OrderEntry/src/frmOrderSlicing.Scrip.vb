' Loads and resolves the instrument that the order-slicing screen works on. CurrentKey fills the
' selectors from an order passed in from the scrip bar. The exchange and market combos switch
' between a security panel for the equity market and a contract panel for every other market.
' Leaving any selector runs PopulateScrip, which copies the selector values into Shared fields
' through PopulateVariablesFromControl and looks the scrip up again only when the cached one no
' longer matches. Lookups use gobjUtilitySQLScript when gblnLDBAll or gblnLDBSelf is set, and
' gobjUtilityScript otherwise. The resolved token, price tick and board lot are Shared, so every
' instance of the form sees them, and the two Set...ValuesFromControl methods copy these fields
' into order entries.
Imports Utilities.UI
Imports Constants
Imports Utilities
Imports Utilities.ExceptionUtility
Imports Infrastructure

Partial Public Class frmOrderSlicing
    Inherits GUI.cmpForm

#Region "Common Variables Used "

    ''' <summary>
    ''' Current security or contract. PopulateScrip compares its ExchangeId, MarketId and Id with
    ''' the fields below to decide whether to fetch it again.
    ''' </summary>
    Private Shared mobjScrip As IScript
    Private Shared mstrOrderNo As String
    ''' <summary>
    ''' Starts at 1, and CurrentKey sets it to LoadedFromScripBar whether or not the passed list had
    ''' an order.
    ''' </summary>
    Private Shared mintOrderEntryState As Integer = 1
    ''' <summary>
    ''' Id of the resolved scrip, or 0 after a failed lookup in PopulateScrip.
    ''' </summary>
    Private Shared mlngToken As Long
    Private Shared mintExchangeId As Integer

    Private Shared mintBoardLotQty As Integer
    Private Shared mdblTickIncreaseBy As Decimal
    ''' <summary>
    ''' Tick in price units after the scaling in GetActualPriceTick, and 0 when no scrip is
    ''' resolved.
    ''' </summary>
    Private Shared mdecPriceTick As Decimal
    Private Shared mdecFixedPriceTick As Decimal
    Private Shared mintSignDetectRef As Integer
    Private Shared mdblPricifiability As Double
    Private Shared mdblPriceToFill As Double
    '=================================================================
    'Below Variables are Instrument Specific - Must not referred blindly after checking MarketId
    Private Shared mstrExchangeString As String
    Private Shared mstrMarketString As String

    'Equity, Currency
    Private Shared mstrSymbol As String = ""
    'Equity
    Private Shared mstrSeries As String = ""
    'Futures, Options
    Private Shared mstrExpiryDate As String = ""
    'Options
    Private Shared mstrOptionType As String = ""
    Private Shared mstrStrikePrice As String = ""
    Private Shared mstrInstrumentName As String = ""
    Private Shared mstrContractDescriptor As String


    Private mblnIsShowWindow As Boolean
    Private mblnIsDDCEnabled As Boolean

    ''' <summary>
    ''' Double.Epsilon is the smallest positive Double, so a lower bound of it rejects zero but
    ''' accepts any positive value.
    ''' </summary>
    Private Const M_DOUBLE_MIN As Double = Double.Epsilon
    Private Const M_DOUBLE_MAX As Double = Double.MaxValue
    Private Const M_INTEGER_MIN As Integer = 1
    Private Const M_INTEGER_MAX As Integer = Integer.MaxValue

    Private mobjOSID As Long

    Private mdblNoOfSlices As Double
    Private mdblQuantityinSlice As Double

    Private mintNoOfRounds As Integer


    ''' <summary>
    ''' When True, CurrentKey ticks the retain box and puts BACKOFFICE_ID_OF_PREVIOUS_ORDER back
    ''' into the login control.
    ''' </summary>
    Public Shared RETAIN_CLIENT As Boolean = True
    Public Shared CONTROL_ON_ORDER_ENTRY As Boolean = True

    Public Shared BACKOFFICE_ID_OF_PREVIOUS_ORDER As String = ""
    Private Shared Property DynamicMBPDataCollection As New Dictionary(Of String, PriceTypePrices)

#End Region


    ''' <summary>
    ''' Reads only the first item of the list. When the list is Nothing or empty, the controls are
    ''' still cleared and enabled, and the state and retained client are still applied. The item is
    ''' narrowed implicitly to CashOrderInfo or DerivativesOrderInfo, so an item of the wrong type
    ''' raises an exception that the outer Catch logs.
    ''' </summary>
    Public Sub CurrentKey(ByVal pobjScripInfoHash As ArrayList)
        Try

            ClearControls()
            EnableDisableControls(True)
            If Not pobjScripInfoHash Is Nothing Then
                If pobjScripInfoHash.Count > 0 Then
                    Dim lobjScripInfo As OrderEntry.OrderInfo
                    Dim lobjCashScripInfo As OrderEntry.CashOrderInfo
                    Dim lobjDerivativeScripInfo As OrderEntry.DerivativesOrderInfo
                    Dim lstrExchangeId As String
                    Dim lstrMarketId As String
                    lobjScripInfo = pobjScripInfoHash.Item(0)
                    ' The ids come from the display text of the order. In the derivative branch
                    ' they go to the contract selector as strings.
                    lstrExchangeId = gobjUtilityEMS.GetExchangeId(lobjScripInfo.Exchange)
                    lstrMarketId = gobjUtilityEMS.GetMarketId(lobjScripInfo.Market)

                    cboExchange.Text = lobjScripInfo.Exchange
                    cboMarket.Text = lobjScripInfo.Market
                    txtPrice.Text = lobjScripInfo.Price
                    txtTriggerPrice.Text = lobjScripInfo.TriggerPrice

                    If lstrMarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
                        lobjCashScripInfo = lobjScripInfo
                        mobjScrip = lobjCashScripInfo.SecurityInfo

                        ctlSymbol.Text = lobjCashScripInfo.Symbol
                        ctlSeries.Text = lobjCashScripInfo.Series
                        Dim lstrTickSize As String
                        lstrTickSize = lobjCashScripInfo.SecurityInfo.TickSize
                        pnlSecuritySearch.Visible = True
                        pnlContractSearch.Visible = False
                    Else
                        lobjDerivativeScripInfo = lobjScripInfo
                        ' This inner Try logs a selector failure so that the token and panels
                        ' below are still set. If mobjScrip ended up Nothing, reading its Id
                        ' throws, and the outer handler catches it.
                        Try
                            mobjScrip = lobjDerivativeScripInfo.ContractInfo
                            Me.ctlContractSelector.SetExchangeMarket(lstrExchangeId, lstrMarketId)
                            Me.ctlContractSelector.InstrumentName = lobjDerivativeScripInfo.InstrumentName
                            Me.ctlContractSelector.Symbol = lobjDerivativeScripInfo.Symbol
                            Me.ctlContractSelector.ExpiryDate = lobjDerivativeScripInfo.ExpiryDate
                            ' Strike is stored scaled by 100 and shown unscaled, so a stored
                            ' 250000 displays as 2500.
                            Me.ctlContractSelector.DisplayStrikePrice = lobjDerivativeScripInfo.StrikePrice / 100
                            Me.ctlContractSelector.OptionType = lobjDerivativeScripInfo.OptionType

                        Catch ex As Exception
                            Logger.WriteLog("Error while Populating Contracts in ManualQuote Entry." & ex.Message)
                        End Try

                        mlngToken = mobjScrip.Id
                        pnlSecuritySearch.Visible = False
                        pnlContractSearch.Visible = True
                    End If
                End If
            End If
            mintOrderEntryState = CInt(Constants.EltaDorConstants.LoadedFromScripBar)
            'SET BACKOFFICEID If RetainClient is checked
            If RETAIN_CLIENT Then
                chkRetainClient.Checked = True
                ctlLoginBackOfficeID.SetTxtBackOfficeId = BACKOFFICE_ID_OF_PREVIOUS_ORDER
            End If

        Catch ex As Exception
            Logger.WriteLog("Error while Setting CurrentKey in Quote Entry. " & ex.Message)
            Logger.WriteLog("Error while Setting CurrentKey in Quote Entry. Stack Trace " & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Parses TickSize through its string form and divides it by 10,000,000 for the currency market
    ''' and by 100 for every other market. For example, an equity tick of 5 becomes 0.05 and a
    ''' currency tick of 25 becomes 0.0000025. mobjScrip must be non-null and of the type cast for
    ''' that market, otherwise the cast or the member access throws.
    ''' </summary>
    Private Function GetActualPriceTick(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As Double

        If pintMarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
            GetActualPriceTick = Double.Parse(CType(mobjScrip, SecurityBase).TickSize.ToString) / 100
        ElseIf pintMarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
            GetActualPriceTick = Double.Parse(CType(mobjScrip, ContractBase).TickSize.ToString) / 10000000
        Else
            GetActualPriceTick = Double.Parse(CType(mobjScrip, ContractBase).TickSize.ToString) / 100
        End If

    End Function

    ''' <summary>
    ''' Only direct children of the form whose exact type is cmpPanel are coloured, because GetType
    ''' Is does not match subclasses, and panels nested inside other controls are not reached.
    ''' </summary>
    Private Sub ColorControls()
        For Each lobjControl As Control In Me.Controls
            If lobjControl.GetType Is GetType(GUI.cmpPanel) Then
                ColorPanels(lobjControl, Color.Green, Color.White)
            End If
        Next
    End Sub

    Private Sub ColorPanels(ByVal pobjPanel As GUI.cmpPanel, ByVal pobjBackColor As Color, ByVal pobjForeColor As Color)
        pobjPanel.SkipBackColorOverride = True
        pobjPanel.SkipForeColorOverride = True
        pobjPanel.BackColor = pobjBackColor
        pobjPanel.ForeColor = pobjForeColor
    End Sub

    Public Sub SetFocusToQuantity()
        txtQuantity.Focus()
    End Sub

    ''' <summary>
    ''' Rebuilds the market list for the chosen exchange and records the exchange. Setting
    ''' SelectedIndex to 0 raises cboMarket_SelectedIndexChanged only if the index actually changes,
    ''' and it assumes the list has at least one market.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing, False)
        mstrExchangeString = cboExchange.Text
        mintExchangeId = gobjUtilityEMS.GetExchangeId(mstrExchangeString)
        cboMarket.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Exchange id that the symbol or contract lists were last loaded for, compared in
    ''' cboMarket_SelectedIndexChanged.
    ''' </summary>
    Private mintListExchangeId As Integer

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged

        Dim lintMarketId As Integer
        mstrMarketString = cboMarket.Text
        lintMarketId = gobjUtilityEMS.GetMarketId(mstrMarketString)

        ' Choices are rebuilt only when the market or the exchange actually changes, so a repeated
        ' selection keeps the chosen symbol and series.
        If Not lintMarketId = mintMarketId OrElse mintExchangeId <> mintListExchangeId Then
            If lintMarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
                pnlSecuritySearch.Visible = True
                pnlContractSearch.Visible = False
                ' The series list is fetched once and reused for later equity selections.
                If mobjSeries Is Nothing OrElse mobjSeries.Length = 0 Then
                    mobjSeries = gobjUtilityScript.GetDistinctSeries(False)
                End If

                ' ZALVITRO uses its own symbol list. Every other exchange gets the NSE list.
                If mintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                    ctlSymbol.Choices = gobjZALVITRO_EQ_Symbols
                Else
                    ctlSymbol.Choices = gobjNSE_EQ_Symbols
                End If
                ctlSeries.Choices = mobjSeries
                ctlSeries.SelectedIndex = 0

            Else
                pnlSecuritySearch.Visible = False
                pnlContractSearch.Visible = True
                ' Integer ids are passed here, while CurrentKey passes them as strings.
                Me.ctlContractSelector.SetExchangeMarket(mintExchangeId, lintMarketId)
                Me.ctlContractSelector.SelectFirstInstrumentName()
            End If

            ' The market id is recorded only inside this branch, after the panels are switched. A
            ' change is detected against the last market and exchange that were loaded.
            mintMarketId = gobjUtilityEMS.GetMarketId(cboMarket)
            mintListExchangeId = mintExchangeId
        End If
    End Sub

    ''' <summary>
    ''' Enables or disables the four entry panels together.
    ''' </summary>
    Private Sub EnableDisableControls(ByVal pblnEnable As Boolean)

        pnlStaticControls.Enabled = pblnEnable
        pnQuotelDetails.Enabled = pblnEnable
        pnlScripSelector.Enabled = pblnEnable
        pnlScheme.Enabled = pblnEnable

    End Sub

    ''' <summary>
    ''' All three LostFocus handlers resolve the scrip, so the cached scrip follows whichever
    ''' selector the user left last.
    ''' </summary>
    Private Sub ctlSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlSymbol.LostFocus
        PopulateScrip()
    End Sub

    Private Sub ctlSeries_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlSeries.LostFocus
        PopulateScrip()
    End Sub

    Private Sub ctlContractSelector_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlContractSelector.LostFocus
        PopulateScrip()
    End Sub

    ''' <summary>
    ''' Symbol, series, exchange and market come from the Shared fields filled by
    ''' PopulateVariablesFromControl, not from the controls, so PopulateScrip has to run first. The
    ''' volume is mlngQuantityToSlice, and the order is always a regular-lot, end-of-session,
    ''' non-IOC order.
    ''' </summary>
    Private Sub SetCashValuesFromControl(ByRef pobjCashOrderEntry As OrderEntry.CashOrderEntry, ByVal pstrPrice As String)
        pobjCashOrderEntry.Exchange = mstrExchangeString
        pobjCashOrderEntry.Market = mstrMarketString
        pobjCashOrderEntry.Symbol = mstrSymbol
        pobjCashOrderEntry.Series = mstrSeries
        pobjCashOrderEntry.Price = pstrPrice
        pobjCashOrderEntry.Volume = mlngQuantityToSlice
        pobjCashOrderEntry.ProClientIndicator = mblnProClient '1 / TRUE / True - yes.
        pobjCashOrderEntry.OrderRetentionStatus = Constants.General.EOSESS
        pobjCashOrderEntry.InstitutionalClient = ""
        pobjCashOrderEntry.ParticipantCode = ""
        pobjCashOrderEntry.Delivery = False
        pobjCashOrderEntry.BackOfficeId = ctlLoginBackOfficeID.SubUserBackOfficeId
        pobjCashOrderEntry.UserId = ctlLoginBackOfficeID.SubSelectedUserID
        pobjCashOrderEntry.ActualApproverId = gobjUtilityLoginDetails.UserId
        pobjCashOrderEntry.AdminUsId = ""
        pobjCashOrderEntry.BatchOrder = False
        pobjCashOrderEntry.ImmediateOrCancel = False
        pobjCashOrderEntry.OrderType = Constants.General.ORDER_TYPE_RL
        pobjCashOrderEntry.BookType = Constants.General.ORDER_TYPE_RL
    End Sub

    ''' <summary>
    ''' Exchange, market, expiry, strike and option type are read straight from the controls, but
    ''' symbol and instrument name come from the Shared fields. Volume and disclosed volume are both
    ''' the full quantity text. The strike is the display value, not the ActualStrikePrice used for
    ''' lookups.
    ''' </summary>
    Private Sub SetDerivativeValuesFromControl(ByRef pobjDerivativeOrderEntry As OrderEntry.DerivativesOrderEntry, ByVal pstrPrice As String)
        pobjDerivativeOrderEntry.Exchange = cboExchange.Text
        pobjDerivativeOrderEntry.Market = cboMarket.Text
        pobjDerivativeOrderEntry.InstrumentName = mstrInstrumentName
        pobjDerivativeOrderEntry.Symbol = mstrSymbol
        pobjDerivativeOrderEntry.ExpiryDate = ctlContractSelector.ExpiryDate
        pobjDerivativeOrderEntry.StrikePrice = ctlContractSelector.DisplayStrikePrice
        pobjDerivativeOrderEntry.OptionType = ctlContractSelector.OptionType
        pobjDerivativeOrderEntry.Volume = txtQuantity.Text.Trim()
        pobjDerivativeOrderEntry.DisclosedVolume = txtQuantity.Text.Trim()
        pobjDerivativeOrderEntry.Price = pstrPrice
        pobjDerivativeOrderEntry.TriggerPrice = ""


        pobjDerivativeOrderEntry.BackOfficeId = ctlLoginBackOfficeID.SubUserBackOfficeId
        pobjDerivativeOrderEntry.UserId = ctlLoginBackOfficeID.SubSelectedUserID

        ' The market text is trimmed and upper-cased before comparison. Derivative and currency
        ' markets clear the retention status, while commodities keep it. GoodTillCancel is blanked
        ' again below for every market.
        If pobjDerivativeOrderEntry.Market.Trim.ToUpper = Constants.General.SELRANEX_DERIVATIVE.ToUpper _
            OrElse pobjDerivativeOrderEntry.Market.Trim.ToUpper = Constants.General.SELRANEX_CURRENCY.ToUpper Then
            pobjDerivativeOrderEntry.GoodTillCancel = ""
            pobjDerivativeOrderEntry.OrderRetentionStatus = ""
            pobjDerivativeOrderEntry.GoodTillDate = ""
        ElseIf pobjDerivativeOrderEntry.Market.Trim.ToUpper = Constants.General.SELRANEX_COMMODITIES.ToUpper Then
            pobjDerivativeOrderEntry.GoodTillCancel = ""
            pobjDerivativeOrderEntry.GoodTillDate = ""
        End If
        pobjDerivativeOrderEntry.ProClientIndicator = chkProClient.Checked
        pobjDerivativeOrderEntry.ClientType = ""
        pobjDerivativeOrderEntry.GoodTillCancel = ""

        pobjDerivativeOrderEntry.OrderType = Constants.General.ORDER_TYPE_LIMIT_VALUE

        pobjDerivativeOrderEntry.UserRemarks = ""
        pobjDerivativeOrderEntry.ParticipantCode = ""

    End Sub
    ''' <summary>
    ''' Refreshes the Shared scrip fields from the selectors, then fetches again only when there is
    ''' no scrip or its exchange, market or id differs from mintExchangeId, mintMarketId and
    ''' mlngToken.
    ''' </summary>
    Private Sub PopulateScrip()
        PopulateVariablesFromControl(False)

        If mobjScrip Is Nothing OrElse _
          mobjScrip.ExchangeId <> mintExchangeId OrElse _
          mobjScrip.MarketId <> mintMarketId OrElse _
          mobjScrip.Id <> mlngToken Then

            ' With an empty symbol no lookup happens, so mobjScrip keeps its previous value and
            ' the branch below works from it.
            If mstrSymbol.Trim.Length > 0 Then
                If (gblnLDBAll OrElse gblnLDBSelf) Then
                    mobjScrip = gobjUtilitySQLScript.GetScript(mintExchangeId, mintMarketId, mstrSymbol, mstrInstrumentName, mstrExpiryDate, mstrStrikePrice, mstrOptionType, mstrSeries)
                Else
                    mobjScrip = gobjUtilityScript.GetScript(mintExchangeId, mintMarketId, mstrSymbol, mstrInstrumentName, mstrExpiryDate, mstrStrikePrice, mstrOptionType, mstrSeries)
                End If

            End If

            ' A found scrip sets token, tick and board lot together. Otherwise all three are reset
            ' to 0, so later code can test the token for 0.
            If Not mobjScrip Is Nothing Then
                mlngToken = mobjScrip.Id
                mdecPriceTick = GetActualPriceTick(mintExchangeId, mintMarketId)
                If mintMarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
                    ' Equity scrips are SecurityBase, and every other market's scrips are
                    ' ContractBase.
                    mintBoardLotQty = CType(mobjScrip, SecurityBase).BoardLotQuantity
                Else
                    mintBoardLotQty = CType(mobjScrip, Utilities.ContractBase).BoardLotQuantity
                End If
            Else
                mlngToken = 0
                mdecPriceTick = 0
                mintBoardLotQty = 0

            End If

        End If
    End Sub

    ''' <summary>
    ''' Reads the scrip fields of the current market from the selectors into the shared fields.
    ''' The fields of the other market type are cleared first, so a series never stays with a
    ''' contract. With pblnUpdateScripObject the scrip and token are looked up as well.
    ''' </summary>
    Private Sub PopulateVariablesFromControl(Optional ByVal pblnUpdateScripObject As Boolean = False)
        mstrSymbol = ""
        mstrSeries = ""
        mstrInstrumentName = ""
        mstrExpiryDate = ""
        mstrStrikePrice = ""
        mstrOptionType = ""
        If mintMarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
            mstrSymbol = ctlSymbol.Text.Trim.ToUpper
            mstrSeries = ctlSeries.Text.Trim.ToUpper
        Else
            mstrSymbol = ctlContractSelector.Symbol
            mstrInstrumentName = ctlContractSelector.InstrumentName
            ' The selector's expiry text is converted through the script utility into the form
            ' that GetScript expects.
            mstrStringExpiryDate = ctlContractSelector.ExpiryDate
            If gblnLDBAll OrElse gblnLDBSelf Then
                mstrExpiryDate = gobjUtilitySQLScript.GetLongExpiryDateForScript(mintExchangeId, mstrStringExpiryDate, mintMarketId)
            Else
                mstrExpiryDate = gobjUtilityScript.GetLongExpiryDateForScript(mintExchangeId, mstrStringExpiryDate, mintMarketId)
            End If
            ' ActualStrikePrice is used for the lookup, while order entries use
            ' DisplayStrikePrice.
            mstrStrikePrice = ctlContractSelector.ActualStrikePrice
            mstrOptionType = ctlContractSelector.OptionType
        End If
        ' The scrip is looked up only when requested and a symbol is present, otherwise mobjScrip
        ' is left untouched. PopulateScrip passes False and does its own lookup.
        If pblnUpdateScripObject AndAlso mstrSymbol.Trim.Length > 0 Then
            If gblnLDBAll OrElse gblnLDBSelf Then
                mobjScrip = gobjUtilitySQLScript.GetScript(mintExchangeId, mintMarketId, mstrSymbol, mstrInstrumentName, mstrExpiryDate, mstrStrikePrice, mstrOptionType, mstrSeries)
            Else
                mobjScrip = gobjUtilityScript.GetScript(mintExchangeId, mintMarketId, mstrSymbol, mstrInstrumentName, mstrExpiryDate, mstrStrikePrice, mstrOptionType, mstrSeries)
            End If
            ' Keeps the token consistent with the lookup result, so it is 0 when nothing is found.
            If mobjScrip IsNot Nothing Then mlngToken = mobjScrip.Id Else mlngToken = 0
        End If
    End Sub

    ''' <summary>
    ''' Empties the entry boxes before a new scrip is loaded.
    ''' </summary>
    Private Sub ClearControls()
        ' The series box and the contract selector are not cleared here.
        ctlSymbol.Text = ""
        txtQuantity.Text = ""
        txtPrice.Text = ""
        txtTriggerPrice.Text = ""
        txtRounds.Text = ""
        txtMaxSliceQuantity.Text = ""
        txtQtyPerSlice.Text = ""
    End Sub

    ''' <summary>
    ''' One list shared by all instances. TokenColl returns this same list, so callers add and
    ''' remove keys on it directly.
    ''' </summary>
    Private Shared mobjTokenColl As New ArrayList
    ''' <summary>
    ''' The token^exchange^market keys whose market picture order slicing keeps open; other screens
    ''' closing their market picture leave these subscribed (modMDI).
    ''' </summary>
    Public Shared ReadOnly Property TokenColl() As ArrayList
        Get
            Return mobjTokenColl
        End Get
    End Property
End Class
