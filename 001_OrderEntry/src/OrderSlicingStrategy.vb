' Splits one order into repeated smaller orders (slices) that a worker thread sends until a limit
' is reached. Run picks the limit from rounds and duration. Each pass of its loop calls
' CheckNPunchOrder, which sets each entry's volume to the slice size, optionally reprices from the
' market-by-price response, sends through SendOrder, updates the counters and pushes them to
' CurrentSummary and the database. Between passes, CheckThread applies the pause and stop flags
' that other threads set. StrategyThread must be set before StartThread, and StartThread sets
' EndTime, which the duration mode of Run depends on.
Option Strict On
Imports LDB
Imports System.Threading
Imports Infrastructure

Public Class OrderSlicingStrategy
    Private _StrategyStarted As Boolean
    Private mobjCurrentSummary As CurrentSummary
    Private mobjStrategyDetails As OrderSlicingDetails
    Private _OrderEntryForm As frmQuoteOrderEntry
    Private _StrategyDetails As LDB.OrderSlicingDetails
    Private mobjThread As Threading.Thread
    ''' <summary>
    ''' Entries sent on each slice; index 0 must be an OrderInfo, because its Volume sets the slice
    ''' size and its side sets the strategy's side.
    ''' </summary>
    Private mobjOrderEntry As ArrayList
    Private mstrStrategyName As String
    ''' <summary>
    ''' Zero means no round limit; Run combines it with mlngDuration to choose its loop.
    ''' </summary>
    Private mlngRounds As Long
    ''' <summary>
    ''' Minutes; zero means no time limit. StartThread turns it into EndTime.
    ''' </summary>
    Private mlngDuration As Double
    ''' <summary>
    ''' Set from other threads by StopThread or by CheckNPunchOrder itself; checked by CheckThread
    ''' after each slice.
    ''' </summary>
    Private mblnStop As Boolean
    Private mblnPaused As Boolean
    ''' <summary>
    ''' Milliseconds CheckThread sleeps between slices when neither paused nor stopped.
    ''' </summary>
    Private mintPoolFrequency As Integer = 50
    Private mstrToken_Key As String

    Private mstrExchageId As String
    Private mstrMarketId As String
    Private mstrToken As String

    Private mdblLTP As Double = 0.0
    Private mdblPriceDifference As Double = 0.0
    ''' <summary>
    ''' Guards mdblLTP for callers of the LTP property on other threads.
    ''' </summary>
    Private mobjLockObject As Object = New Object
    ''' <summary>
    ''' BUY_VALUE or SELL_VALUE, fixed in the constructor from the first entry's side.
    ''' </summary>
    Private mintBuySellIndicator As Integer = 0

    Private Delegate Sub Del_UpdateRoundsInDB()
    Private mobjDelegate As Del_UpdateRoundsInDB
    Public Sub New(ByVal pobjOrderEntry As ArrayList, ByVal pstrStrategyName As String, ByVal plngNoOfRounds As Long, ByVal plngDuration As Double, ByVal plngQty As Long, ByVal pstrToken_Key As String, ByVal pdblPriceDifference As Double)
        mobjDelegate = New Del_UpdateRoundsInDB(AddressOf UpdateRoundsInDB)
        mobjCurrentSummary = New CurrentSummary(CShort(Constants.General.BUY_VALUE))
        AddHandler mobjCurrentSummary.ExecutedQtyChanged, AddressOf HandleExecutedQty
        AddHandler mobjCurrentSummary.ExecutedRoundsChanged, AddressOf HandleExecutedRounds
        AddHandler mobjCurrentSummary.PendingQtyChanged, AddressOf HandlePendingQty
        AddHandler mobjCurrentSummary.PendingRoundsChanged, AddressOf HandlePendingRounds
        mlngRounds = plngNoOfRounds
        mlngDuration = plngDuration
        mobjOrderEntry = pobjOrderEntry
        mstrToken_Key = pstrToken_Key
        ' Case-insensitive test of the first entry's side; anything other than BUY counts as sell.
        mintBuySellIndicator = CInt(IIf(CType(pobjOrderEntry(0), OrderEntry.OrderInfo).BuySellIndicator.ToUpper = Constants.General.BUY, Constants.General.BUY_VALUE, Constants.General.SELL_VALUE))
        ' The key must hold at least three "^"-separated parts (exchange, market, token), or
        ' indexing throws here; GetLTP sends these parts as its request fields.
        Dim vstrToken As String() = mstrToken_Key.Split(CChar("^"))
        mstrExchageId = vstrToken(0)
        mstrMarketId = vstrToken(1)
        mstrToken = vstrToken(2)

        mdblPriceDifference = pdblPriceDifference
        ' In unlimited-rounds mode this starts at 0 and goes negative, since CheckNPunchOrder
        ' decrements it on every slice.
        PendingRounds = mlngRounds
        ' Total quantity to slice; CheckNPunchOrder caps each slice at what remains and stops at
        ' zero.
        PendingQty = plngQty
    End Sub

    Public Property StrategyStarted() As Boolean
        Get
            Return _StrategyStarted
        End Get
        Set(ByVal value As Boolean)
            _StrategyStarted = value
        End Set
    End Property


    Public Property OrderEntryForm() As frmQuoteOrderEntry
        Get
            Return _OrderEntryForm
        End Get
        Set(ByVal value As frmQuoteOrderEntry)
            _OrderEntryForm = value
        End Set
    End Property
    Public Property StrategyDetails() As LDB.OrderSlicingDetails
        Get
            Return mobjStrategyDetails
        End Get
        Set(ByVal value As LDB.OrderSlicingDetails)
            mobjStrategyDetails = value
        End Set
    End Property
    ''' <summary>
    ''' The thread must run Run; CheckThread suspends, resumes and checks this reference.
    ''' </summary>
    Public WriteOnly Property StrategyThread() As Threading.Thread
        Set(ByVal pobjThread As Threading.Thread)
            mobjThread = pobjThread
        End Set
    End Property

    Public WriteOnly Property PoolFrequency() As Integer
        Set(ByVal pintFrequency As Integer)
            If mintPoolFrequency > 0 Then
                mintPoolFrequency = pintFrequency
            End If
        End Set
    End Property

    Public Property StartTime() As Date
        Get
            Return _StartTime
        End Get
        Set(ByVal value As Date)
            _StartTime = value
        End Set
    End Property

    Public Property EndTime() As Date
        Get
            Return _EndTime
        End Get
        Set(ByVal value As Date)
            _EndTime = value
        End Set
    End Property

    Public Property PendingRounds() As Long
        Get
            Return _PendingRounds
        End Get
        Set(ByVal value As Long)
            _PendingRounds = value
        End Set
    End Property

    Public Property PendingQty() As Long
        Get
            Return _PendingQty
        End Get
        Set(ByVal value As Long)
            _PendingQty = value
        End Set
    End Property

    Public Property ExecutedQty() As Long
        Get
            Return _ExecutedQty
        End Get
        Set(ByVal value As Long)
            _ExecutedQty = value
        End Set
    End Property

    Public Property ExecutedRounds() As Long
        Get
            Return _ExecutedRounds
        End Get
        Set(ByVal value As Long)
            _ExecutedRounds = value
        End Set
    End Property

    Public ReadOnly Property Token_Key() As String
        Get
            Return mstrToken_Key
        End Get
    End Property

    Public Property LTP() As Double
        Get
            ' Other threads read and write the price through this lock.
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
        Set(ByVal pobjArrayList As ArrayList)
            mobjOrderEntry = pobjArrayList
        End Set
    End Property

    Public WriteOnly Property NoOfRounds() As Long
        Set(ByVal plngValue As Long)
            mlngRounds = plngValue
        End Set
    End Property

    Public WriteOnly Property Duration() As Double
        Set(ByVal plngValue As Double)
            mlngDuration = plngValue
        End Set
    End Property

    ''' <summary>
    ''' Reports Stopped once StopThread has cleared the reference, so callers cannot tell "never
    ''' started" from "stopped".
    ''' </summary>
    Public ReadOnly Property ThreadState() As Threading.ThreadState
        Get
            If mobjThread IsNot Nothing Then
                Return mobjThread.ThreadState
            Else
                Return Threading.ThreadState.Stopped
            End If
        End Get
    End Property

    ''' <summary>
    ''' Sets only the flag; the worker suspends itself at its next CheckThread call, so a slice in
    ''' progress finishes first.
    ''' </summary>
    Public Sub SuspendThread()
        Try
            mblnPaused = True
        Catch ex As Exception
            Logger.WriteLog("Error while suspending a thread in AutoQuoteEntry ." & ex.Message)
        End Try
    End Sub

    Public Sub ResumeThread()
        Try
            mblnPaused = False
            ' Resume throws if the thread is not suspended or the reference is Nothing; the
            ' exception is logged, and the flag is already cleared, so the worker carries on at
            ' its next check either way.
            mobjThread.Resume()
        Catch ex As Exception
            Logger.WriteLog("Error while resuming a thread in AutoQuoteEntry ." & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Errors come back through pstrMessage rather than as exceptions; the caller should check it
    ''' for a non-empty value.
    ''' </summary>
    Public Sub StartThread(ByRef pstrMessage As String)
        Try
            If Not mobjThread Is Nothing Then
                If mlngDuration > 0 Then
                    ' EndTime is computed only when the thread is not suspended, so a suspended
                    ' thread keeps its original deadline.
                    If mobjThread.ThreadState <> Threading.ThreadState.Suspended AndAlso mobjThread.ThreadState <> Threading.ThreadState.SuspendRequested Then
                        EndTime = Now.AddMinutes(mlngDuration)
                    End If
                End If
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
    ''' After the reference is cleared, CheckThread returns False whatever its state, ThreadState
    ''' reports Stopped, and StartThread reports the thread as disposed.
    ''' </summary>
    Public Sub StopThread()
        Try
            mblnStop = True
        Catch ex As Exception
        End Try
        mobjThread = Nothing
    End Sub
    Private _StartTime As Date
    Private _EndTime As Date
    Private _PendingRounds As Long
    Private _PendingQty As Long
    Private _ExecutedQty As Long
    Private _ExecutedRounds As Long

    Public Event ValidationFailed(ByVal pstrValidationMessage As String)
    Public Event Event_ExecutedRoundsChanged(ByVal pintBuySellIndicator As Short, ByVal plngExecutedRounds As Long)
    Public Event Event_PendingRoundsChanged(ByVal pintBuySellIndicator As Short, ByVal plngPendingRounds As Long)
    Public Event Event_ExecutedQtyChanged(ByVal pintBuySellIndicator As Short, ByVal plngExecutedQty As Long)
    Public Event Event_PendingQtyChanged(ByVal pintBuySellIndicator As Short, ByVal plngPendingQty As Long)
    ''' <summary>
    ''' The four handlers relay CurrentSummary changes: each copies the value into the strategy
    ''' details (if set) and raises the matching public event. CInt throws if a value is outside the
    ''' Integer range.
    ''' </summary>
    Private Sub HandleExecutedRounds(ByVal pintBuySellIndicator As Short, ByVal plngValue As Long)
        If Not mobjStrategyDetails Is Nothing Then
            mobjStrategyDetails.ExecutedRounds = CInt(plngValue)
        End If

        RaiseEvent Event_ExecutedRoundsChanged(pintBuySellIndicator, plngValue)
    End Sub

    Private Sub HandlePendingRounds(ByVal pintBuySellIndicator As Short, ByVal plngValue As Long)
        If Not mobjStrategyDetails Is Nothing Then
            mobjStrategyDetails.PendingRounds = CInt(plngValue)
        End If
        RaiseEvent Event_PendingRoundsChanged(pintBuySellIndicator, plngValue)
    End Sub

    Private Sub HandleExecutedQty(ByVal pintBuySellIndicator As Short, ByVal plngValue As Long)
        If Not mobjStrategyDetails Is Nothing Then
            mobjStrategyDetails.ExecutedQty = CInt(plngValue)
        End If
        RaiseEvent Event_ExecutedQtyChanged(pintBuySellIndicator, plngValue)
    End Sub

    Private Sub HandlePendingQty(ByVal pintBuySellIndicator As Short, ByVal plngValue As Long)
        If Not mobjStrategyDetails Is Nothing Then
            mobjStrategyDetails.PendingQty = CInt(plngValue)
        End If
        RaiseEvent Event_PendingQtyChanged(pintBuySellIndicator, plngValue)
    End Sub


    ''' <summary>
    ''' Three modes: both limits zero runs until stopped or a validation message appears; rounds
    ''' only runs until ExecutedRounds reaches mlngRounds; duration only runs until EndTime. With
    ''' both limits positive no branch matches and nothing is sent.
    ''' </summary>
    Public Sub Run()
        Dim pstrValidation_Message As String = ""

        Dim blnFirstTime As Boolean = True

        If mlngRounds = 0 AndAlso mlngDuration = 0 Then
            While (True)
                CheckNPunchOrder(pstrValidation_Message, False, blnFirstTime)
                If Not pstrValidation_Message Is Nothing Then
                    If pstrValidation_Message.Trim.Length > 0 Then
                        Exit While
                    End If
                End If

                If CheckThread() = False Then
                    Exit While
                End If
            End While
        ElseIf mlngRounds > 0 AndAlso mlngDuration = 0 Then
            ' The blnFirstTime flag is passed along but does not change any branch of
            ' CheckNPunchOrder.
            While (ExecutedRounds < mlngRounds)
                CheckNPunchOrder(pstrValidation_Message, True, blnFirstTime)
                If Not pstrValidation_Message Is Nothing Then
                    If pstrValidation_Message.Trim.Length > 0 Then
                        Exit While
                    End If
                End If

                If CheckThread() = False Then
                    Exit While
                End If
            End While
        ElseIf mlngRounds = 0 AndAlso mlngDuration > 0 Then
            ' EndTime stays at its default unless StartThread set it, so this loop would not run
            ' if Run were called without StartThread.
            While (Now < EndTime)
                CheckNPunchOrder(pstrValidation_Message, False, blnFirstTime)
                If Not pstrValidation_Message Is Nothing Then
                    If pstrValidation_Message.Trim.Length > 0 Then
                        Exit While
                    End If
                End If

                If CheckThread() = False Then
                    Exit While
                End If
            End While
        End If
        ' Every exit path marks the strategy inactive; mobjStrategyDetails must be an
        ' LDB.StrategyDetails by this point or the cast fails.
        CType(mobjStrategyDetails, LDB.StrategyDetails).Status = "InActive"
        ' Raised even when the message is empty, so listeners receive it as the end-of-strategy
        ' signal and must treat an empty message as a normal finish.
        RaiseEvent ValidationFailed(pstrValidation_Message)
    End Sub

    Private Function CheckThread() As Boolean
        Dim blnContinue As Boolean = True
        ' A paused worker suspends itself here and returns True, so after ResumeThread it goes
        ' straight on to the next slice without sleeping.
        If mblnPaused = True Then
            If Not mobjThread Is Nothing Then
                mobjThread.Suspend()
            Else
                blnContinue = False
            End If
        ElseIf mblnStop = True Then
            If Not mobjThread Is Nothing Then
                blnContinue = False
            Else
                blnContinue = False
            End If
        ElseIf Not mobjThread Is Nothing Then
            ' Not paused but found suspended (for example after a pause and unpause): resume and
            ' continue at once.
            If mobjThread.ThreadState = Threading.ThreadState.Suspended Then

                mobjThread.Resume()
            Else
                Thread.Sleep(mintPoolFrequency)
                ' A Stop during the wait ends the loop before the next slice.
                blnContinue = Not mblnStop
            End If
        Else
            blnContinue = False
        End If
        Return blnContinue
    End Function
    ''' <summary>
    ''' Sends one slice: the slice quantity of the first entry, or what is left of the quantity to
    ''' slice when that is less, on the strategy's side, priced from the market picture unless the
    ''' price type is manual. When nothing is left to slice the strategy stops.
    ''' </summary>
    Private Sub CheckNPunchOrder(ByRef pstrValidation_Message As String, ByVal pblnCheckRounds As Boolean, ByRef pblnFirstTime As Boolean)
        ' Because the loop below overwrites Volume with the slice size, GetQty returns the
        ' previous slice. Example: Volume 100, PendingQty 250 gives slices 100, 100, 50; the
        ' fourth pass computes Min(50, 0) = 0 and stops.
        Dim llngSliceQty As Long = Math.Min(CLng(GetQty()), PendingQty)
        ' Stopping here only sets the flag; Run exits after CheckThread sees it, and no counters
        ' change for this pass.
        If llngSliceQty <= 0 OrElse (pblnCheckRounds AndAlso ExecutedRounds >= mlngRounds) Then
            mblnStop = True
            Exit Sub
        End If
        ' Converts the numeric side back to the string form that entries and SendOrder compare
        ' against.
        Dim lstrBuySell As String = CStr(IIf(mintBuySellIndicator = CInt(Constants.General.BUY_VALUE), Constants.General.BUY, Constants.General.SELL))
        For Each lobjOrderInfo As OrderEntry.OrderInfo In mobjOrderEntry
            lobjOrderInfo.Volume = CStr(llngSliceQty)
        Next
        ' A Nothing or MANUAL price type keeps the prices already on the entries; otherwise the
        ' cached price is cleared so that UpdateLTP fetches a fresh one for every slice.
        If mobjStrategyDetails IsNot Nothing AndAlso mobjStrategyDetails.PriceType IsNot Nothing AndAlso mobjStrategyDetails.PriceType <> "MANUAL" Then
            mdblLTP = 0
            UpdateLTP(lstrBuySell)
        End If
        ' The message is passed ByVal to SendOrder, so validation text set inside it does not
        ' reach the caller's loop check.
        SendOrder(pstrValidation_Message, lstrBuySell)

        ' Counters advance after the send whatever the send produced, so one round is counted for
        ' each call that reaches this point.
        ExecutedRounds = ExecutedRounds + 1
        PendingRounds = PendingRounds - 1
        ExecutedQty = ExecutedQty + llngSliceQty
        PendingQty = PendingQty - llngSliceQty
        mobjCurrentSummary.ExecutedRounds = ExecutedRounds
        mobjCurrentSummary.PendingRounds = PendingRounds
        mobjCurrentSummary.ExecutedQty = ExecutedQty
        mobjCurrentSummary.PendingQty = PendingQty
        ' Runs synchronously on the worker thread, after the counters above have been copied to
        ' the summary.
        If gobjQuoteEntryConn IsNot Nothing Then mobjDelegate.Invoke()
        pblnFirstTime = False
    End Sub

    Private Sub SendOrder(ByVal pstrValidationMessage As String, Optional ByVal pstrBuySellIndicator As String = "")
        Dim intCounter As Integer
        Dim intOrdSeqNo As Integer
        intOrdSeqNo = 0

        ' CashOrderEntry is matched by exact type; every other entry is cast to
        ' DerivativesOrderEntry, so no other type may appear in the list.
        For intCounter = 0 To mobjOrderEntry.Count - 1
            If mobjOrderEntry(intCounter).GetType Is GetType(OrderEntry.CashOrderEntry) Then
                If pstrBuySellIndicator.Trim.Length = 0 Then
                    CType(mobjOrderEntry(intCounter), OrderEntry.CashOrderEntry).SaveOrder(pstrValidationMessage, intOrdSeqNo, False, False, False)
                Else
                    ' With a side given, as CheckNPunchOrder always does, only entries on the
                    ' strategy's own side are sent; the others are skipped.
                    If pstrBuySellIndicator = CType(mobjOrderEntry(intCounter), OrderEntry.CashOrderEntry).BuySellIndicator Then
                        CType(mobjOrderEntry(intCounter), OrderEntry.CashOrderEntry).SaveOrder(pstrValidationMessage, intOrdSeqNo, False, True, False)
                    End If
                End If
            Else
                If pstrBuySellIndicator.Trim.Length = 0 Then
                    CType(mobjOrderEntry(intCounter), OrderEntry.DerivativesOrderEntry).SaveOrder(pstrValidationMessage, intOrdSeqNo, False, False, True, False)
                Else
                    If pstrBuySellIndicator = CType(mobjOrderEntry(intCounter), OrderEntry.DerivativesOrderEntry).BuySellIndicator Then
                        CType(mobjOrderEntry(intCounter), OrderEntry.DerivativesOrderEntry).SaveOrder(pstrValidationMessage, intOrdSeqNo, False, False, False, True)
                    End If
                End If
            End If
        Next
    End Sub

    Private Sub UpdateLTP(ByVal pstrBuySellIndicator As String)
        Dim objOrderinfo As OrderEntry.OrderInfo

        ' GetLTP is called only when the cached price is zero; CheckNPunchOrder clears it
        ' beforehand, so each slice fetches again.
        If mdblLTP = 0 Then
            mdblLTP = GetLTP()
        End If
        ' A zero price (failed or non-numeric response) leaves entry prices unchanged.
        If mdblLTP > 0 Then
            For Each objOrderinfo In mobjOrderEntry
                ' Only the first entry on the strategy's side is repriced. Buy is the last price
                ' minus the difference; for example, 250.5 with difference 0.5 gives "250". Sell
                ' uses the last price unchanged.
                If objOrderinfo.BuySellIndicator = pstrBuySellIndicator AndAlso pstrBuySellIndicator = Constants.General.BUY Then
                    objOrderinfo.Price = CStr(mdblLTP - mdblPriceDifference)
                    Exit For
                ElseIf objOrderinfo.BuySellIndicator = pstrBuySellIndicator AndAlso pstrBuySellIndicator = Constants.General.SELL Then
                    objOrderinfo.Price = CStr(mdblLTP)
                    Exit For
                End If
            Next
        End If
    End Sub

    Private Function GetQty() As Integer
        ' Throws if the first entry's Volume is empty or non-numeric, or exceeds the Integer
        ' range.
        Return CInt(CType(mobjOrderEntry(0), OrderEntry.OrderInfo).Volume)
    End Function

    Private Sub UpdateRoundsInDB()
        ' The shared connection is locked so that strategies on other threads do not use it at the
        ' same time; errors are only logged, so the worker continues.
        SyncLock gobjQuoteEntryConn

            Try
                Dim pstrErrorMessage As String = String.Empty
                LDB.AutoQuoteOrder.UpdateStategyValues(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId, mobjStrategyDetails, pstrErrorMessage)
            Catch ex As Exception
                Logger.WriteLog("Error while Updating Strategy " & ex.Message)
            End Try
        End SyncLock
    End Sub

    Private Function GetLTP() As Double
        ' Seven slots are declared but only the first three are filled; the name and value arrays
        ' are passed together, with the same index pairing each name to its value.
        Dim astrNames(6) As String
        Dim astrValues(6) As String
        astrNames(0) = "marketbypricesegment"
        astrValues(0) = mstrMarketId

        astrNames(1) = "marketbypricesource"
        astrValues(1) = mstrExchageId

        astrNames(2) = "marketbypricetoken"
        astrValues(2) = mstrToken

        Dim strResponse As String
        strResponse = GetDataFromServer("GetMarketByPrice", astrNames, astrValues, False, Nothing, False, "")

        Dim objRecordHelper As RecordSplitter.RecordHelper
        objRecordHelper = New RecordSplitter.RecordHelper(strResponse)

        Dim strLTP As String
        ' The first field of the response is the success flag; the price is read from one fixed
        ' field and used only if it is numeric, and otherwise 0 is returned.
        If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            strLTP = objRecordHelper.getField(5, 14)
            If Not strLTP Is Nothing AndAlso strLTP.Trim.Length > 0 AndAlso IsNumeric(strLTP) Then
                Return CDbl(strLTP)
            End If
        End If

        Return 0.0
    End Function

    ''' <summary>
    ''' With no key, every cached strategy is stopped and one database call marks all of the user's
    ''' strategies inactive. With a key, only that strategy's status is written as inactive; its
    ''' thread is not stopped here.
    ''' </summary>
    Public Shared Sub KillAllStratagies(Optional ByVal pstrKey As String = "")
        Dim objAutoOrderEntry As OrderSlicingStrategy
        Dim strErrorMessage As String = String.Empty
        Dim objDbData As New LDB.StrategyDetails

        Try
            If pstrKey = "" Then

                For Each objQuoteFlash In gobjActiveStrategyCache.Values
                    objAutoOrderEntry = CType(objQuoteFlash, OrderSlicingStrategy)
                    If Not objAutoOrderEntry Is Nothing Then
                        If objAutoOrderEntry.ThreadState <> Threading.ThreadState.Aborted OrElse
                            objAutoOrderEntry.ThreadState <> Threading.ThreadState.AbortRequested OrElse
                            objAutoOrderEntry.ThreadState <> Threading.ThreadState.Stopped OrElse
                            objAutoOrderEntry.ThreadState <> Threading.ThreadState.SuspendRequested Then
                            objAutoOrderEntry.StopThread()
                        End If
                    End If
                    ' objDbData is overwritten on each pass and is not written in this branch; the
                    ' database update comes from KillAllStrategies below.
                    objDbData.Strategy_Id = CType(objAutoOrderEntry.StrategyDetails, LDB.StrategyDetails).Strategy_Id
                    objDbData.Status = "InActive"
                Next
                LDB.AutoQuoteOrder.KillAllStrategies(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId)

            Else
                objAutoOrderEntry = CType(gobjActiveStrategyCache(pstrKey), OrderSlicingStrategy)
                objDbData.Strategy_Id = CType(objAutoOrderEntry.StrategyDetails, LDB.StrategyDetails).Strategy_Id
                objDbData.Status = "InActive"
                LDB.AutoQuoteOrder.UpdateStategyValues(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId, objDbData, strErrorMessage)
            End If

        Catch ex As Exception
            ' Exceptions end the whole operation, so in the no-key case strategies later in the
            ' cache are neither stopped nor marked; the message and the stack trace are logged
            ' separately.
            Logger.WriteLog("Error in KillAllStratagies. Value of pstrKey = " & pstrKey & " and Exception = " & ex.Message)
            Logger.WriteLog("Error in KillAllStratagies. Value of pstrKey = " & pstrKey & " and StackTrace = " & ex.StackTrace)
        End Try

    End Sub

End Class
