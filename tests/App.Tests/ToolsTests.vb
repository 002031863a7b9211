Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>The login's Forgot Password and the Tools menu's jobs against the trading-server stand-in.</summary>
<Collection("TradingServer")>
Public Class ToolsTests

    ''' <summary>Starts a session of the user with the main window shown; the caller closes it with StartTests.CloseMainWindow.</summary>
    Friend Shared Function StartMainWindow(ByVal pstrLoginId As String, ByVal pstrPassword As String) As frmMDI
        Dim lstrMessage As String = Nothing
        Assert.True(StartTests.LoginAs(pstrLoginId, pstrPassword, lstrMessage), lstrMessage)
        modMDI.gfrmMDIMain = New frmMDI
        StartTests.StartMainWindow(modMDI.gfrmMDIMain, lstrMessage)
        Return modMDI.gfrmMDIMain
    End Function

    ''' <summary>Runs pAction while a timer presses Save in the file dialogs it opens and answers its message boxes; returns their texts.</summary>
    Friend Shared Function RunSavingFiles(ByVal pAction As System.Action) As String
        Dim lstrText As String = Nothing
        Dim lobjTimer As New Timer() With {.Interval = 150}
        AddHandler lobjTimer.Tick, Sub()
                                       For Each lfrmOpen As Form In Application.OpenForms
                                           If Not lfrmOpen.Visible OrElse lfrmOpen.GetType.Assembly IsNot GetType(Form).Assembly Then Continue For
                                           Dim lbtnSave As Button = AdminTests.AllControls(lfrmOpen).OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Save")
                                           If lbtnSave IsNot Nothing Then lbtnSave.PerformClick() : Return
                                       Next
                                   End Sub
        lobjTimer.Start()
        Try
            StartTests.RunAnsweringDialog(Function()
                                              pAction()
                                              Return True
                                          End Function, lstrText)
        Finally
            lobjTimer.Dispose()
        End Try
        Return lstrText
    End Function

    ''' <summary>
    ''' The login's Forgot Password? link with the id typed: submits the recovery form and returns the
    ''' message shown and whether the form closed itself (it stays open for another try after a refusal).
    ''' </summary>
    Private Shared Function ForgotPassword(ByVal pstrLoginId As String, ByRef pblnClosed As Boolean) As String
        Dim lstrMessage As String = Nothing
        Dim lblnClosed As Boolean
        Using lfrmLogin As New frmLogin
            lfrmLogin.Show()
            lfrmLogin.txtLoginId.Text = pstrLoginId
            Dim lblnSubmitted As Boolean
            Dim lobjTimer As New Timer() With {.Interval = 150}
            AddHandler lobjTimer.Tick, Sub()
                                           Dim lfrmRecover As frmRecoverpwd = Application.OpenForms.OfType(Of frmRecoverpwd).FirstOrDefault(Function(f) f.Visible)
                                           If lfrmRecover Is Nothing OrElse lblnSubmitted Then Return
                                           lblnSubmitted = True
                                           lfrmRecover.btnSubmit.PerformClick()
                                           lblnClosed = Not lfrmRecover.Visible
                                           If Not lblnClosed Then lfrmRecover.Close()
                                       End Sub
            lobjTimer.Start()
            Try
                StartTests.RunAnsweringDialog(Function()
                                                  Dim lobjLink As LinkLabel = lfrmLogin.lnkForgotPassword
                                                  GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjLink, {New LinkLabelLinkClickedEventArgs(lobjLink.Links(0))})
                                                  Return True
                                              End Function, lstrMessage)
            Finally
                lobjTimer.Dispose()
            End Try
        End Using
        pblnClosed = lblnClosed
        Return lstrMessage
    End Function

    ''' <summary>Forgot Password? tells a known login id where its password went and closes; an unknown id is refused and the form stays.</summary>
    <Fact>
    Public Sub ForgotPasswordAnswersAKnownIdAndRefusesAnUnknownOne()
        Dim lblnClosed As Boolean
        Dim lstrMessage As String = ForgotPassword("trader1", lblnClosed)
        Assert.Contains("password of trader1 has been sent", lstrMessage)
        Assert.True(lblnClosed)
        lstrMessage = ForgotPassword("nosuchuser", lblnClosed)
        Assert.Contains("Login id nosuchuser does not exist", lstrMessage)
        Assert.False(lblnClosed)
    End Sub

    ''' <summary>
    ''' Tools > Download > Orders and Trades write the files of the user's orders and trades of the
    ''' exchange and market chosen into the Downloads folder the save dialog opens on.
    ''' </summary>
    <Fact>
    Public Sub DownloadOrdersAndTradesWriteTheUsersFiles()
        Dim lfrmMain As frmMDI = StartMainWindow("trader1", "trade123")
        Dim lstrFolder As String = Path.Combine(Application.StartupPath, "Downloads")
        Try
            Dim lstrNames() As String = {Constants.OrderBean.f_Exchange, Constants.OrderBean.f_Token, Constants.OrderBean.f_BuySellIndicator, Constants.OrderBean.f_Volume, Constants.OrderBean.f_Price, Nothing, Nothing}
            Dim lobjPlaced As New RecordSplitter.RecordHelper(modMDI.GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, lstrNames, {"2", "22", "1", "7", "1800", Nothing, Nothing}, False, Nothing, False, ""))
            Assert.True(lobjPlaced.getField(0, 0) = "0", lobjPlaced.getField(0, 1))
            Dim lstrOrderNo As String = lobjPlaced.getField(0, 1).Split(" "c).Last

            For Each lstrItem As String In {"DownloadOrders", "DownloadTrades"}
                lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, lstrItem).PerformClick()
                Dim lfrmDownload As Form = Application.OpenForms.Cast(Of Form).Last(Function(f) f.Visible AndAlso f.Name = If(lstrItem = "DownloadOrders", "frmDownloadOrders", "frmDownloadTrades"))
                Dim lstrMessage As String = RunSavingFiles(Sub() AdminTests.AllControls(lfrmDownload).OfType(Of Button).First(Function(b) b.Name = "btnDownload").PerformClick())
                Dim lstrFile As String = Path.Combine(lstrFolder, If(lstrItem = "DownloadOrders", "Orders", "Trades") & "_CL0001_" & Date.Now.ToString("yyyyMMdd") & ".csv")
                Assert.True(File.Exists(lstrFile), lstrMessage)
                Assert.Contains(File.ReadAllLines(lstrFile), Function(l) l.Contains(lstrOrderNo) AndAlso l.Contains("ACC") AndAlso l.Contains(",7,"))
                File.Delete(lstrFile)
                lfrmDownload.Close()
            Next
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

    ''' <summary>Tools > Download > Client Master writes the users the server lists into the user's Users.txt (with its Schema.ini), which the back office id pickers read.</summary>
    <Fact>
    Public Sub ClientMasterDownloadWritesTheUsersFile()
        StartTests.InMainWindow("admin", "admin123",
            Sub(lfrmMain)
                Dim lstrFolder As String = Path.Combine(Application.StartupPath, CStr(modMDI.gobjUtilityLoginDetails.UserId))
                If File.Exists(Path.Combine(lstrFolder, "Users.txt")) Then File.Delete(Path.Combine(lstrFolder, "Users.txt"))
                lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "DownloadClientMasters").PerformClick()
                Dim lfrmDownload As frmDownloadClientMaster = Application.OpenForms.OfType(Of frmDownloadClientMaster).Single()
                Dim lstrMessage As String = Nothing
                StartTests.RunAnsweringDialog(Function()
                                                  lfrmDownload.btnFetch.PerformClick()
                                                  Return StartTests.WaitFor(Function() lfrmDownload.IsDisposed, 15000)
                                              End Function, lstrMessage)
                Assert.Matches("[1-9][0-9]* Users Successfully Downloaded", lstrMessage)
                Assert.Contains("2,FIRST,TRADER,TRADER1,CL0001,1,1", File.ReadAllText(Path.Combine(lstrFolder, "Users.txt")))
                Assert.Contains("Col4=USLOGINID", File.ReadAllText(Path.Combine(lstrFolder, "Schema.ini")))
            End Sub)
    End Sub

    ''' <summary>The default exchange chosen under Tools > Default Exchange is saved with the session and ticked when the next one starts.</summary>
    <Fact>
    Public Sub SavedDefaultExchangeIsTickedAtStart()
        ' The first session makes the user's settings store (a fresh program folder has none until then) and leaves NSE.
        Dim lobjTicked As New List(Of String)
        For Each lstrExchange As String In {Constants.General.EX_NSE, Constants.General.EX_ZALVITRO, Constants.General.EX_NSE}
            Dim lfrmMain As frmMDI = StartMainWindow("trader1", "trade123")
            Try
                Dim lobjItems As List(Of MenuItem) = lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "DefaultExchange").MenuItems.Cast(Of MenuItem).ToList
                lobjTicked.Add(lobjItems.Single(Function(m) m.Checked).Text)
                lobjItems.Single(Function(m) m.Text = lstrExchange).PerformClick()
            Finally
                StartTests.CloseMainWindow(lfrmMain)
            End Try
        Next
        Assert.Equal({Constants.General.EX_NSE, Constants.General.EX_ZALVITRO}, lobjTicked.Skip(1))
    End Sub

    ''' <summary>File > OFS places a bid on an equity in its exchange's offer for sale; a symbol the masters don't hold is refused.</summary>
    <Fact>
    Public Sub OfsBidIsPlacedInTheOfferForSaleMarket()
        StartTests.InMainWindow("trader1", "trade123",
            Sub(lfrmMain)
                modMDI.gstrTransactionPwd = "trade123"
                lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "OFS").PerformClick()
                Dim lfrmOFS As frmOFS = Application.OpenForms.OfType(Of frmOFS).Single()
                lfrmOFS.cboExchange.Text = Constants.General.EX_NSE
                lfrmOFS.txtQuantity.Text = "10"
                lfrmOFS.txtPrice.Text = "1795"
                Dim lstrMessage As String = Nothing
                For Each lstrSymbol As String In {"ACX", "ACC"}
                    lfrmOFS.txtSymbol.Text = lstrSymbol
                    StartTests.RunAnsweringDialog(Function()
                                                      lfrmOFS.btnPlaceBid.PerformClick()
                                                      Return True
                                                  End Function, lstrMessage)
                    If lstrSymbol = "ACX" Then Assert.Contains("Not a valid Security.", lstrMessage)
                Next
                Assert.DoesNotContain("Symbol not found", lstrMessage)
                Dim lstrNames() As String = {Constants.SearchConstants.PARAMUSERID, Constants.OrderConstants.PARAMORDERSOURCE, Constants.OrderConstants.PARAMORDERMARKET, Nothing, Nothing}
                Assert.True(StartTests.WaitFor(Function() modMDI.GetDataFromServer("DownloadOrderFile", lstrNames, {"", Constants.General.EX_NSE_VALUE, Constants.General.SELRANEX_OFS_VALUE, Nothing, Nothing}, False, Nothing, False, "").Contains(",NSE,OFS,9022,ACC,EQ,,,0,,BUY,10,1795.00,"), 10000), lstrMessage)
                lfrmOFS.Close()
            End Sub)
    End Sub

    ''' <summary>Help > Socket Messages lists the messages the broadcast socket brought, each of them (the first too), under their codes' names and columns (the shipped code and column files).</summary>
    <Fact>
    Public Sub SocketMessagesListUnderTheirCodesNames()
        StartTests.InMainWindow("trader1", "trade123",
            Sub(lfrmMain)
                Assert.True(StartTests.WaitFor(Function() SocketConnection.SocketMessagesCollection.ReadArrivedMessages().ContainsKey(74) AndAlso CInt(SocketConnection.SocketMessagesCollection.ReadArrivedMessages()(74)) > 1, 15000))
                lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "SocketMessages").PerformClick()
                Dim lfrmMessages As frmSocketMessages = Application.OpenForms.OfType(Of frmSocketMessages).Single()
                Dim lintArrived As Integer = CInt(SocketConnection.SocketMessagesCollection.ReadArrivedMessages()(74))
                lfrmMessages.btnGetKeys.PerformClick()
                Dim lobjTime As TabPage = AdminTests.AllControls(lfrmMessages.pnlTabs).OfType(Of TabPage).Single(Function(p) p.Name = "tpg74")
                Assert.Equal("Time", lobjTime.Text)
                Dim lobjList As ListView = lobjTime.Controls.OfType(Of ListView).Single()
                Assert.Equal({"Message Code", "Time", "Source", "Market"}, lobjList.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text))
                Assert.InRange(lobjList.Items.Count, lintArrived, lintArrived + 2)
                lfrmMessages.Close()
            End Sub)
    End Sub

    ''' <summary>The tool tip the control's hover shows (the ToolTip among its MouseEnter handlers), or Nothing.</summary>
    Private Shared Function TipOf(ByVal pobjControl As Control) As ToolTip
        Dim lobjEvents As ComponentModel.EventHandlerList = CType(GetType(ComponentModel.Component).GetProperty("Events", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(pobjControl), ComponentModel.EventHandlerList)
        For Each lobjKey As FieldInfo In GetType(Control).GetFields(BindingFlags.Static Or BindingFlags.NonPublic).Where(Function(f) f.Name.Contains("MouseEnter"))
            Dim lobjHandler As [Delegate] = lobjEvents(lobjKey.GetValue(Nothing))
            If lobjHandler IsNot Nothing Then Return lobjHandler.GetInvocationList.Select(Function(d) d.Target).OfType(Of ToolTip).FirstOrDefault
        Next
        Return Nothing
    End Function

    ''' <summary>Balloon tool tips: the login screen's fields show the tips the shipped database holds for them, also while their window isn't the active one.</summary>
    <Fact>
    Public Sub LoginFieldsShowTheShippedToolTips()
        ' The database beside the program (the runner's folder here), read as cmpForm reads it.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "BalloonToolTipDatabase.db"), Path.Combine(Application.StartupPath, "BalloonToolTipDatabase.db"), True)
        GUI.cmpForm.gobjToolTipController = New MyToolTip.MyToolTipController("BalloonToolTipDatabase", "BalloonToolTip")
        Using lfrmLogin As New frmLogin
            lfrmLogin.Show()
            Dim lobjTip As ToolTip = TipOf(lfrmLogin.txtLoginId)
            Assert.Equal("The login id your broker gave you", lobjTip.GetToolTip(lfrmLogin.txtLoginId))
            Assert.Equal("Login Id", lobjTip.ToolTipTitle)
            Assert.True(lobjTip.ShowAlways)
            Assert.Null(TipOf(lfrmLogin.txt2FAFile))
        End Using
    End Sub

    ''' <summary>
    ''' Admin > Send Messages: with no user code the send is refused; sent to a user, the message is an admin
    ''' message, which the user finds under Open Admin Messages and not under Order / Trade Messages; another user's under neither.
    ''' </summary>
    <Fact>
    Public Sub AdminMessageReachesTheUsersAdminMessages()
        Dim lstrText As String = "Margin call " & Guid.NewGuid.ToString("N").Substring(0, 6), lstrOther As String = "To trader2 " & Guid.NewGuid.ToString("N").Substring(0, 6)
        StartTests.InMainWindow("admin", "admin123",
            Sub(lfrmMain)
                lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "SendMessages").PerformClick()
                Dim lfrmSend As frmAdminMessages = Application.OpenForms.OfType(Of frmAdminMessages).Single()
                lfrmSend.cmbSelect.Text = "User"
                lfrmSend.txtMessage.Text = lstrText
                Dim lstrMessage As String = Nothing
                StartTests.RunAnsweringDialog(Function()
                                                  lfrmSend.btnSend.PerformClick()
                                                  Return StartTests.WaitFor(Function() Application.OpenForms.Cast(Of Form).Any(Function(f) f.GetType.Name = "frmMyMessage"), 10000) AndAlso StartTests.WaitFor(Function() False, 500)
                                              End Function, lstrMessage)
                Assert.Contains("Please select the user", lstrMessage)
                lfrmSend.txtClientId.Text = "trader1"
                lfrmSend.btnSend.PerformClick()
                Assert.True(StartTests.WaitFor(Function() lfrmSend.lstMessages.Text.Contains(lstrText), 10000))
                lfrmSend.Close()
                ' Another user's message, as Send Messages sends it (an admin message, type 3).
                Assert.StartsWith("0|", modMDI.GetDataFromServer(Constants.AlertsConstants.URL_ADD_USER_ALERT_MESSAGE, {Constants.UserAlertMessageBean.f_UserName, Constants.UserAlertMessageBean.f_Message, Constants.UserAlertMessageBean.f_MessageType, "TOGROUP", Nothing, Nothing},
                                                                 {"trader2", lstrOther, "3", "N", Nothing, Nothing}, False, Nothing, False, ""))
            End Sub)
        StartTests.InMainWindow("trader1", "trade123",
            Sub(lfrmMain)
                For Each lstrItem As String In {"AllOrdersandTradeMessages", "OpenAdminMessages"}
                    lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, lstrItem).PerformClick()
                    Dim lfrmList As frmUserAlertMessages = Application.OpenForms.OfType(Of frmUserAlertMessages).Last()
                    lfrmList.btnGetMessages.PerformClick()
                    Dim lobjRows As List(Of String) = BooksTests.ListedRows("frmUserAlertMessages", lstrText)
                    Assert.Equal(lstrItem = "OpenAdminMessages", lobjRows.Exists(Function(r) r.Contains(lstrText)))
                    Assert.DoesNotContain(lobjRows, Function(r) r.Contains(lstrOther))
                    ' The generic store's list ends with its last row: no blank record shows as a row (Order / Trade Messages lists none).
                    Assert.DoesNotContain(lobjRows, Function(r) r.Replace("|", "").Trim = "")
                    lfrmList.Close()
                Next
            End Sub)
    End Sub

    ''' <summary>
    ''' Open Admin Messages' Re-Call: of two admin messages sent to trader1, the one picked is recalled ("Successfully ReCalled")
    ''' and leaves the list the screen reloads; the other stays.
    ''' </summary>
    <Fact>
    Public Sub AdminMessageRecalledLeavesTheList()
        Dim lstrKept As String = "Kept " & Guid.NewGuid.ToString("N").Substring(0, 6), lstrRecalled As String = "Recalled " & Guid.NewGuid.ToString("N").Substring(0, 6)
        StartTests.InMainWindow("admin", "admin123",
            Sub(lfrmMain)
                ' As Send Messages sends them (an admin message, type 3).
                For Each lstrText As String In {lstrKept, lstrRecalled}
                    Assert.StartsWith("0|", modMDI.GetDataFromServer(Constants.AlertsConstants.URL_ADD_USER_ALERT_MESSAGE, {Constants.UserAlertMessageBean.f_UserName, Constants.UserAlertMessageBean.f_Message, Constants.UserAlertMessageBean.f_MessageType, "TOGROUP", Nothing, Nothing},
                                                                     {"trader1", lstrText, "3", "N", Nothing, Nothing}, False, Nothing, False, ""))
                Next
                lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "OpenAdminMessages").PerformClick()
                Dim lfrmList As frmUserAlertMessages = Application.OpenForms.OfType(Of frmUserAlertMessages).Last()
                lfrmList.ctlBackOffice.SetTxtBackOfficeId = "trader1"
                lfrmList.btnGetMessages.PerformClick()
                Dim lobjRows As List(Of String) = BooksTests.ListedRows("frmUserAlertMessages", lstrRecalled)
                lfrmList.ctlInheritedList.Items(lobjRows.FindIndex(Function(r) r.Contains(lstrRecalled))).Selected = True
                Dim lstrMessage As String = Nothing
                StartTests.RunAnsweringDialog(Function() ATSJobsTests.Click(lfrmList.btnReCallMsg), lstrMessage)
                Assert.Contains("Successfully ReCalled", lstrMessage)
                Assert.True(StartTests.WaitFor(Function() Not BooksTests.ListedRows("frmUserAlertMessages", lstrKept).Exists(Function(r) r.Contains(lstrRecalled)), 15000))
                lfrmList.Close()
            End Sub)
    End Sub

    ''' <summary>Send Messages' Print of a log of five lines on pages of three goes on from page to page: two pages, then no more.</summary>
    <Fact>
    Public Sub AdminMessagesPrintEndsAfterTheLastLine()
        Using lfrmSend As New frmAdminMessages, lobjPage As New Drawing.Bitmap(200, 200), lobjGraphics As Drawing.Graphics = Drawing.Graphics.FromImage(lobjPage)
            lfrmSend.lstMessages.Text = "1" & vbCrLf & "2" & vbCrLf & "3" & vbCrLf & "4" & vbCrLf & "5" & vbCrLf
            Dim lobjMargins As New Drawing.Rectangle(0, 0, 200, CInt(2.5 * lfrmSend.lstMessages.Font.GetHeight(lobjGraphics)))
            Dim lobjArgs As Drawing.Printing.PrintPageEventArgs, lintPages As Integer = 0
            Do
                lobjArgs = New Drawing.Printing.PrintPageEventArgs(lobjGraphics, lobjMargins, lobjMargins, Nothing)
                GetType(frmAdminMessages).GetMethod("mobjPrintDocument_PrintPage", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lfrmSend, {Nothing, lobjArgs})
                lintPages += 1
            Loop While lobjArgs.HasMorePages AndAlso lintPages < 10
            Assert.Equal(2, lintPages)
        End Using
    End Sub

    ''' <summary>Tools > LDB Summary lists each table of the session's local databases with its rows and the step that last ran on its database.</summary>
    <Fact>
    Public Sub LDBSummaryListsTheLocalTables()
        StartTests.InMainWindow("trader1", "trade123",
            Sub(lfrmMain)
                lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "LDBSummary").PerformClick()
                Dim lobjRows As List(Of String) = AdminTests.AllControls(modMDI.gobjFrmLDBSummary).OfType(Of ListView).Single().Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToList
                Assert.Contains(lobjRows, Function(r) r.StartsWith("Masters.Securities|") AndAlso Not r.StartsWith("Masters.Securities|0|") AndAlso (r.Contains("|Opened ") OrElse r.Contains("|Downloaded ")))
                modMDI.gobjFrmLDBSummary.Close()
            End Sub)
    End Sub

    ''' <summary>
    ''' Tools > Key Mapping > Add Mapping lists every action of the main window; a key pressed on an action's row maps
    ''' it (a key another action has is refused), and once the list closes the new key opens the action's screen.
    ''' </summary>
    <Fact>
    Public Sub AddMappingGivesAnActionANewKey()
        ' The Standard template beside the program (the runner's folder here); trader1 (user 2) starts from its keys.
        Dim lstrTemplate As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "KeyMap2.db")
        File.Copy(lstrTemplate, Path.Combine(Application.StartupPath, "KeyMap2.db"), True)
        Directory.CreateDirectory(Path.Combine(Application.StartupPath, "2"))
        File.Copy(lstrTemplate, Path.Combine(Application.StartupPath, "2", "KeyMap.db"), True)
        StartTests.InMainWindow("trader1", "trade123",
            Sub(lfrmMain)
                Dim lstrMessage As String = Nothing
                Dim lstrRow As String = Nothing
                Dim lobjKeyDown As MethodInfo = GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic)
                Dim lobjTimer As New Timer() With {.Interval = 200}
                AddHandler lobjTimer.Tick, Sub()
                                               Dim lfrmKeys As KeyMaps.frmListShortCutKeys = Application.OpenForms.OfType(Of KeyMaps.frmListShortCutKeys).FirstOrDefault(Function(f) f.Visible)
                                               If lfrmKeys Is Nothing OrElse lstrRow IsNot Nothing Then Return
                                               Dim lobjRow As ListViewItem = AdminTests.AllControls(lfrmKeys).OfType(Of ListView).Single().Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems.Count > 1 AndAlso i.SubItems(1).Text = "Market Watch")
                                               lobjRow.Selected = True
                                               lstrRow = ""
                                               For Each lenmKey As Keys In {Keys.F3, Keys.F4, Keys.Escape}
                                                   lstrRow = String.Join("|", lobjRow.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
                                                   lobjKeyDown.Invoke(lfrmKeys, {New KeyEventArgs(lenmKey)})
                                               Next
                                           End Sub
                lobjTimer.Start()
                Try
                    StartTests.RunAnsweringDialog(Function()
                                                      lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "OpenKeyMap").PerformClick()
                                                      Return True
                                                  End Function, lstrMessage)
                Finally
                    lobjTimer.Dispose()
                End Try
                Assert.Contains("F3 is already mapped to Order Book", lstrMessage)
                Assert.Equal("Main Window|Market Watch|F4", lstrRow)
                Assert.True(lfrmMain.CallKeyMappedFunction(New KeyEventArgs(Keys.F4)))
                Assert.NotNull(Array.Find(lfrmMain.MdiChildren, Function(f) TypeOf f Is frmListMarketWatch))
            End Sub)
    End Sub

    ''' <summary>Printing the messages log goes on past a blank line to the lines after it.</summary>
    <Fact>
    Public Sub PrintingMessagesGoesOnPastABlankLine()
        Using lfrmMessages As New frmClientMessages, lbmpPage As New Bitmap(400, 400), lgrPage As Graphics = Graphics.FromImage(lbmpPage)
            lfrmMessages.lstClientMessages.Text = "first" & vbLf & vbLf & "third"
            Dim lintHeight As Integer = CInt(lfrmMessages.lstClientMessages.Font.GetHeight(lgrPage) * 1.5)
            Dim lobjPage As New Printing.PrintPageEventArgs(lgrPage, New Rectangle(0, 0, 400, lintHeight), New Rectangle(0, 0, 400, 400), Nothing)
            GetType(frmClientMessages).GetMethod("mobjPrintDocument_PrintPage", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lfrmMessages, {Nothing, lobjPage})
            Assert.True(lobjPage.HasMorePages)
        End Using
    End Sub

End Class
