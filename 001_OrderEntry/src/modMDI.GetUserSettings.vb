' Loads the logged-in user's preferences from a SQLite settings table into module-level globals,
' and pushes many of them straight into shared properties of order-entry forms, list views,
' market-by-price windows and the main window. UserSettings.OpenTable runs first for the current
' user id. Every later value is read with UserSettings.GetValueFromKey over that same connection,
' passing a default as text that is then converted with CBool, CLng, CDbl or CInt. The default
' exchange is checked against the exchange service before it is copied to the order-entry control.
' The list-view font, saved window layouts and the user alert controller are set up near the end,
' and any exception stops the load and is only logged.
Option Strict Off
Option Explicit On
Imports System.Collections.ObjectModel
Imports System.ServiceModel
Imports Constants
Imports System.Security.Principal
Partial Module modMDI
    Public Sub GetUserSettings()
        Try
            ' Read from sqlite db
            UserSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)

            ' The stored exchange falls back to the NSE constant when no value is saved. It is
            ' kept as read unless the validation below replaces it.
            gstrDefaultExchange = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaultMarket, Constants.General.EX_NSE)
            ' When the exchange service object has not been created, the stored exchange is kept
            ' without any check.
            If Not gobjUtilityEMS Is Nothing Then
                ' The exchange name is mapped to an id and tested. If it is not valid, the first
                ' entry of the valid-exchange list takes its place. For example, if the saved
                ' exchange is not valid and the list holds two exchanges, the first of the two
                ' becomes the default.
                If Not gobjUtilityEMS.IsValidExchange(gobjUtilityEMS.GetExchangeId(gstrDefaultExchange)) Then
                    Dim arrExchanges As String() = gobjUtilityEMS.GetValidExchanges(False)

                    ' With an empty valid-exchange list, the invalid stored value is left in place
                    ' rather than being cleared.
                    If arrExchanges.Length > 0 Then
                        gstrDefaultExchange = arrExchanges(0)
                    End If
                End If
            End If

            ' An empty string means no default market watch has been saved for this user.
            gobjUtilityLoginDetails.DefaultMWID = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaultMarketWatch, "")

            ' Boolean defaults are passed as CStr(False), which is "False", and parsed back with
            ' CBool. A missing key therefore yields False, while a stored text that CBool cannot
            ' parse throws and ends the whole load at the outer handler.
            gblnUseDefaultDQ = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.UseDefaultOrderDQ, CStr(False)))
            gblnUseDefaultDQPercent = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.UseDefaultOrderDQPercentage, CStr(False)))
            gblnUseDefaultPrice = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.UseDefaultOrderPice, CStr(False)))
            gblnUseDefaultQuantity = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.UseDefaultOrderQuantity, CStr(False)))
            gblnUseDefaultProtectionPercentage = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.UseDefaultOrderProtectionPercentage, CStr(False)))

            ' The numeric defaults below are all the text "0", so an unset price, quantity,
            ' disclosed quantity or percentage converts to zero.
            glngDefaultPrice = CDbl(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaulmineLixtryPrice, CStr(0)))
            glngDefaultQuantity = CLng(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaulmineLixtryQuantity, CStr(0)))
            glngDefaultDisclosedQuantity = CLng(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaulmineLixtryDQ, CStr(0)))
            glngDQPercentage = CLng(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaultDQPercentage, CStr(0)))
            glngDefaultProtectionPercentage = CDbl(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaulmineLixtryProtectionPercentage, CStr(0)))

            gblnDefaultSettingOfProClientIfApplicable = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaultProClientSelection, CStr(False)))
            gblnDefaultSettingOfDelivery = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaultDeliverySelection, CStr(True)))

            ' Both search delays are in milliseconds and default to 300 for scrip search and 1000
            ' for user search.
            glngScripSearchTimeDelayInMilliSeconds = CLng(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DelayInScripSearchInMW, "300"))
            glngUserSearchTimeDelayInMilliSeconds = CLng(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DelayInUserSearch, "1000"))

            gblnSearchByLoginId = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SearchByLoginID, CStr(True)))
            ' Each search flag is copied to the shared LoginBackOfficeIdControl.User settings
            ' right after it is read, so the control and the global always hold the same value.
            LoginBackOfficeIdControl.User.SearchByLoginId = gblnSearchByLoginId
            gblnSearchByFirstName = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SearchByFirstName, CStr(True)))
            LoginBackOfficeIdControl.User.SearchByFirstName = gblnSearchByFirstName
            gblnSearchByLastName = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SearchByLastName, CStr(True)))
            LoginBackOfficeIdControl.User.SearchByLastName = gblnSearchByLastName
            ' The user collection cap defaults to 20000 entries when nothing is stored.
            glngMaxUserCollCount = CLng(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MaxCacheUserCollectionCount, CStr(20000)))

            ' The implied-volatility interest rate defaults to 9 and the dividend rate to 0. Both
            ' go through CInt, so a stored fraction is rounded to a whole number.
            gintIntrestRate = CInt(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ImpVolIntrestRate, CStr(9)))
            gintDividentRate = CInt(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ImpVolDividentRate, CStr(0)))

            ' These order limits stay as text. An empty string means that no limit has been saved.
            gstrMaxOrderQuantity = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MaxOrderQuantity, "")
            gstrMinOrderQuantity = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MinOrderQuantity, "")
            gstrMaxOrderValue = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MaxOrderValue, "")

            gblnShowAdminPopUp = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowAdminPopUp, CStr(True)))
            gblnDisableConfirmationPopUp = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DisableConfirmationPopUp, CStr(False)))

            ' The retain-client flag is read once and copied to both the buy/sell control and the
            ' quote order-entry form, so both entry screens behave the same way.
            OrderEntry.BuySellControl.RETAIN_CLIENT = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.RetainClient, CStr(False)))
            frmQuoteOrderEntry.RETAIN_CLIENT = OrderEntry.BuySellControl.RETAIN_CLIENT

            gstrAccountPrefix = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.AccountPrefix, "")
            ' A prefix made only of spaces counts as no prefix. In that case the control receives
            ' an empty string, not the blank text. A non-blank prefix is passed on exactly as
            ' stored, untrimmed.
            If gstrAccountPrefix.Trim.Length > 0 Then
                LoginBackOfficeIdControl.BackOffice.ShowOrderEntryAccountPrfix = True
                LoginBackOfficeIdControl.BackOffice.OrderEntryAccountPrefix = gstrAccountPrefix
            Else
                LoginBackOfficeIdControl.BackOffice.ShowOrderEntryAccountPrfix = False
                LoginBackOfficeIdControl.BackOffice.OrderEntryAccountPrefix = ""
            End If
            ' The report prefix is handed to the back-office control as stored, with no blank
            ' check.
            gstrRptAccountPrefix = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ReportAccountPrefix, "")
            LoginBackOfficeIdControl.BackOffice.AccountPrefix = gstrRptAccountPrefix

            gblnRefreshBooksOnBroadcast = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.RefreshBooksOnBroadcast, CStr(False)))
            gblnRefreshMTM = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.RefreshMTMInNetPostion, CStr(False)))
            gblnOnlineMTMPL = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowOnlineMTMPL, CStr(False)))
            gblnOnlineMTMPL = False
            gblnFloatingIndices = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FloatingIndices, CStr(False)))
            gblnShowAdminOrderTradeMessages = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowAdminOrderTradeMessage, CStr(False)))
            gintHighlightedDecInMBPMW = CInt(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.HighlightedDecimal, CStr(2)))
            gintBSECOMMDecInMBPMW = CInt(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.BSECOMMDecimal, CStr(2)))
            gblnDisplaySelectedContractInAdd = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DisplaySelectedContractInAdd, CStr(False)))

            ' The saved account code seeds the back-office id that the buy/sell control treats as
            ' the previous order's id.
            OrderEntry.BuySellControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.AccountCode, "")
            ' Order retention status defaults to the General.EOTODY constant when nothing is
            ' stored.
            gstrOrdRetentionStatus = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.OrdRetentionStatus, General.EOTODY)
            gblnDoNotCloseMWonLock = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DoNotCloseMWonLock, CStr(False)))

            gblnSaveWindowLocationAndState = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SaveWindowLocationAndState, CStr(False)))
            gblnShowDownloadScriptsWarningOnLogin = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowDownloadScriptsWarningOnLogin, CStr(True)))

            ' The arbitrage price type and volume type fall back to the LTP and fixed constants.
            ' The volume value itself defaults to empty.
            gstrArbitrageOrderPriceType = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ArbitrageOrderPriceType, General.ARBITRAGE_ORDERPRICE_TYPE_LTP)
            gstrArbitrageOrderVolumeType = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ArbitrageOrderVolumeType, General.ARBITRAGE_ORDERVOLUME_TYPE_FIXED)
            gstrArbitrageOrderVolumeValue = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ArbitrageOrderVolumeValue, "")

            gblnControlOnOrderEntry = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ControlOnOrderEntry, CStr(True)))
            gblnCustomOrderEntryKeys = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.CustomOrderEntryKeys, CStr(False)))
            gblnPromptIf_T_GroupScrip = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.PromptUserInTGroup, CStr(False)))
            gstrOrderKey1 = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.CustomOrderKey1, "")
            gstrOrderKey2 = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.CustomOrderKey2, "")

            gblnShowOrderDetails = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowOrderDetails, CStr(False)))
            ' The control that receives focus on order entry defaults to "Quantity".
            gstrSetFocusOnControl = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FocusOnOrderControl, "Quantity")

            gblnShowSingleLineBroadCast = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowSingleLineBroadCast, CStr(False)))
            gblnSetSingleLineFontonly = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SetSingleLineFontColourOnly, CStr(False)))
            gblnShowExchangeMesages = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowExchangeMesages, CStr(False)))
            ' Both font settings are assigned directly from the stored text or from the General
            ' font constants. Option Strict Off lets the string go into these object globals
            ' without an explicit conversion.
            gobjInteractiveMessageFont = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SelectedInteractiveMessageFont, General.INTERACTIVE_FONT)
            gobjIndicesFont = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SelectedIndicesFont, General.INDICES_FONT)

            ' Confirmation and trade message colours fall back to the matching General constants,
            ' one each for buy and sell.
            gstrBUYConfirmMsgColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.BUYConfirmMsgColor, General.BUYConfirmMsgColor)
            gstrSELLConfirmMsgColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SELLConfirmMsgColor, General.SELLConfirmMsgColor)
            gstrBUYTradeMsgColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.BUYTradeMsgColor, General.BUYTradeMsgColor)
            gstrSELLTradeMsgColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SELLTradeMsgColor, General.SELLTradeMsgColor)

            gobjMBPBuyForeColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPBuyFOREColor, General.MBPBUYColor)
            gobjMBPSellForeColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPSellFOREColor, General.MBPSELLColor)
            gobjMBPBuyBackColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPBuyBackGroundColor, General.MBPBUYBackGroundColor)
            gobjMBPSellBackColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPSellBackGroundColor, General.MBPSELLBackGroundColor)
            gblnTimeInStatusStripDefault = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.TimeInStatusStripDefault, CStr(True)))
            gblnDownloadClientMasterOnLogin = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DownloadClientMasterOnLogin, CStr(True)))

            ' An empty string means no custom colour is stored for the status-strip time display.
            gstrTimeInStatusStripForeColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.TimeInStatusStripForeGroundColor, "")
            gstrTimeInStatusStripBackColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.TimeInStatusStripBackGroundColor, "")
            gblnSetBlankBankOfficeId = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SetBlankBackOfficeId, CStr(False)))

            OrderEntry.BuySellControl.CONTROL_ON_ORDER_ENTRY = gblnControlOnOrderEntry
            frmQuoteOrderEntry.CONTROL_ON_ORDER_ENTRY = gblnControlOnOrderEntry
            OrderEntry.BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.AlwaysUseDefaultExchange, CStr(False)))
            OrderEntry.BuySellControl.DEFAULT_EXCHANGE = gstrDefaultExchange

            ' One stored flag drives colouring for all three list implementations, so they cannot
            ' disagree.
            gblnUSEColorReports = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.UseColoredReports, CStr(False)))
            InheritedList.InheritedList.USE_COLORS = gblnUSEColorReports
            InheritedList.InheritedVirtualListfast.USE_COLORS = gblnUSEColorReports
            FasTradeListview.ObjectListView.UseColor = gblnUSEColorReports

            'font settings
            gstrListViewColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ListViewColor, "")
            ' The stored value is expected in the form "fontname,size,style", for example
            ' "Arial,9,1". Traced through the code, that gives a 9-point Arial in bold.
            If Not String.IsNullOrWhiteSpace(gstrListViewColor) Then
                Dim arr As String() = gstrListViewColor.Split(CChar(","))
                ' Any value that does not split into exactly three parts is ignored, and the list
                ' fonts keep whatever they had before.
                If arr.Length = 3 Then
                    Dim fntStyle As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular

                    ' Only one style is applied. Regular is zero, so adding 1, 2, 4 or 8 gives
                    ' bold, italic, underline or strikeout. Any other number, such as 3, leaves
                    ' the font regular. A non-numeric third part throws here, outside the inner
                    ' Try, so it reaches the outer handler and the settings after this block are
                    ' not read.
                    If CType(arr(2), Double) = 1 Then
                        fntStyle = fntStyle + System.Drawing.FontStyle.Bold
                    ElseIf CType(arr(2), Double) = 2 Then
                        fntStyle = fntStyle + System.Drawing.FontStyle.Italic
                    ElseIf CType(arr(2), Double) = 4 Then
                        fntStyle = fntStyle + System.Drawing.FontStyle.Underline
                    ElseIf CType(arr(2), Double) = 8 Then
                        fntStyle = fntStyle + System.Drawing.FontStyle.Strikeout
                    End If

                    ' Font construction sits in its own Try so that an unknown font name or bad
                    ' size is swallowed, and the remaining settings still load with the list fonts
                    ' unchanged.
                    Try
                        InheritedList.InheritedList.ListViewFont = New System.Drawing.Font(arr(0), CType(arr(1), Single), fntStyle)
                        ' The virtual list is given the same Font instance as the standard list,
                        ' so both always render with one font.
                        InheritedList.InheritedVirtualListfast.ListViewFont = InheritedList.InheritedList.ListViewFont
                    Catch ex As Exception
                    End Try
                End If
            End If

            ' Book freezing defaults to True when no value is stored.
            gblnFeezeKeyBooks = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FreezeKeyBooks, CStr(True)))
            gblnShowSquareOffInNetPosition = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowSquareOffInNetPosition, CStr(False)))
            gblnShowCancelAllInOrderBook = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowCancelAllInOrderBook, CStr(True))) ' Show Or hide cancel all (pending order) in order book.
            ' Header and title-bar visibility are set on the multi-leg market watch form itself,
            ' not held in globals.
            frmMultiLegMW.SHOW_HEADER = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowHeader, CStr(True)))
            frmMultiLegMW.SHOW_TITLE_BAR = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowTitleBar, CStr(True)))
            gblnShowFastOrderEntryPanel = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FasmineLixtry, CStr(False)))
            gblnBeepOnTrade = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.BeepOnTrade, CStr(False)))
            gblnDownloadAllTradesOnQuery = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DownloadTradesOnQuery, CStr(False)))
            gblnRowSelectionChangeOnAutoRefresh = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.RowSelectionChangeOnAR, CStr(True)))
            gblnDefaultOpenSearchPanelInBooks = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaultOpenSearchPanelInBooks, CStr(False)))
            gblnBeepOnOrder = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.BeepOnOrder, CStr(False)))
            gblnBeepOnTrigger = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.BeepOnTrigger, CStr(False)))

            ' The concise view and hide-grid-lines flags go straight to the market-by-price forms.
            frmMarketByPrice.ShowConciseMBP = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPConcise, CStr(False)))
            frmMarketByPrice.HideGridLines = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPHideGridLines, CStr(False)))
            ' The same MBPHideGridLines key is read a second time for the auction window, so both
            ' windows always follow one setting.
            frmAuctionMBP.HideGridLines = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPHideGridLines, CStr(False)))
            TradeTickerSettings.ShowTradeTicker = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowTradeTicker, CStr(False)))
            ' The panel count stays as text and defaults to "5".
            TradeTickerSettings.NoOfPanels = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.TradeTickerNoOfPanels, "5")
            ' Ticker colours are stored as ARGB integers written as text. When unset, they default
            ' to the ARGB values of blue for buy and red for sell.
            TradeTickerSettings.BuyColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.TradeTickerBuyColor, Color.Blue.ToArgb().ToString())
            TradeTickerSettings.SellColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.TradeTickerSellColor, Color.Red.ToArgb().ToString())
            ' The trade ticker and the status bar are set to opposite visibility, so exactly one
            ' of the two strips shows.
            gfrmMDIMain.sbarTradeTicker.Visible = TradeTickerSettings.ShowTradeTicker
            gfrmMDIMain.sbarStatus.Visible = Not TradeTickerSettings.ShowTradeTicker
            MultiLegMW.MultiLegMW.ShowSymbolColor = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowSymbolColor, CStr(False)))

            gstrDefaultIndices = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaultIndices, "")
            gblnResizeMainWindow = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ResizeMainWindow, CStr(False)))
            gblnAutoShowExchangeTime = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.AutoShowExchangeTime, CStr(False)))
            ' The fallback key map comes from GetDefaultKeymappingBasedOnTitle. That function runs
            ' on every call, even when a key map is already stored, because the argument is
            ' evaluated before the lookup.
            gstrDefaultKeyMap = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaultKeymap, GetDefaultKeymappingBasedOnTitle())

            ' The window-layout flag is copied to GUI.FormDetails before the branch, so form code
            ' can see whether layouts should be saved.
            GUI.FormDetails.SaveWindowsLocationAndSize = gblnSaveWindowLocationAndState
            If (gblnSaveWindowLocationAndState) Then
                ' The window-settings table is opened for the same user before any layout is read
                ' from it.
                UserWindowSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
                ' Layouts are loaded only when none are held yet. A collection that is already
                ' filled is kept, so calling this method again does not replace layouts that are
                ' in use.
                If (GUI.FormDetails.WindowsLocationAndSize Is Nothing) OrElse (GUI.FormDetails.WindowsLocationAndSize.Count = 0) Then
                    GUI.FormDetails.WindowsLocationAndSize = UserWindowSettings.GetWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
                End If

            Else
                ' When saving layouts is turned off, any layouts held in memory are dropped.
                GUI.FormDetails.WindowsLocationAndSize = Nothing
            End If

            'Load user centric alerts 
            If gobjUserAlertController Is Nothing Then
                ' The controller and the hit collection are created together only on the first
                ' call. Later calls skip this block entirely.
                gobjUserAlertController = New UserAlertsController()

                ' Create new observable collection
                gobjUserAlertsHit = New ObservableCollection(Of UserAlertHitNotification)
                ' The CollectionChanged handler is attached only when the collection is new, so
                ' repeated calls never add duplicate handlers.
                AddHandler gobjUserAlertsHit.CollectionChanged, AddressOf AlertHitCollectionChanged

            End If

        Catch ex As Exception
            ' Only the message is logged and nothing is rethrown. Settings read before the failure
            ' keep their new values, and those after it keep whatever they held before this call.
            Infrastructure.Logger.WriteLog("Error in GetUserSettings : " & ex.Message)
        End Try
    End Sub
End Module
