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

    Private ReadOnly mobjListener As New HttpListener
    Private ReadOnly mobjRequests As New List(Of String)
    Private ReadOnly mobjReplies As New Dictionary(Of String, String)

    Public Sub New()
        Dim lobjPort As New TcpListener(IPAddress.Loopback, 0)
        lobjPort.Start()
        Dim lintPort As Integer = CType(lobjPort.LocalEndpoint, IPEndPoint).Port
        lobjPort.Stop()
        mobjListener.Prefixes.Add("http://127.0.0.1:" & lintPort & "/stocks/")
        mobjListener.Start()
        mobjListener.BeginGetContext(AddressOf Answer, Nothing)

        Dim lobjParameters As UtilityConnParameters = UtilityConnParameters.GetInstance()
        lobjParameters.SERVER = "127.0.0.1:" & lintPort & "/stocks"
        lobjParameters.LoginKeyName = "LoginKey"
        lobjParameters.LoginKeyValue = "k1"
        lobjParameters.ThickClientParameter = "ThickClient"
        lobjParameters.ThickClientValue = "Y"
        GetDataForStocks.GetInstance().InitializeGetDataForStock(lobjParameters, Nothing)
    End Sub

    Private Sub Answer(ByVal pobjResult As IAsyncResult)
        Dim lobjContext As HttpListenerContext
        Try
            lobjContext = mobjListener.EndGetContext(pobjResult)
            mobjListener.BeginGetContext(AddressOf Answer, Nothing)
        Catch ex As Exception
            Return
        End Try
        Dim lstrServlet As String = lobjContext.Request.Url.Segments.Last()
        Dim lstrBody As String = New StreamReader(lobjContext.Request.InputStream).ReadToEnd()
        SyncLock mobjRequests
            mobjRequests.Add(lstrServlet & "?" & lstrBody)
        End SyncLock
        Dim lstrReply As String = Nothing
        If Not mobjReplies.TryGetValue(lstrServlet & "?" & lstrBody.Split("&"c)(0), lstrReply) AndAlso Not mobjReplies.TryGetValue(lstrServlet, lstrReply) Then lstrReply = "1|Unknown servlet|0"
        Dim lbytReply() As Byte = Text.Encoding.UTF8.GetBytes(lstrReply)
        lobjContext.Response.OutputStream.Write(lbytReply, 0, lbytReply.Length)
        lobjContext.Response.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mobjListener.Close()
    End Sub

    <Fact>
    Public Sub ScreenListsThePortfoliosAndFetchesTheDetailsOfTheChosenOne()
        mobjReplies("ListArbitragePortfolio") = "0||2~APID|APNAME|APFUTURELEG~1|NIFTY ARB|2~2|BANK ARB|1"
        mobjReplies("ListArbitragePortfolioDetail") = "0||3|4|-1~Id|Portfolio|Symbol|Weightage~HRN0|SRN0|SLA0|SRN0~40|40|80|60~1|2|3|4~11|1|RELIANCE|50~12|1|TCS|50~21|2|SBIN|100"
        mobjReplies("ListArbitragePortfolioDetail?APDAPID=1") = "0||2|4|-1~Id|Portfolio|Symbol|Weightage~HRN0|SRN0|SLA0|SRN0~40|40|80|60~1|2|3|4~11|1|RELIANCE|50~12|1|TCS|50"

        Dim lobjForm As New Portfolio.frmPortfolio(GetDataForStocks.GetInstance())
        Try
            lobjForm.Show()
            Dim lobjPortfolios = CType(lobjForm.Controls.Find("cboPortfolios", True)(0), ComboBox)
            Dim lobjDetails = CType(lobjForm.Controls.Find("lstPortfolioDetails", True)(0), ListView)
            Assert.Equal({"NIFTY ARB", "BANK ARB"}, lobjPortfolios.Items.Cast(Of Portfolio.ArbitragePortfolio)().Select(Function(p) p.Name).ToArray())
            Assert.Equal("NIFTY ARB", lobjPortfolios.Text)
            ' The chosen portfolio's future leg (2, stored one up) picks the contract.
            Assert.Equal(1, CType(lobjForm.Controls.Find("cboPContract", True)(0), ComboBox).SelectedIndex)
            Assert.Equal(3, lobjDetails.Items.Count)

            CType(lobjForm.Controls.Find("btnFatchPortfolioDetails", True)(0), Button).PerformClick()
            Assert.Equal({"RELIANCE", "TCS"}, lobjDetails.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(2).Text).ToArray())
            Assert.Contains("ListArbitragePortfolioDetail?APDAPID=1&LoginKey=k1&ThickClient=Y", mobjRequests)
        Finally
            DisposeForm(lobjForm)
        End Try
    End Sub

End Class
