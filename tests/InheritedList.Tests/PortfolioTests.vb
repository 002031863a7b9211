' Tests the portfolio forms end to end over HTTP against an HttpListener on a free loopback port.
' The constructor points the shared UtilityConnParameters and GetDataForStocks instances at that
' listener. Answer runs on listener callbacks: it logs each request as "servlet?body" and replies
' from mobjReplies, which each test fills before creating its form. Tests drive the forms by
' finding controls by name and clicking or keying them. They then check the list contents and the
' logged requests, and AnsweringDialogs closes any modal box a click raises.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Windows.Forms
Imports DataForStocks
Imports Utilities.UtilitiesHelper
Imports Xunit

''' <summary>
''' The arbitrage portfolio screen through the program's data path (GetDataForStocks over HTTP),
''' against a server on 127.0.0.1 that answers with replies the test makes.
''' </summary>
Public Class PortfolioTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance has its own listener; Dispose closes it, which ends the accept loop in
    ''' Answer.
    ''' </summary>
    Private ReadOnly mobjListener As New HttpListener
    ''' <summary>
    ''' Filled from the listener's callback thread and read by the test thread, so additions are
    ''' made under a lock.
    ''' </summary>
    Private ReadOnly mobjRequests As New List(Of String)
    ''' <summary>
    ''' Keys are either a servlet name or "servlet?first parameter"; Answer tries the longer key
    ''' first.
    ''' </summary>
    Private ReadOnly mobjReplies As New Dictionary(Of String, String)

    Public Sub New()
        ' Port 0 lets the system pick a free port. The port number is read, then the socket is
        ' released so the HttpListener can bind to it.
        Dim lobjPort As New TcpListener(IPAddress.Loopback, 0)
        lobjPort.Start()
        Dim lintPort As Integer = CType(lobjPort.LocalEndpoint, IPEndPoint).Port
        lobjPort.Stop()
        ' HttpListener prefixes must end with "/"; every servlet URL falls under /stocks/.
        mobjListener.Prefixes.Add("http://127.0.0.1:" & lintPort & "/stocks/")
        mobjListener.Start()
        mobjListener.BeginGetContext(AddressOf Answer, Nothing)

        Dim lobjParameters As UtilityConnParameters = UtilityConnParameters.GetInstance()
        ' The login key and thick-client pair are expected after the form's own parameters in each
        ' request body, as in "APDAPID=1&LoginKey=k1&ThickClient=Y".
        lobjParameters.SERVER = "127.0.0.1:" & lintPort & "/stocks"
        lobjParameters.LoginKeyName = "LoginKey"
        lobjParameters.LoginKeyValue = "k1"
        lobjParameters.ThickClientParameter = "ThickClient"
        lobjParameters.ThickClientValue = "Y"
        ' The shared instance is set up again for each test, since each test listens on a new
        ' port.
        GetDataForStocks.GetInstance().InitializeGetDataForStock(lobjParameters, Nothing)
    End Sub

    Private Sub Answer(ByVal pobjResult As IAsyncResult)
        Dim lobjContext As HttpListenerContext
        Try
            ' The next accept starts before this request is served, so further requests are not
            ' held up. After Close, EndGetContext throws and the loop stops here.
            lobjContext = mobjListener.EndGetContext(pobjResult)
            mobjListener.BeginGetContext(AddressOf Answer, Nothing)
        Catch ex As Exception
            Return
        End Try
        ' The last URL segment is the servlet name, for example "ListArbitragePortfolioDetail".
        Dim lstrServlet As String = lobjContext.Request.Url.Segments.Last()
        Dim lstrBody As String = New StreamReader(lobjContext.Request.InputStream).ReadToEnd()
        SyncLock mobjRequests
            mobjRequests.Add(lstrServlet & "?" & lstrBody)
        End SyncLock
        Dim lstrReply As String = Nothing
        ' For the body "APDAPID=1&LoginKey=k1&ThickClient=Y", the first key tried is
        ' "ListArbitragePortfolioDetail?APDAPID=1", then the servlet alone. If neither matches,
        ' the reply is an error record with status 1.
        If Not mobjReplies.TryGetValue(lstrServlet & "?" & lstrBody.Split("&"c)(0), lstrReply) AndAlso Not mobjReplies.TryGetValue(lstrServlet, lstrReply) Then lstrReply = "1|Unknown servlet|0"
        Dim lbytReply() As Byte = Text.Encoding.UTF8.GetBytes(lstrReply)
        lobjContext.Response.OutputStream.Write(lbytReply, 0, lbytReply.Length)
        ' Closing the response sends the reply to the client.
        lobjContext.Response.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mobjListener.Close()
    End Sub

    <Fact>
    Public Sub ScreenListsThePortfoliosAndFetchesTheDetailsOfTheChosenOne()
        ' Two portfolios with ids 1 and 2 and future legs 2 and 1.
        mobjReplies("ListArbitragePortfolio") = "0||2~APID|APNAME|APFUTURELEG~1|NIFTY ARB|2~2|BANK ARB|1"
        ' Any detail request whose first parameter is not APDAPID=1 gets these three rows, which
        ' span both portfolios. This is what the list shows before the fetch button is pressed.
        mobjReplies("ListArbitragePortfolioDetail") = "0||3|4|-1~Id|Portfolio|Symbol|Weightage~HRN0|SRN0|SLA0|SRN0~40|40|80|60~1|2|3|4~11|1|RELIANCE|50~12|1|TCS|50~21|2|SBIN|100"
        mobjReplies("ListArbitragePortfolioDetail?APDAPID=1") = "0||2|4|-1~Id|Portfolio|Symbol|Weightage~HRN0|SRN0|SLA0|SRN0~40|40|80|60~1|2|3|4~11|1|RELIANCE|50~12|1|TCS|50"

        Dim lobjForm As New Portfolio.frmPortfolio(GetDataForStocks.GetInstance())
        Try
            lobjForm.Show()
            ' Controls.Find searches nested controls when its second argument is True; index 0
            ' takes the first match.
            Dim lobjPortfolios = CType(lobjForm.Controls.Find("cboPortfolios", True)(0), ComboBox)
            Dim lobjDetails = CType(lobjForm.Controls.Find("lstPortfolioDetails", True)(0), ListView)
            Assert.Equal({"NIFTY ARB", "BANK ARB"}, lobjPortfolios.Items.Cast(Of Portfolio.ArbitragePortfolio)().Select(Function(p) p.Name).ToArray())
            Assert.Equal("NIFTY ARB", lobjPortfolios.Text)
            ' The chosen portfolio's future leg (2, stored one up) picks the contract.
            Assert.Equal(1, CType(lobjForm.Controls.Find("cboPContract", True)(0), ComboBox).SelectedIndex)
            Assert.Equal(3, lobjDetails.Items.Count)

            CType(lobjForm.Controls.Find("btnFatchPortfolioDetails", True)(0), Button).PerformClick()
            Assert.Equal({"RELIANCE", "TCS"}, lobjDetails.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(2).Text).ToArray())
            ' The request is logged exactly as posted: the portfolio id first, then the connection
            ' parameters.
            Assert.Contains("ListArbitragePortfolioDetail?APDAPID=1&LoginKey=k1&ThickClient=Y", mobjRequests)
        Finally
            DisposeForm(lobjForm)
        End Try
    End Sub

    <Fact>
    Public Sub MappingFetchesBothPortfoliosAndTheirCashAndFuturePrices()
        ' Thirteen columns; SecurityKey holds the cash token and the future token, as in "C1,F1".
        Const COLUMNS As String = "~Symbol|Series|Qty|Weightage|Cash Price|Future Price|Buy Price|Sell Price|Actual Lot|Lot|Expiry|Type|SecurityKey" &
                                  "~SLA0|SLA0|SRN0|SRN0|SRN0|SRN0|SRN0|SRN0|SRN0|SRN0|SLA0|SRN0|SLA0~60|40|40|40|60|60|60|60|40|40|60|30|80~1|2|3|4|5|6|7|8|9|10|11|12|13"
        mobjReplies("ListArbitragePortfolio") = "0||2~APID|APNAME|APFUTURELEG~1|NIFTY ARB|2~2|BANK ARB|1"
        mobjReplies("ListArbitrageTransaction?APDAPID=1") = "0||1|13|-1" & COLUMNS & "~NIFTY|EQ|50|100|0|0|0|0|1|50|30DEC|2|C1,F1"
        mobjReplies("ListArbitrageTransaction?APDAPID=2") = "0||1|13|-1" & COLUMNS & "~SBIN|EQ|100|100|0|0|0|0|1|100|30DEC|1|C2,F2"
        ' Each row pairs a token with three comma-separated prices.
        mobjReplies("ListCashAndFuturePrice") = "0||4~C1|100,99,101~F1|102,101.5,102.5~C2|600,599,601~F2|603,602,604"

        Dim lobjForm As New Portfolio.frmPortfolioMapping(GetDataForStocks.GetInstance())
        Try
            lobjForm.Show()
            CType(lobjForm.Controls.Find("cboPortfolios1", True)(0), ComboBox).SelectedIndex = 0
            ' Index 0 and index 1 pick NIFTY ARB and BANK ARB, so the detail requests carry
            ' APDAPID=1 and APDAPID=2.
            CType(lobjForm.Controls.Find("cboPortfolios2", True)(0), ComboBox).SelectedIndex = 1
            CType(lobjForm.Controls.Find("btnFetchPortfolioDetails", True)(0), Button).PerformClick()
            CType(lobjForm.Controls.Find("btnFatchPrices", True)(0), Button).PerformClick()

            Dim lobjFirst = CType(lobjForm.Controls.Find("lstPortfolio1", True)(0), ListView).Items(0)
            Dim lobjSecond = CType(lobjForm.Controls.Find("lstPortfolio2", True)(0), ListView).Items(0)
            ' Cash price from the cash token; future, buy and sell from the future token.
            Assert.Equal({"100", "102", "101.5", "102.5"}, {4, 5, 6, 7}.Select(Function(c) lobjFirst.SubItems(c).Text).ToArray())
            Assert.Equal({"600", "603", "602", "604"}, {4, 5, 6, 7}.Select(Function(c) lobjSecond.SubItems(c).Text).ToArray())
            ' Exactly one price request is expected. Its first parameter carries the four tokens
            ' as one escaped comma list, so they are sorted before comparing, since the form's
            ' token order is not checked.
            Dim lstrTokens As String = mobjRequests.Single(Function(r) r.StartsWith("ListCashAndFuturePrice?")).Split("&"c)(0)
            Assert.Equal({"C1", "C2", "F1", "F2"}, Uri.UnescapeDataString(lstrTokens.Substring(lstrTokens.IndexOf("=") + 1)).Split(","c).OrderBy(Function(t) t).ToArray())
        Finally
            DisposeForm(lobjForm)
        End Try
    End Sub

    <Fact>
    Public Sub EnterInTheNewPortfolioNameSavesIt()
        ' An empty portfolio list, so the new name is the only entry after saving.
        mobjReplies("ListArbitragePortfolio") = "0||0~APID|APNAME|APFUTURELEG"
        mobjReplies("ListArbitragePortfolioDetail") = "0||0|4|-1~Id|Portfolio|Symbol|Weightage~HRN0|SRN0|SLA0|SRN0~40|40|80|60~1|2|3|4"
        ' The save reply returns the stored row, with APID 7 and the name NEW ARB.
        mobjReplies("AddArbitragePortfolio") = "0|Saved|1~1|~APID|APNAME|APFUTURELEG|4|5|6|7|8|9|10|11|APROWSTATE~7|NEW ARB|1|0|0|0|0|0|0|0|0|1"

        Dim lobjForm As New Portfolio.frmPortfolio(GetDataForStocks.GetInstance())
        Try
            lobjForm.Show()
            CType(lobjForm.Controls.Find("btnAddPortfolio", True)(0), Button).PerformClick()
            Dim ltxtName = CType(lobjForm.Controls.Find("txtName", True)(0), TextBox)
            ltxtName.Text = "NEW ARB"
            ' OnKeyDown is protected on Control, so Enter is delivered through reflection. False
            ' answers any modal box with its first button.
            AnsweringDialogs(Sub() GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ltxtName, {New KeyEventArgs(Keys.Enter)}), False)
            ' Only the prefix is checked, since the space in "NEW ARB" is URL-encoded in the body.
            Assert.Contains(mobjRequests, Function(r) r.StartsWith("AddArbitragePortfolio?APNAME=NEW"))
            Assert.Equal({"NEW ARB"}, CType(lobjForm.Controls.Find("cboPortfolios", True)(0), ComboBox).Items.Cast(Of Portfolio.ArbitragePortfolio)().Select(Function(p) p.Name).ToArray())
        Finally
            DisposeForm(lobjForm)
        End Try
    End Sub

    <Fact>
    Public Sub AnsweringNoToDeletingADetailKeepsIt()
        mobjReplies("ListArbitragePortfolio") = "0||1~APID|APNAME|APFUTURELEG~1|NIFTY ARB|2"
        mobjReplies("ListArbitragePortfolioDetail") = "0||1|4|-1~Id|Portfolio|Symbol|Weightage~HRN0|SRN0|SLA0|SRN0~40|40|80|60~1|2|3|4~11|1|RELIANCE|50"

        Dim lobjForm As New Portfolio.frmPortfolio(GetDataForStocks.GetInstance())
        Try
            lobjForm.Show()
            Dim lobjDetails = CType(lobjForm.Controls.Find("lstPortfolioDetails", True)(0), ListView)
            ' The row must be selected before delete is pressed.
            lobjDetails.Items(0).Selected = True
            ' True answers the confirmation with its last button, No.
            AnsweringDialogs(Sub() CType(lobjForm.Controls.Find("btnDeleteRecords", True)(0), Button).PerformClick(), True)
            Assert.Equal(1, lobjDetails.Items.Count)
            ' With No given, no delete request reaches the server.
            Assert.DoesNotContain(mobjRequests, Function(r) r.StartsWith("DeleteArbitragePortfolioDetail"))
        Finally
            DisposeForm(lobjForm)
        End Try
    End Sub

    ''' <summary>Runs pAction while a timer answers each message box it shows: with its last button (No) or its first.</summary>
    Private Shared Sub AnsweringDialogs(ByVal pAction As Action, ByVal pblnLast As Boolean)
        ' A Windows Forms timer ticks on the UI thread. Its ticks are still handled while a modal
        ' loop runs, so the handler can close a box every 100 ms. The Using block stops the timer
        ' once the action returns.
        Using lobjTimer As New Timer() With {.Interval = 100}
            AddHandler lobjTimer.Tick, Sub()
                                           ' Takes the first open form that is both modal and
                                           ' visible.
                                           Dim lfrmBox As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso f.Visible)
                                           If lfrmBox IsNot Nothing Then CType(If(pblnLast, lfrmBox.CancelButton, lfrmBox.AcceptButton), IButtonControl).PerformClick()
                                       End Sub
            lobjTimer.Start()
            ' The action runs on the test thread; ticks are handled only while it is processing
            ' messages.
            pAction()
        End Using
    End Sub

End Class
