' Event handlers for a cash buy/sell order row. Exchange, book type and IOC changes reset the
' trigger, disclosed-quantity and client fields. Arrow keys step the price and trigger by the
' security's tick size and the volume by its board lot. Most handlers read and write the shared
' mobjOrderEntry (SecurityInfo, Mode, BuySellIndicator, Token), and mblnLoadingComplete holds back
' the exchange handler and the token lookup until loading is done. In Arbitrage mode, back-office
' id and quantity changes go out as events and come back through the IBuySellControl Receive
' methods, while two handlers search the call stack to ignore events raised from FillBookType or
' SetAccount.
#Region "Imports"
Imports Utilities
Imports Utilities.BusinessLogic
Imports Infrastructure
#End Region

Namespace OrderEntry
Partial Public Class BuySellCashControl
    Inherits BuySellControlBase
    Implements IBuySellControl

#Region "Variables"
#Region "Object Variables"
#End Region

#Region "Others"

#End Region

#End Region

#Region "Form Initialisation"
#End Region

#Region "Controls"
#End Region

#Region "BOOK Type related Functions"
    ''' <summary>
    ''' Rebuilds the book type list for the exchange now in cboExchange, so it must run after the
    ''' exchange text has changed.
    ''' </summary>
    Private Sub FillBookType()
        ' Clearing first means repeated calls, one per exchange change, never stack duplicate
        ' entries.
        cboBookType.Items.Clear()
        cboBookType.Items.Add(Constants.General.ORDER_TYPE_RL)
        cboBookType.Items.Add(Constants.General.ORDER_TYPE_SL)
        ' OCO is offered only on ZALVITRO. Selecting index 0 makes RL the default.
        If cboExchange.Text.ToUpper = Constants.General.EX_ZALVITRO.ToUpper() Then
            cboBookType.Items.Add(Constants.General.ORDER_TYPE_OCO)
        End If
        ' This raises cboBookType_SelectedIndexChanged, which finds FillBookType on the call stack
        ' and returns at once, so the trigger box and IOC check box keep whatever state they had.
        cboBookType.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' A change of exchange sets the row up for it as PopulateControls does: the exchange's symbol
    ''' box (ZALVITRO symbols are read from txtSymbol, the others from txtSymbolNse), its book
    ''' types, retention, client types and trigger label, and the token of the symbol shown. The
    ''' reset of ClearControls is left alone.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        ' Selections made while the form is still loading are ignored.
        If Not mblnLoadingComplete Then Exit Sub
        ' The exchange is matched by id rather than by display text.
        Dim lblnZALVITRO As Boolean = gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_ZALVITRO_VALUE
        txtSymbol.Visible = lblnZALVITRO
        txtSymbolNse.Visible = Not lblnZALVITRO
        FillBookType()
        FillEOD(cboOrderRetentionStatus)
        SetInstitutionalOrderList()
        HandlePriceChangeForProtectionPrice(Nothing, Nothing)
        ' PopulateCurrentToken picks txtSymbol or txtSymbolNse from the exchange id, not from the
        ' visibility set above, and leaves the token as it was if CheckParameters rejects the
        ' input.
        PopulateCurrentToken()
    End Sub

    Private Sub cboBookType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBookType.SelectedIndexChanged
        ' The call stack is turned into text and searched for the method name FillBookType;
        ' renaming that method would make this test miss, and the list rebuild would then run the
        ' branches below.
        Dim st As New StackTrace()
        If st.ToString.IndexOf("FillBookType") = -1 Then
            'If FillBookType called then ignore this event
            If cboBookType.Text.Trim.ToUpper = Constants.General.ORDER_TYPE_RL.ToUpper() Then
                lblTriggerPrice.Text = "Trg Prc"
                txtTriggerPrice.Text = ""
                txtTriggerPrice.Enabled = False
                chkImmediateOrCancel.Enabled = True
                If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_ZALVITRO_VALUE Then
                    ' On ZALVITRO, a regular-lot order at market price (0, empty or "/") reuses the
                    ' trigger box as a protection percentage.
                    If txtPrice.Text = "0" OrElse txtPrice.Text = "0.00" OrElse txtPrice.Text = "" OrElse txtPrice.Text.Trim = "/" Then
                        lblTriggerPrice.Text = "Prot %"
                        txtTriggerPrice.Enabled = True
                    End If
                End If
                Exit Sub
            ElseIf cboBookType.Text.Trim.ToUpper() = Constants.General.ORDER_TYPE_SL.ToUpper() Then
                txtTriggerPrice.Enabled = True
                chkImmediateOrCancel.Checked = False
                chkImmediateOrCancel.Enabled = False
                lblTriggerPrice.Text = "Trg Prc"
            ElseIf cboBookType.Text.Trim.ToUpper() = Constants.General.ORDER_TYPE_OCO.ToUpper() Then
                txtTriggerPrice.Enabled = True
                chkImmediateOrCancel.Checked = False
                chkImmediateOrCancel.Enabled = False
                lblTriggerPrice.Text = "Stp Prc"
            Else
                txtTriggerPrice.Enabled = True
            End If
        End If
    End Sub

#End Region

#Region " KEY DOWN EVENTS"
    Private Sub txtPrice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrice.KeyDown
        Dim dblPrice, dblTickSize As Double
        Dim dblTemp As Double
        dblTickSize = 0
        Try
            ' Tick size is held in hundredths, so a TickSize of 5 gives a step of 0.05.
            If Not mobjOrderEntry.SecurityInfo Is Nothing Then
                dblTickSize = Double.Parse(mobjOrderEntry.SecurityInfo.TickSize.ToString()) / 100
            Else
                ' With no SecurityInfo yet, one load is tried; if it still fails the step stays 0,
                ' the arrows leave the value alone and only the decimal padding below runs.
                mobjOrderEntry.SetScriptInfoDetails()
                If Not mobjOrderEntry.SecurityInfo Is Nothing Then
                    dblTickSize = Double.Parse(mobjOrderEntry.SecurityInfo.TickSize.ToString()) / 100
                End If
            End If
            ' Market price is stepped from 0, so Up on an empty box gives one tick, e.g. 0.05.
            If txtPrice.Text.Trim.Length = 0 OrElse txtPrice.Text.Trim = "/" Then 'If the Price is Market Price
                dblPrice = 0
            Else
                dblPrice = CDbl(txtPrice.Text)
            End If
            If dblTickSize > 0 AndAlso e.KeyCode = Keys.Down Then
                ' At exactly one tick Down does nothing, so the price never steps from one tick to
                ' zero; an off-tick value below one tick, e.g. 0.03 with tick 0.05, goes to -0.02
                ' and is reset to "0" below.
                If dblPrice <> dblTickSize Then
                    txtPrice.Text = dblPrice - dblTickSize
                End If
                ' The double from the subtraction was written to Text by implicit conversion and
                ' is read back here.
                If CDbl(txtPrice.Text) <= 0 Then
                    txtPrice.Text = "0"
                End If
            ElseIf dblTickSize > 0 AndAlso e.KeyCode = Keys.Up Then
                txtPrice.Text = dblPrice + dblTickSize
            ElseIf e.KeyCode = Keys.Delete Then 'Handle Del key
                e.Handled = True
            End If
            ' Formatting runs only after Up or Down on a non-zero value, so a result of "0" stays
            ' as it is.
            If Not String.IsNullOrWhiteSpace(txtPrice.Text) Then
                dblTemp = CDbl(txtPrice.Text.Trim())
                If (dblTemp <> 0) Then
                    If (e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down) Then

                        ' Only text with a dot after its first character is snapped to the tick;
                        ' other text just gets ".00", e.g. "5" becomes "5.00".
                        If txtPrice.Text.IndexOf(".") > 0 Then
                            'This is the Fix for .50 behavior replacing with 1.5
                            If dblTickSize > 0 Then txtPrice.Text = Math.Round(Math.Round(CDbl(txtPrice.Text) / dblTickSize, MidpointRounding.AwayFromZero) * dblTickSize, 2)
                            ' Snapping a whole result such as 2 drops the dot, so one is added
                            ' back for the split below to have a second part.
                            If txtPrice.Text.IndexOf(".") < 0 Then txtPrice.Text = txtPrice.Text & "."

                            ' Padding gives two decimals: "1.6" becomes "1.60" and "2." becomes
                            ' "2.00".
                            If txtPrice.Text.Trim.Split(".")(1).Length = 1 Then
                                txtPrice.Text = txtPrice.Text & "0"
                            End If
                            If txtPrice.Text.Trim.Split(".")(1).Length = 0 Then
                                txtPrice.Text = txtPrice.Text & "00"
                            End If
                        Else
                            txtPrice.Text = txtPrice.Text & ".00"
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' A parse failure, e.g. letters in the box, is logged with the token and step, and the
            ' key is not otherwise handled.
            Logger.WriteLog("Error in txtPrice.keydown:" & ex.Message)
            If Not mobjOrderEntry.SecurityInfo Is Nothing Then
                Logger.WriteLog(" Value for mobjOrderEntry.SecurityInfo.Token" & mobjOrderEntry.SecurityInfo.Token)
            End If
            Logger.WriteLog(" Value of TickSize " & dblTickSize)
        End Try
    End Sub

    ''' <summary>
    ''' Same stepping, snapping and padding as txtPrice_KeyDown, applied to the trigger box,
    ''' including when it holds the ZALVITRO protection percentage.
    ''' </summary>
    Private Sub txtTriggerPrice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTriggerPrice.KeyDown
        Dim dblTriggerPrice, dblTickSize As Double
        Dim dblTemp As Double
        dblTickSize = 0
        Try
            If Not mobjOrderEntry.SecurityInfo Is Nothing Then
                dblTickSize = Double.Parse(mobjOrderEntry.SecurityInfo.TickSize.ToString()) / 100
            Else
                mobjOrderEntry.SetScriptInfoDetails()
                If Not mobjOrderEntry.SecurityInfo Is Nothing Then
                    dblTickSize = Double.Parse(mobjOrderEntry.SecurityInfo.TickSize.ToString()) / 100
                End If
            End If
            If txtTriggerPrice.Text.Trim.Length = 0 OrElse txtTriggerPrice.Text.Trim = "/" Then
                dblTriggerPrice = 0
            Else
                dblTriggerPrice = CDbl(txtTriggerPrice.Text)
            End If
            If dblTickSize > 0 AndAlso e.KeyCode = Keys.Down Then
                If dblTriggerPrice <> dblTickSize Then
                    txtTriggerPrice.Text = dblTriggerPrice - dblTickSize
                End If
                ' Unlike the price handler, only a negative result is reset here, to 0.
                If CDbl(txtTriggerPrice.Text) < 0 Then
                    txtTriggerPrice.Text = 0
                End If
            ElseIf dblTickSize > 0 AndAlso e.KeyCode = Keys.Up Then
                txtTriggerPrice.Text = dblTriggerPrice + dblTickSize
            ElseIf e.KeyCode = Keys.Delete Then 'Handle Del key
                e.Handled = True
            End If
            If Not String.IsNullOrWhiteSpace(txtTriggerPrice.Text) Then
                dblTemp = CDbl(txtTriggerPrice.Text.Trim())
                If (dblTemp <> 0) Then
                    If (e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down) Then
                        If txtTriggerPrice.Text.IndexOf(".") > 0 Then
                            If dblTickSize > 0 Then txtTriggerPrice.Text = Math.Round(Math.Round(CDbl(txtTriggerPrice.Text) / dblTickSize, MidpointRounding.AwayFromZero) * dblTickSize, 2)
                            If txtTriggerPrice.Text.IndexOf(".") < 0 Then txtTriggerPrice.Text = txtTriggerPrice.Text & "."
                            If txtTriggerPrice.Text.Trim.Split(".")(1).Length = 1 Then
                                txtTriggerPrice.Text = txtTriggerPrice.Text & "0"
                            End If
                            If txtTriggerPrice.Text.Trim.Split(".")(1).Length = 0 Then
                                txtTriggerPrice.Text = txtTriggerPrice.Text & "00"
                            End If
                        Else
                            txtTriggerPrice.Text = txtTriggerPrice.Text & ".00"
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in txtTriggerPrice.keydown:" & ex.Message)
            If Not mobjOrderEntry.SecurityInfo Is Nothing Then
                Logger.WriteLog(" Value for mobjOrderEntry.SecurityInfo.Token" & mobjOrderEntry.SecurityInfo.Token)
            End If
            Logger.WriteLog(" Value of TickSize " & dblTickSize)
        End Try
    End Sub

    ''' <summary>
    ''' Steps the quantity by the board lot, reading the box from sender. Empty or non-numeric text
    ''' makes CInt throw; the exception is swallowed and the box is left as typed.
    ''' </summary>
    Private Sub txtVolume_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVolume.KeyDown
        Try
            Dim lngBoardLot As Long
            Dim txtTemp As TextBox
            lngBoardLot = 0
            txtTemp = CType(sender, TextBox)
            If Not mobjOrderEntry.SecurityInfo Is Nothing Then
                lngBoardLot = mobjOrderEntry.SecurityInfo.BoardLotQuantity
            Else
                mobjOrderEntry.SetScriptInfoDetails()
                If Not mobjOrderEntry.SecurityInfo Is Nothing Then
                    lngBoardLot = mobjOrderEntry.SecurityInfo.BoardLotQuantity
                End If
            End If

            ' With a lot of 100, Down goes 250, 150, 50, then 50 - 100 = -50 is reset to 100; at
            ' exactly 100 it stays. With no security info the lot is 0 and neither arrow changes
            ' the value.
            If (e.KeyCode = Keys.Down) Then
                If CInt(txtTemp.Text) <> lngBoardLot Then
                    txtTemp.Text = CInt(txtTemp.Text) - lngBoardLot
                End If
                If (CInt(txtTemp.Text) < 0) Then
                    txtTemp.Text = lngBoardLot
                End If
            ElseIf (e.KeyCode = Keys.Up) Then
                txtTemp.Text = CInt(txtTemp.Text) + lngBoardLot
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Key Up"
    Private Sub txtVolume_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtVolume.KeyUp

        ' The name test ties this to the control keeping the name "txtVolume".
        If gblnUseDefaultDQPercent AndAlso txtVolume.Name = "txtVolume" Then 'To set the DQ%

            If IsNumeric(txtVolume.Text.Trim()) AndAlso CLng(txtVolume.Text.Trim()) > 0 Then

                Dim lngTotalVolume As Long = CLng(txtVolume.Text.Trim())

                ' Disclosed quantity is volume times the percentage over 100, rounded up: 250 at
                ' 15 gives 37.5, shown as 38. Writing the text runs Quantity_TextChanged, which
                ' leaves a plain digit string unchanged.
                txtDisclosedVolume.Text = Math.Ceiling((lngTotalVolume * glngDQPercentage) / 100)

            End If

        End If

    End Sub
#End Region

#Region "Only Numeric"
    ''' <summary>
    ''' Text is split at "." and "-", non-numeric pieces are dropped and the rest joined: "-40"
    ''' becomes "40", "12.5" becomes "125" and "abc" becomes "".
    ''' </summary>
    Private Sub Quantity_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        txtDisclosedVolume.TextChanged

        Dim Splitter() As Char = {".", "-"}
        Dim strBuilder As New System.Text.StringBuilder
        strBuilder.Append("")
        Dim txtChanged As TextBox = sender

        Dim tempArray() As String = txtChanged.Text.Split(Splitter)
        Dim intArrayCounter As Integer

        For intArrayCounter = 0 To tempArray.Length() - 1 'Along lenght of Array
            If IsNumeric(tempArray(intArrayCounter)) Then 'If Array item is numeric then
                strBuilder.Append(tempArray(intArrayCounter)) 'Appending Array Items
            End If
        Next
        ' Setting Text raises this handler again; the second pass yields the same string.
        txtChanged.Text = strBuilder.ToString() 'Appending Text with Integer Values

    End Sub

#End Region

#Region "Buy Sell Click"

    Private Sub mntBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetBuySellIndicator(Constants.General.BUY)
    End Sub

    Private Sub mntSell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetBuySellIndicator(Constants.General.SELL)
    End Sub
    ''' <summary>
    ''' The order entry holds the side, and the colour and button caption follow it.
    ''' </summary>
    Public Sub SetBuySellIndicator(ByVal pstrBuySellIndicator As String)
        mobjOrderEntry.BuySellIndicator = pstrBuySellIndicator
        SetBuySellIndicatorColor()
    End Sub
    Private Sub SetBuySellIndicatorColor()
        ' Compared without case; Navy means buy and red means sell, and any other value leaves
        ' colour and caption as they were.
        If mobjOrderEntry.BuySellIndicator.ToUpper() = Constants.General.BUY.ToUpper() Then
            ' Colour is reassigned only when it differs by name.
            If Not BackColor.Name = System.Drawing.Color.Navy.Name Then
                BackColor = System.Drawing.Color.Navy
            End If
            ' The ampersand makes Alt+B or Alt+S the button's access key.
            btnSaveOrder.Text = "&Buy"
        ElseIf mobjOrderEntry.BuySellIndicator.ToUpper() = Constants.General.SELL.ToUpper() Then
            If Not BackColor.Name = System.Drawing.Color.Red.Name Then
                BackColor = System.Drawing.Color.Red
            End If
            btnSaveOrder.Text = "&Sell"
        End If
    End Sub
#End Region

#Region "DMA Left Pane related"
    Private Sub cboDMABrokers_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDMABrokers.LostFocus
        ' Leaving the broker box starts a client search in ctlBackOfficeId.
        ctlBackOfficeId.SearchUser()
    End Sub

    Private Sub cboDMABrokers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDMABrokers.SelectedIndexChanged

        ' Only a real selection passes the broker on; the typed back-office id is then cleared so
        ' it is not kept under the new broker.
        If cboDMABrokers.SelectedIndex > -1 Then
            ctlBackOfficeId.CurrentDMA_Broker = cboDMABrokers.Text

            ctlBackOfficeId.SetTxtBackOfficeId = ""
        End If


    End Sub
#End Region

#Region "Buy Sell Panel related"
#Region "Client Id related"
    Private Sub ctlBackOfficeId_BackOfficeIdChanged() Handles ctlBackOfficeId.BackOfficeIdChanged
        ' Same call-stack test as the book type handler, here against SetAccount; the whole
        ' handler, participant code included, is skipped when that method is on the stack.
        Dim st As New StackTrace()
        If st.ToString.IndexOf("SetAccount") = -1 Then
            'If SetAccount called then ignore this event
            If mobjOrderEntry.Mode = MODES.Arbitrage Then
                mblnBackOfficeIDChanged = True
                RaiseEvent BackOfficeIdChanged(Me, ctlBackOfficeId.SubUserBackOfficeId)
                mblnBackOfficeIDChanged = False
            End If
            SetParticipantCodeOnBackOfficeIDChanged()
            ' Besides a client change, this needs RETAIN_CLIENT, the Retain Client box ticked and
            ' a non-blank sub-user detail.
            If RETAIN_CLIENT = True AndAlso chkRetainClient.Checked = True AndAlso Not String.IsNullOrWhiteSpace(ctlBackOfficeId.SubUserDetail) Then
                'When Client Id is changed then only set BACKOFFICE_ID_OF_PREVIOUS_ORDER to currently selected Back Office ID
                BACKOFFICE_ID_OF_PREVIOUS_ORDER = ctlBackOfficeId.SubUserDetail
            End If

        End If

    End Sub
    ''' <summary>
    ''' An id from another control is applied unless this control is itself broadcasting or already
    ''' shows that id, which stops the Arbitrage controls feeding the same id back and forth.
    ''' </summary>
    Public Sub ReceiveBackOfficeIdChange(ByVal pstrBackOfficeId As String) Implements IBuySellControl.ReceiveBackOfficeIdChange
        If Not mblnBackOfficeIDChanged AndAlso pstrBackOfficeId <> ctlBackOfficeId.SubUserBackOfficeId Then
            ctlBackOfficeId.SetTxtBackOfficeId = pstrBackOfficeId
        End If
    End Sub
    Private Sub SetParticipantCodeOnBackOfficeIDChanged()
        ' A missing or blank participant code clears the box rather than keeping the previous
        ' client's code.
        If ctlBackOfficeId.SubUserParticipantCode IsNot Nothing AndAlso _
        ctlBackOfficeId.SubUserParticipantCode.Trim.Length > 0 Then
            txtParticipantCode.Text = ctlBackOfficeId.SubUserParticipantCode
        Else
            txtParticipantCode.Text = ""
        End If
    End Sub
#End Region
#Region "Quantity related"
    Private Sub txtVolume_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVolume.TextChanged
        ' Only Arbitrage mode shares quantity between controls.
        If mobjOrderEntry.Mode = MODES.Arbitrage Then
            RaiseEvent QuantityChanged(Me, txtVolume.Text)
        End If
    End Sub
    ''' <summary>
    ''' Setting Text raises txtVolume_TextChanged, so in Arbitrage mode a received quantity is
    ''' raised again as QuantityChanged; this path has no flag like mblnBackOfficeIDChanged.
    ''' </summary>
    Public Sub ReceiveQuantityChange(ByVal pstrQuantity As String) Implements IBuySellControl.ReceiveQuantityChange
        txtVolume.Text = pstrQuantity
    End Sub
#End Region
#End Region


#Region "Proc Pro control related"

#Region "Lost Focus"
    Private Sub btnSaveOrder_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveOrder.LostFocus

    End Sub
#End Region

    ''' <summary>
    ''' IOC rules out disclosed quantity, a trigger price and any book type but the first.
    ''' </summary>
    Private Sub chkImmediateOrCancel_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkImmediateOrCancel.CheckStateChanged
        txtDisclosedVolume.Enabled = Not chkImmediateOrCancel.Checked
        If chkImmediateOrCancel.Checked = True Then
            txtDisclosedVolume.Text = "" 'To reset Disclosed Quantity on change of ImmediateOrCancel
            txtTriggerPrice.Text = "" 'To reset Trigger Price
            ' Index 0 is RL; if this changes the selection, cboBookType_SelectedIndexChanged runs
            ' its RL branch, which disables the trigger box and re-enables IOC.
            cboBookType.SelectedIndex = 0
            cboBookType.Enabled = False
        Else
            cboBookType.Enabled = True
        End If
    End Sub
#End Region

#Region "Client Type Change Events"
    Private Sub cboInstitutionalClient_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboInstitutionalClient.SelectedValueChanged
        ' NRI forces delivery on and locks it.
        If (cboInstitutionalClient.Text.Trim.ToUpper() = Constants.General.NRI.ToUpper) Then
            chkDelivery.Checked = True
            chkDelivery.Enabled = False
        ElseIf mobjBusinessLogic.LoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso mobjBusinessLogic.LoginDetails.UserType <> Constants.UserBean.USER_TYPE_EMPLOYEE AndAlso mobjBusinessLogic.LoginDetails.HasSubUsers = False Then
            chkDelivery.Enabled = SpeculativeUser
        End If
    End Sub
    Public Sub FillClientType(ByRef pcboClientType As ComboBox)
        pcboClientType.Items.Clear()
        pcboClientType.Items.Add("")
        pcboClientType.Items.Add(Constants.General.CLIENT)
        pcboClientType.Items.Add(Constants.General.SPLCLI)
        ' ZALVITRO gets the shorter list of client types. The other exchanges also offer QFI, DFI, FII,
        ' MF, BANK, NRI, HNI and BCO.
        If mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) <> Constants.General.EX_ZALVITRO_VALUE Then
            pcboClientType.Items.Add(Constants.General.QFI)
            pcboClientType.Items.Add(Constants.General.DFI)
            pcboClientType.Items.Add(Constants.General.FII)
            pcboClientType.Items.Add(Constants.General.MF)
            pcboClientType.Items.Add(Constants.General.BANK)
        End If

        pcboClientType.Items.Add(Constants.General.INSTITUTION)
        If mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) <> Constants.General.EX_ZALVITRO_VALUE Then
            pcboClientType.Items.Add(Constants.General.NRI)
            pcboClientType.Items.Add(Constants.General.HNI)
            pcboClientType.Items.Add(Constants.General.BCO)
        End If
        ' Index 0 is the blank entry, so index 1 makes CLIENT the default on every exchange; on
        ' ZALVITRO the full list is blank, CLIENT, SPLCLI, INSTITUTION.
        pcboClientType.SelectedIndex = 1
    End Sub

#End Region

#Region "ProClient related"
    Private Sub chkProClient_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProClient.CheckedChanged

        ' Pro Client puts the order under BROKER_ID: the previous-order id is stashed, the broker
        ' id is shown and the client fields are locked.
        If (chkProClient.Checked = True) Then
            chkRetainClient.Checked = False 'When user clicks on Pro Client, set Retain Client to false
            mstrTempBackOfficeId = BACKOFFICE_ID_OF_PREVIOUS_ORDER 'On checking ProClient Back Office ID, cache current Back Office ID to mstrTempBackOfficeId
            ctlBackOfficeId.SetBackOfficeText = BROKER_ID
            ctlBackOfficeId.Enabled = False
            cboInstitutionalClient.Text = ""
            cboInstitutionalClient.Enabled = False
            ' The participant code is locked only for NSE; other exchanges keep it editable.
            If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_NSE_VALUE Then
                txtParticipantCode.Enabled = False
            Else
                txtParticipantCode.Enabled = True
            End If
        Else
            ' Unchecking restores the stashed id once, then clears the stash so a later uncheck
            ' does not restore it again.
            If Not mstrTempBackOfficeId Is Nothing AndAlso mstrTempBackOfficeId.Trim.Length > 0 Then
                ctlBackOfficeId.SetTxtBackOfficeId = mstrTempBackOfficeId
                mstrTempBackOfficeId = ""
            End If
            ' If the box still shows the broker id, it is cleared; only the box text is
            ' upper-cased, so this matches when BROKER_ID is held in upper case.
            If ctlBackOfficeId.SubUserBackOfficeId.Trim.ToUpper = BROKER_ID Then
                ctlBackOfficeId.SetTxtBackOfficeId = ""
            End If
            ctlBackOfficeId.Enabled = True
            ctlBackOfficeId.ResetControlDisplay = True
            txtParticipantCode.Enabled = True
            cboInstitutionalClient.Enabled = True
        End If
    End Sub

#End Region

#Region "Save Form related"

#Region "Lost Focus"

    Private Sub btnSaveModifiedOrder_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveModifiedOrder.LostFocus
        ' Focus returns to txtVolume whenever the modify button loses focus.
        txtVolume.Focus()
    End Sub
#End Region
#End Region

#Region "Trigger Price"
    Private Sub txtTriggerPrice_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTriggerPrice.KeyPress
        ' The exchange comes from mobjOrderEntry.Exchange here, not from cboExchange.
        If gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE Then
            ' A blank book type counts as RL; this match is exact and case-sensitive, unlike the
            ' upper-cased tests in cboBookType_SelectedIndexChanged.
            If cboBookType.Text.Trim.Length = 0 OrElse cboBookType.Text = Constants.General.ORDER_TYPE_RL Then
                If txtTriggerPrice.Text.Trim.Length > 0 Then    'To prevent exception
                    ' Non-digit keys such as Backspace or "." fail IsNumeric and are never refused
                    ' here.
                    If IsNumeric(txtTriggerPrice.Text) AndAlso IsNumeric(e.KeyChar) Then
                        ' For the ZALVITRO protection percentage, a keystroke is refused when it would
                        ' make the value above 100. For example, with "10" in the box, typing "5"
                        ' would give 105 and is refused. The first digit typed into an empty box
                        ' is always accepted.
                        If CLng(txtTriggerPrice.Text) < 0 OrElse CLng(txtTriggerPrice.Text & e.KeyChar) > 100 Then
                            e.Handled = True
                        End If
                    End If
                End If
            End If
        End If
    End Sub
#End Region

#Region "Functions"
#Region "OrderSentToServer Method"
    ''' <summary>
    ''' The message and side are passed on unchanged to ForceFullOrderSent subscribers.
    ''' </summary>
    Private Sub OrderSentToServer(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        RaiseEvent ForceFullOrderSent(pstrMessage, pstrBuySellIndicator)

    End Sub
#End Region

    ''' <summary>
    ''' Does nothing until loading is complete; after that it keeps mintToken and
    ''' mobjOrderEntry.Token equal.
    ''' </summary>
    Private Sub PopulateCurrentToken()
        If mblnLoadingComplete Then
            Dim lintExchange As Integer = gobjUtilityEMS.GetExchangeId(cboExchange.Text)
            Try
                ' ZALVITRO symbols come from txtSymbol, and every other exchange uses txtSymbolNse.
                If CheckParameters(lintExchange, IIf(lintExchange = Constants.General.EX_ZALVITRO_VALUE, txtSymbol.Text, txtSymbolNse.Text), txtSeries.Text) = True Then
                    Dim objSecurityBase As Utilities.SecurityBase
                    ' With either LDB flag set, the script is read through gobjUtilitySQLScript,
                    ' otherwise through gobjUtilityScript; both are asked for the equity segment.
                    If gblnLDBAll OrElse gblnLDBSelf Then
                        objSecurityBase = gobjUtilitySQLScript.GetScript(lintExchange, Constants.General.SELRANEX_EQUITY_VALUE, IIf(lintExchange = Constants.General.EX_ZALVITRO_VALUE, txtSymbol.Text, txtSymbolNse.Text), txtSeries.Text)
                    Else
                        objSecurityBase = gobjUtilityScript.GetScript(lintExchange, Constants.General.SELRANEX_EQUITY_VALUE, IIf(lintExchange = Constants.General.EX_ZALVITRO_VALUE, txtSymbol.Text, txtSymbolNse.Text), txtSeries.Text)
                    End If
                    ' An unknown symbol sets both tokens to 0; if CheckParameters fails they keep
                    ' their previous value.
                    If Not objSecurityBase Is Nothing Then
                        mintToken = objSecurityBase.Id
                        mobjOrderEntry.Token = objSecurityBase.Id
                    Else
                        mintToken = 0
                        mobjOrderEntry.Token = 0
                    End If
                End If
            Catch ex As Exception
                ' A lookup error is logged and not rethrown.
                Logger.WriteLog("Error in Current Token" & ex.Message)
            End Try
        End If
    End Sub

#End Region

End Class
End Namespace
