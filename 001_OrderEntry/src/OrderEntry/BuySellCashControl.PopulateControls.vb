' Fills the cash buy/sell order form from an order object and global settings, and copies the form
' back into that object before it is used. PopulateControls prepares the combos and back-office
' control and then hands off to SetValuesToControl. setPriceNQty resets the form for a new price
' and quantity, applies either the security's own defaults or the global ones, and then sets the
' pro-client and delivery boxes by user type. SetValuesFromControl is the reverse path: in add
' mode it rebuilds the whole order from the controls, and in edit mode it copies only the fields
' an existing order may change. These steps share the instance's order entry and business logic
' objects, and several shared flags, above all the IVRS setting, change what each step does.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports MagicLibrary
Imports Utilities.CustomEventArgs
Imports Infrastructure.Constants
Imports Infrastructure.KeyMap
Imports ObjectListView
Imports Utilities
Imports ObjectListView.Delegates


Namespace OrderEntry


    Partial Public Class BuySellCashControl
        Inherits OrderEntry.BuySellControlBase
        Implements IBuySellControl


        ''Properties to retain settings
        Public Shared Property RETAIN_CLIENT() As Boolean
            Get
                ' Shared across all instances, so retaining the client in one form retains it in
                ' every form of this class.
                Return lblnRetainClient
            End Get
            Set(ByVal pblnRetainClient As Boolean)
                ' While IVRS is configured, the setter stores False whatever value is passed, so
                ' the client is never retained in that setup.
                If gblnIVRS_Configured = False Then
                    lblnRetainClient = pblnRetainClient
                Else
                    lblnRetainClient = False
                End If
            End Set
        End Property

        Public Shared Property IVRS_UserLoginId() As String
            Get
                Return lstrIVRS_UserLoginId
            End Get
            Set(ByVal value As String)
                lstrIVRS_UserLoginId = value
                ' The event is raised on every assignment, even when the new login id equals the
                ' old one.
                RaiseEvent IVRS_UserChanged(value)
            End Set
        End Property

        Public ReadOnly Property CurrentKey() As String
            Get
                ' Rebuilt on each read from the current token, the id of the exchange selected in
                ' the combo and the equity segment constant, joined by "^". For token 1594 and
                ' exchange id 1 this gives "1594^1^" followed by that constant. The cached field
                ' is overwritten each time.
                mstrCurrentKey = mintToken & "^" & gobjUtilityEMS.GetExchangeId(cboExchange.Text) & "^" & Constants.General.SELRANEX_EQUITY_VALUE
                Return mstrCurrentKey
            End Get
        End Property

        Public Sub ForcefullySetOrderModeToEdit()
            ' Only the mode changes and no control is touched, so a later SetValuesFromControl
            ' takes the edit branch.
            mobjOrderEntry.Mode = MODES.Edit
        End Sub

        ''' <summary>
        ''' Copies price, volume and side into the order entry first, so the fallback branch below
        ''' and SetBuySellIndicatorColor see them. SetRemainingControls then clears the other fields
        ''' before any default is applied.
        ''' </summary>
        Public Sub setPriceNQty(ByVal pobjOrderInfo As OrderInfo)
            cboBookType.SelectedIndex = 0
            mobjOrderEntry.Price = pobjOrderInfo.Price
            mobjOrderEntry.Volume = pobjOrderInfo.Volume
            mobjOrderEntry.BuySellIndicator = pobjOrderInfo.BuySellIndicator
            SetRemainingControls()

            ' Without per-security default settings, global switches choose between the configured
            ' default and the passed order's value. Disclosed quantity is set only when its switch
            ' is on; otherwise it stays blank from SetRemainingControls.
            If Not mobjOrderEntry.SecurityInfo.IsDefaultOrdSettings Then
                If gblnUseDefaultPrice Then
                    txtPrice.Text = glngDefaultPrice
                Else
                    txtPrice.Text = mobjOrderEntry.Price
                End If
                If gblnUseDefaultQuantity Then
                    txtVolume.Text = glngDefaultQuantity
                Else
                    txtVolume.Text = mobjOrderEntry.Volume
                End If
                If gblnUseDefaultDQ Then
                    txtDisclosedVolume.Text = glngDefaultDisclosedQuantity
                End If
            Else
                Dim mblnHasDefaultDQTY As Boolean
                Dim mblnHasDefaultQTY As Boolean
                Dim mblnHasDefaultPrice As Boolean

                ' A security default counts only if it is non-blank, numeric and not zero after
                ' conversion. CInt rounds, so "0.4" becomes 0 and is ignored, while "1.5" becomes
                ' 2 and is used. An ignored default leaves its box as it was: disclosed quantity
                ' stays empty, while price and volume keep their previous text, since this method
                ' does not clear them.
                mblnHasDefaultDQTY = ((String.IsNullOrWhiteSpace(mobjOrderEntry.SecurityInfo.defaultDQ) = False AndAlso IsNumeric(mobjOrderEntry.SecurityInfo.defaultDQ) AndAlso CInt(mobjOrderEntry.SecurityInfo.defaultDQ) <> 0))
                mblnHasDefaultQTY = ((String.IsNullOrWhiteSpace(mobjOrderEntry.SecurityInfo.defaultQTY) = False AndAlso IsNumeric(mobjOrderEntry.SecurityInfo.defaultQTY) AndAlso CInt(mobjOrderEntry.SecurityInfo.defaultQTY) <> 0))
                ' Price uses CDec, so a fractional default such as "0.05" counts as non-zero.
                mblnHasDefaultPrice = ((String.IsNullOrWhiteSpace(mobjOrderEntry.SecurityInfo.defaultPrice) = False AndAlso IsNumeric(mobjOrderEntry.SecurityInfo.defaultPrice) AndAlso CDec(mobjOrderEntry.SecurityInfo.defaultPrice) <> 0))
                If mblnHasDefaultDQTY Then
                    txtDisclosedVolume.Text = mobjOrderEntry.SecurityInfo.defaultDQ
                End If
                If mblnHasDefaultQTY Then
                    txtVolume.Text = mobjOrderEntry.SecurityInfo.defaultQTY
                End If
                If mblnHasDefaultPrice Then
                    txtPrice.Text = mobjOrderEntry.SecurityInfo.defaultPrice
                End If
            End If

            If Not gblnIVRS_Configured Then
                If RETAIN_CLIENT = False Then
                    ' When the client is not retained, the back-office box is reset to the global
                    ' account prefix, or emptied when the prefix is blank or only spaces.
                    If gstrAccountPrefix.Trim().Length = 0 Then
                        ctlBackOfficeId.SetTxtBackOfficeId = ""
                    Else
                        ctlBackOfficeId.SetTxtBackOfficeId = gstrAccountPrefix
                    End If
                End If
                Dim lblnIsProClientCheckedChange As Boolean
                Dim lblnIsProClientNotChecked As Boolean
                ' Setting Checked to the value it already holds raises no CheckedChanged in
                ' Windows Forms. The flags record that case and call the handler directly, so the
                ' handler runs even when the state does not change.
                If pnlProClient.Enabled AndAlso gblnDefaultSettingOfProClientIfApplicable Then
                    If chkProClient.Checked Then
                        lblnIsProClientCheckedChange = True
                    End If
                    chkProClient.Checked = True
                    If lblnIsProClientCheckedChange Then
                        chkProClient_CheckedChanged(Nothing, Nothing)
                    End If
                Else
                    If chkProClient.Checked = False Then
                        lblnIsProClientNotChecked = True
                    End If
                    chkProClient.Checked = False
                    If lblnIsProClientNotChecked Then
                        chkProClient_CheckedChanged(Nothing, Nothing)
                    End If
                End If
            End If

            ' Runs after BuySellIndicator was copied from the passed order, so the colour matches
            ' the new side.
            SetBuySellIndicatorColor()
            If mobjBusinessLogic IsNot Nothing Then
                If mobjBusinessLogic.LoginDetails IsNot Nothing Then
                    ' NRI users are forced to delivery with the box locked. Other users who are
                    ' not administrators or employees and have no sub-users are forced to delivery
                    ' unless speculative, and can change the box only when speculative.
                    ' Administrators, employees and users with sub-users keep the global delivery
                    ' default set in SetRemainingControls.
                    If mobjBusinessLogic.LoginDetails.UserType = Constants.UserBean.USER_TYPE_NRI Then
                        chkDelivery.Checked = True
                        chkDelivery.Enabled = False
                    ElseIf mobjBusinessLogic.LoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso mobjBusinessLogic.LoginDetails.UserType <> Constants.UserBean.USER_TYPE_EMPLOYEE AndAlso mobjBusinessLogic.LoginDetails.HasSubUsers = False Then
                        If SpeculativeUser = False Then
                            chkDelivery.Checked = True
                        End If
                        chkDelivery.Enabled = SpeculativeUser
                    End If
                End If
            End If

        End Sub

        ''' <summary>
        ''' Clears disclosed volume, trigger price and reason and puts the order options back to
        ''' their defaults; price and volume are left to the caller. Each assignment is guarded by a
        ''' comparison, so an option already at its default is not reassigned.
        ''' </summary>
        Private Sub SetRemainingControls()
            txtDisclosedVolume.Text = ""
            txtTriggerPrice.Text = ""
            txtUserReason.Text = ""
            If cboBookType.Text <> Constants.General.ORDER_TYPE_RL Then
                cboBookType.Text = Constants.General.ORDER_TYPE_RL
            End If
            If chkImmediateOrCancel.Checked Then
                chkImmediateOrCancel.Checked = False
            End If
            If ChkBlockDeal.Checked Then
                ChkBlockDeal.Checked = False
            End If

            ' The global retention status wins when it holds non-blank text; otherwise the EOTODY
            ' constant is used.
            If gstrOrdRetentionStatus.Trim.Length > 0 Then
                If cboOrderRetentionStatus.Text <> gstrOrdRetentionStatus Then
                    cboOrderRetentionStatus.Text = gstrOrdRetentionStatus
                End If
            Else
                If cboOrderRetentionStatus.Text <> Constants.General.EOTODY Then
                    cboOrderRetentionStatus.Text = Constants.General.EOTODY
                End If
            End If

            If cboInstitutionalClient.Text <> Constants.General.CLIENT Then
                cboInstitutionalClient.Text = CLIENT_TYPE_OF_PREVIOUS_ORDER
            End If
            If CmbSegment.Text <> "" Then
                CmbSegment.Text = ""
            End If

            ' Applied unconditionally; setPriceNQty may override it afterwards by user type.
            chkDelivery.Checked = gblnDefaultSettingOfDelivery
        End Sub

        Public Property BusinessLogic() As Utilities.BusinessLogic
            Get
                Return mobjBusinessLogic
            End Get
            Set(ByVal value As Utilities.BusinessLogic)
                ' A Nothing value falls back to the global business logic object, so the getter
                ' then returns that global object rather than Nothing.
                If value Is Nothing Then
                    mobjBusinessLogic = gobjBusinessLogic
                Else
                    mobjBusinessLogic = value
                End If
                ' User id and the institutional default are read from the login details on each
                ' assignment. The order entry receives the object only if it already exists, so an
                ' entry created later through OrderInfo is not updated here.
                mlngUserId = mobjBusinessLogic.LoginDetails.UserId
                DefaultInstitutionalOrders = mobjBusinessLogic.LoginDetails.InstitutionalClient
                If mobjOrderEntry IsNot Nothing Then
                    mobjOrderEntry.BusinessLogic = mobjBusinessLogic
                End If
            End Set
        End Property
        Public Property OrderInfo() As CashOrderInfo
            Get
                Return mobjOrderEntry
            End Get
            Set(ByVal value As CashOrderInfo)
                ' The passed info is wrapped in a new CashOrderEntry rather than stored as is. The
                ' getter returns that wrapper, not the instance that was assigned.
                mobjOrderEntry = New CashOrderEntry(DirectCast(value, CashOrderInfo))
            End Set
        End Property


        ''' <summary>
        ''' Falls back to the global business logic when none was set, then lets the EMS fill the
        ''' exchange combo and removes four exchange entries from it. When no EMS is available, the
        ''' combo is left untouched.
        ''' </summary>
        Private Sub PopulateExchange()
            If mobjBusinessLogic Is Nothing Then
                mobjBusinessLogic = gobjBusinessLogic
            End If

            If mobjBusinessLogic IsNot Nothing AndAlso mobjBusinessLogic.EMS IsNot Nothing Then
                mobjBusinessLogic.EMS.FillExchangeCombo(cboExchange, False)

                If cboExchange.Items.Contains(gobjUtilityEMS.GetExchangeString(Constants.General.EX_NCDEX_VALUE)) Then
                    cboExchange.Items.Remove(gobjUtilityEMS.GetExchangeString(Constants.General.EX_NCDEX_VALUE))
                End If
                If cboExchange.Items.Contains(gobjUtilityEMS.GetExchangeString(Constants.General.EX_NMCE_VALUE)) Then
                    cboExchange.Items.Remove(gobjUtilityEMS.GetExchangeString(Constants.General.EX_NMCE_VALUE))
                End If
                If cboExchange.Items.Contains(gobjUtilityEMS.GetExchangeString(Constants.General.EX_MCX_VALUE)) Then
                    cboExchange.Items.Remove(gobjUtilityEMS.GetExchangeString(Constants.General.EX_MCX_VALUE))
                End If
                If cboExchange.Items.Contains(gobjUtilityEMS.GetExchangeString(Constants.General.EX_DGCX_VALUE)) Then
                    cboExchange.Items.Remove(gobjUtilityEMS.GetExchangeString(Constants.General.EX_DGCX_VALUE))
                End If
            End If
        End Sub

        ''' <summary>
        ''' The local-database flags choose the script source: the SQL script utility when either
        ''' flag is on, otherwise the in-memory script details. Both are looked up by exchange id,
        ''' token and market id. SecurityInfo is assigned even when the lookup yields Nothing, so a
        ''' failed lookup also clears any earlier security. The function returns True only after
        ''' Symbol is copied from the security.
        ''' </summary>
        Private Function PopulateOrderEntrObjWithStaticData() As Boolean
            Try
                Dim mobjSecurity As SecurityBase
                If gblnLDBAll Or gblnLDBSelf Then
                    mobjSecurity = gobjUtilitySQLScript.GetScript(gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange), mobjOrderEntry.Token, gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market))
                Else
                    mobjSecurity = gobjBusinessLogic.ScriptDetails.GetScript(gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange), mobjOrderEntry.Token, gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market))
                End If
                mobjOrderEntry.SecurityInfo = mobjSecurity
                If mobjOrderEntry.SecurityInfo Is Nothing Then
                    Return False
                Else
                    mobjOrderEntry.Symbol = mobjOrderEntry.SecurityInfo.Symbol
                End If
            Catch ex As Exception
                ' Any exception is swallowed and reported only as False. If the lookup itself
                ' threw, SecurityInfo keeps its earlier value.
                Return False
            End Try
            Return True
        End Function
        ''' <summary>
        ''' With pbnUpdateOnlyPrcNQty False, the combos, retention list and back-office control are
        ''' rebuilt, and SetValuesToControl pushes the order into the form. With it True, nothing is
        ''' rebuilt; only when IVRS is configured is the back-office id forced to the IVRS login and
        ''' locked.
        ''' </summary>
        Private Sub PopulateControls(ByVal pblnAddOrderEntry As Boolean, Optional ByVal pbnUpdateOnlyPrcNQty As Boolean = False)
            If Not pbnUpdateOnlyPrcNQty Then
                PopulateExchange()
                FillBookType()
                FillEOD(cboOrderRetentionStatus)
                If (mobjBusinessLogic IsNot Nothing) AndAlso (mobjBusinessLogic.LoginDetails IsNot Nothing) Then
                    ctlBackOfficeId.LoginDetails = mobjBusinessLogic.LoginDetails
                    If LoginBackOfficeIdControl.BackOffice.IS_DMA AndAlso mobjBusinessLogic.LoginDetails.DMA_Brokers IsNot Nothing AndAlso mobjBusinessLogic.LoginDetails.DMA_Brokers.Length > 0 Then
                        ' Brokers are added only while the combo is empty, so repeated calls do
                        ' not duplicate them; later calls just clear the selection.
                        If cboDMABrokers.Items.Count = 0 Then
                            cboDMABrokers.Items.AddRange(mobjBusinessLogic.LoginDetails.DMA_Brokers)
                        Else
                            cboDMABrokers.SelectedIndex = -1
                        End If
                    End If
                End If
                SetValuesToControl(pblnAddOrderEntry)

                ' Bulk orders lock the exchange combo so the exchange cannot be changed in the
                ' form.
                If mobjOrderEntry.UsedForBulkOrders = True Then
                    cboExchange.Enabled = False
                End If
            ElseIf gblnIVRS_Configured Then
                ctlBackOfficeId.SetTxtBackOfficeId = IVRS_UserLoginId
                ctlBackOfficeId.Enabled = False
            End If
        End Sub

        ''' <summary>
        ''' Add and Arbitrage are both handled as an add, and the mode is rewritten to Add. Edit
        ''' refreshes only the fields an existing order may change and leaves exchange, symbol and
        ''' series as they were. Any other mode copies nothing except the segment.
        ''' </summary>
        Private Sub SetValuesFromControl()
            If (mobjOrderEntry.Mode = MODES.Add) OrElse mobjOrderEntry.Mode = MODES.Arbitrage Then

                mobjOrderEntry.Mode = MODES.Add
                mobjOrderEntry.Exchange = cboExchange.Text
                ' ZALVITRO symbols come from one box and all other exchanges from the NSE box.
                If mobjOrderEntry.Exchange = Constants.General.EX_ZALVITRO Then
                    mobjOrderEntry.Symbol = txtSymbol.Text.Trim()
                Else
                    mobjOrderEntry.Symbol = txtSymbolNse.Text.Trim()
                End If
                mobjOrderEntry.Series = txtSeries.Text.Trim()
                mobjOrderEntry.Volume = txtVolume.Text.Trim()
                mobjOrderEntry.DisclosedVolume = txtDisclosedVolume.Text.Trim()
                mobjOrderEntry.Price = txtPrice.Text.Trim()
                mobjOrderEntry.TriggerPrice = txtTriggerPrice.Text.Trim()
                ' LTP hash keys use "-" where the order key uses "^", so a key "a^b^c" is looked
                ' up as "a-b-c". When the hash is missing or lacks the key, LTP keeps its previous
                ' value.
                If LDB.CurrentMarketByPrice.mobjLTPDataHash IsNot Nothing AndAlso LDB.CurrentMarketByPrice.mobjLTPDataHash.ContainsKey(mobjOrderEntry.Key.Replace("^", "-")) Then
                    mobjOrderEntry.LTP = LDB.CurrentMarketByPrice.mobjLTPDataHash(mobjOrderEntry.Key.Replace("^", "-")).LTP
                End If

                ' If the sub-user detail text equals what was typed, the selected sub-user's
                ' back-office id is used; otherwise the typed text is sent as the id.
                If ctlBackOfficeId.SubUserDetail = ctlBackOfficeId.MyTextData Then
                    mobjOrderEntry.BackOfficeId = ctlBackOfficeId.SubUserBackOfficeId
                Else
                    mobjOrderEntry.BackOfficeId = ctlBackOfficeId.MyTextData
                End If
                mobjOrderEntry.ProClientIndicator = chkProClient.Checked
                mobjOrderEntry.OrderRetentionStatus = cboOrderRetentionStatus.Text
                mobjOrderEntry.InstitutionalClient = cboInstitutionalClient.Text
                mobjOrderEntry.ParticipantCode = txtParticipantCode.Text.Trim()
                mobjOrderEntry.Delivery = chkDelivery.Checked
                mobjOrderEntry.ActualApproverId = CStr(mlngUserId)
                ' Volume remaining is blanked, and disclosed volume remaining starts equal to the
                ' disclosed volume.
                mobjOrderEntry.VolumeRemaining = ""
                mobjOrderEntry.DisclosedVolumeRemaining = txtDisclosedVolume.Text.Trim()
                mobjOrderEntry.UserId = ctlBackOfficeId.SubSelectedUserID.ToString()
                mobjOrderEntry.AdminUsId = gobjUtilityLoginDetails.UserId.ToString()
                mobjOrderEntry.BatchOrder = False

                ' Block deal is set only when the box is checked and its panel is visible; a
                ' checked box on a hidden panel counts as no block deal.
                If ChkBlockDeal.Checked Then
                    If pnlBlockDeal.Visible Then
                        mobjOrderEntry.BlockDeal = True
                    Else
                        mobjOrderEntry.BlockDeal = False
                    End If
                Else
                    mobjOrderEntry.BlockDeal = False
                End If

                mobjOrderEntry.Reason = txtUserReason.Text.Trim()
                mobjOrderEntry.ImmediateOrCancel = chkImmediateOrCancel.Checked
                mobjOrderEntry.OrderType = cboBookType.Text.Trim()
                mobjOrderEntry.BookType = cboBookType.Text.Trim()
            ElseIf mobjOrderEntry.Mode = MODES.Edit Then
                mobjOrderEntry.Volume = txtVolume.Text.Trim()
                mobjOrderEntry.DisclosedVolume = txtDisclosedVolume.Text.Trim()
                mobjOrderEntry.Price = txtPrice.Text.Trim()
                mobjOrderEntry.TriggerPrice = txtTriggerPrice.Text.Trim()
                If LDB.CurrentMarketByPrice.mobjLTPDataHash IsNot Nothing AndAlso LDB.CurrentMarketByPrice.mobjLTPDataHash.ContainsKey(mobjOrderEntry.Key.Replace("^", "-")) Then
                    mobjOrderEntry.LTP = LDB.CurrentMarketByPrice.mobjLTPDataHash(mobjOrderEntry.Key.Replace("^", "-")).LTP
                End If
                ' Edit always takes the sub-user's back-office id, without the typed-text
                ' comparison made for a new order.
                mobjOrderEntry.BackOfficeId = ctlBackOfficeId.SubUserBackOfficeId
                mobjOrderEntry.ProClientIndicator = chkProClient.Checked
                mobjOrderEntry.OrderRetentionStatus = cboOrderRetentionStatus.Text
                mobjOrderEntry.InstitutionalClient = cboInstitutionalClient.Text
                mobjOrderEntry.ParticipantCode = txtParticipantCode.Text.Trim()
                mobjOrderEntry.Delivery = chkDelivery.Checked

                If ChkBlockDeal.Checked Then
                    If pnlBlockDeal.Visible Then
                        mobjOrderEntry.BlockDeal = True
                    Else
                        mobjOrderEntry.BlockDeal = False
                    End If
                Else
                    mobjOrderEntry.BlockDeal = False
                End If
                ' The security is looked up only if missing, here by exchange id, market id,
                ' symbol and series instead of token. It goes through the same local-database
                ' switch as PopulateOrderEntrObjWithStaticData, but the ids come from this
                ' instance's EMS rather than the global utility.
                If mobjOrderEntry.SecurityInfo Is Nothing Then
                    Dim mobjSecurity As SecurityBase
                    If (gblnLDBAll Or gblnLDBSelf) Then
                        mobjSecurity = gobjUtilitySQLScript.GetScript(mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange), mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market), mobjOrderEntry.Symbol, mobjOrderEntry.Series)
                    Else
                        mobjSecurity = mobjBusinessLogic.ScriptDetails.GetScript(mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange), mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market), mobjOrderEntry.Symbol, mobjOrderEntry.Series)
                    End If
                    mobjOrderEntry.SecurityInfo = mobjSecurity
                End If
                mobjOrderEntry.ImmediateOrCancel = chkImmediateOrCancel.Checked
                mobjOrderEntry.OrderType = cboBookType.Text.Trim()
                mobjOrderEntry.BookType = cboBookType.Text.Trim()
            End If
            ' The segment is copied in every mode, but only when its combo is visible; a hidden
            ' combo leaves the previous segment value.
            If CmbSegment.Visible Then
                mobjOrderEntry.SegmentValue = CmbSegment.SelectedValue
            End If
        End Sub

    End Class
End Namespace
