' Sets up the cash buy/sell order panel and fills it with data. AddOrder and AddArbitrageOrder set
' the mode on the caller's CashOrderInfo, wrap it in a new CashOrderEntry stored in
' mobjOrderEntry, wire its OrderSent event, enable the inputs and then call PopulateControls.
' SetValuesToControl copies the order into the controls and then applies defaults in layers,
' chosen by exchange, mode, user type and per-security settings. Later assignments win. For
' ZALVITRO regular-lot orders at market price, the trigger field becomes a protection percentage,
' and HandlePriceChangeForProtectionPrice keeps it in step as the price text changes.
#Region "Imports"

Imports AxSHDocVw
Imports DotNetUI.UI
Imports GUI
Imports LoginBackOfficeIdControl.BackOffice
Imports Utilities.Structures.BackOffice
Imports Utilities.bytes
Imports Constants
Imports Utilities
Imports Utilities.Structures
Imports SocketConnection
Imports Utilities.Structures.BoardLotMasterMessageLayout
Imports Utilities.Structures.ClientMessageLayout

#End Region

Namespace OrderEntry
Partial Public Class BuySellCashControl
    Inherits BuySellControlBase


#Region "Private Functions"
    ''' <summary>
    ''' Reads mobjOrderEntry without a null check, so an order must be set first. The parameter only
    ''' decides whether DEFAULT_EXCHANGE may replace the order's exchange. Every other step depends
    ''' on mode, exchange and settings. Order matters throughout, because each later assignment
    ''' overwrites an earlier one.
    ''' </summary>
    Private Sub SetValuesToControl(ByVal pblnAddOrderEntry As Boolean)
        '*********************************************************************************
        'Purpose :  Display the request of OrderEntry In ExplorerBar

        'Input   :  OrderEntry
        'Return  :

        'Modification History
        '*********************************************************************************
        If (mobjOrderEntry.Exchange = Constants.General.EX_ZALVITRO) Then
            ' The symbol goes to one of two text boxes, chosen by exact string equality of the
            ' order's exchange with EX_ZALVITRO.
            txtSymbol.Text = mobjOrderEntry.Symbol
        Else
            txtSymbolNse.Text = mobjOrderEntry.Symbol
        End If

        txtSeries.Text = mobjOrderEntry.Series
        txtVolume.Text = mobjOrderEntry.Volume
        txtPrice.Text = mobjOrderEntry.Price
        cboExchange.Text = mobjOrderEntry.Exchange
        If pblnAddOrderEntry Then
            If ALWAYS_USE_DEFAULT_EXCHANGE Then
                If DEFAULT_EXCHANGE.Length > 0 Then
                    ' The override needs all three conditions: adding, ALWAYS_USE_DEFAULT_EXCHANGE
                    ' set, and a non-empty default. An empty default keeps the order's exchange.
                    cboExchange.Text = DEFAULT_EXCHANGE
                End If
            End If
        End If

        cboOrderRetentionStatus.Text = mobjOrderEntry.OrderRetentionStatus
        ' The ZALVITRO fallback to EOSESS applies only when the order's retention status is not in the
        ' list.
        If cboOrderRetentionStatus.SelectedIndex = -1 Then
            If cboOrderRetentionStatus.Items.Count > 0 Then
                If Not mobjBusinessLogic Is Nothing AndAlso _
                  Not mobjBusinessLogic.EMS Is Nothing Then
                    ' The exchange id comes from the displayed exchange, which may be
                    ' DEFAULT_EXCHANGE rather than the order's own exchange. Without business
                    ' logic or EMS, the combo stays unmatched.
                    If mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = EX_ZALVITRO_VALUE Then
                        cboOrderRetentionStatus.Text = EOSESS
                    End If
                End If
            End If
        End If


        txtDisclosedVolume.Text = mobjOrderEntry.DisclosedVolume

        ' Clears the back-office control before one of the sources below fills it.
        ctlBackOfficeId.ResetText()

        ' Back-office id precedence without IVRS: the account prefix for Add mode when it is
        ' non-empty, otherwise the order's id. After that, under RETAIN_CLIENT, a non-empty
        ' previous-order id overrides both in Add or Arbitrage mode. Example: Add mode with both a
        ' prefix and a previous id shows the previous id. With IVRS, the IVRS login id is always
        ' used and retain-client is skipped.
        If gblnIVRS_Configured = False Then
            If mobjOrderEntry.Mode = MODES.Add AndAlso gstrAccountPrefix.Trim.Length > 0 Then
                ctlBackOfficeId.SetTxtBackOfficeId = gstrAccountPrefix
            Else
                ctlBackOfficeId.SetTxtBackOfficeId = mobjOrderEntry.BackOfficeId
            End If
            If RETAIN_CLIENT Then
                If mobjOrderEntry.Mode = MODES.Add _
                    OrElse mobjOrderEntry.Mode = MODES.Arbitrage _
                    Then
                    If BACKOFFICE_ID_OF_PREVIOUS_ORDER.Trim.Length > 0 Then
                        ctlBackOfficeId.SetTxtBackOfficeId = BACKOFFICE_ID_OF_PREVIOUS_ORDER
                        SetParticipantCodeOnBackOfficeIDChanged()
                    End If
                    ' The box is ticked for Add or Arbitrage under RETAIN_CLIENT even when there
                    ' is no previous id to restore.
                    chkRetainClient.Checked = True
                End If
            End If
        Else
            ctlBackOfficeId.SetTxtBackOfficeId = IVRS_UserLoginId
        End If

        txtParticipantCode.Text = mobjOrderEntry.ParticipantCode

        Call SetBuySellIndicatorColor()

        ' Delivery is resolved in layers. It starts from the order, and every mode except Edit
        ' then takes the global default. NRI users are then forced to true and locked. Non-admin,
        ' non-employee users without sub-users are forced to true and locked unless
        ' SpeculativeUser holds, in which case the value stays and remains editable. Admins,
        ' employees and users with sub-users keep the earlier value.
        chkDelivery.Checked = mobjOrderEntry.Delivery
        If mobjOrderEntry.Mode <> MODES.Edit Then
            chkDelivery.Checked = gblnDefaultSettingOfDelivery
        End If

        If Not mobjBusinessLogic Is Nothing Then
            If Not mobjBusinessLogic.LoginDetails Is Nothing AndAlso _
               mobjBusinessLogic.LoginDetails.UserType = UserBean.USER_TYPE_NRI Then
                'Coded for NRI Client since always Delivery is true for NRI User.
                chkDelivery.Checked = True
                chkDelivery.Enabled = False
            ElseIf Not mobjBusinessLogic.LoginDetails Is Nothing AndAlso _
                mobjBusinessLogic.LoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR AndAlso _
                mobjBusinessLogic.LoginDetails.UserType <> UserBean.USER_TYPE_EMPLOYEE AndAlso _
                Not mobjBusinessLogic.LoginDetails.HasSubUsers Then
                'SET DELIVERY FROM GLOBAL PROPERTY VARIABLE IF APPLICABLE
                If Not SpeculativeUser Then
                    chkDelivery.Checked = True
                End If
                chkDelivery.Enabled = SpeculativeUser
            End If

        End If

        chkImmediateOrCancel.Checked = mobjOrderEntry.ImmediateOrCancel

        ChkBlockDeal.Checked = mobjOrderEntry.BlockDeal

        ' Setting Text selects a matching item. A SelectedIndex of -1 means no match, and then
        ' regular lot is used, but only if the list has items.
        cboBookType.Text = mobjOrderEntry.BookType
        If cboBookType.SelectedIndex = -1 Then
            If cboBookType.Items.Count > 0 Then
                cboBookType.Text = ORDER_TYPE_RL
            End If
        End If
        ' Trigger handling uses the order's exchange, not the combo text. Outside ZALVITRO, an
        ' empty or regular-lot book clears and disables the trigger, and any other book type loads
        ' the order's trigger price.
        If gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) <> EX_ZALVITRO_VALUE Then
            If cboBookType.Text.Trim.Length = 0 OrElse cboBookType.Text = ORDER_TYPE_RL Then
                txtTriggerPrice.Text = ""
                txtTriggerPrice.Enabled = False
            Else
                txtTriggerPrice.Text = mobjOrderEntry.TriggerPrice
                txtTriggerPrice.Enabled = True
            End If
        Else
            ' For a ZALVITRO regular-lot order at market price, the trigger field becomes a protection
            ' percentage. Market price means "0", "0.00", empty, or "/". A numeric, non-zero
            ' per-security default wins over the global default.
            If cboBookType.Text.Trim.Length = 0 OrElse cboBookType.Text = ORDER_TYPE_RL Then
                txtTriggerPrice.Text = ""
                ' The comparisons are exact, except that "/" is trimmed: "0.000" or " 0" do not
                ' count as market here. Example: price "0" shows "Prot %" and fills the global
                ' default, then any non-zero numeric per-security default. Price "101.5" shows
                ' "Trg Prc" and leaves the trigger empty and disabled.
                If txtPrice.Text = "0" OrElse txtPrice.Text = "0.00" OrElse txtPrice.Text = "" OrElse txtPrice.Text.Trim = "/" Then
                    lblTriggerPrice.Text = "Prot %"
                    txtTriggerPrice.Enabled = True
                    'For ZALVITRO, if default protection percentage setting is available set the same
                    If gblnUseDefaultProtectionPercentage Then
                        txtTriggerPrice.Text = glngDefaultProtectionPercentage
                    End If
                    If Not mobjOrderEntry.SecurityInfo Is Nothing Then
                        If Not String.IsNullOrWhiteSpace(mobjOrderEntry.SecurityInfo.defaultProtPer) _
                           AndAlso IsNumeric(mobjOrderEntry.SecurityInfo.defaultProtPer) _
                           AndAlso CDec(mobjOrderEntry.SecurityInfo.defaultProtPer) <> 0 Then
                            txtTriggerPrice.Text = mobjOrderEntry.SecurityInfo.defaultProtPer
                        End If
                    End If
                Else
                    lblTriggerPrice.Text = "Trg Prc"
                    txtTriggerPrice.Enabled = False
                End If
            Else
                txtTriggerPrice.Text = mobjOrderEntry.TriggerPrice
                txtTriggerPrice.Enabled = True
                ' When editing a ZALVITRO order with a non-regular-lot book, the book type is
                ' locked so the edit keeps it.
                If mobjOrderEntry.Mode = MODES.Edit AndAlso gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_ZALVITRO_VALUE Then
                    cboBookType.Enabled = False
                End If
            End If

        End If

        ' Colors are compared by Name, and the fore color is set to white only when the names
        ' differ.
        If Color.White.Name <> Me.ForeColor.Name Then
            Me.ForeColor = Color.White
        End If

        SetInstitutionalOrderList()

        'Segment Values retrieved from LGIN table
        FillSegmentValues()

        ' DMA hides the pro-client panel and shows the broker panel except in Edit mode. Non-DMA
        ' shows the pro-client panel with the order's indicator and hides the broker panel.
        If IS_DMA Then
            pnlProClient.Visible = False
            If mobjOrderEntry.Mode = MODES.Edit Then
                pnlDMA_Brokers.Visible = False
            Else
                pnlDMA_Brokers.Visible = True
            End If
        Else
            chkProClient.Checked = mobjOrderEntry.ProClientIndicator
            pnlProClient.Visible = True
            pnlDMA_Brokers.Visible = False
        End If
        If mobjOrderEntry.Mode = MODES.Edit Then
            txtVolume.Focus()
            ' Runs after FillSegmentValues selected the first item, so an edited order gets its
            ' own segment back. This can again trigger the delivery rules in the segment handler.
            CmbSegment.SelectedValue = mobjOrderEntry.SegmentValue
            cboInstitutionalClient.Text = mobjOrderEntry.InstitutionalClient

            If gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_ZALVITRO_VALUE Then
                cboBookType.Enabled = False
            End If

        Else

            ' This branch covers every mode but Edit: Add, Arbitrage and any other mode.
            If Not IS_DMA Then
                cboInstitutionalClient.Text = CLIENT_TYPE_OF_PREVIOUS_ORDER
            End If
            ' The symbol is selected through the text: the designer's blank items hold no symbol,
            ' and Mono clears the text when SelectedItem is set to an item the list doesn't hold.
            If (mobjOrderEntry.Exchange = Constants.General.EX_ZALVITRO) Then
                txtSymbol.Text = mobjOrderEntry.Symbol
            Else
                txtSymbolNse.Text = mobjOrderEntry.Symbol
            End If
            ' An empty order (no security yet) takes the global defaults, as does a security
            ' whose IsDefaultOrdSettings is False. Otherwise each per-security default applies
            ' only if it is numeric and non-zero.
            If mobjOrderEntry.SecurityInfo Is Nothing OrElse mobjOrderEntry.SecurityInfo.IsDefaultOrdSettings = False Then
                ' Global defaults apply in this order: disclosed quantity, price, quantity, then
                ' DQ percent. The percent step runs last and reads the volume just set, so it
                ' overrides the fixed DQ default.
                If gblnUseDefaultDQ Then
                    txtDisclosedVolume.Text = glngDefaultDisclosedQuantity
                End If


                If gblnUseDefaultPrice Then
                    txtPrice.Text = glngDefaultPrice
                End If
                If gblnUseDefaultQuantity Then
                    txtVolume.Text = glngDefaultQuantity
                End If
                If gblnUseDefaultDQPercent Then
                    If IsNumeric(txtVolume.Text.Trim) AndAlso CLng(txtVolume.Text.Trim) > 0 Then
                        Dim lngQty As Long = CLng(txtVolume.Text.Trim)
                        ' Rounds up. Example: quantity 150 at 10 percent gives 15, and quantity
                        ' 155 gives 15.5, which rounds up to 16. A non-numeric or zero quantity
                        ' skips this step.
                        txtDisclosedVolume.Text = Math.Ceiling((lngQty * glngDQPercentage) / 100)
                    End If
                End If
            Else
                ' Each per-security default applies on its own, only when numeric and non-zero.
                ' CInt rounds fractions, and a value beyond Int32 range makes it throw an
                ' OverflowException.
                If Not String.IsNullOrWhiteSpace(mobjOrderEntry.SecurityInfo.defaultDQ) _
                           AndAlso IsNumeric(mobjOrderEntry.SecurityInfo.defaultDQ) _
                           AndAlso CInt(mobjOrderEntry.SecurityInfo.defaultDQ) <> 0 Then
                    txtDisclosedVolume.Text = mobjOrderEntry.SecurityInfo.defaultDQ
                End If
                If Not String.IsNullOrWhiteSpace(mobjOrderEntry.SecurityInfo.defaultQTY) _
                           AndAlso IsNumeric(mobjOrderEntry.SecurityInfo.defaultQTY) _
                           AndAlso CInt(mobjOrderEntry.SecurityInfo.defaultQTY) <> 0 Then
                    txtVolume.Text = mobjOrderEntry.SecurityInfo.defaultQTY
                End If
                If Not String.IsNullOrWhiteSpace(mobjOrderEntry.SecurityInfo.defaultPrice) _
                           AndAlso IsNumeric(mobjOrderEntry.SecurityInfo.defaultPrice) _
                           AndAlso CDec(mobjOrderEntry.SecurityInfo.defaultPrice) <> 0 Then
                    txtPrice.Text = mobjOrderEntry.SecurityInfo.defaultPrice
                End If
            End If

            'SET PRO/Self/EBP/TRUST CLIENT FROM PROPERTY VARIABLE IF APPLICATONALBE
            If gblnIVRS_Configured = False AndAlso pnlProClient.Enabled AndAlso gblnDefaultSettingOfProClientIfApplicable Then
                chkProClient.Checked = True
            End If


            If gstrOrdRetentionStatus.Trim.Length > 0 Then
                ' A non-empty global retention status replaces both the order's value and the
                ' ZALVITRO EOSESS fallback chosen earlier.
                cboOrderRetentionStatus.Text = gstrOrdRetentionStatus
            End If

        End If

    End Sub
#End Region
#Region "CmbSegment"
    ''' <summary>
    ''' Parses SEGMENT_VALUES as "~"-separated entries of the form "value|display". For example,
    ''' "A|Alpha~B|Beta" gives two items. The list is built only while the combo is empty, so it is
    ''' built once and then kept. Every call still reselects the first item. A blank setting hides
    ''' the panel. Any exception, such as an entry without "|", is swallowed, and in that case
    ''' nothing is bound.
    ''' </summary>
    Private Sub FillSegmentValues()
        Try
            Dim clsSegment As ClsSegment
            If SEGMENT_VALUES.Trim <> "" Then
                pnlSegment.Visible = True
                If CmbSegment.Items.Count = 0 Then
                    ' The list is already empty here.
                    CmbSegment.Items.Clear()
                    Dim InstruLst() As String = SEGMENT_VALUES.Split("~"c)
                    Dim hashStatus As New Hashtable
                    Dim ArList As New ArrayList
                    Dim ItemSeg As String
                    For Each ItemSeg In InstruLst
                        'Purpose :  Fill the CmbSegment from Table LGIN
                        '        :  And  Trimming the Instrument values
                        If ItemSeg.Trim <> "" Then
                            clsSegment = New ClsSegment
                            clsSegment.mstrDisplay = ItemSeg.Split("|"c)(1)
                            clsSegment.ItemValue = ItemSeg.Split("|"c)(0)
                            ArList.Add(clsSegment)
                            clsSegment = Nothing
                        End If
                    Next
                    ' Binding is by the member names mstrDisplay and ItemValue of ClsSegment, so
                    ' renaming either breaks the display or SelectedValue.
                    CmbSegment.DisplayMember = "mstrDisplay"
                    CmbSegment.ValueMember = "ItemValue"
                    CmbSegment.DataSource = ArList
                End If
                If CmbSegment.Items.Count > 0 Then
                    CmbSegment.SelectedIndex = 0
                End If
            Else
                pnlSegment.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Skipped when the current call stack text contains "frmUserStocks", so segment changes driven
    ''' from there leave delivery alone. Segment values 1 and 9 untick delivery and leave it
    ''' editable. Any other value ticks it and locks it.
    ''' </summary>
    Private Sub CmbSegment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbSegment.SelectedIndexChanged
        '*********************************************************************************
        'Purpose :  Changed the Index  of  CmbSegment

        'Input   :  sender , e
        'Return  :

        'Modification History
        '*********************************************************************************
        Dim stckTrace As New StackTrace
        If stckTrace.ToString.IndexOf("frmUserStocks") = -1 Then
            If CmbSegment.SelectedValue = 1 OrElse CmbSegment.SelectedValue = 9 Then
                chkDelivery.Checked = False
                chkDelivery.Enabled = True
            Else
                chkDelivery.Checked = True
                chkDelivery.Enabled = False
            End If


        End If
        ' Releases the captured stack trace once the check is done.
        stckTrace = Nothing
    End Sub
#End Region

#Region "Events & Event Handlers"
    ''' <summary>
    ''' mblnLoadingComplete stays False while fields are blanked, so code that reads the flag can
    ''' tell these changes from user edits. Book type, segment, block deal and back-office id are
    ''' not cleared here. Delivery goes back to the global default.
    ''' </summary>
    Private Sub ClearControls()
        mblnLoadingComplete = False
        cboExchange.Text = ""
        txtSymbol.Text = ""
        txtSymbolNse.Text = ""
        txtSeries.Text = ""
        txtVolume.Text = ""
        txtPrice.Text = ""
        chkProClient.Checked = False
        cboOrderRetentionStatus.Text = ""
        cboInstitutionalClient.Text = ""
        txtDisclosedVolume.Text = ""
        txtTriggerPrice.Text = ""
        txtParticipantCode.Text = ""

        If gblnDefaultSettingOfDelivery = True Then
            chkDelivery.Checked = True
        Else
            chkDelivery.Checked = False
        End If
        ' Empties the save button's caption.
        btnSaveOrder.Text = ""
        chkImmediateOrCancel.Checked = False
        mblnLoadingComplete = True
        txtUserReason.Text = ""

    End Sub

    ''' <summary>
    ''' A Nothing argument skips the body and returns the default False, leaving pstrErrorMessage
    ''' unchanged. The mode is forced to Add on the caller's own object. With pblnPrcNQty True, the
    ''' current field values survive because ClearControls is skipped. Any exception returns False
    ''' with its message.
    ''' </summary>
    Public Function AddOrder(ByVal pobjCashOrderInfo As CashOrderInfo, ByRef pstrErrorMessage As String, Optional ByVal pblnPrcNQty As Boolean = False) As Boolean
        '*********************************************************************************
        'Purpose :  Set OrderEntryInfo object to the CashOrderEntry and Populating the Controls

        'Input   :  CashOrderInfo , ByRef pstrErrorMessage
        'Return  :  Boolean

        'Modification History
        '*********************************************************************************
        Try
            If Not pobjCashOrderInfo Is Nothing Then

                If gstrAccountPrefix.Trim.Length > 0 Then
                    ' Only ever switched on here. An empty prefix leaves the earlier display
                    ' setting as it was.
                    ctlBackOfficeId.ShowAccountPrefix = True
                End If
                lblConfirm.Visible = False
                pobjCashOrderInfo.Mode = MODES.Add

                If pblnPrcNQty = False Then
                    ClearControls()
                End If
                mlbnOrderEntered = False
                mobjOrderEntry = New CashOrderEntry(pobjCashOrderInfo)
                ' Removing before adding leaves at most one OrderSentToServer subscription on the
                ' new entry.
                RemoveHandler mobjOrderEntry.OrderSent, AddressOf OrderSentToServer
                AddHandler mobjOrderEntry.OrderSent, AddressOf OrderSentToServer
                mobjOrderEntry.BusinessLogic = mobjBusinessLogic
                ' Accessed through the class name, so the value is shared by every CashOrderEntry,
                ' and the last control to add an order sets it.
                CashOrderEntry.CONTROL_ON_ORDER_ENTRY = CONTROL_ON_ORDER_ENTRY
                EnableDisableControls(True)
                PopulateControls(True, pblnPrcNQty)

                Return True
            End If
        Catch ex As Exception
            pstrErrorMessage = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same flow as AddOrder, with three differences: the mode is Arbitrage, the fields are always
    ''' cleared, and the account prefix display is not touched. Nothing input returns False without
    ''' a message.
    ''' </summary>
    Public Function AddArbitrageOrder(ByVal pobjCashOrderInfo As CashOrderInfo, ByRef pstrErrorMessage As String) As Boolean
        '*********************************************************************************
        'Purpose :  Set Order_Entry_Info object to the OrderEntry and Populating the Controls

        'Input   :  CashOrderInfo , ByRef pstrErrorMessage
        'Return  :  Boolean

        'Modification History
        '*********************************************************************************
        Try
            If Not pobjCashOrderInfo Is Nothing Then
                lblConfirm.Visible = False
                pobjCashOrderInfo.Mode = MODES.Arbitrage
                Call ClearControls()
                mlbnOrderEntered = False

                mobjOrderEntry = New CashOrderEntry(pobjCashOrderInfo)
                mobjOrderEntry.BusinessLogic = mobjBusinessLogic
                CashOrderEntry.CONTROL_ON_ORDER_ENTRY = CONTROL_ON_ORDER_ENTRY
                RemoveHandler mobjOrderEntry.OrderSent, AddressOf OrderSentToServer
                AddHandler mobjOrderEntry.OrderSent, AddressOf OrderSentToServer
                ' EnableDisableControls(True) enables chkDelivery and cboBookType. Calling it
                ' before PopulateControls keeps anything that PopulateControls disables disabled.
                ' AddOrder calls it in the same order.
                EnableDisableControls(True)
                PopulateControls(True, False)
                Return True
            End If
        Catch ex As Exception
            pstrErrorMessage = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Locks only the fields that pick the security, leaving quantity, price and the other inputs
    ''' as they are.
    ''' </summary>
    Private Sub DisabledScripChangingControls()
        cboExchange.Enabled = False
        txtSymbol.Enabled = False
        txtSymbolNse.Enabled = False
        txtSeries.Enabled = False
    End Sub
    ''' <summary>
    ''' Reads ISSOR through AppSettingsReader, which throws if the key is missing or not convertible
    ''' to Boolean. The retention list is filled only while no order exists. Each Remove/Add pair
    ''' keeps handlers single even if Load runs again.
    ''' </summary>
    Private Sub BuySellCashControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mblnLoadingComplete = False
        Dim objPrice As New System.Configuration.AppSettingsReader
        gblnIsSOROrder = objPrice.GetValue("ISSOR", GetType(Boolean))
        chkIsSOR.Checked = False
        If gblnIsSOROrder = True Then
            pnlISSOR.Visible = True
        Else
            pnlISSOR.Visible = False
        End If
        If mobjOrderEntry Is Nothing Then
            FillEOD(cboOrderRetentionStatus)
        End If
        txtSeries.CharacterCasing = CharacterCasing.Upper
        RemoveHandler txtVolume.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtVolume.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtDisclosedVolume.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDisclosedVolume.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtTriggerPrice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtTriggerPrice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtPrice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtPrice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

        RemoveHandler txtPrice.TextChanged, AddressOf HandlePriceChangeForProtectionPrice
        AddHandler txtPrice.TextChanged, AddressOf HandlePriceChangeForProtectionPrice

        RemoveHandler IVRS_UserChanged, AddressOf IVRSUserChanged
        AddHandler IVRS_UserChanged, AddressOf IVRSUserChanged

        ' Hooks key handling on every child control before the properties are mapped.
        SetKeyDownControl(Me.Controls)

        MapControlToProperties()
        ctlBackOfficeId.IS_INOrderEntryPanel = True
        ' The timestamp starts when the control loads, not when an order is entered.
        mobjLastOrderTimeStamp.Start()
        mblnLoadingComplete = True
    End Sub
    Private Sub SetFocusOnPrice()
        txtPrice.SelectAll()
    End Sub
    Private Sub SetFocusOnQty()
        txtVolume.SelectAll()

    End Sub
    ''' <summary>
    ''' Under RETAIN_CLIENT, with a previous id outside Edit, the account prefix wins over the
    ''' previous id. This is the reverse of SetValuesToControl, where the previous id overrides the
    ''' prefix. This path reads mobjOrderEntry, so an order must already be set.
    ''' </summary>
    Public Sub setFocusOnControl()
        '*********************************************************************************
        'Purpose :  Set Focus On Control

        'Input   :
        'Return  :

        'Modification History
        'Setting focus to BackOfficeId
        '*********************************************************************************

        If gblnIVRS_Configured = False Then
            chkRetainClient.Visible = RETAIN_CLIENT
            If (RETAIN_CLIENT) Then
                If BACKOFFICE_ID_OF_PREVIOUS_ORDER.Trim.Length > 0 AndAlso _
                   mobjOrderEntry.Mode <> MODES.Edit Then
                    If gstrAccountPrefix.Length > 0 Then
                        ctlBackOfficeId.SetTxtBackOfficeId = gstrAccountPrefix
                    Else
                        chkRetainClient.Checked = True
                        ctlBackOfficeId.SetTxtBackOfficeId = BACKOFFICE_ID_OF_PREVIOUS_ORDER
                        SetParticipantCodeOnBackOfficeIDChanged()
                    End If
                End If
            End If
        End If

        ' The target is matched without regard to case or spaces. Any other setting leaves focus
        ' where it is.
        If gstrSetFocusOnControl.Trim.ToUpper = "Quantity".Trim.ToUpper Then
            txtVolume.Focus()
        ElseIf gstrSetFocusOnControl.Trim.ToUpper = "Price".Trim.ToUpper Then
            txtPrice.Focus()
        ElseIf gstrSetFocusOnControl.Trim.ToUpper = "LoginId".Trim.ToUpper Then
            ctlBackOfficeId.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Uses the combo's exchange. On ZALVITRO with a book other than SL or OCO, a market price
    ''' shows "Prot %" and enables the field except when editing, keeping its text. Any other price
    ''' clears and disables it. OCO shows "Stp Prc". SL changes nothing. Here any all-whitespace
    ''' price counts as market, unlike SetValuesToControl.
    ''' </summary>
    Private Sub HandlePriceChangeForProtectionPrice(ByVal sender As Object, ByVal e As System.EventArgs)

        If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_ZALVITRO_VALUE Then
            If cboBookType.Text <> ORDER_TYPE_SL AndAlso cboBookType.Text <> ORDER_TYPE_OCO Then

                If txtPrice.Text = "0.00" OrElse txtPrice.Text = "0" OrElse txtPrice.Text.Trim.Length = 0 OrElse txtPrice.Text.Trim = "/" Then
                    lblTriggerPrice.Text = "Prot %"
                    If mobjOrderEntry.Mode <> MODES.Edit Then
                        txtTriggerPrice.Enabled = True
                    End If
                Else
                    lblTriggerPrice.Text = "Trg Prc"
                    txtTriggerPrice.Text = ""
                    txtTriggerPrice.Enabled = False
                End If
            ElseIf cboBookType.Text = ORDER_TYPE_OCO Then
                lblTriggerPrice.Text = "Stp Prc"
                txtTriggerPrice.Enabled = True
            End If
        Else
            ' Only the label is reset. The enabled state is left to SetValuesToControl.
            lblTriggerPrice.Text = "Trg Prc"
        End If
    End Sub
    ''' <summary>
    ''' Sets every order input to one enabled state. The trigger field is not touched. The modify
    ''' button is hidden only when enabling, and disabling leaves its visibility as it was. The
    ''' back-office display reset runs only on enable.
    ''' </summary>
    Private Sub EnableDisableControls(ByVal pblnEnable As Boolean)

        cboExchange.Enabled = pblnEnable
        txtSymbol.Enabled = pblnEnable
        txtSymbolNse.Enabled = pblnEnable
        txtSeries.Enabled = pblnEnable
        txtVolume.Enabled = pblnEnable
        txtPrice.Enabled = pblnEnable
        ChkBlockDeal.Enabled = pblnEnable

        chkProClient.Enabled = pblnEnable

        cboOrderRetentionStatus.Enabled = pblnEnable
        cboInstitutionalClient.Enabled = pblnEnable
        txtDisclosedVolume.Enabled = pblnEnable
        chkRetainClient.Enabled = pblnEnable
        ctlBackOfficeId.Enabled = pblnEnable
        CmbSegment.Enabled = pblnEnable
        If pblnEnable Then
            ctlBackOfficeId.ResetControlDisplay = True
        End If

        txtParticipantCode.Enabled = pblnEnable


        chkDelivery.Enabled = pblnEnable

        ' The save button is shown or hidden to match, so a disabled panel offers no new-order
        ' save.
        btnSaveOrder.Visible = pblnEnable
        If pblnEnable = True Then
            btnSaveModifiedOrder.Visible = Not pblnEnable
        End If


        chkImmediateOrCancel.Enabled = pblnEnable

        cboBookType.Enabled = pblnEnable

        CmbSegment.Enabled = pblnEnable

        pnlUserReason.Enabled = pblnEnable

    End Sub

#End Region

End Class
End Namespace
