' Builds the main window's menu in code. Each item is created through AddItem, which routes its
' click through RunMenuAction, so every command stamps mdteLastActivity and has its exceptions
' logged and shown instead of escaping. Most commands open a screen by form type name through
' OpenScreen or keep a single instance through ShowKept. The helpers cover commands that need
' more: choosing which screen's lists to export, feeding keys to the active market watch, swapping
' the one security or contract details screen, picking the index for the quarterly chart, and
' keeping the Default Exchange ticks in step. The masters download disconnects the local masters
' database for its duration and reconnects it in a Finally block.
Imports CommonDialog
Imports Constants.General
Imports Infrastructure

''' <summary>
''' The main window's menu: one item for each command of the program's ribbon (its *_Clicked
''' events name them; the item's Name is the event's name without "_Clicked"), each opening its
''' screen.
''' </summary>
Partial Public Class frmMDI

    ''' <summary>
    ''' Kept so the item's own click handler can flip its check mark; it starts checked when the
    ''' menu is built.
    ''' </summary>
    Private mmnuWindowsMDIChild As MenuItem
    ''' <summary>
    ''' Holds the six Default Exchange items, so SetDefaultExchange can tick one and untick the
    ''' rest.
    ''' </summary>
    Private mobjDefaultExchangeItems As New List(Of MenuItem)

    ''' <summary>Adds an item under pmnuParent; pAction runs when it is clicked (errors are logged and shown).</summary>
    Private Function AddItem(ByVal pmnuParent As Menu, ByVal pstrName As String, ByVal pstrText As String, Optional ByVal pAction As System.Action = Nothing) As MenuItem
        ' The text may hold an & accelerator, such as "E&xit"; FindMenuItem strips the & when
        ' matching text.
        Dim lmnuItem As New MenuItem(pstrText)
        lmnuItem.Name = pstrName
        ' Items built without an action are submenu parents or the "-" separator, so clicking them
        ' runs nothing.
        If pAction IsNot Nothing Then
            ' The lambda captures pstrText, so a failing command is logged under its menu text and
            ' shown with that text as the caption.
            AddHandler lmnuItem.Click, Sub(sender As Object, e As EventArgs) RunMenuAction(pstrText, pAction)
        End If
        pmnuParent.MenuItems.Add(lmnuItem)
        Return lmnuItem
    End Function

    ''' <summary>
    ''' Also used by frmMDI.Admin's UserPicked, so a user pick runs under the same logging and
    ''' message handling as a menu click.
    ''' </summary>
    Private Sub RunMenuAction(ByVal pstrText As String, ByVal pAction As System.Action)
        Try
            ' Stamped before the action runs, so the activity time moves on even when the command
            ' then fails.
            mdteLastActivity = Date.Now
            pAction()
        Catch ex As Exception
            ' The log gets the message and stack trace; the user sees only the message.
            Logger.WriteLog("Error in menu " & pstrText & " : " & ex.Message & " " & ex.StackTrace)
            MyMessage.Show(ex.Message, gstrMyTitle, pstrText, CustomDialogIcons.Exclamation)
        End Try
    End Sub

    ''' <summary>The item whose Name or text (without the accelerator) is pstrName, at any depth.</summary>
    Public Function FindMenuItem(ByVal pobjItems As Menu.MenuItemCollection, ByVal pstrName As String) As MenuItem
        ' Searches depth-first in menu order, and the first match wins. The name "GBOTContracts"
        ' occurs under File > Add Scrip / Contract and again under Admin > Masters, so a search
        ' for it returns the File one. The text "Margin Summary" returns the Admin item before the
        ' Employee item.
        For Each lmnuItem As MenuItem In pobjItems
            ' Both comparisons ignore case, and an item is tested before its children, so a parent
            ' that matches hides any child with the same name.
            If String.Equals(lmnuItem.Name, pstrName, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(lmnuItem.Text.Replace("&", ""), pstrName, StringComparison.OrdinalIgnoreCase) Then Return lmnuItem
            Dim lmnuFound As MenuItem = FindMenuItem(lmnuItem.MenuItems, pstrName)
            If lmnuFound IsNot Nothing Then Return lmnuFound
        Next
        Return Nothing
    End Function

    ''' <summary>The exchange clock: a small window of its own at the screen's top right, over this one.</summary>
    Public Sub ShowExchangeTime()
        ' Reuses the clock window until it is disposed; as an owned window it stays above the main
        ' window.
        If gfrmExchangeTime Is Nothing OrElse gfrmExchangeTime.IsDisposed Then gfrmExchangeTime = New frmExchangeTime With {.Owner = Me}
        gfrmExchangeTime.Show()
    End Sub

    ''' <summary>
    ''' Exports the screen in front to Excel or Word: its lists through the export part's dialog, a
    ''' market watch through its own Excel export. The pop-up screens (the books) float over the
    ''' main window's screens, so the one last activated (gstrActivePopupWin), else the latest one
    ''' showing a list, comes before the active screen. Lists the screen hides are left out.
    ''' </summary>
    Private Sub ExportActiveScreen()
        ' OwnedForms are reversed so that the most recently added owned screen is tried first.
        Dim lobjScreens As New List(Of Form)(Me.OwnedForms)
        lobjScreens.Reverse()
        ' The TypeOf test guards against a name with no Form behind it in gfrmPopupWinColl, since
        ' a missing entry is simply not added.
        If gstrActivePopupWin <> "" AndAlso TypeOf gfrmPopupWinColl(gstrActivePopupWin) Is Form Then lobjScreens.Insert(0, CType(gfrmPopupWinColl(gstrActivePopupWin), Form))
        ' The active MDI child goes last, so it is chosen only when no owned or pop-up screen
        ' shows a visible list.
        If Me.ActiveMdiChild IsNot Nothing Then lobjScreens.Add(Me.ActiveMdiChild)
        Dim lobjLists As New List(Of Control)
        ' The predicate refills lobjLists for each candidate it tests. Because Find stops at the
        ' first match, the list afterwards holds exactly the chosen screen's lists, so it must be
        ' read before any other search.
        Dim lfrmScreen As Form = lobjScreens.Find(Function(f)
                                                      lobjLists.Clear()
                                                      FindLists(f, lobjLists)
                                                      Return f.Visible AndAlso lobjLists.Count > 0
                                                  End Function)
        ' A market watch shows no list that FindLists recognises, so when it is the active child
        ' its own CSV export item is clicked instead.
        If lfrmScreen Is Nothing AndAlso Me.ActiveMdiChild IsNot Nothing AndAlso Me.ActiveMdiChild Is gfrmActiveMarketWatch Then
            gfrmActiveMarketWatch.mntExportAsCSVViewOnly.PerformClick()
            Return
        End If
        If lfrmScreen Is Nothing Then
            MyMessage.Show("Please open a screen with a list first.", gstrMyTitle, "Export To Excel", CustomDialogIcons.Information)
            Return
        End If
        ' The export dialog reads these type-level settings, so they are set before it is
        ' constructed.
        ExportData.frmExport.UserName = gobjUtilityLoginDetails.UserLoginId
        ExportData.frmExport.FormName = lfrmScreen.Text
        ExportData.frmExport.ListViewCtl1 = lobjLists(0)
        ' Only the first two lists found are exported. For example, with three visible lists,
        ' lists 0 and 1 go to the dialog and the third is ignored.
        ExportData.frmExport.ListViewCtl2 = If(lobjLists.Count > 1, lobjLists(1), Nothing)
        Using lfrmExport As New ExportData.frmExport
            lfrmExport.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Recurses through containers but does not descend into a recognised list control. A list
    ''' inside a hidden container reports Visible as False, so it is also left out.
    ''' </summary>
    Private Sub FindLists(ByVal pobjParent As Control, ByVal pobjLists As List(Of Control))
        For Each lobjControl As Control In pobjParent.Controls
            If TypeOf lobjControl Is InheritedList.InheritedList OrElse TypeOf lobjControl Is InheritedList.InheritedVirtualListfast Then
                If lobjControl.Visible Then pobjLists.Add(lobjControl)
            Else
                FindLists(lobjControl, pobjLists)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The same text serves as the message subject and the dialog caption.
    ''' </summary>
    Private Sub ShowNotAvailable(ByVal pstrText As String)
        MyMessage.Show(pstrText & " is not available in this installation.", gstrMyTitle, pstrText, CustomDialogIcons.Information)
    End Sub

    ''' <summary>Hands a key to the active market watch: F4 to its key handler (the add bar), Delete to its DeleteScrip.</summary>
    Private Sub SendKeyToMarketWatch(ByVal penmKey As Keys)
        ' Every Add and Delete item depends on an open market watch; without one, only a notice is
        ' shown.
        If gfrmActiveMarketWatch Is Nothing OrElse gfrmActiveMarketWatch.IsDisposed Then
            MyMessage.Show("Please open a Market Watch first.", gstrMyTitle, "Market Watch", CustomDialogIcons.Information)
            Return
        End If
        ' Brings the watch to the front before the key is handled.
        gfrmActiveMarketWatch.Activate()
        ' The key handler is called directly with a built KeyEventArgs. All eight Add Scrip /
        ' Contract items send the same F4, so the item chosen does not tell the watch which
        ' exchange to use.
        If penmKey = Keys.Delete Then gfrmActiveMarketWatch.DeleteScrip() Else gfrmActiveMarketWatch.frmMultiLegMW_KeyDown(gfrmActiveMarketWatch, New KeyEventArgs(penmKey))
    End Sub

    ''' <summary>
    ''' A security or contract screen of the Search part, kept in gfrmDetailsSecurityContract as the market
    ''' watch keeps its detail windows: the open one when it is of the type, else a new one (the security
    ''' screen owned by this window, a contract screen as a child).
    ''' </summary>
    Private Sub ShowDetailsScreen(ByVal pobjType As Type)
        ' One slot serves every details type. For example, with Security Details open, Contract
        ' Details closes the security screen and creates a new frmContract as an MDI child.
        If gfrmDetailsSecurityContract IsNot Nothing AndAlso Not gfrmDetailsSecurityContract.IsDisposed Then
            If gfrmDetailsSecurityContract.GetType Is pobjType Then
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Return
            End If
            gfrmDetailsSecurityContract.Close()
        End If
        ' Activator.CreateInstance needs a parameterless constructor, and the result must derive
        ' from GUI.cmpForm for the cast.
        gfrmDetailsSecurityContract = CType(Activator.CreateInstance(pobjType), GUI.cmpForm)
        ' Contract screens are always MDI children; the security screen is owned by this window
        ' only in MDI-child mode, and otherwise it is a free window.
        If pobjType IsNot GetType(Search.frmSecurity) Then
            gfrmDetailsSecurityContract.MdiParent = Me
        ElseIf gblnMDIChild Then
            gfrmDetailsSecurityContract.Owner = Me
        End If
        gfrmDetailsSecurityContract.Show()
    End Sub

    Private Sub OpenIndices()
        OpenIndiceFormByName("", gstrDefaultExchange)
    End Sub

    ''' <summary>Indices By Quarter charts the index selected on the indices board (its first row when none is), else the first of the masters' indices, as the board's double-click hands it on.</summary>
    Private Sub ShowIndicesByQuarter()
        Dim lobjIndice As Utilities.UtilitiesHelper.Indices = Nothing
        If gobjfrmIndices IsNot Nothing AndAlso Not gobjfrmIndices.IsDisposed Then
            ' Math.Max turns a CurRow of -1 (no selection) into row 0, so the board's first row is
            ' read.
            Dim lstrName As String = gobjfrmIndices.ctlIndices.GetCellData(Math.Max(gobjfrmIndices.ctlIndices.CurRow, 0), gobjfrmIndices.ctlIndices.GetColumnIndexFromName("Name"))
            ' Names are matched trimmed and upper-cased; a name not found, or an entry of another
            ' type, leaves lobjIndice as Nothing for the fallback.
            If lstrName IsNot Nothing Then lobjIndice = TryCast(gobjUtilityScript.gobjIndicesByName(lstrName.Trim.ToUpper), Utilities.UtilitiesHelper.Indices)
        End If
        ' Val orders ids numerically, so id "9" comes before id "10". With no indices at all,
        ' FirstOrDefault gives Nothing and the chart receives Nothing.
        If lobjIndice Is Nothing Then lobjIndice = gobjUtilityScript.gobjIndicesById.Values.OfType(Of Utilities.UtilitiesHelper.Indices).OrderBy(Function(i) Val(i.Id)).FirstOrDefault
        ' ShowKept returns the kept or new chart, and the index is set on it after it is shown.
        ShowKept(gobjfrmIndicesChart, Function() New frmIndicesChart).Indice = lobjIndice
    End Sub

    ''' <summary>
    ''' ZALVITRO Charts: the chart of the ZALVITRO scrip selected in the market watch, opened as the watch's own
    ''' chart item opens it (frmZALVITROCharts with the scrip's symbol and code, then its report).
    ''' </summary>
    Private Sub ShowZALVITROCharts()
        ' All three conditions must hold: the equity segment is current, a token above zero is
        ' selected, and the selected exchange is ZALVITRO.
        If gintCurrentSegment <> SELRANEX_EQUITY_VALUE OrElse glngCMToken <= 0 OrElse gstrCMExchange <> EX_ZALVITRO Then
            MyMessage.Show("Please select a ZALVITRO scrip in the Market Watch first.", gstrMyTitle, "ZALVITRO Charts", CustomDialogIcons.Information)
            Return
        End If
        Dim lobjSecurity As Utilities.SecurityBase = gobjUtilityScript.GetScript(EX_ZALVITRO_VALUE, glngCMToken, SELRANEX_EQUITY_VALUE)
        ' A new chart window is made on every click; it is not kept for reuse.
        Dim lfrmCharts As New frmZALVITROCharts With {.MdiParent = Me, .Symbol = lobjSecurity.Symbol, .ScripCode = CStr(lobjSecurity.Token)}
        lfrmCharts.Show()
        ' The report is opened only after the window is shown.
        lfrmCharts.OpenReport()
    End Sub

    ''' <summary>Makes the exchange the default and ticks its item under Tools > Default Exchange (the saved default at the session's start).</summary>
    Private Sub SetDefaultExchange(ByVal pstrExchange As String)
        gstrDefaultExchange = pstrExchange
        For Each lmnuItem As MenuItem In mobjDefaultExchangeItems
            ' Matches on item text, ignoring case. For example, "mcx" ticks MCX and unticks the
            ' other five, while a name not among the six leaves all of them unticked.
            lmnuItem.Checked = String.Equals(lmnuItem.Text, pstrExchange, StringComparison.OrdinalIgnoreCase)
        Next
    End Sub

    ''' <summary>
    ''' The order of the AddItem calls is the order of the menu, and each Name here is what
    ''' FindMenuItem looks up.
    ''' </summary>
    Private Sub BuildMenu()
        Dim lmnu As MenuItem, lmnuSub As MenuItem

        '--- File
        lmnu = AddItem(mnuMain, "File", "&File")
        AddItem(lmnu, "Myhome", "My Homepage", Sub() OpenScreen("frmMasters"))
        AddItem(lmnu, "MyMarketWatch", "Market Watch", Sub() OpenScreen("frmListMarketWatch"))
        AddItem(lmnu, "NewMarketWatch", "New Market Watch", Sub() OpenScreen("frmListMarketWatch"))
        AddItem(lmnu, "MultipleMarketWatch", "Multiple Market Watch", Sub() OpenScreen("frmMultipleMW"))
        AddItem(lmnu, "ListFormula", "Market Watch Formula", Sub() OpenScreen("frmListFormula"))
        AddItem(lmnu, "DownloadTouchLineScripts", "Download TouchLine Scripts", Sub() OpenScreen("frmDownloadTouchLineScripts"))
        ' A parent with no action; its children all send F4 to the market watch.
        lmnuSub = AddItem(lmnu, "AddScripContract", "Add Scrip / Contract")
        AddItem(lmnuSub, "AddScript", "Scrip", Sub() SendKeyToMarketWatch(Keys.F4))
        AddItem(lmnuSub, "AddContract", "Contract", Sub() SendKeyToMarketWatch(Keys.F4))
        AddItem(lmnuSub, "AddZALVITROCurrencyContract", "ZALVITRO Currency Contract", Sub() SendKeyToMarketWatch(Keys.F4))
        AddItem(lmnuSub, "AddNSECurrencyContract", "NSE Currency Contract", Sub() SendKeyToMarketWatch(Keys.F4))
        AddItem(lmnuSub, "AddNCDEXContract", "NCDEX Contract", Sub() SendKeyToMarketWatch(Keys.F4))
        AddItem(lmnuSub, "AddNMCEContract", "NMCE Contract", Sub() SendKeyToMarketWatch(Keys.F4))
        AddItem(lmnuSub, "AddMCXContract", "MCX Contract", Sub() SendKeyToMarketWatch(Keys.F4))
        AddItem(lmnuSub, "AddGBOTContracts", "GBOT Contracts", Sub() SendKeyToMarketWatch(Keys.F4))
        AddItem(lmnu, "DeleteScrip", "Delete Scrip", Sub() SendKeyToMarketWatch(Keys.Delete))
        lmnuSub = AddItem(lmnu, "Order", "Order")
        Dim lmnuBuy As MenuItem = AddItem(lmnuSub, "Buy", "Buy")
        AddItem(lmnuBuy, "BuyOrderCM", "Buy Order CM", Sub() CMBuyOrder(Nothing))
        AddItem(lmnuBuy, "BuyOrderFNO", "Buy Order FNO", Sub() FNOBuyOrder(Nothing))
        AddItem(lmnuBuy, "BuyOrderNMCE", "Buy Order NMCE", Sub() CommoditiesBuyOrder(Nothing))
        ' NMCE and MCX buy orders open the same commodities order entry; the exchange is not
        ' passed from here.
        AddItem(lmnuBuy, "BuyOrderMCX", "Buy Order MCX", Sub() CommoditiesBuyOrder(Nothing))
        Dim lmnuSell As MenuItem = AddItem(lmnuSub, "Sell", "Sell")
        AddItem(lmnuSell, "SellOrderCM", "Sell Order CM", Sub() CMSellOrder(Nothing))
        AddItem(lmnuSell, "SellOrderFNO", "Sell Order FNO", Sub() FNOSellOrder(Nothing))
        AddItem(lmnuSell, "SellOrderNMCE", "Sell Order NMCE", Sub() CommoditiesSellOrder(Nothing))
        AddItem(lmnuSell, "SellOrderMCX", "Sell Order MCX", Sub() CommoditiesSellOrder(Nothing))
        ' Place Order opens the CM buy order.
        AddItem(lmnuSub, "Place", "Place Order", Sub() CMBuyOrder(Nothing))
        ' The five multi-leg items share gobjfrmmultilegorderEntry, so they all show the same
        ' single panel.
        AddItem(lmnuSub, "SpreadOrder", "Spread Order", Sub() ShowKept(gobjfrmmultilegorderEntry, Function() New frmMultilegOrderEntryPanel))
        AddItem(lmnuSub, "TwoLeggedOrder", "Two Legged Order", Sub() ShowKept(gobjfrmmultilegorderEntry, Function() New frmMultilegOrderEntryPanel))
        AddItem(lmnuSub, "ThreeLeggedOrder", "Three Legged Order", Sub() ShowKept(gobjfrmmultilegorderEntry, Function() New frmMultilegOrderEntryPanel))
        AddItem(lmnuSub, "ButterflyOrder", "Butterfly Order", Sub() ShowKept(gobjfrmmultilegorderEntry, Function() New frmMultilegOrderEntryPanel))
        AddItem(lmnuSub, "MultiLegOrder", "Multi Leg Order", Sub() ShowKept(gobjfrmmultilegorderEntry, Function() New frmMultilegOrderEntryPanel))
        AddItem(lmnuSub, "OddLots", "Odd Lots", Sub() OpenScreen("FrmOddLot"))
        AddItem(lmnuSub, "Add6A7A", "6A/7A", Sub() OpenScreen("frm6A_7A"))
        AddItem(lmnuSub, "ManualQuoteEntry", "Manual Quote Entry", Sub() OpenManualQuoteEntry())
        Dim lmnuBatch As MenuItem = AddItem(lmnuSub, "Batch", "Batch")
        AddItem(lmnuBatch, "Exercise", "Exercise", Sub() OpenExercise("frmExercise", EX_NSE))
        ' Each exercise screen is opened by form name together with its exchange.
        AddItem(lmnuBatch, "ExerciseDeliveryNCDEX", "Exercise Delivery NCDEX", Sub() OpenExercise("frmExerciseNCDEX", EX_NCDEX))
        Dim lmnuBasket As MenuItem = AddItem(lmnuSub, "BasketOrder", "Basket Order")
        AddItem(lmnuBasket, "Createbasket", "Create Basket", Sub() OpenScreen("frmListBasket"))
        AddItem(lmnuBasket, "PlaceBasketOrder", "Place Basket Order", Sub() OpenScreen("frmAddBasketOrders"))
        AddItem(lmnuSub, "UploadBulkOrder", "Upload Bulk Order", Sub() OpenUploadBulkOrders(Nothing))
        Dim lmnuMF As MenuItem = AddItem(lmnu, "MutualFund", "Mutual Fund")
        AddItem(lmnuMF, "PurchaseRedeem", "Purchase / Redeem", Sub() OpenScreen("frmMutualFundPlatform"))
        AddItem(lmnuMF, "SIP", "SIP", Sub() OpenScreen("frmStarMF"))
        AddItem(lmnuMF, "ZALVITROStarMF", "ZALVITRO Star MF", Sub() OpenScreen("frmStarMF"))
        AddItem(lmnu, "FixedDepositReport", "Fixed Deposit", Sub() ShowNotAvailable("Fixed Deposit"))
        ' If OpenScreen returns Nothing, the call on the result raises an exception, which
        ' RunMenuAction logs and shows.
        AddItem(lmnu, "InsuranceReport", "Insurance", Sub() CType(OpenScreen("frmReportInsurance"), frmReportInsurance).OpenReport())
        AddItem(lmnu, "OFS", "OFS", Sub() ShowKept(gfrmOFS, Function() New frmOFS))
        AddItem(lmnu, "LatestReports", "Latest Reports", Sub() CType(OpenScreen("frmReportsClient"), frmReportsClient).OpenReport())
        ' A new alert is the alert screen in add mode, as the market watch and the indices open it.
        AddItem(lmnu, "NewAlert", "New Alert", Sub()
                                                   ' ADD_MODE is passed as text, which opens the alert
                                                   ' screen to add a new alert.
                                                   Dim lfrmAlert As New frmUserAlerts With {.UserAlertId = CStr(ADD_MODE)}
                                                   ' Owned by this window only in MDI-child mode, so it
                                                   ' floats above the main window.
                                                   If gblnMDIChild Then lfrmAlert.Owner = Me
                                                   lfrmAlert.Show()
                                               End Sub)
        ' Closes only the active MDI child, not owned or pop-up screens.
        AddItem(lmnu, "Close", "Close", Sub() If Me.ActiveMdiChild IsNot Nothing Then Me.ActiveMdiChild.Close())
        ' A MenuItem whose text is "-" is drawn as a separator and is given no action.
        AddItem(lmnu, "Separator1", "-")
        AddItem(lmnu, "LockTerminal", "Lock", Sub() LockTerminal())
        AddItem(lmnu, "ReConnect", "Reconnect", Sub() Reconnect())
        AddItem(lmnu, "DisConnect", "Disconnect", Sub() Disconnect())
        ' Log Out and Exit call the same LogOut and differ only in the mode passed.
        AddItem(lmnu, "LogOut", "Log Out", Sub() LogOut(LOG_OUT.AFTER_LOGIN_SHOW_LOGIN))
        AddItem(lmnu, "Minimize", "Minimize", Sub() Me.WindowState = FormWindowState.Minimized)
        AddItem(lmnu, "Exit", "E&xit", Sub() LogOut(LOG_OUT.AFTER_LOGIN_EXIT))

        '--- View
        lmnu = AddItem(mnuMain, "View", "&View")
        AddItem(lmnu, "MyOrderBook", "Order Book", Sub() OpenOrderList(Nothing))
        AddItem(lmnu, "MyPaymentsBook", "Payment Book", Sub() OpenScreen("frmListBankTransactions"))
        AddItem(lmnu, "OrderTradeSummary", "Order Trade Summary", Sub() OpenScreen("frmOrdTrdSummary"))
        AddItem(lmnu, "OFSOrderBulkModificationBook", "OFS Order Bulk Modification Book", Sub() OpenScreen("frmOFSBulkOrderModificationBook"))
        AddItem(lmnu, "OrderExecutionSummary", "Order Execution Summary", Sub() OpenScreen("frmOrdTrdSummary"))
        AddItem(lmnu, "MyTradeBook", "Trade Book", Sub() OpenTradeBook(Nothing))
        AddItem(lmnu, "MTMUser", "MTM User", Sub() OpenScreen("FrmMTMBlockedUser"))
        AddItem(lmnu, "MyInstitutionalTrades", "Institutional Trades", Sub() OpenScreen("frmInstitutionalClients"))
        AddItem(lmnu, "MyNetPosition", "Net Position", Sub() OpenNetPosition(Nothing))
        AddItem(lmnu, "MyTradeNetPosition", "Trade Net Position", Sub() OpenScreen("frmListNetPosition_TradeWise"))
        AddItem(lmnu, "MyMargins", "Margins", Sub()
                                                   Dim lfrmMargins As frmUserMarginDetail = CType(OpenScreen("frmUserMarginDetail"), frmUserMarginDetail)
                                                   ' The margins are opened for the sub-user chosen in
                                                   ' the screen's back-office control.
                                                   lfrmMargins.OpenMargin(lfrmMargins.ctlBackOffice.SubUserBackOfficeId, lfrmMargins.ctlBackOffice.SubUserLoginId)
                                               End Sub)
        AddItem(lmnu, "ActivityLog", "Activity Log", Sub() OpenScreen("frmListActivityLog"))
        lmnuSub = AddItem(lmnu, "Messagelog", "Message Log")
        ' The same message screen type is set up differently by each item: order and trade
        ' messages here, broadcast messages on Open Broadcast Messages.
        AddItem(lmnuSub, "AllOrdersandTradeMessages", "Order / Trade Messages", Sub() CType(OpenScreen("frmUserAlertMessages"), frmUserAlertMessages).setFormForInteractiveMessages())
        AddItem(lmnuSub, "BroadcastMessages", "Broadcast Messages", Sub() ShowKept(gfrmBroadCastMessages, Function() New frmMessages))
        AddItem(lmnuSub, "AdminMessages", "Admin Messages", Sub() ShowKept(gfrmAdminMessages, Function() New frmAdminMessages))
        AddItem(lmnuSub, "OpenAlertMessages", "Open Alert Messages", Sub() OpenScreen("frmUserAlertMessages"))
        AddItem(lmnuSub, "OpenAdminMessages", "Open Admin Messages", Sub() OpenAdminUserAlertMessages(Nothing))
        AddItem(lmnuSub, "OpenBroadcastMessages", "Open Broadcast Messages", Sub() CType(OpenScreen("frmUserAlertMessages"), frmUserAlertMessages).setFormForBroadcastMessages())
        AddItem(lmnu, "MyDP", "User Stock", Sub() OpenScreen("frmUserStocks"))
        AddItem(lmnu, "DP", "DP", Sub() OpenScreen("frmDPAccount"))
        lmnuSub = AddItem(lmnu, "AuctionDetails", "Auction Details")
        AddItem(lmnuSub, "ZALVITROAuctions", "ZALVITRO Auctions", Sub() OpenScreen("frmListAuction"))
        AddItem(lmnuSub, "NSEAuctions", "NSE Auctions", Sub() OpenScreen("frmNSEAuctionMarketWatch"))
        AddItem(lmnuSub, "AuctionMbp", "Auction MBP", Sub() ShowAuctionMarketByPrice(Nothing))
        AddItem(lmnu, "MarketDepth", "Market Depth", Sub() ShowMarketByPrice(Nothing))
        AddItem(lmnu, "OptionsCalculator", "Options Aid", Sub() ShowKept(gfrmOptionAid, Function() New frmOptionAid))
        AddItem(lmnu, "ListExercise", "List Exercise", Sub() OpenExercise("frmExercise", EX_NSE))
        AddItem(lmnu, "BhavCopy", "Bhav Copy", Sub() ShowNotAvailable("Bhav Copy"))
        AddItem(lmnu, "ClientReport", "Client Report", Sub() CType(OpenScreen("frmReportsClient"), frmReportsClient).OpenReport())
        AddItem(lmnu, "SpanMargin", "Span Margin", Sub() OpenScreen("frmListContractMargin"))
        AddItem(lmnu, "SpotPrice", "Spot Price", Sub() ShowNotAvailable("Spot Price"))
        AddItem(lmnu, "Charts", "Charts", Sub() OpenChartWindow())
        AddItem(lmnu, "NewsPlus", "News Plus", Sub() OpenNewsWindow())
        AddItem(lmnu, "ZALVITROCharts", "ZALVITRO Charts", Sub() ShowZALVITROCharts())
        AddItem(lmnu, "IndicesBoard", "Indices Board", Sub() OpenIndices())
        lmnuSub = AddItem(lmnu, "SecurityContract", "Security / Contract Details")
        AddItem(lmnuSub, "SecurityDetails", "Security Details", Sub() ShowDetailsScreen(GetType(Search.frmSecurity)))
        AddItem(lmnuSub, "DetailsSecurityContract", "Contract Details", Sub() ShowDetailsScreen(GetType(Search.frmContract)))
        lmnuSub = AddItem(lmnu, "WareHouseDetails", "Warehouse Details")
        AddItem(lmnuSub, "NCDEXWarehouseDetails", "NCDEX Warehouse", Sub() OpenScreen("frmExerciseNCDEX"))
        AddItem(lmnuSub, "NMCEWarehouseDetails", "NMCE Warehouse", Sub() ShowNotAvailable("NMCE Warehouse"))
        AddItem(lmnu, "ExchangeTime", "Exchange Time", Sub() ShowExchangeTime())
        lmnuSub = AddItem(lmnu, "BackOffice", "Back Office")
        AddItem(lmnuSub, "ICDM", "ICDM", Sub() ShowNotAvailable("ICDM"))
        AddItem(lmnuSub, "SingleSingOn", "Single Sign On", Sub() ShowNotAvailable("Single Sign On"))
        AddItem(lmnu, "ExportToExcel", "Export To Excel", Sub() ExportActiveScreen())

        '--- Market Eye
        lmnu = AddItem(mnuMain, "MarketEye", "&Market Eye")
        AddItem(lmnu, "Top20", "Top 20", Sub() OpenScreen("frmListTopGainers"))
        AddItem(lmnu, "MostActiveByVolume", "Most Active By Volume", Sub() OpenScreen("frmListMostActiveByVolume"))
        AddItem(lmnu, "MostActiveByValue", "Most Active By Value", Sub() OpenScreen("frmListMostActiveByValue"))
        AddItem(lmnu, "TopGainers", "Top Gainers", Sub() OpenScreen("frmListTopGainers"))
        AddItem(lmnu, "TopLosers", "Top Losers", Sub() OpenScreen("frmListTopLosers"))
        AddItem(lmnu, "MarketMovement", "Market Movement", Sub() ShowMarketMovement(Nothing))
        AddItem(lmnu, "IndicesByQuarter", "Indices By Quarter", Sub() ShowIndicesByQuarter())
        AddItem(lmnu, "New52WeekHighLow", "New 52 Week High / Low", Sub() ShowNotAvailable("New 52 Week High / Low"))
        AddItem(lmnu, "ActionWatch", "Action Watch", Sub() OpenScreen("frmActionwatch"))
        AddItem(lmnu, "CorporateInfoAnalysis", "Corporate Info Analysis", Sub() OpenScreen("frmCorporateAnalysis"))
        AddItem(lmnu, "StockGainingMomentum", "Stock Gaining Momentum", Sub() ShowNotAvailable("Stock Gaining Momentum"))
        AddItem(lmnu, "StockLoosingMomentum", "Stock Loosing Momentum", Sub() ShowNotAvailable("Stock Loosing Momentum"))
        AddItem(lmnu, "GappingUpToday", "Gapping Up Today", Sub() ShowNotAvailable("Gapping Up Today"))
        AddItem(lmnu, "GappingDownToday", "Gapping Down Today", Sub() ShowNotAvailable("Gapping Down Today"))
        AddItem(lmnu, "BullishBarReversal", "Bullish Bar Reversal", Sub() ShowNotAvailable("Bullish Bar Reversal"))
        AddItem(lmnu, "BearishBarReversal", "Bearish Bar Reversal", Sub() ShowNotAvailable("Bearish Bar Reversal"))
        AddItem(lmnu, "MarketStatistics", "Market Statistics", Sub() OpenMarketStatistics())
        AddItem(lmnu, "UserAlertDetails", "Alert Details", Sub() OpenScreen("frmListUserAlerts"))

        '--- VELROREN (lending and borrowing)
        lmnu = AddItem(mnuMain, "VELROREN", "VE&LROREN")
        AddItem(lmnu, "MyVELRORENTrades", "VELROREN Trades", Sub() OpenScreen("frmListVELRORENTrades"))
        AddItem(lmnu, "MySLBOI", "SLB OI", Sub() OpenScreen("frmListSLBOI"))
        AddItem(lmnu, "MyVELRORENSelranexData", "VELROREN SELRANEX Data", Sub() OpenScreen("frmListVELRORENTrades"))
        AddItem(lmnu, "MySLBOIData", "SLB OI Data", Sub() OpenScreen("frmListSLBOI"))
        AddItem(lmnu, "MySLBNEWTRADEDWD", "SLB New Trade Download", Sub() OpenSLBTradeDownload())

        '--- ATS
        lmnu = AddItem(mnuMain, "ATS", "&ATS")
        AddItem(lmnu, "AutoQuoteEntry", "Auto Quote Entry", Sub() ShowKept(gobjfrmQuoteStrategies, Function() New frmQuoteStrategies))
        AddItem(lmnu, "AutoOrderSlicing", "Auto Order Slicing", Sub() OpenScreen("frmOrderSlicing"))
        ' A new portfolio is created only when IsFormAlreadyOpen returns False; ShowKept gets no
        ' slot, so the guard is what keeps a second copy from opening.
        AddItem(lmnu, "ArbitragePortfolio", "Arbitrage Portfolio", Sub() If Not IsFormAlreadyOpen(GetType(Portfolio.frmPortfolio), True, True, False) Then ShowKept(Nothing, Function() New Portfolio.frmPortfolio(gobjGetDataForStocks)))
        AddItem(lmnu, "Portfolio", "Portfolio", Sub() OpenScreen("frmMypf"))
        AddItem(lmnu, "PortfolioMapping", "Portfolio Mapping", Sub() If Not IsFormAlreadyOpen(GetType(Portfolio.frmPortfolioMapping), True, True, False) Then ShowKept(Nothing, Function() New Portfolio.frmPortfolioMapping(gobjGetDataForStocks)))

        '--- Admin
        lmnu = AddItem(mnuMain, "Admin", "A&dmin")
        AddItem(lmnu, "Users", "Users", Sub() OpenScreen("frmUser"))
        AddItem(lmnu, "ZALVITROSurveillance", "ZALVITRO Exchange Surveillance", Sub() OpenScreen("frmExchangeAdminReportUSE"))
        AddItem(lmnu, "IPAddress", "IP Address", Sub() OpenScreen("frmListIPAddress"))
        AddItem(lmnu, "TradingRights", "Trading Rights", Sub() OpenForUser("frmTradingRights"))
        AddItem(lmnu, "UserDeposit", "User Deposit", Sub() OpenScreen("frmListUserDeposit"))
        AddItem(lmnu, "NewUserDeposit", "New User Deposit", Sub() OpenScreen("frmNewListUserDeposit"))
        AddItem(lmnu, "Margins", "User Margins", Sub() OpenForUser("frmListContractMargin"))
        AddItem(lmnu, "Limits", "User Limits", Sub() OpenForUser("frmListRightLimits"))
        AddItem(lmnu, "AddLimits", "Add Limits", Sub() OpenRightsLimitsEditor())
        AddItem(lmnu, "UserExchangeIdentifier", "NNF Location ID", Sub() OpenScreen("frmUserExchangeIdentifier"))
        AddItem(lmnu, "MarkToMarket", "Mark To Market", Sub() OpenForUser("frmListMTM"))
        AddItem(lmnu, "UserRiskPreferences", "User Risk Preferences", Sub() OpenForUser("frmListRiskPreferences"))
        AddItem(lmnu, "Profiles", "Profiles", Sub() OpenScreen("frmProfile"))
        AddItem(lmnu, "UserConfigurations", "User Configurations", Sub() OpenForUser("frmRiskPreferences"))
        AddItem(lmnu, "UserLicence", "User Licence", Sub() OpenScreen("frmUserLicence"))
        AddItem(lmnu, "MarginSummary", "Margin Summary", Sub() OpenScreen("frmAdminMarginSummary"))
        AddItem(lmnu, "TurnOverSummary", "TurnOver Summary", Sub() OpenScreen("frmOrdTrdSummary"))
        AddItem(lmnu, "LimitsSummary", "Limits Summary", Sub() OpenScreen("frmLimitsSummary"))
        AddItem(lmnu, "AdminReport", "Admin Report", Sub() CType(OpenScreen("frmReportsAdmin"), frmReportsAdmin).OpenReport())
        AddItem(lmnu, "ListLoginInfo", "List Login Info", Sub() OpenScreen("frmStatus"))
        AddItem(lmnu, "Messages", "Messages", Sub() ShowKept(gfrmClientMessages, Function() New frmClientMessages))
        AddItem(lmnu, "UserGroupLevel", "Group Users", Sub() OpenScreen("frmGroupUsers"))
        AddItem(lmnu, "SendMessages", "Send Messages", Sub() ShowKept(gfrmAdminMessages, Function() New frmAdminMessages))
        AddItem(lmnu, "EmployeeUsers", "Employee Users", Sub() OpenScreen("frmEmployeeUsers"))
        AddItem(lmnu, "RolesAndActions", "Roles And Actions", Sub() OpenScreen("frmUserRoles"))
        AddItem(lmnu, "RolesAndUsers", "Roles And Users", Sub() OpenScreen("frmRoleUsers"))
        lmnuSub = AddItem(lmnu, "DownloadReports", "Download Reports")
        AddItem(lmnuSub, "DownloadBankTransaction", "Bank Transactions", Sub() OpenScreen("frmDownloadBankTransaction"))
        AddItem(lmnuSub, "DownloadDepositTransactions", "Deposit Transactions", Sub() OpenScreen("frmDownloadDepositTransaction"))
        AddItem(lmnuSub, "DownloadUserPayoutTransaction", "User Payout", Sub() OpenScreen("frmDownloadUserPayoutTransaction"))
        AddItem(lmnuSub, "DownloadDPRelease", "DP Release", Sub() OpenScreen("frmDownloadDPRelease"))
        AddItem(lmnuSub, "DownloadPaymentRelease", "Payment Release", Sub() OpenScreen("frmDownloadPaymentRelease"))
        AddItem(lmnuSub, "Trades", "Trades", Sub() OpenScreen("frmDownloadTrades"))
        AddItem(lmnuSub, "Orders", "Orders", Sub() OpenScreen("frmDownloadOrders"))
        AddItem(lmnuSub, "Logins", "Logins", Sub() OpenScreen("frmStatus"))
        AddItem(lmnuSub, "Branch", "Branch", Sub() OpenScreen("frmBroker"))
        AddItem(lmnuSub, "UserLevel", "User Level", Sub() OpenScreen("frmUser"))
        AddItem(lmnuSub, "SecurityLevel", "Security Level", Sub() OpenRightsLimitsEditor())
        AddItem(lmnu, "AddDMATAccountNumber", "Add DMAT Account Number", Sub() OpenScreen("frmAddDMatAccountNumber"))
        AddItem(lmnu, "AddUserBankDetails", "Add User Bank Details", Sub() OpenScreen("frmAddUserBankDetails"))
        AddItem(lmnu, "MaintainBankAccount", "Maintain Bank Account", Sub() OpenScreen("frmBankAccount"))
        AddItem(lmnu, "MaintainDPAccount", "Maintain DP Account", Sub() OpenScreen("frmDPAccount"))
        AddItem(lmnu, "ViewClientMasters", "View Client Masters", Sub() OpenScreen("frmClientMasters"))
        AddItem(lmnu, "Status", "Status", Sub() OpenScreen("frmStatus"))
        ' The screen type depends on gblnIS_USE, so OpenReport is called late-bound through CObj
        ' on whichever type was opened.
        AddItem(lmnu, "ExchangeReport", "Exchange Reports", Sub() CObj(OpenScreen(If(gblnIS_USE, "frmExchangeAdminReportUSE", "frmExchangeAdminReport"))).OpenReport())
        AddItem(lmnu, "ExchangeLimit", "Exchange Limit", Sub() OpenScreen("frmCMExchangeLimit"))
        AddItem(lmnu, "WelcomeLetter", "Welcome Letter", Sub() CType(OpenScreen("frmReportsAdmin"), frmReportsAdmin).OpenReport())
        ' The report screen is built with the stocks data object and the current login details.
        AddItem(lmnu, "PinMailer", "Pin Mailer", Sub() If Not IsFormAlreadyOpen(GetType(ElreLio.frmreports), True, True, False) Then ShowKept(Nothing, Function() New ElreLio.frmreports(gobjGetDataForStocks, gobjUtilityLoginDetails)))
        AddItem(lmnu, "MarketWatchTest", "Market Watch Test", Sub() OpenScreen("frmListMarketWatch"))
        AddItem(lmnu, "CancelUnsentOrders", "Cancel Unsent Orders", Sub() OpenScreen("frmCancelUnsentOrders"))
        AddItem(lmnu, "ErrorRectification", "Error Rectification", Sub() OpenScreen("frmErrorRectification"))
        AddItem(lmnu, "CheckedforClicked", "Institutional Trade Approval", Sub() OpenScreen("frmInstitutionalClients"))
        lmnuSub = AddItem(lmnu, "Masters", "Masters")
        AddItem(lmnuSub, "Securities", "Securities", Sub() ShowDetailsScreen(GetType(Search.frmSecurity)))
        AddItem(lmnuSub, "SecurityGroupDetails", "Security Group Details", Sub() If Not IsFormAlreadyOpen(GetType(Search.frmSecurityGroupDetails), True, True, False) Then ShowKept(Nothing, Function() New Search.frmSecurityGroupDetails))
        AddItem(lmnuSub, "Contracts", "Contracts", Sub() ShowDetailsScreen(GetType(Search.frmContract)))
        AddItem(lmnuSub, "ZALVITROContracts", "ZALVITRO Contracts", Sub() ShowDetailsScreen(GetType(Search.frmContractZALVITRO)))
        AddItem(lmnuSub, "ZALVITROCurrencyContracts", "ZALVITRO Currency Contracts", Sub() ShowDetailsScreen(GetType(Search.frmContractZALVITROCurrency)))
        AddItem(lmnuSub, "NseCurrencyContracts", "NSE Currency Contracts", Sub() ShowDetailsScreen(GetType(Search.frmContractNseCurrency)))
        AddItem(lmnuSub, "NCDEXContracts", "NCDEX Contracts", Sub() ShowDetailsScreen(GetType(Search.frmContractNCDEX)))
        AddItem(lmnuSub, "NMCEContracts", "NMCE Contracts", Sub() ShowDetailsScreen(GetType(Search.frmContractNMCE)))
        AddItem(lmnuSub, "MCXContracts", "MCX Contracts", Sub() ShowDetailsScreen(GetType(Search.frmContractMCX)))
        AddItem(lmnuSub, "GBOTContracts", "GBOT Contracts", Sub() ShowDetailsScreen(GetType(Search.frmContractDGCX)))

        '--- Employee
        lmnu = AddItem(mnuMain, "Employee", "&Employee")
        AddItem(lmnu, "EmployeeMarginSummary", "Margin Summary", Sub() OpenScreen("frmAdminMarginSummary"))
        AddItem(lmnu, "EmployeeTurnOverSummary", "TurnOver Summary", Sub() OpenScreen("frmOrdTrdSummary"))
        AddItem(lmnu, "EmployeeLimitSummary", "Limit Summary", Sub() OpenScreen("frmLimitsSummary"))
        AddItem(lmnu, "EmployeeSendMessages", "Send Messages", Sub() ShowKept(gfrmAdminMessages, Function() New frmAdminMessages))
        AddItem(lmnu, "EmployeeViewClientMaster", "View Client Master", Sub() OpenScreen("frmClientMasters"))

        '--- Tools
        lmnu = AddItem(mnuMain, "Tools", "&Tools")
        ' A new transfer screen with the transfer transaction type is built on every click.
        AddItem(lmnu, "TransferFunds", "Transfer Funds", Sub() ShowKept(Nothing, Function() New frmTransferDeposit With {.TransactionType = UserConstants.TRANSACTION_TYPE_TRANSFER}))
        AddItem(lmnu, "DPTransfer", "DP Transfer", Sub() CType(OpenScreen("frmDPTransfer"), frmDPTransfer).OpenReport())
        AddItem(lmnu, "UserSettings", "User Settings", Sub() OpenUserSettings(Nothing))
        AddItem(lmnu, "FontColorSetting", "Font / Color Settings", Sub() OpenUserSettings(Nothing, True))
        lmnuSub = AddItem(lmnu, "KeyMapping", "Key Mapping")
        AddItem(lmnuSub, "OpenKeyMap", "Add Mapping", Sub() OpenKeyMappings(Nothing, True))
        AddItem(lmnuSub, "ListMapping", "List Mapping", Sub() OpenKeyMappings(Nothing))
        lmnuSub = AddItem(lmnu, "ChangePasswords", "Change Password")
        AddItem(lmnuSub, "ChangePassword", "Login Password", Sub() OpenScreen("frmUser"))
        AddItem(lmnuSub, "ChangeTransactionPassword", "Transaction Password", Sub() OpenScreen("frmUser"))
        AddItem(lmnuSub, "ChangeAuthenticationImage", "Authentication Image", Sub() OpenScreen("frmChangeAuthenticationImage"))
        lmnuSub = AddItem(lmnu, "Download", "Download")
        AddItem(lmnuSub, "DownloadOrders", "Orders", Sub() OpenScreen("frmDownloadOrders"))
        AddItem(lmnuSub, "DownloadTrades", "Trades", Sub() OpenScreen("frmDownloadTrades"))
        AddItem(lmnuSub, "DownloadMasters", "Masters", Sub() DownloadMasters())
        AddItem(lmnuSub, "DownloadClientMasters", "Client Master", Sub() OpenScreen("frmDownloadClientMaster"))
        AddItem(lmnuSub, "DownloadUpdates", "Updates", Sub() ShowNotAvailable("Download Updates"))
        AddItem(lmnuSub, "ContractMarginFile", "Contract Margin File", Sub() OpenScreen("frmListContractMargin"))
        AddItem(lmnu, "LDBSummary", "LDB Summary", Sub()
                                                       ShowKept(gobjFrmLDBSummary, Function() New LDB.frmLDBSummary)
                                                       ' The LDB status is set after the summary is shown.
                                                       SetLDBStatus()
                                                   End Sub)
        AddItem(lmnu, "SetParameters", "Connection Settings", Sub() ShowConnectionSettings(Me))
        Dim lmnuExchange As MenuItem = AddItem(lmnu, "DefaultExchange", "Default Exchange")
        For Each lstrExchange As String In New String() {"NSE", "ZALVITRO", "NCDEX", "NMCE", "MCX", "GBOT"}
            ' Each item's lambda keeps its own exchange string. Name and text are both the
            ' exchange, so FindMenuItem and SetDefaultExchange both match it.
            Dim lmnuExch As MenuItem = AddItem(lmnuExchange, lstrExchange, lstrExchange, Sub() SetDefaultExchange(lstrExchange))
            ' RadioCheck draws the tick as a round bullet, which suits the one-of-six choice.
            lmnuExch.RadioCheck = True
            mobjDefaultExchangeItems.Add(lmnuExch)
        Next
        AddItem(lmnu, "Chat", "Chat", Sub() ShowKept(gfrmClientMessages, Function() New frmClientMessages))
        AddItem(lmnu, "RollBack", "Roll Back Version", Sub() ShowNotAvailable("Roll Back Version"))
        lmnuSub = AddItem(lmnu, "OtherServices", "Other Services")
        AddItem(lmnuSub, "MyHistory", "My History", Sub() CType(OpenScreen("frmReportBankTransaction"), frmReportBankTransaction).OpenReport())
        AddItem(lmnuSub, "MyPortFolio", "My Portfolio", Sub() CType(OpenScreen("frmReportPortFolio"), frmReportPortFolio).OpenReport())
        AddItem(lmnuSub, "MyPayOut", "My PayOut", Sub() CType(OpenScreen("frmReportPayOut"), frmReportPayOut).OpenReport())
        AddItem(lmnuSub, "ELRANIXFunds", "ELRANIX Funds", Sub() CType(OpenScreen("frmELRANIXFunds"), frmELRANIXFunds).OpenReport())
        AddItem(lmnuSub, "ELRANIXStocks", "ELRANIX Stocks", Sub() CType(OpenScreen("frmELRANIXStocks"), frmELRANIXStocks).OpenReport())
        lmnuSub = AddItem(lmnu, "UsefullLinks", "Useful Links")
        AddItem(lmnuSub, "AddNewLink", "Add New Link", Sub() OpenScreen("frmAddingUsefullLink"))
        AddItem(lmnuSub, "RemoveSelectedLink", "Remove Selected Link", Sub() OpenScreen("frmUseFullLinks"))
        AddItem(lmnuSub, "CorporateInformation", "Corporate Information", Sub() OpenScreen("frmCorporateInfo"))

        '--- Window
        lmnu = AddItem(mnuMain, "Window", "&Window")
        ' MdiList makes this menu append a list of the open MDI child windows.
        lmnu.MdiList = True
        AddItem(lmnu, "TileHorizontal", "Tile Horizontal", Sub() Me.LayoutMdi(MdiLayout.TileHorizontal))
        AddItem(lmnu, "TileVertical", "Tile Vertical", Sub() Me.LayoutMdi(MdiLayout.TileVertical))
        AddItem(lmnu, "Cascade", "Cascade", Sub() Me.LayoutMdi(MdiLayout.Cascade))
        AddItem(lmnu, "SaveLayout", "Save Layout", Sub() saveWindowLocations())
        AddItem(lmnu, "LoadLayout", "Load Layout", Sub() GetUserSettings())
        mmnuWindowsMDIChild = AddItem(lmnu, "WindowsMDIChild", "Windows MDI Child", Sub()
                                                                                        ' The toggle affects only screens opened afterwards,
                                                                                        ' for example PickUser and ShowDetailsScreen, which
                                                                                        ' read gblnMDIChild when they open a screen.
                                                                                        gblnMDIChild = Not gblnMDIChild
                                                                                        mmnuWindowsMDIChild.Checked = gblnMDIChild
                                                                                    End Sub)
        mmnuWindowsMDIChild.Checked = True
        ' Removes the whole menu bar from the window.
        AddItem(lmnu, "HideMenu", "Hide Menu (Alt shows it)", Sub() Me.Menu = Nothing)
        AddItem(lmnu, "ShowHideMessages", "Message Panel", Sub() ShowHideMsgPnl())

        '--- Help
        lmnu = AddItem(mnuMain, "Help", "&Help")
        AddItem(lmnu, "ProductHelp", "Product Help", Sub() ShowNotAvailable("Product Help"))
        AddItem(lmnu, "DealerTerminalHelp", "Dealer Terminal Help", Sub() ShowNotAvailable("Dealer Terminal Help"))
        AddItem(lmnu, "SpreadHelp", "Spread Help", Sub() ShowNotAvailable("Spread Help"))
        AddItem(lmnu, "ReleaseNote", "Release Note", Sub() ShowNotAvailable("Release Note"))
        AddItem(lmnu, "Feedback", "Feedback", Sub() OpenScreen("frmFeedBack"))
        AddItem(lmnu, "ContactUs", "Contact Us", Sub() OpenScreen("frmFeedBack"))
        AddItem(lmnu, "TellAFriend", "Tell A Friend", Sub() OpenScreen("frmFeedBack"))
        AddItem(lmnu, "RequestResponseLog", "Request / Response Log", Sub() OpenScreen("frmRequestResponseLog"))
        AddItem(lmnu, "SocketMessages", "Socket Messages", Sub() OpenScreen("frmSocketMessages"))
        ' The About text is built from the title, EXE_VERSION and gstrSebiRegNo.
        AddItem(lmnu, "About", "About", Sub() MyMessage.Show(gstrMyTitle & vbCrLf & "Version " & EXE_VERSION & vbCrLf & gstrSebiRegNo, gstrMyTitle, "About", CustomDialogIcons.Information))
    End Sub

    Private Sub OpenMarketStatistics()
        ' The static local survives between calls, and the same object is handed to
        ' ShowMarketStatistics each time.
        Static lobjStatistics As Object = Nothing
        ' Falls back to EX_NSE_VALUE when gobjUtilityEMS is Nothing; CInt needs a numeric exchange
        ' id from either source.
        Dim lstrExchange As String = If(gobjUtilityEMS IsNot Nothing, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange), EX_NSE_VALUE)
        ShowMarketStatistics(CInt(lstrExchange), CInt(SELRANEX_EQUITY_VALUE), lobjStatistics, Me, Me, "")
    End Sub

    ''' <summary>
    ''' The masters and screens download (the Downloads part's dialog) from the server's script
    ''' location; with pblnStartNow it starts over HTTP at once and the dialog closes when done.
    ''' </summary>
    Public Sub DownloadMasters(Optional ByVal pblnStartNow As Boolean = False)
        ' The flag is raised and the masters database disconnected before the dialog opens; the
        ' Finally block reverses both even when the dialog fails or is cancelled.
        gblnMastersDownloadInprocess = True
        DisConnectSQLLiteMasters()
        Try
            Using lfrmDownload As New Downloads.frmDeltaDownload(gobjGetDataForStocks)
                If String.IsNullOrEmpty(gstrHttpScriptFileLocation) Then
                    gstrHttpScriptFileLocation = If(gblnSecureConnection, "https://", "http://") & gobjUtilityConnParameters.SERVER.Split(","c)(0).Trim.TrimEnd("/"c)
                End If
                lfrmDownload.SetDownloadParameters(gstrFtpMastersFileName, gstrFtpScreensFileName, gstrFtpServer, gstrFtpPath, gstrFtpUserName, gstrFtpPassword, gstrHttpScriptFileLocation, gobjUtilityConnParameters.PROXYPASSWORD, gobjUtilityConnParameters.PROXYUSER)
                ' Attached to Shown, so the HTTP download starts once the dialog is visible, while
                ' ShowDialog blocks this method until it closes.
                If pblnStartNow Then AddHandler lfrmDownload.Shown, Sub(s, e) lfrmDownload.DownloadScripts(True, True, Downloads.frmDeltaDownload.DOWNLOAD_TYPE.Http)
                lfrmDownload.ShowDialog(Me)
            End Using
        Finally
            gblnMastersDownloadInprocess = False
            ' The masters database is reconnected before the LDB status and the indices collection
            ' are refreshed.
            ConnectToSQLLiteMasters()
            SetLDBStatus(DATABASE_MASTERS, "Downloaded")
            RefreshIndicesCollection()
        End Try
    End Sub

End Class
