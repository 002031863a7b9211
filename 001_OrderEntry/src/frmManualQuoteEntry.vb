' Keeps a per-side running summary of executed and pending rounds and quantities, and drives part
' of the quote order-entry form. Each summary setter stores its value and then raises a change
' event tagged with the summary's buy/sell indicator. On the form, the status label is the hub:
' whenever its text changes, the status code read from it decides which buttons are enabled and
' whether the token key sits in the shared token collection. The same change also copies the
' status into the cached strategy's details and reports it through StrategyStatusChanged. The
' trade and order book buttons reuse an open list window or create one, then open the book for
' this form's instrument, limited to the cached strategy's start and end time when a duration is
' set.
Option Strict Off
Option Explicit On

Imports Constants.General
Imports Constants.Validation

''' <summary>
''' Holds the counters for one side, fixed at construction, so one handler can serve both the buy
''' and sell summaries by reading the indicator passed with each event.
''' </summary>
Public Class CurrentSummary

	Public Event ExecutedRoundsChanged(ByVal pintBuySellIndicator As Short, ByVal plngExecutedRounds As Long)
	Public Event PendingRoundsChanged(ByVal pintBuySellIndicator As Short, ByVal plngPendingRounds As Long)

	Public Event ExecutedQtyChanged(ByVal pintBuySellIndicator As Short, ByVal plngExecutedQty As Long)
	Public Event PendingQtyChanged(ByVal pintBuySellIndicator As Short, ByVal plngPendingQty As Long)

	''' <summary>
	''' The start and end dates are plain storage, and setting them raises no event.
	''' </summary>
	Private mobjStartDate As Date
	Private mobjEndDate As Date

	Private mlngExecutedRounds As Long
	Private mlngPendingRounds As Long

	Private mlngExecutedQty As Long
	Private mlngPendingQty As Long

	Private mintBuySellIndicator As Short

	''' <summary>
	''' Only the two quantity setters take this lock, so two threads setting a quantity cannot
	''' interleave store and raise. The rounds setters and all getters run without it.
	''' </summary>
	Private mobjLockObject As New Object

	Public Sub New(ByVal pintBuySellIndicator As Short)
		mintBuySellIndicator = pintBuySellIndicator
	End Sub

	Public Property StartDate() As Date
		Get
			Return mobjStartDate
		End Get
		Set(ByVal Value As Date)
			mobjStartDate = Value
		End Set
	End Property

	Public Property EndDate() As Date
		Get
			Return mobjEndDate
		End Get
		Set(ByVal Value As Date)
			mobjEndDate = Value
		End Set
	End Property

	Public Property ExecutedRounds() As Long
		Get
			Return mlngExecutedRounds
		End Get
		Set(ByVal Value As Long)
			mlngExecutedRounds = Value
			RaiseEvent ExecutedRoundsChanged(mintBuySellIndicator, mlngExecutedRounds)
		End Set
	End Property

	Public Property PendingRounds() As Long
		Get
			Return mlngPendingRounds
		End Get
		Set(ByVal Value As Long)
			mlngPendingRounds = Value
			RaiseEvent PendingRoundsChanged(mintBuySellIndicator, mlngPendingRounds)
		End Set
	End Property

	Public Property ExecutedQty() As Long
		Get
			Return mlngExecutedQty
		End Get
		Set(ByVal Value As Long)
			' An exception thrown by an event handler is caught and dropped here, so the new value
			' stays stored even when a handler fails.
			SyncLock mobjLockObject
				Try
					mlngExecutedQty = Value
					RaiseEvent ExecutedQtyChanged(mintBuySellIndicator, mlngExecutedQty)
				Catch ex As Exception

				End Try
			End SyncLock
		End Set
	End Property

	Public Property PendingQty() As Long
		Get
			Return mlngPendingQty
		End Get
		Set(ByVal Value As Long)
			SyncLock mobjLockObject
				Try
					mlngPendingQty = Value
					RaiseEvent PendingQtyChanged(mintBuySellIndicator, mlngPendingQty)
				Catch ex As Exception

				End Try
			End SyncLock
		End Set
	End Property

End Class

Partial Public Class frmQuoteOrderEntry
	Inherits GUI.cmpForm

	'Variables to denote the mode of the form before calling the form
	Public Enum MODES
		''' <summary>
		''' Values the caller sets before showing the form to choose how it behaves.
		''' </summary>
		Add = 1
		Edit = 2
		View = 3
		SavedAfterAdd = 4
	End Enum

	Public Delegate Sub ForceFullOrderSentEventHandler(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
	Public Delegate Sub RefreshBookEventHandler()
	Public Delegate Sub SaveStrategyDetailsEventHandler(ByRef pobjStrategyDetails As LDB.StrategyDetails, ByRef pstrErrorMessage As String, ByVal plngStrategyId As Long)
	Public Delegate Sub StrategyStatusChangedEventHandler(ByVal lobjStrategyDetails As LDB.StrategyDetails, ByVal pblnInsertNew As Boolean)

	''' <summary>
	''' Has the same parameters as PendingQtyChanged. A value tagged with BUY_VALUE goes to the buy
	''' label, and any other indicator, not only sell, goes to the sell label.
	''' </summary>
	Private Sub UpdatePendingQty(ByVal pintBuySellIndicator As Short, ByVal plngValue As Long)
		If pintBuySellIndicator = BUY_VALUE Then
			lblBuyPendingLots.Text = plngValue
		Else
			lblSellPendingLots.Text = plngValue
		End If
	End Sub

	Private Sub HandleValidation(ByVal pstrMessage As String)
		' A Nothing, empty or all-blank message is read as a normal finish, and anything else is
		' shown as a send error. Both paths then reset the status to "I", which through
		' lblStatus_TextChanged re-enables Start and drops the token key.
		If pstrMessage Is Nothing OrElse pstrMessage.Trim.Length = 0 Then
			CommonDialog.MyMessage.Show(" Strategy Finished ", gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)
		Else
			CommonDialog.MyMessage.Show(" Error while sending Order " & vbCrLf & " " & pstrMessage, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)
		End If
		lblStatus.Text = GetStatusString("I")
	End Sub

	Private Sub lblStatus_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblStatus.TextChanged
		Dim lstrKey, lstrTokenKey, lstrUserIDExchangeMarket As String
		' Two different keys are built from the same parts. The cache key starts with the user id
		' (user^exchange^market^token), while the token collection key starts with the token
		' (token^exchange^market), so the two must not be swapped.
		lstrUserIDExchangeMarket = mintExchangeId & "^" & mintMarketId & "^" & mlngToken
		lstrKey = txtUserID.Text & "^" & lstrUserIDExchangeMarket
		lstrTokenKey = mlngToken & "^" & mintExchangeId & "^" & mintMarketId

		' For example, a status code of "R" disables Start, enables Pause and Stop, and registers
		' the token key. A code other than "I", "R" or "P" leaves the buttons as they were.
		If GetStatusID(lblStatus.Text) = "I" Then
			btnStart.Enabled = True
			btnPause.Enabled = False
			btnStop.Enabled = False
			' The Contains check before Remove and Add keeps each token key in the collection at
			' most once, and Remove is never called for a key that isn't there.
			If frmQuoteStrategies.TokenColl.Contains(lstrTokenKey) Then
				frmQuoteStrategies.TokenColl.Remove(lstrTokenKey)
			End If
		ElseIf GetStatusID(lblStatus.Text) = "R" Then
			btnPause.Enabled = True
			btnStop.Enabled = True
			btnStart.Enabled = False
			If Not frmQuoteStrategies.TokenColl.Contains(lstrTokenKey) Then
				frmQuoteStrategies.TokenColl.Add(lstrTokenKey)
			End If
		ElseIf GetStatusID(lblStatus.Text) = "P" Then
			btnPause.Enabled = False
			btnStart.Enabled = True
			btnStop.Enabled = True
		End If


		Dim objStrategy As Strategy
		Dim objStrategyDetails As LDB.StrategyDetails

		' The cache is read only when it holds entries. A lookup that gives Nothing, or a strategy
		' without details, skips the status update and the event.
		If gobjActiveStrategyCache.Count > 0 Then
			objStrategy = CType(gobjActiveStrategyCache(lstrKey), Strategy)

			If Not objStrategy Is Nothing Then
				objStrategyDetails = objStrategy.StrategyDetails
				If Not objStrategyDetails Is Nothing Then

					' The whole trimmed label text is stored, not just the status code that
					' GetStatusID extracts.
					objStrategyDetails.Status = lblStatus.Text.Trim

					' The first status change after a start is raised with pblnInsertNew True, and
					' the flag is then cleared, so every later change for that strategy is raised
					' with False.
					If objStrategy.StrategyStarted Then
						RaiseEvent StrategyStatusChanged(objStrategyDetails, True)
						objStrategy.StrategyStarted = False
					Else
						RaiseEvent StrategyStatusChanged(objStrategyDetails, False)
					End If


				End If
			End If
		End If
	End Sub

	Private Sub btnTrade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrade.Click
		Try
			Dim frmChildHandle As frmListTrades
			Dim lobjStrategy As Strategy
			' An open trade list is reused. Its handle comes from GetHandleFormAlreadyOpen,
			' falling back to the popup window collection when that gives Nothing, and it is
			' refreshed before the book is opened.
			If gfrmMDIMain.IsFormAlreadyOpen(GetType(frmListTrades), True, False, False) Then
				frmChildHandle = DirectCast(GetHandleFormAlreadyOpen(GetType(frmListTrades)), frmListTrades)
				If frmChildHandle Is Nothing Then

					frmChildHandle = gfrmPopupWinColl("frmListTrades")

				End If
				frmChildHandle.RefreshControls()

				frmChildHandle.Show()
				frmChildHandle.Visible = True
				Me.Invalidate()
				Me.Invalidate()

				' The time window is passed only when the duration parses above zero and lblTime
				' has text. For example, a duration of "30" with a shown time adds the strategy's
				' StartTime and EndTime, while "", "0" or an empty lblTime opens the book without
				' times. Non-numeric duration text makes CInt throw, which the outer Catch logs.
				If txtDuration.Text.Trim.Length > 0 Then
					If CInt(txtDuration.Text) > 0 Then
						If lblTime.Text.Trim.Length > 0 Then

							Dim strID As String
							strID = txtUserID.Text & "^" & mintExchangeId & "^" & mintMarketId & "^" & mlngToken
							lobjStrategy = CType(gobjActiveStrategyCache(strID), Strategy)

							frmChildHandle.OpenTradeBook(ctlUserControl.Text, mintExchangeId, mintMarketId, "", "", mstrSymbol, mstrSeries, mstrInstrumentName, mstrStringExpiryDate, mstrStrikePrice, mstrOptionType, "", "", "", "", "", "", lobjStrategy.StartTime, lobjStrategy.EndTime)
						Else
							frmChildHandle.OpenTradeBook(ctlUserControl.Text, mintExchangeId, mintMarketId, "", "", mstrSymbol, mstrSeries, mstrInstrumentName, mstrStringExpiryDate, mstrStrikePrice, mstrOptionType, "", "", "", "", "", "")
						End If
					Else
						frmChildHandle.OpenTradeBook(ctlUserControl.Text, mintExchangeId, mintMarketId, "", "", mstrSymbol, mstrSeries, mstrInstrumentName, mstrStringExpiryDate, mstrStrikePrice, mstrOptionType, "", "", "", "", "", "")
					End If
				Else
					frmChildHandle.OpenTradeBook(ctlUserControl.Text, mintExchangeId, mintMarketId, "", "", mstrSymbol, mstrSeries, mstrInstrumentName, mstrStringExpiryDate, mstrStrikePrice, mstrOptionType, "", "", "", "", "", "")
				End If


			Else
				Me.Cursor = Cursors.WaitCursor

				frmChildHandle = New frmListTrades

				' Here the owner is assigned only when the app runs as an MDI child. The order
				' book path assigns it whenever it is unset.
				If gblnMDIChild AndAlso frmChildHandle.Owner Is Nothing Then
					frmChildHandle.Owner = gfrmMDIMain
				End If

				' Setup and show errors are ignored here, so the book is still opened on the new
				' window.
				Try
					frmChildHandle.SetFormDetails()
					frmChildHandle.Visible = True
					frmChildHandle.Show()
				Catch ex As Exception

				End Try
				If txtDuration.Text.Trim.Length > 0 Then
					If CInt(txtDuration.Text) > 0 Then
						If lblTime.Text.Trim.Length > 0 Then

							Dim strID As String
							strID = txtUserID.Text & "^" & mintExchangeId & "^" & mintMarketId & "^" & mlngToken
							lobjStrategy = CType(gobjActiveStrategyCache(strID), Strategy)

							frmChildHandle.OpenTradeBook(ctlUserControl.Text, mintExchangeId, mintMarketId, "", "", mstrSymbol, mstrSeries, mstrInstrumentName, mstrStringExpiryDate, mstrStrikePrice, mstrOptionType, "", "", "", "", "", "", lobjStrategy.StartTime, lobjStrategy.EndTime)
						Else
							frmChildHandle.OpenTradeBook(ctlUserControl.Text, mintExchangeId, mintMarketId, "", "", mstrSymbol, mstrSeries, mstrInstrumentName, mstrStringExpiryDate, mstrStrikePrice, mstrOptionType, "", "", "", "", "", "")
						End If
					Else
						frmChildHandle.OpenTradeBook(ctlUserControl.Text, mintExchangeId, mintMarketId, "", "", mstrSymbol, mstrSeries, mstrInstrumentName, mstrStringExpiryDate, mstrStrikePrice, mstrOptionType, "", "", "", "", "", "")
					End If
				Else
					frmChildHandle.OpenTradeBook(ctlUserControl.Text, mintExchangeId, mintMarketId, "", "", mstrSymbol, mstrSeries, mstrInstrumentName, mstrStringExpiryDate, mstrStrikePrice, mstrOptionType, "", "", "", "", "", "")
				End If

			End If
		Catch ex As Exception
			' The message and the stack trace are logged as separate lines. In every branch,
			' Finally restores the cursor that the create path set to wait.
			Infrastructure.Logger.WriteLog("Error in ManualQuoteEntry Opening Trade book." & ex.Message)
			Infrastructure.Logger.WriteLog("Error in ManualQuoteEntry Opening Trade book. StackTrace : -" & ex.StackTrace)
		Finally
			Me.Cursor = Cursors.Default
		End Try
	End Sub

	Private Sub btnOrderDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrderDetails.Click
		Try
			Dim lobjStrategy As Strategy
			Dim frmChildHandle As frmListOrders
			' A window that is already open is taken straight from the popup window collection by
			' name and refreshed, then opened with the same duration and time rules as the trade
			' book.
			If gfrmMDIMain.IsFormAlreadyOpen(GetType(frmListOrders), True, False, False) Then
				frmChildHandle = gfrmPopupWinColl("frmListOrders")
				frmChildHandle.Show()
				frmChildHandle.Visible = True
				Me.Invalidate()
				frmChildHandle.RefreshControls()
				If txtDuration.Text.Trim.Length > 0 Then
					If CInt(txtDuration.Text) > 0 Then
						If lblTime.Text.Trim.Length > 0 Then
							Dim strID As String
							strID = txtUserID.Text & "^" & mintExchangeId & "^" & mintMarketId & "^" & mlngToken
							lobjStrategy = CType(gobjActiveStrategyCache(strID), Strategy)

							frmChildHandle.OpenOrderBook(ctlUserControl.Text, mintExchangeId, mintMarketId, "", "", mstrSymbol, mstrSeries, mstrInstrumentName, mstrStringExpiryDate, mstrStrikePrice, mstrOptionType, "", "", "", "", "", "", lobjStrategy.StartTime, lobjStrategy.EndTime)
						Else
							frmChildHandle.OpenOrderBook(ctlUserControl.Text, mintExchangeId, mintMarketId, "", "", mstrSymbol, mstrSeries, mstrInstrumentName, mstrStringExpiryDate, mstrStrikePrice, mstrOptionType, "", "", "", "", "", "")
						End If
					Else
						frmChildHandle.OpenOrderBook(ctlUserControl.Text, mintExchangeId, mintMarketId, "", "", mstrSymbol, mstrSeries, mstrInstrumentName, mstrStringExpiryDate, mstrStrikePrice, mstrOptionType, "", "", "", "", "", "")
					End If
				Else
					frmChildHandle.OpenOrderBook(ctlUserControl.Text, mintExchangeId, mintMarketId, "", "", mstrSymbol, mstrSeries, mstrInstrumentName, mstrStringExpiryDate, mstrStrikePrice, mstrOptionType, "", "", "", "", "", "")
				End If
			Else
				Me.Cursor = Cursors.WaitCursor

				frmChildHandle = New frmListOrders

				If frmChildHandle.Owner Is Nothing Then
					frmChildHandle.Owner = gfrmMDIMain
				End If

				Try
					frmChildHandle.SetFormDetails()
					frmChildHandle.Visible = True
				Catch ex As Exception

				End Try

				Try
					frmChildHandle.Show()
				Catch ex As Exception

				End Try

				' In the new-window path lblTime is not checked. A positive duration passes the
				' cached strategy's times only when the strategy is found, and otherwise the book
				' opens without a window.
				If txtDuration.Text.Trim.Length > 0 Then
					If CInt(txtDuration.Text) > 0 Then

						Dim strID As String
						strID = txtUserID.Text & "^" & mintExchangeId & "^" & mintMarketId & "^" & mlngToken
						lobjStrategy = CType(gobjActiveStrategyCache(strID), Strategy)

						If lobjStrategy Is Nothing Then
							frmChildHandle.OpenOrderBook(ctlUserControl.Text, mintExchangeId, mintMarketId, "", "", mstrSymbol, mstrSeries, mstrInstrumentName, mstrStringExpiryDate, mstrStrikePrice, mstrOptionType, "", "", "", "", "", "")
						Else
							frmChildHandle.OpenOrderBook(ctlUserControl.Text, mintExchangeId, mintMarketId, "", "", mstrSymbol, mstrSeries, mstrInstrumentName, mstrStringExpiryDate, mstrStrikePrice, mstrOptionType, "", "", "", "", "", "", lobjStrategy.StartTime, lobjStrategy.EndTime)
						End If
					Else
						frmChildHandle.OpenOrderBook(ctlUserControl.Text, mintExchangeId, mintMarketId, "", "", mstrSymbol, mstrSeries, mstrInstrumentName, mstrStringExpiryDate, mstrStrikePrice, mstrOptionType, "", "", "", "", "", "")
					End If
				Else
					frmChildHandle.OpenOrderBook(ctlUserControl.Text, mintExchangeId, mintMarketId, "", "", mstrSymbol, mstrSeries, mstrInstrumentName, mstrStringExpiryDate, mstrStrikePrice, mstrOptionType, "", "", "", "", "", "")
				End If
				' Focus is moved to the list only for a newly created order window.
				frmChildHandle.ctlInheritedList.Focus()
			End If
		Catch ex As Exception
			Infrastructure.Logger.WriteLog("Error in ManualQuoteEntry Opening Order book. " & ex.Message)
			Infrastructure.Logger.WriteLog("Error in ManualQuoteEntry Opening Order book. StackTrace : - " & ex.StackTrace)
		Finally
			Me.Cursor = Cursors.Default
		End Try
	End Sub

End Class
