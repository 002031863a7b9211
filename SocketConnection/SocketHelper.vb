' Connects as a TCP client and exchanges UTF-8 text lines ended by a line feed, where a line may
' be compressed and base64-encoded behind a "GZ:" or "DF:" prefix. Connect opens the socket and
' starts a background thread running ReadLoop. ReadLoop decodes each line, files it in
' SocketMessagesCollection and raises MessageArrived on that thread. When the stream ends or
' fails, ReadLoop disconnects and raises Disconnected. send may be called from any thread, and a
' failed write also disconnects.
Imports System.IO
Imports System.IO.Compression
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>A compression a socket connection can use, as listed in the connection settings.</summary>
Public Class SocketCompressionTypes
    Public CompressionType As String
    Public CompressionTypeName As String

    Public Sub New(ByVal pstrType As String, ByVal pstrName As String)
        CompressionType = pstrType
        CompressionTypeName = pstrName
    End Sub
End Class

''' <summary>One message read from a socket: its code (the first '|' field) and the whole text.</summary>
Public Class MessageArrivedEventArgs
    Inherits EventArgs

    Public ReadOnly MessageString As String
    Public ReadOnly MessageCode As String

    Public Sub New(ByVal pstrMessage As String)
        MessageString = pstrMessage
        ' The code is the trimmed text before the first '|'; with no '|' it is the whole trimmed
        ' message. For example, "101|ABC|5" gives "101" and " 7 " gives "7". A null message gives
        ' code "" while MessageString stays null.
        Dim lintIndex As Integer = If(pstrMessage, "").IndexOf("|"c)
        MessageCode = If(lintIndex >= 0, pstrMessage.Substring(0, lintIndex), If(pstrMessage, "")).Trim
    End Sub
End Class

''' <summary>
''' A client connection to the broadcast, heartbeat or interactive server. Messages travel as
''' lines ending in a line feed; a line starting with GZIP_PREFIX (DEFLATE_PREFIX) carries a gzip- (deflate-) compressed,
''' base64-encoded message. Each message read raises MessageArrived and is kept in
''' SocketMessagesCollection.
''' </summary>
Public Class SocketHelper

    Public Const Compression_Normal As String = "NORMAL"
    Public Const Compression_GZip As String = "GZIP"
    Public Const Compression_Deflate As String = "DEFLATE"
    Public Const GZIP_PREFIX As String = "GZ:"
    Public Const DEFLATE_PREFIX As String = "DF:"

    Public Event MessageArrived(ByVal sender As Object, ByVal e As MessageArrivedEventArgs)
    Public Event Disconnected(ByVal sender As Object)

    Private mstrHost As String
    Private mintPort As Integer
    Private mstrCompression As String
    Private mobjClient As TcpClient
    Private mobjStream As NetworkStream
    Private mobjReader As Thread
    Private ReadOnly mobjSendLock As New Object

    ''' <summary>Set once a market-watch OPEN has gone out on this connection.</summary>
    Public MarketWatchSent As Boolean

    Public Shared Function GetCompressionTypes() As SocketCompressionTypes()
        Return New SocketCompressionTypes() {New SocketCompressionTypes(Compression_Normal, "Normal"), New SocketCompressionTypes(Compression_GZip, "GZip"), New SocketCompressionTypes(Compression_Deflate, "Deflate")}
    End Function

    Public Sub New(ByVal pstrHost As String, ByVal pintPort As Integer, Optional ByVal pstrCompression As String = Compression_Normal)
        mstrHost = pstrHost
        mintPort = pintPort
        ' A null or empty choice falls back to NORMAL. Any value other than GZIP or DEFLATE sends
        ' plainly, because send compares only against those two.
        mstrCompression = If(String.IsNullOrEmpty(pstrCompression), Compression_Normal, pstrCompression)
    End Sub

    Public ReadOnly Property ConnectedToServer() As Boolean
        Get
            ' TcpClient.Connected reflects the last I/O, so a dropped server may still read as
            ' connected until a read or write fails.
            Return mobjClient IsNot Nothing AndAlso mobjClient.Connected
        End Get
    End Property

    ''' <summary>Opens the connection and starts reading; False when the server can't be reached.</summary>
    Public Function Connect() As Boolean
        Try
            mobjClient = New TcpClient()
            mobjClient.Connect(mstrHost, mintPort)
            mobjStream = mobjClient.GetStream()
            mobjReader = New Thread(AddressOf ReadLoop)
            ' As a background thread, the reader does not keep the process alive at exit.
            mobjReader.IsBackground = True
            mobjReader.Start()
            Return True
        Catch ex As Exception
            ' Clearing the client makes ConnectedToServer False, so send refuses until the next
            ' successful Connect.
            mobjClient = Nothing
            Return False
        End Try
    End Function

    Public Sub Disconnect()
        Try
            ' Closing the client closes its stream, so a ReadLine blocked in ReadLoop ends. The
            ' loop then calls Disconnect again and raises Disconnected.
            If mobjClient IsNot Nothing Then mobjClient.Close()
        Catch
        End Try
        mobjClient = Nothing
        ' Clearing the flag lets a market-watch OPEN go out again after a reconnect.
        MarketWatchSent = False
    End Sub

    ''' <summary>
    ''' Sends one message. With pblnCompress set and a GZip connection the message goes compressed.
    ''' Returns False when not connected or the write fails.
    ''' </summary>
    Public Function send(ByVal pstrMessage As String, ByVal pblnCompress As Boolean) As Boolean
        If Not ConnectedToServer OrElse pstrMessage Is Nothing Then Return False
        Dim lstrLine As String = pstrMessage
        ' Compression needs both the caller's request and a matching connection type. On a NORMAL
        ' connection, pblnCompress has no effect.
        If pblnCompress AndAlso mstrCompression = Compression_GZip Then lstrLine = GZIP_PREFIX & Compress(pstrMessage)
        If pblnCompress AndAlso mstrCompression = Compression_Deflate Then lstrLine = DEFLATE_PREFIX & Compress(pstrMessage, True)
        ' Line feeds inside the message become spaces, because the line feed ends a message. For
        ' example, "A" & vbLf & "B" goes out as "A B" plus one line feed. Base64 text contains
        ' none.
        Dim lbytData() As Byte = Encoding.UTF8.GetBytes(lstrLine.Replace(vbLf, " ") & vbLf)
        Try
            ' The lock keeps writes from two threads from interleaving their bytes in the stream.
            SyncLock mobjSendLock
                mobjStream.Write(lbytData, 0, lbytData.Length)
            End SyncLock
            Return True
        Catch ex As Exception
            ' A failed write closes the connection, which ends ReadLoop, and ReadLoop raises
            ' Disconnected.
            Disconnect()
            Return False
        End Try
    End Function

    Private Sub ReadLoop()
        Try
            ' Disposing the reader at the end of the loop also closes the network stream under it.
            Using lobjReader As New StreamReader(mobjStream, Encoding.UTF8)
                Dim lstrLine As String = lobjReader.ReadLine()
                While lstrLine IsNot Nothing
                    Try
                        If lstrLine.StartsWith(GZIP_PREFIX) Then lstrLine = Decompress(lstrLine.Substring(GZIP_PREFIX.Length))
                        If lstrLine.StartsWith(DEFLATE_PREFIX) Then lstrLine = Decompress(lstrLine.Substring(DEFLATE_PREFIX.Length), True)
                        ' Blank lines, and compressed lines that decode to nothing, raise no
                        ' event.
                        If lstrLine.Length > 0 Then
                            Dim lobjArgs As New MessageArrivedEventArgs(lstrLine)
                            ' The message is filed before the event, so handlers already find it
                            ' counted in SocketMessagesCollection.
                            SocketMessagesCollection.AddArrivedMessage(lobjArgs)
                            RaiseEvent MessageArrived(Me, lobjArgs)
                        End If
                    Catch ex As Exception
                        ' A line that fails, such as one with bad base64 or a handler that throws,
                        ' is logged and skipped, and reading goes on with the next line.
                        Logger.WriteLog("Error:While handling socket message " & lstrLine & " " & ex.Message.ToString)
                    End Try
                    lstrLine = lobjReader.ReadLine()
                End While
            End Using
        Catch ex As Exception
        End Try
        ' Reached when ReadLine returns Nothing because the server closed, or when a read throws.
        ' Either way, the connection is torn down.
        Disconnect()
        RaiseEvent Disconnected(Me)
    End Sub

    Public Shared Function Compress(ByVal pstrText As String, Optional ByVal pblnDeflate As Boolean = False) As String
        Using lobjOut As New MemoryStream
            Using lobjZip As Stream = If(pblnDeflate, CType(New DeflateStream(lobjOut, CompressionMode.Compress), Stream), New GZipStream(lobjOut, CompressionMode.Compress))
                Dim lbytData() As Byte = Encoding.UTF8.GetBytes(pstrText)
                lobjZip.Write(lbytData, 0, lbytData.Length)
            End Using
            ' The inner Using has already closed the compressor, which writes its final block and
            ' trailer. MemoryStream.ToArray still works after the stream is closed.
            Return Convert.ToBase64String(lobjOut.ToArray())
        End Using
    End Function

    Public Shared Function Decompress(ByVal pstrBase64 As String, Optional ByVal pblnDeflate As Boolean = False) As String
        ' Text that is not valid base64 throws FormatException here, which ReadLoop catches and
        ' logs.
        Dim lobjData As New MemoryStream(Convert.FromBase64String(pstrBase64))
        Using lobjZip As Stream = If(pblnDeflate, CType(New DeflateStream(lobjData, CompressionMode.Decompress), Stream), New GZipStream(lobjData, CompressionMode.Decompress))
            Using lobjReader As New StreamReader(lobjZip, Encoding.UTF8)
                ' The whole decompressed payload is read and decoded as UTF-8.
                Return lobjReader.ReadToEnd()
            End Using
        End Using
    End Function

End Class
