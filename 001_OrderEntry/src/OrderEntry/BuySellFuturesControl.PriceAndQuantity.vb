' Fills a futures buy/sell order form from an incoming order and from contract static data, then
' applies per-exchange and per-user defaults. setPriceNQty copies price, volume and side into the
' shared order entry object and decides the price text. It then calls SetRemainingControls, which
' clears fields and sets book type, client type and retention by market and exchange, before it
' fills volumes, back office id, pro-client and delivery. BusinessLogic and PopulateExchange both
' fall back to the global business logic and pass it on through SetLoginRelatedInfo.
' PopulateOrderEntrObjWithStaticData loads the contract for the current token and reports success
' as a Boolean.
Option Strict Off
Option Explicit On

Imports BLL
Imports Constants
Imports GUI.glbGuiSettings
Imports Utilities.MiscellaneousHelper
Imports Utilities.ValidationHelper
Imports ComboBox = System.Windows.Forms.ComboBox

Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl

#Region " Private Data "

#Region "IVRSMODULE"

    ''' <summary>
    ''' Shared by every instance of the control; each assignment stores the id and raises
    ''' IVRS_UserChanged with it, whether or not the value differs from the stored one.
    ''' </summary>
    Public Shared Property IVRS_UserLoginId() As String
        Get
            Return lstrIVRS_UserLoginId
        End Get
        Set(ByVal value As String)
            lstrIVRS_UserLoginId = value
            RaiseEvent IVRS_UserChanged(value)
        End Set
    End Property


    ''' <summary>
    ''' While IVRS is configured, any assignment stores False, so retaining the client can be
    ''' switched on only without IVRS; setPriceNQty reads it only in that case too.
    ''' </summary>
    Public Shared Property RETAIN_CLIENT() As Boolean
        Get
            Return lblnRetainClient
        End Get
        Set(ByVal value As Boolean)
            If gblnIVRS_Configured = False Then
                lblnRetainClient = value
            Else
                lblnRetainClient = False
            End If
        End Set
    End Property


#End Region

    ''' <summary>
    ''' Rebuilt and cached in mstrCurrentKey on every read, from the selector token, the exchange id
    ''' of the combo text and the market id of the order entry, joined by "^"; token T, exchange id
    ''' E and market id M give "T^E^M".
    ''' </summary>
    Public ReadOnly Property CurrentKey() As String
        Get
            mstrCurrentKey = CType(ctlContractSelector.CurrentToken, String) & "^" & gobjUtilityEMS.GetExchangeId(CType(cboExchange, ComboBox).Text) & "^" & _
                gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market)
            Return mstrCurrentKey
        End Get
    End Property

    ''' <summary>
    ''' Mode 2 is the value setPriceNQty tests when choosing volume; calling this before
    ''' setPriceNQty affects only the ZALVITRO and NSE commodity volume branch.
    ''' </summary>
    Public Sub ForcefullySetOrderModeToEdit()
        mobjOrderEntry.Mode = 2
    End Sub

    ''' <summary>
    ''' Order of steps matters: the price box is filled before SetRemainingControls because that
    ''' method reads txtPrice for USE currency book type, and volumes are filled after it because it
    ''' clears disclosed volume. Book type index 0 is set first and may be overwritten by
    ''' SetRemainingControls.
    ''' </summary>
    Public Sub setPriceNQty(ByVal pobjOrderInfo As OrderInfo)
        cboBookType.SelectedIndex = 0
        mobjOrderEntry.Price = pobjOrderInfo.Price
        mobjOrderEntry.Volume = pobjOrderInfo.Volume
        mobjOrderEntry.BuySellIndicator = pobjOrderInfo.BuySellIndicator

        ' Without contract default order settings, the price comes from the global default or from
        ' the order; with them, only a numeric contract defaultPrice is used and the box otherwise
        ' keeps its previous text.
        If mobjOrderEntry.ContractInfo.IsDefaultOrdSettings = False Then
            If gblnUseDefaultPrice Then
                txtPrice.Text = glngDefaultPrice
                ' ZALVITRO and NSE commodity prices without a decimal point get zeros to match
                ' DecimalLocator, e.g. "250" with locator 2 becomes "250.00"; locators outside 1
                ' to 4 leave the text unpadded.
                If (mobjOrderEntry.ExchangeID = EX_ZALVITRO_VALUE OrElse mobjOrderEntry.ExchangeID = EX_NSE_VALUE) AndAlso mobjOrderEntry.MarketID = SELRANEX_COMMODITIES_VALUE Then
                    If txtPrice.Text.Trim <> "" AndAlso txtPrice.Text.Trim.IndexOf(".") < 1 Then
                        If mobjOrderEntry.ContractInfo.DecimalLocator() = 1 Then
                            txtPrice.Text = txtPrice.Text & ".0"
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator() = 2 Then
                            txtPrice.Text = txtPrice.Text & ".00"
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator() = 3 Then
                            txtPrice.Text = txtPrice.Text & ".000"
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator() = 4 Then
                            txtPrice.Text = txtPrice.Text & ".0000"
                        End If
                    End If
                End If
            Else
                If (mobjOrderEntry.ExchangeID = EX_ZALVITRO_VALUE OrElse mobjOrderEntry.ExchangeID = EX_NSE_VALUE) AndAlso mobjOrderEntry.MarketID = SELRANEX_COMMODITIES_VALUE Then
                    ' Here the padding is applied to the order's own price; an empty price or one
                    ' already holding a dot is copied unchanged.
                    If mobjOrderEntry.Price.Trim <> "" AndAlso mobjOrderEntry.Price.IndexOf(".") < 1 Then
                        If mobjOrderEntry.ContractInfo.DecimalLocator() = 1 Then
                            txtPrice.Text = mobjOrderEntry.Price & ".0"
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator() = 2 Then
                            txtPrice.Text = mobjOrderEntry.Price & ".00"
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator() = 3 Then
                            txtPrice.Text = mobjOrderEntry.Price & ".000"
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator() = 4 Then
                            txtPrice.Text = mobjOrderEntry.Price & ".0000"
                        End If
                    Else
                        txtPrice.Text = mobjOrderEntry.Price
                    End If
                Else
                    txtPrice.Text = mobjOrderEntry.Price
                End If
            End If
        Else
            If IsNumeric(mobjOrderEntry.ContractInfo.defaultPrice) Then
                txtPrice.Text = mobjOrderEntry.ContractInfo.defaultPrice
            End If
        End If

        ' Must run after the price is set and before the volumes, for the reasons given on
        ' setPriceNQty.
        SetRemainingControls()

        If mobjOrderEntry.ContractInfo.IsDefaultOrdSettings = False Then
            If gblnUseDefaultQuantity Then
                txtVolume.Text = CStr(glngDefaultQuantity)
            Else
                ' Same exchange and market test as the price branch, written as two pairs.
                If (mobjOrderEntry.ExchangeID = EX_ZALVITRO_VALUE AndAlso mobjOrderEntry.MarketID = SELRANEX_COMMODITIES_VALUE) OrElse (mobjOrderEntry.ExchangeID = EX_NSE_VALUE AndAlso mobjOrderEntry.MarketID = SELRANEX_COMMODITIES_VALUE) Then
                    ' Mode 2, the value ForcefullySetOrderModeToEdit sets, keeps the order's
                    ' volume. In any other mode, ZALVITRO and NSE commodity volume starts at 1.
                    If mobjOrderEntry.Mode = 2 Then
                        txtVolume.Text = mobjOrderEntry.Volume
                    Else
                        txtVolume.Text = "1"
                    End If
                Else
                    txtVolume.Text = mobjOrderEntry.Volume
                End If
            End If

            ' When the global DQ default is off, disclosed volume stays blank as
            ' SetRemainingControls left it.
            If gblnUseDefaultDQ Then
                txtDisclosedVolume.Text = CStr(glngDefaultDisclosedQuantity)

            End If
        Else
            ' Each contract default is used only if numeric; otherwise disclosed volume stays
            ' blank and the volume box keeps whatever text it had before this call.
            If IsNumeric(mobjOrderEntry.ContractInfo.defaultDQ) Then
                txtDisclosedVolume.Text = mobjOrderEntry.ContractInfo.defaultDQ
            End If
            If IsNumeric(mobjOrderEntry.ContractInfo.defaultQTY) Then
                txtVolume.Text = mobjOrderEntry.ContractInfo.defaultQTY
            End If

        End If

        ' Under IVRS neither the back office id nor the pro-client setting is touched. Otherwise
        ' RETAIN_CLIENT keeps the previous back office id, and without it the id resets to the
        ' account prefix or blank.
        If gblnIVRS_Configured = False Then
            If RETAIN_CLIENT <> True Then
                If gstrAccountPrefix.Trim.Length = 0 Then
                    ctlBackOfficeId.SetTxtBackOfficeId = ""
                Else
                    ctlBackOfficeId.SetTxtBackOfficeId = gstrAccountPrefix
                End If

            End If
            If pnlProClient.Enabled = True AndAlso gblnDefaultSettingOfProClientIfApplicable = True Then
                chkProClient.Checked = True
                ' The handler is called directly because setting Checked to its current value does
                ' not raise CheckedChanged, and dependent controls must still be updated.
                chkProClient_CheckedChanged(Nothing, Nothing)
            Else
                chkProClient.Checked = False
                chkProClient_CheckedChanged(Nothing, Nothing)
            End If
        End If
        ' Runs after BuySellIndicator was copied from the incoming order so the colour matches its
        ' side.
        SetBuySellIndicatorColor()

        If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.LoginDetails Is Nothing Then
            ' NRI users always get delivery, locked. Other users who are neither administrator nor
            ' employee and have no sub users get delivery forced on unless speculative, and may
            ' change it only when speculative. Administrators, employees and users with sub users
            ' keep gblnDefaultSettingOfDelivery.
            If mobjBusinessLogic.LoginDetails.UserType = Constants.UserBean.USER_TYPE_NRI Then
                chkdelivery.Checked = True
                chkdelivery.Enabled = False
            ElseIf mobjBusinessLogic.LoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso mobjBusinessLogic.LoginDetails.UserType <> Constants.UserBean.USER_TYPE_EMPLOYEE AndAlso Not mobjBusinessLogic.LoginDetails.HasSubUsers Then
                If SpeculativeUser = False Then
                    chkdelivery.Checked = True
                End If
                chkdelivery.Enabled = SpeculativeUser
            End If
        End If


    End Sub


    ''' <summary>
    ''' Clears trigger, remarks and disclosed volume, resets delivery to its default, then branches
    ''' on market id and exchange id. For currency, derivative and commodity markets
    ''' FillGoodTillCancel refills the retention list before any GFD text is chosen; other markets
    ''' get only the clearing and delivery reset.
    ''' </summary>
    Private Sub SetRemainingControls()

        'Clearing Fields.        
        txtDisclosedVolume.Text = ""
        txtTriggerPrice.Text = ""
        txtUserRemarks.Text = ""

        chkdelivery.Checked = gblnDefaultSettingOfDelivery
        If gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market) = SELRANEX_CURRENCY_VALUE Then
            FillGoodTillCancel(mobjOrderEntry.Exchange, mobjOrderEntry.Market)

            ' For USE currency, client type becomes CLIENT_TYPE_OF_PREVIOUS_ORDER unless already
            ' CLIENT. Symbols shorter than six characters pick book type from the price: blank or
            ' "0.00" gives PF_CONV, "82.5" gives LIMIT.
            If gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_USE_VALUE Then
                If cboClientType.Text <> CLIENT Then
                    cboClientType.Text = CLIENT_TYPE_OF_PREVIOUS_ORDER
                End If

                If ctlContractSelector.Symbol.Length < 6 Then
                    If txtPrice.Text.Trim.Length = 0 OrElse (IsNumeric(txtPrice.Text) AndAlso CDbl(txtPrice.Text) = 0) Then
                        cboBookType.Text = ORDER_TYPE_PF_CONV
                    Else
                        cboBookType.Text = ORDER_TYPE_LIMIT
                    End If
                End If

            ElseIf gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_NSE_VALUE Then
                cboBookType.Text = ORDER_TYPE_RL
            ElseIf gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_MCX_VALUE Then
                cboBookType.Text = ORDER_TYPE_RL

                If cboClientType.Text <> CLIENT Then
                    cboClientType.Text = CLIENT
                    'Order Type for MCX is RL          
                End If
                If Not txtUserRemarks.Text.Trim.Length = 0 Then
                    txtUserRemarks.Text = ""
                End If
                cboGoodTillCancel.Text = RETENTION_GFD
            End If
        ElseIf gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market) = SELRANEX_DERIVATIVE_VALUE Then
            FillGoodTillCancel(mobjOrderEntry.Exchange, mobjOrderEntry.Market)

            If gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_NSE_VALUE Then
                cboBookType.Text = ORDER_TYPE_RL
                If cboClientType.Text <> CLIENT Then
                    cboClientType.Text = CLIENT
                End If

            ElseIf gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_ZALVITRO_VALUE Then
                txtParticipantCode.Text = ""
                cboBookType.Text = ORDER_TYPE_LIMIT
            End If
        ElseIf gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market) = SELRANEX_COMMODITIES_VALUE Then
            FillGoodTillCancel(mobjOrderEntry.Exchange, mobjOrderEntry.Market)
            If gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_MCX_VALUE Then
                cboBookType.Text = ORDER_TYPE_RL
                txtUserRemarks.Text = ""
                cboGoodTillCancel.Text = RETENTION_GFD
            ElseIf gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_NCDEX_VALUE Then
                txtParticipantCode.Text = ""
                cboBookType.Text = ORDER_TYPE_LIMIT
            End If
        End If
        
    End Sub


    ''' <summary>
    ''' A Nothing value falls back to the global business logic; the chosen object's LoginDetails
    ''' must be set, since SetLoginRelatedInfo reads it directly.
    ''' </summary>
    Public Property BusinessLogic() As Utilities.BusinessLogic
        Get
            Return mobjBusinessLogic
        End Get
        Set(ByVal Value As Utilities.BusinessLogic)
            If Value Is Nothing Then
                mobjBusinessLogic = gobjBusinessLogic
            Else
                mobjBusinessLogic = Value
            End If
            SetLoginRelatedInfo()
        End Set
    End Property

    ''' <summary>
    ''' Copies the institutional client flag and hands the business logic to the order entry only if
    ''' one exists. The OrderInfo setter does not call this, so an order entry created after
    ''' BusinessLogic was set does not receive it from here.
    ''' </summary>
    Private Sub SetLoginRelatedInfo()
        mblnInstitutionalClient = mobjBusinessLogic.LoginDetails.InstitutionalClient
        If Not (mobjOrderEntry Is Nothing) Then
            mobjOrderEntry.BusinessLogic = mobjBusinessLogic
        End If
    End Sub

    ''' <summary>
    ''' The setter replaces the current order entry with a new DerivativesOrderEntry wrapping the
    ''' given info; the getter returns that entry as a DerivativesOrderInfo.
    ''' </summary>
    Public Property OrderInfo() As DerivativesOrderInfo
        Get
            Return mobjOrderEntry
        End Get
        Set(ByVal pobjOrderInfo As DerivativesOrderInfo)
            mobjOrderEntry = New DerivativesOrderEntry(pobjOrderInfo)

        End Set
    End Property

    ''' <summary>
    ''' Makes sure a business logic object is present, falling back to the global one, before the
    ''' exchange combo is filled from its EMS.
    ''' </summary>
    Private Sub PopulateExchange()
        If mobjBusinessLogic Is Nothing Then
            mobjBusinessLogic = gobjBusinessLogic
            SetLoginRelatedInfo()
        End If

        If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.EMS Is Nothing Then
            mobjBusinessLogic.EMS.FillExchangeCombo(CType(cboExchange, ComboBox), False)
        End If
    End Sub
    ''' <summary>
    ''' Returns False when no contract is found or any exception is thrown, True otherwise.
    ''' ContractInfo is assigned even when the lookup returns Nothing, so a failed lookup clears
    ''' earlier contract data.
    ''' </summary>
    Private Function PopulateOrderEntrObjWithStaticData() As Boolean
        Try
            Dim pobjInfoStatic As Utilities.ContractBase
            ' Static data comes from the local script source when gblnLDBAll or gblnLDBSelf is
            ' set, and otherwise from the business logic's script details.
            If gblnLDBAll OrElse gblnLDBSelf Then
                pobjInfoStatic = gobjUtilitySQLScript.GetScript(CInt(gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange)), CType(mobjOrderEntry.Token, String), CInt(gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market)))
            Else
                pobjInfoStatic = gobjBusinessLogic.ScriptDetails.GetScript(CInt(gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange)), CType(mobjOrderEntry.Token, String), CInt(gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market)))
            End If
            mobjOrderEntry.ContractInfo = pobjInfoStatic

            If Not mobjOrderEntry.ContractInfo Is Nothing Then

                mobjOrderEntry.InstrumentName = mobjOrderEntry.ContractInfo.InstrumentName
                mobjOrderEntry.Symbol = mobjOrderEntry.ContractInfo.Symbol
                mobjOrderEntry.Name = mobjOrderEntry.ContractInfo.Name
                mobjOrderEntry.ExpiryDate = mobjOrderEntry.ContractInfo.DisplayExpiryDate
                mobjOrderEntry.StrikePrice = mobjOrderEntry.ContractInfo.DisplayStrikePrice
                mobjOrderEntry.OptionType = mobjOrderEntry.ContractInfo.OptionType

                'Getting Board Lot
                If gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_MCX_VALUE OrElse gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_DGCX_VALUE OrElse (gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = gobjUtilityEMS.GetExchangeId(EX_USE) AndAlso gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market) = SELRANEX_CURRENCY_VALUE) Then
                    mobjOrderEntry.Volume = CStr(1)
                Else
                    mobjOrderEntry.Volume = mobjOrderEntry.ContractInfo.BoardLotQuantity
                End If

            Else
                Return False
            End If


        Catch Ex As Exception
            Return False
        End Try
        Return True
    End Function


#End Region
End Class
End Namespace
