' Fills the user settings form from shared application state and wires its input handlers. The
' Load handler first fills the lookup combos, then reads stored settings into the g-prefixed
' globals through one of two loaders, then copies those globals and a few shared static properties
' into check boxes, text boxes, colour labels and font sample labels. Colours are held as integer
' ARGB strings and fonts as three comma-separated parts, and both are decoded here. Some values
' are written back to shared state during load, so merely opening the form changes them. Once
' every control is filled, one shared colour-click handler and a numeric key filter are attached,
' and mblnLoadComplete is set last.
Imports Utilities.UtilitiesHelper
Imports GUI
Imports OrderEntry.BuySellControl
Imports OrderEntry
Imports System.Drawing.Color

Partial Public Class frmUserSettings : Inherits cmpForm

#Region "Events"
#Region "Buttons"
    ''' <summary>
    ''' Only closes the form; this handler itself copies nothing from the controls back into the
    ''' globals.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

#End Region
#Region "Load"


    ''' <summary>
    ''' Order matters throughout: combos are filled before their Text is assigned, and the global
    ''' settings are loaded before any control is copied from them.
    ''' </summary>
    Private Sub frmUserSettings_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Paired with the ResumeLayout at the end, so the many control changes below are laid out
        ' once instead of one at a time.
        Me.SuspendLayout()
        cbokeymapping.Items.Clear()
        ' Puts every member name of the key mapping enum into the combo, so that the name looked
        ' up from gstrDefaultKeyMap near the end can be matched against the list.
        For Each strName As String In System.Enum.GetNames(GetType(Constants.General.KeyMaaping))
            cbokeymapping.Items.Add(strName)
        Next

        InitializeMWColorSettings_OnLoad()
        ' The arbitrage tab is removed on every load, but its combos and text box are still filled
        ' and assigned below, so their values stay on the form without being shown.
        tabUserSettings.TabPages.Remove(tapArbitrage)
        ' The flag picks the starting tab: the market watch colour tab when the form was opened
        ' for colour settings, the order settings tab otherwise.
        If IS_OpenedForMWColorSettings = False Then
            tabUserSettings.SelectedTab = tapOrderSettings
        Else
            tabUserSettings.SelectedTab = tapMWColorSettings
        End If
        ' Paints the pending invalidated areas now, so the chosen tab appears before the slower
        ' filling steps below.
        Me.Update()

        ctlConnectionSettings.InitializeConnectionParametes(True)
        lblArbitrageOrderFixedOrder.Visible = False
        ' The exchange, retention and arbitrage combos are filled here, before their Text is set
        ' from the globals further down.
        gobjUtilityEMS.FillExchangeCombo(cboDefaultExchnage, False)
        FillEOD(cboOrdRetentionStatus)
        FillArbitrageOrderPrice(cboArbitrageOrderPrice)
        FillArbitrageOrderVolume(cboArbitrageOrderVolume)
        FillOrderEntryControls()
        ' When either gblnLDBAll or gblnLDBSelf is set, settings are read through
        ' GetGlobalSettingsSQL, otherwise through GetGlobalSettings. This runs before the control
        ' assignments below, so whatever these calls set is what the form shows.
        If gblnLDBAll Or gblnLDBSelf Then
            GetGlobalSettingsSQL()
        Else
            Call GetGlobalSettings()
        End If

        SetFocusToProperControlName()
        txtMaxOrderQuantity.Text = gstrMaxOrderQuantity
        txtMinOrderQuantity.Text = gstrMinOrderQuantity
        ' The stored maximum order value is divided by 100 for display, e.g. "150000" shows as
        ' "1500.00". A non-numeric value leaves the text box at its designer text.
        If IsNumeric(gstrMaxOrderValue) Then
            txtMaxOrderValue.Text = Format((CDbl(gstrMaxOrderValue) / 100), "###0.00")
        End If

        cboDefaultExchnage.Text = gstrDefaultExchange
        chkBeepOnTrade.Checked = gblnBeepOnTrade
        chkDownloadAllTradesOnQuery.Checked = gblnDownloadAllTradesOnQuery
        chkRowSelectionChangeOnAR.Checked = gblnRowSelectionChangeOnAutoRefresh
        chkDefaultOpenSearchpanelInBook.Checked = gblnDefaultOpenSearchPanelInBooks
        chkBeepOnTrigger.Checked = gblnBeepOnTrigger
        chkBbeepOnOrder.Checked = gblnBeepOnOrder
        chkFasmineLixtry.Checked = gblnShowFastOrderEntryPanel
        chkRetainClient.Checked = RETAIN_CLIENT
        ' AndAlso stops SubUserIds from being read when HasSubUsers is False. Without sub-users,
        ' both prefix check boxes and text boxes are hidden and unchecked.
        If gobjUtilityLoginDetails.HasSubUsers AndAlso gobjUtilityLoginDetails.SubUserIds.Length > 0 Then 'For AA show account prefix setting
            ' A prefix that is blank after trimming counts as unset. The text box stays visible
            ' but is disabled, so the user can tick the check box and then type a prefix.
            If gstrRptAccountPrefix.Trim.Length > 0 Then
                chkAccountPrefix.Checked = True
                txtAccountPrefix.Enabled = True
                txtAccountPrefix.Visible = True
                txtAccountPrefix.Text = gstrRptAccountPrefix
            Else
                chkAccountPrefix.Checked = False
                txtAccountPrefix.Enabled = False
                txtAccountPrefix.Visible = True
                txtAccountPrefix.Text = ""
            End If

            ' Same rule as the report prefix above, applied to the order account prefix held in
            ' gstrAccountPrefix.
            If gstrAccountPrefix.Trim.Length > 0 Then
                chkOrdAccPrefix.Visible = True
                chkOrdAccPrefix.Checked = True
                txtOrdAccPrefix.Text = gstrAccountPrefix
                txtOrdAccPrefix.Enabled = True
                txtOrdAccPrefix.Visible = True
            Else
                chkOrdAccPrefix.Checked = False
                txtOrdAccPrefix.Text = ""
                txtOrdAccPrefix.Enabled = False
                txtOrdAccPrefix.Visible = True
            End If
        Else
            chkAccountPrefix.Checked = False
            chkAccountPrefix.Visible = False
            txtAccountPrefix.Visible = False
            chkOrdAccPrefix.Checked = False
            chkOrdAccPrefix.Visible = False
            txtOrdAccPrefix.Visible = False
        End If

        chkImprovePerformace.Checked = gblnUSEColorReports
        chkLockBooks.Checked = gblnFeezeKeyBooks
        chkShowSquareOffButtons.Checked = gblnShowSquareOffInNetPosition

        'Read value from global settings table for cancel all in order book
        chkShowCancelAllBottonInOrderBook.Checked = gblnShowCancelAllInOrderBook

        chkShowAdminPopUp.Checked = gblnShowAdminPopUp
        chkConfirmationPopups.Checked = gblnDisableConfirmationPopUp
        cboOrdRetentionStatus.Text = gstrOrdRetentionStatus
        chkDoNotCloseMWonLock.Checked = gblnDoNotCloseMWonLock
        chkSaveWindowsLocationAndState.Checked = gblnSaveWindowLocationAndState
        chkShowDownloadScriptsWarningOnLogin.Checked = gblnShowDownloadScriptsWarningOnLogin
        chkBlankBackOfficeId.Checked = gblnSetBlankBankOfficeId
        chkRefreshBooksOnBroadcast.Checked = gblnRefreshBooksOnBroadcast
        chkRefreshMTM.Checked = gblnRefreshMTM

        chkOnlineMTM.Checked = gblnOnlineMTMPL
        chkOnlineMTM.Checked = False

        ' When floating indices are on, the global itself is overwritten with
        ' gblnIsFloatingIndicesVisible, so the check box and the rest of the program see the
        ' visible state from here on.
        Dim IsFloatingIndic = gblnFloatingIndices
        If IsFloatingIndic Then
            gblnFloatingIndices = gblnIsFloatingIndicesVisible
        End If
        chkFloatingIndices.Checked = gblnFloatingIndices
        'Marquee display settings
        chkShowAdminOrderTradeMessages.Checked = gblnShowAdminOrderTradeMessages
        chkSinglelinebroadcast.Checked = gblnShowSingleLineBroadCast
        chkSetfontcolouronly.Checked = gblnSetSingleLineFontonly
        ChkExchangeMessages.Checked = gblnShowExchangeMesages


        ' These numeric globals are converted to text implicitly when assigned to Text.
        txtHighlightedDecimal.Text = gintHighlightedDecInMBPMW
        txtBSECOMMDecimal.Text = gintBSECOMMDecInMBPMW

        chkDisplaySelectedContractInAdd.Checked = gblnDisplaySelectedContractInAdd
        chkControlOnOrderEntry.Checked = gblnControlOnOrderEntry
        chkCustomOrdKeys.Checked = gblnCustomOrderEntryKeys
        chkPromptUserForTGroup.Checked = gblnPromptIf_T_GroupScrip
        ' Keeps the first order key filled when only the second one is set, e.g. key1 "" and key2
        ' "F9" become key1 "F9" and key2 "". The globals themselves are changed, not just the text
        ' boxes.
        If gstrOrderKey1 = "" And gstrOrderKey2 <> "" Then
            gstrOrderKey1 = gstrOrderKey2
            gstrOrderKey2 = ""
        End If
        txtOrdKey1.Text = gstrOrderKey1
        txtOrdKey2.Text = gstrOrderKey2

        chkShowOrderDetails.Checked = gblnShowOrderDetails
        chkAlwaysUseDefaultEx.Checked = ALWAYS_USE_DEFAULT_EXCHANGE
        chkUseOrderDefaultDQ.Checked = gblnUseDefaultDQ
        chkDQInpercentage.Checked = gblnUseDefaultDQPercent
        chkUseOrderDefaultPrice.Checked = gblnUseDefaultPrice
        chkUseOrderDefaultQuantity.Checked = gblnUseDefaultQuantity
        chkUserDefaultProtectionPercentage.Checked = gblnUseDefaultProtectionPercentage
        ' Each default text box is enabled and filled only when its use-default flag is on;
        ' otherwise it keeps its designer state.
        If gblnUseDefaultDQ Then
            txtDefaultDQ.Enabled = True
            txtDefaultDQ.Text = glngDefaultDisclosedQuantity
        End If
        If gblnUseDefaultDQPercent Then
            txtDQPercentage.Enabled = True
            txtDQPercentage.Text = glngDQPercentage
        End If
        If gblnUseDefaultPrice Then
            txtDefaultPrice.Enabled = True
            txtDefaultPrice.Text = glngDefaultPrice
        End If
        If gblnUseDefaultQuantity Then
            txtDefaultQty.Enabled = True
            txtDefaultQty.Text = glngDefaultQuantity
        End If
        If gblnUseDefaultProtectionPercentage Then
            txtDefaultProtectionPrice.Enabled = True
            txtDefaultProtectionPrice.Text = glngDefaultProtectionPercentage
        End If
        chkDefaultSelectProClient.Checked = gblnDefaultSettingOfProClientIfApplicable
        chkDefaultSelectDelivery.Checked = gblnDefaultSettingOfDelivery


        cboArbitrageOrderPrice.Text = gstrArbitrageOrderPriceType
        cboArbitrageOrderVolume.Text = gstrArbitrageOrderVolumeType
        txtArbitrageOrderFixedVolumeValue.Text = gstrArbitrageOrderVolumeValue
        chkDownloadClientMaster.Checked = gblnDownloadClientMasterOnLogin
        chkShowMWTitleBar.Checked = frmMultiLegMW.SHOW_TITLE_BAR
        chkShowButtonBackColor.Checked = gblnShowButtonBackColor
        chkShowTabBackColor.Checked = gblnShowTabBackColor
        chkShowFormBackColor.Checked = gblnShowFormBackColor
        ' The delay must lie within the track bar's Minimum and Maximum, or this assignment
        ' throws. The same delay is pushed straight into MultiLegMW, so it takes effect as soon as
        ' the form loads, not only when settings are saved.
        trkScripSearchSpeed.Value = glngScripSearchTimeDelayInMilliSeconds
        MultiLegMW.MultiLegMW.ScripSearchDuration = glngScripSearchTimeDelayInMilliSeconds
        ' As with scrip search, the user search delay is applied to the back office control
        ' immediately as well as shown on the track bar.
        tbUserSearchSpeed.Value = glngUserSearchTimeDelayInMilliSeconds
        LoginBackOfficeIdControl.BackOffice.UserSearchDelay = glngUserSearchTimeDelayInMilliSeconds

        ' Each search option is pushed into LoginBackOfficeIdControl.User before it is shown in
        ' its check box.
        LoginBackOfficeIdControl.User.SearchByLoginId = gblnSearchByLoginId
        chkSearchOnLoginId.Checked = gblnSearchByLoginId

        LoginBackOfficeIdControl.User.SearchByFirstName = gblnSearchByFirstName
        chkSearchOnFirstName.Checked = gblnSearchByFirstName

        LoginBackOfficeIdControl.User.SearchByLastName = gblnSearchByLastName
        chkSearchOnLastName.Checked = gblnSearchByLastName


        chkMBPConsise.Checked = frmMarketByPrice.ShowConciseMBP
        chkHideGridLines.Checked = frmMarketByPrice.HideGridLines

        ' Each colour global is an integer ARGB value kept as a string. CInt converts it, and a
        ' value that is not numeric raises an exception here. A Nothing value leaves the label at
        ' its designer colour.
        If gstrBUYConfirmMsgColor IsNot Nothing Then
            lblBuyConfirmMsgColor.BackColor = Global.System.Drawing.Color.FromArgb(CInt(gstrBUYConfirmMsgColor))
        End If

        If gstrSELLConfirmMsgColor IsNot Nothing Then
            lblSellConfirmMsgColor.BackColor = Global.System.Drawing.Color.FromArgb(CInt(gstrSELLConfirmMsgColor))
        End If

        If gstrBUYTradeMsgColor IsNot Nothing Then
            lblBuyTradeMsgColor.BackColor = Global.System.Drawing.Color.FromArgb(CInt(gstrBUYTradeMsgColor))
        End If

        If gstrSELLTradeMsgColor IsNot Nothing Then
            lblSellTradeMsgColor.BackColor = Global.System.Drawing.Color.FromArgb(CInt(gstrSELLTradeMsgColor))
        End If


        ' These MBP globals are shown as label back colours even where the global names say fore
        ' colour, so each label acts as a colour swatch.
        If gobjMBPBuyForeColor IsNot Nothing Then
            lblMBPBuy.BackColor = Global.System.Drawing.Color.FromArgb(CInt(gobjMBPBuyForeColor))
        End If
        If gobjMBPSellForeColor IsNot Nothing Then
            lblMBPSell.BackColor = Global.System.Drawing.Color.FromArgb(CInt(gobjMBPSellForeColor))
        End If
        If gobjMBPBuyBackColor IsNot Nothing Then
            lblMBPBuyBack.BackColor = Global.System.Drawing.Color.FromArgb(CInt(gobjMBPBuyBackColor))
        End If
        If gobjMBPSellBackColor IsNot Nothing Then
            lblMBPSellBack.BackColor = Global.System.Drawing.Color.FromArgb(CInt(gobjMBPSellBackColor))
        End If

        'load trade ticker settings in UI
        chkShowTradeTicker.Checked = TradeTickerSettings.ShowTradeTicker
        txtTickerNoOfPanels.Text = TradeTickerSettings.NoOfPanels

        ' An empty colour string leaves the ticker label at its designer colour.
        If TradeTickerSettings.BuyColor.Length <> 0 Then
            lblTickerBuyColor.BackColor = Global.System.Drawing.Color.FromArgb(CInt(TradeTickerSettings.BuyColor))
        End If
        If TradeTickerSettings.SellColor.Length <> 0 Then
            lblTickerSellColor.BackColor = Global.System.Drawing.Color.FromArgb(CInt(TradeTickerSettings.SellColor))
        End If
        ' The ticker labels share Color_Label_Click with the other colour swatches attached
        ' further down.
        AddHandler lblTickerBuyColor.Click, AddressOf Color_Label_Click
        AddHandler lblTickerSellColor.Click, AddressOf Color_Label_Click

        'set state of Show Symbol Color Checkbox
        chkShowSymbolColor.Checked = MultiLegMW.MultiLegMW.ShowSymbolColor

        ' A font is stored as three comma-separated parts, read by FontParameters index. The style
        ' part maps 1 to Bold, 2 to Italic, 4 to Strikeout and 8 to Underline. Any other value,
        ' such as 3, keeps Regular. Adding Regular, which is zero, does not change the style.
        ' Strings that do not split into exactly three parts are ignored.
        If gobjInteractiveMessageFont IsNot Nothing AndAlso gobjInteractiveMessageFont <> "" Then
            Dim strFontProps() As String = gobjInteractiveMessageFont.Split(","c)
            If strFontProps.Length = 3 Then
                Dim objFontStyle As System.Drawing.FontStyle
                objFontStyle = System.Drawing.FontStyle.Regular
                If CDbl(strFontProps(FontParameters.FontStyle)) = 1 Then
                    objFontStyle = System.Drawing.FontStyle.Bold + System.Drawing.FontStyle.Regular
                ElseIf CDbl(strFontProps(FontParameters.FontStyle)) = 2 Then
                    objFontStyle = System.Drawing.FontStyle.Italic + System.Drawing.FontStyle.Regular
                ElseIf CDbl(strFontProps(FontParameters.FontStyle)) = 4 Then
                    objFontStyle = System.Drawing.FontStyle.Strikeout + System.Drawing.FontStyle.Regular
                ElseIf CDbl(strFontProps(FontParameters.FontStyle)) = 8 Then
                    objFontStyle = System.Drawing.FontStyle.Underline + System.Drawing.FontStyle.Regular
                End If

                ' Unlike the two font blocks below, this constructor call is not inside a Try, so
                ' a bad family or size raises an exception from Load.
                lblSETInteractiveFont.Font = New System.Drawing.Font(strFontProps(FontParameters.FontFamilyName), CSng(strFontProps(FontParameters.FontSize)), objFontStyle)
            End If
        End If
        ' Parsed the same way as the interactive message font. A failure while building the font
        ' is swallowed, so the sample label keeps its current font.
        If gobjIndicesFont IsNot Nothing AndAlso gobjIndicesFont <> "" Then
            Dim strFontProps() As String = gobjIndicesFont.Split(","c)
            If strFontProps.Length = 3 Then
                Dim objFontStyle As System.Drawing.FontStyle
                objFontStyle = System.Drawing.FontStyle.Regular
                If CDbl(strFontProps(FontParameters.FontStyle)) = 1 Then
                    objFontStyle = System.Drawing.FontStyle.Bold + System.Drawing.FontStyle.Regular
                ElseIf CDbl(strFontProps(FontParameters.FontStyle)) = 2 Then
                    objFontStyle = System.Drawing.FontStyle.Italic + System.Drawing.FontStyle.Regular
                ElseIf CDbl(strFontProps(FontParameters.FontStyle)) = 4 Then
                    objFontStyle = System.Drawing.FontStyle.Strikeout + System.Drawing.FontStyle.Regular
                ElseIf CDbl(strFontProps(FontParameters.FontStyle)) = 8 Then
                    objFontStyle = System.Drawing.FontStyle.Underline + System.Drawing.FontStyle.Regular
                End If
                Try
                    lblIndicesFontSelector.Font = New System.Drawing.Font(strFontProps(FontParameters.FontFamilyName), CSng(strFontProps(FontParameters.FontSize)), objFontStyle)
                Catch ex As Exception
                End Try
            End If
        End If
        'List view font

        If Not String.IsNullOrWhiteSpace(gstrListViewColor) Then
            ' gstrListViewColor is split and parsed exactly like the font strings above, and
            ' errors while building the font are swallowed here too.
            Dim strFontProps() As String = gstrListViewColor.Split(","c)
            If strFontProps.Length = 3 Then
                Dim objFontStyle As System.Drawing.FontStyle
                objFontStyle = System.Drawing.FontStyle.Regular
                If CDbl(strFontProps(FontParameters.FontStyle)) = 1 Then
                    objFontStyle = System.Drawing.FontStyle.Bold + System.Drawing.FontStyle.Regular
                ElseIf CDbl(strFontProps(FontParameters.FontStyle)) = 2 Then
                    objFontStyle = System.Drawing.FontStyle.Italic + System.Drawing.FontStyle.Regular
                ElseIf CDbl(strFontProps(FontParameters.FontStyle)) = 4 Then
                    objFontStyle = System.Drawing.FontStyle.Strikeout + System.Drawing.FontStyle.Regular
                ElseIf CDbl(strFontProps(FontParameters.FontStyle)) = 8 Then
                    objFontStyle = System.Drawing.FontStyle.Underline + System.Drawing.FontStyle.Regular
                End If
                Try
                    lblListViewFontSelector.Font = New System.Drawing.Font(strFontProps(FontParameters.FontFamilyName), CSng(strFontProps(FontParameters.FontSize)), objFontStyle)

                Catch ex As Exception
                End Try
            End If

        End If
        'set default color for time in status strip
        chkDefaultColorForTime.Checked = gblnTimeInStatusStripDefault
        ' A time colour that is Nothing or blank after trimming leaves the label at its designer
        ' colour; otherwise it is read as an integer ARGB value.
        If gstrTimeInStatusStripForeColor IsNot Nothing _
            AndAlso gstrTimeInStatusStripForeColor.Trim.Length > 0 Then

            lblTimeForeColor.BackColor = Global.System.Drawing.Color.FromArgb(CInt(gstrTimeInStatusStripForeColor))
        End If
        If gstrTimeInStatusStripBackColor IsNot Nothing _
            AndAlso gstrTimeInStatusStripBackColor.Trim.Length > 0 Then

            lblTimeBackColor.BackColor = Global.System.Drawing.Color.FromArgb(CInt(gstrTimeInStatusStripBackColor))
        End If

        ' Runs after all colour labels have their back colours, so both calls see the loaded
        ' colours.
        FillColorInfoCollection()
        RefreshDisplay()
        chkResizeMainwindow.Checked = gblnResizeMainWindow
        ' gstrDefaultKeyMap holds the enum's numeric value, e.g. "2" selects the name of the
        ' member whose value is 2 from the list filled at the top. A number with no matching
        ' member makes GetName return Nothing.
        cbokeymapping.Text = System.Enum.GetName(GetType(Constants.General.KeyMaaping), CInt(gstrDefaultKeyMap))
        chkExchangeTime.Checked = gblnAutoShowExchangeTime
        txtUserCacheSize.Text = glngMaxUserCollCount

        txtIntrestRate.Text = gintIntrestRate
        txtDividentRate.Text = gintDividentRate

        ' Every colour swatch label shares the one Color_Label_Click handler. The handlers are
        ' added in Load, after the labels already hold their loaded colours.
        AddHandler lblMBPBuy.Click, AddressOf Color_Label_Click
        AddHandler lblMBPSell.Click, AddressOf Color_Label_Click
        AddHandler lblMBPBuyBack.Click, AddressOf Color_Label_Click
        AddHandler lblMBPSellBack.Click, AddressOf Color_Label_Click
        AddHandler lblBuyConfirmMsgColor.Click, AddressOf Color_Label_Click
        AddHandler lblSellConfirmMsgColor.Click, AddressOf Color_Label_Click
        AddHandler lblBuyTradeMsgColor.Click, AddressOf Color_Label_Click
        AddHandler lblSellTradeMsgColor.Click, AddressOf Color_Label_Click


        AddHandler lblTimeForeColor.Click, AddressOf Color_Label_Click
        AddHandler lblTimeBackColor.Click, AddressOf Color_Label_Click

        ' Each of these numeric text boxes gets the shared numeric key filter, attached only after
        ' its text has been filled above.
        AddHandler txtArbitrageOrderFixedVolumeValue.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtMaxOrderQuantity.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtMinOrderQuantity.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtMaxOrderValue.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtTickerNoOfPanels.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

        AddHandler txtDefaultDQ.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDQPercentage.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDefaultPrice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDefaultProtectionPrice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDefaultQty.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtHighlightedDecimal.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtBSECOMMDecimal.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtUserCacheSize.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtIntrestRate.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDividentRate.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        ' Explains on hover which scrip groups the T-group prompt option covers.
        ttpPromptTGrp.SetToolTip(chkPromptUserForTGroup, "Prompt on T,XC,XD,XT,TS,Z,ZP,MT,BE,SS,ST Group")
        ' Called near the end, so this text box takes focus after any focus set earlier in this
        ' method.
        txtMaxOrderQuantity.Select()
        ' Set only after every control has been filled, so it stays False while the Checked and
        ' Text assignments above raise their change events.
        mblnLoadComplete = True
        Me.ResumeLayout()
    End Sub
#End Region

#End Region


End Class
