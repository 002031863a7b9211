' Runs the quote and strategy entry window: for one client and scrip it builds a buy order entry
' and a sell order entry, either cash or derivatives. In manual entry SendOrders saves them at
' once, with a key-driven confirmation step. Otherwise they go to a Strategy that runs on a
' background thread. Save raises SaveStrategyDetails and turns an Add into Modify, and Start
' refuses the Add mode. Running strategies live in gobjActiveStrategyCache under
' user^exchange^market^token, a key that Start, Pause and Stop each rebuild from txtUserID and the
' scrip ids after calling PopulateScrip or PopulateVariablesFromControl. mobjOrderEntry is shared
' state: SendOrders refills it, SaveOrder and the confirm key act on it, and Escape clears it.
Imports System.Runtime.InteropServices
Imports System.Collections.Concurrent
Imports CommonDialog
Imports GUI
Imports Constants
Imports Constants.General
Imports Infrastructure

Partial Public Class frmQuoteOrderEntry
    Inherits cmpForm


#Region "Properties"
#End Region

#Region "-- Variables for the RETAIN_CLIENT option in Quote Entry --------"
#End Region

#Region "-- Variables for the CONTROL_ON_ORDER_ENTRY option in Quote Entry --------"
#End Region

#Region "-- Variables for the BACKOFFICE_ID_OF_PREVIOUS_ORDER option in Quote Entry --------"
#End Region

#Region "Methods"

    ''' <summary>
    ''' Sets up the parts shared by every mode, then branches. Manual entry routes every control's
    ''' keys to ControlKeyDown, while strategy entry arranges the controls by mode. In Start mode
    ''' all inputs and buttons are locked and only shown. In Pause mode the static panel, scrip
    ''' search, client, pro-client and frequency are disabled before PopulateControls fills them.
    ''' Any other mode opens an editable form focused on the strategy name.
    ''' </summary>
    Private Sub frmQuoteOrderEntry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ColorControls()
        lblConfirm.Visible = False
        gobjUtilityEMS.FillExchangeCombo(cboExchange, False)
        gobjUtilityEMS.FillMarketCombo(cboMarket, False)
        gobjUtilityEMS.SetExchangeId(cboExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))
        ctlUserControl.LoginDetails = gobjUtilityLoginDetails
        cboFrequency.SelectedIndex = 0
        ' Quantity, duration and rounds accept numeric keys only; the three price boxes use the
        ' handler that also lets a minus or plus sign through.
        AddHandler txtQuantity.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtBuyPrice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress_withMinusPlusSign
        AddHandler txtDuration.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtRounds.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtSellPrice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress_withMinusPlusSign
        AddHandler txtSellPriceDiff.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress_withMinusPlusSign
        ' In manual entry the keys of every nested control also reach ControlKeyDown, because
        ' Enter and the confirm key drive the whole save flow there.
        If mblnIsManualEntry = True Then
            SetKeyDownControl(Me.Controls)
        Else
            If mintMode = modMDI.enumBOLTOrderEntryMode.Start Then
                EnableDisableControls(False)
                EnableDisableButtons(False)
                PopulateControls()
            ElseIf mintMode = modMDI.enumBOLTOrderEntryMode.Pause Then
                pnlStaticControls.Enabled = False
                pnlScripSearch.Enabled = False
                ctlUserControl.Enabled = False
                chkProClient.Enabled = False
                cboFrequency.Enabled = False
                PopulateControls()
            Else
                EnableDisableControls(True)
                EnableDisableButtons(True)
                Me.txtStrategyName.Focus()
                ' Pro-client is ticked by default only when both the form's DefaultProClient and
                ' the global setting allow it.
                If DefaultProClient = True AndAlso gblnDefaultSettingOfProClientIfApplicable = True Then
                    chkProClient.Checked = True
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Copies the stored strategy into the controls and does nothing when no strategy is loaded.
    ''' Numbers reach the text boxes through implicit conversion to text, and the status label shows
    ''' the stored Status as it is.
    ''' </summary>
    Private Sub PopulateControls()

        If mobjStrategyDetails IsNot Nothing Then
            Me.txtStrategyName.Text = mobjStrategyDetails.Strategy_Name
            Me.cboExchange.Text = mobjStrategyDetails.ExchangeString
            Me.cboMarket.Text = mobjStrategyDetails.MarketString
            Me.chkProClient.Checked = IsProClient(mobjStrategyDetails.Pro_Cli)
            Me.ctlUserControl.SetTxtBackOfficeId = mobjStrategyDetails.User_For_Strategy
            Me.txtUserID.Text = mobjStrategyDetails.UserId

            Me.txtQuantity.Text = mobjStrategyDetails.Qty
            Me.txtBuyPrice.Text = mobjStrategyDetails.Buy_Price_lmt
            Me.txtSellPriceDiff.Text = mobjStrategyDetails.Price_diff
            Me.txtSellPrice.Text = mobjStrategyDetails.Sell_Price_lmt
            ' The stored frequency id is turned back into its combo text; ValidateControls and
            ' AutoQuoteEntry later map that text back to an id with GetFrequecyId.
            Me.cboFrequency.Text = GetFrequecyString(mobjStrategyDetails.Frequency)

            Me.txtRounds.Text = mobjStrategyDetails.No_of_Rounds
            Me.txtDuration.Text = mobjStrategyDetails.Duration_In_Min / 10000
            Me.lblStatus.Text = mobjStrategyDetails.Status
            Me.chkAutoUpgradeQuote.Checked = mobjStrategyDetails.IsAutoUpdateQuote

            ' Equity scrips are picked by symbol and series, and all other markets by the contract
            ' selector, so only the matching search panel is shown.
            If mobjStrategyDetails.MarketId = SELRANEX_EQUITY_VALUE Then
                Me.pnlContractSearch.Visible = False
                Me.pnlSecuritySearch.Visible = True

                Me.ctlSymbol.Text = mobjStrategyDetails.Symbol
                Me.txtSeries.Text = mobjStrategyDetails.Series
            Else
                Me.pnlContractSearch.Visible = True
                Me.pnlSecuritySearch.Visible = False

                ' DoNotFireAnyEvents is held True for the five contract assignments and put back
                ' to False after them, so the selector is not acted on part way through filling
                ' it.
                Me.ctlContractSelector.DoNotFireAnyEvents = True
                Me.ctlContractSelector.InstrumentName = mobjStrategyDetails.Instrument
                Me.ctlContractSelector.ExpiryDate = mobjStrategyDetails.Expiry_Dt
                Me.ctlContractSelector.DisplayStrikePrice = mobjStrategyDetails.Strike_prc
                Me.ctlContractSelector.OptionType = mobjStrategyDetails.Option_type
                Me.ctlContractSelector.Symbol = mobjStrategyDetails.Symbol
                Me.ctlContractSelector.DoNotFireAnyEvents = False
            End If

            ' The summary labels start from the counters last stored with the strategy; a running
            ' strategy then updates them through the events hooked in AutoQuoteEntry.
            UpdateExecutedQty(BUY_VALUE, mobjStrategyDetails.Lv_Executed_Buy_Qty)
            UpdateExecutedQty(SELL_VALUE, mobjStrategyDetails.Lv_Executed_Sell_Qty)
            UpdatePendingQty(BUY_VALUE, mobjStrategyDetails.Lv_Pending_Buy_Qty)
            UpdatePendingQty(SELL_VALUE, mobjStrategyDetails.Lv_Pending_Sell_Qty)
            UpdateExecutedRounds(BUY_VALUE, mobjStrategyDetails.Lv_Executed_Buy_Rounds)
            UpdateExecutedRounds(SELL_VALUE, mobjStrategyDetails.Lv_Executed_Sell_Rounds)
            UpdatePendingRounds(BUY_VALUE, mobjStrategyDetails.Lv_Pending_Buy_Rounds)
            UpdatePendingRounds(SELL_VALUE, mobjStrategyDetails.Lv_Pending_Sell_Rounds)
            ' PopulateScrip runs after the symbol or contract fields are filled, so it reads the
            ' loaded scrip.
            PopulateScrip()
        End If

    End Sub
    ''' <summary>
    ''' Saves the strategy definition, not orders. PopulateScrip runs first so ValidateControls
    ''' checks the scrip now on screen. The handler of SaveStrategyDetails reports problems through
    ''' strMessage, and any non-blank message counts as failure and leaves the form as it was.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strMessage As String
        strMessage = String.Empty
        PopulateScrip()
        If ValidateControls(strMessage) Then
            ' Add creates a fresh record, while any other mode updates the one already loaded into
            ' mobjStrategyDetails.
            If mintMode = modMDI.enumBOLTOrderEntryMode.Add Then
                mobjStrategyDetails = New LDB.StrategyDetails
            End If
            PopulateStrategyDetails(mobjStrategyDetails)
            btnStart.Enabled = True

            RaiseEvent SaveStrategyDetails(mobjStrategyDetails, strMessage, mobjStrategyDetails.Strategy_Id)

            If strMessage IsNot Nothing AndAlso strMessage.Trim().Length > 0 Then
                MyMessage.Show("Save Failed. " & strMessage, gstrMyTitle, Me.Text, CustomDialogIcons.icnInformation)
            Else
                RaiseEvent RefreshBook()
                MyMessage.Show("Successfully Saved. ", gstrMyTitle, Me.Text, CustomDialogIcons.icnInformation)
                EnableDisableControls(False)
                ' An edited strategy closes on success. A new one stays open in Modify mode, which
                ' is what lets Start run on it next.
                If mintMode <> modMDI.enumBOLTOrderEntryMode.Add Then
                    ' A result ends the modal window, which under Mono gives back the windows
                    ' it disabled (a Hide alone leaves them disabled).
                    Me.DialogResult = DialogResult.OK
                    Me.Hide()
                Else
                    mintMode = modMDI.enumBOLTOrderEntryMode.Modify
                End If
            End If
        Else
            MyMessage.Show(strMessage, gstrMyTitle, Me.Text, CustomDialogIcons.icnInformation)
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the cache key user^exchange^market^token from the screen, so it has to match the
    ''' key AutoQuoteEntry stored. With an empty cache the click does nothing and shows no message.
    ''' </summary>
    Private Sub btnPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPause.Click
        Dim objStrategy As Strategy
        Dim strStrategyCacheId As String
        If gobjActiveStrategyCache.Count > 0 Then
            PopulateScrip()
            strStrategyCacheId = txtUserID.Text & "^" & mintExchangeId & "^" & mintMarketId & "^" & mlngToken
            objStrategy = gobjActiveStrategyCache(strStrategyCacheId)
            If objStrategy IsNot Nothing Then
                ' Only the strategy thread is suspended and the strategy stays cached; a later
                ' Start finds it there and resumes it because the mode is now Pause.
                objStrategy.SuspendThread()
                mintMode = modMDI.enumBOLTOrderEntryMode.Pause ' "P"
                lblStatus.Text = GetStatusString("P")
                MyMessage.Show("Strategy Successfully Paused.", gstrMyTitle, Me.Text, CustomDialogIcons.icnInformation)
            Else
                MyMessage.Show("Strategy not present for modification, please add a new strategy.", gstrMyTitle, Me.Text, CustomDialogIcons.icnInformation)
            End If
        End If

    End Sub


    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        Dim objStrategy As Strategy
        Dim strStrategyCacheId As String
        If gobjActiveStrategyCache.Count > 0 Then
            PopulateScrip()
            strStrategyCacheId = Me.txtUserID.Text & "^" & mintExchangeId & "^" & mintMarketId & "^" & mlngToken
            objStrategy = gobjActiveStrategyCache(strStrategyCacheId)
            If objStrategy IsNot Nothing Then
                ' Stopping ends the thread, calls KillAllStratagies for the same key and drops the
                ' cache entry, so a later Start builds a new Strategy instead of resuming this
                ' one.
                objStrategy.StopThread()
                Strategy.KillAllStratagies(strStrategyCacheId)
                MyMessage.Show("Strategy Successfully Stopped.", gstrMyTitle, Me.Text, CustomDialogIcons.icnInformation)
                lblStatus.Text = GetStatusString("I")
                gobjActiveStrategyCache.Remove(strStrategyCacheId)
                objStrategy = Nothing
                ' As Save: the result gives back the windows the modal window disabled.
                Me.DialogResult = DialogResult.OK
                Me.Hide()
            Else
                MyMessage.Show("Failed to Stop. Strategy not present.", gstrMyTitle, Me.Text, CustomDialogIcons.icnInformation)
            End If
        End If
    End Sub
    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        Start()
    End Sub
    Private Sub bntCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bntCancel.Click
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Refused in Add mode, since the strategy must be saved first. Otherwise the screen values are
    ''' reread and validated, and the buy and sell orders are built. Manual entry saves them inside
    ''' SendOrders. Strategy entry hands them to AutoQuoteEntry and marks the form running (status
    ''' "R") only when that succeeds.
    ''' </summary>
    Private Sub Start()

        Dim strMessage As String
        If mintMode <> modMDI.enumBOLTOrderEntryMode.Add Then
            strMessage = String.Empty
            PopulateVariablesFromControl(True)
            If ValidateControls(strMessage) Then
                If mblnIsManualEntry = True Then
                    ' Manual entry resets the punched-order count on each start.
                    mintOrderPuncedCount = 0
                End If
                SendOrders()
                If mblnIsManualEntry = False Then
                    If AutoQuoteEntry() = True Then
                        mintMode = modMDI.enumBOLTOrderEntryMode.Start 'S'
                        lblStatus.Text = GetStatusString("R")
                        MyMessage.Show("Strategy Successfully Started.", gstrMyTitle, Me.Text, CustomDialogIcons.icnInformation)
                    End If
                End If
            Else
                MyMessage.Show(strMessage, gstrMyTitle, Me.Text, CustomDialogIcons.icnInformation)
            End If
        Else
            MyMessage.Show("Please Save the Strategy first and then Press Start.", gstrMyTitle, Me.Text, CustomDialogIcons.icnInformation)
        End If
    End Sub
    ''' <summary>
    ''' Builds one order entry per side into a new mobjOrderEntry list, replacing whatever the
    ''' previous press left there. Both sides take the same quantity; the BUY side takes the buy
    ''' price and the other side the sell price. For example, quantity 100, buy 50.10 and sell 50.30
    ''' give a BUY order of 100 at 50.10 and a SELL order of 100 at 50.30.
    ''' </summary>
    Private Sub SendOrders()

        Dim objScripsInfo As ArrayList
        Dim objCashOrderEntry As OrderEntry.CashOrderEntry
        Dim objDerivativesOrderEntry As OrderEntry.DerivativesOrderEntry

        objScripsInfo = GetCurrentlySelectedScript(Me.ctlUserControl.SubUserBackOfficeId.Trim, mintExchangeId, mintMarketId, mstrInstrumentName, mstrExpiryDate, mstrStrikePrice, mstrOptionType, mstrSymbol, mstrSeries)
        If objScripsInfo IsNot Nothing Then
            mobjOrderEntry = New ArrayList
            For Each objScripInfo As OrderEntry.OrderInfo In objScripsInfo
                ' Equity markets use the cash order classes and every other market the derivatives
                ' ones. GetCurrentlySelectedScript makes info objects of the matching type, so the
                ' DirectCast holds.
                If mintMarketId = SELRANEX_EQUITY_VALUE Then
                    DirectCast(objScripInfo, OrderEntry.CashOrderInfo).Volume = Me.txtQuantity.Text
                    If objScripInfo.BuySellIndicator = BUY Then
                        DirectCast(objScripInfo, OrderEntry.CashOrderInfo).Price = Me.txtBuyPrice.Text
                    Else
                        DirectCast(objScripInfo, OrderEntry.CashOrderInfo).Price = Me.txtSellPrice.Text
                    End If
                    objCashOrderEntry = New OrderEntry.CashOrderEntry(DirectCast(objScripInfo, OrderEntry.CashOrderInfo))
                    objCashOrderEntry.Mode = modMDI.enumBOLTOrderEntryMode.Add
                    objCashOrderEntry.BusinessLogic = gobjBusinessLogic
                    objCashOrderEntry.BuySellIndicator = objScripInfo.BuySellIndicator
                    ' CONTROL_ON_ORDER_ENTRY is set on the order class itself, so it applies to
                    ' every cash order entry, not only this one.
                    OrderEntry.CashOrderEntry.CONTROL_ON_ORDER_ENTRY = CONTROL_ON_ORDER_ENTRY
                    ' Removing before adding keeps exactly one OrderSent subscription; each
                    ' notification is passed on through OrderSentToServer.
                    RemoveHandler objCashOrderEntry.OrderSent, AddressOf OrderSentToServer
                    AddHandler objCashOrderEntry.OrderSent, AddressOf OrderSentToServer
                    SetCashValuesFromControl(objCashOrderEntry, DirectCast(objScripInfo, OrderEntry.CashOrderInfo).Price)
                    mobjOrderEntry.Add(objCashOrderEntry)
                Else
                    DirectCast(objScripInfo, OrderEntry.DerivativesOrderInfo).Volume = Me.txtQuantity.Text
                    If objScripInfo.BuySellIndicator = BUY Then
                        DirectCast(objScripInfo, OrderEntry.DerivativesOrderInfo).Price = Me.txtBuyPrice.Text
                    Else
                        DirectCast(objScripInfo, OrderEntry.DerivativesOrderInfo).Price = Me.txtSellPrice.Text
                    End If
                    objDerivativesOrderEntry = New OrderEntry.DerivativesOrderEntry(DirectCast(objScripInfo, OrderEntry.DerivativesOrderInfo))
                    objDerivativesOrderEntry.Mode = modMDI.enumBOLTOrderEntryMode.Add
                    objDerivativesOrderEntry.BusinessLogic = gobjBusinessLogic
                    objDerivativesOrderEntry.BuySellIndicator = objScripInfo.BuySellIndicator
                    OrderEntry.DerivativesOrderEntry.CONTROL_ON_ORDER_ENTRY = CONTROL_ON_ORDER_ENTRY
                    RemoveHandler objDerivativesOrderEntry.OrderSent, AddressOf OrderSentToServer
                    AddHandler objDerivativesOrderEntry.OrderSent, AddressOf OrderSentToServer
                    SetDerivativeValuesFromControl(objDerivativesOrderEntry, DirectCast(objScripInfo, OrderEntry.DerivativesOrderInfo).Price)
                    mobjOrderEntry.Add(objDerivativesOrderEntry)
                End If
            Next
            ' Only manual entry saves here. Strategy entry leaves the built orders in
            ' mobjOrderEntry for AutoQuoteEntry to hand to the Strategy.
            If mblnIsManualEntry Then
                SaveOrder()
            End If
        Else
            ' When the scrip lookup gives nothing, the failure is only logged and mobjOrderEntry
            ' keeps its previous value.
            Logger.WriteLog("Error in ManualQuoteEntry,SendOrders. Currently Selected Scrip is nothing")
        End If
    End Sub
#Region "-- Save Sending Orders"
    ''' <summary>
    ''' Called from SendOrders and again from ControlKeyDown on the confirm key. What it does
    ''' afterwards depends on the OrderEntryState the order entries report, not on which call this
    ''' is.
    ''' </summary>
    Private Sub SaveOrder()
        Dim blnOrderSavedSuccessful As Boolean
        Dim strMessage As String
        Dim intMessageType As Integer
        Dim i As Integer
        Dim blnMaxAlloweld As Boolean
        strMessage = String.Empty
        ' Orders are saved in list order, buy then sell. The loop stops at the first failure, so
        ' mintOrderEntryState and strMessage come from the last order tried.
        For i = 0 To mobjOrderEntry.Count - 1
            If mobjOrderEntry(i).GetType() Is GetType(OrderEntry.CashOrderEntry) Then
                blnOrderSavedSuccessful = DirectCast(mobjOrderEntry(i), OrderEntry.CashOrderEntry).SaveOrder(strMessage, intMessageType, False, False, False)
                mintOrderEntryState = DirectCast(mobjOrderEntry(i), OrderEntry.CashOrderEntry).OrderEntryState
            Else
                blnOrderSavedSuccessful = DirectCast(mobjOrderEntry(i), OrderEntry.DerivativesOrderEntry).SaveOrder(strMessage, intMessageType, False, False, True, False)
                mintOrderEntryState = DirectCast(mobjOrderEntry(i), OrderEntry.DerivativesOrderEntry).OrderEntryState
            End If
            If Not blnOrderSavedSuccessful Then Exit For
        Next

        If mintOrderEntryState = OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.OrderEntered Then
            mlbnOrderEntered = True

        End If

        ' A confirmation whose message mentions MAX, in any letter case, is put to the user. On
        ' Yes every order is saved again, cash orders with True as their third argument. Either
        ' answer sets blnMaxAlloweld, so the message is not shown a second time below.
        If intMessageType = General.MESSAGE_TYPE.Confirmation AndAlso Me.txtQuantity.Text.Length > 0 AndAlso strMessage IsNot Nothing AndAlso strMessage.Length > 0 AndAlso UCase(strMessage).IndexOf("MAX") >= 0 Then

            If MyMessage.Show(strMessage & vbCrLf & " Do you want to proceed ?", gstrMyTitle, Me.Text, CustomDialogButtons.btnYesNo, CustomDialogIcons.icnInformation) = CustomDialogResults.dlgYes Then
                For i = 0 To mobjOrderEntry.Count - 1
                    If mobjOrderEntry(i).GetType() Is GetType(OrderEntry.CashOrderEntry) Then
                        blnOrderSavedSuccessful = DirectCast(mobjOrderEntry(i), OrderEntry.CashOrderEntry).SaveOrder(strMessage, intMessageType, True, False, False)
                    Else
                        blnOrderSavedSuccessful = DirectCast(mobjOrderEntry(i), OrderEntry.DerivativesOrderEntry).SaveOrder(strMessage, intMessageType, False, False, True, False)
                    End If
                Next

                blnMaxAlloweld = True
            Else
                blnMaxAlloweld = True
            End If

        End If

        ' With the retain-client option on and the box ticked, the back office id of the order at
        ' index 1 is remembered only while none is remembered yet. Unticking the box forgets it.
        If RETAIN_CLIENT AndAlso mobjOrderEntry(1).Mode = frmQuoteOrderEntry.MODES.Add Then
            If chkRetainClient.Checked = True Then
                If BACKOFFICE_ID_OF_PREVIOUS_ORDER = "" Then
                    BACKOFFICE_ID_OF_PREVIOUS_ORDER = CType(mobjOrderEntry(1), OrderEntry.OrderInfo).BackOfficeId
                End If

            Else
                BACKOFFICE_ID_OF_PREVIOUS_ORDER = ""
            End If
        End If

        ' From here on the order at index 1 decides what happens; that is the sell side as
        ' SendOrders builds it. While it waits for confirmation the fields are locked unless it is
        ' an edit, and the label names the key that confirms.
        If blnOrderSavedSuccessful = True AndAlso mobjOrderEntry(1).OrderEntryState = OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.SendForConfirmation AndAlso mobjOrderEntry(1).UsedForBulkOrders = False Then
            If mobjOrderEntry(1).Mode = frmQuoteOrderEntry.MODES.Edit Then

            Else
                EnableDisableControls(False)
            End If

            ' A custom second key is named in preference to Ctrl. If neither setting applies, the
            ' label keeps its previous text.
            If gblnCustomOrderEntryKeys AndAlso Not gstrOrderKey2 = "" Then
                lblConfirm.Text = "Press " & gstrOrderKey2 & " To Confirm"
            ElseIf gblnControlOnOrderEntry Then
                lblConfirm.Text = "Press Ctrl To Confirm"
            End If

            lblConfirm.Visible = True
            lblConfirm.Focus()
        ElseIf blnOrderSavedSuccessful = False AndAlso mobjOrderEntry(1).OrderEntryState = OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.ValidationRequired Then
            If mobjOrderEntry(1).Mode = frmQuoteOrderEntry.MODES.Edit Then

            Else
                EnableDisableControls(True)
            End If
            lblConfirm.Visible = False
        End If

        If blnMaxAlloweld = False AndAlso strMessage IsNot Nothing AndAlso strMessage.Length > 0 Then
            If intMessageType = General.MESSAGE_TYPE.Error Then
                MyMessage.Show(strMessage, gstrMyTitle, Me.Text, CustomDialogIcons.icnError)
            Else
                MyMessage.Show(strMessage, gstrMyTitle, Me.Text, CustomDialogIcons.icnInformation)
            End If
        End If

        ' Once the order is entered the form hides. Focus then goes to the active popup window if
        ' it is visible, else to the active MDI child, else to the MDI main window.
        If mobjOrderEntry(1).OrderEntryState = OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.OrderEntered Then
            Me.Hide()
            If mobjOrderEntry(1).Mode <> frmQuoteOrderEntry.MODES.Edit Then
                Dim objFrm As Form
                Dim intFrmHWnd As Long
                If Not gfrmPopupWinColl Is Nothing Then
                    objFrm = CType(gfrmPopupWinColl.Item(gstrActivePopupWin), cmpForm)
                    If objFrm IsNot Nothing Then
                        If objFrm.Visible = True AndAlso Not objFrm.Handle = IntPtr.Zero Then
                            ' Putfocus is given the window handle as a 64-bit number.
                            intFrmHWnd = objFrm.Handle.ToInt64()
                            Putfocus((intFrmHWnd))
                            Exit Sub
                        End If
                    End If
                End If
                If Not gfrmMDIMain.ActiveMdiChild Is Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible = True AndAlso Not gfrmMDIMain.ActiveMdiChild.Handle = IntPtr.Zero Then
                    intFrmHWnd = gfrmMDIMain.ActiveMdiChild.Handle.ToInt64()
                    Putfocus((intFrmHWnd))
                Else
                    intFrmHWnd = gfrmMDIMain.Handle.ToInt64()
                    Putfocus((intFrmHWnd))
                End If
            End If

        End If
    End Sub
#End Region

#End Region

#Region "Quote entry keys, summary and strategy start"

    ''' <summary>
    ''' Frequency ids as the strategy table stores them (LDB.StrategyDetails.GetFrequecyId).
    ''' </summary>
    Public Enum OrderEntryFrequencies As Short
        None = 0
        Unlimited = 1
        LimitedTime = 2
        LimitedOrders = 3
    End Enum

    ''' <summary>
    ''' Pro/client indicator as the strategy table stores it (LDB.StrategyDetails.GetProClientIndicator).
    ''' </summary>
    Public Enum OrderEntryClientType As Short
        NonProClient = 1
        ProClient = 2
    End Enum

    ''' <summary>
    ''' Walks the whole control tree so every nested control sends its KeyDown to ControlKeyDown.
    ''' </summary>
    Private Sub SetKeyDownControl(ByRef pobjControls As Control.ControlCollection)
        ' Removing before adding keeps one handler per control even if this runs again; the
        ' recursion reaches controls inside panels and user controls.
        For Each objControl As Control In pobjControls
            RemoveHandler objControl.KeyDown, AddressOf Me.ControlKeyDown
            AddHandler objControl.KeyDown, AddressOf Me.ControlKeyDown
            If objControl.Controls.Count > 0 Then
                SetKeyDownControl(objControl.Controls)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The window's keys (the form sees them first, KeyPreview; manual entry joins its controls
    ''' too): Enter (or the first custom key) starts, in manual entry building and saving the buy
    ''' and sell orders; while they wait for confirmation, Ctrl (or the second custom key) sends
    ''' them and Escape drops them. Escape otherwise hides the window.
    ''' </summary>
    Private Sub ControlKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' A key already marked handled is ignored. While orders wait for confirmation only the
        ' confirm key and Escape act, so Enter cannot start a second set.
        If e.Handled Then Exit Sub
        If lblConfirm.Visible AndAlso mobjOrderEntry IsNot Nothing Then
            If IsConfirmKey(e) Then
                SaveOrder()
                e.Handled = True
            ElseIf e.KeyCode = Keys.Escape Then
                ' Escape discards the pending orders and reopens the fields; a later confirm key
                ' finds no orders and falls through to the other keys.
                mobjOrderEntry = Nothing
                lblConfirm.Visible = False
                EnableDisableControls(True)
                e.Handled = True
            End If
        ElseIf e.KeyCode = Keys.Return OrElse (gblnCustomOrderEntryKeys AndAlso gstrOrderKey1 <> "" AndAlso e.KeyCode.ToString = gstrOrderKey1) Then
            Start()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            ' As the Hide button: its Cancel result ends a modal window (ShowDialog), which under Mono
            ' gives back the windows the dialog disabled (a Hide alone leaves them disabled).
            Me.DialogResult = DialogResult.Cancel
            Me.Hide()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' A custom second key replaces Ctrl entirely, so once one is set Ctrl no longer confirms.
    ''' Without it, Ctrl confirms only when gblnControlOnOrderEntry is on.
    ''' </summary>
    Private Shared Function IsConfirmKey(ByVal e As KeyEventArgs) As Boolean
        If gblnCustomOrderEntryKeys AndAlso gstrOrderKey2 <> "" Then
            Return e.KeyCode.ToString = gstrOrderKey2
        End If
        Return gblnControlOnOrderEntry AndAlso e.KeyCode = Keys.ControlKey
    End Function

    ''' <summary>
    ''' Checks what Save and Start need: a client, a scrip found in the masters, a quantity, both
    ''' prices and, outside manual entry, a strategy name and the count of the chosen frequency. The
    ''' first failure is returned in pstrMessage.
    ''' </summary>
    Private Function ValidateControls(ByRef pstrMessage As String) As Boolean
        ' Checks run in this order and stop at the first failure, which also moves focus to the
        ' field; the scrip check has no field to focus. For example, a quantity of "0" is numeric
        ' but fails the greater-than-zero test. CDbl is reached only after IsNumeric has passed.
        If Not mblnIsManualEntry AndAlso txtStrategyName.Text.Trim.Length = 0 Then
            pstrMessage = "Please enter the Strategy Name."
            txtStrategyName.Focus()
        ElseIf ctlUserControl.SubUserBackOfficeId Is Nothing OrElse ctlUserControl.SubUserBackOfficeId.Trim.Length = 0 Then
            pstrMessage = "Please select a valid Client."
            ctlUserControl.Focus()
        ElseIf mobjScrip Is Nothing OrElse mlngToken <= 0 Then
            pstrMessage = "Please select a valid Scrip."
        ElseIf Not IsNumeric(txtQuantity.Text) OrElse CDbl(txtQuantity.Text) <= 0 Then
            pstrMessage = "Please enter a valid Quantity."
            txtQuantity.Focus()
        ElseIf Not IsNumeric(txtBuyPrice.Text) Then
            pstrMessage = "Please enter a valid Buy Price."
            txtBuyPrice.Focus()
        ElseIf Not IsNumeric(txtSellPrice.Text) Then
            pstrMessage = "Please enter a valid Sell Price."
            txtSellPrice.Focus()
        ElseIf Not mblnIsManualEntry AndAlso GetFrequecyId(cboFrequency.Text) = OrderEntryFrequencies.LimitedOrders AndAlso (Not IsNumeric(txtRounds.Text) OrElse CDbl(txtRounds.Text) <= 0) Then
            pstrMessage = "Please enter the No. Of Rounds."
            txtRounds.Focus()
        ElseIf Not mblnIsManualEntry AndAlso GetFrequecyId(cboFrequency.Text) = OrderEntryFrequencies.LimitedTime AndAlso (Not IsNumeric(txtDuration.Text) OrElse CDbl(txtDuration.Text) <= 0) Then
            pstrMessage = "Please enter the Duration In Mins."
            txtDuration.Focus()
        Else
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' The summary labels: any indicator other than BUY_VALUE updates the sell label.
    ''' </summary>
    Private Sub UpdateExecutedQty(ByVal pintBuySellIndicator As Short, ByVal plngValue As Long)
        If pintBuySellIndicator = BUY_VALUE Then
            lblBuyExecutedLots.Text = plngValue
        Else
            lblSellExecutedLots.Text = plngValue
        End If
    End Sub

    Private Sub UpdateExecutedRounds(ByVal pintBuySellIndicator As Short, ByVal plngValue As Long)
        If pintBuySellIndicator = BUY_VALUE Then
            lblBuyExecutedRounds.Text = plngValue
        Else
            lblSellExecutedRounds.Text = plngValue
        End If
    End Sub

    Private Sub UpdatePendingRounds(ByVal pintBuySellIndicator As Short, ByVal plngValue As Long)
        If pintBuySellIndicator = BUY_VALUE Then
            lblBuyPendingRounds.Text = plngValue
        Else
            lblSellPendingRounds.Text = plngValue
        End If
    End Sub

    ''' <summary>
    ''' The buy and the sell order of the quote for the scrip on screen, in that order: SendOrders
    ''' prices the BUY one at the buy price and the other at the sell price. An empty list, after
    ''' a message, when the scrip is not in the masters.
    ''' </summary>
    Private Function GetCurrentlySelectedScript(ByVal pstrBackOfficeId As String, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, _
                                               ByVal pstrInstrumentName As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, _
                                               ByVal pstrOptionType As String, ByVal pstrSymbol As String, ByVal pstrSeries As String) As ArrayList
        Dim lobjList As New ArrayList
        Dim lobjScript As IScript
        Dim lobjOrderInfo As OrderEntry.OrderInfo
        ' Looks the scrip up in gobjUtilitySQLScript when either LDB flag is set, otherwise in
        ' gobjUtilityScript, with the same arguments.
        If gblnLDBSelf OrElse gblnLDBAll Then
            lobjScript = gobjUtilitySQLScript.GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrInstrumentName, pstrExpiryDate, pstrStrikePrice, pstrOptionType, pstrSeries)
        Else
            lobjScript = gobjUtilityScript.GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrInstrumentName, pstrExpiryDate, pstrStrikePrice, pstrOptionType, pstrSeries)
        End If
        If lobjScript Is Nothing Then
            MyMessage.Show("Scrip Not found.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Return lobjList
        End If
        ' Makes two info objects, BUY then SELL, that share the one found script. The order
        ' matters because SaveOrder reads the entry at index 1 as the second side.
        For Each lstrSide As String In New String() {BUY, SELL}
            If pintMarketId = SELRANEX_EQUITY_VALUE Then
                lobjOrderInfo = New OrderEntry.CashOrderInfo
                CType(lobjOrderInfo, OrderEntry.CashOrderInfo).SecurityInfo = lobjScript
                CType(lobjOrderInfo, OrderEntry.CashOrderInfo).Symbol = lobjScript.Symbol
                ' The cash series comes from the argument, while derivatives copy every contract
                ' field from the found contract rather than from the arguments.
                CType(lobjOrderInfo, OrderEntry.CashOrderInfo).Series = pstrSeries
            Else
                lobjOrderInfo = New OrderEntry.DerivativesOrderInfo
                With CType(lobjOrderInfo, OrderEntry.DerivativesOrderInfo)
                    .ContractInfo = lobjScript
                    .Symbol = .ContractInfo.Symbol
                    .InstrumentName = .ContractInfo.InstrumentName
                    .ExpiryDate = .ContractInfo.ExpiryDate
                    .StrikePrice = .ContractInfo.StrikePrice
                    .OptionType = .ContractInfo.OptionType
                End With
            End If
            lobjOrderInfo.BuySellIndicator = lstrSide
            ' Both the login id and the back office id carry the client passed in, and the token
            ' is the found script's Id.
            lobjOrderInfo.LoginId = pstrBackOfficeId
            lobjOrderInfo.BackOfficeId = pstrBackOfficeId
            lobjOrderInfo.Exchange = gobjUtilityEMS.GetExchangeString(pintExchangeId)
            lobjOrderInfo.Market = gobjUtilityEMS.GetMarketString(pintMarketId)
            lobjOrderInfo.Token = lobjScript.Id
            lobjList.Add(lobjOrderInfo)
        Next
        Return lobjList
    End Function

    Private Sub OrderSentToServer(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        ' Passes each OrderSent notification on, unchanged, as the form's own ForceFullOrderSent
        ' event.
        RaiseEvent ForceFullOrderSent(pstrMessage, pstrBuySellIndicator)
    End Sub

    ''' <summary>
    ''' Starts the saved strategy on its own thread with the orders SendOrders built, or resumes it
    ''' when it is paused. The strategy is kept in gobjActiveStrategyCache under
    ''' user^exchange^market^token, the key Pause and Stop look it up by, and its counters are
    ''' shown in the summary labels.
    ''' </summary>
    Private Function AutoQuoteEntry() As Boolean
        Dim lstrKey As String = txtUserID.Text & "^" & mintExchangeId & "^" & mintMarketId & "^" & mlngToken
        Dim lobjStrategy As Strategy
        Dim lstrMessage As String = String.Empty
        Dim llngRounds As Long = 0
        Dim ldblDuration As Double = 0
        Dim ldblPriceDifference As Double = 0

        ' A strategy already cached for this user and scrip is resumed if the form is in Pause
        ' mode or the status label shows paused. Otherwise a second one for the same key is
        ' refused.
        If gobjActiveStrategyCache.ContainsKey(lstrKey) Then
            lobjStrategy = CType(gobjActiveStrategyCache(lstrKey), Strategy)
            If mintMode = modMDI.enumBOLTOrderEntryMode.Pause OrElse GetStatusID(lblStatus.Text) = "P" Then
                lobjStrategy.ResumeThread()
                Return True
            End If
            MyMessage.Show("The Strategy is already running for this scrip.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Return False
        End If
        ' Nothing is run when mobjOrderEntry holds no orders.
        If mobjOrderEntry Is Nothing OrElse mobjOrderEntry.Count = 0 Then Return False

        ' Only LimitedOrders passes a rounds count and only LimitedTime passes a duration; other
        ' frequencies pass 0 for both. A price difference that is not numeric, blank included,
        ' becomes 0.
        Select Case GetFrequecyId(cboFrequency.Text)
            Case OrderEntryFrequencies.LimitedOrders
                llngRounds = CLng(txtRounds.Text)
            Case OrderEntryFrequencies.LimitedTime
                ldblDuration = CDbl(txtDuration.Text)
        End Select
        If IsNumeric(txtSellPriceDiff.Text) Then ldblPriceDifference = CDbl(txtSellPriceDiff.Text)

        ' The Strategy gets the key without the user part. For user "U1", exchange 1, market 2 and
        ' token 500, the cache key is "U1^1^2^500" and the Strategy's key is "1^2^500".
        lobjStrategy = New Strategy(mobjOrderEntry, txtStrategyName.Text.Trim, llngRounds, ldblDuration, CLng(txtQuantity.Text), _
                                    mintExchangeId & "^" & mintMarketId & "^" & mlngToken, ldblPriceDifference)
        lobjStrategy.OrderEntryForm = Me
        lobjStrategy.StrategyDetails = mobjStrategyDetails
        lobjStrategy.StartTime = Now
        ' The thread is a background thread, so it does not keep the process alive when the
        ' application closes.
        lobjStrategy.StrategyThread = New System.Threading.Thread(AddressOf lobjStrategy.Run) With {.IsBackground = True}
        ' The strategy raises its counters on its own thread. BeginInvoke queues each label update
        ' onto the form's thread without blocking the strategy.
        AddHandler lobjStrategy.Event_ExecutedQtyChanged, Sub(pintSide As Short, plngValue As Long) BeginInvoke(Sub() UpdateExecutedQty(pintSide, plngValue))
        AddHandler lobjStrategy.Event_PendingQtyChanged, Sub(pintSide As Short, plngValue As Long) BeginInvoke(Sub() UpdatePendingQty(pintSide, plngValue))
        AddHandler lobjStrategy.Event_ExecutedRoundsChanged, Sub(pintSide As Short, plngValue As Long) BeginInvoke(Sub() UpdateExecutedRounds(pintSide, plngValue))
        AddHandler lobjStrategy.Event_PendingRoundsChanged, Sub(pintSide As Short, plngValue As Long) BeginInvoke(Sub() UpdatePendingRounds(pintSide, plngValue))
        AddHandler lobjStrategy.ValidationFailed, Sub(pstrMessage As String) BeginInvoke(Sub() HandleValidation(pstrMessage))
        lobjStrategy.StrategyStarted = True
        ' The strategy is cached before StartThread runs. If StartThread fills lstrMessage, the
        ' entry is removed again and Start is reported as failed.
        gobjActiveStrategyCache(lstrKey) = lobjStrategy
        lblTime.Text = Now.ToString("HH:mm:ss")

        lobjStrategy.StartThread(lstrMessage)
        If lstrMessage.Trim.Length > 0 Then
            gobjActiveStrategyCache.Remove(lstrKey)
            MyMessage.Show("Failed to Start. " & lstrMessage, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Return False
        End If
        Return True
    End Function

#End Region

End Class
