' Part of the trading-server stand-in: the broadcast over a TCP socket. Messages are lines ending in
' a line feed (as SocketConnection.SocketHelper writes them). The first line names the session
' (CONNECT|userId|loginKey|...); OPEN/CLOSE lines then change its subscriptions as over HTTP, and once
' a second the server writes the same messages a poll would return, one a line.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Namespace TradingServer

    ''' <summary>
    ''' Accepts loopback TCP clients on a background thread and serves each one on its own thread.
    ''' Serve reads lines, unpacking base64 GZip ("GZ:") or Deflate ("DF:") payloads. A CONNECT line
    ''' binds the session by its login key and clears its subscriptions; later lines go to
    ''' Market.Apply under the Store.Tables lock. Once a session is bound, a Push thread writes
    ''' Market.Collect messages each second, and an unknown key gets a failure reply and the
    ''' connection closes.
    ''' </summary>
    Public Module BroadcastSockets

        Public Sub Listen(ByVal pintPort As Integer)
            Dim lobjListener As New TcpListener(IPAddress.Loopback, pintPort)
            lobjListener.Start()
            Dim lobjThread As New Thread(Sub()
                                             While True
                                                 Dim lobjClient As TcpClient = lobjListener.AcceptTcpClient()
                                                 Dim lobjReader As New Thread(Sub() Serve(lobjClient))
                                                 lobjReader.IsBackground = True
                                                 lobjReader.Start()
                                             End While
                                         End Sub)
            lobjThread.IsBackground = True
            lobjThread.Start()
        End Sub

        Private Sub Serve(ByVal pobjClient As TcpClient)
            Dim lobjSession As Session = Nothing
            Dim lobjStream As NetworkStream = pobjClient.GetStream()
            Dim lobjWriter As New StreamWriter(lobjStream, New UTF8Encoding(False)) With {.NewLine = vbLf, .AutoFlush = True}
            Dim lobjPusher As Thread = Nothing
            Try
                Using lobjReader As New StreamReader(lobjStream, Encoding.UTF8)
                    Dim lstrLine As String = lobjReader.ReadLine()
                    While lstrLine IsNot Nothing
                        If lstrLine.StartsWith("GZ:") Then lstrLine = Unzip(lstrLine.Substring(3))
                        If lstrLine.StartsWith("DF:") Then lstrLine = Unzip(lstrLine.Substring(3), True)
                        Dim lstrFields() As String = lstrLine.Split("|"c)
                        SyncLock Store.Tables
                            If lstrFields(0).Trim.ToUpper = "CONNECT" AndAlso lstrFields.Length > 2 Then
                                Users.Sessions.TryGetValue(lstrFields(2), lobjSession)
                                If lobjSession IsNot Nothing Then lobjSession.Subscriptions.Clear()
                            ElseIf lobjSession IsNot Nothing Then
                                Market.Apply(lstrLine, lobjSession)
                            End If
                        End SyncLock
                        If lobjSession Is Nothing Then
                            lobjWriter.WriteLine(Reply.Fail("Invalid login key. Please login again"))
                            Exit While
                        End If
                        If lobjPusher Is Nothing Then
                            Dim lobjPushSession As Session = lobjSession
                            lobjPusher = New Thread(Sub() Push(lobjWriter, lobjPushSession))
                            lobjPusher.IsBackground = True
                            lobjPusher.Start()
                        End If
                        lstrLine = lobjReader.ReadLine()
                    End While
                End Using
            Catch ex As Exception
            Finally
                pobjClient.Close()
            End Try
        End Sub

        Private Sub Push(ByVal pobjWriter As StreamWriter, ByVal pobjSession As Session)
            Try
                While True
                    Dim lobjMessages As List(Of String)
                    SyncLock Store.Tables
                        lobjMessages = Market.Collect(pobjSession)
                    End SyncLock
                    For Each lstrMessage As String In lobjMessages
                        pobjWriter.WriteLine(lstrMessage)
                    Next
                    Thread.Sleep(1000)
                End While
            Catch ex As Exception
                ' the client went away
            End Try
        End Sub

        Private Function Unzip(ByVal pstrBase64 As String, Optional ByVal pblnDeflate As Boolean = False) As String
            Dim lobjData As New MemoryStream(Convert.FromBase64String(pstrBase64))
            Using lobjZip As Stream = If(pblnDeflate, CType(New Compression.DeflateStream(lobjData, Compression.CompressionMode.Decompress), Stream), New Compression.GZipStream(lobjData, Compression.CompressionMode.Decompress))
                Return New StreamReader(lobjZip, Encoding.UTF8).ReadToEnd()
            End Using
        End Function
    End Module

End Namespace
