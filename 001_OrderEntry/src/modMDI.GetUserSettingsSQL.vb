' Loads the logged-in user's saved preferences and copies them into application-wide globals and
' into shared settings on the order entry, list, market-depth, multi-leg and ticker controls. The
' routine first opens the user's settings table on gobjUserScreenFieldsConn and then reads one key
' after another, each with a default value, though a few keys are read through UserSettings on
' gobjSQLLiteUserScreenFieldsCon instead. Some values are checked or worked on before use: the
' default exchange is validated, the account prefix switches a display flag, the list font text is
' parsed, and window positions load only when saving them is enabled. An exception ends the load
' and is logged, so settings after the failing read keep their earlier values.
#Region " Imports "

Imports System.Data.OleDb
Imports System.IO.Path
Imports GUI.ExceptionLogger
Imports GUI._frmSplash
Imports GUI.ApplicationUtilities
Imports GUI.FormLayoutSQLite
Imports GUI.FormDetails
Imports System.Data.SqlClient
Imports GUI.Broadcast
Imports Constants
Imports System.Xml.XPath
Imports GUI.RenmerioReportMsgStatusID

#End Region

Module modMDI

#Region " Methods "
    ''' <summary>
    ''' this sub loads the user settings
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetUserSettingsSQL()
        ' One Try covers the whole load. If a read or conversion fails partway, every assignment
        ' after it is skipped, and the globals it would have set keep whatever values they held
        ' before.
        Try
            ' Opening the table for this user must come first, because every UserSettingsSQL read
            ' below passes the same connection and relies on that table being open. It does not
            ' cover the UserSettings reads, which use the separate gobjSQLLiteUserScreenFieldsCon
            ' connection.
            Call UserSettingsSQL.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)

            ' EX_NSE is passed as the default exchange. The value read here is checked below
            ' before other code uses it.
            gstrDefaultExchange = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DefaultMarket, EX_NSE)

            ' When gobjUtilityEMS has not been created, no validation takes place and the stored
            ' or default exchange is used as it is.
            If Not gobjUtilityEMS Is Nothing Then
                ' The exchange name is first mapped to an id, and the id is then tested, so the
                ' saved value must be a name that GetExchangeId recognises.
                If Not gobjUtilityEMS.IsValidExchange(gobjUtilityEMS.GetExchangeId(gstrDefaultExchange)) Then

                    Dim arrVals As String() = gobjUtilityEMS.GetValidExchanges(False)
                    ' If no exchanges are valid, the array is empty and gstrDefaultExchange keeps
                    ' the invalid value. Otherwise the first valid exchange replaces it.
                    If arrVals.Length > 0 Then
                        gstrDefaultExchange = arrVals(0)
                    End If
                End If
            End If

            gobjUtilityLoginDetails.DefaultMWID = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DefaultMarketWatch, "")
            ' The flags and amounts from here to the protection percentage set the defaults that
            ' order entry fills in. The booleans default to False and the numbers default to 0.
            gblnUseDefaultDQ = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.UseDefaultOrderDQ, CStr(False))
            gblnUseDefaultDQPercent = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.UseDefaultOrderDQPercentage, CStr(False))
            gblnUseDefaultPrice = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.UseDefaultOrderPice, CStr(False))
            gblnUseDefaultQuantity = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.UseDefaultOrderQuantity, CStr(False))
            gblnUseDefaultProtectionPercentage = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.UseDefaultOrderProtectionPercentage, CStr(False))
            glngDefaultPrice = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DefaulmineLixtryPrice, CStr(0))
            glngDefaultQuantity = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DefaulmineLixtryQuantity, CStr(0))
            glngDefaultDisclosedQuantity = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DefaulmineLixtryDQ, CStr(0))
            glngDQPercentage = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DefaultDQPercentage, CStr(0))
            glngDefaultProtectionPercentage = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DefaulmineLixtryProtectionPercentage, CStr(0))
            gblnDefaultSettingOfProClientIfApplicable = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DefaultProClientSelection, CStr(False))
            gblnDefaultSettingOfDelivery = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DefaultDeliverySelection, CStr(True))
            ' Both search delays are in milliseconds and default to 300 and 1000.
            glngScripSearchTimeDelayInMilliSeconds = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DelayInScripSearchInMW, "300")
            glngUserSearchTimeDelayInMilliSeconds = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DelayInUserSearch, "1000")
            ' The three search-by flags are read through UserSettings on the other connection.
            ' Each is copied at once into LoginBackOfficeIdControl.User so the user lookup control
            ' and the globals stay in step.
            gblnSearchByLoginId = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettingsSQL.SearchByLoginID, CStr(True))
            LoginBackOfficeIdControl.User.SearchByLoginId = gblnSearchByLoginId
            gblnSearchByFirstName = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettingsSQL.SearchByFirstName, CStr(True))
            LoginBackOfficeIdControl.User.SearchByFirstName = gblnSearchByFirstName
            gblnSearchByLastName = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettingsSQL.SearchByLastName, CStr(True))
            LoginBackOfficeIdControl.User.SearchByLastName = gblnSearchByLastName
            ' This caps how many users are kept in the cache collection. It defaults to 20000.
            glngMaxUserCollCount = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MaxCacheUserCollectionCount, CStr(20000))

            ' These two defaults are passed as the numbers 9 and 0, not as text like the other
            ' defaults.
            gintIntrestRate = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ImpVolIntrestRate, 9)
            gintDividentRate = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ImpVolDividentRate, 0)

            ' The order limits are kept as strings and default to empty text.
            gstrMaxOrderQuantity = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MaxOrderQuantity, "")
            gstrMinOrderQuantity = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MinOrderQuantity, "")
            gstrMaxOrderValue = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MaxOrderValue, "")

            gblnShowAdminPopUp = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowAdminPopUp, CStr(True))
            gblnDisableConfirmationPopUp = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DisableConfirmationPopUp, CStr(False))

            ' The retain-client setting is read once and then mirrored onto frmQuoteOrderEntry, so
            ' both order entry screens behave the same way.
            OrderEntry.BuySellControl.RETAIN_CLIENT = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.RetainClient, CStr(False))
            frmQuoteOrderEntry.RETAIN_CLIENT = OrderEntry.BuySellControl.RETAIN_CLIENT

            gstrAccountPrefix = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.AccountPrefix, "")
            ' Trim means a prefix made only of spaces counts as empty and turns the prefix display
            ' off. When the prefix is not empty, the untrimmed value is what gets passed to the
            ' control.
            If gstrAccountPrefix.Trim.Length > 0 Then
                LoginBackOfficeIdControl.BackOffice.ShowOrderEntryAccountPrfix = True
                LoginBackOfficeIdControl.BackOffice.OrderEntryAccountPrefix = gstrAccountPrefix
            Else
                LoginBackOfficeIdControl.BackOffice.ShowOrderEntryAccountPrfix = False
                LoginBackOfficeIdControl.BackOffice.OrderEntryAccountPrefix = ""
            End If

            ' The report prefix goes to LoginBackOfficeIdControl.BackOffice.AccountPrefix whether
            ' or not it is empty, unlike the order entry prefix above.
            gstrRptAccountPrefix = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ReportAccountPrefix, "")
            LoginBackOfficeIdControl.BackOffice.AccountPrefix = gstrRptAccountPrefix

            gblnRefreshBooksOnBroadcast = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.RefreshBooksOnBroadcast, CStr(False))

            gblnRefreshMTM = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.RefreshMTMInNetPostion, CStr(False))
            gblnOnlineMTMPL = False
            ' The flag is reset to False just before the read, so the value that stands comes from
            ' the stored setting or its False default.
            gblnOnlineMTMPL = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowOnlineMTMPL, CStr(False))
            gblnFloatingIndices = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FloatingIndices, CStr(False))

            gblnShowAdminOrderTradeMessages = _
                UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowAdminOrderTradeMessage, CStr(False))

            'Set the values in the respective variables
            gintHighlightedDecInMBPMW = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.HighlightedDecimal, "2")
            ' Both decimal globals are set from the same HighlightedDecimal key, with a default of
            ' "2".
            gintBSECOMMDecInMBPMW = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.HighlightedDecimal, "2")

            gblnDisplaySelectedContractInAdd = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DisplaySelectedContractInAdd, CStr(False))

            ' This seeds the back office id of the previous order from the saved AccountCode, so
            ' the first order can start with that account.
            OrderEntry.BuySellControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.AccountCode, "")

            ' Order retention defaults to the EOTODY constant.
            gstrOrdRetentionStatus = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.OrdRetentionStatus, EOTODY)

            gblnDoNotCloseMWonLock = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DoNotCloseMWonLock, CStr(False))

            'For Save Windows location 
            gblnSaveWindowLocationAndState = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.SaveWindowLocationAndState, CStr(False))

            gblnShowDownloadScriptsWarningOnLogin = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowDownloadScriptsWarningOnLogin, CStr(True))

            ' The arbitrage price and volume types default to the LTP and FIXED constants. The
            ' volume value defaults to empty text.
            gstrArbitrageOrderPriceType = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ArbitrageOrderPriceType, ARBITRAGE_ORDERPRICE_TYPE_LTP)
            gstrArbitrageOrderVolumeType = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ArbitrageOrderVolumeType, ARBITRAGE_ORDERVOLUME_TYPE_FIXED)
            gstrArbitrageOrderVolumeValue = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ArbitrageOrderVolumeValue, "")

            gblnControlOnOrderEntry = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ControlOnOrderEntry, CStr(True))

            gblnCustomOrderEntryKeys = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.CustomOrderEntryKeys, CStr(False))

            ' The two custom order keys are loaded even when gblnCustomOrderEntryKeys is False.
            gstrOrderKey1 = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.CustomOrderKey1, "")
            gstrOrderKey2 = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.CustomOrderKey2, "")

            gblnShowOrderDetails = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowOrderDetails, CStr(False))

            ' The control that gets focus on order entry defaults to "Quantity".
            gstrSetFocusOnControl = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FocusOnOrderControl, "Quantity")

            gblnShowSingleLineBroadCast = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowSingleLineBroadCast, CStr(False))

            gblnSetSingleLineFontonly = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.SetSingleLineFontColourOnly, CStr(False))

            gblnShowExchangeMesages = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowExchangeMesages, CStr(False))


            ' The two fonts fall back to the INTERACTIVE_FONT and INDICES_FONT constants when
            ' nothing is stored.
            gobjInteractiveMessageFont = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.SelectedInteractiveMessageFont, INTERACTIVE_FONT)
            gobjIndicesFont = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.SelectedIndicesFont, INDICES_FONT)

            ' The confirmation and trade message colours each default to the matching constant of
            ' the same name.
            gstrBUYConfirmMsgColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.BUYConfirmMsgColor, BUYConfirmMsgColor)
            gstrSELLConfirmMsgColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.SELLConfirmMsgColor, SELLConfirmMsgColor)
            gstrBUYTradeMsgColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.BUYTradeMsgColor, BUYTradeMsgColor)
            gstrSELLTradeMsgColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.SELLTradeMsgColor, SELLTradeMsgColor)

            ' The fore and back colours of the market-by-price buy and sell sides default to the
            ' MBP constants in Constants.
            gobjMBPBuyForeColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPBuyFOREColor, Constants.MBPBUYColor)
            gobjMBPSellForeColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPSellFOREColor, Constants.MBPSELLColor)
            gobjMBPBuyBackColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPBuyBackGroundColor, Constants.MBPBUYBackGroundColor)
            gobjMBPSellBackColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPSellBackGroundColor, Constants.MBPSELLBackGroundColor)

            gblnTimeInStatusStripDefault = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.TimeInStatusStripDefault, CStr(True))

            gblnDownloadClientMasterOnLogin = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DownloadClientMasterOnLogin, CStr(True))

            ' Empty defaults for the status strip colours mean no custom colour is stored.
            gstrTimeInStatusStripForeColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.TimeInStatusStripForeGroundColor, "")
            gstrTimeInStatusStripBackColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.TimeInStatusStripBackGroundColor, "")
            gblnSetBlankBankOfficeId = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.SetBlankBackOfficeId, CStr(False))

            ' This has to follow the ControlOnOrderEntry read higher up, since it copies that
            ' value into both order entry screens.
            OrderEntry.BuySellControl.CONTROL_ON_ORDER_ENTRY = gblnControlOnOrderEntry
            frmQuoteOrderEntry.CONTROL_ON_ORDER_ENTRY = gblnControlOnOrderEntry
            OrderEntry.BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.AlwaysUseDefaultExchange, CStr(False))
            ' The default exchange is handed over only at this point, after the validation above
            ' may have replaced it.
            OrderEntry.BuySellControl.DEFAULT_EXCHANGE = gstrDefaultExchange

            ' One flag turns colouring on for all three list types at once.
            gblnUSEColorReports = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.UseColoredReports, CStr(False))
            InheritedList.InheritedList.USE_COLORS = gblnUSEColorReports
            InheritedList.InheritedVirtualListfast.USE_COLORS = gblnUSEColorReports
            RenmeRioListview.ObjectListView.UseColor = gblnUSEColorReports

            ' The font is stored as "name,size,style". The default "Tahoma,9.75,0" splits into
            ' three parts and gives Tahoma at 9.75 points in the regular style.
            gstrListViewColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ListViewColor, "Tahoma,9.75,0")
            If Not String.IsNullOrWhiteSpace(gstrListViewColor) Then
                Dim strArray() As String = gstrListViewColor.Split(","c)
                ' A value that does not split into exactly three parts is ignored, and the current
                ' list font stays in place.
                If strArray.Length = 3 Then
                    Dim newFontStyle As System.Drawing.FontStyle = FontStyle.Regular
                    ' Only the single style values 1, 2, 4 and 8 are recognised. For example
                    ' "Arial,10,1" gives bold, while a combined value such as 3 matches none of
                    ' them and stays regular. Text that is not numeric makes CDbl throw outside
                    ' the inner Try, which ends the whole load.
                    If CDbl(strArray(2)) = 1 Then
                        newFontStyle = newFontStyle + FontStyle.Bold
                    ElseIf CDbl(strArray(2)) = 2 Then
                        newFontStyle = newFontStyle + FontStyle.Italic
                    ElseIf CDbl(strArray(2)) = 4 Then
                        newFontStyle = newFontStyle + FontStyle.Strikeout
                    ElseIf CDbl(strArray(2)) = 8 Then
                        newFontStyle = newFontStyle + FontStyle.Underline
                    End If
                    ' The inner Try swallows errors from building the font, such as a size that is
                    ' not a number, so a bad font entry leaves the earlier fonts unchanged and the
                    ' load goes on.
                    Try
                        InheritedList.InheritedList.ListViewFont = New Font(strArray(0), CType(strArray(1), System.Single), newFontStyle)
                        ' The virtual list gets the same Font instance that the standard list
                        ' uses.
                        InheritedList.InheritedVirtualListfast.ListViewFont = InheritedList.InheritedList.ListViewFont
                    Catch ex As Exception
                    End Try
                End If
            End If

            gblnFeezeKeyBooks = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FreezeKeyBooks, CStr(True))

            gblnShowSquareOffInNetPosition = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowSquareOffInNetPosition, CStr(False))
            gblnShowCancelAllInOrderBook = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowCancelAllInOrderBook, CStr(True))
            ' The multi-leg window's header and title bar settings are static fields and both
            ' default to True.
            frmMultiLegMW.SHOW_HEADER = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowHeader, CStr(True))

            frmMultiLegMW.SHOW_TITLE_BAR = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowTitleBar, CStr(True))

            gblnShowFastOrderEntryPanel = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FasmineLixtry, CStr(False))

            gblnBeepOnTrade = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.BeepOnTrade, CStr(False))

            gblnDownloadAllTradesOnQuery = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DownloadTradesOnQuery, CStr(False))

            gblnRowSelectionChangeOnAutoRefresh = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.RowSelectionChangeOnAR, CStr(True))

            gblnDefaultOpenSearchPanelInBooks = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DefaultOpenSearchPanelInBooks, CStr(False))

            gblnBeepOnOrder = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.BeepOnOrder, CStr(False))

            gblnBeepOnTrigger = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.BeepOnTrigger, CStr(False))

            ' One MBPHideGridLines key controls the grid lines on both frmMarketByPrice and
            ' frmAuctionMBP.
            frmMarketByPrice.ShowConciseMBP = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPConcise, CStr(False))
            frmMarketByPrice.HideGridLines = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPHideGridLines, CStr(False))
            frmAuctionMBP.HideGridLines = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPHideGridLines, CStr(False))

            TradeTickerSettings.ShowTradeTicker = CBool(UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowTradeTicker, CStr(False)))
            TradeTickerSettings.NoOfPanels = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.TradeTickerNoOfPanels, "5")
            ' The ticker colours default to the ARGB integer of Blue and Red, written as text.
            TradeTickerSettings.BuyColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.TradeTickerBuyColor, Color.Blue.ToArgb.ToString())
            TradeTickerSettings.SellColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.TradeTickerSellColor, Color.Red.ToArgb.ToString())
            ' The trade ticker and the status bar share the same place, so showing one always
            ' hides the other.
            gfrmMDIMain.sbarTradeTicker.Visible = TradeTickerSettings.ShowTradeTicker
            gfrmMDIMain.sbarStatus.Visible = Not TradeTickerSettings.ShowTradeTicker

            MultiLegMW.MultiLegMW.ShowSymbolColor = CBool(UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowSymbolColor, CStr(False)))
            gstrDefaultIndices = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DefaultIndices, "")

            gblnResizeMainWindow = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ResizeMainWindow, CStr(False))

            ' The key map is read through UserSettings on the other connection and defaults to
            ' "1".
            gstrDefaultKeyMap = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaultKeymap, CStr(1))

            gblnAutoShowExchangeTime = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.AutoShowExchangeTime, CStr(False))

            ' FormDetails is told whether saving window positions is on before the positions
            ' themselves are loaded or cleared.
            GUI.FormDetails.SaveWindowsLocationAndSize = gblnSaveWindowLocationAndState

            If gblnSaveWindowLocationAndState Then
                UserWindowSettingsSQL.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
                ' Window positions are loaded only when none are held yet, so if this runs again
                ' the collection already in memory is kept and not reread.
                If GUI.FormDetails.WindowsLocationAndSize Is Nothing OrElse GUI.FormDetails.WindowsLocationAndSize.Count = 0 Then
                    GUI.FormDetails.WindowsLocationAndSize = UserWindowSettingsSQL.GetWindowsLocationAndSize(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
                End If
            Else
                ' When saving is off, the stored positions are dropped so that windows do not
                ' restore old locations.
                GUI.FormDetails.WindowsLocationAndSize = Nothing
            End If

        Catch ex As Exception
            ' Only the exception message is logged, and nothing is rethrown, so the caller carries
            ' on with whatever settings loaded before the failure.
            Infrastructure.Logger.WriteLog("Error in GetUserSettingsSQL : " & ex.Message)
        End Try
    End Sub
#End Region

End Module
