' A stand-in for the broker's trading server, for runs and tests on this machine only.
' It listens on 127.0.0.1 (HTTP) on the port the program's own connection settings name, answers
' login from data/users.txt, keeps what the client adds in memory, lists from that store, matches
' orders against the prices in data/contracts.txt and answers the broadcast servlet's polling with
' quotes for the opened contracts, the depth (60) of those opened with OPENMBP (Depth.vb) and the
' user's order, trade and time messages. Positions move and convert and uploaded order files are
' placed (Books.vb); user, security and contract searches and security groups answer in the row
' layouts the client reads (Admin.vb); auctions are listed from data/auctions.txt, their depth answered and
' broadcast to the auction depth screen (Auctions.vb); market watches are kept
' with the columns of data/mwfields.txt (MarketWatch.vb). Files under
' files/ are served as they are (masters and screens downloads); the masters zip is made from the
' contracts at start when files/ has none (Masters.vb), the screens zip from data/screens.txt (Screens.vb).
' Usage: TradingServer.exe [--app <program folder>] [--port <n>] [--socket-port <n>] [--data <folder>]
' (--port alone, without --app, leaves the socket off unless --socket-port is given.)
' The broadcast also goes over a TCP socket (Sockets.vb) on BROADCASTSERVERIP's port or SOCKET_PORT.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading

Namespace TradingServer

    Public Module Program

        Public Settings As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Public DataFolder As String
        Public FilesFolder As String
        ''' <summary>The broadcast socket's port: BROADCASTSERVERIP of the program's ports file, else SOCKET_PORT.</summary>
        Public SocketPort As Integer

        Public Function Setting(ByVal pstrKey As String, Optional ByVal pstrDefault As String = "") As String
            Dim lstrValue As String = Nothing
            If Settings.TryGetValue(pstrKey, lstrValue) Then Return lstrValue
            Return pstrDefault
        End Function

        Public Function ReadKeyValues(ByVal pstrFile As String) As Dictionary(Of String, String)
            Dim lobjValues As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            If File.Exists(pstrFile) Then
                For Each lstrLine As String In File.ReadAllLines(pstrFile)
                    Dim lintIndex As Integer = lstrLine.IndexOf("="c)
                    If lintIndex > 0 AndAlso Not lstrLine.TrimStart.StartsWith("#") Then
                        lobjValues(lstrLine.Substring(0, lintIndex).Trim) = lstrLine.Substring(lintIndex + 1).Trim
                    End If
                Next
            End If
            Return lobjValues
        End Function

        ''' <summary>The port of "host:port[/path]", or 0.</summary>
        Public Function PortOf(ByVal pstrAddress As String) As Integer
            If String.IsNullOrEmpty(pstrAddress) Then Return 0
            Dim lstrAddress As String = pstrAddress.Split(","c)(0).Trim
            Dim lintSchema As Integer = lstrAddress.IndexOf("://")
            If lintSchema >= 0 Then lstrAddress = lstrAddress.Substring(lintSchema + 3)
            lstrAddress = lstrAddress.Split("/"c)(0)
            Dim lintColon As Integer = lstrAddress.LastIndexOf(":"c)
            Dim lintPort As Integer
            If lintColon >= 0 AndAlso Integer.TryParse(lstrAddress.Substring(lintColon + 1), lintPort) Then Return lintPort
            Return 0
        End Function

        ''' <summary>
        ''' The HTTP ports the program's settings point at: the profile named on the first line of
        ''' CurrentConnSettings.txt, its ports file (INTERACTIVEIP) and its connection settings
        ''' (SERVER; Settings.txt, ISettings.txt or LSettings.txt), when present in the program's folder.
        ''' </summary>
        Private Function PortsFromProgram(ByVal pstrAppFolder As String) As List(Of Integer)
            Dim lobjPorts As New List(Of Integer)
            Dim lstrProfile As String = "LAN"
            Dim lstrCurrent As String = Path.Combine(pstrAppFolder, "CurrentConnSettings.txt")
            If File.Exists(lstrCurrent) Then
                Dim lstrLines() As String = File.ReadAllLines(lstrCurrent)
                If lstrLines.Length > 0 AndAlso lstrLines(0).Trim.Length > 0 Then lstrProfile = lstrLines(0).Trim.ToUpper
            End If
            Dim lstrPortsFile As String = "ports.txt"
            Dim lstrSettingsFile As String = "LSettings.txt"
            Select Case lstrProfile
                Case "LAN" : lstrSettingsFile = "Settings.txt"
                Case "INTERNET" : lstrPortsFile = "Iports.txt" : lstrSettingsFile = "ISettings.txt"
                Case "LEASED LINE" : lstrPortsFile = "Lports.txt"
                Case "DR" : lstrPortsFile = "DRports.txt"
            End Select
            For Each lstrFile As String In New String() {lstrSettingsFile, lstrPortsFile}
                Dim lobjValues As Dictionary(Of String, String) = ReadKeyValues(Path.Combine(pstrAppFolder, lstrFile))
                Dim lintSocket As Integer = PortOf(If(lobjValues.ContainsKey("BROADCASTSERVERIP"), lobjValues("BROADCASTSERVERIP"), Nothing))
                If lintSocket > 0 Then SocketPort = lintSocket
                For Each lstrKey As String In New String() {"SERVER", "INTERACTIVEIP"}
                    If lobjValues.ContainsKey(lstrKey) Then
                        Dim lintPort As Integer = PortOf(lobjValues(lstrKey))
                        If lintPort > 0 AndAlso Not lobjPorts.Contains(lintPort) Then lobjPorts.Add(lintPort)
                    End If
                Next
            Next
            Return lobjPorts
        End Function

        Public Sub Main(ByVal args() As String)
            Dim lstrBase As String = AppDomain.CurrentDomain.BaseDirectory
            DataFolder = Path.Combine(lstrBase, "data")
            Dim lstrAppFolder As String = Nothing
            Dim lintPort As Integer = 0
            For lintI As Integer = 0 To args.Length - 2
                Select Case args(lintI)
                    Case "--app" : lstrAppFolder = args(lintI + 1)
                    Case "--port" : lintPort = CInt(args(lintI + 1))
                    Case "--data" : DataFolder = args(lintI + 1)
                End Select
            Next
            FilesFolder = Path.Combine(Path.GetDirectoryName(DataFolder.TrimEnd(Path.DirectorySeparatorChar)), "files")
            Settings = ReadKeyValues(Path.Combine(DataFolder, "server.txt"))

            Dim lobjPorts As New List(Of Integer)
            If lintPort > 0 Then lobjPorts.Add(lintPort)
            If lstrAppFolder IsNot Nothing Then lobjPorts.AddRange(PortsFromProgram(lstrAppFolder).FindAll(Function(p) Not lobjPorts.Contains(p)))
            If lobjPorts.Count = 0 Then lobjPorts.Add(CInt(Setting("PORT", "8085")))

            Market.Load(DataFolder)
            Users.Load(Path.Combine(DataFolder, "users.txt"))
            Books.LoadInstitutionalTrades(DataFolder)
            MarketWatches.Load(DataFolder)
            Masters.Build(FilesFolder)
            Screens.Load(DataFolder)
            Screens.Build(FilesFolder)

            If SocketPort = 0 Then SocketPort = CInt(Setting("SOCKET_PORT", "0"))
            If lintPort > 0 AndAlso lstrAppFolder Is Nothing Then SocketPort = 0
            For lintI As Integer = 0 To args.Length - 2
                If args(lintI) = "--socket-port" Then SocketPort = CInt(args(lintI + 1))
            Next
            If SocketPort > 0 Then BroadcastSockets.Listen(SocketPort)

            Dim lobjListener As New HttpListener
            For Each lintEach As Integer In lobjPorts
                lobjListener.Prefixes.Add("http://127.0.0.1:" & lintEach & "/")
            Next
            lobjListener.Start()
            Console.WriteLine("TradingServer listening on 127.0.0.1 port(s) " & String.Join(",", lobjPorts) & If(SocketPort > 0, ", broadcast socket " & SocketPort, ""))
            While True
                Dim lobjContext As HttpListenerContext = lobjListener.GetContext()
                ThreadPool.QueueUserWorkItem(AddressOf Serve, lobjContext)
            End While
        End Sub

        Private Sub Serve(ByVal pobjState As Object)
            Dim lobjContext As HttpListenerContext = CType(pobjState, HttpListenerContext)
            Try
                Dim lstrPath As String = Uri.UnescapeDataString(lobjContext.Request.Url.AbsolutePath)
                Dim lstrServlet As String = lstrPath.TrimEnd("/"c)
                lstrServlet = lstrServlet.Substring(lstrServlet.LastIndexOf("/"c) + 1)
                Dim lstrFile As String = Path.Combine(FilesFolder, lstrServlet)
                If lobjContext.Request.HttpMethod = "GET" AndAlso lstrServlet.Length > 0 AndAlso File.Exists(lstrFile) Then
                    Dim lbytFile() As Byte = File.ReadAllBytes(lstrFile)
                    lobjContext.Response.ContentType = "application/octet-stream"
                    lobjContext.Response.OutputStream.Write(lbytFile, 0, lbytFile.Length)
                Else
                    Dim lobjParams As List(Of KeyValuePair(Of String, String)) = ReadParameters(lobjContext.Request)
                    Dim lstrReply As String = Dispatcher.Handle(lstrServlet, lobjParams)
                    Dim lbytReply() As Byte = Encoding.UTF8.GetBytes(lstrReply)
                    lobjContext.Response.ContentType = "text/plain; charset=utf-8"
                    lobjContext.Response.OutputStream.Write(lbytReply, 0, lbytReply.Length)
                End If
            Catch ex As Exception
                Try
                    Dim lbytReply() As Byte = Encoding.UTF8.GetBytes("1|" & ex.Message.Replace("|", " ").Replace("~", " ") & "|0")
                    lobjContext.Response.OutputStream.Write(lbytReply, 0, lbytReply.Length)
                Catch
                End Try
            Finally
                Try
                    lobjContext.Response.Close()
                Catch
                End Try
            End Try
        End Sub

        ''' <summary>The query string's and the form body's pairs, in the order sent (multipart fields included, a file part as its field name and the file's text).</summary>
        Private Function ReadParameters(ByVal pobjRequest As HttpListenerRequest) As List(Of KeyValuePair(Of String, String))
            Dim lobjParams As New List(Of KeyValuePair(Of String, String))
            AddPairs(lobjParams, pobjRequest.Url.Query.TrimStart("?"c))
            If pobjRequest.HasEntityBody Then
                Dim lstrBody As String
                Using lobjReader As New StreamReader(pobjRequest.InputStream, Encoding.UTF8)
                    lstrBody = lobjReader.ReadToEnd()
                End Using
                Dim lstrType As String = If(pobjRequest.ContentType, "")
                If lstrType.StartsWith("multipart/form-data") Then
                    Dim lstrBoundary As String = "--" & lstrType.Substring(lstrType.IndexOf("boundary=") + 9)
                    For Each lstrPart As String In lstrBody.Split(New String() {lstrBoundary}, StringSplitOptions.RemoveEmptyEntries)
                        Dim lintHeadEnd As Integer = lstrPart.IndexOf(vbCrLf & vbCrLf)
                        If lintHeadEnd < 0 Then Continue For
                        Dim lstrHead As String = lstrPart.Substring(0, lintHeadEnd)
                        Dim lintName As Integer = lstrHead.IndexOf("name=""")
                        If lintName < 0 Then Continue For
                        Dim lstrName As String = lstrHead.Substring(lintName + 6, lstrHead.IndexOf(""""c, lintName + 6) - lintName - 6)
                        Dim lstrValue As String = lstrPart.Substring(lintHeadEnd + 4)
                        If lstrValue.EndsWith(vbCrLf) Then lstrValue = lstrValue.Substring(0, lstrValue.Length - 2)
                        lobjParams.Add(New KeyValuePair(Of String, String)(lstrName, lstrValue))
                    Next
                Else
                    AddPairs(lobjParams, lstrBody)
                End If
            End If
            Return lobjParams
        End Function

        Private Sub AddPairs(ByVal pobjParams As List(Of KeyValuePair(Of String, String)), ByVal pstrText As String)
            If String.IsNullOrEmpty(pstrText) Then Return
            For Each lstrPair As String In pstrText.Split("&"c)
                If lstrPair.Length = 0 Then Continue For
                Dim lintIndex As Integer = lstrPair.IndexOf("="c)
                Dim lstrName As String = If(lintIndex >= 0, lstrPair.Substring(0, lintIndex), lstrPair)
                Dim lstrValue As String = If(lintIndex >= 0, lstrPair.Substring(lintIndex + 1), "")
                pobjParams.Add(New KeyValuePair(Of String, String)(Uri.UnescapeDataString(lstrName.Replace("+", " ")), Uri.UnescapeDataString(lstrValue.Replace("+", " "))))
            Next
        End Sub

    End Module

End Namespace
