' Validates the user-settings form and, once every check passes, copies each control's value into
' application-wide globals and static properties of the order-entry, list and market-watch
' components. The single save handler runs checks in a fixed order. Each failing check shows a
' message, focuses the offending control and leaves the handler. After the values are applied, it
' persists connection, market-watch colour and list-view settings, then chooses SQL-backed or
' other save routines from the gblnLDBAll/gblnLDBSelf flags. Finally it queues SaveSettings on the
' form's message loop, reports success and closes the form.
Imports Constants
Imports Utilities

#Region "Controls"
Partial Public Class frmUserSettings
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Save button handler: every early Exit Sub or Return leaves the form open so the user can
    ''' correct the field that now has focus. Conversion errors from CInt, CDbl or Long.Parse on
    ''' non-numeric text are not pre-checked and fall through to the Catch block at the end.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            gblnIsSettingsChanged = True

            Dim strError, strNumberError, strPriceError As String

            If txtMaxOrderQuantity.Text.Length > 0 Then
                ' An empty maximum quantity skips validation entirely. Otherwise only the exact
                ' return text "Success" counts as a pass, and any other returned text is appended
                ' to the field label and shown as the error.
                strError = UtilityValidateChar.ValidateVolume(txtMaxOrderQuantity.Text, "99999999", "-1", 0, False)
                If strError <> "Success" Then
                    MessageBox_Show(Me, "Max Order Quantity " & strError, gstrMyTitle, MessageBoxIcon.None)
                    txtMaxOrderQuantity.Focus()
                    Exit Sub
                End If
            End If

            If txtMaxOrderValue.Text.Length > 0 Then
                ' Same pass rule as the quantity check, with 2 passed as the decimal count, the
                ' same count later given to ShiftDecimalInText when the value is stored.
                strError = UtilityValidateChar.ValidatePrice(txtMaxOrderValue.Text, "9999999999.99", "-1", 2, False)
                If strError <> "Success" Then
                    MessageBox_Show(Me, "Max Order Value " & strError, gstrMyTitle, MessageBoxIcon.None)
                    txtMaxOrderValue.Focus()
                    Exit Sub
                End If
            End If

            ' A prefix is required only while its checkbox is ticked. Text made only of spaces
            ' counts as empty because it is trimmed before the length test.
            If chkAccountPrefix.Checked = True AndAlso txtAccountPrefix.Text.Trim.Length = 0 Then
                MessageBox_Show(Me, "Please enter value for AccountPrefix", gstrMyTitle, MessageBoxIcon.None)
                txtAccountPrefix.Focus()
                Exit Sub
            End If

            If chkOrdAccPrefix.Checked = True AndAlso txtOrdAccPrefix.Text.Trim = "" Then
                MessageBox_Show(Me, "Please enter value for AccountPrefix ", gstrMyTitle, MessageBoxIcon.None)
                txtOrdAccPrefix.Focus()
                Exit Sub
            End If

            ' The panel count is checked only while its textbox is visible, and valid values run
            ' from 1 to 10. Empty or non-numeric text makes CInt throw, which the Catch block
            ' reports.
            If txtTickerNoOfPanels.Visible Then
                If CInt(txtTickerNoOfPanels.Text) < 1 OrElse CInt(txtTickerNoOfPanels.Text) > 10 Then
                    MessageBox_Show(Me, "No.of TradeTicker Panels Should be Greater than 0 and Less than " & 10, gstrMyTitle, MessageBoxIcon.None)
                    txtTickerNoOfPanels.Focus()
                    Exit Sub
                End If
            End If


            ' The default exchange is taken as the combo's displayed text. It is pushed to
            ' BuySellControl further down.
            gstrDefaultExchange = cboDefaultExchnage.Text
            gblnUseDefaultDQ = chkUseOrderDefaultDQ.Checked
            ' Each default toggle follows the same pattern: when ticked, its textbox must be
            ' non-empty and is parsed into the global; when unticked, the global is reset to 0.
            ' Long.Parse rejects text such as "12.5", so that input ends in the Catch block.
            If gblnUseDefaultDQ = True Then
                If txtDefaultDQ.Text.Length > 0 Then
                    glngDefaultDisclosedQuantity = Long.Parse(txtDefaultDQ.Text)
                Else
                    MessageBox_Show(Me, "Enter Value DefaultDQ", gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                    txtDefaultDQ.Select()
                    Exit Sub
                End If
            Else
                glngDefaultDisclosedQuantity = 0
            End If
            gblnUseDefaultDQPercent = chkDQInpercentage.Checked
            ' Percentage default, parsed as a whole number, so "12.5" throws rather than being
            ' rounded.
            If gblnUseDefaultDQPercent = True Then
                If txtDQPercentage.Text.Length > 0 Then
                    glngDQPercentage = Long.Parse(txtDQPercentage.Text)
                Else
                    MessageBox_Show(Me, "Enter DefaultDQ % age", gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                    txtDQPercentage.Select()
                    Exit Sub
                End If
            Else
                glngDQPercentage = 0
            End If
            gblnUseDefaultPrice = chkUseOrderDefaultPrice.Checked
            ' CDbl accepts decimal text here, unlike the Long.Parse used for the quantity
            ' defaults.
            If gblnUseDefaultPrice = True Then
                If txtDefaultPrice.Text.Length > 0 Then
                    glngDefaultPrice = CDbl(txtDefaultPrice.Text)
                Else
                    MessageBox_Show(Me, "Enter DefaultPrice", gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                    txtDefaultPrice.Select()
                    Exit Sub
                End If
            Else
                glngDefaultPrice = 0
            End If

            gblnUseDefaultQuantity = chkUseOrderDefaultQuantity.Checked
            If gblnUseDefaultQuantity = True Then
                If txtDefaultQty.Text.Length > 0 Then
                    glngDefaultQuantity = Long.Parse(txtDefaultQty.Text)
                Else
                    MessageBox_Show(Me, "Enter DefaultQty", gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                    txtDefaultQty.Select()
                    Exit Sub
                End If
            Else
                glngDefaultQuantity = 0
            End If

            gblnUseDefaultProtectionPercentage = chkUserDefaultProtectionPercentage.Checked
            ' The protection percentage is read from the txtDefaultProtectionPrice box.
            If gblnUseDefaultProtectionPercentage = True Then
                If txtDefaultProtectionPrice.Text.Length > 0 Then
                    glngDefaultProtectionPercentage = CDbl(txtDefaultProtectionPrice.Text)
                Else
                    MessageBox_Show(Me, "Enter DefaultProtectionPrice", gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                    txtDefaultProtectionPrice.Select()
                    Exit Sub
                End If
            Else
                glngDefaultProtectionPercentage = 0
            End If

            gblnDefaultSettingOfProClientIfApplicable = chkDefaultSelectProClient.Checked
            gblnDefaultSettingOfDelivery = chkDefaultSelectDelivery.Checked

            ' Limits are kept as raw text. The comparisons below use IsNumeric guards, so an empty
            ' or non-numeric limit simply skips the check. Example: min "500" and max "100" is
            ' rejected, while min "500" and an empty max passes.
            gstrMaxOrderQuantity = txtMaxOrderQuantity.Text
            gstrMinOrderQuantity = txtMinOrderQuantity.Text
            If IsNumeric(gstrMaxOrderQuantity) AndAlso IsNumeric(gstrMinOrderQuantity) AndAlso CLng(gstrMinOrderQuantity) > CLng(gstrMaxOrderQuantity) Then
                MessageBox_Show(Me, "Minimum order Quantity should be less than or equal to Maximum order quantity", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                txtMinOrderQuantity.Focus()
                Exit Sub
            End If

            ' Stores the raw text first and replaces it with the shifted form only when the box is
            ' non-empty, so an empty box is stored as empty.
            gstrMaxOrderValue = txtMaxOrderValue.Text
            If txtMaxOrderValue.Text.Length > 0 Then
                gstrMaxOrderValue = UtilityValidateChar.ShiftDecimalInText(txtMaxOrderValue.Text, 2)
            End If
            gblnShowOrderDetails = chkShowOrderDetails.Checked
            ' A maximum of 0 disables this check. Example: max "1000" with default quantity 1500
            ' is rejected, while max "0" with default 1500 passes.
            If IsNumeric(gstrMaxOrderQuantity) AndAlso gblnUseDefaultQuantity = True AndAlso CLng(gstrMaxOrderQuantity) <> 0 AndAlso glngDefaultQuantity > CLng(gstrMaxOrderQuantity) Then
                MessageBox_Show(Me, "Default order Quantity should be less than or equal to Maximum order quantity", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                txtDefaultQty.Focus()
                Exit Sub
            End If
            ' A minimum of 0 likewise disables the lower-bound check on the default quantity.
            If IsNumeric(gstrMinOrderQuantity) AndAlso gblnUseDefaultQuantity = True AndAlso CLng(gstrMinOrderQuantity) <> 0 AndAlso glngDefaultQuantity < CLng(gstrMinOrderQuantity) Then
                MessageBox_Show(Me, "Default order Quantity should not be less than to Minimum order quantity", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                txtDefaultQty.Focus()
                Exit Sub
            End If
            strNumberError = UtilityValidateChar.ValidateNumber(True, txtUserCacheSize.Text, 5000, 400000, 0, 0, "", 0)
            ' ValidateNumber's result counts as a pass when it is empty or reads "TRUE" in any
            ' case with surrounding spaces. Any other text is shown as the error message. The
            ' value 5000 and 400000 are passed alongside the cache-size text.
            If strNumberError <> "" AndAlso strNumberError.Trim.ToUpper <> "TRUE" Then
                MessageBox_Show(Me, strNumberError, gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                txtUserCacheSize.Focus()
                Exit Sub
            End If
            ' CDbl runs before validation, so a blank or non-numeric rate throws here and is
            ' reported by the Catch block.
            strPriceError = UtilityValidateChar.ValidateNumber(True, CDbl(txtIntrestRate.Text), 0, 100, False)
            If strPriceError <> "" AndAlso strPriceError.Trim.ToUpper <> "TRUE" Then
                MessageBox_Show(Me, strPriceError, gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                txtIntrestRate.Focus()
                Exit Sub
            End If
            strPriceError = UtilityValidateChar.ValidateNumber(True, CDbl(txtDividentRate.Text), 0, 100, False)
            If strPriceError <> "" AndAlso strPriceError.Trim.ToUpper <> "TRUE" Then
                MessageBox_Show(Me, strPriceError, gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                txtDividentRate.Focus()
                Exit Sub
            End If


            ' These conversions run only after the checks above. CInt rounds halves to even, so
            ' "7.5" is stored as 8 and "6.5" as 6.
            glngMaxUserCollCount = CLng(txtUserCacheSize.Text)
            gintIntrestRate = CInt(txtIntrestRate.Text)
            gintDividentRate = CInt(txtDividentRate.Text)

            gblnShowAdminPopUp = chkShowAdminPopUp.Checked
            gblnDisableConfirmationPopUp = chkConfirmationPopups.Checked
            ' The retain-client flag is pushed to both order-entry classes so they behave the same
            ' way.
            OrderEntry.BuySellControl.RETAIN_CLIENT = chkRetainClient.Checked
            frmQuoteOrderEntry.RETAIN_CLIENT = chkRetainClient.Checked
            gblnBeepOnTrade = chkBeepOnTrade.Checked
            gblnDownloadAllTradesOnQuery = chkDownloadAllTradesOnQuery.Checked
            gblnRowSelectionChangeOnAutoRefresh = chkRowSelectionChangeOnAR.Checked
            gblnDefaultOpenSearchPanelInBooks = chkDefaultOpenSearchpanelInBook.Checked
            gblnBeepOnTrigger = chkBeepOnTrigger.Checked
            gblnBeepOnOrder = chkBbeepOnOrder.Checked
            gblnShowFastOrderEntryPanel = chkFasmineLixtry.Checked
            ' When the back office reports IS_DMA, the fast order-entry panel is forced off
            ' whatever the checkbox says.
            If LoginBackOfficeIdControl.BackOffice.IS_DMA Then
                gblnShowFastOrderEntryPanel = False
            End If

            ' The focus-control name is stored trimmed and upper-cased.
            gstrSetFocusOnControl = cboOrderEntryControls.Text.Trim.ToUpper
            gstrOrdRetentionStatus = cboOrdRetentionStatus.Text
            gblnDoNotCloseMWonLock = chkDoNotCloseMWonLock.Checked
            gblnSaveWindowLocationAndState = chkSaveWindowsLocationAndState.Checked
            gblnShowDownloadScriptsWarningOnLogin = chkShowDownloadScriptsWarningOnLogin.Checked
            gblnSetBlankBankOfficeId = chkBlankBackOfficeId.Checked
            gblnRefreshBooksOnBroadcast = chkRefreshBooksOnBroadcast.Checked
            gblnRefreshMTM = chkRefreshMTM.Checked
            gblnOnlineMTMPL = chkOnlineMTM.Checked
            gblnFloatingIndices = chkFloatingIndices.Checked
            gblnShowAdminOrderTradeMessages = chkShowAdminOrderTradeMessages.Checked

            If txtHighlightedDecimal.Text.Trim = "" Then
                MessageBox_Show(Me, "Highlighted Decimal should not be blank ", gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                txtHighlightedDecimal.Focus()
                Exit Sub
            End If

            ' Accepts values up to 4, so "5" is rejected. The blank case was already handled just
            ' above, so CInt sees text here.
            If CInt(txtHighlightedDecimal.Text.Trim) > 4 Then
                MessageBox_Show(Me, "Highlighted Decimal should not be greater than 4 ", gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                txtHighlightedDecimal.Focus()
                Exit Sub
            End If
            ' This decimal field is optional: an empty box skips both range checks and is stored
            ' as 0 below, while non-empty values must fall between 0 and 4.
            If (Not String.IsNullOrEmpty(txtBSECOMMDecimal.Text.Trim)) Then
                If (CInt(txtBSECOMMDecimal.Text.Trim) < 0) Then
                    MessageBox_Show(Me, "Highlighted Decimal for ZALVITRO/NSE Commodities Value is Invalid ", gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                    txtBSECOMMDecimal.Focus()
                    Exit Sub
                End If
                If (CInt(txtBSECOMMDecimal.Text.Trim) > 4) Then
                    MessageBox_Show(Me, "Highlighted Decimal for ZALVITRO/NSE Commodities should not be greater than 4 ", gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                    txtBSECOMMDecimal.Focus()
                    Exit Sub
                End If
            End If
            gintHighlightedDecInMBPMW = CInt(txtHighlightedDecimal.Text.Trim)
            If (String.IsNullOrEmpty(txtBSECOMMDecimal.Text.Trim)) Then
                gintBSECOMMDecInMBPMW = 0
            Else
                gintBSECOMMDecInMBPMW = CInt(txtBSECOMMDecimal.Text.Trim)
            End If

            ' The visibility flag mirrors the floating-indices setting read earlier.
            gblnIsFloatingIndicesVisible = gblnFloatingIndices
            gblnShowSingleLineBroadCast = chkSinglelinebroadcast.Checked
            gblnSetSingleLineFontonly = chkSetfontcolouronly.Checked
            gblnShowExchangeMesages = ChkExchangeMessages.Checked
            gblnDisplaySelectedContractInAdd = chkDisplaySelectedContractInAdd.Checked
            gblnShowTabBackColor = chkShowTabBackColor.Checked
            gblnShowButtonBackColor = chkShowButtonBackColor.Checked
            gblnShowFormBackColor = chkShowFormBackColor.Checked
            gblnFeezeKeyBooks = chkLockBooks.Checked
            gblnShowSquareOffInNetPosition = chkShowSquareOffButtons.Checked
            gblnShowCancelAllInOrderBook = chkShowCancelAllBottonInOrderBook.Checked
            gblnUSEColorReports = chkImprovePerformace.Checked
            ' A single colour flag is pushed into all three list-view types so they render
            ' consistently.
            InheritedList.InheritedList.USE_COLORS = gblnUSEColorReports
            InheritedList.InheritedVirtualListfast.USE_COLORS = gblnUSEColorReports
            FasTradeListview.ObjectListView.UseColor = gblnUSEColorReports
            ' Fonts are serialised as "family,size,style", with the style as its FontStyle
            ' integer. Example: Arial 9pt bold gives "Arial,9,1".
            gstrListViewColor = lblListViewFontSelector.Font.FontFamily.Name.ToString & "," & lblListViewFontSelector.Font.Size.ToString() & "," & CInt(lblListViewFontSelector.Font.Style)

            InheritedList.InheritedList.ListViewFont = New Font(lblListViewFontSelector.Font.FontFamily.Name.ToString, lblListViewFontSelector.Font.Size, lblListViewFontSelector.Font.Style)
            ' Both list types share the same Font instance created on the line above.
            InheritedList.InheritedVirtualListfast.ListViewFont = InheritedList.InheritedList.ListViewFont
            MultiLegMW.MarketWatchHelper.mintIntrestRate = gintIntrestRate
            MultiLegMW.MarketWatchHelper.mintDividentRate = gintDividentRate
            gblnControlOnOrderEntry = Me.chkControlOnOrderEntry.Checked
            gblnCustomOrderEntryKeys = Me.chkCustomOrdKeys.Checked
            gblnPromptIf_T_GroupScrip = Me.chkPromptUserForTGroup.Checked

            ' Runs before the key globals are assigned below. When custom keys are on and both
            ' boxes are empty, focus goes to the first key box.
            If chkCustomOrdKeys.Checked = True AndAlso txtOrdKey1.Text = "" AndAlso txtOrdKey2.Text = "" Then
                MessageBox_Show(Me, "Enter atleast one key", gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                txtOrdKey1.Focus()
                Exit Sub
            End If
            If (gblnCustomOrderEntryKeys) Then
                ' A second check, again only with custom keys on, requires both keys and treats
                ' whitespace as blank. It leaves without moving focus.
                If (String.IsNullOrWhiteSpace(txtOrdKey1.Text) OrElse String.IsNullOrWhiteSpace(txtOrdKey2.Text)) Then
                    MessageBox_Show(Me, "Please specify both the keys.", gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                    Return
                End If
            End If
            gstrOrderKey1 = Me.txtOrdKey1.Text
            gstrOrderKey2 = Me.txtOrdKey2.Text
            ' When only the second key is filled, it is moved into the first slot. Example: "" and
            ' "F5" become "F5" and "".
            If gstrOrderKey1 = "" And gstrOrderKey2 <> "" Then
                gstrOrderKey1 = gstrOrderKey2
                gstrOrderKey2 = ""
            End If

            ' Order-entry behaviour flags and the default exchange are copied into the static
            ' settings of both order-entry classes.
            OrderEntry.BuySellControl.CONTROL_ON_ORDER_ENTRY = gblnControlOnOrderEntry
            frmQuoteOrderEntry.CONTROL_ON_ORDER_ENTRY = gblnControlOnOrderEntry
            OrderEntry.BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE = chkAlwaysUseDefaultEx.Checked
            OrderEntry.BuySellControl.DEFAULT_EXCHANGE = gstrDefaultExchange

            gstrArbitrageOrderPriceType = cboArbitrageOrderPrice.Text
            gstrArbitrageOrderVolumeType = cboArbitrageOrderVolume.Text
            gstrArbitrageOrderVolumeValue = txtArbitrageOrderFixedVolumeValue.Text.ToString()

            gobjInteractiveMessageFont = lblSETInteractiveFont.Font.FontFamily.Name.ToString & "," & lblSETInteractiveFont.Font.Size.ToString() & "," & CInt(lblSETInteractiveFont.Font.Style)
            gobjIndicesFont = lblIndicesFontSelector.Font.FontFamily.Name.ToString & "," & lblIndicesFontSelector.Font.Size.ToString() & "," & CInt(lblIndicesFontSelector.Font.Style)
            gfrmMDIMain.SetIndicesFont = New Font(lblIndicesFontSelector.Font.FontFamily.Name.ToString, lblIndicesFontSelector.Font.Size, lblIndicesFontSelector.Font.Style)

            ' Colours are stored as signed ARGB integers in text form. Example: opaque red gives
            ' "-65536".
            gstrBUYConfirmMsgColor = lblBuyConfirmMsgColor.BackColor.ToArgb.ToString
            gstrSELLConfirmMsgColor = lblSellConfirmMsgColor.BackColor.ToArgb.ToString
            gstrBUYTradeMsgColor = lblBuyTradeMsgColor.BackColor.ToArgb.ToString
            gstrSELLTradeMsgColor = lblSellTradeMsgColor.BackColor.ToArgb.ToString
            gobjMBPBuyForeColor = lblMBPBuy.BackColor.ToArgb.ToString
            gobjMBPSellForeColor = lblMBPSell.BackColor.ToArgb.ToString
            gobjMBPBuyBackColor = lblMBPBuyBack.BackColor.ToArgb.ToString
            gobjMBPSellBackColor = lblMBPSellBack.BackColor.ToArgb.ToString

            ' Turning retain-client off clears the remembered back-office id in both order-entry
            ' classes, so the next order does not reuse it.
            If chkRetainClient.Checked = False Then
                OrderEntry.BuySellControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER = ""
                frmQuoteOrderEntry.BACKOFFICE_ID_OF_PREVIOUS_ORDER = ""
            End If

            ' The report prefix is stored only when its box is ticked and holds non-blank text,
            ' and the untrimmed text is what gets stored. In every other case the global and the
            ' back-office control are both cleared.
            If (chkAccountPrefix.Checked AndAlso txtAccountPrefix.Text.Trim.Length > 0) Then
                gstrRptAccountPrefix = txtAccountPrefix.Text
                LoginBackOfficeIdControl.BackOffice.AccountPrefix = gstrRptAccountPrefix
            Else
                gstrRptAccountPrefix = ""
                LoginBackOfficeIdControl.BackOffice.AccountPrefix = ""
            End If
            ' Same rule for the order-entry prefix, which also toggles whether the back-office
            ' control shows it.
            If (chkOrdAccPrefix.Checked AndAlso txtOrdAccPrefix.Text.Trim <> "") Then
                gstrAccountPrefix = txtOrdAccPrefix.Text
                LoginBackOfficeIdControl.BackOffice.OrderEntryAccountPrefix = gstrAccountPrefix
                LoginBackOfficeIdControl.BackOffice.ShowOrderEntryAccountPrfix = True
            Else
                gstrAccountPrefix = ""
                LoginBackOfficeIdControl.BackOffice.OrderEntryAccountPrefix = ""
                LoginBackOfficeIdControl.BackOffice.ShowOrderEntryAccountPrfix = False
            End If


            gblnTimeInStatusStripDefault = chkDefaultColorForTime.Checked
            ' Track-bar positions are used directly as delays in milliseconds and are pushed to
            ' the search controls that use them.
            glngScripSearchTimeDelayInMilliSeconds = trkScripSearchSpeed.Value
            glngUserSearchTimeDelayInMilliSeconds = tbUserSearchSpeed.Value
            LoginBackOfficeIdControl.BackOffice.UserSearchDelay = glngUserSearchTimeDelayInMilliSeconds
            gblnSearchByLoginId = chkSearchOnLoginId.Checked
            LoginBackOfficeIdControl.User.SearchByLoginId = gblnSearchByLoginId
            gblnSearchByFirstName = chkSearchOnFirstName.Checked
            LoginBackOfficeIdControl.User.SearchByFirstName = gblnSearchByFirstName
            gblnSearchByLastName = chkSearchOnLastName.Checked
            LoginBackOfficeIdControl.User.SearchByLastName = gblnSearchByLastName
            MultiLegMW.MultiLegMW.ScripSearchDuration = glngScripSearchTimeDelayInMilliSeconds

            ' Custom time colours are captured only when the default-colour box is unticked.
            ' Otherwise the previously stored colours stay as they were.
            If gblnTimeInStatusStripDefault = False Then
                gstrTimeInStatusStripForeColor = lblTimeForeColor.BackColor.ToArgb.ToString
                gstrTimeInStatusStripBackColor = lblTimeBackColor.BackColor.ToArgb.ToString
            End If

            gblnDownloadClientMasterOnLogin = chkDownloadClientMaster.Checked

            frmMultiLegMW.SHOW_TITLE_BAR = chkShowMWTitleBar.Checked

            GUI.FormDetails.SaveWindowsLocationAndSize = gblnSaveWindowLocationAndState
            frmMarketByPrice.ShowConciseMBP = chkMBPConsise.Checked
            frmMarketByPrice.HideGridLines = chkHideGridLines.Checked

            TradeTickerSettings.ShowTradeTicker = chkShowTradeTicker.Checked
            ' The panel count is assigned as text. It was range-checked above only if the box was
            ' visible.
            TradeTickerSettings.NoOfPanels = txtTickerNoOfPanels.Text
            TradeTickerSettings.BuyColor = lblTickerBuyColor.BackColor.ToArgb.ToString
            TradeTickerSettings.SellColor = lblTickerSellColor.BackColor.ToArgb.ToString
            ' The status bar and the trade-ticker bar are shown as alternatives: exactly one of
            ' them is visible.
            gfrmMDIMain.sbarStatus.Visible = Not TradeTickerSettings.ShowTradeTicker
            gfrmMDIMain.sbarTradeTicker.Visible = TradeTickerSettings.ShowTradeTicker

            MultiLegMW.MultiLegMW.ShowSymbolColor = chkShowSymbolColor.Checked

            gblnResizeMainWindow = chkResizeMainwindow.Checked
            gblnAutoShowExchangeTime = chkExchangeTime.Checked
            ' Connection, market-watch colour and list-view settings are persisted before the
            ' colour controllers are rebuilt below.
            ctlConnectionSettings.SaveConnectionSettings()
            SaveMWColorSettings()
            SaveListViewSettings()

            ' The same gblnLDBAll/gblnLDBSelf condition picks the third ColorController argument
            ' here and the SQL or non-SQL save routines below. Both list types receive controllers
            ' built with identical arguments.
            If gblnLDBAll Or gblnLDBSelf Then
                FasTradeListview.ObjectListView.ListColorController = New MyColorConfiguration.ColorController(gobjUtilityLoginDetails.UserId, Application.StartupPath, True)
                InheritedList.InheritedList.ListColorController = New MyColorConfiguration.ColorController(gobjUtilityLoginDetails.UserId, Application.StartupPath, True)
            Else
                FasTradeListview.ObjectListView.ListColorController = New MyColorConfiguration.ColorController(gobjUtilityLoginDetails.UserId, Application.StartupPath, False)
                InheritedList.InheritedList.ListColorController = New MyColorConfiguration.ColorController(gobjUtilityLoginDetails.UserId, Application.StartupPath, False)
            End If

            ' Set after both controllers are replaced, so the list view sees the new controller
            ' alongside the flag.
            FasTradeListview.ObjectListView.IsChangeColorSetting = True

            ' Global-level settings are saved before user-level settings in both branches.
            If gblnLDBAll Or gblnLDBSelf Then
                SaveOnGlobalLevelSQL()
            Else
                SaveOnGlobalLevel()
            End If

            If gblnLDBSelf = True OrElse gblnLDBAll = True Then
                SaveUserSettingsSQL()
            Else
                SaveUserSettings()
            End If

            ' The floating-indices panel is shown or hidden from the flag saved earlier.
            gfrmMDIMain.ShowFloatingIndicesPnl(gblnFloatingIndices)

            ' Queued rather than called directly: SaveSettings runs from the message loop once it
            ' next pumps. That can happen while the modal success box below is open, so it is not
            ' part of this handler's own sequence.
            Me.BeginInvoke(New MethodInvoker(AddressOf SaveSettings))

            ' Close follows the modal success box, so the form stays open until the user dismisses
            ' it.
            MessageBox_Show(Me, "Successfully saved the record", gstrMyTitle, gstrMyTitle, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            ' Catches any exception from the steps above, including conversion failures on bad
            ' text. It shows the exception's message and leaves the form open.
            MessageBox_Show(Me, ex.Message, gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
        End Try
    End Sub

End Class
#End Region
