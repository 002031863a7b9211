' Runs one automated quoting strategy on a worker thread. Run keeps sending buy and sell orders
' from a list of prepared order entries, and can reprice them off the last traded price first. It
' stops when a round count is met, an end time passes, a validation message comes back or a stop
' is requested. Progress sits in two CurrentSummary objects, one per side; their change events are
' copied into StrategyDetails and raised again, and every send also saves StrategyDetails under
' the shared connection lock. StartThread, SuspendThread, ResumeThread and StopThread reach the
' loop only through the stop, paused and suspending flags, and KillAllStratagies stops cached
' strategies and marks them inactive.
Option Explicit On
Imports System
Imports System.Threading
Imports System.Collections
Imports Constants
Imports Infrastructure
Imports System.Reflection


Public Class Strategy
    Private mobjQuoteOrderEntryForm As frmQuoteOrderEntry
    ''' <summary>
    ''' One summary per side. The constructor builds both, and the indexed properties below send
    ''' BUY_VALUE and SELL_VALUE to them.
    ''' </summary>
    Private mobjBuyCurrentSummary, mobjSellCurrentSummary As CurrentSummary
    ''' <summary>
    ''' The Handle* methods copy summary changes into this record, Run marks it InActive when it
    ''' ends, and UpdateRoundsInDB saves it. Run and CheckNPunchOrder read it with no Nothing check,
    ''' so it must be set before the thread starts.
    ''' </summary>
    Private mobjStrategyDetails As LDB.StrategyDetails
    ''' <summary>
    ''' This is the thread CheckThread suspends and resumes. StopThread sets it to Nothing, after
    ''' which CheckThread returns False and ThreadState reports Stopped.
    ''' </summary>
    Private mobjThread As System.Threading.Thread
    ''' <summary>
    ''' SendOrder sends these entries. Each must be a CashOrderEntry or a DerivativesOrderEntry and
    ''' must also cast to OrderEntry.OrderInfo; GetQty returns the first one's Volume.
    ''' </summary>
    Private mobjOrderEntry As ArrayList
    Private mstrStrategyName As String
    ''' <summary>
    ''' Target rounds per side, where 0 means no round limit. Together with mlngDuration it picks
    ''' which loop Run uses.
    ''' </summary>
    Private mlngRounds As Long
    ''' <summary>
    ''' Length of a timed run in minutes, since StartThread passes it to AddMinutes; 0 means no time
    ''' limit.
    ''' </summary>
    Private mlngDuration As Double
    ''' <summary>
    ''' Set by StopThread. CheckThread returns False once it sees this flag.
    ''' </summary>
    Private mblnStop As Boolean
    ''' <summary>
    ''' Set by SuspendThread, so the worker suspends itself at its next CheckThread.
    ''' </summary>
    Private mblnPaused As Boolean
    ''' <summary>
    ''' True from the moment CheckThread commits to suspending until ResumeThread clears it. Both
    ''' change it under mobjLockObject, so Resume is only called for a thread that is suspended or
    ''' about to be.
    ''' </summary>
    Private mblnSuspending As Boolean
    ''' <summary>
    ''' Sleep in milliseconds between passes of Run while the worker is not paused.
    ''' </summary>
    Private mintPoolFrequency As Integer = 50
    Private mblnStartegyStarted As Boolean = False
    Private mstrToken_Key, mstrExchageId, mstrMarketId, mstrToken As String
    ''' <summary>
    ''' Cached last traded price, where 0 means not known yet; UpdateLTP then fetches it with
    ''' GetLTP.
    ''' </summary>
    Private mdblLTP As Double = 0
    ''' <summary>
    ''' Subtracted from the LTP to price buy orders; sell orders use the LTP unchanged.
    ''' </summary>
    Private mdblPriceDifference As Double = 0
    ''' <summary>
    ''' Guards mdblLTP through the LTP property, and the pause handshake between CheckThread and
    ''' ResumeThread.
    ''' </summary>
    Private mobjLockObject As New Object
    ''' <summary>
    ''' Called with Invoke after every send, so the database write runs on the strategy thread and
    ''' finishes before the next step.
    ''' </summary>
    Private mobjDelegate As Del_UpdateRoundsInDB = AddressOf UpdateRoundsInDB
    Public Event Event_ExecutedRoundsChanged(ByVal pintBuySellIndicator As Short, ByVal plngExecutedRounds As Long)
    Public Event Event_PendingRoundsChanged(ByVal pintBuySellIndicator As Short, ByVal plngPendingRounds As Long)
    Public Event Event_ExecutedQtyChanged(ByVal pintBuySellIndicator As Short, ByVal plngExecutedQty As Long)
    Public Event Event_PendingQtyChanged(ByVal pintBuySellIndicator As Short, ByVal plngPendingQty As Long)
    Public Event ValidationFailed(ByVal pstrValidationMessage As String)
    ''' <summary>
    ''' Updates StrategyDetails, when it is set, before raising the event again. Any indicator other
    ''' than BUY_VALUE goes to the sell field. The other three handlers follow the same pattern.
    ''' </summary>
    Private Sub HandleExecutedRounds(ByVal pintBuySellIndicator As Short, ByVal plngValue As Long)
        If mobjStrategyDetails IsNot Nothing Then
            If pintBuySellIndicator = CInt(General.BUY_VALUE) Then
                mobjStrategyDetails.Lv_Executed_Buy_Rounds = plngValue
            Else
                mobjStrategyDetails.Lv_Executed_Sell_Rounds = plngValue
            End If
        End If
        RaiseEvent Event_ExecutedRoundsChanged(pintBuySellIndicator, plngValue)
    End Sub

    Private Sub HandlePendingRounds(ByVal pintBuySellIndicator As Short, ByVal plngValue As Long)
        If mobjStrategyDetails IsNot Nothing Then
            If pintBuySellIndicator = CInt(General.BUY_VALUE) Then
                mobjStrategyDetails.Lv_Pending_Buy_Rounds = plngValue
            Else
                mobjStrategyDetails.Lv_Pending_Sell_Rounds = plngValue
            End If
        End If
        RaiseEvent Event_PendingRoundsChanged(pintBuySellIndicator, plngValue)
    End Sub

    Private Sub HandleExecutedQty(ByVal pintBuySellIndicator As Short, ByVal plngValue As Long)
        If mobjStrategyDetails IsNot Nothing Then
            If pintBuySellIndicator = CInt(General.BUY_VALUE) Then
                mobjStrategyDetails.Lv_Executed_Buy_Qty = plngValue
            Else
                mobjStrategyDetails.Lv_Executed_Sell_Qty = plngValue
            End If
        End If
        RaiseEvent Event_ExecutedQtyChanged(pintBuySellIndicator, plngValue)
    End Sub

    Private Sub HandlePendingQty(ByVal pintBuySellIndicator As Short, ByVal plngValue As Long)
        If mobjStrategyDetails IsNot Nothing Then
            If pintBuySellIndicator = CInt(General.BUY_VALUE) Then
                mobjStrategyDetails.Lv_Pending_Buy_Qty = plngValue
            Else
                mobjStrategyDetails.Lv_Pending_Sell_Qty = plngValue
            End If
        End If
        RaiseEvent Event_PendingQtyChanged(pintBuySellIndicator, plngValue)
    End Sub

    ''' <summary>
    ''' The same four handlers are attached to both summaries, so the handlers learn the side only
    ''' from the indicator argument they receive.
    ''' </summary>
    Public Sub New(ByVal pobjOrderEntry As ArrayList, ByVal pstrStrategyName As String, ByVal plngNoOfRounds As Long, ByVal plngDuration As Double, ByVal plngQty As Long, ByVal pstrToken_Key As String, ByVal pdblPriceDifference As Double)
        Dim lstrSplitToken_key As String()

        mobjBuyCurrentSummary = New CurrentSummary(General.BUY_VALUE)
        AddHandler mobjBuyCurrentSummary.ExecutedQtyChanged, AddressOf HandleExecutedQty
        AddHandler mobjBuyCurrentSummary.ExecutedRoundsChanged, AddressOf HandleExecutedRounds
        AddHandler mobjBuyCurrentSummary.PendingQtyChanged, AddressOf HandlePendingQty
        AddHandler mobjBuyCurrentSummary.PendingRoundsChanged, AddressOf HandlePendingRounds
        mobjSellCurrentSummary = New CurrentSummary(General.SELL_VALUE)
        AddHandler mobjSellCurrentSummary.ExecutedQtyChanged, AddressOf HandleExecutedQty
        AddHandler mobjSellCurrentSummary.ExecutedRoundsChanged, AddressOf HandleExecutedRounds
        AddHandler mobjSellCurrentSummary.PendingQtyChanged, AddressOf HandlePendingQty
        AddHandler mobjSellCurrentSummary.PendingRoundsChanged, AddressOf HandlePendingRounds

        mlngRounds = plngNoOfRounds
        mlngDuration = plngDuration
        mobjOrderEntry = pobjOrderEntry
        mstrToken_Key = pstrToken_Key
        ' The key must have at least three parts split by '^', or the indexing below throws
        ' IndexOutOfRangeException. For "X^Y^Z" the exchange id is X, the market id Y and the
        ' token Z.
        lstrSplitToken_key = mstrToken_Key.Split("^"c)
        mstrExchageId = lstrSplitToken_key(0)
        mstrMarketId = lstrSplitToken_key(1)
        mstrToken = lstrSplitToken_key(2)
        mdblPriceDifference = pdblPriceDifference
        ' Both sides start with the full round count pending, and rounds mode lowers it by one per
        ' send. This goes through the default PendingRounds property, so both summaries must
        ' already exist.
        PendingRounds(General.BUY_VALUE) = mlngRounds
        PendingRounds(General.SELL_VALUE) = mlngRounds
    End Sub

#Region "Properties Of Strategy"

    Public Property StrategyStarted() As Boolean
        Get
            Return mblnStartegyStarted
        End Get
        Set(ByVal value As Boolean)
            mblnStartegyStarted = value
        End Set
    End Property

    Public Property OrderEntryForm() As frmQuoteOrderEntry
        Get
            Return mobjQuoteOrderEntryForm
        End Get
        Set(ByVal value As frmQuoteOrderEntry)
            mobjQuoteOrderEntryForm = value
        End Set
    End Property

    Public Property StrategyDetails() As LDB.StrategyDetails
        Get
            Return mobjStrategyDetails
        End Get
        Set(ByVal value As LDB.StrategyDetails)
            mobjStrategyDetails = value
        End Set
    End Property

    Public WriteOnly Property StrategyThread() As System.Threading.Thread
        Set(ByVal value As System.Threading.Thread)
            mobjThread = value
        End Set
    End Property

    ''' <summary>
    ''' Values of 0 or below are ignored, which keeps either the 50 ms default or the last positive
    ''' value.
    ''' </summary>
    Public WriteOnly Property PoolFrequency() As Integer
        Set(ByVal value As Integer)
            If value > 0 Then
                mintPoolFrequency = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Start and end times are stored only on the buy summary.
    ''' </summary>
    Public Property StartTime() As DateTime
        Get
            Return mobjBuyCurrentSummary.StartDate
        End Get
        Set(ByVal value As DateTime)
            mobjBuyCurrentSummary.StartDate = value
        End Set
    End Property

    Public Property EndTime() As DateTime
        Get
            Return mobjBuyCurrentSummary.EndDate
        End Get
        Set(ByVal value As DateTime)
            mobjBuyCurrentSummary.EndDate = value
        End Set
    End Property

    ''' <summary>
    ''' Default indexed property, so strategy(BUY_VALUE) reads the buy side's pending rounds. An
    ''' indicator other than BUY_VALUE or SELL_VALUE reads 0, and writes to it are dropped; the next
    ''' three properties behave the same way.
    ''' </summary>
    Default Public Property PendingRounds(ByVal pintBuySellIndicator As Short) As Long
        Get
            If pintBuySellIndicator = General.BUY_VALUE Then
                Return mobjBuyCurrentSummary.PendingRounds
            ElseIf pintBuySellIndicator = General.SELL_VALUE Then
                Return mobjSellCurrentSummary.PendingRounds
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Long)
            If pintBuySellIndicator = General.BUY_VALUE Then
                mobjBuyCurrentSummary.PendingRounds = value
            ElseIf pintBuySellIndicator = General.SELL_VALUE Then
                mobjSellCurrentSummary.PendingRounds = value
            End If
        End Set
    End Property

    Public Property PendingQty(ByVal pintBuySellIndicator As Short) As Long
        Get
            If pintBuySellIndicator = General.BUY_VALUE Then
                Return mobjBuyCurrentSummary.PendingQty
            ElseIf pintBuySellIndicator = General.SELL_VALUE Then
                Return mobjSellCurrentSummary.PendingQty
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Long)
            If pintBuySellIndicator = General.BUY_VALUE Then
                mobjBuyCurrentSummary.PendingQty = value
            ElseIf pintBuySellIndicator = General.SELL_VALUE Then
                mobjSellCurrentSummary.PendingQty = value
            End If
        End Set
    End Property

    Public Property ExecutedQty(ByVal pintBuySellIndicator As Short) As Long
        Get
            If pintBuySellIndicator = General.BUY_VALUE Then
                Return mobjBuyCurrentSummary.ExecutedQty
            ElseIf pintBuySellIndicator = General.SELL_VALUE Then
                Return mobjSellCurrentSummary.ExecutedQty
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Long)
            If pintBuySellIndicator = General.BUY_VALUE Then
                mobjBuyCurrentSummary.ExecutedQty = value
            ElseIf pintBuySellIndicator = General.SELL_VALUE Then
                mobjSellCurrentSummary.ExecutedQty = value
            End If
        End Set
    End Property

    Public Property ExecutedRounds(ByVal pintBuySellIndicator As Short) As Long
        Get
            If pintBuySellIndicator = General.BUY_VALUE Then
                Return mobjBuyCurrentSummary.ExecutedRounds
            ElseIf pintBuySellIndicator = General.SELL_VALUE Then
                Return mobjSellCurrentSummary.ExecutedRounds
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Long)
            If pintBuySellIndicator = General.BUY_VALUE Then
                mobjBuyCurrentSummary.ExecutedRounds = value
            ElseIf pintBuySellIndicator = General.SELL_VALUE Then
                mobjSellCurrentSummary.ExecutedRounds = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing for any indicator other than BUY_VALUE or SELL_VALUE.
    ''' </summary>
    Public ReadOnly Property CurrentSummary(ByVal pintBuySellIndicator As Short) As CurrentSummary
        Get
            If pintBuySellIndicator = General.BUY_VALUE Then
                Return mobjBuyCurrentSummary
            ElseIf pintBuySellIndicator = General.SELL_VALUE Then
                Return mobjSellCurrentSummary
            End If
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property Token_Key() As String
        Get
            Return mstrToken_Key
        End Get
    End Property

    ''' <summary>
    ''' Locked because callers set it from outside the strategy thread. UpdateLTP works on the field
    ''' directly.
    ''' </summary>
    Public Property LTP() As Double
        Get
            SyncLock mobjLockObject
                Return mdblLTP
            End SyncLock
        End Get
        Set(ByVal value As Double)
            SyncLock mobjLockObject
                Try
                    mdblLTP = value
                Catch ex As Exception

                End Try
            End SyncLock
        End Set
    End Property

    Public WriteOnly Property OrderEntry() As ArrayList
        Set(ByVal value As ArrayList)
            mobjOrderEntry = value
        End Set
    End Property

    Public WriteOnly Property NoOfRounds() As Long
        Set(ByVal value As Long)
            mlngRounds = value
        End Set
    End Property

    Public WriteOnly Property Duration() As Double
        Set(ByVal value As Double)
            mlngDuration = value
        End Set
    End Property

    ''' <summary>
    ''' Reports Stopped when no thread is held, for example after StopThread.
    ''' </summary>
    Public ReadOnly Property ThreadState() As System.Threading.ThreadState
        Get
            If Not mobjThread Is Nothing Then
                Return mobjThread.ThreadState
            End If
            Return ThreadState.Stopped
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Only raises the flag. The worker suspends itself at its next CheckThread, so it may finish
    ''' its current pass first.
    ''' </summary>
    Public Sub SuspendThread()
        Try
            mblnPaused = True
        Catch ex As Exception
            Logger.WriteLog("Error while suspending a thread in AutoQuoteEntry ." & ex.Message)
        End Try
    End Sub

    Public Sub ResumeThread()
        ' A local copy, because StopThread sets mobjThread to Nothing right after calling this.
        Dim lobjThread As System.Threading.Thread = mobjThread
        Dim lblnSuspending As Boolean
        Try
            ' Clearing mblnSuspending under the same lock that CheckThread takes means exactly one
            ' side acts. Either CheckThread copies a False pause and never suspends, or
            ' ResumeThread sees that the worker committed and resumes it.
            SyncLock mobjLockObject
                mblnPaused = False
                lblnSuspending = mblnSuspending
                mblnSuspending = False
            End SyncLock
            ' Resume is called only once the thread has committed to suspending itself, and
            ' waits until it is actually suspended.
            If lblnSuspending AndAlso lobjThread IsNot Nothing Then
                ' ThreadState is a set of bit flags, so the Suspended bit is masked out. Resume on
                ' a thread that is not yet suspended throws, hence the spin, which also ends if
                ' the thread dies.
                Do While lobjThread.IsAlive AndAlso (lobjThread.ThreadState And System.Threading.ThreadState.Suspended) = 0
                    Thread.Sleep(1)
                Loop
                If lobjThread.IsAlive Then lobjThread.Resume()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while resuming a thread in AutoQuoteEntry ." & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A timed run gets an EndTime mlngDuration minutes after this call, so 30 gives a deadline 30
    ''' minutes out. This is skipped when the state is Suspended or SuspendRequested. Any error,
    ''' such as Start on a thread already started, comes back in pstrMessage and is logged.
    ''' </summary>
    Public Sub StartThread(ByRef pstrMessage As String)
        Try
            If (Not mobjThread Is Nothing) Then
                If mlngDuration > 0 AndAlso mobjThread.ThreadState <> ThreadState.Suspended AndAlso mobjThread.ThreadState <> ThreadState.SuspendRequested Then Me.EndTime = Now().AddMinutes(mlngDuration)
                mblnPaused = False
                mobjThread.Start()
            Else
                pstrMessage = "Failed to Start. Thread is disposed."
            End If
        Catch ex As Exception
            pstrMessage = ex.Message
            Logger.WriteLog("Error while starting a thread in AutoQuoteEntry ." & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the stop flag, then resumes a suspended worker so it reaches the check after Suspend
    ''' and returns False. Dropping mobjThread afterwards makes ThreadState report Stopped.
    ''' </summary>
    Public Sub StopThread()
        Try
            mblnStop = True
            ResumeThread()
        Catch ex As Exception
        End Try
        mobjThread = Nothing
    End Sub

    ''' <summary>
    ''' The loop is chosen from mlngRounds and mlngDuration. Both 0 loops until a stop or a
    ''' validation message, rounds alone loops while either side is short of mlngRounds, and
    ''' duration alone loops until EndTime. If both are positive, or either is negative, no loop
    ''' runs and the method goes straight to the end.
    ''' </summary>
    Public Sub Run()
        Dim lstrValidationMessage As String = ""
        ' Makes the first pass send on both sides whatever their pending quantity is.
        Dim lblnFirstTime As Boolean = True
        If mlngRounds = 0 AndAlso mlngDuration = 0 Then
            'Both are unlimited.
            Do
                CheckNPunchOrder(lstrValidationMessage, False, lblnFirstTime)
                If lstrValidationMessage IsNot Nothing AndAlso lstrValidationMessage.Trim.Length > 0 Then Exit Do
            Loop While CheckThread()
        ElseIf mlngRounds > 0 AndAlso mlngDuration = 0 Then
            'Only Rounds.
            Do While Me.ExecutedRounds(General.BUY_VALUE) < mlngRounds OrElse Me.ExecutedRounds(General.SELL_VALUE) < mlngRounds
                ' With mlngRounds = 2, the first pass sends both sides and sets executed rounds to
                ' 1 each. After that a side sends only when its PendingQty is 0, and the loop ends
                ' once both sides reach 2.
                CheckNPunchOrder(lstrValidationMessage, True, lblnFirstTime)
                If lstrValidationMessage IsNot Nothing AndAlso lstrValidationMessage.Trim.Length > 0 Then Exit Do
                If Not CheckThread() Then Exit Do
            Loop
        ElseIf mlngRounds = 0 AndAlso mlngDuration > 0 Then
            ' Depends on EndTime set by StartThread. The clock is checked once per pass, so a pass
            ' that has already started finishes even after the deadline.
            While Now() < Me.EndTime
                CheckNPunchOrder(lstrValidationMessage, False, lblnFirstTime)
                If lstrValidationMessage IsNot Nothing AndAlso lstrValidationMessage.Trim.Length > 0 Then Exit While
                If Not CheckThread() Then Exit While
            End While
        End If
        ' Reached on every exit path. ValidationFailed is raised even with an empty message, for
        ' example after a normal end or a stop.
        mobjStrategyDetails.Status = "InActive"
        RaiseEvent ValidationFailed(lstrValidationMessage)
    End Sub

    ''' <summary>
    ''' Called between passes. It returns False to end Run when stopped or when no thread is held;
    ''' otherwise it parks the thread while paused or sleeps mintPoolFrequency ms.
    ''' </summary>
    Private Function CheckThread() As Boolean
        Dim lblnOK As Boolean = True
        Dim lblnSuspend As Boolean
        If mblnPaused Then
            If Not mobjThread Is Nothing Then
                ' Suspends this strategy's own thread, which blocks here until ResumeThread calls
                ' Resume; the pass then returns True and the loop carries on unless it was stopped.
                SyncLock mobjLockObject
                    ' Copies mblnPaused instead of writing True, so a ResumeThread that has
                    ' already cleared the pause is honoured and no suspend happens.
                    mblnSuspending = mblnPaused
                    lblnSuspend = mblnSuspending
                End SyncLock
                If lblnSuspend Then mobjThread.Suspend()
                If mblnStop Then lblnOK = False
            Else
                lblnOK = False
            End If
        ElseIf mblnStop Then
            If mobjThread Is Nothing Then
                lblnOK = False
            Else
                lblnOK = False
            End If
        Else
            If Not mobjThread Is Nothing Then
                If mobjThread.ThreadState = ThreadState.Suspended Then
                    mobjThread.Resume()
                Else
                    ' The normal delay between passes.
                    Thread.Sleep(mintPoolFrequency)
                End If
            Else
                lblnOK = False
            End If
        End If
        Return lblnOK
    End Function

    ''' <summary>
    ''' Runs one buy step and then one sell step. In rounds mode a side sends while it has executed
    ''' fewer than mlngRounds and its PendingQty is 0; otherwise it sends whenever PendingQty is 0
    ''' or below. Each send raises ExecutedRounds by one, lowers PendingRounds in rounds mode,
    ''' resets PendingQty from GetQty and saves StrategyDetails.
    ''' </summary>
    Private Sub CheckNPunchOrder(ByRef pstrValidation_Message As String, ByVal pblnCheckRounds As Boolean, ByRef pblnFirstTime As Boolean)
        Dim lintBuySellIndicator As Short
        If pblnCheckRounds Then
            If (Me.ExecutedRounds(General.BUY_VALUE) < mlngRounds AndAlso Me.PendingQty(General.BUY_VALUE) = 0) OrElse pblnFirstTime Then
                ' Repricing comes before SendOrder so the order goes out at the new price.
                If mobjStrategyDetails.IsAutoUpdateQuote Then UpdateLTP(General.BUY)
                SendOrder(pstrValidation_Message, General.BUY)
                lintBuySellIndicator = General.BUY_VALUE
                ExecutedRounds(lintBuySellIndicator) = ExecutedRounds(lintBuySellIndicator) + 1
                PendingRounds(lintBuySellIndicator) = PendingRounds(lintBuySellIndicator) - 1
                ' PendingQty becomes the first entry's Volume, for example 100. This side will not
                ' send again until that value is back to 0.
                PendingQty(General.BUY_VALUE) = GetQty()
                mobjDelegate.Invoke()
            End If
        Else
            If (Me.PendingQty(General.BUY_VALUE) <= 0) OrElse pblnFirstTime Then
                If mobjStrategyDetails.IsAutoUpdateQuote Then UpdateLTP(General.BUY)
                SendOrder(pstrValidation_Message, General.BUY)
                lintBuySellIndicator = General.BUY_VALUE
                ExecutedRounds(lintBuySellIndicator) = ExecutedRounds(lintBuySellIndicator) + 1
                PendingQty(General.BUY_VALUE) = GetQty()
                mobjDelegate.Invoke()
            End If
        End If

        ' A validation message from the buy side skips the sell side and leaves pblnFirstTime
        ' True, and Run then exits on that message.
        If pstrValidation_Message IsNot Nothing AndAlso pstrValidation_Message.Trim.Length > 0 Then Exit Sub
        If pblnCheckRounds Then
            If (Me.ExecutedRounds(General.SELL_VALUE) < mlngRounds AndAlso Me.PendingQty(General.SELL_VALUE) = 0) OrElse pblnFirstTime Then
                If mobjStrategyDetails.IsAutoUpdateQuote Then UpdateLTP(General.SELL)
                SendOrder(pstrValidation_Message, General.SELL)
                lintBuySellIndicator = General.SELL_VALUE
                ExecutedRounds(lintBuySellIndicator) = ExecutedRounds(lintBuySellIndicator) + 1
                PendingRounds(lintBuySellIndicator) = PendingRounds(lintBuySellIndicator) - 1
                PendingQty(General.SELL_VALUE) = GetQty()
                mobjDelegate.Invoke()
            End If
        Else
            If (Me.PendingQty(General.SELL_VALUE) <= 0) OrElse pblnFirstTime Then
                If mobjStrategyDetails.IsAutoUpdateQuote Then UpdateLTP(General.SELL)
                SendOrder(pstrValidation_Message, General.SELL)
                lintBuySellIndicator = General.SELL_VALUE
                ExecutedRounds(lintBuySellIndicator) = ExecutedRounds(lintBuySellIndicator) + 1
                PendingQty(General.SELL_VALUE) = GetQty()
                mobjDelegate.Invoke()
            End If
        End If
        pblnFirstTime = False
    End Sub

    ''' <summary>
    ''' With a blank indicator every entry is sent; otherwise only entries whose BuySellIndicator
    ''' matches. Types are matched exactly, so anything not exactly CashOrderEntry is cast to
    ''' DerivativesOrderEntry, and that cast throws for any other type. All entries share the one
    ''' ByRef message, so a later SaveOrder can replace an earlier one's text.
    ''' </summary>
    Private Sub SendOrder(ByRef pstrValidationMessage As String, Optional ByVal pstrBuySellIndicator As String = "")
        Dim lintOrderIndex As Integer
        For lintOrderIndex = 0 To mobjOrderEntry.Count - 1
            If mobjOrderEntry(lintOrderIndex).GetType() Is GetType(OrderEntry.CashOrderEntry) Then
                If pstrBuySellIndicator.Trim.Length = 0 Then
                    CType(mobjOrderEntry(lintOrderIndex), OrderEntry.CashOrderEntry).SaveOrder(pstrValidationMessage, Nothing, False, False, False)
                ElseIf pstrBuySellIndicator = CType(mobjOrderEntry(lintOrderIndex), OrderEntry.CashOrderEntry).BuySellIndicator Then
                    CType(mobjOrderEntry(lintOrderIndex), OrderEntry.CashOrderEntry).SaveOrder(pstrValidationMessage, Nothing, False, True, False)
                End If
            ElseIf pstrBuySellIndicator.Trim.Length = 0 Then
                CType(mobjOrderEntry(lintOrderIndex), OrderEntry.DerivativesOrderEntry).SaveOrder(pstrValidationMessage, Nothing, False, False, True, False)
            ElseIf pstrBuySellIndicator = CType(mobjOrderEntry(lintOrderIndex), OrderEntry.DerivativesOrderEntry).BuySellIndicator Then
                CType(mobjOrderEntry(lintOrderIndex), OrderEntry.DerivativesOrderEntry).SaveOrder(pstrValidationMessage, Nothing, False, False, False, True)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fetches the price only while the cache is 0, then reprices the first entry of the given
    ''' side. With an LTP of 100 and a difference of 0.5, buy becomes 99.5 and sell 100. If GetLTP
    ''' returns 0, prices are left alone and the next call tries again.
    ''' </summary>
    Private Sub UpdateLTP(ByVal pstrBuySellIndicator As String)
        Dim lobjOrderInfo As OrderEntry.OrderInfo
        If mdblLTP = 0 Then mdblLTP = GetLTP()
        If mdblLTP > 0 Then
            For Each lobjOrderInfo In mobjOrderEntry
                If lobjOrderInfo.BuySellIndicator = pstrBuySellIndicator AndAlso pstrBuySellIndicator = General.BUY Then
                    lobjOrderInfo.Price = mdblLTP - mdblPriceDifference
                    Exit Sub
                ElseIf lobjOrderInfo.BuySellIndicator = pstrBuySellIndicator AndAlso pstrBuySellIndicator = General.SELL Then
                    lobjOrderInfo.Price = mdblLTP
                    Exit Sub
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Uses the first order entry only, so an empty list throws.
    ''' </summary>
    Private Function GetQty() As Integer
        Return CType(mobjOrderEntry.Item(0), OrderEntry.OrderInfo).Volume
    End Function

    Private Delegate Sub Del_UpdateRoundsInDB()
    ''' <summary>
    ''' Locks the shared connection so that different strategy threads do not use it at the same
    ''' time. Exceptions are only logged, and the strategy carries on.
    ''' </summary>
    Private Sub UpdateRoundsInDB()
        SyncLock gobjQuoteEntryConn
            Try
                Dim lstrError As String = String.Empty
                LDB.AutoQuoteOrder.UpdateStategyValues(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId, mobjStrategyDetails, lstrError)
            Catch ex As Exception
                Logger.WriteLog("Error while Updating Strategy " & ex.Message)
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Requests market-by-price data for this strategy's token, with the market id under the
    ''' segment key and the exchange id under the source key. Field (0,0) of the reply must equal
    ''' SUCCESS_FLAG and field (5,14) must be numeric; otherwise it returns 0, which UpdateLTP
    ''' treats as no price.
    ''' </summary>
    Private Function GetLTP() As Double
        Dim lstrKeys(6), lstrValues(6) As String
        Dim lstrRes, lstrData As String
        Dim lobjRecordHelper As RecordSplitter.RecordHelper

        lstrKeys(0) = "marketbypricesegment"
        lstrValues(0) = mstrMarketId

        lstrKeys(1) = "marketbypricesource"
        lstrValues(1) = mstrExchageId

        lstrKeys(2) = "marketbypricetoken"
        lstrValues(2) = mstrToken

        lstrRes = GetDataFromServer("GetMarketByPrice", lstrKeys, lstrValues, False, Nothing, False, "")

        lobjRecordHelper = New RecordSplitter.RecordHelper(lstrRes)
        If lobjRecordHelper.getField(0, 0) = General.SUCCESS_FLAG Then
            lstrData = lobjRecordHelper.getField(5, 14)

            If ((lstrData IsNot Nothing) AndAlso (lstrData.Trim.Length > 0) AndAlso (IsNumeric(lstrData))) Then
                Return CDbl(lstrData)
            End If
        End If

        Return 0
    End Function

    ''' <summary>
    ''' With no key, it stops every cached strategy and marks all of this user's strategies inactive
    ''' in one database call. With a key, it only writes InActive for that strategy's id. Errors are
    ''' logged twice, once with the message and once with the stack trace.
    ''' </summary>
    Public Shared Sub KillAllStratagies(Optional ByVal pstrKey As String = "")
        Dim lstrError As String = String.Empty
        Dim lobjStrategy As Strategy
        Dim lobjStrategyDetails As New LDB.StrategyDetails
        Try
            If pstrKey = "" Then
                For Each lobjStrategy In gobjActiveStrategyCache.Values
                    If Not lobjStrategy Is Nothing Then
                        ' The four inequalities are joined by OrElse, and no state can equal all
                        ' four values. So this test is true for every state, and StopThread runs
                        ' for every strategy that is not Nothing.
                        If Not lobjStrategy.ThreadState = ThreadState.Aborted OrElse Not lobjStrategy.ThreadState = ThreadState.AbortRequested OrElse _
                        Not lobjStrategy.ThreadState = ThreadState.Stopped OrElse Not lobjStrategy.ThreadState = ThreadState.SuspendRequested Then
                            lobjStrategy.StopThread()
                        End If
                    End If
                    lobjStrategyDetails.Strategy_Id = lobjStrategy.StrategyDetails.Strategy_Id
                    lobjStrategyDetails.Status = "InActive"
                Next
                LDB.AutoQuoteOrder.KillAllStrategies(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId)
            Else
                lobjStrategy = CType(gobjActiveStrategyCache(pstrKey), Strategy)
                lobjStrategyDetails.Strategy_Id = lobjStrategy.StrategyDetails.Strategy_Id
                lobjStrategyDetails.Status = "InActive"
                LDB.AutoQuoteOrder.UpdateStategyValues(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId, lobjStrategyDetails, lstrError)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in KillAllStratagies. Value of pstrKey = " & pstrKey & " and Exception = " & ex.Message)
            Logger.WriteLog("Error in KillAllStratagies. Value of pstrKey = " & pstrKey & " and StackTrace = " & ex.StackTrace)
        End Try

    End Sub

End Class
