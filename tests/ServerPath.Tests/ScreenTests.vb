' Drives the program's WinForms screens against the trading server that the StandIns collection
' fixture runs, so the screens fetch real replies over HTTP. Each test first logs in, which fills
' the shared connection parameters, initializes GetDataForStocks and writes the program module's
' connection globals. It may then seed server state through Send, such as an order or a security
' group. Then it opens a screen, presses its buttons with PerformClick and reads back the controls
' that Find locates by name. Where a screen keeps its entry point private, as frmMarketByPrice
' does, the test reaches it by reflection.
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports DataForStocks
Imports HTTPRequestHelper
Imports RecordSplitter
Imports Utilities.UtilitiesHelper
Imports Xunit

''' <summary>The program's screens read the stand-in's replies: market depth, user search, security groups, bulk upload, auctions.</summary>
<Collection("StandIns")>
Public Class ScreenTests
    ''' <summary>
    ''' The fixture that holds the server's ports; xUnit injects it because the class belongs to the
    ''' "StandIns" collection.
    ''' </summary>
    Private ReadOnly mobjStandIns As StandIns

    Public Sub New(ByVal pobjStandIns As StandIns)
        ' All test classes in the collection get the same instance, so every test talks to the
        ' same server process.
        mobjStandIns = pobjStandIns
    End Sub

    ''' <summary>Logs in and points the program's connection globals and GetDataForStocks at the stand-in.</summary>
    Private Sub Login(ByVal pstrLoginId As String, ByVal pstrPassword As String)
        ' The same host, port and path string goes to the login helper and to SERVER, so later
        ' requests through GetDataForStocks reach the server that issued the login key.
        Dim lstrServer As String = "127.0.0.1:" & mobjStandIns.TradingPort & "/stocks"
        Dim lobjHelper As New HTTPHelper With {.Server = lstrServer, .Servlet = "Login"}
        lobjHelper.setValues(New String() {"LoginId", "Password"}, New String() {pstrLoginId, pstrPassword})
        ' The result code is not asserted here, unlike in ServerPathTests, so a refused login
        ' shows up only as failures further on.
        Dim lobjReply As New RecordHelper(lobjHelper.send())
        ' This instance is the one given to GetDataForStocks below and stored into the module's
        ' global, so both the test's Send and the screens' own requests use its key.
        Dim lobjParameters As UtilityConnParameters = UtilityConnParameters.GetInstance()
        lobjParameters.SERVER = lstrServer
        lobjParameters.LoginKeyName = "LoginKey"
        lobjParameters.LoginKeyValue = lobjReply.getFieldByName(5, "LoginKey", 1)
        lobjParameters.ThickClientParameter = "ThickClient"
        lobjParameters.ThickClientValue = "Y"
        ' Runs only after every field above is filled, because Send and the screens go through
        ' GetDataForStocks.
        GetDataForStocks.GetInstance().InitializeGetDataForStock(lobjParameters, Nothing)
        ' The program's module is internal to it: its connection globals are set by name.
        Dim lobjModule As Type = GetType(frmMarketByPrice).Assembly.GetTypes().First(Function(t) t.Name = "modMDI")
        ' modMDI is a VB module, so its globals are shared fields, and SetValue takes Nothing as
        ' the target object.
        lobjModule.GetField("gobjUtilityConnParameters").SetValue(Nothing, lobjParameters)
        lobjModule.GetField("gintHTTPTimeOut").SetValue(Nothing, 15000)
    End Sub

    ''' <summary>
    ''' Controls.Find with searchAllChildren True also searches nested containers. If no control has
    ''' the name, indexing the empty result throws IndexOutOfRangeException, and CType throws if the
    ''' control is of another type.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal pobjForm As Control, ByVal pstrName As String) As T
        Return CType(pobjForm.Controls.Find(pstrName, True)(0), T)
    End Function

    Private Shared Function Send(ByVal pstrServlet As String, ByVal pstrNames() As String, ByVal pstrValues() As String) As RecordHelper
        ' Two Nothing entries are appended to both names and values, matching the two trailing
        ' Nothing slots that ServerPathTests passes by hand. Field (0, 0) of the parsed reply is
        ' the result code the tests compare with "0".
        Return New RecordHelper(GetDataForStocks.GetInstance().GetDataFromServer(pstrServlet, pstrNames.Concat({Nothing, Nothing}).ToArray, pstrValues.Concat({Nothing, Nothing}).ToArray, False, Nothing))
    End Function

    <Fact>
    Public Sub MarketDepthShowsTheSnapshotWithARestingOrderAsBestBid()
        Login("trader1", "trade123")
        ' A buy between ACC's bid 1794.80 and ask 1795.20 rests and becomes the best bid.
        Assert.Equal("0", Send(Constants.OrderConstants.URL_ADD_ORDER, {Constants.OrderBean.f_Exchange, Constants.OrderBean.f_Token, Constants.OrderBean.f_BuySellIndicator, Constants.OrderBean.f_Volume, Constants.OrderBean.f_Price}, {"2", "22", "1", "7", "1794.95"}).getField(0, 0))
        ' Requested after the order is accepted, so the snapshot for segment 1, source 2, token 22
        ' already holds the resting buy.
        Dim lobjSnapshot As RecordHelper = Send("GetMarketByPrice", {"marketbypricesegment", "marketbypricesource", "marketbypricetoken"}, {"1", "2", "22"})
        Dim lfrmDepth As New frmMarketByPrice
        Try
            Dim lobjType As Type = GetType(frmMarketByPrice)
            ' The record index and offset come from the form's own private shared fields. They are
            ' passed to the private ShowValues together with the snapshot record, so the depth
            ' list fills without any broadcast arriving.
            Dim lintRow As Integer = CInt(lobjType.GetField("SNAPSHOT_ROW", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing))
            Dim lintOffset As Integer = CInt(lobjType.GetField("SNAPSHOT_OFFSET", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing))
            lobjType.GetMethod("ShowValues", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lfrmDepth, New Object() {lobjSnapshot.getRecord(lintRow), lintOffset})
            Dim lobjDepth As ListView = Find(Of ListView)(lfrmDepth, "lvwDepth")
            ' Row 0 shows quantity 7 at 1794.95 with the ask 1795.20 beside it. The snapshot's own
            ' bid of 1794.80 moves down to row 1, which the next line checks.
            Assert.Equal({"7", "1794.95", "1795.20"}, {lobjDepth.Items(0).SubItems(1).Text, lobjDepth.Items(0).SubItems(2).Text, lobjDepth.Items(0).SubItems(3).Text})
            Assert.Equal("1794.80", lobjDepth.Items(1).SubItems(2).Text)
            ' The last traded price stays at 1795.00 because the resting buy did not trade.
            Assert.Equal("1795.00", Find(Of Label)(lfrmDepth, "lblLTPValue").Text)
        Finally
            lfrmDepth.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub UserSearchListsTheUsersWithoutHeaderRowsAndHandsOnThosePicked()
        Login("admin", "admin123")
        Dim lfrmSearch As New Search.frmUserSearch With {.MultiSelect = True}
        Dim lobjPicked As Microsoft.VisualBasic.Collection = Nothing
        ' The handler keeps e.Users, a VB Collection, which is read after cmdDone is clicked.
        AddHandler lfrmSearch.SelectionFinished, Sub(sender, e) lobjPicked = e.Users
        lfrmSearch.Show()
        Try
            Find(Of TextBox)(lfrmSearch, "txtLoginId").Text = "trader"
            Find(Of Button)(lfrmSearch, "cmdFind").PerformClick()
            Dim lobjFound As ListView = Find(Of ListView)(lfrmSearch, "lvwFoundUsers")
            ' The login-id filter "trader" gives exactly two rows, trader1 and trader2, and no
            ' header rows from the reply are counted as users.
            Assert.Equal(2, lobjFound.Items.Count)
            ' The first column holds "2", and sub-items 3 and 4 hold the login id and the client
            ' code.
            Assert.Equal({"2", "trader1", "CL0001"}, {lobjFound.Items(0).Text, lobjFound.Items(0).SubItems(3).Text, lobjFound.Items(0).SubItems(4).Text})
            ' Both users picked go back to the caller.
            lobjFound.Items(0).Selected = True
            ' Both rows can stay selected only because MultiSelect was set to True when the form
            ' was created.
            lobjFound.Items(1).Selected = True
            Find(Of Button)(lfrmSearch, "cmdDone").PerformClick()
            ' The picked users come back in list order, each as a Search.SearchedUser.
            Assert.Equal({"trader1", "trader2"}, lobjPicked.Cast(Of Search.SearchedUser).Select(Function(u) u.LoginId).ToArray)
        Finally
            lfrmSearch.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub SecurityGroupIsListedAndItsMembersShown()
        Login("admin", "admin123")
        ' Masters ids: RELIANCE is equity 2, the NIFTY future contract 4.
        Assert.Equal("0", Send(Constants.SecurityGroupDetailBean.SERVLET_ADD_SECURITYGROUPDETAILS, {Constants.SecurityGroupBean.f_Name, Constants.SecurityGroupBean.f_Purpose, Constants.SecuritiesConstants.PARAMADDSECURITIES, Constants.SecuritiesConstants.PARAMADDCONTRACTS}, {"Oil and index", "limits", "2", "4"}).getField(0, 0))
        ' The screen fills its market list from the exchange/market table the program sets up after login.
        Dim lintMarkets(2, 2) As Integer
        ' Dim lintMarkets(2, 2) makes a 3 by 3 array with bounds 0 to 2. Only row 2 is filled,
        ' with 1 and 2 in slots 1 and 2; every other entry stays 0.
        lintMarkets(2, 1) = 1 : lintMarkets(2, 2) = 2
        UtilityEMS.GetInstance.InitializeEMS({0, 1, 2}, lintMarkets, New Integer(2, 2, 2) {}, 2, 2)
        Dim lfrmGroups As New Search.frmSecurityGroupDetails
        lfrmGroups.Show()
        Try
            ' The partial name "Oil" must find exactly one group, the "Oil and index" group
            ' created above.
            Find(Of TextBox)(lfrmGroups, "txtSecurityGroupName").Text = "Oil"
            Find(Of Button)(lfrmGroups, "btnFindSecurityGroups").PerformClick()
            Dim lobjGroups As ListView = Find(Of ListView)(lfrmGroups, "lvwSecurityGroup")
            Assert.Equal(1, lobjGroups.Items.Count)
            lobjGroups.Items(0).Selected = True
            ' Loading the details of the selected group lists its two members, security 2 and
            ' contract 4.
            Find(Of Button)(lfrmGroups, "btnGetSecurityGroupDetails").PerformClick()
            Dim lobjMembers As ListBox = Find(Of ListBox)(lfrmGroups, "lbxAssignedSecurities")
            Assert.Equal(2, lobjMembers.Items.Count)
            ' The list box holds SecurityContractItem objects, and their Text joins the symbol and
            ' the series.
            Assert.Equal("RELIANCE EQ", CType(lobjMembers.Items(0), Search.SecurityContractItem).Text)
        Finally
            lfrmGroups.Dispose()
        End Try
    End Sub

    ''' <summary>A group found again, reselected and saved unchanged keeps its members, purpose and limits.</summary>
    <Fact>
    Public Sub GroupSavedUnchangedAfterANewSearchKeepsItsMembers()
        Login("admin", "admin123")
        ' This group is created with purpose "limits" and the ForLimits flag "1", which are the
        ' values checked at the end.
        Assert.Equal("0", Send(Constants.SecurityGroupDetailBean.SERVLET_ADD_SECURITYGROUPDETAILS, {Constants.SecurityGroupBean.f_Name, Constants.SecurityGroupBean.f_Purpose, Constants.SecurityGroupBean.f_ForLimits, Constants.SecuritiesConstants.PARAMADDSECURITIES, Constants.SecuritiesConstants.PARAMADDCONTRACTS}, {"Metals", "limits", "1", "2", "4"}).getField(0, 0))
        Dim lintMarkets(2, 2) As Integer
        lintMarkets(2, 1) = 1 : lintMarkets(2, 2) = 2
        UtilityEMS.GetInstance.InitializeEMS({0, 1, 2}, lintMarkets, New Integer(2, 2, 2) {}, 2, 2)
        Dim lfrmGroups As New Search.frmSecurityGroupDetails
        lfrmGroups.Show()
        ' Answers the message box that Save opens.
        Dim lobjTimer As New Timer() With {.Interval = 100}
        ' On each tick, every visible modal form is closed. Save opens its box on the UI thread,
        ' and the WinForms timer still ticks inside that box's modal loop, so the click returns.
        AddHandler lobjTimer.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso f.Visible).ToList.ForEach(Sub(f) f.Close())
        lobjTimer.Start()
        Try
            Dim lobjGroups As ListView = Find(Of ListView)(lfrmGroups, "lvwSecurityGroup")
            Find(Of TextBox)(lfrmGroups, "txtSecurityGroupName").Text = "Metals"
            Find(Of Button)(lfrmGroups, "btnFindSecurityGroups").PerformClick()
            lobjGroups.Items(0).Selected = True
            Find(Of Button)(lfrmGroups, "btnGetSecurityGroupDetails").PerformClick()
            ' A second search refills the list, so the group has to be selected again before Edit.
            ' This sequence is the case under test.
            Find(Of Button)(lfrmGroups, "btnFindSecurityGroups").PerformClick()
            lobjGroups.Items(0).Selected = True
            Find(Of Button)(lfrmGroups, "btnEditSecurityGroup").PerformClick()
            Find(Of Button)(lfrmGroups, "btnSaveSecurityGroupDetails").PerformClick()
            ' Saving without changes still shows both members.
            Assert.Equal(2, Find(Of ListBox)(lfrmGroups, "lbxAssignedSecurities").Items.Count)
            ' The list item is cast to Search.SecurityGroup to get its id, and the group is then
            ' fetched from the server.
            Dim lobjGroup As RecordHelper = Send(Constants.SecurityGroupDetailBean.SERVLET_GET_SECURITYGROUPDETAILS, {Constants.SecurityGroupBean.f_Id}, {CType(lobjGroups.Items(0), Search.SecurityGroup).SecurityGroupId})
            ' Purpose and ForLimits are joined with "|" so a single comparison checks both. For
            ' example, "limits" and "1" give "limits|1".
            Assert.Equal("limits|1", lobjGroup.getField(1, 2) & "|" & lobjGroup.getField(1, 3))
        Finally
            ' The timer is disposed before the form so that no tick runs against a disposed form.
            lobjTimer.Dispose()
            lfrmGroups.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub UploadedOrderFileIsPlacedOrderByOrder()
        Login("trader2", "trade456")
        Dim lstrFile As String = Path.GetTempFileName()
        ' A header line plus two order rows, tokens 35002 and 99999. The result label must report
        ' one of the two as placed.
        File.WriteAllText(lstrFile, "OEExchange,OEToken,OEBuySellIndicator,OEVolume,OEPrice" & vbCrLf & "2,35002,1,50,100" & vbCrLf & "2,99999,1,50,100" & vbCrLf)
        Dim lfrmUpload As New frmUploadBulkOrders
        lfrmUpload.Show()
        Try
            Find(Of TextBox)(lfrmUpload, "txtFileName").Text = lstrFile
            Find(Of Button)(lfrmUpload, "btnUpload").PerformClick()
            ' Contains is used because the label holds more text than the count.
            Assert.Contains("1 of 2 orders placed", Find(Of Label)(lfrmUpload, "lblResult").Text)
            Dim lobjOrders As RecordHelper = Send("ListOrder", {}, {})
            ' The second-to-last record of the order list must carry token 35002.
            Assert.Equal("35002", lobjOrders.getFieldByName(lobjOrders.numberOfRecords - 2, "Token", 1))
        Finally
            lfrmUpload.Dispose()
            ' The temporary file is deleted only after the form that read it has been disposed.
            File.Delete(lstrFile)
        End Try
    End Sub

    <Fact>
    Public Sub NSEAuctionWatchListsTheNSEAuctions()
        Login("trader1", "trade123")
        Dim lfrmAuctions As New frmNSEAuctionMarketWatch
        Try
            ' RefreshMe fills the list directly, without the form being shown.
            lfrmAuctions.RefreshMe()
            Dim lobjList As ListView = Find(Of ListView)(lfrmAuctions, "ctlInheritedList")
            Assert.Equal(2, lobjList.Items.Count)
            ' The Symbol column is located by header name through InheritedList.GetColumnIndex
            ' rather than by a fixed position.
            Assert.Equal("ACC", lobjList.Items(0).SubItems(CType(lobjList, InheritedList.InheritedList).GetColumnIndex("Symbol")).Text)
        Finally
            lfrmAuctions.Dispose()
        End Try
    End Sub

End Class
