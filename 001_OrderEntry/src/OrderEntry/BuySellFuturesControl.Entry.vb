Imports Constants.General

Namespace OrderEntry
    ''' <summary>
    ''' The keys, validation, edit and buy/sell colouring of the derivative order row.
    ''' </summary>
    Partial Public Class BuySellFuturesControl
        Inherits BuySellControlBase
        Implements IBuySellControl

        ''' <summary>
        ''' Enter (or the first custom key) saves the order; a row of an arbitrage set asks its
        ''' host to validate and save the whole set. While the order waits for confirmation, Ctrl
        ''' (or the second custom key) sends it (BuySellControlBase.OrderKey).
        ''' </summary>
        Protected Overrides Sub ControlKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If e.Handled Then Exit Sub
            Dim lintKey As Integer = OrderKey(e, mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.SendForConfirmation AndAlso lblConfirm.Visible, mobjLockObject, mobjLastOrderTimeStamp)
            If lintKey = 0 Then Exit Sub
            If lintKey = 1 AndAlso mobjOrderEntry.Mode = MODES.Arbitrage AndAlso SaveArbitrageOrderEvent IsNot Nothing Then
                RaiseEvent SaveArbitrageOrder(e.KeyCode)
            Else
                SaveOrder()
            End If
        End Sub

        ''' <summary>
        ''' The Buy/Sell and Modify buttons place the order as Enter does.
        ''' </summary>
        Private Sub btnSaveOrder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSaveOrder.Click, btnSaveModifiedOrder.Click
            ControlKeyDown(sender, New KeyEventArgs(Keys.Return))
        End Sub

        ''' <summary>
        ''' Ties each field id that DerivativesOrderEntry.ValidateOrder reports to the control that
        ''' holds it, so the failing field gets the focus.
        ''' </summary>
        Private Sub MapControlToProperties()
            mobjControls(FNOBuySellParameters.Destination) = cboExchange
            mobjControls(FNOBuySellParameters.Symbol) = ctlContractSelector
            mobjControls(FNOBuySellParameters.Volume) = txtVolume
            mobjControls(FNOBuySellParameters.Price) = txtPrice
            mobjControls(FNOBuySellParameters.TriggerPrice) = txtTriggerPrice
            mobjControls(FNOBuySellParameters.GoodTillDate) = dtpGoodTillDate
            mobjControls(FNOBuySellParameters.BackOfficeId) = ctlBackOfficeId
            mobjControls(FNOBuySellParameters.DisclosedVolume) = txtDisclosedVolume
        End Sub

        ''' <summary>
        ''' Reads the row into the order and validates it without sending it. A failure is shown
        ''' and the failing field gets the focus.
        ''' </summary>
        Public Function ValidateOrder() As Boolean
            Dim lstrMessage As String = ""
            Dim lintPropertyId As Integer = 0
            SetValuesFromControl()
            mobjOrderEntry.SetScriptInfoDetails()
            If mobjOrderEntry.ValidateOrder(lstrMessage, lintPropertyId) Then Return True
            If lstrMessage IsNot Nothing AndAlso lstrMessage.Length > 0 Then
                MessageBox_Show(Me.ParentForm, lstrMessage, gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
            End If
            If lintPropertyId > 0 AndAlso lintPropertyId < mobjControls.Length AndAlso mobjControls(lintPropertyId) IsNot Nothing Then
                CType(mobjControls(lintPropertyId), Control).Focus()
            End If
            Return False
        End Function

        ''' <summary>
        ''' Loads an order of the book for modification: the contract and client are locked and only
        ''' the order terms stay editable.
        ''' </summary>
        Public Function EditOrder(ByVal pobjDerivativesOrderInfo As DerivativesOrderInfo, ByRef pstrErrorMessage As String) As Boolean
            Try
                If pobjDerivativesOrderInfo Is Nothing Then Return False
                Me.lblConfirm.Visible = False
                pobjDerivativesOrderInfo.Mode = MODES.Edit
                ClearControls()
                mlbnOrderEntered = False
                mobjOrderEntry = New DerivativesOrderEntry(pobjDerivativesOrderInfo)
                RemoveHandler mobjOrderEntry.OrderSent, AddressOf OrderSentToServer
                AddHandler mobjOrderEntry.OrderSent, AddressOf OrderSentToServer
                mobjOrderEntry.BusinessLogic = mobjBusinessLogic
                DerivativesOrderEntry.CONTROL_ON_ORDER_ENTRY = Me.CONTROL_ON_ORDER_ENTRY
                ' The snapshot lets the order details window mark what the modification changes.
                mobjOldOrderEntry = New ChangedOrderDetails(mobjOrderEntry)
                PopulateControls(False)
                EnableDisableControls(False)
                EnableDisableEditableControls(True)
                DisabledScripChangingControls()
                Return True
            Catch Exc As Exception
                pstrErrorMessage = Exc.Message
                Return False
            End Try
        End Function

        Public Sub SetBuySellIndicator(ByVal pstrBuySellIndicator As String)
            mobjOrderEntry.BuySellIndicator = pstrBuySellIndicator
            SetBuySellIndicatorColor()
        End Sub

        ''' <summary>
        ''' Navy for a buy and red for a sell, as the cash row; the save button reads Buy or Sell.
        ''' </summary>
        Private Sub SetBuySellIndicatorColor()
            If mobjOrderEntry.BuySellIndicator.ToUpper() = BUY.ToUpper() Then
                If Not BackColor.Name = System.Drawing.Color.Navy.Name Then
                    BackColor = System.Drawing.Color.Navy
                End If
                btnSaveOrder.Text = "&Buy"
            ElseIf mobjOrderEntry.BuySellIndicator.ToUpper() = SELL.ToUpper() Then
                If Not BackColor.Name = System.Drawing.Color.Red.Name Then
                    BackColor = System.Drawing.Color.Red
                End If
                btnSaveOrder.Text = "&Sell"
            End If
        End Sub

    End Class
End Namespace
