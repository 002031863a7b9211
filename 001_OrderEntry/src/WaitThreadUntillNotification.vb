Imports System.Threading
Imports Infrastructure

''' <summary>
''' Runs a worker thread that blocks in SleepThread until NotifyBroadcastArrival is called.
''' AbortThread stops it from another thread.
''' </summary>
Public Class WaitThreadUntillNotification

#Region "Member Variables"

    Private mobjLockObject As Object
    Private mobjManualResetEvent As ManualResetEvent
    Private mblnSignaled As Boolean
    Private mblnStopThread As Boolean
    Private mstrThreaName As String
    Private mobjThread As Thread
#End Region

    Public Sub New(ByVal pstrThreadName As String, ByVal pobjPriority As Threading.ThreadPriority, _
                    ByVal pobjThreadStart As Threading.ThreadStart, ByVal pobjParameter As Object)

        Me.mstrThreaName = pstrThreadName
        ' The thread starts inside this constructor, so the lock and event must exist before Start
        ' in case the worker calls SleepThread at once.
        Me.mobjLockObject = New Object
        Me.mobjManualResetEvent = New ManualResetEvent(False)
        Me.mobjThread = New Threading.Thread(New Threading.ParameterizedThreadStart(Sub(pobjArg As Object) pobjThreadStart.Invoke()))
        Me.mobjThread.Priority = pobjPriority
        Me.mobjThread.Name = pstrThreadName
        If Not pobjParameter Is Nothing Then
            Me.mobjThread.Start(pobjParameter)
        Else
            Me.mobjThread.Start()
        End If

    End Sub

    Public ReadOnly Property ThreadState() As Threading.ThreadState
        Get
            If mobjThread IsNot Nothing Then
                Return mobjThread.ThreadState
            End If
            ' After AbortThread clears the thread, this reports Aborted.
            Return Threading.ThreadState.Aborted
        End Get
    End Property

    'This should be called only from the Thread. Outside no one is 
    'supposed to call this
    Public Sub SleepThread()

        ' The stop flag is checked only on entry. A stop request during the wait only wakes the
        ' worker, which must call SleepThread again to reach the abort branch.
        If Not Me.mblnStopThread Then
            ' The flag catches a notification that arrives before WaitOne, so no wake-up is lost.
            ' Several notifications before the worker wakes count as one.
            Do While Not mblnSignaled
                Try
                    If Me.mobjManualResetEvent IsNot Nothing Then
                        Me.mobjManualResetEvent.WaitOne()
                        ' A manual-reset event stays set until it is reset, so without this reset
                        ' the next wait would not block.
                        Me.mobjManualResetEvent.Reset()
                    End If
                Catch ex As Exception
                    Logger.WriteLog("Thread=" + mstrThreaName + ". Please see why an exception is raising in Sleep Thread . Exception  = " + ex.Message())
                End Try
            Loop
            SyncLock mobjLockObject
                ' Cleared under the same lock that NotifyBroadcastArrival sets it under.
                mblnSignaled = False
            End SyncLock
        Else
            Try
                SyncLock mobjLockObject
                    Try
                        If Not Me.mobjThread Is Nothing Then
                            ' This runs on the worker itself, so it aborts the calling thread.
                            ' Finally still clears mobjThread, so AbortThread skips its own Abort.
                            Me.mobjThread.Abort()
                        End If
                    Catch ex As Exception
                    Finally
                        Me.mobjThread = Nothing
                    End Try
                End SyncLock
            Catch ex As Exception
            End Try

        End If
    End Sub
    Public Sub NotifyBroadcastArrival()

        SyncLock mobjLockObject
            ' The flag is set before the event, so a worker woken by Set finds it True and leaves
            ' its loop.
            mblnSignaled = True
            Try
                Me.mobjManualResetEvent.Set()
            Catch ex As Exception
                Logger.WriteLog("Thread=" + mstrThreaName + ". Error in Notify Broadcast Arrival. Exception  = " + ex.Message())
            End Try
        End SyncLock

    End Sub

    Public Sub AbortThread(ByVal pintGraceFullEndTimeoutMilliSeconds As Integer)

        ' Set before the wake-up so the worker sees it the next time it enters SleepThread.
        mblnStopThread = True
        'First of all let the thread come out of its blocking statements. IF it has not already come out the so that 
        'it goes and checks the exit condition.
        Me.NotifyBroadcastArrival()

        'Now sleep for some time so that hope fully the thread will exit properly
        If pintGraceFullEndTimeoutMilliSeconds = 0 Then
            ' Zero means the default of 200 ms. Thread.Sleep rejects other negative values except
            ' -1, which waits forever.
            pintGraceFullEndTimeoutMilliSeconds = 200
        End If

        ' The caller always blocks for the full timeout, even when the worker has already
        ' finished.
        Thread.Sleep(pintGraceFullEndTimeoutMilliSeconds)

        'Now if the thread is still not finished then end it by brute force
        SyncLock mobjLockObject
            Try
                If Not Me.mobjThread Is Nothing Then
                    Me.mobjThread.Abort()
                End If
            Catch ex As Exception
            Finally
                Me.mobjThread = Nothing
                ' After this, the Set in NotifyBroadcastArrival fails on the cleared event, and
                ' the error is only logged.
                Me.mobjManualResetEvent = Nothing
            End Try
        End SyncLock
    End Sub

End Class
