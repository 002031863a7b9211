' Backs the trade book list form: it sets the form up on load, refetches trades on user or auto
' refresh, sends the checked or selected trades to the server to mark them for delivery or
' intraday, opens the modify window, saves the list, and defers closing. SetTotalBuySellQty walks
' every list row to build the buy and sell status bar totals and average prices, using
' GetMarketLot to turn each row's lot into a multiplier. Column positions come from the
' mint...Index fields. Each user-driven action (find, mark, modify) clears mblnisAutoRefresh
' before it works.
Option Strict Off
Option Explicit On
Imports Infrastructure
Imports RecordSplitter
Imports Vs2010Renderers
Imports System.Threading
Imports System.ComponentModel
Imports System.Text

Partial Public Class frmListTrades
    Inherits GUI.cmpForm
    Implements IBaseForm

    ' to prevent reloading of screen

    Private Sub SetTotalBuySellQty()
        ' The plain Qty totals add raw row quantities for TBQ and TSQ, while the MQty totals add
        ' quantity times lot and are the divisors for the average prices.
        Dim lngTotalBuyQty As Long, lngTotalBuyMQty As Long, dblTotalBuyValue As Double
        Dim lngTotalSellQty As Long, lngTotalSellMQty As Long, dblTotalSellValue As Double
        Dim strTemp, strTemp1 As String, strMarketLot As String
        Dim sliCount As Integer

        ' Off the UI thread, the method re-runs itself through the list control's BeginInvoke and
        ' blocks the caller until the UI-thread run has finished.
        If Me.InvokeRequired = True Then
            Dim dlgThread As IAsyncResult = ctlInheritedList.BeginInvoke(New del_SetTotalBuySellQty(AddressOf SetTotalBuySellQty))
            ' Polls every 5 ms instead of waiting on the handle; EndInvoke then rethrows any
            ' exception the UI-thread run raised.
            While dlgThread.IsCompleted = False
                System.Threading.Thread.Sleep(5)
            End While
            ctlInheritedList.EndInvoke(dlgThread)
        Else
            Dim strInstrument As String, strQty As String, strMarketLot1 As String = Nothing, strExchange As String, strMarket As String, strValue As String = Nothing
            Try

                ' Only the first row's instrument is read, and it decides the decimal places for
                ' the whole list.
                strInstrument = ctlInheritedList.GetItemAt(0, mintInstrumentIndex)

                ' An index of -1 marks a missing column; without side and quantity columns the
                ' status bar is left untouched.
                If mintBuySellColumnIndex > -1 AndAlso mintQtyIndex > -1 Then
                    For sliCount = 0 To ctlInheritedList.GetItemCount - 1
                        strQty = ctlInheritedList.GetItemAt(sliCount, mintQtyIndex)

                        strMarketLot = ctlInheritedList.GetItemAt(sliCount, mintMarketLotIndex)
                        ' An empty or "0" lot becomes 1, so a quantity is never multiplied by
                        ' zero.
                        If String.IsNullOrEmpty(strMarketLot) OrElse strMarketLot = "0" Then
                            strMarketLot = 1
                        End If
                        ' Both fields are cleared on every row and only set after the loop, so if
                        ' any row throws they stay 0.
                        mlngTotalBMarketLot = 0
                        mlngTotalSMarketLot = 0
                        strExchange = ctlInheritedList.GetItemAt(sliCount, mintExchIndex)
                        strMarket = ctlInheritedList.GetItemAt(sliCount, mintMarketIndex)
                        ' For ZALVITRO and NSE derivatives and NCDEX commodities the lot becomes 1, so
                        ' quantities there count as-is. Any other non-numeric lot throws and ends
                        ' the whole total in the Catch.
                        strMarketLot = GetMarketLot(strExchange, strMarket, strMarketLot)

                        ' Without a value column strValue stays Nothing and no value is summed.
                        If mintValueIndex > -1 Then
                            strValue = ctlInheritedList.GetItemAt(sliCount, mintValueIndex)
                        End If
                        ' The side text is compared trimmed and upper-cased, so " buy" counts as
                        ' BUY; any other side is skipped.
                        If String.IsNullOrWhiteSpace(ctlInheritedList.GetItemAt(sliCount, mintBuySellColumnIndex)) = False Then
                            Select Case ctlInheritedList.GetItemAt(sliCount, mintBuySellColumnIndex).Trim.ToUpper
                                Case "BUY"
                                    If strQty Is Nothing = False AndAlso strQty.Trim.Length > 0 AndAlso IsNumeric(strQty) Then
                                        lngTotalBuyQty += CLng(strQty)
                                        ' With Option Strict Off the string lot is converted to a
                                        ' number for the multiply and the product is rounded into
                                        ' the Long.
                                        lngTotalBuyMQty += CLng(strQty) * strMarketLot
                                    End If
                                    If strValue Is Nothing = False AndAlso strValue.Trim.Length > 0 AndAlso IsNumeric(strValue) Then
                                        dblTotalBuyValue += strValue
                                    End If
                                Case "SELL"
                                    If strQty Is Nothing = False AndAlso strQty.Trim.Length > 0 AndAlso IsNumeric(strQty) Then
                                        lngTotalSellQty += CLng(strQty)
                                        lngTotalSellMQty += CLng(strQty) * strMarketLot
                                    End If
                                    If strValue Is Nothing = False AndAlso strValue.Trim.Length > 0 AndAlso IsNumeric(strValue) Then
                                        dblTotalSellValue += strValue
                                    End If
                            End Select
                        End If
                    Next
                    ' Each label is reset to its prefix before the number is appended, so repeated
                    ' calls don't pile up text.
                    sbarTotalBuy.Text = "TBQ = "
                    sbarTotalSell.Text = "TSQ = "
                    sbarTotalBuy.Text &= lngTotalBuyQty
                    sbarTotalSell.Text &= lngTotalSellQty
                    sbarTotalBuyValue.Text = "TBV = "
                    sbarTotalSellValue.Text = "TSV = "
                    sbarTotalBuyValue.Text &= dblTotalBuyValue
                    sbarTotalSellValue.Text &= dblTotalSellValue
                    sbpBuyAvgPrc.Text = "BAP = "
                    sbpSellAvgPrc.Text = "SAP = "
                    ' strMarketLot here is the last row's lot after GetMarketLot, not a per-row
                    ' value.
                    If strMarketLot Is Nothing = False AndAlso strMarketLot.Trim.Length > 0 AndAlso String.IsNullOrEmpty(strInstrument) = False Then
                        If lngTotalBuyQty > 0 Then
                            ' IndexOf must be above 0, so "CUR" has to appear after the first
                            ' character: "FUTCUR" gives 3 and four decimals, while "CURX" gives 0
                            ' and two.
                            If strInstrument.Trim.Length > 0 AndAlso strInstrument.ToUpper.IndexOf("CUR") > 0 Then
                                sbpBuyAvgPrc.Text += FormatNumber(dblTotalBuyValue / lngTotalBuyMQty, 4)
                            Else
                                ' Each row's own lot counts. For example, 3 lots with a lot of
                                ' 10 and value 1500 give 1500 / 30 = 50.00.
                                sbpBuyAvgPrc.Text += FormatNumber(dblTotalBuyValue / lngTotalBuyMQty, 2)
                            End If
                        Else
                            sbpBuyAvgPrc.Text &= 0
                        End If
                        If lngTotalSellQty > 0 Then
                            If strInstrument.Trim.Length > 0 AndAlso strInstrument.ToUpper.IndexOf("CUR") > 0 Then
                                sbpSellAvgPrc.Text += FormatNumber(dblTotalSellValue / lngTotalSellMQty, 4)
                            Else
                                sbpSellAvgPrc.Text += FormatNumber(dblTotalSellValue / lngTotalSellMQty, 2)
                            End If
                        Else
                            sbpSellAvgPrc.Text &= 0
                        End If
                    Else
                        If lngTotalBuyQty > 0 Then
                            If strInstrument.Trim.Length > 0 AndAlso strInstrument.ToUpper.IndexOf("CUR") > 0 Then
                                ' In this branch the currency average is also divided by 1000,
                                ' e.g. value 60000 over 20 lot units gives 3000, shown as 3.0000.
                                sbpBuyAvgPrc.Text += FormatNumber(dblTotalBuyValue / lngTotalBuyMQty / 1000, 4)
                            Else
                                sbpBuyAvgPrc.Text += FormatNumber(dblTotalBuyValue / lngTotalBuyMQty, 2)
                            End If
                        Else
                            sbpBuyAvgPrc.Text &= 0
                        End If
                        If lngTotalSellQty > 0 Then
                            If strInstrument.Trim.Length > 0 AndAlso strInstrument.ToUpper.IndexOf("CUR") > 0 Then
                                sbpSellAvgPrc.Text += FormatNumber(dblTotalSellValue / lngTotalSellMQty / 1000, 4)
                            Else
                                sbpSellAvgPrc.Text += FormatNumber(dblTotalSellValue / lngTotalSellMQty, 2)
                            End If
                        Else
                            sbpSellAvgPrc.Text &= 0
                        End If
                    End If
                    ' Publishes the lot-weighted quantities for use outside this method once all
                    ' rows have been summed.
                    mlngTotalBMarketLot = lngTotalBuyMQty
                    mlngTotalSMarketLot = lngTotalSellMQty
                    ' Addition binds tighter than &, so the two totals are summed first: 1500 sell
                    ' and 2500 buy give "TTV = 4000".
                    sbpValue.Text = "TTV = " & dblTotalSellValue + dblTotalBuyValue
                End If
            Catch ex As Exception
                ' Any failure, such as a non-numeric lot, abandons the whole update and leaves the
                ' labels as they were when it threw.
                Logger.WriteLog(" Error in GetTotalBuySellQty ." & ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Returns 1 for exchange and segment pairs matched by the three empty branches, which fall
    ''' through to the final Return; every other pair returns the row's lot as a Double.
    ''' </summary>
    Private Function GetMarketLot(ByVal pstrExcha As String, ByVal pstrSelranex As String, ByVal PstrMarketLot As String) As Double

        If pstrExcha = Constants.General.EX_ZALVITRO AndAlso pstrSelranex = Constants.General.SELRANEX_DERIVATIVE Then

        ElseIf pstrExcha = Constants.General.EX_NSE AndAlso pstrSelranex = Constants.General.SELRANEX_DERIVATIVE Then

        ElseIf pstrExcha = Constants.General.EX_NCDEX AndAlso pstrSelranex = Constants.General.SELRANEX_COMMODITIES Then

        Else
            ' CDbl throws on a lot that isn't numeric, and the caller's Catch handles it.
            Return CDbl(PstrMarketLot)
        End If
        Return 1
    End Function

    ''' <summary>
    ''' Sums quantity times lot over the rows and returns it rounded to a Long, or 0 if any cell
    ''' fails to convert.
    ''' </summary>
    Private Function VWAPTotal() As Long
        Dim lngAvgQty, lngTotalQty, lngMarketLot As Long
        Dim i As Short
        Dim lngTotalAvgQty As Double
        Try
            With ctlInheritedList
                lngTotalQty = 0
                lngMarketLot = 0
                lngTotalAvgQty = 0
                ' -999 marks an absent lot column; with one row or none the loop is skipped and
                ' the result is 0.
                If mintMarketLotIndex <> -999 AndAlso .GetItemCount > 1 Then
                    ' The loop stops at GetItemCount - 2, so the last row is never counted.
                    For i = 0 To .GetItemCount - 2
                        ' Despite its name, lngMarketLot holds the row's mintTotaQtyIndex cell,
                        ' and lngTotalQty holds the lot; e.g. qty 5 with lot 10 adds 50, and qty 7
                        ' with a blank lot adds 7, totalling 57.
                        lngMarketLot = .GetItemAt(i, mintTotaQtyIndex)
                        If .GetItemAt(i, mintMarketLotIndex) Is Nothing OrElse .GetItemAt(i, mintMarketLotIndex).Trim.Length = 0 Then
                            lngTotalAvgQty += lngMarketLot
                        Else
                            lngTotalQty = .GetItemAt(i, mintMarketLotIndex)
                            lngTotalAvgQty += (lngMarketLot * lngTotalQty)
                        End If
                    Next
                End If
            End With
            Return CLng(lngTotalAvgQty)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Empties every list item; the argument isn't read.
    ''' </summary>
    Private Sub ClearList(ByVal pobjDumpVariable As RecordHelper)
        ctlInheritedList.Items.Clear()
    End Sub

    ''' <summary>
    ''' A manual search passes False as the second FindTrade argument, while the refresh paths in
    ''' this file pass True.
    ''' </summary>
    Private Sub cmdFind_Click(sender As Object, e As EventArgs) Handles cmdFind.Click
        mblnisAutoRefresh = False
        FindTrade(True, False, "", "", "", "", "", Nothing)

    End Sub

    ''' <summary>
    ''' Sets up the list and search controls, fills the book type combo, applies app.config switches
    ''' and wires events; any failure in the outer Try skips everything after it and is only logged.
    ''' </summary>
    Private Sub frmListTrades_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim lintCtr As Integer

        Try
            ' To Prevent Selection of Mulitple Rows
            ctlInheritedList.MultiSelect = False

            ctlInheritedList.HideSelection = True
            If System.IO.File.Exists(Application.StartupPath & "\ColumnHeader.gif") Then
                pnlButtons.BackgroundImage = New System.Drawing.Bitmap(Application.StartupPath & "\ColumnHeader.gif")
            End If

            'Add Intraday/Delivery Remarks
            For lintCtr = 0 To (mStrBookType.Length / 2) - 1
                ' mStrBookType is a two-column array, so Length / 2 is its row count: 3 rows give
                ' Length 6 and indexes 0 to 2, each adding its column-1 text.
                cboBookType.Items.Add(mStrBookType(lintCtr, 1))
            Next
            ' Needs at least one book type; an empty combo throws here and the outer Catch ends
            ' the load.
            cboBookType.SelectedIndex = 0

            mstrNameParameters(0) = Constants.UserConstants.PARAMUSERLOGINID

            ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_TRADES

            'Assign the user details to the Search Control.
            ctlSearchControl.LoginDetails = gobjUtilityLoginDetails

            'To Fill the default ComboBox values in the Search Control.
            modMDI.FillSearchControlDefaults(ctlSearchControl)
            ctlSearchControl.Focus()
            Me.AcceptButton = cmdFind

            btnPrint.Visible = False

            SetNameParameters()
            sbarStatusStrip.Visible = True
            ' The local database setting is chosen from both the login user id and the back office
            ' id.
            ctlInheritedList.FetchNSaveToLDB = modMDI.FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId)
            ctlInheritedList.RetainListViewEvenAfterClosingForm = True

            ctlInheritedList.MaxIdColumnName = "TRID"

            ' Limits the order number box to numeric key presses through the shared key handler.
            AddHandler txtOrderNumber.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

            ' Lets the MDI main form trigger a trade book refresh after a partial download.
            AddHandler gfrmMDIMain.RefreshTradeBookAfterPartialDownload, AddressOf HandleTradeBookRefreshAfterPartialDownload
            ShowDockableMsgPnl(Me, pnlSearch, "TradeBook Search.", 3, pnlSearchResult, dockmanger)

            Dim configReader As System.Configuration.AppSettingsReader
            configReader = New System.Configuration.AppSettingsReader()
            ' Each setting is read in its own Try, because AppSettingsReader.GetValue throws for a
            ' missing key; one absent setting then doesn't stop the ones after it.
            Try
                Try
                    If CBool(configReader.GetValue("MCXDemo", GetType(System.Boolean))) = True Then
                        btnMarkForDelivery.Visible = False
                    End If
                Catch ex As Exception
                End Try

                Try
                    If CBool(configReader.GetValue("RemoveModify", GetType(System.Boolean))) = True Then
                        btnModify.Visible = False
                    End If
                Catch ex As Exception
                End Try

                Try
                    If CBool(configReader.GetValue("IS_USE", GetType(System.Boolean))) = True Then
                        btnMarkForDelivery.Visible = False
                        btnMarkForIntraday.Visible = False
                    End If
                Catch ex As Exception
                    Logger.WriteLog("Error while reading IS_USE from withing TradeBook" + ex.Message)
                End Try

                Try
                    If CBool(configReader.GetValue("BookAutoRefresh", GetType(System.Boolean))) = True Then
                        ' With BookAutoRefresh on, trades are fetched at once in refresh mode,
                        ' before mblnLoadComplete is set.
                        FindTrade(True, True, "", "", "", "", "", Nothing)
                    End If
                Catch ex As Exception
                End Try

            Catch ex As Exception
                Logger.WriteLog("frmListTrades : " + ex.Message)

            Finally
                configReader = Nothing
            End Try

            mblnLoadComplete = True

            If gblnDefaultOpenSearchPanelInBooks = False Then
                ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
            End If

            ' Removing before adding keeps exactly one subscription if Load runs again; this sits
            ' beside the Handles handler below, so both run on the event.
            RemoveHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf onColoPositonsChanged
            AddHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf onColoPositonsChanged
        Catch ex As Exception

            Logger.WriteLog("Error while loading Trade Book ." & ex.Message)
            Logger.WriteLog("Error while loading Trade Book ." & ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' After a column move or resize, local database column settings are updated first when a local
    ''' database mode is on, then the list is refetched in refresh mode.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        ' To refresh the screen ' for persinal LDB

        If gblnLDBAll = True OrElse gblnLDBSelf = True Then
            mobjTradeScreen.ColumnSettingChanged()
        End If

        FindTrade(True, True, "", "", "", "", "", Nothing)

    End Sub

    ''' <summary>
    ''' Cancel goes through the Escape key handling, so both paths behave the same.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        frmListTrades_KeyDown(Nothing, New KeyEventArgs(Keys.Escape))
    End Sub

    ''' <summary>
    ''' One handler serves both buttons; the late-bound sender name decides the mode, and any name
    ''' other than btnMarkForDelivery, compared case-insensitively, means intraday.
    ''' </summary>
    Private Sub btnMarkForDelivery_Click(sender As Object, e As EventArgs) Handles btnMarkForIntraday.Click, btnMarkForDelivery.Click
        mblnisAutoRefresh = False
        Dim lblnForDelivery As Boolean = True
        Dim Ctr As Integer, CtrTrade As Integer, listColl As IList
        Dim lstrColumn(4) As String, lstrData(4) As String

        'This func is for Update the Intraday or Delivery
        If CStr(sender.name).Trim.ToUpper = "btnMarkForDelivery".Trim.ToUpper Then
            lblnForDelivery = True
        Else
            lblnForDelivery = False

        End If


        ' With check boxes shown, only checked rows are sent and the selection is ignored.
        If ctlInheritedList.CheckBoxes = True Then
            CtrTrade = ctlInheritedList.CheckedItems.Count
            listColl = ctlInheritedList.CheckedItems
        Else
            CtrTrade = ctlInheritedList.SelectedItems.Count
            listColl = ctlInheritedList.SelectedItems
        End If

        Try

            ' Exit Sub inside Try still runs the Finally, which re-enables the buttons.
            If CtrTrade = 0 Then
                MessageBox_Show(CType(Me, Form), "Please select a trade for modification", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' GetTradeIDFromTradeBook
            Dim stbTradeId As New StringBuilder
            Dim strResponse As String, ObjRecord As RecordHelper


            'GetTradeIDFromTradeBook

            EnabledDisableButton(False)

            ' Joins the first-column trade ids with commas: 101 and 102 give "101,102," before the
            ' trailing comma is dropped.
            For Ctr = 0 To listColl.Count - 1
                stbTradeId.Append(listColl.Item(Ctr).SubItems(0).Text.Trim)
                stbTradeId.Append(",")
            Next Ctr

            ' Safe to trim here because at least one id was appended above.
            stbTradeId.Remove(stbTradeId.Length - 1, 1)

            lstrColumn(0) = Constants.TradeBean.f_Id
            lstrData(0) = stbTradeId.ToString

            ' 1 For intraday = N
            ' 0 For delivery = Y

            lstrColumn(1) = Constants.TradeBean.TRADETODELIVERY
            If lblnForDelivery Then
                lstrData(1) = "Y"
            Else
                lstrData(1) = "N"
            End If

            ' Only slots 0 and 1 of the five-element arrays are filled: the id list and Y for
            ' delivery or N for intraday.
            strResponse = GetDataFromServer(Constants.TradeBean.URL_CHANGE_TRADE_FOR_DELIVERY, lstrColumn, lstrData, False, Nothing, False, "")

            ObjRecord = New RecordHelper(strResponse)

            ' The reply's first field is read as a status; a value above 0 shows the second field
            ' as a warning, and a non-numeric status throws into the generic failure message.
            If CInt(ObjRecord.getField(0, 0)) > 0 Then
                MessageBox_Show(CType(Me, Form), ObjRecord.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
            End If

        Catch ex As Exception
            Logger.WriteLog("btnMarkForDelivery_Click Exception = " & ex.Message)
            MessageBox_Show(CType(Me, Form), "Unable to update the selected trades. Please try again.", gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
        Finally
            EnabledDisableButton(True)
        End Try
    End Sub

    ''' <summary>
    ''' Cancels the real close, drops the form from the popup window list and queues OnClosing
    ''' through the list control, so closing work runs after this event returns.
    ''' </summary>
    Private Sub frmListTrades_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        SyncLock ctlInheritedList
            gfrmSwitchPopupWinColl.Remove(Me)
            mblnDockpnlstate = False
            e.Cancel = True

            ' BeginInvoke posts the call to the control's message queue instead of running it
            ' inside the Closing event.
            ctlInheritedList.BeginInvoke(New MethodInvoker(AddressOf OnClosing))

            'Shift the control to the popup window which is on the top (if any).
            ShiftBetweenPopupWindowsOnEscape(True)
        End SyncLock

    End Sub

    ''' <summary>
    ''' Writes the list rows to a text file; False is passed straight to the control.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ctlInheritedList.SaveToTextFile(False)
    End Sub

    ''' <summary>
    ''' Opens the trade modification screen (new client id, participant code) for the selected trade,
    ''' by the trade id in the first column.
    ''' </summary>
    Private Sub btnModify_Click(sender As Object, e As EventArgs) Handles btnModify.Click
        mblnisAutoRefresh = False
        ' Only the first selected row is used, and a blank trade id is treated like no selection.
        If ctlInheritedList.SelectedItems.Count = 0 OrElse ctlInheritedList.SelectedItems(0).SubItems(0).Text.Trim = "" Then
            MessageBox_Show(CType(Me, Form), "Please select a trade for modification", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Closes any modify window this form already has open, so at most one exists from here.
        If mobjModifyTrade IsNot Nothing AndAlso Not mobjModifyTrade.IsDisposed Then mobjModifyTrade.Close()
        mobjModifyTrade = New frmModifyTrade(True)
        mobjModifyTrade.MdiParent = MdiParent
        ' The trade id text is converted with CLng, so the first column has to hold a whole
        ' number.
        mobjModifyTrade.EditTrade(CLng(ctlInheritedList.SelectedItems(0).SubItems(0).Text.Trim))
        mobjModifyTrade.Show()
    End Sub

End Class
