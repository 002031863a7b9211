' Lets the user set up a buy/sell quote strategy. The user picks an exchange and a market, then
' either a cash security or a derivative contract, and enters quantity, prices and a frequency.
' The exchange and market handlers switch between the security panel and the contract panel. The
' lost-focus handlers call PopulateScrip, which reads the controls into the form-level mstr fields
' and looks up mobjScrip and mlngToken. PopulateStrategyDetails and the two
' Set...ValuesFromControl methods read those fields, so the lookup must run for the current
' selection before they do. Shared helpers convert frequency, pro-client and status values between
' screen text and codes.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.PowerPacks
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports Constants
Imports GUI
Imports OrderEntry
Imports Utilities.UtilitiesModule

Partial Public Class frmQuoteOrderEntry
    Inherits GUI.cmpForm

    ''' <summary>
    ''' The getter returns the stored flag. The setter also locks or unlocks the strategy name and
    ''' resizes the form through AdujstControls.
    ''' </summary>
    Public Property IsManulaEntry() As Boolean
        Get
            Return mblnIsManualEntry
        End Get
        Set(ByVal pblnValue As Boolean)
            mblnIsManualEntry = pblnValue
            ' Manual entry fixes the strategy name and hides the scheme, summary and buttons. The
            ' form shrinks once when it is set to True and grows back when it is set to False.
            If mblnIsManualEntry Then
                txtStrategyName.Text = "Manual Entry"
                txtStrategyName.Enabled = False
                AdujstControls(False)
            Else
                AdujstControls(True)
                txtStrategyName.Enabled = True
                txtStrategyName.Focus()
            End If
        End Set
    End Property

    ''' <summary>
    ''' The stored mode is read only by PopulateStrategyDetails, where Add mode takes the user id
    ''' from ctlUserControl instead of txtUserID.
    ''' </summary>
    Public WriteOnly Property Mode() As Short
        Set(ByVal pintValue As Short)
            mintMode = pintValue
        End Set
    End Property

    Public WriteOnly Property StrategyDetails() As LDB.StrategyDetails
        Set(ByVal pobjValue As LDB.StrategyDetails)
            mobjStrategyDetails = pobjValue
        End Set
    End Property

    ''' <summary>
    ''' Resets the quantity and price boxes and enables every control and button. If the list has at
    ''' least one item, it fills the form from that item. Errors are written to the log and are not
    ''' raised to the caller.
    ''' </summary>
    Public Sub CurrentKey(ByVal pobjScripInfoHash As ArrayList)
        Try
            ClearControls()
            EnableDisableControls(True)
            EnableDisableButtons(True)
            If Not pobjScripInfoHash Is Nothing Then
                If pobjScripInfoHash.Count > 0 Then
                    Dim pobjScripInfo As OrderInfo
                    ' Only the first element is used, and any further items are ignored.
                    pobjScripInfo = pobjScripInfoHash.Item(0)

                    Dim pintExchangeId As String = gobjUtilityEMS.GetExchangeId(pobjScripInfo.Exchange)
                    Dim pintMarketId As String = gobjUtilityEMS.GetMarketId(pobjScripInfo.Market)

                    cboExchange.Text = pobjScripInfo.Exchange
                    cboMarket.Text = pobjScripInfo.Market
                    ' ClearControls has just emptied txtSellPriceDiff, so the buy-price handler
                    ' cannot recompute the sell price. The trigger price set next therefore stays
                    ' in the sell box.
                    txtBuyPrice.Text = pobjScripInfo.Price
                    txtSellPrice.Text = pobjScripInfo.TriggerPrice

                    ' An equity market is shown through the symbol and series boxes, and every
                    ' other market through the contract selector.
                    If pintMarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
                        mobjScrip = CType(pobjScripInfo, CashOrderInfo).SecurityInfo
                        ctlSymbol.Text = CType(pobjScripInfo, CashOrderInfo).Symbol
                        txtSeries.Text = CType(pobjScripInfo, CashOrderInfo).Series
                        Dim pstrPriceTick As String = CType(pobjScripInfo, CashOrderInfo).SecurityInfo.TickSize
                        pnlSecuritySearch.Visible = True
                        pnlContractSearch.Visible = False
                    Else
                        Try
                            mobjScrip = CType(pobjScripInfo, DerivativesOrderInfo).ContractInfo
                            ctlContractSelector.SetExchangeMarket(pintExchangeId, pintMarketId)
                            ctlContractSelector.InstrumentName = CType(pobjScripInfo, DerivativesOrderInfo).InstrumentName
                            ctlContractSelector.Symbol = CType(pobjScripInfo, DerivativesOrderInfo).Symbol
                            ctlContractSelector.ExpiryDate = CType(pobjScripInfo, DerivativesOrderInfo).ExpiryDate
                            ' The stored strike is divided by 100 for display. For example, 250000
                            ' shows as 2500.
                            ctlContractSelector.DisplayStrikePrice = (CType(pobjScripInfo, DerivativesOrderInfo).StrikePrice) / 100
                            ctlContractSelector.OptionType = CType(pobjScripInfo, DerivativesOrderInfo).OptionType
                        Catch ex As Exception
                            Infrastructure.Logger.WriteLog("Error while Populating Contracts in ManualQuote Entry." & ex.Message)
                        End Try
                        mlngToken = mobjScrip.Id
                        pnlSecuritySearch.Visible = False
                        pnlContractSearch.Visible = True
                    End If
                End If
            End If
            lblConfirm.Visible = False
            mintOrderEntryState = Constants.EltaDorConstants.LoadedFromScripBar
            ' When the retain-client setting is on, the box is ticked and the back office id of
            ' the previous order is filled in again.
            If RETAIN_CLIENT Then
                chkRetainClient.Checked = True
                ctlUserControl.SetTxtBackOfficeId = BACKOFFICE_ID_OF_PREVIOUS_ORDER
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error while Setting CurrentKey in Quote Entry. " & ex.Message)
            Infrastructure.Logger.WriteLog("Error while Setting CurrentKey in Quote Entry. Stack Trace " & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Turns the raw tick size of mobjScrip into a price step by dividing it by a per-market
    ''' factor. Equity and other markets divide by 100, and currency divides by 10,000,000. For
    ''' example, an equity tick of 5 gives 0.05, and a currency tick of 25000 gives 0.0025.
    ''' mobjScrip must be a SecurityBase for equity and a ContractBase otherwise, or the cast fails.
    ''' </summary>
    Private Function GetActualPriceTick(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrOrignalPriceTick As Integer) As Double
        Dim dblTickSize As Double
        If pintMarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
            dblTickSize = Double.Parse(CType(mobjScrip, Utilities.SecurityBase).TickSize.ToString) / 100
        ElseIf pintMarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
            dblTickSize = Double.Parse(CType(mobjScrip, Utilities.ContractBase).TickSize.ToString) / 10000000
        Else
            dblTickSize = Double.Parse(CType(mobjScrip, Utilities.ContractBase).TickSize.ToString) / 100
        End If
        Return dblTickSize
    End Function

    ''' <summary>
    ''' Records whether the form height has been reduced, so that repeated hide or show calls change
    ''' the height at most once.
    ''' </summary>
    Private mblnControlsHidden As Boolean

    ''' <summary>
    ''' Shows or hides the scheme, summary, button and name panels and the pause, stop and save
    ''' buttons. btnStart is not touched. For example, panels of 100, 60 and 40 pixels take 215 off
    ''' the form height when hidden.
    ''' </summary>
    Private Sub AdujstControls(ByVal pblnVisible As Boolean)
        pnlScheme.Visible = pblnVisible
        pnlButtons.Visible = pblnVisible
        pnlSummary.Visible = pblnVisible
        If pblnVisible = False Then
            ' The hide path takes the three panel heights plus 15 pixels off the form once, and
            ' the show path gives them back.
            If Not mblnControlsHidden Then
                Me.Height = Me.Height - (pnlSummary.Height + pnlScheme.Height + pnlButtons.Height) - 15
                mblnControlsHidden = True
            End If
        ElseIf mblnControlsHidden Then
            Me.Height = Me.Height + (pnlSummary.Height + pnlScheme.Height + pnlButtons.Height) + 15
            mblnControlsHidden = False
        End If
        pnlName.Visible = pblnVisible
        btnPause.Visible = pblnVisible
        btnStop.Visible = pblnVisible
        btnSave.Visible = pblnVisible
    End Sub

    ''' <summary>
    ''' Colours only direct children of the form whose exact type is cmpPanel. Derived panel types
    ''' and panels nested inside other containers are not reached.
    ''' </summary>
    Private Sub ColorControls()
        For Each pobjControl As Control In Me.Controls
            If pobjControl.GetType() Is GetType(cmpPanel) Then
                ColorPanels(CType(pobjControl, cmpPanel), Color.Green, Color.White)
            End If
        Next
    End Sub

    Private Sub ColorPanels(ByVal pobjPanel As cmpPanel, ByVal pobjBackColor As System.Drawing.Color, ByVal pobjForeColor As System.Drawing.Color)
        pobjPanel.SkipBackColorOverride = True
        pobjPanel.SkipForeColorOverride = True
        pobjPanel.BackColor = pobjBackColor
        pobjPanel.ForeColor = pobjForeColor
    End Sub

    Public Sub SetFocusToQuantity()
        txtQuantity.Focus()
    End Sub


    ''' <summary>
    ''' Text is trimmed and compared without regard to case. Limited Time enables only the duration
    ''' box, and Limited Rounds enables only the rounds box. Any other choice, such as Unlimited,
    ''' disables both.
    ''' </summary>
    Private Sub cboFrequency_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFrequency.SelectedIndexChanged
        If cboFrequency.Text.Trim.ToUpper = "Limited Time".ToUpper Then
            txtRounds.Enabled = False
            txtDuration.Enabled = True
        ElseIf cboFrequency.Text.Trim.ToUpper = "Limited Rounds".ToUpper Then
            txtDuration.Enabled = False
            txtRounds.Enabled = True
        Else
            txtRounds.Enabled = False
            txtDuration.Enabled = False
        End If
    End Sub

    ''' <summary>The sell price follows the buy price plus the sell price difference, while both are numbers.</summary>
    Private Sub txtBuyPrice_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBuyPrice.TextChanged, txtSellPriceDiff.TextChanged
        If IsNumeric(txtBuyPrice.Text) AndAlso IsNumeric(txtSellPriceDiff.Text) Then
            ' For example, a buy price of 100.50 and a difference of 0.25 give a sell price of
            ' 100.75. CDec keeps the decimal digits exact. If either box is not numeric, the sell
            ' box keeps its previous text.
            txtSellPrice.Text = CStr(CDec(txtBuyPrice.Text) + CDec(txtSellPriceDiff.Text))
        End If
    End Sub

    ''' <summary>The box's text is selected on entry, so that typing replaces it.</summary>
    Private Sub EntryBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBuyPrice.GotFocus, txtQuantity.GotFocus, txtSellPrice.GotFocus
        CType(sender, TextBox).SelectAll()
    End Sub

    ''' <summary>
    ''' Kept at form level so that every call of SetProClient gets the same variable across toggles
    ''' of chkProClient.
    ''' </summary>
    Private mstrTempBackOfficeId As String = ""

    ''' <summary>A pro quote goes out under the broker's id, locked (SetProClient).</summary>
    Private Sub chkProClient_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkProClient.CheckedChanged
        SetProClient(chkProClient, chkRetainClient, ctlUserControl, mstrTempBackOfficeId)
    End Sub

    ''' <summary>
    ''' Refills the market list for the chosen exchange, caches the exchange id and moves the market
    ''' back to the first entry. The market handler is then called directly, because setting
    ''' SelectedIndex to a value it already has raises no event. When the index does change, the
    ''' handler runs twice, and the cache check makes the second run do nothing.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing, False)
        mintExchangeId = gobjUtilityEMS.GetExchangeId(cboExchange)
        cboMarket.SelectedIndex = 0
        cboMarket_SelectedIndexChanged(cboMarket, System.EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The exchange for which the symbol list or contract selector was last loaded. Together with
    ''' mintMarketId it forms the cache key checked below.
    ''' </summary>
    Private mintListExchangeId As Integer

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        Dim pintMarketId As Integer = gobjUtilityEMS.GetMarketId(cboMarket)
        ' The cached market id starts at 0. The cached market and exchange are compared so that
        ' re-selecting the same market on the same exchange does not reload the symbol list or
        ' reset the contract selector.
        If pintMarketId <> mintMarketId OrElse mintExchangeId <> mintListExchangeId Then
            If pintMarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
                pnlSecuritySearch.Visible = True
                pnlContractSearch.Visible = False
                ' ZALVITRO gets the ZALVITRO equity symbol list, and every other exchange gets the NSE list.
                If mintExchangeId = General.EX_ZALVITRO_VALUE Then
                    ctlSymbol.Choices = gobjZALVITRO_EQ_Symbols
                Else
                    ctlSymbol.Choices = gobjNSE_EQ_Symbols
                End If
            Else
                pnlSecuritySearch.Visible = False
                pnlContractSearch.Visible = True
                ' The selector is pointed at the new exchange and market, and its first instrument
                ' is selected.
                ctlContractSelector.SetExchangeMarket(mintExchangeId, pintMarketId)
                ctlContractSelector.SelectFirstInstrumentName()
            End If
            ' The cache is updated only after the lists are loaded, so a repeat selection of the
            ' same pair is skipped.
            mintMarketId = gobjUtilityEMS.GetMarketId(cboMarket)
            mintListExchangeId = mintExchangeId
        End If
    End Sub

    ''' <summary>
    ''' Enabling turns on the rounds and duration boxes together. cboFrequency_SelectedIndexChanged
    ''' sets them apart only when the frequency selection changes.
    ''' </summary>
    Private Sub EnableDisableControls(ByVal pblnEnable As Boolean)
        txtStrategyName.Enabled = pblnEnable
        cboExchange.Enabled = pblnEnable
        cboMarket.Enabled = pblnEnable
        chkProClient.Enabled = pblnEnable
        chkRetainClient.Enabled = pblnEnable
        ctlUserControl.Enabled = pblnEnable
        txtQuantity.Enabled = pblnEnable
        txtBuyPrice.Enabled = pblnEnable
        txtSellPriceDiff.Enabled = pblnEnable
        txtSellPrice.Enabled = pblnEnable
        pnlScripSelector.Enabled = pblnEnable
        cboFrequency.Enabled = pblnEnable
        txtRounds.Enabled = pblnEnable
        txtDuration.Enabled = pblnEnable

    End Sub

    Private Sub EnableDisableButtons(ByVal pblnEnable As Boolean)
        btnStart.Enabled = pblnEnable
        btnPause.Enabled = pblnEnable
        btnStop.Enabled = pblnEnable
        btnSave.Enabled = pblnEnable
    End Sub

    ''' <summary>
    ''' Each of the three lost-focus handlers calls PopulateScrip, so the scrip and token follow any
    ''' edit to symbol, series or contract.
    ''' </summary>
    Private Sub ctlSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlSymbol.LostFocus
        PopulateScrip()
    End Sub

    Private Sub txtSeries_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeries.LostFocus
        PopulateScrip()
    End Sub

    Private Sub ctlContractSelector_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlContractSelector.LostFocus
        PopulateScrip()
    End Sub

    ''' <summary>
    ''' Fills the cash order entry from the form and from mstrSymbol and mstrSeries, which
    ''' PopulateVariablesFromControl must have set. Volume, disclosed volume and remaining disclosed
    ''' volume all take the quantity, so the whole quantity is disclosed. Both order type and book
    ''' type are set to ORDER_TYPE_RL.
    ''' </summary>
    Private Sub SetCashValuesFromControl(ByRef pobjCashOrderEntry As CashOrderEntry, ByVal pstrPrice As String)
        ' Only Add mode (1) fills the entry. In any other mode the entry is left as passed in.
        If pobjCashOrderEntry.Mode = CashOrderEntry.MODES.Add Then
            pobjCashOrderEntry.Exchange = cboExchange.Text
            pobjCashOrderEntry.Market = cboMarket.Text
            pobjCashOrderEntry.Symbol = mstrSymbol
            pobjCashOrderEntry.Series = mstrSeries
            pobjCashOrderEntry.Price = pstrPrice
            pobjCashOrderEntry.Volume = txtQuantity.Text
            pobjCashOrderEntry.DisclosedVolume = txtQuantity.Text
            pobjCashOrderEntry.DisclosedVolumeRemaining = txtQuantity.Text
            pobjCashOrderEntry.ProClientIndicator = chkProClient.Checked
            pobjCashOrderEntry.OrderRetentionStatus = Constants.General.EOSESS
            pobjCashOrderEntry.InstitutionalClient = ""
            pobjCashOrderEntry.ParticipantCode = ""
            pobjCashOrderEntry.Delivery = False
            pobjCashOrderEntry.BackOfficeId = ctlUserControl.SubUserBackOfficeId
            pobjCashOrderEntry.UserId = txtUserID.Text
            pobjCashOrderEntry.ActualApproverId = gobjUtilityLoginDetails.UserId
            pobjCashOrderEntry.AdminUsId = ""
            pobjCashOrderEntry.BatchOrder = False
            pobjCashOrderEntry.ImmediateOrCancel = False
            pobjCashOrderEntry.OrderType = General.ORDER_TYPE_RL
            pobjCashOrderEntry.BookType = General.ORDER_TYPE_RL
        ElseIf pobjCashOrderEntry.Mode = CashOrderEntry.MODES.Edit Then
        End If
    End Sub

    ''' <summary>
    ''' Fills a derivative order entry in Add mode only. Expiry and strike come from the contract
    ''' selector's display values, not from the mstr fields used for the scrip lookup. The order
    ''' type is always set to limit.
    ''' </summary>
    Private Sub SetDerivativeValuesFromControl(ByRef pobjDerivativeOrderEntry As DerivativesOrderEntry, ByVal pstrPrice As String)
        If pobjDerivativeOrderEntry.Mode = DerivativesOrderEntry.MODES.Add Then

            pobjDerivativeOrderEntry.Exchange = cboExchange.Text
            pobjDerivativeOrderEntry.Market = cboMarket.Text
            pobjDerivativeOrderEntry.InstrumentName = mstrInstrumentName
            pobjDerivativeOrderEntry.Symbol = mstrSymbol
            pobjDerivativeOrderEntry.ExpiryDate = ctlContractSelector.ExpiryDate
            pobjDerivativeOrderEntry.StrikePrice = ctlContractSelector.DisplayStrikePrice
            pobjDerivativeOrderEntry.OptionType = ctlContractSelector.OptionType

            pobjDerivativeOrderEntry.Volume = txtQuantity.Text.Trim
            pobjDerivativeOrderEntry.DisclosedVolume = txtQuantity.Text.Trim
            pobjDerivativeOrderEntry.Price = pstrPrice
            pobjDerivativeOrderEntry.TriggerPrice = ""
            pobjDerivativeOrderEntry.BackOfficeId = ctlUserControl.SubUserBackOfficeId
            pobjDerivativeOrderEntry.UserId = txtUserID.Text
            ' Derivative and currency markets clear GTC, retention and GTD. Commodities clear GTC
            ' and GTD but keep the retention status. GoodTillCancel is cleared again below in
            ' every case.
            If pobjDerivativeOrderEntry.Market.Trim.ToUpper = General.SELRANEX_DERIVATIVE.ToUpper OrElse pobjDerivativeOrderEntry.Market.Trim.ToUpper = General.SELRANEX_CURRENCY.ToUpper Then
                pobjDerivativeOrderEntry.GoodTillCancel = ""
                pobjDerivativeOrderEntry.OrderRetentionStatus = ""
                pobjDerivativeOrderEntry.GoodTillDate = ""
            ElseIf pobjDerivativeOrderEntry.Market.Trim.ToUpper = General.SELRANEX_COMMODITIES.ToUpper Then
                pobjDerivativeOrderEntry.GoodTillCancel = ""
                pobjDerivativeOrderEntry.GoodTillDate = ""
            End If
            pobjDerivativeOrderEntry.ProClientIndicator = chkProClient.Checked
            pobjDerivativeOrderEntry.ClientType = ""
            pobjDerivativeOrderEntry.GoodTillCancel = ""
            pobjDerivativeOrderEntry.OrderType = General.ORDER_TYPE_LIMIT_VALUE
            pobjDerivativeOrderEntry.UserRemarks = ""
            pobjDerivativeOrderEntry.ParticipantCode = ""
        ElseIf pobjDerivativeOrderEntry.Mode = DerivativesOrderEntry.MODES.Edit Then
        End If
    End Sub

    ''' <summary>
    ''' PopulateVariablesFromControl(True) already looks up mobjScrip and sets mlngToken. The second
    ''' lookup below runs only when no scrip is held, or when its exchange, market or id differs
    ''' from the cached ones. When it finds nothing, mlngToken ends at 0.
    ''' </summary>
    Private Sub PopulateScrip()
        PopulateVariablesFromControl(True)
        If mobjScrip Is Nothing OrElse mobjScrip.ExchangeId <> mintExchangeId OrElse mobjScrip.MarketId <> mintMarketId OrElse mobjScrip.Id <> mlngToken Then
            If mstrSymbol.Trim.Length > 0 Then
                ' Either LDB flag sends the lookup to gobjUtilitySQLScript, and otherwise it goes
                ' to gobjUtilityScript, with the same arguments.
                If gblnLDBAll OrElse gblnLDBSelf Then
                    mobjScrip = gobjUtilitySQLScript.GetScript(mintExchangeId, mintMarketId, mstrSymbol, mstrInstrumentName, mstrExpiryDate, mstrStrikePrice, mstrOptionType, mstrSeries)
                Else
                    mobjScrip = gobjUtilityScript.GetScript(mintExchangeId, mintMarketId, mstrSymbol, mstrInstrumentName, mstrExpiryDate, mstrStrikePrice, mstrOptionType, mstrSeries)
                End If
            End If
            If Not mobjScrip Is Nothing Then
                mlngToken = mobjScrip.Id
            Else
                mlngToken = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the lookup fields and reads them again according to the cached mintMarketId, not the
    ''' current market combo text. Equity symbol and series are trimmed and uppercased. Other
    ''' markets take their values from the contract selector, with the expiry text converted through
    ''' GetLongExpiryDateForScript and the actual rather than display strike.
    ''' </summary>
    Private Sub PopulateVariablesFromControl(Optional ByVal pblnUpdateScripObject As Boolean = False)
        ClearVariables()
        If mintMarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
            mstrSymbol = ctlSymbol.Text.Trim.ToUpper
            mstrSeries = txtSeries.Text.Trim.ToUpper
        Else
            mstrSymbol = ctlContractSelector.Symbol
            mstrInstrumentName = ctlContractSelector.InstrumentName
            mstrStringExpiryDate = ctlContractSelector.ExpiryDate
            If gblnLDBAll OrElse gblnLDBSelf Then
                mstrExpiryDate = gobjUtilitySQLScript.GetLongExpiryDateForScript(mintExchangeId, mstrStringExpiryDate, mintMarketId)
            Else
                mstrExpiryDate = gobjUtilityScript.GetLongExpiryDateForScript(mintExchangeId, mstrStringExpiryDate, mintMarketId)
            End If
            mstrStrikePrice = ctlContractSelector.ActualStrikePrice
            mstrOptionType = ctlContractSelector.OptionType
        End If
        If pblnUpdateScripObject Then
            ' If the symbol is empty, no lookup is made and mlngToken follows whatever scrip
            ' mobjScrip already holds.
            If Not mstrSymbol Is Nothing AndAlso mstrSymbol.Trim.Length > 0 Then
                If gblnLDBAll OrElse gblnLDBSelf Then
                    mobjScrip = gobjUtilitySQLScript.GetScript(mintExchangeId, mintMarketId, mstrSymbol, mstrInstrumentName, mstrExpiryDate, mstrStrikePrice, mstrOptionType, mstrSeries)
                Else
                    mobjScrip = gobjUtilityScript.GetScript(mintExchangeId, mintMarketId, mstrSymbol, mstrInstrumentName, mstrExpiryDate, mstrStrikePrice, mstrOptionType, mstrSeries)
                End If
            End If
            If Not mobjScrip Is Nothing Then
                mlngToken = mobjScrip.Id
            Else
                mlngToken = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears only the quantity and price boxes. Exchange, market, symbol and strategy name keep
    ''' their values.
    ''' </summary>
    Private Sub ClearControls()
        txtQuantity.Text = ""
        txtBuyPrice.Text = ""
        txtSellPriceDiff.Text = ""
        txtSellPrice.Text = ""
    End Sub

    ''' <summary>
    ''' Resets every lookup field, so that values from a previous market do not carry over. For
    ''' example, after a switch from a derivative to equity, the instrument name is empty.
    ''' </summary>
    Private Sub ClearVariables()
        mstrSymbol = ""
        mstrSeries = ""
        mstrInstrumentName = ""
        mstrExpiryDate = ""
        mstrStrikePrice = ""
        mstrOptionType = ""
    End Sub

    ''' <summary>
    ''' Copies the form and the looked-up scrip into the strategy record. A new record always gets
    ''' status "I", which GetStatusString shows as InActive. Symbol, token and contract fields come
    ''' from the mstr fields and mlngToken, so PopulateScrip must have run for the current
    ''' selection.
    ''' </summary>
    Private Sub PopulateStrategyDetails(ByRef pobjStrategyDetails As LDB.StrategyDetails)
        pobjStrategyDetails.Strategy_Name = txtStrategyName.Text
        pobjStrategyDetails.Status = "I"
        pobjStrategyDetails.Pro_Cli = GetProClientIndicator(chkProClient.Checked)
        pobjStrategyDetails.User_For_Strategy = ctlUserControl.SubUserLoginId
        ' For a new strategy the chosen user id is also written into txtUserID. The order
        ' entries built later read their UserId from that box.
        If mintMode = modMDI.enumBOLTOrderEntryMode.Add Then
            pobjStrategyDetails.UserId = ctlUserControl.SubSelectedUserID
            txtUserID.Text = ctlUserControl.SubSelectedUserID
        Else
            pobjStrategyDetails.UserId = txtUserID.Text
        End If

        pobjStrategyDetails.ExchangeId = mintExchangeId
        pobjStrategyDetails.ExchangeString = cboExchange.Text
        pobjStrategyDetails.MarketId = mintMarketId
        pobjStrategyDetails.MarketString = cboMarket.Text
        pobjStrategyDetails.Token = mlngToken
        pobjStrategyDetails.Symbol = mstrSymbol
        pobjStrategyDetails.Series = mstrSeries
        pobjStrategyDetails.Instrument = mstrInstrumentName
        pobjStrategyDetails.Expiry_Dt = mstrExpiryDate
        pobjStrategyDetails.Strike_prc = mstrStrikePrice
        pobjStrategyDetails.Option_type = mstrOptionType
        pobjStrategyDetails.Buy_Price_lmt = txtBuyPrice.Text.Trim

        pobjStrategyDetails.Sell_Price_lmt = txtSellPrice.Text
        pobjStrategyDetails.Price_diff = txtSellPriceDiff.Text

        pobjStrategyDetails.Duration_In_Min = txtDuration.Text.Trim
        pobjStrategyDetails.Qty = txtQuantity.Text.Trim
        ' The frequency combo text is stored as its numeric id. Text that matches no known name is
        ' stored as None.
        pobjStrategyDetails.Frequency = GetFrequecyId(cboFrequency.Text.Trim)

        ' CLng throws on non-numeric text. An empty rounds box leaves No_of_Rounds as it is.
        If txtRounds.Text.Trim.Length > 0 Then
            pobjStrategyDetails.No_of_Rounds = CLng(txtRounds.Text)
        End If
        pobjStrategyDetails.IsAutoUpdateQuote = chkAutoUpgradeQuote.Checked
    End Sub

    ''' <summary>
    ''' Matching ignores case and surrounding spaces. For example, " limited rounds " returns
    ''' LimitedOrders. Any other text returns None.
    ''' </summary>
    Public Shared Function GetFrequecyId(ByVal pstrFrequencyText As String) As Short
        If pstrFrequencyText.Trim.ToUpper = "Unlimited".ToUpper Then
            Return OrderEntryFrequencies.Unlimited
        ElseIf pstrFrequencyText.Trim.ToUpper = "Limited Time".Trim.ToUpper Then
            Return OrderEntryFrequencies.LimitedTime
        ElseIf pstrFrequencyText.Trim.ToUpper = "Limited Rounds".Trim.ToUpper Then
            Return OrderEntryFrequencies.LimitedOrders
        Else
            Return OrderEntryFrequencies.None
        End If
    End Function


    ''' <summary>
    ''' The reverse of GetFrequecyId for the three named frequencies. Any other id, including None,
    ''' gives an empty string.
    ''' </summary>
    Public Shared Function GetFrequecyString(ByVal pintFrequencyID As Integer) As String
        If pintFrequencyID = OrderEntryFrequencies.Unlimited Then
            Return "Unlimited"

        ElseIf pintFrequencyID = OrderEntryFrequencies.LimitedTime Then
            Return "Limited Time"

        ElseIf pintFrequencyID = OrderEntryFrequencies.LimitedOrders Then
            Return "Limited Rounds"
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' A ticked pro-client box maps to ProClient and an unticked one to NonProClient. IsProClient
    ''' turns the code back into a Boolean.
    ''' </summary>
    Public Shared Function GetProClientIndicator(ByVal pblnIsChecked As Boolean) As Short
        If pblnIsChecked Then
            Return OrderEntryClientType.ProClient
        Else
            Return OrderEntryClientType.NonProClient
        End If
    End Function

    ''' <summary>
    ''' Returns True only for the ProClient code, so NonProClient and any unknown value both give
    ''' False.
    ''' </summary>
    Public Shared Function IsProClient(ByVal pintProClientIndicator As Short) As Boolean
        If pintProClientIndicator = OrderEntryClientType.ProClient Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Maps the one-letter status codes I, P and R to their display text. Matching is exact and
    ''' case-sensitive, so "i" or any other code returns Nothing.
    ''' </summary>
    Public Shared Function GetStatusString(ByVal pstrStatusIndicator As String) As String
        If pstrStatusIndicator = "I" Then
            Return "InActive"
        ElseIf pstrStatusIndicator = "P" Then
            Return "Paused"
        ElseIf pstrStatusIndicator = "R" Then
            Return "Running"
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' The reverse of GetStatusString. Only the exact texts InActive, Paused and Running map back
    ''' to codes, and anything else returns Nothing.
    ''' </summary>
    Public Shared Function GetStatusID(ByVal pstrStatusIndicator As String) As String
        If pstrStatusIndicator = "InActive" Then
            Return "I"
        ElseIf pstrStatusIndicator = "Paused" Then
            Return "P"
        ElseIf pstrStatusIndicator = "Running" Then
            Return "R"
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Hides the form when it starts to close. e.Cancel is not set here, so the close itself is not
    ''' cancelled.
    ''' </summary>
    Private Sub frmQuoteOrderEntry_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        Me.Hide()
    End Sub

End Class
