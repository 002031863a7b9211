''' <summary>One logged request: where it went, what it carried and when.</summary>
Public Class MyRequest
    ''' <summary>
    ''' Set by RequestLog.Add, not by the constructor, so it stays 0 until the request is logged.
    ''' </summary>
    Public RequestId As Integer
    Public ServletName As String
    Public URL As String
    Public ServerName As String
    Public MethodCalled As String
    Public ParameterNames As List(Of String)
    Public ParameterValues As List(Of String)
    ''' <summary>
    ''' Local time at construction, which send and UploadFile do just before sending.
    ''' </summary>
    Public TimeOfRequest As DateTime

    Public Sub New(ByVal pstrServlet As String, ByVal pstrUrl As String, ByVal pstrServer As String, ByVal pstrMethod As String, ByVal pobjNames As List(Of String), ByVal pobjValues As List(Of String))
        ServletName = pstrServlet
        URL = pstrUrl
        ServerName = pstrServer
        MethodCalled = pstrMethod
        ' Copies the lists, so later changes to the sender's lists do not reach the log.
        ParameterNames = New List(Of String)(pobjNames)
        ParameterValues = New List(Of String)(pobjValues)
        TimeOfRequest = DateTime.Now
    End Sub

    Public Overrides Function ToString() As String
        Return RequestId & "  " & TimeOfRequest.ToString("HH:mm:ss.fff") & "  " & ServletName
    End Function
End Class

''' <summary>One logged reply.</summary>
Public Class MyResponse
    Public ResultString As String
    Public TimeOfResponse As DateTime

    Public Sub New(ByVal pstrResult As String)
        ResultString = pstrResult
        TimeOfResponse = DateTime.Now
    End Sub
End Class

''' <summary>Requests by id, numbered from 1 in the order they were sent.</summary>
Public Class RequestLog
    ''' <summary>
    ''' Sorted by id, so GetAllKeys and RequestOnServletName return entries in the order Add
    ''' numbered them.
    ''' </summary>
    Private mobjRequests As New SortedList(Of Integer, MyRequest)
    ''' <summary>
    ''' Only grows and no member removes entries, so ids are never reused and the log keeps every
    ''' request sent.
    ''' </summary>
    Private mintLastId As Integer

    Friend Function Add(ByVal pobjRequest As MyRequest) As Integer
        ' Incrementing and adding under one lock gives each concurrent caller its own id.
        SyncLock mobjRequests
            mintLastId += 1
            pobjRequest.RequestId = mintLastId
            mobjRequests.Add(mintLastId, pobjRequest)
            Return mintLastId
        End SyncLock
    End Function

    Default Public ReadOnly Property Item(ByVal pintRequestId As Integer) As MyRequest
        Get
            SyncLock mobjRequests
                Dim lobjRequest As MyRequest = Nothing
                ' An unknown id yields Nothing rather than throwing.
                mobjRequests.TryGetValue(pintRequestId, lobjRequest)
                Return lobjRequest
            End SyncLock
        End Get
    End Property

    Public Function GetAllKeys() As ArrayList
        SyncLock mobjRequests
            ' Returns a copy, so callers can enumerate it while other threads add requests.
            Return New ArrayList(mobjRequests.Keys.ToArray())
        End SyncLock
    End Function

    Public Function RequestOnServletName(ByVal pstrServletName As String) As ArrayList
        Dim lobjList As New ArrayList
        SyncLock mobjRequests
            For Each lobjRequest As MyRequest In mobjRequests.Values
                ' The match is exact and case-sensitive.
                If lobjRequest.ServletName = pstrServletName Then lobjList.Add(lobjRequest)
            Next
        End SyncLock
        Return lobjList
    End Function
End Class

''' <summary>Replies by the id of their request.</summary>
Public Class ResponseLog
    Private mobjResponses As New Dictionary(Of Integer, MyResponse)

    Friend Sub Add(ByVal pintRequestId As Integer, ByVal pobjResponse As MyResponse)
        SyncLock mobjResponses
            ' Assigning through the indexer replaces any reply already stored for the id instead
            ' of throwing.
            mobjResponses(pintRequestId) = pobjResponse
        End SyncLock
    End Sub

    Default Public ReadOnly Property Item(ByVal pintRequestId As Integer) As MyResponse
        Get
            SyncLock mobjResponses
                Dim lobjResponse As MyResponse = Nothing
                mobjResponses.TryGetValue(pintRequestId, lobjResponse)
                Return lobjResponse
            End SyncLock
        End Get
    End Property
End Class
