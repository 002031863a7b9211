' Copies the current user's order-entry, display, alert and layout preferences from module-level
' globals into settings stores. SaveUserSettingsSQL writes each preference as a key/value pair
' under the logged-in user's id over the SQL connection, opening the table first when needed.
' saveWindowLocations saves the window layout and picks the SQL or the SQLite store from the
' gblnLDBSelf and gblnLDBAll flags. The two SaveOnGlobalLevel methods write three shared colour
' flags under user id 0. The per-user methods do nothing unless a login with a non-zero UserId
' exists. The globals are only read, except gstrDefaultExchange, which can be filled in before
' saving.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports Finisar.SQLite
Imports Utilities
Imports BoltPlus
Imports Infrastructure.Constants
Imports Utilities.Utility
Imports Infrastructure.ValidationRules
Imports Infrastructure.ValidationRules.Models
Imports Infrastructure.ValidationRules.Serialization
Imports DownloadClientMaster
Imports DownloadNon_TradingSymbol
Imports DownloadScripMaster
Imports CommonDialog
Imports GUI.MDIViews


Partial Module modMDI

    ''' <summary>
    ''' Returns True only when every write below finishes without an exception. It returns False
    ''' when nobody is logged in, or when any call throws. In that case the first exception skips
    ''' all remaining writes, its message is logged, and control falls through to the final Return
    ''' False.
    ''' </summary>
    Public Function SaveUserSettingsSQL() As Boolean
        Try
            ' A missing login object or a UserId of 0 counts as no user. 0 is also the id the
            ' global-level methods at the end of this module write under, so per-user settings are
            ' never saved against it here.
            If gobjUtilityLoginDetails Is Nothing OrElse gobjUtilityLoginDetails.UserId = 0 Then
                Return False
            End If

            ' OpenTable runs only when the connection is Nothing or Closed. A connection in any
            ' other state is used as it is for the writes below.
            If gobjUserScreenFieldsConn Is Nothing OrElse gobjUserScreenFieldsConn.State = ConnectionState.Closed Then
                UserSettingsSQL.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
            End If

            ' A blank or whitespace-only exchange is replaced by the NSE exchange string. This
            ' assigns the global itself, so later readers also see the filled value. If
            ' gstrDefaultExchange is Nothing, Trim throws and the Catch makes the function return
            ' False before anything is written.
            If gstrDefaultExchange.Trim.Length <= 0 Then
                gstrDefaultExchange = gobjUtilityEMS.GetExchangeString(Constants.General.EX_NSE_VALUE)
            End If

            ' Each call writes one key for the current user. Some values are passed as they are,
            ' and many Boolean, colour and font values are passed as their ToString text. The form
            ' a setting is handed over in therefore depends on which line writes it, and code
            ' reading a key back has to expect that form.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DefaultMarket, gstrDefaultExchange)
            ' These Use-default flags are saved apart from the default values themselves, which
            ' are written a few lines further down.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.UseDefaultOrderDQ, gblnUseDefaultDQ)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.UseDefaultOrderDQPercentage, gblnUseDefaultDQPercent)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.UseDefaultOrderPice, gblnUseDefaultPrice)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.UseDefaultOrderQuantity, gblnUseDefaultQuantity)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.UseDefaultOrderProtectionPercentage, gblnUseDefaultProtectionPercentage)
            ' These are the numeric defaults that the preceding Use-default flags switch on or
            ' off. Both halves are needed to restore the same order-entry behaviour.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DefaulmineLixtryPrice, glngDefaultPrice)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DefaulmineLixtryQuantity, glngDefaultQuantity)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DefaulmineLixtryDQ, glngDefaultDisclosedQuantity)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DefaultDQPercentage, glngDQPercentage)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DefaulmineLixtryProtectionPercentage, glngDefaultProtectionPercentage)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DefaultProClientSelection, gblnDefaultSettingOfProClientIfApplicable)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DefaultDeliverySelection, gblnDefaultSettingOfDelivery)
            ' The default market watch id is read from the login details object, not from a module
            ' global.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DefaultMarketWatch, gobjUtilityLoginDetails.DefaultMWID)
            ' The delays are stored as the millisecond counts held in the globals, with no
            ' conversion.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DelayInScripSearchInMW, glngScripSearchTimeDelayInMilliSeconds)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DelayInUserSearch, glngUserSearchTimeDelayInMilliSeconds)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SearchByLoginID, gblnSearchByLoginId)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SearchByFirstName, gblnSearchByFirstName)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SearchByLastName, gblnSearchByLastName)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MaxCacheUserCollectionCount, glngMaxUserCollCount)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ImpVolIntrestRate, gintIntrestRate)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ImpVolDividentRate, gintDividentRate)
            ' The order quantity and value limits are held and stored as strings, not numbers.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MaxOrderQuantity, gstrMaxOrderQuantity)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MinOrderQuantity, gstrMinOrderQuantity)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MaxOrderValue, gstrMaxOrderValue)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowAdminPopUp, gblnShowAdminPopUp.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DisableConfirmationPopUp, gblnDisableConfirmationPopUp.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowDownloadScriptsWarningOnLogin, gblnShowDownloadScriptsWarningOnLogin.ToString)
            ' Retain-client state lives in a shared member of OrderEntry.BuySellControl, so the
            ' value saved is whatever that control type currently holds.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.RetainClient, OrderEntry.BuySellControl.RETAIN_CLIENT.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ReportAccountPrefix, gstrRptAccountPrefix)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.AccountPrefix, gstrAccountPrefix)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.RefreshBooksOnBroadcast, gblnRefreshBooksOnBroadcast.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.RefreshMTMInNetPostion, gblnRefreshMTM.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowOnlineMTMPL, gblnOnlineMTMPL.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.FloatingIndices, gblnFloatingIndices.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowAdminOrderTradeMessage, gblnShowAdminOrderTradeMessages.ToString)
            ' The decimal counts are integers and are turned into text before being stored.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.HighlightedDecimal, gintHighlightedDecInMBPMW.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.BSECOMMDecimal, gintBSECOMMDecInMBPMW.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DisplaySelectedContractInAdd, gblnDisplaySelectedContractInAdd.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.OrdRetentionStatus, gstrOrdRetentionStatus)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DoNotCloseMWonLock, gblnDoNotCloseMWonLock.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SaveWindowLocationAndState, gblnSaveWindowLocationAndState.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SetBlankBackOfficeId, gblnSetBlankBankOfficeId.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ArbitrageOrderPriceType, gstrArbitrageOrderPriceType)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ArbitrageOrderVolumeType, gstrArbitrageOrderVolumeType)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ArbitrageOrderVolumeValue, gstrArbitrageOrderVolumeValue)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ControlOnOrderEntry, gblnControlOnOrderEntry.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.CustomOrderEntryKeys, gblnCustomOrderEntryKeys.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.CustomOrderKey1, gstrOrderKey1)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.CustomOrderKey2, gstrOrderKey2)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowOrderDetails, gblnShowOrderDetails.ToString)
            ' The control that order entry should focus is stored by the text value held in
            ' gstrSetFocusOnControl.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.FocusOnOrderControl, gstrSetFocusOnControl)
            ' Like RetainClient, this flag is taken from a shared member of BuySellControl rather
            ' than a module global.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.AlwaysUseDefaultExchange, OrderEntry.BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowSingleLineBroadCast, gblnShowSingleLineBroadCast.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SetSingleLineFontColourOnly, gblnSetSingleLineFontonly.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowExchangeMesages, gblnShowExchangeMesages.ToString)
            ' Fonts are stored as the text their ToString produces. Code that reads these keys
            ' gets that text back, not a font object.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SelectedInteractiveMessageFont, gobjInteractiveMessageFont.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SelectedIndicesFont, gobjIndicesFont.ToString)
            ' The confirmation and trade message colours are already strings. ToString on them
            ' still throws if any of them is Nothing, which would end the save with False.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.BUYConfirmMsgColor, gstrBUYConfirmMsgColor.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SELLConfirmMsgColor, gstrSELLConfirmMsgColor.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.BUYTradeMsgColor, gstrBUYTradeMsgColor.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SELLTradeMsgColor, gstrSELLTradeMsgColor.ToString)
            ' The market-by-price fore and back colours are stored as their ToString text. Their
            ' stored form depends on the type of these global objects.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MBPBuyFOREColor, gobjMBPBuyForeColor.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MBPSellFOREColor, gobjMBPSellForeColor.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MBPBuyBackGroundColor, gobjMBPBuyBackColor.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MBPSellBackGroundColor, gobjMBPSellBackColor.ToString)
            ' AccountCode saves the back-office id used on the previous order, as held by
            ' BuySellControl, so it can be offered again later.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.AccountCode, OrderEntry.BuySellControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.TimeInStatusStripDefault, gblnTimeInStatusStripDefault.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.TimeInStatusStripForeGroundColor, gstrTimeInStatusStripForeColor.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.TimeInStatusStripBackGroundColor, gstrTimeInStatusStripBackColor.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DownloadClientMasterOnLogin, gblnDownloadClientMasterOnLogin.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.BeepOnTrade, gblnBeepOnTrade.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DownloadTradesOnQuery, gblnDownloadAllTradesOnQuery.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.RowSelectionChangeOnAR, gblnRowSelectionChangeOnAutoRefresh.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DefaultOpenSearchPanelInBooks, gblnDefaultOpenSearchPanelInBooks.ToString)
            ' The fast order entry panel flag is stored under the key named FasmineLixtry.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.FasmineLixtry, gblnShowFastOrderEntryPanel.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.BeepOnOrder, gblnBeepOnOrder.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.BeepOnTrigger, gblnBeepOnTrigger.ToString)
            ' From here on, several values come from shared members of other forms and types
            ' (frmMultiLegMW, frmMarketByPrice, TradeTickerSettings, MultiLegMW) and are passed
            ' without ToString. Only ShowTradeTicker is converted.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowHeader, frmMultiLegMW.SHOW_HEADER)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowTitleBar, frmMultiLegMW.SHOW_TITLE_BAR)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MBPConcise, frmMarketByPrice.ShowConciseMBP)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MBPHideGridLines, frmMarketByPrice.HideGridLines)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowTradeTicker, TradeTickerSettings.ShowTradeTicker.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.TradeTickerNoOfPanels, TradeTickerSettings.NoOfPanels)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.TradeTickerBuyColor, TradeTickerSettings.BuyColor)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.TradeTickerSellColor, TradeTickerSettings.SellColor)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowSymbolColor, MultiLegMW.MultiLegMW.ShowSymbolColor)
            ' The remaining report and book options are passed straight from their globals,
            ' without ToString.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.UseColoredReports, gblnUSEColorReports)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ListViewFont, gstrListViewColor)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.FreezeKeyBooks, gblnFeezeKeyBooks)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowSquareOffInNetPosition, gblnShowSquareOffInNetPosition)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowCancelAllInOrderBook, gblnShowCancelAllInOrderBook)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ResizeMainWindow, gblnResizeMainWindow)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.AutoShowExchangeTime, gblnAutoShowExchangeTime)
            ' This key name is taken from UserSettings, not UserSettingsSQL, but it is still
            ' written through UserSettingsSQL on the same SQL connection.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettings.DefaultKeymap, gstrDefaultKeyMap)
            ' The default indices are read live from the main MDI form. If gfrmMDIMain is Nothing,
            ' this last call throws after all the earlier keys have been sent, and the function
            ' returns False.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DefaultIndices, gfrmMDIMain.GetIndicesByTag())
            ' This is reached only when none of the writes above threw.
            Return True

        Catch ex As Exception
            ' Only the exception message is logged. The stack trace and the key that failed are
            ' not recorded.
            Infrastructure.Logger.WriteLog("Error in SaveUserSettingsSQL : " & ex.Message)
        End Try
        Return False

    End Function

    ''' <summary>
    ''' Saves the collection held in GUI.FormDetails.WindowsLocationAndSize for the current user.
    ''' Nothing is saved unless gblnSaveWindowLocationAndState is True. Every exception is swallowed
    ''' without logging and nothing is returned, so a caller cannot tell whether the save happened.
    ''' </summary>
    Public Sub saveWindowLocations()
        Try
            If gobjUtilityLoginDetails Is Nothing OrElse gobjUtilityLoginDetails.UserId = 0 Then
                Exit Sub
            End If

            ' Either flag sends the save to the SQL store. When both are False, the SQLite store
            ' is used instead.
            If gblnLDBSelf OrElse gblnLDBAll Then
                If gblnSaveWindowLocationAndState Then
                    ' A missing or closed connection is opened through UserSettingsSQL.OpenTable
                    ' first. The window-settings table below is then opened on that same
                    ' connection.
                    If gobjUserScreenFieldsConn Is Nothing OrElse gobjUserScreenFieldsConn.State = ConnectionState.Closed Then
                        UserSettingsSQL.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
                    End If
                    ' The window-settings table is opened on every call, not only when the
                    ' connection had to be opened. That way it is ready before
                    ' SaveWindowsLocationAndSize runs.
                    UserWindowSettingsSQL.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
                    UserWindowSettingsSQL.SaveWindowsLocationAndSize(gobjUserScreenFieldsConn, GUI.FormDetails.WindowsLocationAndSize, True)
                End If
            Else
                If gblnSaveWindowLocationAndState Then
                    ' This mirrors the SQL branch with the SQLite connection and the UserSettings
                    ' and UserWindowSettings classes. The order is the same: check the connection,
                    ' open the window table, then save.
                    If gobjSQLLiteUserScreenFieldsCon Is Nothing OrElse gobjSQLLiteUserScreenFieldsCon.State = ConnectionState.Closed Then
                        UserSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
                    End If
                    UserWindowSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
                    UserWindowSettings.SaveWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, GUI.FormDetails.WindowsLocationAndSize, True)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the button, tab and form back-colour flags under user id 0 through UserSettings, so
    ''' they apply across users. There is no login check and no Try block, so any exception from
    ''' OpenGlobalTable or SetValueForKey reaches the caller.
    ''' </summary>
    Public Sub SaveOnGlobalLevel()
        ' The global table is opened on every call before the three writes. Calling this
        ' repeatedly is therefore allowed by the code shown.
        UserSettings.OpenGlobalTable(gobjGlobalUserScreeFieldsConnection)
        UserSettings.SetValueForKey(gobjGlobalUserScreeFieldsConnection, 0, UserSettings.ShowButtonBackColor, gblnShowButtonBackColor)
        UserSettings.SetValueForKey(gobjGlobalUserScreeFieldsConnection, 0, UserSettings.ShowTabBackColor, gblnShowTabBackColor)
        UserSettings.SetValueForKey(gobjGlobalUserScreeFieldsConnection, 0, UserSettings.ShowFormBackColor, gblnShowFormBackColor)
    End Sub

    ''' <summary>
    ''' This is the SQL counterpart of SaveOnGlobalLevel, using the SQL global connection. The key
    ''' names still come from UserSettings, and the same three flags are written under id 0. As with
    ''' the SQLite version, exceptions are not caught here.
    ''' </summary>
    Public Sub SaveOnGlobalLevelSQL()
        UserSettingsSQL.OpenGlobalTable(gobjSQLGlobalUserScreensConn)
        UserSettingsSQL.SetValueForKey(gobjSQLGlobalUserScreensConn, 0, UserSettings.ShowButtonBackColor, gblnShowButtonBackColor)
        UserSettingsSQL.SetValueForKey(gobjSQLGlobalUserScreensConn, 0, UserSettings.ShowTabBackColor, gblnShowTabBackColor)
        UserSettingsSQL.SetValueForKey(gobjSQLGlobalUserScreensConn, 0, UserSettings.ShowFormBackColor, gblnShowFormBackColor)
    End Sub

End Module

