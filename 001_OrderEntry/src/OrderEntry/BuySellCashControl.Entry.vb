Imports Constants.General

Namespace OrderEntry
    ''' <summary>
    ''' The keys, validation, saving and edit of the cash order row, the same steps the derivative
    ''' row takes through its own order entry.
    ''' </summary>
    Partial Public Class BuySellCashControl
        Inherits BuySellControlBase
        Implements IBuySellControl

        ''' <summary>
        ''' Enter (or the first custom key) saves the order; a row of an arbitrage set asks its
        ''' host to validate and save the whole set. While the order waits for confirmation, Ctrl
        ''' (or the second custom key) sends it (BuySellControlBase.OrderKey).
        ''' </summary>
        Protected Overrides Sub ControlKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If e.Handled Then Exit Sub
            Dim lintKey As Integer = OrderKey(e, mobjOrderEntry.OrderEntryState = CashOrderEntry.ORDER_ENTRY_STATE.SendForConfirmation AndAlso lblConfirm.Visible, mobjLockObject, mobjLastOrderTimeStamp)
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
        ''' Ties each field id that CashOrderEntry.ValidateOrder reports to the control that holds
        ''' it, so the failing field gets the focus.
        ''' </summary>
        Private Sub MapControlToProperties()
            mobjControls(CashOrderEntry.CMBuySellParameters.Destination) = cboExchange
            mobjControls(CashOrderEntry.CMBuySellParameters.Symbol) = txtSymbol
            mobjControls(CashOrderEntry.CMBuySellParameters.Volume) = txtVolume
            mobjControls(CashOrderEntry.CMBuySellParameters.Price) = txtPrice
            mobjControls(CashOrderEntry.CMBuySellParameters.TriggerPrice) = txtTriggerPrice
            mobjControls(CashOrderEntry.CMBuySellParameters.DisclosedVolume) = txtDisclosedVolume
            mobjControls(CashOrderEntry.CMBuySellParameters.BackOfficeId) = ctlBackOfficeId
        End Sub

        ''' <summary>
        ''' Focuses the control of a field id; the symbol is typed in the ZALVITRO box or in the NSE
        ''' box by exchange.
        ''' </summary>
        Private Sub FocusProperty(ByVal pintPropertyId As Integer)
            If pintPropertyId = CashOrderEntry.CMBuySellParameters.Symbol AndAlso cboExchange.Text <> EX_ZALVITRO Then
                txtSymbolNse.Focus()
            ElseIf pintPropertyId > 0 AndAlso pintPropertyId < mobjControls.Length AndAlso mobjControls(pintPropertyId) IsNot Nothing Then
                CType(mobjControls(pintPropertyId), Control).Focus()
            End If
        End Sub

        ''' <summary>
        ''' Reads the row into the order and validates it without sending it. A failure is shown
        ''' and the failing field gets the focus.
        ''' </summary>
        Public Function ValidateOrder() As Boolean
            Dim lstrMessage As String = ""
            Dim lintPropertyId As Integer = 0
            ' An order already validated and waiting for confirmation is not validated again.
            If mobjOrderEntry.OrderEntryState = CashOrderEntry.ORDER_ENTRY_STATE.SendForConfirmation Then Return True
            SetValuesFromControl()
            If mobjOrderEntry.Mode = MODES.Add Then mobjOrderEntry.SetScriptInfoDetails()
            If mobjOrderEntry.ValidateOrder(lstrMessage, lintPropertyId) Then Return True
            If lstrMessage IsNot Nothing AndAlso lstrMessage.Length > 0 Then
                MessageBox_Show(Me.ParentForm, lstrMessage, gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
            End If
            FocusProperty(lintPropertyId)
            Return False
        End Function

        ''' <summary>
        ''' Saves the row through CashOrderEntry.SaveOrder. The first call validates; with control
        ''' on order entry the order then waits for the confirm key and the next call sends it. A
        ''' quantity above the maximum or below the minimum may be sent anyway when the user agrees.
        ''' Once the order is sent the row hides and the focus goes back to the window it came from.
        ''' </summary>
        Public Function SaveOrder() As Boolean
            Dim lblnStatus As Boolean
            Dim lstrMessage As String = ""
            Dim lintPropertyId As Integer = 0
            Dim lblnShown As Boolean = False

            If mlbnOrderEntered Then Return False
            SetValuesFromControl()
            lblnStatus = mobjOrderEntry.SaveOrder(lstrMessage, lintPropertyId, False, False, gblnIsSOROrder AndAlso chkIsSOR.Checked)

            If Not lblnStatus AndAlso lintPropertyId = CashOrderEntry.CMBuySellParameters.Volume AndAlso lstrMessage IsNot Nothing _
               AndAlso (lstrMessage.ToUpper.IndexOf("MAX") >= 0 OrElse lstrMessage.ToUpper.IndexOf("MIN") >= 0) Then
                lblnShown = True
                If MessageBox_Show(Me.ParentForm, lstrMessage & vbCrLf & " Do you want to proceed ?", gstrMyTitle, mstrTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                    lstrMessage = ""
                    lblnStatus = mobjOrderEntry.SaveOrder(lstrMessage, lintPropertyId, True, False, gblnIsSOROrder AndAlso chkIsSOR.Checked)
                    lblnShown = False
                End If
            End If
            If mobjOrderEntry.OrderEntryState = CashOrderEntry.ORDER_ENTRY_STATE.OrderEntered Then mlbnOrderEntered = True

            If RETAIN_CLIENT AndAlso (mobjOrderEntry.Mode = MODES.Add OrElse mobjOrderEntry.Mode = MODES.Arbitrage) Then
                If chkRetainClient.Checked Then
                    BACKOFFICE_ID_OF_PREVIOUS_ORDER = ctlBackOfficeId.SubUserDetail
                ElseIf Not chkProClient.Checked Then
                    BACKOFFICE_ID_OF_PREVIOUS_ORDER = ""
                End If
            End If
            CLIENT_TYPE_OF_PREVIOUS_ORDER = cboInstitutionalClient.Text

            If lblnStatus AndAlso mobjOrderEntry.OrderEntryState = CashOrderEntry.ORDER_ENTRY_STATE.SendForConfirmation Then
                If Not mobjOrderEntry.UsedForBulkOrders Then
                    EnableDisableControls(False)
                    If gblnCustomOrderEntryKeys AndAlso gstrOrderKey2 <> "" Then
                        lblConfirm.Text = "Press " & gstrOrderKey2 & " To Confirm"
                    Else
                        lblConfirm.Text = "Press Ctrl To Confirm"
                    End If
                    lblConfirm.Visible = True
                    If Me.ParentForm IsNot Nothing Then Me.ParentForm.Text = Me.ParentForm.Text & " - " & lblConfirm.Text
                    lblConfirm.Focus()
                End If
            ElseIf Not lblnStatus AndAlso mobjOrderEntry.OrderEntryState = CashOrderEntry.ORDER_ENTRY_STATE.ValidationRequired Then
                If mobjOrderEntry.Mode = MODES.Edit Then
                    txtVolume.Enabled = True
                    txtPrice.Enabled = True
                Else
                    EnableDisableControls(True)
                End If
                lblConfirm.Visible = False
            End If

            If Not lblnShown AndAlso lstrMessage IsNot Nothing AndAlso lstrMessage.Length > 0 Then
                MessageBox_Show(Me.ParentForm, lstrMessage, gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
            End If
            If Not lblnStatus Then FocusProperty(lintPropertyId)

            If mobjOrderEntry.UsedForBulkOrders AndAlso mobjOrderEntry.OrderEntryState <> CashOrderEntry.ORDER_ENTRY_STATE.ValidationRequired Then
                RaiseEvent ReturnOrderValues(mobjOrderEntry.GetValues)
                Me.Hide()
            ElseIf mobjOrderEntry.OrderEntryState = CashOrderEntry.ORDER_ENTRY_STATE.OrderEntered Then
                lblConfirm.Visible = False
                EnableDisableControls(True)
                Me.Hide()
                If Me.Parent IsNot Nothing Then Me.Parent.Visible = False
                If mobjOrderEntry.Mode = MODES.Edit Then
                    RaiseEvent SetFocusToOrderBook()
                ElseIf gfrmMDIMain IsNot Nothing Then
                    If gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible Then
                        gfrmMDIMain.ActiveMdiChild.Focus()
                    Else
                        gfrmMDIMain.Focus()
                    End If
                End If
            End If
            Return lblnStatus
        End Function

        ''' <summary>
        ''' Loads an order of the book for modification: the scrip, client and exchange are locked
        ''' and only the order terms stay editable.
        ''' </summary>
        Public Function EditOrder(ByVal pobjCashOrderInfo As CashOrderInfo, ByRef pstrErrorMessage As String) As Boolean
            Try
                If pobjCashOrderInfo Is Nothing Then Return False
                lblConfirm.Visible = False
                pobjCashOrderInfo.Mode = MODES.Edit
                ClearControls()
                mlbnOrderEntered = False
                mobjOrderEntry = New CashOrderEntry(pobjCashOrderInfo)
                RemoveHandler mobjOrderEntry.OrderSent, AddressOf OrderSentToServer
                AddHandler mobjOrderEntry.OrderSent, AddressOf OrderSentToServer
                mobjOrderEntry.BusinessLogic = mobjBusinessLogic
                CashOrderEntry.CONTROL_ON_ORDER_ENTRY = CONTROL_ON_ORDER_ENTRY
                mobjOldOrderEntry = New ChangedOrderDetails(mobjOrderEntry)
                EnableDisableControls(True)
                PopulateControls(False)
                DisabledScripChangingControls()
                ctlBackOfficeId.Enabled = False
                chkProClient.Enabled = False
                btnSaveOrder.Visible = False
                btnSaveModifiedOrder.Visible = True
                Return True
            Catch ex As Exception
                pstrErrorMessage = ex.Message
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Fills the client types of the chosen exchange, keeping the type already shown when the
        ''' list still holds it. The panel is hidden when institutional orders are off.
        ''' </summary>
        Private Sub SetInstitutionalOrderList()
            Dim lstrClientType As String = cboInstitutionalClient.Text
            FillClientType(cboInstitutionalClient)
            If lstrClientType.Length > 0 AndAlso cboInstitutionalClient.Items.Contains(lstrClientType) Then
                cboInstitutionalClient.Text = lstrClientType
            End If
            If Not gblnInstitutionalOrders Then
                pnlInstitutionalClient.Visible = False
            End If
        End Sub

    End Class
End Namespace
