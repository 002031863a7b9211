' Drives the Admin, Employee and download screens through the main window's menu and checks what
' they store or write. Results are read back from the server with Send or from files under the
' startup folder. Most tests log in as admin through InMainWindow, open a screen with Menu, and
' pick users through PickUser in the user search. A few first log in as emp1 with
' StartTests.LoginAs to send orders or deposits before the admin window opens. A screen's private
' controls are reached by reflection through Member. The xUnit collection keeps these tests from
' running in parallel with others in TradingServer, since they share server and module state.
Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>The Admin menu's jobs, each opened from the main window's menu, against the trading-server stand-in.</summary>
<Collection("TradingServer")>
Public Class AdminMenuTests

    ''' <summary>Logs the admin in and runs pBody in the main window, opened as the start opens it and closed after.</summary>
    Friend Shared Sub InMainWindow(ByVal pBody As System.Action(Of frmMDI))
        ' The admin credentials are fixed here, so every test using this helper sees the screens
        ' with admin rights.
        StartTests.InMainWindow("admin", "admin123", pBody)
    End Sub

    ''' <summary>Clicks the menu item and returns the open screen of the type it shows.</summary>
    Friend Shared Function Menu(Of T As Form)(ByVal pfrmMain As frmMDI, ByVal pstrItem As String) As T
        ' FindMenuItem looks the item up by name, starting from the main menu's items. The click
        ' runs inside Answered, so a message box it raises is answered instead of blocking the
        ' test.
        OrderEntryTests.Answered(Sub() pfrmMain.FindMenuItem(pfrmMain.Menu.MenuItems, pstrItem).PerformClick())
        Return Shown(Of T)()
    End Function

    ''' <summary>
    ''' Takes the last visible open form of type T, so a hidden earlier instance of the same screen
    ''' is passed over. The result is Nothing when no such form is visible.
    ''' </summary>
    Private Shared Function Shown(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().LastOrDefault(Function(f) f.Visible)
    End Function

    ''' <summary>In the user search that is showing: finds the login id and picks that user.</summary>
    Private Shared Sub PickUser(ByVal pstrLoginId As String)
        Dim lfrmSearch As Search.frmUserSearch = Shown(Of Search.frmUserSearch)()
        ' Fails the test when the preceding click did not show a user search.
        Assert.NotNull(lfrmSearch)
        OrderEntryTests.Named(Of TextBox)(lfrmSearch, "txtLoginId").Text = pstrLoginId
        OrderEntryTests.Named(Of Button)(lfrmSearch, "cmdFind").PerformClick()
        ' Column 3 of the found list holds the login id. Single fails if the find returned no row
        ' with that id or more than one.
        OrderEntryTests.Named(Of ListView)(lfrmSearch, "lvwFoundUsers").Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(3).Text = pstrLoginId).Selected = True
        OrderEntryTests.Answered(Sub() OrderEntryTests.Named(Of Button)(lfrmSearch, "cmdDone").PerformClick())
    End Sub

    Private Shared Function Send(ByVal pstrServlet As String, ByVal pstrNames As String(), ByVal pstrValues As String()) As String
        ' Both arrays get two Nothing entries appended before GetDataFromServer is called. For
        ' example, names {"LoginId"} become {"LoginId", Nothing, Nothing}, and the values are
        ' padded the same way.
        Return modMDI.GetDataFromServer(pstrServlet, pstrNames.Concat({Nothing, Nothing}).ToArray, pstrValues.Concat({Nothing, Nothing}).ToArray, False, Nothing, False, "")
    End Function

    Private Shared Function Member(Of T)(ByVal pobjOwner As Object, ByVal pstrField As String) As T
        ' Reads an instance field, public or not, by reflection and casts it to T. With a wrong
        ' field name GetField returns Nothing, and calling GetValue on it throws.
        Return CType(pobjOwner.GetType.GetField(pstrField, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(pobjOwner), T)
    End Function

    ''' <summary>
    ''' Logs in and runs pBody in the main window after Tools > Download > Client Master, with the texts of the download's message boxes;
    ''' the users file the download writes is deleted after, as other screens read it too.
    ''' </summary>
    Private Shared Sub AfterClientMasterDownload(ByVal pstrLoginId As String, ByVal pstrPassword As String, ByVal pBody As System.Action(Of frmMDI, String))
        ' lstrFolder stays Nothing if login fails before the body runs, and the Finally block then
        ' deletes nothing.
        Dim lstrFolder As String = Nothing
        Try
            StartTests.InMainWindow(pstrLoginId, pstrPassword,
                Sub(lfrmMain)
                    ' The download's folder is the startup path joined with the logged-in user's
                    ' id, read before anything is written there.
                    lstrFolder = Path.Combine(Application.StartupPath, CStr(modMDI.gobjUtilityLoginDetails.UserId))
                    ' The download's file layout (Schema.ini) is built by its own part of the program.
                    frmDownloadClientMaster.InitializeSchema()
                    Dim lfrmDownload As frmDownloadClientMaster = Menu(Of frmDownloadClientMaster)(lfrmMain, "DownloadClientMasters")
                    ' Answered waits up to 10 seconds and uses the download form's disposal as its
                    ' stop condition. The message texts it collects are handed to pBody.
                    pBody(lfrmMain, OrderEntryTests.Answered(Sub() lfrmDownload.btnFetch.PerformClick(), 10000, Function() lfrmDownload.IsDisposed))
                End Sub)
        Finally
            If lstrFolder IsNot Nothing Then
                ' File.Delete does nothing when the file is absent, so cleanup still succeeds
                ' after a download that wrote nothing.
                File.Delete(Path.Combine(lstrFolder, "Users.txt"))
                File.Delete(Path.Combine(lstrFolder, "Schema.ini"))
            End If
        End Try
    End Sub

    ''' <summary>Trading Rights asks for the user first, then stores the right it is given for that user.</summary>
    <Fact>
    Public Sub TradingRightsStoresARightForThePickedUser()
        InMainWindow(
            Sub(lfrmMain)
                ' The item is clicked directly instead of through Menu, because the first screen
                ' shown is the user search, not frmTradingRights.
                OrderEntryTests.Answered(Sub() lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "TradingRights").PerformClick())
                PickUser("trader2")
                Dim lfrmRights As frmTradingRights = Shown(Of frmTradingRights)()
                OrderEntryTests.Named(Of TextBox)(lfrmRights, "txtTRExchange").Text = "NSE"
                OrderEntryTests.Named(Of TextBox)(lfrmRights, "txtTRSymbol").Text = "INFY"
                OrderEntryTests.Named(Of TextBox)(lfrmRights, "txtTRBuyAllowed").Text = "Y"
                ' A reply containing "Please select" would mean the accept button refused the
                ' input. After acceptance the form must have closed itself.
                Assert.DoesNotContain("Please select", OrderEntryTests.Answered(Sub() lfrmRights.TradingRightsControl.GetAcceptButton.PerformClick()))
                Assert.True(lfrmRights.IsDisposed)
                ' The rights are read back from the server instead of the form, so the check
                ' covers what was stored. CL0002 is trader2's back office id, as the Add Limits
                ' test also shows.
                Dim lobjRights As List(Of Dictionary(Of String, String)) = UserConfiguration.ConfigurationServer.ReadRows(Send("ListTradingRights", {"LoginId"}, {"trader2"}))
                Assert.Contains(lobjRights, Function(r) r("TRSymbol") = "INFY" AndAlso r("BackofficeId") = "CL0002")
            End Sub)
    End Sub

    ''' <summary>The user search that User Limits opens (an MDI child that raises no VisibleChanged) loses its tab when Cancel hides it.</summary>
    <Fact>
    Public Sub UserSearchTabGoesWhenCancelHidesIt()
        InMainWindow(
            Sub(lfrmMain)
                ' The tab texts are read fresh on each call, so the check after Cancel sees the
                ' tabs as they are then.
                Dim lfnTabs As Func(Of String()) = Function() lfrmMain.TabMenu.TabPages.Cast(Of TabPage).Select(Function(p) p.Text).ToArray
                Dim lfrmSearch As Search.frmUserSearch = Menu(Of Search.frmUserSearch)(lfrmMain, "Limits")
                Assert.Contains(lfrmSearch.Text, lfnTabs())
                OrderEntryTests.Named(Of Button)(lfrmSearch, "cmdCancel").PerformClick()
                ' Cancel only hides the search, as this check shows, and the tab must still be
                ' removed.
                Assert.False(lfrmSearch.Visible)
                Assert.DoesNotContain(lfrmSearch.Text, lfnTabs())
            End Sub)
    End Sub

    ''' <summary>Mark To Market lists the records of the user picked, not another user's.</summary>
    <Fact>
    Public Sub MarkToMarketListsThePickedUsersRecords()
        InMainWindow(
            Sub(lfrmMain)
                ' Each of the two users gets a record with its own limit, so seeing 11111 in the
                ' list would mean trader1's row had leaked in.
                Send("AddMarkToMarket", {"LoginId", "MTMExchange", "MTMLimit"}, {"trader1", "NSE", "11111"})
                Send("AddMarkToMarket", {"LoginId", "BackofficeId", "MTMExchange", "MTMLimit"}, {"trader2", "CL0002", "NSE", "22222"})
                OrderEntryTests.Answered(Sub() lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "MarkToMarket").PerformClick())
                PickUser("trader2")
                Dim lobjRecords As List(Of Dictionary(Of String, String)) = Shown(Of frmListMTM)().ctlListMarkToMarket.Records
                ' This Contains also guards the next check, since Assert.All passes on an empty
                ' list.
                Assert.Contains(lobjRecords, Function(r) r("MTMLimit") = "22222")
                Assert.All(lobjRecords, Sub(r) Assert.Equal("trader2", r("LoginId")))
            End Sub)
    End Sub

    ''' <summary>Add Limits takes its user in its own boxes, filled from the user search its "..." opens; Cancel closes it.</summary>
    <Fact>
    Public Sub AddLimitsPicksItsUserAndCancelClosesIt()
        InMainWindow(
            Sub(lfrmMain)
                Dim lfrmLimits As frmRightsLimits = Menu(Of frmRightsLimits)(lfrmMain, "AddLimits")
                Dim lobjLimits As UserConfiguration.RightsLimits = lfrmLimits.RightsLimits
                ' The RightsLimits control keeps its boxes in fields, reached by name through
                ' Member. Enabled shows that the login id can be typed before any user is picked.
                Dim ltxtLoginId As TextBox = Member(Of TextBox)(lobjLimits, "txtUSLOGINID")
                Assert.True(ltxtLoginId.Enabled)
                Member(Of Button)(lobjLimits, "btnFindUser").PerformClick()
                PickUser("trader2")
                ' Picking the user fills both boxes: the login id and the back office id the
                ' server holds for it.
                Assert.Equal({"trader2", "CL0002"}, {ltxtLoginId.Text, Member(Of TextBox)(lobjLimits, "txtUSBackOfficeId").Text})
                Member(Of Button)(lobjLimits, "cmdCancel").PerformClick()
                Assert.True(lfrmLimits.IsDisposed)
            End Sub)
    End Sub

    ''' <summary>Add Limits: a category picked lists only its exchanges and markets, and an exchange picked then only its markets in that category.</summary>
    <Fact>
    Public Sub AddLimitsCategoryListsItsExchangesAndMarkets()
        InMainWindow(
            Sub(lfrmMain)
                Dim lobjLimits As UserConfiguration.RightsLimits = Menu(Of frmRightsLimits)(lfrmMain, "AddLimits").RightsLimits
                Dim lcboCategory As ComboBox = Member(Of ComboBox)(lobjLimits, "cboRLCategory")
                Dim lcboExchange As ComboBox = Member(Of ComboBox)(lobjLimits, "cboRLExchange")
                Dim lcboMarket As ComboBox = Member(Of ComboBox)(lobjLimits, "cboRLMarket")
                ' Turns a combo's items into strings in their shown order, so each assertion
                ' checks order as well as content.
                Dim Listed As Func(Of ComboBox, String()) = Function(c) c.Items.Cast(Of Object).Select(Function(i) CStr(i)).ToArray
                lcboCategory.SelectedItem = Constants.General.CTGRY_SECURITIES
                Assert.Equal({"All", "ZALVITRO", "NSE", "MCX", "USE"}, Listed(lcboExchange))
                Assert.Equal({"All", "Equity", "Derivative", "Currency"}, Listed(lcboMarket))
                ' Under securities, MCX offers only Currency. Choosing All again restores every
                ' market of the category.
                lcboExchange.SelectedItem = "MCX"
                Assert.Equal({"All", "Currency"}, Listed(lcboMarket))
                lcboExchange.SelectedItem = "All"
                Assert.Equal({"All", "Equity", "Derivative", "Currency"}, Listed(lcboMarket))
                ' Another category drops the exchange chosen under the first.
                lcboCategory.SelectedItem = Constants.General.CTGRY_COMMODITIES
                Assert.Equal({"All", "NCDEX", "NMCE", "MCX", "DGCX"}, Listed(lcboExchange))
                Assert.Equal({"All", "Commodities"}, Listed(lcboMarket))
                ' An empty Text shows that the MCX choice was cleared, even though MCX is also
                ' listed under commodities.
                Assert.Equal("", lcboExchange.Text)
            End Sub)
    End Sub

    ''' <summary>IP Address lists a saved range (not a blank line) and Edit loads it into the maintain screen.</summary>
    <Fact>
    Public Sub IPAddressListsTheSavedRangeAndEditLoadsIt()
        InMainWindow(
            Sub(lfrmMain)
                ' The range is added straight through the server, and a reply starting with "0|"
                ' is taken as accepted. IPUsId 3 is the user the maintain screen later shows as
                ' trader2.
                Assert.StartsWith("0|", Send(Constants.UserConstants.URL_ADD_I_P_ADDRESS, {"IPId", "IPBrId", "IPUsId", "IPAddressFrom", "IPAddressTo", "IPAllow"}, {"", "1", "3", "10.2.2.1", "10.2.2.9", "1"}))
                Dim lfrmList As frmListIPAddress = Menu(Of frmListIPAddress)(lfrmMain, "IPAddress")
                ' Column 3 holds the range's from-address. Single requires exactly one such row.
                Dim lobjRange As ListViewItem = lfrmList.ctlInheritedList.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(3).Text = "10.2.2.1")
                lobjRange.Selected = True
                lfrmList.cmdEdit.PerformClick()
                Dim lfrmRange As frmMaintainIPAddress = Shown(Of frmMaintainIPAddress)()
                Assert.Equal({"10", "2", "2", "9", "trader2"}, {lfrmRange.txtIP21.Text, lfrmRange.txtIP22.Text, lfrmRange.txtIP23.Text, lfrmRange.txtIP24.Text, lfrmRange.txtUser.Text})
                lfrmRange.Close()
            End Sub)
    End Sub

    ''' <summary>IP Address: a range with 0 segments (10.0.0.1 to 10.0.0.9), loaded by Edit, is saved again.</summary>
    <Fact>
    Public Sub IPAddressSavesARangeWithZeroSegments()
        InMainWindow(
            Sub(lfrmMain)
                ' Both the from-address and the to-address contain 0 segments, and the save after
                ' Edit has to accept them.
                Assert.StartsWith("0|", Send(Constants.UserConstants.URL_ADD_I_P_ADDRESS, {"IPId", "IPBrId", "IPUsId", "IPAddressFrom", "IPAddressTo", "IPAllow"}, {"", "1", "3", "10.0.0.1", "10.0.0.9", "1"}))
                Dim lfrmList As frmListIPAddress = Menu(Of frmListIPAddress)(lfrmMain, "IPAddress")
                lfrmList.ctlInheritedList.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(3).Text = "10.0.0.1").Selected = True
                lfrmList.cmdEdit.PerformClick()
                Dim lfrmRange As frmMaintainIPAddress = Shown(Of frmMaintainIPAddress)()
                Assert.Contains("Saved successfully.", OrderEntryTests.Answered(Sub() lfrmRange.cmdSave.PerformClick()))
            End Sub)
    End Sub

    ''' <summary>NNF Location ID finds a user's location id and Edit loads it.</summary>
    <Fact>
    Public Sub NnfLocationIdEditLoadsTheSavedIdentifier()
        InMainWindow(
            Sub(lfrmMain)
                ' The exchange, market and segment values are sent as given. The assertions later
                ' check only the user, broker and trader ids.
                Send(Constants.UserConstants.URL_ADD_EXCHANGEIDENTIFIER, {"UEUserId", "UEExchange", "UEMarket", "UESegment", "UENnfExchangeId", "UETraderId", "UEBrokerId"}, {"trader2", "2", "1", "0", "4000010010011002", "T22", "B22"})
                Dim lfrmNnf As frmUserExchangeIdentifier = Menu(Of frmUserExchangeIdentifier)(lfrmMain, "UserExchangeIdentifier")
                lfrmNnf.txtUserId.Text = "trader2"
                lfrmNnf.btnFind.PerformClick()
                ' Find selects the row it found, and column 1 of that row holds the user id.
                Assert.Equal("trader2", lfrmNnf.ctlExchangeIdentifier.SelectedItems(0).SubItems(1).Text)
                ' The id box is cleared before Edit, so trader2 reappearing there must come from
                ' the selected row.
                lfrmNnf.txtUserId.Text = ""
                lfrmNnf.btnEdit.PerformClick()
                Assert.Equal({"trader2", "B22", "T22"}, {lfrmNnf.txtUserId.Text, lfrmNnf.txtBrokerId.Text, lfrmNnf.txtTraderID.Text})
            End Sub)
    End Sub

    ''' <summary>Admin Report shows its page; the exchange surveillance screen's Close closes it.</summary>
    <Fact>
    Public Sub AdminReportOpensItsPageAndSurveillanceCloses()
        InMainWindow(
            Sub(lfrmMain)
                Dim lfrmReport As frmReportsAdmin = Menu(Of frmReportsAdmin)(lfrmMain, "AdminReport")
                ' The report page's text must carry this session's login key, read from the
                ' connection parameters.
                Assert.Contains("LoginKey=" & modMDI.gobjUtilityConnParameters.LoginKeyValue, lfrmReport.ctlWebBrowser.Controls(0).Text)
                Dim lfrmSurveillance As frmExchangeAdminReportUSE = Menu(Of frmExchangeAdminReportUSE)(lfrmMain, "ZALVITROSurveillance")
                lfrmSurveillance.btnClose.PerformClick()
                Assert.True(lfrmSurveillance.IsDisposed)
            End Sub)
    End Sub

    ''' <summary>Status lists each exchange and market with its status; a click on the checked row's status opens the status picker in front of the list, and Update stores the status picked.</summary>
    <Fact>
    Public Sub StatusListsTheMarketsAndStoresAChange()
        InMainWindow(
            Sub(lfrmMain)
                Dim lfrmStatus As frmStatus = Menu(Of frmStatus)(lfrmMain, "Status")
                Dim lctlList As ListView = lfrmStatus.ctlInheritedList
                ' The row is looked up again on each call by exchange NSE and market VELROREN, so
                ' a list refreshed after Update still finds it. Column 3 holds the status.
                Dim lRow As Func(Of ListViewItem) = Function() lctlList.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "NSE" AndAlso i.SubItems(2).Text = "VELROREN")
                Assert.Equal(Constants.General.STATUS_OPEN, lRow().SubItems(3).Text)
                lRow().Checked = True
                ' The x position is the middle of column 3. Integer division binds tighter than
                ' the additions, so only column 3 is halved. For example, widths 40, 60, 80 and
                ' 100 give 40+60+80+50=230.
                Dim lintX As Integer = lctlList.Columns(0).Width + lctlList.Columns(1).Width + lctlList.Columns(2).Width + lctlList.Columns(3).Width \ 2
                ' OnMouseDown is protected on Control, so it is invoked by reflection. A left
                ' click at the row's vertical middle runs the list's own mouse-down handling, as a
                ' real click would.
                GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lctlList, {New MouseEventArgs(MouseButtons.Left, 1, lintX, lRow().Bounds.Top + lRow().Bounds.Height \ 2, 0)})
                Dim lctlPicker As ListBox = OrderEntryTests.Named(Of ListBox)(lfrmStatus, "lbxStatus")
                Assert.True(lctlPicker.Visible)
                ' GetChildAtPoint at a point inside the picker must return the picker itself. This
                ' proves the picker is drawn in front of the list, not behind it.
                Assert.Same(lctlPicker, lfrmStatus.GetChildAtPoint(lfrmStatus.PointToClient(lctlPicker.PointToScreen(New Point(5, 5)))))
                lctlPicker.SelectedItem = Constants.General.STATUS_CLOSE
                ' Picking a status updates the row's status column at once, before Update is
                ' pressed.
                Assert.Equal(Constants.General.STATUS_CLOSE, lRow().SubItems(3).Text)
                Assert.Contains("Status set to CLOSE", OrderEntryTests.Answered(Sub() lfrmStatus.btnEdit.PerformClick()))
                ' After Update the row must still show CLOSE, whatever the list reloads.
                Assert.Equal(Constants.General.STATUS_CLOSE, lRow().SubItems(3).Text)
            End Sub)
    End Sub

    ''' <summary>Status: a status picked for the checked row is stored when the user checks another row and answers Yes to the save prompt.</summary>
    <Fact>
    Public Sub StatusChangeIsSavedWhenYesIsAnsweredOnCheckingAnotherRow()
        InMainWindow(
            Sub(lfrmMain)
                Dim lfrmStatus As frmStatus = Menu(Of frmStatus)(lfrmMain, "Status")
                Dim lctlList As ListView = lfrmStatus.ctlInheritedList
                ' Any row outside VELROREN is used, so this row differs from the NSE VELROREN row
                ' the previous test sets to CLOSE.
                Dim lobjFirst As ListViewItem = lctlList.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(2).Text <> "VELROREN")
                ' The exchange and market joined form a key that still finds the row after the
                ' screen is reopened.
                Dim lstrKey As String = lobjFirst.SubItems(1).Text & lobjFirst.SubItems(2).Text
                ' lRow reads lfrmStatus each time it is called, so after the variable is
                ' reassigned below it searches the reopened screen.
                Dim lRow As Func(Of ListViewItem) = Function() lfrmStatus.ctlInheritedList.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text & i.SubItems(2).Text = lstrKey)
                lRow().Checked = True
                Dim lintX As Integer = lctlList.Columns(0).Width + lctlList.Columns(1).Width + lctlList.Columns(2).Width + lctlList.Columns(3).Width \ 2
                GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lctlList, {New MouseEventArgs(MouseButtons.Left, 1, lintX, lRow().Bounds.Top + lRow().Bounds.Height \ 2, 0)})
                OrderEntryTests.Named(Of ListBox)(lfrmStatus, "lbxStatus").SelectedItem = Constants.General.STATUS_PREOPEN
                Dim lstrMessage As String = Nothing
                ' Checking another row raises the save prompt. RunAnsweringDialog answers it Yes
                ' and stores the text shown in lstrMessage. WaitFor on a condition that is never
                ' true just lets 300 ms pass for the prompt to come and be answered.
                StartTests.RunAnsweringDialog(Function()
                                                  lctlList.Items.Cast(Of ListViewItem).First(Function(i) i IsNot lRow()).Checked = True
                                                  Return StartTests.WaitFor(Function() False, 300)
                                              End Function, lstrMessage, "Yes")
                Assert.Contains("Status set to PRE OPEN", lstrMessage)
                lfrmStatus.Close()
                ' Reopening the screen reloads the list, so PRE OPEN seen afterwards comes from
                ' what was stored, not from the edited row.
                lfrmStatus = Menu(Of frmStatus)(lfrmMain, "Status")
                Assert.Equal(Constants.General.STATUS_PREOPEN, lRow().SubItems(3).Text)
            End Sub)
    End Sub

    ''' <summary>Limits Summary shows a client's traded and outstanding values.</summary>
    <Fact>
    Public Sub LimitsSummaryShowsTheClientsTradesAndOrders()
        Dim lstrMessage As String = Nothing
        ' The orders are sent as emp1 here, before InMainWindow logs in as admin to view the
        ' summary for EMP001.
        Assert.True(StartTests.LoginAs("emp1", "emp123", lstrMessage), lstrMessage)
        Dim lstrNames() As String = {Constants.OrderBean.f_Exchange, Constants.OrderBean.f_Token, Constants.OrderBean.f_BuySellIndicator, Constants.OrderBean.f_Volume, Constants.OrderBean.f_Price}
        ' Two buys of token 11536 on exchange 2 are sent: 2 at 3400 and 1 at 3000.
        Assert.StartsWith("0|", Send(Constants.OrderConstants.URL_ADD_ORDER, lstrNames, {"2", "11536", "1", "2", "3400"}))
        Assert.StartsWith("0|", Send(Constants.OrderConstants.URL_ADD_ORDER, lstrNames, {"2", "11536", "1", "1", "3000"}))
        InMainWindow(
            Sub(lfrmMain)
                Dim lfrmSummary As frmLimitsSummary = Menu(Of frmLimitsSummary)(lfrmMain, "LimitsSummary")
                OrderEntryTests.Named(Of TextBox)(lfrmSummary.ctlBackOfficeId, "txtBackOfficeId").Text = "EMP001"
                OrderEntryTests.Answered(Sub() lfrmSummary.btnRefresh.PerformClick())
                ' The checks are lower bounds, so earlier data for the client can only raise the
                ' values. Traded buys must reach 2 × 3390.2 = 6780.4, and outstanding buys must
                ' reach 3000.
                Assert.True(CDec(lfrmSummary.lblBuyIntraDayTradesDisplay.Text) >= 2 * 3390.2D, lfrmSummary.lblBuyIntraDayTradesDisplay.Text)
                Assert.True(CDec(lfrmSummary.lblOutstandingIntradayBuyDisplay.Text) >= 3000D, lfrmSummary.lblOutstandingIntradayBuyDisplay.Text)
                ' The turnover total must equal the sum of the four shown values. For example,
                ' 6780.4 + 0 + 3000 + 0 = 9780.4.
                Assert.Equal(CDec(lfrmSummary.lblBuyIntraDayTradesDisplay.Text) + CDec(lfrmSummary.lblSellIntraDayTradesDisplay.Text) + CDec(lfrmSummary.lblOutstandingIntradayBuyDisplay.Text) + CDec(lfrmSummary.lblOutstandingIntradaySellDisplay.Text),
                             CDec(lfrmSummary.lblIntradayTurnOverTotalDisplay.Text))
            End Sub)
    End Sub

    ''' <summary>Employee > Limit Summary: after Tools > Download > Client Master the back office id box finds the employee's clients as they are typed.</summary>
    <Fact>
    Public Sub EmployeeLimitSummaryFindsTheDownloadedClients()
        AfterClientMasterDownload("emp1", "emp123",
            Sub(lfrmMain, lstrMessage)
                Dim lfrmSummary As frmLimitsSummary = Menu(Of frmLimitsSummary)(lfrmMain, "EmployeeLimitSummary")
                Dim lcboIds As ComboBox = OrderEntryTests.Named(Of ComboBox)(lfrmSummary.ctlBackOfficeId, "cboBackOfficeId")
                Assert.True(lcboIds.Visible AndAlso lcboIds.Enabled)
                lcboIds.Text = "TRADER2"
                ' The search is called directly after the text is set. It must narrow the list to
                ' the single match, shown as id and name.
                lfrmSummary.ctlBackOfficeId.SearchUser()
                Assert.Equal({"TRADER2 - SECOND TRADER"}, lcboIds.Items.Cast(Of Object).Select(Function(u) u.ToString).ToArray)
            End Sub)
    End Sub

    ''' <summary>Employee Users: two users picked and "&lt; Add" moves both to the users to be added.</summary>
    <Fact>
    Public Sub EmployeeUsersAddMovesEachPickedUser()
        InMainWindow(
            Sub(lfrmMain)
                Dim lfrmUsers As frmEmployeeUsers = Menu(Of frmEmployeeUsers)(lfrmMain, "EmployeeUsers")
                lfrmUsers.btnUserFind.PerformClick()
                lfrmUsers.lstUsers.SetSelected(0, True)
                lfrmUsers.lstUsers.SetSelected(1, True)
                ' The first two users are picked, and their login ids are kept to compare after
                ' the move.
                Dim lstrPicked As String() = lfrmUsers.lstUsers.Items.Cast(Of EmployeeItem).Take(2).Select(Function(u) u.LoginId).ToArray
                ' If turns a Nothing result, meaning no message box, into "", so this demands that
                ' Add shows no message at all.
                Assert.Equal("", If(OrderEntryTests.Answered(Sub() lfrmUsers.btnAdd.PerformClick()), ""))
                Assert.Equal(lstrPicked, lfrmUsers.lstrAddUser.Items.Cast(Of EmployeeItem).Select(Function(u) u.LoginId).ToArray)
                ' The moved users must also be gone from the list they came from.
                Assert.DoesNotContain(lfrmUsers.lstUsers.Items.Cast(Of EmployeeItem), Function(u) lstrPicked.Contains(u.LoginId))
            End Sub)
    End Sub

    ''' <summary>Add DMAT Account Number refuses an empty number and lists one added for a user.</summary>
    <Fact>
    Public Sub DmatAccountNumberIsRefusedEmptyAndListedWhenAdded()
        InMainWindow(
            Sub(lfrmMain)
                Dim lfrmDmat As frmAddDMatAccountNumber = Menu(Of frmAddDMatAccountNumber)(lfrmMain, "AddDMATAccountNumber")
                OrderEntryTests.Named(Of TextBox)(lfrmDmat.ctlBackOfficeIdControl, "txtBackOfficeId").Text = "CL0002"
                lfrmDmat.btnADD.PerformClick()
                ' With the account number still empty, the first click must be refused with a
                ' message.
                Assert.Contains("Please enter the DMAT account number", OrderEntryTests.Answered(Sub() lfrmDmat.btnAddAccountNo.PerformClick()))
                lfrmDmat.txtAccountNumber.Text = "1208160000099999"
                Assert.Contains("Successfully Added", OrderEntryTests.Answered(Sub() lfrmDmat.btnAddAccountNo.PerformClick()))
                ' Column 1 holds the account number and column 2 the back office id.
                Assert.Contains(lfrmDmat.lstListView.Items.Cast(Of ListViewItem), Function(i) i.SubItems(1).Text = "1208160000099999" AndAlso i.SubItems(2).Text = "CL0002")
            End Sub)
    End Sub

    ''' <summary>Profiles: a profile loaded again takes a new description.</summary>
    <Fact>
    Public Sub ProfileLoadedAgainTakesANewDescription()
        InMainWindow(
            Sub(lfrmMain)
                Dim lfrmProfile As frmProfile = Menu(Of frmProfile)(lfrmMain, "Profiles")
                lfrmProfile.btnAddProfile.PerformClick()
                lfrmProfile.txtPFName.Text = "Swing"
                lfrmProfile.txtPFDescription.Text = "Swing traders"
                ' The profile is saved first, then found again by name through the search.
                OrderEntryTests.Answered(Sub() lfrmProfile.btnSaveProfile.PerformClick())
                lfrmProfile.btnCancelProfile.PerformClick()
                lfrmProfile.txtProfileName.Text = "Swing"
                lfrmProfile.btnFindProfiles.PerformClick()
                ' Items(0) relies on the search by name returning Swing as its first row.
                lfrmProfile.lstProfiles.Items(0).Selected = True
                lfrmProfile.btnGetProfileDetails.PerformClick()
                Assert.True(lfrmProfile.txtPFName.Enabled AndAlso lfrmProfile.txtPFDescription.Enabled)
                lfrmProfile.txtPFDescription.Text = "Swing, two days"
                Assert.Contains("Profile Swing modified", OrderEntryTests.Answered(Sub() lfrmProfile.btnSaveProfile.PerformClick()))
                ' The description box is emptied before the details are loaded again, so the text
                ' seen afterwards must come from the stored profile.
                lfrmProfile.txtPFDescription.Text = ""
                lfrmProfile.btnGetProfileDetails.PerformClick()
                Assert.Equal("Swing, two days", lfrmProfile.txtPFDescription.Text)
            End Sub)
    End Sub

    ''' <summary>Download Reports > Branch adds a broker.</summary>
    <Fact>
    Public Sub BranchAddsABroker()
        InMainWindow(
            Sub(lfrmMain)
                Dim lfrmBroker As frmBroker = Menu(Of frmBroker)(lfrmMain, "Branch")
                lfrmBroker.txtBRNAME.Text = "North Branch"
                lfrmBroker.txtBRBrokerId.Text = "BR7"
                lfrmBroker.txtBRTraderId.Text = "TR7"
                lfrmBroker.txtBRBranchId.Text = "007"
                Assert.Contains("Successfully Added", OrderEntryTests.Answered(Sub() lfrmBroker.btnSave.PerformClick()))
                ' The branch is checked in the server's broker list reply, not on the form.
                Assert.Contains("North Branch", Send(Constants.Brokers.SERVLET_NAME_LIST_BROKERS, {}, {}))
            End Sub)
    End Sub

    ''' <summary>User Payout writes a payout file of its own; Payment Release offers the banks.</summary>
    <Fact>
    Public Sub UserPayoutWritesItsOwnFileAndPaymentReleaseOffersBanks()
        InMainWindow(
            Sub(lfrmMain)
                Dim lfrmPayout As frmDownloadUserPayoutTransaction = Menu(Of frmDownloadUserPayoutTransaction)(lfrmMain, "DownloadUserPayoutTransaction")
                OrderEntryTests.Named(Of TextBox)(lfrmPayout.ctlBackOffice, "txtBackOfficeId").Text = "CL0001"
                OrderEntryTests.Answered(Sub() lfrmPayout.btnDownload.PerformClick())
                ' The file name starts with the back office id, and the wildcard covers the rest
                ' of the name.
                Assert.NotEmpty(Directory.GetFiles(Path.Combine(Application.StartupPath, "Downloads"), "UserPayout_CL0001_*.txt"))
                Dim lfrmRelease As frmDownloadPaymentRelease = Menu(Of frmDownloadPaymentRelease)(lfrmMain, "DownloadPaymentRelease")
                Assert.Contains("ICICI BANK", lfrmRelease.cboBank.Items.Cast(Of Object).Select(Function(b) b.ToString))
            End Sub)
    End Sub

    ''' <summary>Deposit Transactions writes a file of the users' deposits.</summary>
    <Fact>
    Public Sub DepositTransactionsWritesTheUsersDeposits()
        InMainWindow(
            Sub(lfrmMain)
                ' The deposit is sent multiplied by AMOUNT_FACTOR. Because the file is expected to
                ' show 5000.00, the download must divide the factor back out.
                Send(Constants.UserDepositBean.SERVLET_NAME_USERDEPOSIT_EDIT, {"UDDepositLevel0", "UDDeposit0", "USLoginId", "USBackOfficeId"}, {"0", CStr(5000 * Constants.General.AMOUNT_FACTOR), "emp1", "EMP001"})
                Dim lfrmDeposits As frmDownloadDepositTransaction = Menu(Of frmDownloadDepositTransaction)(lfrmMain, "DownloadDepositTransactions")
                ' Both date pickers are unchecked, so neither date bounds what is downloaded.
                lfrmDeposits.dtpStartDateTime.Checked = False
                lfrmDeposits.dtpEndDateTime.Checked = False
                Assert.Contains("Download Complete", OrderEntryTests.Answered(Sub() lfrmDeposits.btnDownload.PerformClick()))
                ' Single fails if more than one DepositTransactions file exists in Downloads.
                Dim lstrFile As String = Directory.GetFiles(Path.Combine(Application.StartupPath, "Downloads"), "DepositTransactions_*.csv").Single
                Assert.Contains("emp1,EMP001,5000.00,admin", File.ReadAllLines(lstrFile))
            End Sub)
    End Sub

    ''' <summary>Bank Transactions writes the client's bank transactions (its deposit and a payout) with its bank account.</summary>
    <Fact>
    Public Sub BankTransactionsWritesTheClientsDepositAndPayout()
        Dim lstrMessage As String = Nothing
        Assert.True(StartTests.LoginAs("emp1", "emp123", lstrMessage), lstrMessage)
        ' As emp1, a deposit is set and a payout of 1500 requested. These give the deposit and
        ' payout lines the bank file must list.
        Assert.StartsWith("0|", Send(Constants.UserDepositBean.SERVLET_NAME_USERDEPOSIT_EDIT, {"UDDepositLevel0", "UDDeposit0", "USLoginId", "USBackOfficeId"}, {"0", CStr(1000000 * Constants.General.AMOUNT_FACTOR), "emp1", "EMP001"}))
        Assert.StartsWith("0|", Send(Constants.UserConstants.URL_TRANSFER_USER_DEPOSIT, {Constants.UserConstants.PARAMTRANSACTIONTYPE, Constants.UserConstants.PARAMUSERDEPOSITTRANSFERAMOUNT}, {"PAYOUT", "1500"}))
        InMainWindow(
            Sub(lfrmMain)
                ' Bank id 2 is the account whose bank name, HDFC BANK, the payout line is checked
                ' for.
                Send(Constants.UserBankBean.URL_EDIT_BANK, {"UBBnkId", "USBackOfficeId", "UBBankAccountNumber"}, {"2", "EMP001", "50100012345"})
                Dim lfrmBank As frmDownloadBankTransaction = Menu(Of frmDownloadBankTransaction)(lfrmMain, "DownloadBankTransaction")
                OrderEntryTests.Named(Of TextBox)(lfrmBank.ctlBackOffice, "txtBackOfficeId").Text = "EMP001"
                lfrmBank.dtpStartDateTime.Checked = False
                lfrmBank.dtpEndDateTime.Checked = False
                Assert.Contains("Download Complete", OrderEntryTests.Answered(Sub() lfrmBank.btnDownload.PerformClick()))
                Dim lstrToday As String = Date.Today.ToString("ddMMyyyy")
                ' The file name carries today's date twice in ddMMyyyy form, as start and end,
                ' with an underscore before .txt.
                Dim lstrLines() As String = File.ReadAllLines(Path.Combine(Application.StartupPath, "Downloads", "BankTransaction_EMP001_" & lstrToday & "_" & lstrToday & "_.txt"))
                ' The payout line reads: back office id, login, type, amount with two decimals,
                ' bank name, then account number.
                Assert.Contains(lstrLines, Function(l) l.StartsWith("EMP001,emp1,Payout,1500.00,HDFC BANK,50100012345,"))
                Assert.Contains(lstrLines, Function(l) l.StartsWith("EMP001,emp1,Deposit,"))
            End Sub)
    End Sub

    ''' <summary>DP Release writes the delivery sales of the users with an account at the participant picked.</summary>
    <Fact>
    Public Sub DpReleaseWritesTheDeliverySalesAtTheParticipant()
        Dim lstrMessage As String = Nothing
        Assert.True(StartTests.LoginAs("emp1", "emp123", lstrMessage), lstrMessage)
        ' A sale of 5 of token 2885 on exchange 2, converted to delivery below, is the delivery
        ' sale the release file must list.
        Assert.StartsWith("0|", Send(Constants.OrderConstants.URL_ADD_ORDER, {Constants.OrderBean.f_Exchange, Constants.OrderBean.f_Token, Constants.OrderBean.f_BuySellIndicator, Constants.OrderBean.f_Volume, Constants.OrderBean.f_Price}, {"2", "2885", "2", "5", "2400"}))
        Assert.StartsWith("0|", Send("PositionConversion", {"TRExchange", "TRToken", Constants.TradeBean.TRADETODELIVERY, "TRVolume"}, {"2", "2885", "Y", "5"}))
        InMainWindow(
            Sub(lfrmMain)
                ' The DP account links EMP001 to an account number, which the file line is checked
                ' for next to the id.
                Send(Constants.UserDPBean.URL_EDIT_DP, {"UDPDpId", "USBackOfficeId", "UDPDPAccountNumber", "UDPDPSystem"}, {"1", "EMP001", "1208160000077777", "1"})
                Dim lfrmRelease As frmDownloadDPRelease = Menu(Of frmDownloadDPRelease)(lfrmMain, "DownloadDPRelease")
                lfrmRelease.cboDP.SelectedIndex = 0
                lfrmRelease.cboBank.SelectedItem = lfrmRelease.cboBank.Items.Cast(Of Object).Single(Function(b) b.ToString = "Central DP")
                lfrmRelease.dtpDateTime.Checked = True
                Assert.Contains("Download Complete", OrderEntryTests.Answered(Sub() lfrmRelease.btnDownload.PerformClick()))
                ' This name uses today's date as yyyyMMdd, unlike the bank file's ddMMyyyy.
                Dim lstrFile As String = Path.Combine(Application.StartupPath, "Downloads", "DPRelease_1_" & Date.Today.ToString("yyyyMMdd") & ".csv")
                ' The line must show RELIANCE for token 2885, with the quantity 5 that was sold.
                Assert.Contains(File.ReadAllLines(lstrFile), Function(l) l.StartsWith("EMP001,1208160000077777,RELIANCE,5,"))
            End Sub)
    End Sub

    ''' <summary>View Client Masters lists the users the client master download (Tools > Download > Client Master) wrote.</summary>
    <Fact>
    Public Sub ClientMastersListsTheDownloadedUsers()
        AfterClientMasterDownload("admin", "admin123",
            Sub(lfrmMain, lstrMessage)
                Assert.Contains("Users Successfully Downloaded", lstrMessage)
                Dim lfrmMasters As frmClientMasters = Menu(Of frmClientMasters)(lfrmMain, "ViewClientMasters")
                lfrmMasters.btnListAll.PerformClick()
                ' The user count is read from the download message with the regex and must equal
                ' the list's item count. For example, "12 Users Successfully Downloaded" expects
                ' 12 rows.
                Assert.Equal(CInt(Text.RegularExpressions.Regex.Match(lstrMessage, "(\d+) Users Successfully").Groups(1).Value), lfrmMasters.ctlInheritedList.GetItemCount)
                lfrmMasters.txtLoginID.Text = "TRADER2"
                lfrmMasters.btnSearch.PerformClick()
                ' A search for TRADER2 must narrow the list to exactly one row.
                Assert.Equal(1, lfrmMasters.ctlInheritedList.GetItemCount)
            End Sub)
    End Sub

End Class
