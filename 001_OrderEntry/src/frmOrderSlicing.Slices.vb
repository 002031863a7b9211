' Lets the user place a quantity at once or slice it into smaller orders sent over time.
' ValidateControls copies the entry boxes into the form's m-prefixed fields. GetSliceQuantity and
' ShowSlices then read those fields, so a fresh validation must come before every slice
' calculation or listing. BuildOrderEntries turns the fields into a cash or derivatives entry, and
' an OrderSlicingStrategy runs that entry on a background thread. The strategy's progress and
' failure events are posted back to the UI thread with BeginInvoke. mobjSlicingStrategy and the
' key added to TokenColl exist only while slicing runs; SlicingEnded and the closing handler clear
' both.
Imports Constants
Imports Utilities

''' <summary>
''' The slicing job of the window: Place sends the whole quantity as one order, Refresh works out
''' the slices and lists them, Slice sends them one by one through an OrderSlicingStrategy on its
''' own thread at the slice interval (the list marking those sent), Stop ends that strategy.
''' </summary>
Partial Public Class frmOrderSlicing

    ''' <summary>
    ''' The running strategy. While it is set and StrategyStarted is true, Slice refuses to start
    ''' another and Stop has something to stop; SlicingEnded and FormClosing set it back to Nothing.
    ''' </summary>
    Private mobjSlicingStrategy As OrderSlicingStrategy

    ''' <summary>
    ''' Setting SelectedIndex on the order-type and slice-type combos raises their
    ''' SelectedIndexChanged handlers below, which enable or disable the trigger-price, rounds and
    ''' end-time boxes to match the default choice.
    ''' </summary>
    Private Sub frmOrderSlicing_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        gobjUtilityEMS.FillExchangeCombo(cboExchange, False)
        gobjUtilityEMS.FillMarketCombo(cboMarket, False)
        gobjUtilityEMS.SetExchangeId(cboExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))
        ctlLoginBackOfficeID.LoginDetails = gobjUtilityLoginDetails
        cboBuySell.SelectedIndex = 0
        cboOrderType.SelectedIndex = 0
        cboPriceType.Text = "MANUAL"
        cboSliceType.SelectedIndex = 0
        pnlSlicingIndicator.Visible = False
        ' Checking the box here raises chkProClient_CheckedChanged just as a user click would.
        If DefaultProClient AndAlso gblnDefaultSettingOfProClientIfApplicable Then chkProClient.Checked = True
        AddHandler txtQuantity.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtMaxSliceQuantity.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtRounds.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtQtyPerSlice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
    End Sub

    ''' <summary>
    ''' Reads the entry boxes into the form's variables and checks them; returns the first fault in
    ''' pstrMessage.
    ''' </summary>
    Private Function ValidateControls(ByRef pstrMessage As String) As Boolean
        ' Runs before the checks below, which read mobjScrip, mlngToken and mintBoardLotQty.
        PopulateScrip()
        mstrBuySellString = cboBuySell.Text
        mstrSliceType = cboSliceType.Text
        mstrPriceType = cboPriceType.Text
        mstrOrderType = cboOrderType.Text
        mblnProClient = chkProClient.Checked
        mstrLoginID = ctlLoginBackOfficeID.SubUserBackOfficeId
        ' Val takes the leading number of the text and yields 0 for empty or non-numeric text, so
        ' blank boxes fall through to the zero checks below. CLng rounds half to even, so "2.5"
        ' becomes 2.
        mlngQuantityToSlice = CLng(Val(txtQuantity.Text))
        mlngMaxSliceQty = CLng(Val(txtMaxSliceQuantity.Text))
        mdecPrice = CDec(Val(txtPrice.Text))
        mdecTriggerPrice = CDec(Val(txtTriggerPrice.Text))
        mdecPriceFactor = CDec(Val(txtPriceTick.Text))
        mobjStartTime = dtpStartTime.Value
        mobjEndTime = dtpEndTime.Value
        ' The interval in whole seconds, for example 0 h, 1 min and 30 s gives 90.
        mlngSliceIntervalInSeconds = CLng(numIntervalHour.Value * 3600 + numIntervalMinutes.Value * 60 + numIntervalSeconds.Value)

        ' Only the first failing check sets the message. Example: with a board lot of 50, a
        ' quantity of 120 leaves 120 Mod 50 = 20 and is refused. A lot of 0 or 1 skips that check.
        If mobjScrip Is Nothing OrElse mlngToken = 0 Then
            pstrMessage = "Please select a valid Scrip."
        ElseIf mstrBuySellString.Trim.Length = 0 Then
            pstrMessage = "Please select Buy or Sell."
        ElseIf mlngQuantityToSlice <= 0 Then
            pstrMessage = "Please enter the Quantity to Slice."
        ElseIf mintBoardLotQty > 1 AndAlso mlngQuantityToSlice Mod mintBoardLotQty <> 0 Then
            pstrMessage = "Quantity to Slice should be in multiples of " & mintBoardLotQty & "."
        ElseIf mstrPriceType = "MANUAL" AndAlso mdecPrice <= 0 Then
            pstrMessage = "Please enter the Price."
        ElseIf mstrSliceType = "Limited Time" AndAlso mobjEndTime <= Now Then
            pstrMessage = "End Time should be later than now."
        End If
        ' Callers pass String.Empty, so a message left empty or Nothing means every check passed.
        Return pstrMessage Is Nothing OrElse pstrMessage.Length = 0
    End Function

    ''' <summary>
    ''' The quantity of one slice: the quantity over the number of slices for limited rounds, else
    ''' the quantity per slice given, else mintQtySlicingPercentage percent of the quantity; kept
    ''' under the maximum slice quantity and made up to whole board lots.
    ''' </summary>
    Private Function GetSliceQuantity() As Long
        Dim llngSliceQty As Long
        ' The rounds box is read here, not in ValidateControls, and a later Refresh overwrites it
        ' with the worked-out count.
        mlngRounds = CLng(Val(txtRounds.Text))
        If mstrSliceType = "Limited Rounds" AndAlso mlngRounds > 0 Then
            ' "/" divides as Double before rounding up, so 1000 over 3 rounds gives
            ' Ceiling(333.33) = 334.
            llngSliceQty = CLng(Math.Ceiling(mlngQuantityToSlice / mlngRounds))
        ElseIf Val(txtQtyPerSlice.Text) > 0 Then
            llngSliceQty = CLng(Val(txtQtyPerSlice.Text))
        Else
            ' With mintQtySlicingPercentage at 10, a quantity of 1000 gives Ceiling(100) = 100.
            llngSliceQty = CLng(Math.Ceiling(mlngQuantityToSlice * mintQtySlicingPercentage / 100))
        End If
        If mlngMaxSliceQty > 0 AndAlso llngSliceQty > mlngMaxSliceQty Then llngSliceQty = mlngMaxSliceQty
        If mintBoardLotQty > 1 Then
            ' Rounds up to whole lots, then drops one lot if that passes the maximum. Example: 334
            ' with a lot of 50 becomes 350, and with a maximum of 340 it drops to 300. When the
            ' maximum is below one lot, the drop is skipped and the slice stays one lot.
            llngSliceQty = CLng(Math.Ceiling(llngSliceQty / mintBoardLotQty)) * mintBoardLotQty
            If mlngMaxSliceQty >= mintBoardLotQty AndAlso llngSliceQty > mlngMaxSliceQty Then llngSliceQty -= mintBoardLotQty
        End If
        ' A slice is never below 1 or above the whole quantity, which also keeps the division
        ' below from dividing by zero.
        If llngSliceQty < 1 Then llngSliceQty = 1
        If llngSliceQty > mlngQuantityToSlice Then llngSliceQty = mlngQuantityToSlice
        mdblQuantityinSlice = llngSliceQty
        ' Example: 1000 in slices of 300 gives Ceiling(3.33) = 4 slices, the last of 100. A
        ' request for 3 rounds can thus become 4 after board-lot rounding, and mintNoOfRounds is
        ' at least 1.
        mdblNoOfSlices = Math.Ceiling(mlngQuantityToSlice / llngSliceQty)
        mintNoOfRounds = CInt(mdblNoOfSlices)
        Return llngSliceQty
    End Function

    ''' <summary>
    ''' One order entry on the chosen side for the selected scrip, priced as given.
    ''' </summary>
    Private Function BuildOrderEntries(ByVal plngVolume As Long) As ArrayList
        Dim lobjList As New ArrayList
        Dim lstrPrice As String = mdecPrice.ToString
        ' Any text other than the sell value, ignoring case, is sent as a buy.
        Dim lstrSide As String = If(mstrBuySellString.ToUpper = General.SELL, General.SELL, General.BUY)
        ' The market id alone picks the cash entry; every other market gets a derivatives entry
        ' built from the same fields.
        If mintMarketId = General.SELRANEX_EQUITY_VALUE Then
            Dim lobjInfo As New OrderEntry.CashOrderInfo
            lobjInfo.SecurityInfo = mobjScrip
            lobjInfo.Symbol = mobjScrip.Symbol
            lobjInfo.Series = mstrSeries
            SetOrderInfo(lobjInfo, lstrSide, lstrPrice, plngVolume)
            Dim lobjEntry As New OrderEntry.CashOrderEntry(lobjInfo)
            lobjEntry.Mode = modMDI.enumBOLTOrderEntryMode.Add
            lobjEntry.BusinessLogic = gobjBusinessLogic
            lobjEntry.BuySellIndicator = lstrSide
            ' Assigned through the class name, so the setting is shared by every entry of that
            ' class, not just this one.
            OrderEntry.CashOrderEntry.CONTROL_ON_ORDER_ENTRY = CONTROL_ON_ORDER_ENTRY
            ' Each entry's OrderSent is relayed by SliceOrderSent as the form's SlicedOrder_Sent,
            ' once for every order the entry sends.
            AddHandler lobjEntry.OrderSent, AddressOf SliceOrderSent
            SetCashValuesFromControl(lobjEntry, lstrPrice)
            ' Set after SetCashValuesFromControl, so the slice volume is what the entry ends up
            ' with.
            lobjEntry.Volume = plngVolume
            lobjList.Add(lobjEntry)
        Else
            Dim lobjInfo As New OrderEntry.DerivativesOrderInfo
            lobjInfo.ContractInfo = mobjScrip
            lobjInfo.Symbol = lobjInfo.ContractInfo.Symbol
            lobjInfo.InstrumentName = lobjInfo.ContractInfo.InstrumentName
            lobjInfo.ExpiryDate = lobjInfo.ContractInfo.ExpiryDate
            lobjInfo.StrikePrice = lobjInfo.ContractInfo.StrikePrice
            lobjInfo.OptionType = lobjInfo.ContractInfo.OptionType
            SetOrderInfo(lobjInfo, lstrSide, lstrPrice, plngVolume)
            Dim lobjEntry As New OrderEntry.DerivativesOrderEntry(lobjInfo)
            lobjEntry.Mode = modMDI.enumBOLTOrderEntryMode.Add
            lobjEntry.BusinessLogic = gobjBusinessLogic
            lobjEntry.BuySellIndicator = lstrSide
            OrderEntry.DerivativesOrderEntry.CONTROL_ON_ORDER_ENTRY = CONTROL_ON_ORDER_ENTRY
            AddHandler lobjEntry.OrderSent, AddressOf SliceOrderSent
            SetDerivativeValuesFromControl(lobjEntry, lstrPrice)
            lobjEntry.Volume = plngVolume
            ' For derivatives the whole slice is disclosed; the cash branch leaves DisclosedVolume
            ' as it is.
            lobjEntry.DisclosedVolume = plngVolume
            lobjList.Add(lobjEntry)
        End If
        ' The list always holds exactly one entry: Place takes item 0, and Slice hands the whole
        ' list to the strategy.
        Return lobjList
    End Function

    ''' <summary>
    ''' Fills the fields common to cash and derivative orders. The login id and the back-office id
    ''' both take the sub-user back-office id, and the token comes from mobjScrip.Id.
    ''' </summary>
    Private Sub SetOrderInfo(ByVal pobjInfo As OrderEntry.OrderInfo, ByVal pstrSide As String, ByVal pstrPrice As String, ByVal plngVolume As Long)
        pobjInfo.BuySellIndicator = pstrSide
        pobjInfo.LoginId = ctlLoginBackOfficeID.SubUserBackOfficeId
        pobjInfo.BackOfficeId = ctlLoginBackOfficeID.SubUserBackOfficeId
        pobjInfo.Exchange = mstrExchangeString
        pobjInfo.Market = mstrMarketString
        pobjInfo.Token = mobjScrip.Id
        pobjInfo.Price = pstrPrice
        pobjInfo.Volume = plngVolume
    End Sub

    Private Sub SliceOrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        RaiseEvent SlicedOrder_Sent(pstrMessage, pstrBuySellIndicator)
    End Sub

    ''' <summary>Works out and shows the slices without sending anything.</summary>
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Writes the worked-out size and count back to the boxes and lists every slice as Pending.
        Dim lstrMessage As String = String.Empty
        If ValidateControls(lstrMessage) Then
            txtQtyPerSlice.Text = GetSliceQuantity().ToString
            txtRounds.Text = mintNoOfRounds.ToString
            ShowSlices(0)
        Else
            CommonDialog.MyMessage.Show(lstrMessage, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
        End If
    End Sub

    ''' <summary>Sends the whole quantity as one order.</summary>
    Private Sub btnPlace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPlace.Click
        Dim lstrMessage As String = String.Empty
        If Not ValidateControls(lstrMessage) Then
            CommonDialog.MyMessage.Show(lstrMessage, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If
        ' Place does no slicing: one entry carries the whole quantity.
        Dim lobjEntry As Object = BuildOrderEntries(mlngQuantityToSlice)(0)
        ' With control on order entry the first save only validates; the second sends.
        For lintPass As Integer = 1 To If(CONTROL_ON_ORDER_ENTRY, 2, 1)
            If TypeOf lobjEntry Is OrderEntry.CashOrderEntry Then
                ' A False result ends the passes early, so a failed first save is never followed
                ' by the second one.
                If Not CType(lobjEntry, OrderEntry.CashOrderEntry).SaveOrder(lstrMessage) Then Exit For
            Else
                If Not CType(lobjEntry, OrderEntry.DerivativesOrderEntry).SaveOrder(lstrMessage) Then Exit For
            End If
        Next
        ' Raised whether or not the saves succeeded, with whatever message is left.
        RaiseEvent ForceFullOrderSent(lstrMessage, mstrBuySellString)
        If lstrMessage IsNot Nothing AndAlso lstrMessage.Trim.Length > 0 Then
            CommonDialog.MyMessage.Show(lstrMessage, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
        End If
        ' Recorded after every Place, successful or not.
        BACKOFFICE_ID_OF_PREVIOUS_ORDER = ctlLoginBackOfficeID.SubUserBackOfficeId
    End Sub

    ''' <summary>
    ''' Starts slicing: limited rounds sends the worked-out number of slices, limited time sends a
    ''' slice every interval until the end time, unlimited until the quantity is all sent.
    ''' </summary>
    Private Sub btnSlice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSlice.Click
        Dim lstrMessage As String = String.Empty
        If mobjSlicingStrategy IsNot Nothing AndAlso mobjSlicingStrategy.StrategyStarted Then
            CommonDialog.MyMessage.Show("Order Slicing is already in process.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If
        If Not ValidateControls(lstrMessage) Then
            CommonDialog.MyMessage.Show(lstrMessage, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If
        ' Recomputed from the fresh validation so the size, count and list match the current
        ' boxes.
        Dim llngSliceQty As Long = GetSliceQuantity()
        txtQtyPerSlice.Text = llngSliceQty.ToString
        txtRounds.Text = mintNoOfRounds.ToString
        ShowSlices(0)
        Dim llngRounds As Long = 0
        Dim ldblDuration As Double = 0
        Dim llngInterval As Long = mlngSliceIntervalInSeconds
        ' Unlimited leaves both rounds and duration at 0. Limited Time with no interval spreads
        ' the slices evenly: an end 20 minutes away with 4 slices gives 20 * 60 / 4 = 300 seconds.
        Select Case mstrSliceType
            Case "Limited Rounds"
                llngRounds = mintNoOfRounds
            Case "Limited Time"
                ldblDuration = (mobjEndTime - Now).TotalMinutes
                If llngInterval = 0 Then llngInterval = CLng(ldblDuration * 60 / mintNoOfRounds)
        End Select

        mobjOrderEntry = BuildOrderEntries(llngSliceQty)
        ' Key built as exchange id, market id and token joined by "^"; the same key is removed
        ' from TokenColl when slicing ends.
        Dim lstrKey As String = mintExchangeId & "^" & mintMarketId & "^" & mlngToken
        mobjSlicingStrategy = New OrderSlicingStrategy(mobjOrderEntry, mstrOrderReason, llngRounds, ldblDuration, mlngQuantityToSlice, lstrKey, CDbl(mdecPriceFactor))
        Dim lobjDetails As New LDB.OrderSlicingDetails
        lobjDetails.Strategy_Name = mstrOrderReason
        ' 2 for LIMIT and 1 for any other order type.
        lobjDetails.OrderType = CShort(If(mstrOrderType = "LIMIT", 2, 1))
        lobjDetails.Price = mdecPrice
        lobjDetails.TriggerPrice = mdecTriggerPrice
        lobjDetails.PriceType = mstrPriceType
        lobjDetails.StartTime = mobjStartTime
        lobjDetails.EndTime = mobjEndTime
        lobjDetails.Max_Qty_To_Slice = CInt(mlngMaxSliceQty)
        lobjDetails.Qty = mlngQuantityToSlice
        mobjSlicingStrategy.StrategyDetails = lobjDetails
        mobjSlicingStrategy.StartTime = Now
        ' Milliseconds with 50 added: a 90-second interval gives 90050 ms and an interval of 0
        ' gives 50 ms. Math.Max keeps a negative interval, which arises when the end time has
        ' passed since validation, from making a negative period.
        mobjSlicingStrategy.PoolFrequency = CInt(Math.Max(llngInterval, 0) * 1000 + 50)
        ' A background thread does not keep the process running once the window and application
        ' close.
        mobjSlicingStrategy.StrategyThread = New System.Threading.Thread(AddressOf mobjSlicingStrategy.Run) With {.IsBackground = True}
        ' The strategy raises these on its own thread, so the handlers post the work to the UI
        ' thread. They skip it once the window handle is gone. The side argument is ignored.
        AddHandler mobjSlicingStrategy.Event_ExecutedRoundsChanged, Sub(pintSide As Short, plngValue As Long) If IsHandleCreated Then BeginInvoke(Sub() ShowSlicingProgress(plngValue))
        AddHandler mobjSlicingStrategy.ValidationFailed, Sub(pstrMessage As String) If IsHandleCreated Then BeginInvoke(Sub() SlicingEnded(pstrMessage))
        If Not TokenColl.Contains(lstrKey) Then TokenColl.Add(lstrKey)
        ' The started flag, the indicator and the locked controls are all set before StartThread,
        ' so a start failure reported in lstrMessage can be undone by SlicingEnded like any other
        ' end.
        mobjSlicingStrategy.StrategyStarted = True
        lblSlicingIndicator.Text = "Slicing In Process..."
        pnlSlicingIndicator.Visible = True
        EnableDisableControls(False)
        mobjSlicingStrategy.StartThread(lstrMessage)
        If lstrMessage.Trim.Length > 0 Then
            SlicingEnded(lstrMessage)
        End If
    End Sub

    Private Sub btnStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStop.Click
        If mobjSlicingStrategy IsNot Nothing AndAlso mobjSlicingStrategy.StrategyStarted Then
            ' Stops the thread first; SlicingEnded then clears the strategy and shows the stop
            ' message.
            mobjSlicingStrategy.StopThread()
            SlicingEnded(SlicingStopped)
        End If
    End Sub

    Private Sub ShowSlicingProgress(ByVal plngExecutedRounds As Long)
        ' Kept so the completion message can say how many slices were sent.
        mintOrderPuncedCount = CInt(plngExecutedRounds)
        lblSlicingIndicator.Text = "Slicing In Process... " & plngExecutedRounds & " / " & mintNoOfRounds
        ShowSlices(mintOrderPuncedCount)
    End Sub

    ''' <summary>
    ''' Lists the slices worked out (each the slice quantity, the last what is left of the quantity
    ''' to slice) with their side and price, the first pintSent of them as sent.
    ''' </summary>
    Private Sub ShowSlices(ByVal pintSent As Integer)
        ' Uses the size from the last GetSliceQuantity; before any calculation the size is 0 and
        ' nothing is listed.
        Dim llngSliceQty As Long = CLng(mdblQuantityinSlice)
        If llngSliceQty <= 0 Then Exit Sub
        Dim lintSlices As Integer = CInt(Math.Ceiling(mlngQuantityToSlice / llngSliceQty))
        ' The first segments carry the slice count, the five column titles and their layout for
        ' ctlInheritedList.
        Dim lobjText As New System.Text.StringBuilder("0||" & lintSlices & "|5~Slice|Buy/Sell|Qty|Price|Status~SLAO|SLAO|SLAO|SLAO|SLAO~60|70|80|80|80~1|2|3|4|5")
        For lintSlice As Integer = 1 To lintSlices
            ' Every slice shows the full size except the last. Example: with 1000 in slices of
            ' 300, slice 4 shows Min(300, 1000 - 900) = 100. The price column shows the typed
            ' price for MANUAL and the price-type name otherwise.
            lobjText.Append("~" & lintSlice & "|" & mstrBuySellString & "|" & Math.Min(llngSliceQty, mlngQuantityToSlice - (lintSlice - 1) * llngSliceQty) & "|" & If(mstrPriceType = "MANUAL", mdecPrice.ToString, mstrPriceType) & "|" & If(lintSlice <= pintSent, "Sent", "Pending"))
        Next
        ctlInheritedList.SetMessage(lobjText.ToString)
    End Sub

    Private Sub SlicingEnded(ByVal pstrMessage As String)
        ' Clearing mobjSlicingStrategy below makes any later call, such as a failure posted after
        ' Stop, do nothing.
        If mobjSlicingStrategy Is Nothing Then Exit Sub
        mobjSlicingStrategy.StrategyStarted = False
        TokenColl.Remove(mobjSlicingStrategy.Token_Key)
        mobjSlicingStrategy = Nothing
        pnlSlicingIndicator.Visible = False
        EnableDisableControls(True)
        ' Raised for every ending, whether stopped, failed or completed, before the dialog is
        ' shown.
        RaiseEvent SlicedOrders_Undetermenistic(pstrMessage, mstrBuySellString)
        ' A non-empty message is shown as given; an empty one counts as normal completion and
        ' reports the sent count.
        If pstrMessage IsNot Nothing AndAlso pstrMessage.Trim.Length > 0 Then
            CommonDialog.MyMessage.Show(pstrMessage, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
        Else
            CommonDialog.MyMessage.Show("Order Slicing Completed. " & mintOrderPuncedCount & " slice(s) sent.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
        End If
    End Sub

    Private Sub frmOrderSlicing_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Stops and unregisters without raising events or showing dialogs. Any progress already
        ' posted is dropped by the IsHandleCreated checks.
        If mobjSlicingStrategy IsNot Nothing Then
            mobjSlicingStrategy.StopThread()
            TokenColl.Remove(mobjSlicingStrategy.Token_Key)
            mobjSlicingStrategy = Nothing
        End If
    End Sub

#Region "Entry fields"

    ''' <summary>
    ''' The window's keys, from its entry boxes or itself, as its accept and cancel buttons take
    ''' them: Enter starts the slicing (Slice), Escape stops it (Stop).
    ''' </summary>
    Private Sub ControlKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown, numIntervalHour.KeyDown, numIntervalMinutes.KeyDown, numIntervalSeconds.KeyDown, _
        txtMaxSliceQuantity.KeyDown, txtPrice.KeyDown, txtPriceTick.KeyDown, txtQuantity.KeyDown, txtTriggerPrice.KeyDown
        ' A key already handled by an earlier handler is left alone, so Enter or Escape does not
        ' act twice.
        If e.Handled Then Exit Sub
        If e.KeyCode = Keys.Return Then
            btnSlice.PerformClick()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            btnStop.PerformClick()
            e.Handled = True
        End If
    End Sub

    ''' <summary>The box's text is selected on entry, so that typing replaces it.</summary>
    Private Sub EntryBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.GotFocus, txtQuantity.GotFocus, txtTriggerPrice.GotFocus
        ' The cast assumes a TextBox, which holds for the three boxes wired to this handler.
        CType(sender, TextBox).SelectAll()
    End Sub

    ''' <summary>A stop-loss slice takes a trigger price; a limit one has none.</summary>
    Private Sub cboOrderType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOrderType.SelectedIndexChanged
        If cboOrderType.Text = "LIMIT" Then
            ' Cleared so Val reads the trigger price as 0 for limit orders.
            txtTriggerPrice.Text = ""
            txtTriggerPrice.Enabled = False
        Else
            txtTriggerPrice.Enabled = True
        End If
    End Sub

    ''' <summary>The price is typed only for the manual price type; the others take it from the market picture.</summary>
    Private Sub cboPriceType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPriceType.SelectedIndexChanged
        txtPrice.Enabled = (cboPriceType.Text = "MANUAL")
    End Sub

    ''' <summary>
    ''' Limited rounds takes the number of slices, limited time the end time, unlimited neither.
    ''' </summary>
    Private Sub cboSliceType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSliceType.SelectedIndexChanged
        txtRounds.Enabled = (cboSliceType.Text = "Limited Rounds")
        dtpEndTime.Enabled = (cboSliceType.Text = "Limited Time")
    End Sub

    ''' <summary>
    ''' Passed to SetProClient on every toggle of the pro box; it starts empty.
    ''' </summary>
    Private mstrTempBackOfficeId As String = ""

    ''' <summary>A pro order goes out under the broker's id, locked (SetProClient).</summary>
    Private Sub chkProClient_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkProClient.CheckedChanged
        SetProClient(chkProClient, chkRetainClient, ctlLoginBackOfficeID, mstrTempBackOfficeId)
    End Sub

#End Region

End Class
