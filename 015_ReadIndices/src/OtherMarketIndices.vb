' Fetches either the Asian or the US index string from the web service on a background thread. The
' text is handed to the parent form's UI thread, which raises IndicesEvent there. Set
' SetParentForm and SelranexName before calling FetchIndices, and call CloseThread to stop a fetch
' that is still running.
Imports System.Threading
Imports System.Windows.Forms

Public Class OtherMarketIndices
    ''' <summary>
    ''' After trimming and upper-casing, "ASIAN" selects Asian indices. Any other value, including
    ''' Nothing, selects US.
    ''' </summary>
    Private mSelranexName As String
    Dim mIndicesThread As Thread
    Private mobjForeinExhReaderWS As New ReadIndices.ForeinExhReaderWS.Service
    Dim mparentForm As Form
    Dim IAsyncResult As System.IAsyncResult
    ''' <summary>
    ''' Bound to UpdateIndices and run through the parent form's BeginInvoke, so IndicesEvent fires
    ''' on the UI thread.
    ''' </summary>
    Dim mobjdel As New IndicesFound(AddressOf UpdateIndices)

    Public Property SelranexName() As String
        Set(ByVal Value As String)
            mSelranexName = Value
        End Set
        Get
            Return mSelranexName
        End Get
    End Property
    Public Property SetParentForm() As Form
        Set(ByVal Value As System.Windows.Forms.Form)
            mparentForm = Value
        End Set
        Get
            Return mparentForm
        End Get
    End Property

    Public Sub FetchIndices()
        ' Stops any earlier fetch first, so only one worker uses the shared IAsyncResult field at
        ' a time.
        If Not mIndicesThread Is Nothing Then
            mIndicesThread.Abort()
            mIndicesThread = Nothing
        End If
        'Create thread for scroll code to get attached to it
        If Trim(UCase(mSelranexName)) = "ASIAN" Then
            mIndicesThread = New Thread(New ThreadStart(AddressOf ShowAsianMarketsIndices))
        Else
            mIndicesThread = New Thread(New ThreadStart(AddressOf ShowUSMarketsIndices))
        End If
        mIndicesThread.Start()
    End Sub
    Public Event IndicesEvent As IndicesFound
    Private Sub UpdateIndices(ByVal pstrIndices As String)
        RaiseEvent IndicesEvent(pstrIndices)
    End Sub
    Private Sub ShowAsianMarketsIndices()
        Try
            ' The blocking web call runs on this worker thread and its result is converted to a
            ' string. Only the UI update is queued to the form, which the worker then polls every
            ' 5 ms before calling EndInvoke.
            IAsyncResult = mparentForm.BeginInvoke(mobjdel, New Object() {Convert.ToString(mobjForeinExhReaderWS.ReadAsianIndices)})
            While Not IAsyncResult.IsCompleted
                Thread.Sleep(5)
            End While
            mparentForm.EndInvoke(IAsyncResult)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ShowUSMarketsIndices()
        Try
            IAsyncResult = mparentForm.BeginInvoke(mobjdel, New Object() {Convert.ToString(mobjForeinExhReaderWS.ReadUSIndices)})
            While Not IAsyncResult.IsCompleted
                Thread.Sleep(5)
            End While
            mparentForm.EndInvoke(IAsyncResult)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Aborts a fetch that is still in progress.
    ''' </summary>
    Public Sub CloseThread()
        If Not mIndicesThread Is Nothing Then
            mIndicesThread.Abort()
            mIndicesThread = Nothing
        End If
    End Sub
    ''' <summary>
    ''' One signature serves both as the event type and as the delegate marshalled to the form.
    ''' </summary>
    Public Delegate Sub IndicesFound(ByVal pstrIndices As String)
End Class
