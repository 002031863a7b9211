' Drives a quick order-entry panel: it places focus and selection when the panel is shown, filters
' keystrokes in the price and quantity boxes, steps quantities by board lot with the arrow keys
' and fills the disclosed quantity from a percentage. It also switches the book type and
' trigger-price label as the price changes, checks a price against a protection band around the
' last traded price, and reports failed order responses. Window position is kept in a FormDetails
' cache and in a settings store. Much of the behaviour reads shared state: RETAIN_CLIENT,
' BACKOFFICE_ID_OF_PREVIOUS_ORDER, gstrSetFocusOnControl, mintExchangeId, mintMarketId and
' mblnClearingControls. Closing hides the panel instead of disposing it.
Option Strict Off
Option Explicit On

Imports Constants
Imports Utilities
Imports GUI
Imports OrderEntry
Imports Infrastructure
Imports RecordSplitter

Partial Public Class frmFasmineLixtryPanel
    Inherits System.Windows.Forms.Form

#Region "Classwide Variables"

#End Region

#Region "Controls"

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Called when the panel is shown. It first refills the back office id, except in edit mode,
    ''' and then moves focus by gstrSetFocusOnControl, which is trimmed and upper-cased before
    ''' matching "QUANTITY", "PRICE", "LOGINID" or "BOOK TYPE". Any other value leaves focus where
    ''' it is.
    ''' </summary>
    Public Sub setFocusOnControl()

        ' chkRetainClient_CheckedChanged writes RETAIN_CLIENT back from this box. Unticking it
        ' therefore disables the box on the next call, because the flag is now False.
        chkRetainClient.Enabled = RETAIN_CLIENT

        If RETAIN_CLIENT = True Then
            If BACKOFFICE_ID_OF_PREVIOUS_ORDER.Trim.Length > 0 Then
                If Mode <> BuySellCashControl.MODES.Edit Then
                    ' A previous id of "BROKER", or a ticked pro-client box, empties the id.
                    ' Otherwise a non-empty account prefix wins over the previous id and leaves
                    ' the retain box as it is.
                    If BACKOFFICE_ID_OF_PREVIOUS_ORDER.Trim.ToUpper <> "BROKER" AndAlso chkProClient.Checked = False Then
                        If gstrAccountPrefix.Length > 0 Then
                            ctlBackOfficeId.SetTxtBackOfficeId = gstrAccountPrefix
                        Else
                            chkRetainClient.Checked = True
                            ctlBackOfficeId.SetTxtBackOfficeId = BACKOFFICE_ID_OF_PREVIOUS_ORDER
                        End If
                    Else
                        ctlBackOfficeId.SetTxtBackOfficeId = ""
                    End If
                Else
                    'Do Nothing
                End If
            End If
        End If

        If gstrSetFocusOnControl.Trim.ToUpper = "QUANTITY" Then
            txtVolume.SelectAll()
            txtVolume.Focus()
        ElseIf gstrSetFocusOnControl.Trim.ToUpper = "PRICE" Then

            ' For currency, the last gintHighlightedDecInMBPMW characters are selected. With
            ' "74.2525" and a count of 2 this is Select(5, 2), which highlights "25". Short prices
            ' get plain focus.
            If mintMarketId = SELRANEX_CURRENCY_VALUE Then
                If Me.txtPrice.Text.Length > 5 _
                    AndAlso CDbl(txtPrice.Text) >= gintHighlightedDecInMBPMW Then

                    txtPrice.Select(txtPrice.Text.Length - gintHighlightedDecInMBPMW, gintHighlightedDecInMBPMW)
                    txtPrice.Focus()
                Else
                    txtPrice.Focus()
                End If

            ElseIf mintMarketId = SELRANEX_COMMODITIES_VALUE AndAlso mintExchangeId = EX_ZALVITRO_VALUE Then
                If Not String.IsNullOrEmpty(txtPrice.Text.Trim) Then
                    If CInt(txtPrice.Text.Trim) > 0 Then
                        If gintBSECOMMDecInMBPMW > 0 Then
                            ' A tick under one unit (TickSize below 10000), or a whole-number
                            ' price, selects trailing characters. A tick of one unit or more with a
                            ' "." selects the digits just before the point.
                            If mobjDerOrderInfo.ContractInfo.TickSize / 10000 < 1 OrElse _
                               mobjDerOrderInfo.ContractInfo.TickSize / 10000 >= 1 AndAlso txtPrice.Text.IndexOf(".") <= 0 Then

                                ' The selection length is the smaller of gintBSECOMMDecInMBPMW and
                                ' the contract's DecimalLocator. With "4567.25", a count of 3 and
                                ' a locator of 2, this is Select(5, 2), which highlights "25".
                                If gintBSECOMMDecInMBPMW > mobjDerOrderInfo.ContractInfo.DecimalLocator Then
                                    txtPrice.Select(txtPrice.Text.Length - mobjDerOrderInfo.ContractInfo.DecimalLocator, mobjDerOrderInfo.ContractInfo.DecimalLocator)
                                Else
                                    txtPrice.Select(txtPrice.Text.Length - gintBSECOMMDecInMBPMW, gintBSECOMMDecInMBPMW)
                                End If
                            Else
                                ' The selection ends at the point. With "4567.00" and a length of
                                ' 2, IndexOf gives 4, so Select(2, 2) highlights "67".
                                Dim intDotPosition As Integer = txtPrice.Text.IndexOf(".")
                                If gintBSECOMMDecInMBPMW > mobjDerOrderInfo.ContractInfo.DecimalLocator Then
                                    txtPrice.Select(intDotPosition - mobjDerOrderInfo.ContractInfo.DecimalLocator, mobjDerOrderInfo.ContractInfo.DecimalLocator)
                                Else
                                    txtPrice.Select(intDotPosition - gintBSECOMMDecInMBPMW, gintBSECOMMDecInMBPMW)
                                End If
                            End If
                        Else
                            ' A count of zero or less selects the whole price instead of a part of
                            ' it.
                            txtPrice.SelectAll()
                        End If
                        txtPrice.Focus()
                    Else
                        txtPrice.Focus()
                    End If
                Else
                    txtPrice.Focus()
                End If
            Else
                txtPrice.Focus()
            End If
        ElseIf gstrSetFocusOnControl.Trim.ToUpper = "LOGINID" Then
            Me.ctlBackOfficeId.Focus()
        ElseIf gstrSetFocusOnControl.Trim.ToUpper = "BOOK TYPE" Then
            Me.cboBookType.Focus()
        End If
    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Enables or disables the id, client-type, book-type, trigger, pro and delivery inputs
    ''' together. In edit mode with an SL book type the trigger panel stays enabled whatever the
    ''' flag is. Focus always ends on the volume box.
    ''' </summary>
    Private Sub EnableDisableControl(ByVal PblnEnable As Boolean)
        Me.pnlBackOfficeId.Enabled = PblnEnable
        Me.pnlClientType.Enabled = PblnEnable
        Me.pnlBookType.Enabled = PblnEnable

        If Me.Mode = BuySellCashControl.MODES.Edit Then
            If Me.cboBookType.Text = ORDER_TYPE_SL Then
                Me.pnlTriggerPrice.Enabled = True
            Else
                Me.pnlTriggerPrice.Enabled = PblnEnable
            End If
        Else
            Me.pnlTriggerPrice.Enabled = PblnEnable
        End If

        Me.pnlPro.Enabled = PblnEnable
        Me.chkDelivery.Enabled = PblnEnable

        Me.txtVolume.Focus()
    End Sub
    ''' <summary>
    ''' Volume goes back to "1" rather than blank, while the price, disclosed and trigger boxes are
    ''' emptied.
    ''' </summary>
    Private Sub ClearControls()
        Me.txtPrice.Text = ""
        Me.txtVolume.Text = "1"
        Me.txtDisclosedVolume.Text = ""
        Me.txtTriggerPrice.Text = ""
    End Sub

    ''' <summary>
    ''' this method validates order for prot % based on last traded price for compound orders.
    ''' </summary>
    Public Function validateForProtPercentage(ByVal plngProtper As Double, ByRef pstrError As String) As Boolean

        ' The result starts as True. pstrError is written only when the price breaches the band,
        ' so a passing call leaves the caller's string untouched.
        validateForProtPercentage = True

        ' The LTP comes from the main window, keyed by token, exchange, market and leg id of the
        ' current order info.
        Dim dblLTPforProtPercn As Double = gfrmMDIMain.getLTPForProtectionPercn(CStr(mobjDerOrderInfo.Token), mobjDerOrderInfo.Exchange, mobjDerOrderInfo.Market, mobjDerOrderInfo.MWLegID)
        Dim dblLTPPlusOrMinusProtPercn As Double = 0
        If dblLTPforProtPercn > 0 Then
            ' The band is a percentage of the last traded price: an LTP of 200 and a prot % of 5
            ' give 10. A buy at 210 or more fails, and a sell at 190 or less fails, with equality
            ' counting as a breach. When the LTP is zero or below, every price passes.
            dblLTPPlusOrMinusProtPercn = (dblLTPforProtPercn / 100) * plngProtper
        End If


        ' Any BuySellIndicator other than BUY is checked as a sell against the lower edge of the
        ' band.
        If dblLTPforProtPercn > 0 AndAlso mobjDerOrderInfo.BuySellIndicator = BUY Then
            If CDbl(mobjDerOrderInfo.Price) >= dblLTPforProtPercn + dblLTPPlusOrMinusProtPercn Then
                pstrError = "Buy Price is greater than set limit of prot %"
                validateForProtPercentage = False
            End If
        ElseIf dblLTPforProtPercn > 0 Then
            If CDbl(mobjDerOrderInfo.Price) <= dblLTPforProtPercn - dblLTPPlusOrMinusProtPercn Then
                pstrError = "Sell Price is less than set limit of prot %"
                validateForProtPercentage = False
            End If
        End If
    End Function

    Private Sub OrderResponseArrived(ByVal pstrResponse As String)

        ' Record 0 is used: field 0 is the status compared with SUCCESS_FLAG, and field 1 is the
        ' text passed on with the event.
        Dim objRecordHelper As New RecordHelper(pstrResponse)
        ' Only non-success responses raise OrderSent. "1" is passed when "BUY" appears in the
        ' message text, otherwise "2".
        If objRecordHelper.getField(0, 0) <> SUCCESS_FLAG Then
            If objRecordHelper.getField(0, 1).Trim.ToUpper.IndexOf("BUY") >= 0 Then
                RaiseEvent OrderSent(objRecordHelper.getField(0, 1), CStr(1))
            Else
                RaiseEvent OrderSent(objRecordHelper.getField(0, 1), CStr(2))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the current location and size into a one-entry Hashtable. The target store is chosen
    ''' by gblnLDBSelf/gblnLDBAll: the SQL connection or the SQLite connection. Only the SQLite
    ''' branch also refreshes the FormDetails cache, and only for a key already there. Any exception
    ''' is discarded, so the closing sequence continues.
    ''' </summary>
    Public Sub SaveWinSizenLoc()
        Try
            Dim lobjWinLocSizeChangedColl As New Hashtable
            Dim lobjWinLocSize As New WindowLocationAndSize(Me.Name, _
                                                        Me.Location.X, _
                                                        Me.Location.Y, _
                                                        Me.Size.Width, _
                                                        Me.Size.Height)
            ' This key is Me.Name as it stands, while the FormDetails cache uses the trimmed,
            ' upper-cased name.
            lobjWinLocSizeChangedColl.Add(Me.Name, lobjWinLocSize)
            If gblnLDBSelf OrElse gblnLDBAll Then
                UserWindowSettingsSQL.SaveWindowsLocationAndSize(gobjUserScreenFieldsConn, lobjWinLocSizeChangedColl, False)
            Else
                UserWindowSettings.SaveWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, lobjWinLocSizeChangedColl, False)
                If FormDetails.WindowsLocationAndSize.ContainsKey(UCase(Me.Name.Trim)) = True Then
                    FormDetails.WindowsLocationAndSize(UCase(Me.Name.Trim)) = New WindowLocationAndSize(UCase(Me.Name.Trim), Me.Location.X, Me.Location.Y, Me.Width, Me.Height)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' When saving is switched on, applies a cached location keyed by the trimmed, upper-cased form
    ''' name. Only the location is applied, not the size, and only in the Normal window state. When
    ''' no entry exists, the current bounds are added, so the ContainsKey check in SaveWinSizenLoc
    ''' finds it later.
    ''' </summary>
    Public Sub SetFormDetails()
        Try
            If FormDetails.SaveWindowsLocationAndSize Then
                Dim lstrKey As String = UCase(Me.Name.Trim)
                ' The table is created on first use so that ContainsKey and Add have something to
                ' work on.
                If FormDetails.WindowsLocationAndSize Is Nothing Then FormDetails.WindowsLocationAndSize = New Hashtable
                If FormDetails.WindowsLocationAndSize.ContainsKey(lstrKey) = True Then
                    ' WinForms ignores a Location set before showing unless StartPosition is
                    ' Manual, so this must come before the location is applied.
                    Me.StartPosition = FormStartPosition.Manual
                    Dim lobjWindowLocationAndSize As WindowLocationAndSize
                    lobjWindowLocationAndSize = CType(FormDetails.WindowsLocationAndSize(lstrKey), WindowLocationAndSize)
                    If Me.WindowState = FormWindowState.Normal Then
                        Me.Location = lobjWindowLocationAndSize.Location
                    End If

                Else

                    'Create the object and add it in the collection
                    Try
                        FormDetails.WindowsLocationAndSize.Add(lstrKey, New WindowLocationAndSize(lstrKey, Me.Location.X, Me.Location.Y, Me.Width, Me.Height))
                    Catch ex As Exception
                        Logger.WriteLog("Error in Adding Form Details : " & ex.Message)

                    End Try
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in SetFormDetails from in CMPForm ")
        End Try
    End Sub

#End Region


    Private Sub frmFasmineLixtryPanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Removing before adding keeps repeated Load events from stacking these handlers on the
        ' volume and price boxes. RemoveHandler does nothing when the handler is not attached.
        RemoveHandler txtVolume.KeyPress, AddressOf TextBox_Numeric_KeyPress_ForQty
        AddHandler txtVolume.KeyPress, AddressOf TextBox_Numeric_KeyPress_ForQty
        RemoveHandler txtPrice.KeyPress, AddressOf TextBox_Numeric_KeyPress_withMinusPlus
        AddHandler txtPrice.KeyPress, AddressOf TextBox_Numeric_KeyPress_withMinusPlus
    End Sub


    ''' <summary>
    ''' IsEquityOrder picks the cash save path or the contract save path.
    ''' </summary>
    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        If IsEquityOrder = True Then
            SaveOrderCash()
        Else
            SaveOrderContract()
        End If
    End Sub

    ''' <summary>
    ''' Returns focus to the frmListOrders or frmMarketByPrice popup when it is the active popup and
    ''' visible. Failing that, focus goes to a visible active MDI child, and otherwise to the MDI
    ''' main window. The steps after the Try run even if the focus handoff throws.
    ''' </summary>
    Private Sub frmFasmineLixtryPanel_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If gfrmPopupWinColl IsNot Nothing Then
                If gstrActivePopupWin = "frmListOrders" OrElse gstrActivePopupWin = "frmMarketByPrice" Then

                    ' CType to cmpForm throws if the stored entry is another type; the outer Catch
                    ' absorbs it and the closing steps below still run.
                    Dim objPluginForm As Form = CType(gfrmPopupWinColl(gstrActivePopupWin), cmpForm)
                    If Not objPluginForm Is Nothing Then
                        If objPluginForm.Visible AndAlso objPluginForm.Handle <> IntPtr.Zero Then
                            ' Putfocus takes the window handle as an Int64.
                            Putfocus(objPluginForm.Handle.ToInt64)
                        Else
                            If Not gfrmMDIMain.ActiveMdiChild Is Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                                Putfocus(gfrmMDIMain.ActiveMdiChild.Handle.ToInt64)
                            Else
                                Putfocus(gfrmMDIMain.Handle.ToInt64)
                            End If
                        End If
                    Else
                        If Not gfrmMDIMain.ActiveMdiChild Is Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                            Putfocus(gfrmMDIMain.ActiveMdiChild.Handle.ToInt64)
                        Else
                            Putfocus(gfrmMDIMain.Handle.ToInt64)
                        End If
                    End If
                Else
                    If Not gfrmMDIMain.ActiveMdiChild Is Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                        Putfocus(gfrmMDIMain.ActiveMdiChild.Handle.ToInt64)
                    Else
                        Putfocus(gfrmMDIMain.Handle.ToInt64)
                    End If
                End If
            Else
                If Not gfrmMDIMain.ActiveMdiChild Is Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                    Putfocus(gfrmMDIMain.ActiveMdiChild.Handle.ToInt64)
                Else
                    Putfocus(gfrmMDIMain.Handle.ToInt64)
                End If
            End If
        Catch ex As Exception

        End Try
        SaveWinSizenLoc()
        ' Cancelling the close keeps the form and its controls alive for reuse. Hide is posted
        ' with BeginInvoke, so it runs after this handler returns rather than inside the closing
        ' event.
        e.Cancel = True
        Dim objHideInvoker As MethodInvoker = AddressOf Me.Hide
        Me.BeginInvoke(objHideInvoker)
        ShiftBetweenPopupWindowsOnEscape(True)
    End Sub

#Region "Event Handlers"

    ''' <summary>
    ''' Serves both the price and trigger-price boxes. Handled is set True first and cleared only
    ''' once the key passes, so Exit Sub swallows any rejected key.
    ''' </summary>
    Private Sub TextBox_Numeric_KeyPress_withMinusPlus(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrice.KeyPress, txtTriggerPrice.KeyPress
        ' Spread contracts, and ZALVITRO commodity or derivative symbols ending in "S", also accept "-"
        ' in the price.
        If ((mintExchangeId = EX_USE_VALUE OrElse mintExchangeId = EX_ZALVITRO_VALUE) _
            AndAlso (mintMarketId = SELRANEX_CURRENCY_VALUE AndAlso IsSpreadContract)) OrElse _
           ((mintExchangeId = EX_ZALVITRO_VALUE AndAlso mintMarketId = SELRANEX_COMMODITIES_VALUE) AndAlso _
            (mstrSymbol.Trim.ToUpper.EndsWith("S") = True OrElse IsSpreadContract = True)) OrElse _
           (mintExchangeId = EX_ZALVITRO_VALUE AndAlso mintMarketId = SELRANEX_DERIVATIVE_VALUE _
            AndAlso (mstrSymbol.Trim.ToUpper.EndsWith("S") OrElse IsSpreadContract)) Then
            If Not e.Handled Then

                'Allows entering any numeric character
                e.Handled = True
                ' Chr(Keys.Delete) is character 46, which is ".", so that comparison is what lets
                ' a point through. Back and Tab map to characters 8 and 9.
                If Not IsNumeric(e.KeyChar) Then

                    'Allows only backspace, ".", tab, "/" and "-" characters
                    If (e.KeyChar <> Chr(System.Windows.Forms.Keys.Back)) AndAlso _
                        (e.KeyChar <> Chr(System.Windows.Forms.Keys.Delete)) AndAlso _
                        (e.KeyChar <> Chr(System.Windows.Forms.Keys.Tab)) AndAlso _
                        (e.KeyChar <> "/"c) AndAlso e.KeyChar <> "-"c Then
                        Exit Sub
                    End If
                End If

                'Handles the last keypress event
                e.Handled = False

                'Prevents the input of multiple "." characters
                If mstrSymbol.Length < 6 AndAlso e.KeyChar <> "-"c Then
                    e.Handled = False
                    'For Checking  - double "." is entered in Price text box or not
                    If e.KeyChar = "."c AndAlso InStr(DirectCast(sender, System.Windows.Forms.TextBox).Text, ".") > 0 Then
                        e.Handled = True
                    End If
                    'For Checking  - double "-" is entered in Price text box or not
                    If e.KeyChar = "-"c AndAlso InStr(DirectCast(sender, System.Windows.Forms.TextBox).Text, "-") > 0 Then
                        e.Handled = True
                    End If
                ElseIf e.KeyChar = "-"c AndAlso InStr(DirectCast(sender, System.Windows.Forms.TextBox).Text, "-") > 0 Then
                    e.Handled = True
                End If
            End If
        Else
            ' Outside the listed exchange and market pairs, "-" is rejected and only one "." is
            ' allowed.
            If Not e.Handled Then

                'Allows entering any numeric character
                e.Handled = True
                If Not IsNumeric(e.KeyChar) Then

                    'Allows only backspace, ".", tab and "/" characters
                    If (e.KeyChar <> Chr(System.Windows.Forms.Keys.Back)) AndAlso _
                        (e.KeyChar <> Chr(System.Windows.Forms.Keys.Delete)) AndAlso _
                        (e.KeyChar <> Chr(System.Windows.Forms.Keys.Tab)) AndAlso _
                        (e.KeyChar <> "/"c) Then
                        Exit Sub
                    End If
                End If

                'Handles the last keypress event
                e.Handled = False

                'For Checking  - double "." is entered in Price text box or not
                If e.KeyChar = "."c AndAlso InStr(DirectCast(sender, System.Windows.Forms.TextBox).Text, ".") > 0 Then
                    e.Handled = True
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Shared, so it holds no instance state. It admits digits, backspace, tab and "/". Unlike the
    ''' price filter it does not test Keys.Delete, so "." is rejected and quantities stay whole.
    ''' </summary>
    Public Shared Sub TextBox_Numeric_KeyPress_ForQty(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Not e.Handled Then

            'Allows entering any numeric character
            e.Handled = True
            If Not IsNumeric(e.KeyChar) Then

                'Allows only backspace, tab and "/" characters
                If (e.KeyChar <> Chr(System.Windows.Forms.Keys.Back)) AndAlso _
                    (e.KeyChar <> Chr(System.Windows.Forms.Keys.Tab)) AndAlso (e.KeyChar <> "/"c) Then
                    Exit Sub
                End If
            End If

            'Handles the last keypress event
            e.Handled = False

        End If

    End Sub

    Private Sub frmFasmineLixtryPanel_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then

        Else

        End If
    End Sub
    Private Sub pnlBackOfficeId_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlBackOfficeId.VisibleChanged
    End Sub
    Private Sub ctlBackOfficeId_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlBackOfficeId.VisibleChanged
    End Sub

    ''' <summary>
    ''' Ignored while mblnClearingControls is set, so programmatic resets do not move ids around.
    ''' </summary>
    Private Sub chkProClient_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkProClient.CheckedChanged
        If mblnClearingControls = False Then
            ' Ticking stores the previous order's id, fills BROKER_ID and locks the id control.
            ' Exit Sub skips the client-type re-enable below.
            If chkProClient.Checked = True Then
                cboClientType.Text = ""
                cboClientType.Enabled = False
                chkRetainClient.Checked = False
                mstrTempBackOfficeId = BACKOFFICE_ID_OF_PREVIOUS_ORDER
                ctlBackOfficeId.SetTxtBackOfficeId = BROKER_ID
                ctlBackOfficeId.Enabled = False
                Exit Sub
            Else
                ' The stored id is restored once and then cleared, so a second untick does not
                ' bring it back.
                If Not mstrTempBackOfficeId Is Nothing AndAlso mstrTempBackOfficeId.Trim.Length > 0 Then
                    ctlBackOfficeId.SetTxtBackOfficeId = mstrTempBackOfficeId
                    mstrTempBackOfficeId = ""
                End If
                ' The id is blanked if it still reads BROKER_ID, whether that shows as the
                ' sub-user id or as the control text.
                If ctlBackOfficeId.SubUserBackOfficeId.Trim.ToUpper = BROKER_ID OrElse ctlBackOfficeId.Text.Trim.ToUpper = BROKER_ID Then
                    ctlBackOfficeId.SetTxtBackOfficeId = ""
                End If
                ctlBackOfficeId.Enabled = True
                ctlBackOfficeId.ResetControlDisplay = True
            End If
            ' On DGCX the client type stays disabled even after the pro box is unticked.
            If mintExchangeId = EX_DGCX_VALUE Then
                cboClientType.Enabled = False
            Else
                cboClientType.Enabled = True
            End If
        End If
    End Sub

    Private Sub chkRetainClient_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRetainClient.CheckedChanged
        ' This global also drives setFocusOnControl, so the choice carries over to the next order.
        RETAIN_CLIENT = chkRetainClient.Checked
    End Sub

    Private Sub txtPrice_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.Leave
        ' A blank price, "/" alone, or a price of zero with the RL book type reveals and enables
        ' the trigger-price input.
        If txtPrice.Text.Trim.Length = 0 OrElse txtPrice.Text.Trim = "/" OrElse txtPrice.Text.Trim.Length > 0 AndAlso CDbl(txtPrice.Text) = 0 Then
            If cboBookType.Text = ORDER_TYPE_RL Then
                Me.lblTriggerPrice.Visible = True
                Me.txtTriggerPrice.Visible = True
                Me.txtTriggerPrice.Enabled = True
                Me.pnlTriggerPrice.Enabled = True
                Me.pnlTriggerPrice.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does nothing during control clearing. A lone "-" returns early because CDbl cannot convert
    ''' it.
    ''' </summary>
    Private Sub HandlePriceChangeForProtectionPrice(ByVal sender As Object, ByVal e As System.EventArgs)

        If mblnClearingControls Then Exit Sub
        Try
            If txtPrice.Text.Trim = "-" Then Exit Sub

            If txtPrice.Text.Length <> 0 Then
                ' Removes the last character when the text holds two points. "12.5." splits into
                ' three parts and becomes "12.5".
                If txtPrice.Text.Split("."c).Length > 2 Then
                    txtPrice.Text = txtPrice.Text.Substring(0, txtPrice.Text.Length - 1)
                    txtPrice.Select(txtPrice.Text.Length, txtPrice.Text.Length)
                End If
            End If
            ' Protection-price handling applies only to ZALVITRO and USE; other exchanges keep the
            ' trigger label.
            If mintExchangeId <> EX_ZALVITRO_VALUE AndAlso _
                                mintExchangeId <> gobjUtilityEMS.GetExchangeId(EX_USE) Then
                lblTriggerPrice.Text = "Trg Prc"
                Exit Sub
            End If
            ' For currency, a blank or zero price switches short symbols to ORDER_TYPE_PF_CONV. On
            ' USE this happens only from LIMIT, while on other exchanges any book type switches. A
            ' non-zero price turns PF_CONV back into LIMIT.
            If mintMarketId = SELRANEX_CURRENCY_VALUE Then
                'If Price is Blank Or 0, change Book Type to Protection Conversion (only for Symbols with length < 6)
                If txtPrice.Text.Trim.Length = 0 OrElse txtPrice.Text.Trim = "/" OrElse txtPrice.Text.Trim.Length > 0 AndAlso CDbl(txtPrice.Text) = 0 Then
                    If mstrSymbol.Length < 6 Then
                        If mintExchangeId = EX_USE_VALUE Then
                            If cboBookType.Text = ORDER_TYPE_LIMIT Then
                                cboBookType.Text = ORDER_TYPE_PF_CONV
                            End If
                        Else
                            cboBookType.Text = ORDER_TYPE_PF_CONV
                        End If
                    End If
                Else
                    If cboBookType.Text = ORDER_TYPE_PF_CONV Then
                        cboBookType.Text = ORDER_TYPE_LIMIT
                    End If
                End If
            End If
            ' With no price, the label follows the book type: stop-loss types show "Trg Prc", OCO
            ' shows "Stp Prc", and the rest turn the trigger box into an enabled "Prot %" entry.
            If txtPrice.Text.Trim.Length = 0 OrElse txtPrice.Text.Trim = "/" OrElse txtPrice.Text.Trim.Length > 0 AndAlso CDbl(txtPrice.Text) = 0 Then
                If cboBookType.Text = ORDER_TYPE_STOPLOSS_NONCONV OrElse cboBookType.Text = ORDER_TYPE_SL Then
                    lblTriggerPrice.Text = "Trg Prc"
                ElseIf cboBookType.Text = ORDER_TYPE_OCO Then
                    lblTriggerPrice.Text = "Stp Prc"
                Else
                    lblTriggerPrice.Text = "Prot %"
                    txtTriggerPrice.Enabled = True
                End If
            Else

                ' With a price entered outside edit mode, stop-loss and limit types keep their
                ' trigger value. Every other type has the trigger cleared and disabled.
                If Mode <> BuySellCashControl.MODES.Edit Then
                    If cboBookType.Text = ORDER_TYPE_STOPLOSS_NONCONV OrElse cboBookType.Text = ORDER_TYPE_SL OrElse cboBookType.Text = ORDER_TYPE_LIMIT Then Exit Sub
                    txtTriggerPrice.Text = ""
                    txtTriggerPrice.Enabled = False
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shared by the volume and disclosed-volume boxes.
    ''' </summary>
    Private Sub txtVolume_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDisclosedVolume.KeyDown, txtVolume.KeyDown

        Try
            Dim oTextBoxBuySell As TextBox = CType(sender, TextBox)

            If ((mintExchangeId = EX_MCX_VALUE OrElse mintExchangeId = EX_DGCX_VALUE OrElse _
                mintExchangeId = EX_NSE_VALUE OrElse mintExchangeId = EX_ZALVITRO_VALUE OrElse _
                    mintExchangeId = EX_USE_VALUE) AndAlso mintMarketId = SELRANEX_CURRENCY_VALUE) OrElse _
                (mintExchangeId = EX_MCX_VALUE AndAlso mintMarketId = SELRANEX_COMMODITIES_VALUE) OrElse _
                (mintExchangeId = EX_ZALVITRO_VALUE AndAlso mintMarketId = SELRANEX_COMMODITIES_VALUE) Then
                ' For these exchange and market pairs the board lot is forced to 1, so the arrows
                ' step by one. The field keeps the value afterwards.
                mlngBoardLotQuantity = 1
            End If

            ' Down on an empty box changes nothing.
            If e.KeyCode = Keys.Down Then
                If oTextBoxBuySell.Text.Trim.Length > 0 Then
                    If CInt(oTextBoxBuySell.Text) <> mlngBoardLotQuantity Then
                        ' Steps down to the lot multiple below: 80 with a lot of 25 gives
                        ' Ceiling(80/25) - 1 = 3, so the result is 75. A
                        ' value equal to one lot is left alone, so Down never goes below one lot
                        ' from there.
                        oTextBoxBuySell.Text = CInt(Math.Ceiling(CInt(oTextBoxBuySell.Text) / CDbl(mlngBoardLotQuantity)) - 1) * mlngBoardLotQuantity
                    End If
                    ' A quantity of 0 steps to -25 with a lot of 25, so any result below one
                    ' lot is reset to one board lot.
                    If CInt(oTextBoxBuySell.Text) < mlngBoardLotQuantity Then
                        oTextBoxBuySell.Text = CStr(mlngBoardLotQuantity)
                    End If
                    Exit Sub
                End If
            ElseIf e.KeyCode = Keys.Up Then
                ' Steps up to the lot multiple above, so 90 with a lot of 25 gives Floor(3.6) + 1 =
                ' 4, giving 100. An empty box makes CInt throw; the error is
                ' logged and the text is left unchanged.
                oTextBoxBuySell.Text = CInt(Math.Floor(CInt(oTextBoxBuySell.Text) / CDbl(mlngBoardLotQuantity)) + 1) * mlngBoardLotQuantity
            End If

        Catch ex As Exception
            Logger.WriteLog("Fast OrderEntry txtVolume_KeyDown" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' While gblnUseDefaultDQPercent is on, each key release recomputes the disclosed quantity,
    ''' rounded up. A volume of 255 at 10% gives Ceiling(25.5) = 26. Non-numeric or non-positive
    ''' text leaves it unchanged.
    ''' </summary>
    Private Sub txtVolume_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVolume.KeyUp
        If gblnUseDefaultDQPercent = True Then
            If IsNumeric(txtVolume.Text.Trim) Then
                If CLng(txtVolume.Text.Trim) > 0 Then
                    Dim lngVolume As Long = CLng(txtVolume.Text.Trim)
                    Me.txtDisclosedVolume.Text = Math.Ceiling((lngVolume * glngDQPercentage) / 100)
                End If
            End If
        End If
    End Sub

#End Region

End Class
