' Runs a ticking clock per exchange. A caller's StartTimeDisplay stores a start time in
' lblTime.Tag, recording the latest time seen for each exchange in gExchange, then turns on the
' timer. Each tick adds one second to the Tag and shows it as a long time string.
Imports Infrastructure

Public Class ExchangeTime

    Public gStartTime As Date = Nothing
    ''' <summary>
    ''' Holds the latest start time per exchange name plus a "Time" key for the current clock value,
    ''' so both share one table.
    ''' </summary>
    Dim gExchange As Hashtable = New Hashtable

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Enable/disable timer"
    Public Sub ActivateTimer(ByVal pblnActivate As Boolean)
        ctlTimer.Enabled = pblnActivate
    End Sub
#End Region
#Region "Timer Ticks to increment time"
    Private Sub ctlTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctlTimer.Tick
        Try
            ' The clock advances only once StartTimeDisplay has set the Tag and mblnControlsAdded.
            If mblnControlsAdded Then

                'This tag holds the data not visible text, but use tag to increment
                lblTime.Tag = DateAdd(DateInterval.Second, 1, CDate(lblTime.Tag))

                'Now show only the time with a string format.
                lblTime.Text = lblTime.Tag.ToLongTimeString
            End If
            ' Runs on every tick, even before a start time arrives, so "Time" may hold Nothing.
            gExchange("Time") = lblTime.Tag

        Catch ex As Exception
            Logger.WriteLog("Time zone Timer Tick" + ex.Message.ToString)
        End Try
    End Sub
#End Region

#Region "StartTime Display for corresponding TimeZones"
    Public Sub StartTimeDisplay(ByVal pExchange As String, ByVal pStartTime As Date)

        ' This turns off cross-thread checks for every control in the process, not only this one.
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False

        ' Off the UI thread, the call is marshalled back with the same arguments and Invoke waits
        ' until it has run.
        If Me.InvokeRequired Then
            Dim d As New del_StartTimeDisplay(AddressOf StartTimeDisplay)
            Me.Invoke(d, pExchange, (pStartTime))
        Else
            Dim k As Integer = 0
            gStartTime = pStartTime
            Dim tempPnl As New Panel
            ' The first start time for an exchange is recorded and shown. The Tag moves only when a
            ' later time arrives for a known exchange, so the clock never steps back here.
            If gExchange.ContainsKey((pExchange)) = False Then
                gExchange.Add((pExchange), pStartTime)
                lblTime.Tag = pStartTime
            Else
                If CDate(gExchange(pExchange)) < pStartTime Then
                    gExchange(pExchange) = pStartTime
                    lblTime.Tag = gExchange(pExchange)
                End If
            End If
            'Enabling the panel controls and timer
            mblnControlsAdded = True
            Me.ActivateTimer(True)
        End If
    End Sub
    Private Delegate Sub del_StartTimeDisplay(ByVal pExchange As String, ByVal pStartTime As Date)
#End Region
#Region "Time String"
    ''' <summary>
    ''' Splits seconds into hours, minutes and seconds; for 3725, hours = Int(1.03) = 1, minutes =
    ''' Int(62.08) − 60 = 2, seconds = 5, giving "01:02:05".
    ''' </summary>
    Public Function TimeString(ByVal Seconds As Long, _
    Optional ByVal Verbose As Boolean = False) As String
        Dim intTempSeconds As Long = Seconds
        Dim intHours As Long = Int(intTempSeconds / 3600)
        Dim intMinutes As Long = Int(intTempSeconds / 60) - (intHours * 60)
        intTempSeconds = Int(intTempSeconds Mod 60)

        If intTempSeconds = 60 Then
            intMinutes = intMinutes + 1
            intTempSeconds = 0
        End If

        If intMinutes = 60 Then
            intMinutes = 0
            intHours = intHours + 1
        End If

        Return _
        Format(intHours, "00") & ":" & _
        Format(intMinutes, "00") & ":" & _
        Format(intTempSeconds, "00")

    End Function
#End Region

    Private Sub CtlTime_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Keeps the panel 10 pixels narrower and 20 shorter than the control.
        Me.PnlTime.Width = Me.Width - 10
        Me.PnlTime.Height = Me.Height - 20
    End Sub

    Private mblnControlsAdded As Boolean
    Private IsThreadStart As Boolean
End Class
