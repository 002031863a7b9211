' Accepts TCP clients on one address and port, keeps each in a shared list in arrival order, and
' reads from every client asynchronously, raising each chunk read as a UTF-8 string. Listen starts
' the listener. OnAccept registers the socket, arms the next accept, raises SocketListen and
' starts that client's receive chain. OnReceive raises the data and re-arms until a read of zero
' bytes or a failure raises SocketDisconnect. Events come from the asynchronous callbacks on
' thread-pool threads, not the caller's thread, and Send, ConnectedIndex and DisconnectSocket
' reach clients by their position in gobjList.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>One client of the ServerSocket: its place in the list, its socket and a tag the program sets (CHART, ExcelId...).</summary>
Public Class clsgState
    Public intIndex As Integer
    Public objSocket As Socket
    Public sTag As String
    ''' <summary>
    ''' Each read fills at most these 8192 bytes, so a longer message arrives as several
    ''' SocketMessageDataReceive events, and message boundaries are not kept.
    ''' </summary>
    Friend bytBuffer(8191) As Byte
End Class

''' <summary>The ServerSocket's clients, each at the position of its intIndex; a closed client stays in the list with its socket closed.</summary>
Public Class clsgList
    Private ReadOnly mobjItems As New List(Of clsgState)

    Public ReadOnly Property Count() As Integer
        Get
            SyncLock mobjItems
                Return mobjItems.Count
            End SyncLock
        End Get
    End Property

    Default Public Property Item(ByVal pintIndex As Integer) As clsgState
        Get
            SyncLock mobjItems
                Return mobjItems(pintIndex)
            End SyncLock
        End Get
        Set(ByVal value As clsgState)
            SyncLock mobjItems
                mobjItems(pintIndex) = value
            End SyncLock
        End Set
    End Property

    Friend Function Add(ByVal pobjSocket As Socket) As clsgState
        SyncLock mobjItems
            Dim lobjState As New clsgState
            ' The index is the count before the add, so it equals the item's position. Items are
            ' never removed, so it stays valid, and the lock gives two racing accepts distinct
            ' indexes.
            lobjState.intIndex = mobjItems.Count
            lobjState.objSocket = pobjSocket
            mobjItems.Add(lobjState)
            Return lobjState
        End SyncLock
    End Function
End Class

''' <summary>
''' The local listener that Excel and the chart program connect to. Each client's data is raised as
''' it is read (SocketMessageDataReceive); Send writes to one client by its index.
''' </summary>
Public Class ServerSocket

    Public Event SocketListen(ByVal state As clsgState)
    Public Event SocketMessageDataReceive(ByVal pstrData As String, ByVal state As clsgState)
    Public Event SocketDisconnect(ByVal state As clsgState)
    Public Event SocketError(ByVal pstrError As String)

    Public gobjList As New clsgList
    Private mobjListener As TcpListener
    Private mstrIP As String
    Private mintPort As Integer

    Public Sub New(ByVal pstrIP As String, ByVal pintPort As Integer)
        mstrIP = pstrIP
        mintPort = pintPort
    End Sub

    Public Sub Listen(ByVal pstrIP As String, ByVal pintPort As Integer)
        mstrIP = pstrIP
        mintPort = pintPort
        Try
            ' IPAddress.Parse throws for a host name and Start throws for a port in use; both
            ' reach callers as SocketError, not as exceptions. The arguments replace the ones
            ' given to the constructor.
            mobjListener = New TcpListener(IPAddress.Parse(pstrIP), pintPort)
            mobjListener.Start()
            ' The listener travels as the callback state, so OnAccept re-arms the listener that
            ' accepted, even if a later Listen replaces mobjListener.
            mobjListener.BeginAcceptSocket(AddressOf OnAccept, mobjListener)
        Catch ex As Exception
            RaiseEvent SocketError(ex.Message)
        End Try
    End Sub

    Private Sub OnAccept(ByVal pobjResult As IAsyncResult)
        Dim lobjListener As TcpListener = CType(pobjResult.AsyncState, TcpListener)
        Dim lobjState As clsgState
        Try
            ' Once DisconnectSocket stops the listener, EndAcceptSocket throws and the accept
            ' chain ends here without any event.
            lobjState = gobjList.Add(lobjListener.EndAcceptSocket(pobjResult))
        Catch ex As Exception
            Return          ' the listener was stopped
        End Try
        Try
            ' The next accept is armed before SocketListen is raised, so a slow handler does not
            ' hold back other clients. If arming fails, accepting stops silently.
            lobjListener.BeginAcceptSocket(AddressOf OnAccept, lobjListener)
        Catch ex As Exception
        End Try
        RaiseEvent SocketListen(lobjState)
        ' Each client gets its own receive chain, which runs independently of the accept chain.
        BeginReceive(lobjState)
    End Sub

    Private Sub BeginReceive(ByVal pobjState As clsgState)
        Try
            pobjState.objSocket.BeginReceive(pobjState.bytBuffer, 0, pobjState.bytBuffer.Length, SocketFlags.None, AddressOf OnReceive, pobjState)
        Catch ex As Exception
            RaiseEvent SocketDisconnect(pobjState)
        End Try
    End Sub

    Private Sub OnReceive(ByVal pobjResult As IAsyncResult)
        Dim lobjState As clsgState = CType(pobjResult.AsyncState, clsgState)
        Dim lintRead As Integer
        Try
            lintRead = lobjState.objSocket.EndReceive(pobjResult)
        Catch ex As Exception
            lintRead = 0
        End Try
        ' Zero bytes means the peer closed its side, and a failed EndReceive counts the same. This
        ' also happens after CloseClient closes the socket. No new read is armed, so the chain
        ' ends and the state stays in the list.
        If lintRead <= 0 Then
            RaiseEvent SocketDisconnect(lobjState)
            Return
        End If
        RaiseEvent SocketMessageDataReceive(Encoding.UTF8.GetString(lobjState.bytBuffer, 0, lintRead), lobjState)
        ' The read is re-armed only after the handler returns. The shared buffer has already been
        ' decoded into the event string, so reusing it is harmless.
        BeginReceive(lobjState)
    End Sub

    ''' <summary>Writes pstrData to the client at pintIndex.</summary>
    Public Sub Send(ByVal pstrData As String, ByVal pintIndex As Integer)
        ' An index outside the list throws here, before the Try, so the caller gets that exception
        ' rather than SocketError.
        Dim lobjState As clsgState = gobjList(pintIndex)
        If lobjState Is Nothing OrElse lobjState.objSocket Is Nothing Then Return
        Try
            Dim lbytData() As Byte = Encoding.UTF8.GetBytes(pstrData)
            ' A closed or reset socket throws here, and the message is raised as SocketError.
            lobjState.objSocket.Send(lbytData)
        Catch ex As Exception
            RaiseEvent SocketError(ex.Message)
        End Try
    End Sub

    ''' <summary>The highest index of a client still connected, or -1.</summary>
    Public ReadOnly Property ConnectedIndex() As Integer
        Get
            ' The search runs from the highest index down, so the newest live client wins. For
            ' example, with clients 0, 1 and 2 and client 2 closed, the result is 1.
            ' Socket.Connected reflects the last I/O, so a peer that just left may still count.
            For lintI As Integer = gobjList.Count - 1 To 0 Step -1
                Dim lobjState As clsgState = gobjList(lintI)
                If lobjState IsNot Nothing AndAlso lobjState.objSocket IsNot Nothing AndAlso lobjState.objSocket.Connected Then Return lintI
            Next
            Return -1
        End Get
    End Property

    ''' <summary>Closes the client at pintIndex; without an index, stops listening and closes every client.</summary>
    Public Sub DisconnectSocket(Optional ByVal pintIndex As Integer = -1)
        If pintIndex >= 0 Then
            CloseClient(pintIndex)
        Else
            Try
                ' Stopping the listener first makes the pending accept end in OnAccept's catch, so
                ' no client is added while the others are being closed.
                If mobjListener IsNot Nothing Then mobjListener.Stop()
            Catch
            End Try
            For lintI As Integer = 0 To gobjList.Count - 1
                CloseClient(lintI)
            Next
        End If
    End Sub

    Private Sub CloseClient(ByVal pintIndex As Integer)
        ' An index past the end is ignored quietly.
        If pintIndex >= gobjList.Count Then Return
        Dim lobjState As clsgState = gobjList(pintIndex)
        If lobjState Is Nothing Then Return
        Try
            ' Shutdown runs only on a connected socket, because it throws otherwise. Close then
            ' ends any pending receive, which makes OnReceive raise SocketDisconnect.
            If lobjState.objSocket.Connected Then lobjState.objSocket.Shutdown(SocketShutdown.Both)
            lobjState.objSocket.Close()
        Catch
        End Try
    End Sub

End Class
