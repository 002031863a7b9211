' Exercises the client libraries' server paths against the processes that the StandIns fixture
' starts. These are HTTP login and order placement through GetDataForStocks, broadcast by HTTP
' polling and over the socket, and the masters download. The ServerSocket and SocketHelper pair,
' the error handling of SocketHelper and the indices reader are also covered. Login fills the
' shared UtilityConnParameters and initializes GetDataForStocks, so every test that sends through
' GetDataForStocks logs in first. Replies that arrive asynchronously are captured in event
' handlers and handed to the test thread through ManualResetEvents with timeouts, so a missing
' reply fails the test instead of hanging it.
Imports System.Net.Sockets
Imports System.Threading
Imports DataForStocks
Imports HTTPRequestHelper
Imports RecordSplitter
Imports SocketConnection
Imports Utilities.UtilitiesHelper
Imports Xunit

''' <summary>
''' Being in the same collection as ScreenTests shares one StandIns instance, and xUnit runs tests
''' within a collection one after another rather than in parallel.
''' </summary>
<Collection("StandIns")>
Public Class ServerPathTests
    Private ReadOnly mobjStandIns As StandIns

    Public Sub New(ByVal pobjStandIns As StandIns)
        mobjStandIns = pobjStandIns
    End Sub

    Private ReadOnly Property Server As String
        Get
            ' Rebuilt on every read from the fixture's trading port.
            Return "127.0.0.1:" & mobjStandIns.TradingPort & "/stocks"
        End Get
    End Property

    ''' <summary>Logs in as the login screen would and leaves the connection parameters as the program keeps them.</summary>
    Private Function Login(ByVal pstrLoginId As String, ByVal pstrPassword As String) As UtilityConnParameters
        Dim lobjHelper As New HTTPHelper
        lobjHelper.Protocol = "http://"
        lobjHelper.Server = Server
        lobjHelper.Servlet = "Login"
        lobjHelper.setValues(New String() {"LoginId", "Password"}, New String() {pstrLoginId, pstrPassword})
        Dim lobjReply As New RecordHelper(lobjHelper.send())
        ' Asserting the result code here makes a refused login fail inside Login rather than in
        ' later steps.
        Assert.Equal("0", lobjReply.getField(0, 0))
        Dim lobjParameters As UtilityConnParameters = UtilityConnParameters.GetInstance()
        lobjParameters.SERVER = Server
        ' The user id is read from record 5 by the field name "Id"; CLng throws if that field is
        ' not numeric.
        lobjParameters.UserId = CLng(lobjReply.getFieldByName(5, "Id", 1))
        lobjParameters.LoginKeyName = "LoginKey"
        lobjParameters.LoginKeyValue = lobjReply.getFieldByName(5, "LoginKey", 1)
        lobjParameters.ThickClientParameter = "ThickClient"
        lobjParameters.ThickClientValue = "Y"
        Dim lobjData As GetDataForStocks = GetDataForStocks.GetInstance()
        lobjData.InitializeGetDataForStock(lobjParameters, Nothing)
        Return lobjParameters
    End Function

    <Fact>
    Public Sub OrderIsPlacedWithTheLoginKeyAndRefusedWithAWrongOne()
        Dim lobjParameters As UtilityConnParameters = Login("trader1", "trade123")
        Dim lobjData As GetDataForStocks = GetDataForStocks.GetInstance()
        ' The names and values line up index by index, and both end with two Nothing slots.
        Dim lstrNames() As String = {Constants.OrderBean.f_Exchange, Constants.OrderBean.f_Token, Constants.OrderBean.f_BuySellIndicator, Constants.OrderBean.f_Volume, Constants.OrderBean.f_Price, Nothing, Nothing}
        Dim lstrValues() As String = {"2", "2885", "1", "4", "2400", Nothing, Nothing}

        ' The first send uses the real login key and must get the result code "0".
        Dim lobjPlaced As New RecordHelper(lobjData.GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, lstrNames, lstrValues, False, Nothing))
        Assert.Equal("0", lobjPlaced.getField(0, 0))

        Dim lstrKey As String = lobjParameters.LoginKeyValue
        ' lobjParameters is the shared instance that GetDataForStocks sends with, so changing its
        ' key alters the next request. The Finally block restores the key so that later tests keep
        ' a working one.
        lobjParameters.LoginKeyValue = "not-a-key"
        Try
            Dim lobjRefused As New RecordHelper(lobjData.GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, lstrNames, lstrValues, False, Nothing))
            ' The same order sent with the wrong key gets result code "1".
            Assert.Equal("1", lobjRefused.getField(0, 0))
        Finally
            lobjParameters.LoginKeyValue = lstrKey
        End Try
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefused()
        ' A fresh helper with no login; the wrong password must give result code "1".
        Dim lobjHelper As New HTTPHelper
        lobjHelper.Server = Server
        lobjHelper.Servlet = "Login"
        lobjHelper.setValues(New String() {"LoginId", "Password"}, New String() {"trader1", "wrong"})
        Assert.Equal("1", New RecordHelper(lobjHelper.send()).getField(0, 0))
    End Sub

    <Fact>
    Public Sub BroadcastPollingSendsAQuoteForTheOpenedContract()
        Dim lobjParameters As UtilityConnParameters = Login("admin", "admin123")
        Dim lobjHelper As New HTTPHelper
        lobjHelper.Server = Server
        lobjHelper.Servlet = Constants.BroadcastMessageBean.URL_BROADCAST_SERVLET
        ' MESSAGECOUNT "2" matches MESSAGE0 and MESSAGE1: a CONNECT followed by an OPEN for
        ' 1^2^22, the same segment, source and token triple that ScreenTests asks market depth
        ' for. The login key travels both inside the messages and as its own parameter.
        lobjHelper.setValues(
            New String() {Constants.UserBean.f_Id, "MODE", "MESSAGE0", "MESSAGE1", "MESSAGECOUNT", lobjParameters.LoginKeyName, lobjParameters.ThickClientParameter},
            New String() {CStr(lobjParameters.UserId), "CONNECT", "CONNECT|1|" & lobjParameters.LoginKeyValue & "|TCP|N|||Y|", "OPEN|1|" & lobjParameters.LoginKeyValue & "|7|1^2^22", "2", lobjParameters.LoginKeyValue, "Y"})
        Dim lstrReply As String = Nothing
        ' sendThread returns before the reply arrives, and the completion handler runs on another
        ' thread, so the event carries the reply back.
        Dim lobjDone As New ManualResetEvent(False)
        AddHandler lobjHelper.OnHTTPResponseCompleted, Sub(pstrReply As String)
                                                           lstrReply = pstrReply
                                                           lobjDone.Set()
                                                       End Sub
        lobjHelper.sendThread()
        ' WaitOne returns False after 10 seconds without a reply, which fails the test instead of
        ' blocking it.
        Assert.True(lobjDone.WaitOne(10000))

        Dim lobjReply As New RecordHelper(lstrReply)
        Assert.Equal("0", lobjReply.getField(0, 0))
        Dim lintQuote As Integer = -1
        ' Record 0 holds the result code, so the scan starts at 1. It keeps the last record with
        ' code 61 whose field 4 is "22", and lintQuote stays -1 if none matches.
        For lintI As Integer = 1 To lobjReply.numberOfRecords - 1
            If lobjReply.getField(lintI, 0) = "61" AndAlso lobjReply.getField(lintI, 4) = "22" Then lintQuote = lintI
        Next
        ' The whole reply is given as the failure message, so a missing quote shows what arrived
        ' instead.
        Assert.True(lintQuote > 0, lstrReply)
        ' Field 8 of the quote is 1795.00, the same last price the market depth screen shows.
        Assert.Equal("1795.00", lobjReply.getField(lintQuote, 8))
    End Sub

    <Fact>
    Public Sub SocketBroadcastSendsAQuoteForTheOpenedContract()
        Dim lobjParameters As UtilityConnParameters = Login("trader1", "trade123")
        Dim lobjSocket As New SocketHelper("127.0.0.1", mobjStandIns.SocketPort)
        Dim lobjQuote As MessageArrivedEventArgs = Nothing
        Dim lobjArrived As New ManualResetEvent(False)
        AddHandler lobjSocket.MessageArrived, Sub(sender As Object, e As MessageArrivedEventArgs)
                                                  ' Only messages with code 61 whose pipe-separated
                                                  ' field 4 is token 2885 end the wait. Other
                                                  ' broadcasts on the same socket are ignored.
                                                  If e.MessageCode = "61" AndAlso e.MessageString.Split("|"c)(4) = "2885" Then
                                                      lobjQuote = e
                                                      lobjArrived.Set()
                                                  End If
                                              End Sub
        Try
            Assert.True(lobjSocket.Connect())
            ' CONNECT has to go first, carrying the user id and login key from Login. OPEN then
            ' subscribes to contract 1^2^2885.
            lobjSocket.send("CONNECT|" & lobjParameters.UserId & "|" & lobjParameters.LoginKeyValue & "|TCP|N|||Y|", False)
            lobjSocket.send("OPEN|" & lobjParameters.UserId & "|" & lobjParameters.LoginKeyValue & "|3|1^2^2885", True)
            Assert.True(lobjArrived.WaitOne(10000))
            Assert.Equal("2", lobjQuote.MessageString.Split("|"c)(2))
        Finally
            ' The socket is disconnected even when an assertion fails, so the server keeps no
            ' client open for later tests.
            lobjSocket.Disconnect()
        End Try
    End Sub

    <Fact>
    Public Sub MastersDownloadBringsTheStandInsContracts()
        ' The database is read from the application's startup folder, independent of the working
        ' directory the download runs in.
        Dim lstrMasters As String = IO.Path.Combine(System.Windows.Forms.Application.StartupPath, Constants.General.DATABASE_MASTERS & ".db")
        Dim lstrOld As String = IO.Directory.GetCurrentDirectory()
        Dim lstrWork As String = IO.Path.Combine(IO.Path.GetTempPath(), "spmasters" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(lstrWork)
        ' The current directory is switched to a fresh empty temp folder for the download and
        ' restored in Finally.
        IO.Directory.SetCurrentDirectory(lstrWork)
        Try
            Dim lobjFtp As New Downloads.clsFTP
            lobjFtp.HTTPDownload("Masters.zip", "http://127.0.0.1:" & mobjStandIns.TradingPort & "/files", Nothing)
            Dim lobjConnection As New Finisar.SQLite.SQLiteConnection("Data Source=" & lstrMasters & ";New=False")
            lobjConnection.Open()
            Dim lobjCommand As Finisar.SQLite.SQLiteCommand = lobjConnection.CreateCommand()
            lobjCommand.CommandText = "SELECT BSCScripCode FROM Securities WHERE SCSymbol = 'RELIANCE'"
            Assert.Equal(500325L, CLng(lobjCommand.ExecuteScalar()))
            lobjConnection.Close()
        Finally
            IO.Directory.SetCurrentDirectory(lstrOld)
            ' The downloaded masters database is deleted afterwards.
            IO.File.Delete(lstrMasters)
        End Try
    End Sub

    <Fact>
    Public Sub ServerSocketTakesAClientMessageAndTheClientReadsTheReply()
        ' StandIns.FreePort gives this test a port of its own, apart from the fixture's servers.
        Dim lintPort As Integer = StandIns.FreePort()
        Dim lobjServer As New ServerSocket("127.0.0.1", lintPort)
        Dim lstrReceived As String = Nothing
        Dim lobjReceived As New ManualResetEvent(False)
        AddHandler lobjServer.SocketMessageDataReceive, Sub(pstrData As String, pobjState As clsgState)
                                                            lstrReceived = pstrData
                                                            lobjReceived.Set()
                                                        End Sub
        ' The handler is attached before Listen, so the first client message cannot arrive
        ' unobserved.
        lobjServer.Listen("127.0.0.1", lintPort)
        Dim lobjClient As New SocketHelper("127.0.0.1", lintPort)
        Dim lobjArrived As MessageArrivedEventArgs = Nothing
        Dim lobjReply As New ManualResetEvent(False)
        AddHandler lobjClient.MessageArrived, Sub(sender As Object, e As MessageArrivedEventArgs)
                                                  lobjArrived = e
                                                  lobjReply.Set()
                                              End Sub
        Try
            Assert.True(lobjClient.Connect())
            Assert.True(lobjClient.send("EXCEL~1,2,3,4~BUY", False))
            Assert.True(lobjReceived.WaitOne(5000))
            ' The received text may end in line feeds, so they are trimmed before the comparison.
            Assert.Equal("EXCEL~1,2,3,4~BUY", lstrReceived.TrimEnd(ChrW(10)))
            ' The first client to connect has index 0, which is the target the reply is sent to
            ' below.
            Assert.Equal(0, lobjServer.ConnectedIndex)

            ' The reply ends in vbLf, the same line ending that separates the two messages in the
            ' next test.
            lobjServer.Send("61|10:00:00|1|1|22" & vbLf, 0)
            Assert.True(lobjReply.WaitOne(5000))
            Assert.Equal("61", lobjArrived.MessageCode)
            ' ReadArrivedMessages is keyed by the integer code, 61 here, while MessageCode holds
            ' the string "61".
            Assert.True(SocketMessagesCollection.ReadArrivedMessages().ContainsKey(61))
        Finally
            lobjClient.Disconnect()
            lobjServer.DisconnectSocket()
        End Try
    End Sub

    <Fact>
    Public Sub ASubscribersFaultLeavesTheReadingOnAndAClosedStreamDisconnects()
        ' A raw TcpListener plays the server, so the test controls exactly which bytes are sent
        ' and when the stream closes.
        Dim lobjListener As New TcpListener(Net.IPAddress.Loopback, StandIns.FreePort())
        lobjListener.Start()
        Dim lobjClient As New SocketHelper("127.0.0.1", CType(lobjListener.LocalEndpoint, Net.IPEndPoint).Port)
        Dim lobjNext As New ManualResetEvent(False)
        Dim lobjDisconnected As New ManualResetEvent(False)
        AddHandler lobjClient.MessageArrived, Sub(sender As Object, e As MessageArrivedEventArgs)
                                                  ' The handler throws on code 61. The test then
                                                  ' expects message 62, sent after it, to still
                                                  ' arrive.
                                                  If e.MessageCode = "61" Then Throw New InvalidOperationException("bad quote")
                                                  lobjNext.Set()
                                              End Sub
        AddHandler lobjClient.Disconnected, Sub(sender As Object) lobjDisconnected.Set()
        Try
            Assert.True(lobjClient.Connect())
            Using lobjServer As TcpClient = lobjListener.AcceptTcpClient()
                ' Both messages go out in one write, separated by vbLf.
                Dim lbytData() As Byte = Text.Encoding.UTF8.GetBytes("61|10:00:00|1|1|22" & vbLf & "62|10:00:01|1|1|22" & vbLf)
                lobjServer.GetStream().Write(lbytData, 0, lbytData.Length)
                Assert.True(lobjNext.WaitOne(5000))
                ' WaitOne(0) checks without waiting. The client must still be connected while the
                ' server side is open, even after its handler threw.
                Assert.False(lobjDisconnected.WaitOne(0))
            End Using
            ' Leaving the Using block disposes the server's TcpClient and closes the stream, and
            ' the client must then raise Disconnected.
            Assert.True(lobjDisconnected.WaitOne(5000))
        Finally
            lobjClient.Disconnect()
            lobjListener.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub OtherMarketIndicesAreReadFromTheIndicesService()
        Dim lobjForm As New System.Windows.Forms.Form
        ' Reading Handle creates the form's window handle before the form is given to the reader.
        Dim lintHandle As IntPtr = lobjForm.Handle
        Dim lobjIndices As New ReadIndices.OtherMarketIndices
        Dim lstrIndices As String = Nothing
        AddHandler lobjIndices.IndicesEvent, Sub(pstrIndices As String) lstrIndices = pstrIndices
        lobjIndices.SetParentForm = lobjForm
        lobjIndices.SelranexName = "ASIAN"
        lobjIndices.FetchIndices()
        Dim lobjWatch As Stopwatch = Stopwatch.StartNew()
        ' Rather than blocking the thread, the loop pumps the message queue with DoEvents for up
        ' to 10 seconds or until the event has delivered text.
        While lstrIndices Is Nothing AndAlso lobjWatch.ElapsedMilliseconds < 10000
            System.Windows.Forms.Application.DoEvents()
            Thread.Sleep(10)
        End While
        Assert.StartsWith("Nikkei 225|", lstrIndices)
        lobjForm.Dispose()
    End Sub
End Class
