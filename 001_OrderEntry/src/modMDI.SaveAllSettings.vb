' Writes the logged-in user's preferences to a SQLite-backed settings store, one key per value,
' and defines a set of request-book filter fields. SaveAllSettings stops with False when no user
' is logged in. Otherwise it opens the settings table for that user and writes each value as text
' under a UserSettings key. It then saves the window layout only when the window-saving flag is
' on. The values come from module globals, from the login details and from shared members of
' several forms and controls, so the save captures whatever they hold at the moment it runs.
' RequestBookFilterParameters holds filter values as strings, and its Exchange, Market and Segment
' setters turn "0" into an empty string.
Option Strict Off
Option Explicit On
Imports System.Text
Imports Infrastructure

Partial Module modMDI

#Region "Users Settings"

    ''' <summary>
    ''' Returns True only after every write has finished without an exception. It returns False when
    ''' there is no usable user, or when any step throws, because the Catch block ends without a
    ''' Return and a Boolean function then yields its default, False. Every write uses the same
    ''' connection and user id, so all the values land under one user.
    ''' </summary>
    Private Function SaveAllSettings() As Boolean

        Try

            ' OrElse stops the check before UserId is read when the login object is Nothing, so
            ' that case does not throw. A UserId of 0 is treated the same as no login, and nothing
            ' is opened or written.
            If gobjUtilityLoginDetails Is Nothing OrElse gobjUtilityLoginDetails.UserId = 0 Then
                Return False
            End If

            'Open table 
            UserSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)

            ' The global itself is replaced, not just the saved copy, so the rest of the
            ' application sees the fallback too. For example, "   " trims to length 0 and gets the
            ' exchange string for the NSE constant. A Nothing value would throw at Trim and go
            ' straight to the Catch block, before any key is written.
            If gstrDefaultExchange.Trim.Length <= 0 Then
                gstrDefaultExchange = gobjUtilityEMS.GetExchangeString(Constants.General.EX_NSE_VALUE)
            End If

            'Save to database
            'Set values in the table 
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DefaultMarket, gstrDefaultExchange)
            ' CStr on a Boolean gives "True" or "False", the same text that .ToString gives on
            ' later lines. Both forms therefore store identical strings, and a reader of these
            ' keys can treat them alike.
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.UseDefaultOrderDQ, CStr(gblnUseDefaultDQ))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.UseDefaultOrderDQPercentage, CStr(gblnUseDefaultDQPercent))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.UseDefaultOrderPice, CStr(gblnUseDefaultPrice))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.UseDefaultOrderQuantity, CStr(gblnUseDefaultQuantity))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.UseDefaultOrderProtectionPercentage, CStr(gblnUseDefaultProtectionPercentage))

            ' The numeric globals are stored as their plain digits through CStr. For example, a
            ' default price of 100 is stored as "100".
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DefaulmineLixtryPrice, CStr(glngDefaultPrice))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DefaulmineLixtryQuantity, CStr(glngDefaultQuantity))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DefaulmineLixtryDQ, CStr(glngDefaultDisclosedQuantity))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DefaultDQPercentage, CStr(glngDQPercentage))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DefaulmineLixtryProtectionPercentage, CStr(glngDefaultProtectionPercentage))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DefaultProClientSelection, CStr(gblnDefaultSettingOfProClientIfApplicable))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DefaultDeliverySelection, CStr(gblnDefaultSettingOfDelivery))
            ' This value comes from the login details object rather than from a module global, and
            ' it is passed on without any conversion.
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DefaultMarketWatch, gobjUtilityLoginDetails.DefaultMWID)

            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DelayInScripSearchInMW, CStr(glngScripSearchTimeDelayInMilliSeconds))

            ' The order limits are already strings, so they are stored exactly as held, with no
            ' parsing or range check in this method.
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MaxOrderQuantity, gstrMaxOrderQuantity)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MinOrderQuantity, gstrMinOrderQuantity)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MaxOrderValue, gstrMaxOrderValue)


            ' .ToString on a global that holds Nothing throws, which sends control to the Catch
            ' block. Any keys written before that point are not undone by this method, so a failed
            ' save can leave a mix of new and old values.
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowAdminPopUp, gblnShowAdminPopUp.ToString)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DisableConfirmationPopUp, gblnDisableConfirmationPopUp.ToString)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowDownloadScriptsWarningOnLogin, gblnShowDownloadScriptsWarningOnLogin.ToString)

            ' Several values are read from shared members of other classes (BuySellControl,
            ' frmMultiLegMW, frmMarketByPrice, TradeTickerSettings and MultiLegMW) rather than
            ' from module globals, so the save records their state at this moment.
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.RetainClient, OrderEntry.BuySellControl.RETAIN_CLIENT.ToString)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ReportAccountPrefix, gstrRptAccountPrefix)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.AccountPrefix, gstrAccountPrefix)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.RefreshBooksOnBroadcast, gblnRefreshBooksOnBroadcast.ToString)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.RefreshMTMInNetPostion, gblnRefreshMTM.ToString)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowOnlineMTMPL, gblnOnlineMTMPL.ToString)

            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowSquareOffInNetPosition, CStr(gblnShowSquareOffInNetPosition))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowCancelAllInOrderBook, CStr(gblnShowCancelAllInOrderBook))

            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FloatingIndices, gblnFloatingIndices.ToString)

            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowAdminOrderTradeMessage, gblnShowAdminOrderTradeMessages.ToString)

            ' The Integer decimal-place settings are written as digits, so a setting of 2 is
            ' stored as "2".
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.HighlightedDecimal, gintHighlightedDecInMBPMW.ToString)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.BSECOMMDecimal, gintBSECOMMDecInMBPMW.ToString)

            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DelayInUserSearch, CStr(glngUserSearchTimeDelayInMilliSeconds))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SearchByLoginID, CStr(gblnSearchByLoginId))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SearchByFirstName, CStr(gblnSearchByFirstName))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SearchByLastName, CStr(gblnSearchByLastName))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MaxCacheUserCollectionCount, CStr(glngMaxUserCollCount))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ImpVolIntrestRate, CStr(gintIntrestRate))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ImpVolDividentRate, CStr(gintDividentRate))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DisplaySelectedContractInAdd, gblnDisplaySelectedContractInAdd.ToString)

            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.OrdRetentionStatus, gstrOrdRetentionStatus)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DoNotCloseMWonLock, gblnDoNotCloseMWonLock.ToString)
            ' This flag is saved like the others, and it also decides at the end of the method
            ' whether window positions and sizes are written at all.
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SaveWindowLocationAndState, gblnSaveWindowLocationAndState.ToString)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SetBlankBackOfficeId, gblnSetBlankBankOfficeId.ToString)

            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ArbitrageOrderPriceType, gstrArbitrageOrderPriceType)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ArbitrageOrderVolumeType, gstrArbitrageOrderVolumeType)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ArbitrageOrderVolumeValue, gstrArbitrageOrderVolumeValue)

            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ControlOnOrderEntry, gblnControlOnOrderEntry.ToString)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.CustomOrderEntryKeys, gblnCustomOrderEntryKeys.ToString)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.PromptUserInTGroup, gblnPromptIf_T_GroupScrip.ToString)

            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.CustomOrderKey1, gstrOrderKey1)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.CustomOrderKey2, gstrOrderKey2)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowOrderDetails, gblnShowOrderDetails.ToString)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FocusOnOrderControl, gstrSetFocusOnControl)

            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.AlwaysUseDefaultExchange, OrderEntry.BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE.ToString)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowSingleLineBroadCast, gblnShowSingleLineBroadCast.ToString)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SetSingleLineFontColourOnly, gblnSetSingleLineFontonly.ToString)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowExchangeMesages, gblnShowExchangeMesages.ToString)

            ' These objects are stored as whatever text their ToString returns. Restoring them
            ' later depends on that text being parseable back into the same object.
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SelectedInteractiveMessageFont, gobjInteractiveMessageFont.ToString)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SelectedIndicesFont, gobjIndicesFont.ToString)

            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.BUYConfirmMsgColor, gstrBUYConfirmMsgColor.ToString)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SELLConfirmMsgColor, gstrSELLConfirmMsgColor.ToString)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.BUYTradeMsgColor, gstrBUYTradeMsgColor.ToString)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SELLTradeMsgColor, gstrSELLTradeMsgColor.ToString)

            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MBPBuyFOREColor, gobjMBPBuyForeColor.ToString)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MBPSellFOREColor, gobjMBPSellForeColor.ToString)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MBPBuyBackGroundColor, gobjMBPBuyBackColor.ToString)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MBPSellBackGroundColor, gobjMBPSellBackColor.ToString)

            ' The account code saved is the back-office id that BuySellControl kept from the
            ' previous order, so the stored value follows the last order entered.
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.AccountCode, OrderEntry.BuySellControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.TimeInStatusStripDefault, gblnTimeInStatusStripDefault.ToString)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.TimeInStatusStripForeGroundColor, gstrTimeInStatusStripForeColor.ToString)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.TimeInStatusStripBackGroundColor, gstrTimeInStatusStripBackColor.ToString)

            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DownloadClientMasterOnLogin, gblnDownloadClientMasterOnLogin.ToString)

            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.BeepOnTrade, gblnBeepOnTrade.ToString)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DownloadTradesOnQuery, gblnDownloadAllTradesOnQuery.ToString)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.RowSelectionChangeOnAR, gblnRowSelectionChangeOnAutoRefresh.ToString)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.BeepOnOrder, gblnBeepOnOrder.ToString)

            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FasmineLixtry, gblnShowFastOrderEntryPanel.ToString)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.BeepOnTrigger, gblnBeepOnTrigger.ToString)

            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowHeader, CStr(frmMultiLegMW.SHOW_HEADER))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowTitleBar, CStr(frmMultiLegMW.SHOW_TITLE_BAR))

            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MBPConcise, CStr(frmMarketByPrice.ShowConciseMBP))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MBPHideGridLines, CStr(frmMarketByPrice.HideGridLines))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowTradeTicker, TradeTickerSettings.ShowTradeTicker.ToString)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.TradeTickerNoOfPanels, TradeTickerSettings.NoOfPanels)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.TradeTickerBuyColor, TradeTickerSettings.BuyColor)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.TradeTickerSellColor, TradeTickerSettings.SellColor)

            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowSymbolColor, CStr(MultiLegMW.MultiLegMW.ShowSymbolColor))

            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.UseColoredReports, CStr(gblnUSEColorReports))

            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ListViewColor, gstrListViewColor)

            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FreezeKeyBooks, CStr(gblnFeezeKeyBooks))

            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ResizeMainWindow, CStr(gblnResizeMainWindow))

            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.AutoShowExchangeTime, CStr(gblnAutoShowExchangeTime))

            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DefaultKeymap, gstrDefaultKeyMap)

            ' The indices list is read from the main MDI form at save time, so gfrmMDIMain must
            ' already exist when this runs.
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DefaultIndices, gfrmMDIMain.GetIndicesByTag())

            'Save Window Sizes and Locations for each of the Windows
            If (gblnSaveWindowLocationAndState) Then
                ' The window table is opened only in this branch. When the flag is False, this
                ' method writes no window data.
                UserWindowSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
                ' The layout comes from the shared WindowsLocationAndSize collection in
                ' GUI.FormDetails and is written through the connection that was just opened for
                ' this user.
                UserWindowSettings.SaveWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, GUI.FormDetails.WindowsLocationAndSize, True)

            End If

            ' This line is reached only when every write above returned without throwing.
            Return True

        Catch objException As Exception
            ' The trace is built from the current call stack at this point. objException is
            ' written to the log and the message alongside it.
            Dim trace As New StackTrace()
            ' objException.ToString already holds the exception's type, its message and the stack
            ' where it was thrown. The extra trace adds the stack of the code that called this
            ' method.
            Logger.WriteLog("Error in SaveUserSettings " & objException.ToString & vbNewLine & trace.ToString)
            ' The message box appears after the log write, so the log entry exists before the user
            ' sees the error. Execution then leaves the Try block and the function returns False.
            MessageBox.Show("Some Thing Nasty Happened " & vbNewLine & objException.Message & vbNewLine & " Stack Trace : - " & trace.ToString)
        End Try

    End Function

#End Region

#Region "Request Book Filters "

    Partial Public Class RequestBookFilterParameters

        Private mobjStringBuilder As New StringBuilder

        ''' <summary>
        ''' The code of the screen which is invoked. Cab be used to show that requserid parameters are related to what  screen 
        ''' </summary>
        Public Property RequestScreenID As String = ""

        ''' <summary>
        ''' This field has no initializer, unlike Symbol and the fields below it, so Exchange
        ''' returns Nothing until the setter has run once.
        ''' </summary>
        Private _exchange As String
        Public Property Exchange() As String
            Get
                Return _exchange
            End Get

            Set(ByVal Value As String)
                ' "0" means no selection, so it is stored as an empty string. For example, setting
                ' "0" makes Exchange return "", while setting "NSE" returns "NSE". Nothing does
                ' not equal "0" here, so a Nothing value is stored as Nothing.
                If Value = "0" Then
                    _exchange = ""
                Else
                    _exchange = Value
                End If

            End Set
        End Property

        ''' <summary>
        ''' Like _exchange, this field starts as Nothing until Market is assigned.
        ''' </summary>
        Private _Market As String
        Public Property Market() As String
            Get
                Return _Market
            End Get

            Set(ByVal Value As String)
                ' This applies the same mapping as Exchange: "0" is stored as "", and any other
                ' value is kept as given.
                If Value = "0" Then
                    _Market = ""
                Else
                    _Market = Value
                End If

            End Set
        End Property


        ''' <summary>
        ''' This field also starts as Nothing. Only Exchange, Market and Segment get the "0"
        ''' mapping.
        ''' </summary>
        Private _segment As String
        Public Property Segment() As String
            Get
                Return _segment
            End Get

            Set(ByVal Value As String)
                ' Setting "0" leaves Segment empty, so a caller cannot tell it apart from a
                ' segment that was cleared on purpose.
                If Value = "0" Then
                    _segment = ""
                Else
                    _segment = Value
                End If

            End Set
        End Property


        ''' <summary>
        ''' Symbol starts as "" and its setter stores the value unchanged. Setting "0" therefore
        ''' keeps "0", unlike Exchange, Market and Segment.
        ''' </summary>
        Private _Symbol As String = ""
        Public Property Symbol() As String
            Get
                Return _Symbol
            End Get
            Set(ByVal Value As String)
                _Symbol = Value
            End Set
        End Property

        Private _Series As String = ""
        Public Property Series() As String
            Get
                Return _Series
            End Get
            Set(ByVal Value As String)
                _Series = Value
            End Set
        End Property

        Private _InstrumentType As String = ""
        Public Property InstrumentType() As String
            Get
                Return _InstrumentType
            End Get
            Set(ByVal Value As String)
                _InstrumentType = Value
            End Set
        End Property

        Private _ExpiryDate As String = ""
        Public Property ExpiryDate() As String
            Get
                Return _ExpiryDate
            End Get
            Set(ByVal Value As String)
                _ExpiryDate = Value
            End Set
        End Property

        Private _StrikePrice As String = ""
        Public Property StrikePrice() As String
            Get
                Return _StrikePrice
            End Get
            Set(ByVal Value As String)
                _StrikePrice = Value
            End Set
        End Property


        Private _OptionType As String = ""
        Public Property OptionType() As String
            Get
                Return _OptionType
            End Get
            Set(ByVal Value As String)
                _OptionType = Value
            End Set
        End Property

        ''' <summary>
        ''' Each of the remaining private filter fields starts as an empty string, so none of them
        ''' holds Nothing unless something assigns it.
        ''' </summary>
        Private _Token As String = ""

        Private _BuySellIndicator As String = ""

        Private _SelectedBackOfficeID As String = ""

        Private _AdminUsID As String = ""

        Private _IntraDay As String = ""

        Private _Group As String = ""

        Private _BookType As String = ""

        Private _Aggregate As String = ""

        Private _Status As String = ""

        Private _OrderNumber As String = ""

        Private _TRNumber As String = ""

        Private _StartTime As String = ""

        Private _EndTime As String = ""

        Private _BroughtForward As String = ""

        Private _CarryForward As String = ""

        Private _DaysPosition As String = ""

        Private _ShowOnlyRejectedOrders As String = ""

        Private _CompressionMode As String = ""

    End Class

#End Region

End Module
