' Runs an odd-lot order screen. It places single odd-lot orders from a typed price and quantity.
' It loads the odd-lot book for one scrip into a bid list and an ask list. It also grabs checked
' rows from either list by sending an opposite-side order for each. Orders are built in the one
' CashOrderInfo field, and GetNamesCash and GetValuesCash then turn it into two parallel 43-slot
' arrays that GetDataFromServer sends together. A book refresh runs as a chain: btnQuery_Click
' sends GetOddLotQuery, QueryResponse answers success by calling btnView_Click, and ViewResponse
' fills the two lists on the form's thread, while InitializeData, run from Load when no caller has
' done so, sets Mode, the client-type lists and, in Add mode, the three reply delegates.
#Region " Imports Statements "
Imports Constants
Imports GUI
Imports Utilities
Imports RecordSplitter
Imports HTTPRequestHelper
Imports LoginBackOfficeIdControl
Imports Infrastructure
Imports System.Threading

#End Region

Public Class FrmOddLot
    Implements IBaseForm

#Region " Enum Declarations "
    ''' <summary>
    ''' Field positions of a depth row. They index the sub-items of the bid and ask lists and also
    ''' the fields of a reply row split on "|" in ViewResponse, so the list columns have to keep the
    ''' reply's field order.
    ''' </summary>
    Public Enum OddLotDepthColumns
        OrderNumber = 0
        Rate = 1
        Qty = 2
        BuysellIndicator = 3
    End Enum
#End Region

#Region " Class Variables "
    ''' <summary>
    ''' Decides which path SetValuesFromControlCash, GetNamesCash and GetValuesCash take. The grab
    ''' buttons force it to Add, so a screen opened for Edit sends its grabs as new orders.
    ''' </summary>
    Dim Mode As OrderEntry.BuySellCashControl.MODES
    ''' <summary>
    ''' Set by btnGrabAsk_Click and btnGrabBuy_Click, at most one at a time. btnPlaceGrabOrder_Click
    ''' reads them to pick the list and the side, and clears the one it used, so each grab needs its
    ''' Grab button pressed again.
    ''' </summary>
    Dim IsGrabSell As Boolean
    Dim IsGrabBuy As Boolean
    ''' <summary>
    ''' Copied from gblnProOrders in InitializeData. With mblnInstitutionalClient it picks the
    ''' client types offered, and with client type OWN it makes an order pro.
    ''' </summary>
    Public PRO_CLIENT_INDICATOR As Boolean
    Dim mblnInstitutionalClient As Boolean
    ''' <summary>
    ''' Reply handlers for order placement, GetOddLotQuery and ViewOddLotQuery. They are created
    ''' only in the Add branch of InitializeData.
    ''' </summary>
    Private mobjMessageArrivedDelegate As HTTPHelper.ResponseReturned
    Private mobjMessageQueryDelegate As HTTPHelper.ResponseReturned
    Private mobjMessageViewDelegate As HTTPHelper.ResponseReturned

    ''' <summary>
    ''' Raised for failed replies, and by QueryResponse on success as well. The second argument is 1
    ''' when the reason text contains BUY and 2 otherwise, and it is converted to String on the way.
    ''' </summary>
    Public Event OrderSent(ByVal pstrReason As String, ByVal pintBuySellIndicator As String)
    ''' <summary>
    ''' The one order record every send reads from. SetValuesFromControlCash fills it, the symbol
    ''' and scrip-code handlers set its SecurityInfo, and GetValuesCash turns it into request
    ''' values.
    ''' </summary>
    Dim mobjCashOrderInfo As New OrderEntry.CashOrderInfo()
    ''' <summary>
    ''' Serialises ViewResponse bodies so two replies never fill the depth lists at the same time.
    ''' </summary>
    Dim lobjdisplaylock As New Object
#End Region

    ''' <summary>
    ''' Puts the odd-lot marker slot at 39 before the designer code runs and before any request
    ''' array is built.
    ''' </summary>
    Public Sub New()
        MyBase.new()
        Me.OddLotPosition = 39
        Me.SuspendLayout()
        InitializeComponent()
        Me.ResumeLayout()
        sbarStatusStrip.Visible = False
    End Sub

    ''' <summary>
    ''' Prepares the screen for Add or Edit. Edit loads price, quantity, side, back office id and
    ''' client type from the given record, resolves its scrip by symbol when SecurityInfo is
    ''' missing, and locks everything but price and quantity. Add clears the inputs, wires the three
    ''' reply delegates and loads the symbol and scrip-code choices.
    ''' </summary>
    Public Sub InitializeData(Optional ByVal pobjMode As OrderEntry.CashOrderEntry.MODES = OrderEntry.CashOrderEntry.MODES.Add, Optional ByVal pobjCashOrderInfo As OrderEntry.CashOrderInfo = Nothing)
        Mode = pobjMode
        cboBuySell.Items.Clear()
        cboBuySell.Items.Add(Constants.General.BUY)
        cboBuySell.Items.Add(Constants.General.SELL)

        ' Both flags must be set before FillClientTypes, which picks the client-type lists from
        ' them.
        mblnInstitutionalClient = gobjBusinessLogic.LoginDetails.InstitutionalClient
        PRO_CLIENT_INDICATOR = gblnProOrders
        FillClientTypes()

        If Mode = OrderEntry.BuySellCashControl.MODES.Edit Then
            mobjCashOrderInfo = pobjCashOrderInfo
            txtOddlotPrice.Enabled = True
            txtoddLotQty.Enabled = True
            txtOddlotPrice.Text = mobjCashOrderInfo.Price
            txtoddLotQty.Text = mobjCashOrderInfo.Volume
            If mobjCashOrderInfo.BuySellIndicator = Constants.General.BUY Then
                cboBuySell.SelectedItem = Constants.General.BUY
            Else
                cboBuySell.SelectedItem = Constants.General.SELL
            End If

            ' A token of length zero counts as not found, the same rule the symbol and scrip-code
            ' handlers use. SecurityInfo then stays Nothing and ValidateControls refuses to send.
            If mobjCashOrderInfo.SecurityInfo Is Nothing Then
                Dim value As IScript = gobjUtilityScript.GetZalvitroScripCodeForSymbol(mobjCashOrderInfo.Symbol)
                If Not value Is Nothing Then
                    If value.Token.ToString.Length > 0 Then
                        txtSymbol.Text = mobjCashOrderInfo.Symbol
                        cboScripCode.Text = value.Token
                        mobjCashOrderInfo.SecurityInfo = value
                    Else
                        mobjCashOrderInfo.SecurityInfo = Nothing
                    End If
                Else
                    mobjCashOrderInfo.SecurityInfo = Nothing
                End If
            End If

            ' Scrip, side, client type, back office id and the grab button are locked, while price
            ' and quantity, enabled above, stay editable. An edit can therefore change only those
            ' two.
            EnableDisableControl(False)

            ctlBackOfficeIdoddlot.SetTxtBackOfficeId = mobjCashOrderInfo.BackOfficeId
            txtoddLotQty.Focus()

            cboClientTypeOddLot.Text = mobjCashOrderInfo.InstitutionalClient

        ElseIf Mode = OrderEntry.BuySellCashControl.MODES.Add Then
            EnableDisableControl(True)

            ' The send and refresh handlers pass these delegate fields to GetDataFromServer, so
            ' replies reach this form's handlers only once they are created here.
            ClearControls()
            mobjMessageQueryDelegate = New HTTPHelper.ResponseReturned(AddressOf QueryResponse)
            mobjMessageViewDelegate = New HTTPHelper.ResponseReturned(AddressOf ViewResponse)
            mobjMessageArrivedDelegate = New HTTPHelper.ResponseReturned(AddressOf OrderResponseArrived)

            ' Drops any earlier scrip, so nothing can be sent or queried until a symbol or scrip
            ' code is chosen.
            mobjCashOrderInfo.SecurityInfo = Nothing
            txtSymbol.Choices = gobjZALVITRO_EQ_Symbols
            cboScripCode.Choices = gobjUtilityScript.ZalvitroScriptCodes
            ctlBackOfficeIdoddlot.LoginDetails = gobjBusinessLogic.LoginDetails
            ctlBackOfficeIdGrab.LoginDetails = gobjBusinessLogic.LoginDetails
            txtSymbol.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Slot of the odd-lot marker in both request arrays: GetNamesCash writes the name OddLot there
    ''' and GetValuesCash writes Y. It must stay inside 0 to 42 and clear of every other slot the
    ''' two arrays fill.
    ''' </summary>
    Private Property OddLotPosition() As Integer

#Region " Form Events "
    Private Sub FrmOddLot_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A screen that no caller initialised (File > Order > Odd Lots) opens for a new odd lot order.
        If Mode = OrderEntry.BuySellCashControl.MODES.None Then InitializeData()
    End Sub
    ''' <summary>
    ''' Resolves the typed symbol to a scrip and keeps the scrip-code box in step. A miss, or a
    ''' scrip with an empty token, clears SecurityInfo and warns. Either way both depth lists are
    ''' emptied, since their rows belonged to the previous scrip.
    ''' </summary>
    Private Sub txtSymbol_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSymbol.SelectedIndexChanged
        Dim objScrip As Utilities.IScript = gobjUtilityScript.GetZalvitroScripCodeForSymbol(txtSymbol.Text)
        If Not objScrip Is Nothing Then
            If objScrip.Token.ToString.Length > 0 Then
                cboScripCode.Text = objScrip.Token
                mobjCashOrderInfo.SecurityInfo = objScrip
            Else
                mobjCashOrderInfo.SecurityInfo = Nothing
                MessageBox_Show(Me, "Scrip Not Found in master.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
            End If
        Else
            mobjCashOrderInfo.SecurityInfo = Nothing
            MessageBox_Show(Me, "Scrip Not Found in master.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
        End If
        ctlinheritedlistBuyDepth.Items.Clear()
        ctlinheritedlistSellDepth.Items.Clear()
    End Sub
    ''' <summary>
    ''' Mirror of the symbol handler: looks the scrip up by scrip code and copies its symbol into
    ''' the symbol box, with the same empty-token rule and list clearing.
    ''' </summary>
    Private Sub cboScripCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboScripCode.SelectedIndexChanged
        Dim objScrip As Utilities.IScript = gobjUtilityScript.GetSecurityWithZalvitroScripCode(Me.cboScripCode.Text)
        If Not objScrip Is Nothing Then
            If objScrip.Token.ToString.Length > 0 Then
                txtSymbol.Text = objScrip.Symbol
                mobjCashOrderInfo.SecurityInfo = objScrip
            Else
                mobjCashOrderInfo.SecurityInfo = Nothing
                MessageBox_Show(Me, "Scrip Not Found in master.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
            End If
        Else
            mobjCashOrderInfo.SecurityInfo = Nothing
            MessageBox_Show(Me, "Scrip Not Found in master.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
        End If
        ctlinheritedlistBuyDepth.Items.Clear()
        ctlinheritedlistSellDepth.Items.Clear()
    End Sub
    ''' <summary>
    ''' Places a new odd-lot order or modifies the loaded one from the typed fields, depending on
    ''' Mode.
    ''' </summary>
    Private Sub btnPlaceOddLotOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlaceOddLotOrder.Click
        Try
            ' Must come before ValidateControls, because the self-order check there reads
            ' BackOfficeId and ProClientIndicator from the record filled here.
            SetValuesFromControlCash()
            If ValidateControls() Then
                ' Disabled while the request is handed off, so a second click cannot send again.
                ' It is re-enabled at the end and in the Catch.
                btnPlaceOddLotOrder.Enabled = False
                If Mode = OrderEntry.BuySellCashControl.MODES.Add Then
                    ' Any side text other than BUY is sent as a sell.
                    If cboBuySell.Text = Constants.General.BUY Then
                        ' Add and Edit differ here only in the URL; GetNamesCash and GetValuesCash
                        ' change their slots by Mode. The reply is handed to
                        ' mobjMessageArrivedDelegate.
                        GetDataFromServer(OrderConstants.URL_ADD_ORDER, GetNamesCash(), GetValuesCash(General.BUY), False, mobjMessageArrivedDelegate, False, "")
                    Else
                        GetDataFromServer(OrderConstants.URL_ADD_ORDER, GetNamesCash(), GetValuesCash(General.SELL), False, mobjMessageArrivedDelegate, False, "")
                    End If
                    MessageBox_Show(Me, "Odd Lot Order Req sent.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
                ElseIf Mode = OrderEntry.BuySellCashControl.MODES.Edit Then
                    If cboBuySell.Text = Constants.General.BUY Then
                        GetDataFromServer(OrderConstants.URL_EDIT_ORDER, GetNamesCash(), GetValuesCash(General.BUY), False, mobjMessageArrivedDelegate, False, "")
                    Else
                        GetDataFromServer(OrderConstants.URL_EDIT_ORDER, GetNamesCash(), GetValuesCash(General.SELL), False, mobjMessageArrivedDelegate, False, "")
                    End If
                    MessageBox_Show(Me, "Odd Lot Modify Req sent.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
                End If
                ' A modify closes the screen, while an add keeps it open for the next order.
                If Mode = OrderEntry.BuySellCashControl.MODES.Edit Then
                    Me.Close()
                End If
                ' Clears price and quantity. Back office id and client type are kept only when
                ' RETAIN_CLIENT is set.
                ClearControls()
                btnPlaceOddLotOrder.Enabled = True
            End If
        Catch ex As System.Exception
            btnPlaceOddLotOrder.Enabled = True
            Logger.WriteLog("OddlotForm btnPlaceOddLotOrder_Click :" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Adds up the Qty column of the checked bid rows and shows the count and the total, which
    ''' btnPlaceGrabOrder_Click checks against later. Example: two rows of 30 and 45 give 2 and 75.
    ''' </summary>
    Private Sub btnGrabBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabBuy.Click
        Dim total As Integer = 0
        If ctlinheritedlistBuyDepth.CheckedItems.Count = 0 Then
            MessageBox_Show(Me, "Please Select Orders For Grab.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
            Return
        End If
        For i As Integer = 0 To ctlinheritedlistBuyDepth.CheckedItems.Count - 1
            ' Sub-item 2 is the Qty column. Its text is converted implicitly, so a non-numeric
            ' cell raises an exception here.
            total += ctlinheritedlistBuyDepth.CheckedItems(i).SubItems(2).Text
        Next
        If total > 0 Then
            txtNoOfSelectedorder.Text = ctlinheritedlistBuyDepth.CheckedItems.Count
            txtTotalQtyForGrab.Text = total
        Else
            txtNoOfSelectedorder.Text = ""
            txtTotalQtyForGrab.Text = ""
        End If
        ' Grabs always go out as new orders, whatever mode the screen was opened in.
        Mode = OrderEntry.BuySellCashControl.MODES.Add
        IsGrabBuy = True
        IsGrabSell = False

    End Sub
    ''' <summary>
    ''' Same as btnGrabBuy_Click for the ask list, arming the sell-side flag instead.
    ''' </summary>
    Private Sub btnGrabAsk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabAsk.Click
        Dim total As Integer = 0
        If ctlinheritedlistSellDepth.CheckedItems.Count = 0 Then
            MessageBox_Show(Me, "Please Select Orders For Grab.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
            Return
        End If
        For i As Integer = 0 To ctlinheritedlistSellDepth.CheckedItems.Count - 1
            total += ctlinheritedlistSellDepth.CheckedItems(i).SubItems(2).Text
        Next
        If total > 0 Then
            txtNoOfSelectedorder.Text = ctlinheritedlistSellDepth.CheckedItems.Count
            txtTotalQtyForGrab.Text = total
        Else
            txtNoOfSelectedorder.Text = ""
            txtTotalQtyForGrab.Text = ""
        End If
        Mode = OrderEntry.BuySellCashControl.MODES.Add
        IsGrabSell = True
        IsGrabBuy = False

    End Sub
    ''' <summary>
    ''' Sends one order per checked row of the armed side, each carrying that row's order number,
    ''' and takes each reply before sending the next. Afterwards all checks and grab fields are
    ''' cleared and the book is queried again.
    ''' </summary>
    Private Sub btnPlaceGrabOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlaceGrabOrder.Click
        Dim blnvalidateControl As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim strResponse As String
        Dim objRecordHelper As RecordHelper
        Dim strReason As String
        Dim blnvalidateControlSell As Boolean
        Dim x As Integer
        Dim y As Integer
        Dim strResponseSell As String
        Dim objRecordHelperSell As RecordHelper
        Dim strReasonSell As String
        Try
            ' Rejects the send when the checks changed after Grab was pressed, because the stored
            ' count must equal the current checked count. Example: Grab with 3 rows checked, then
            ' one row unchecked, gives 3 against 2 and stops here.
            If IsGrabBuy AndAlso txtNoOfSelectedorder.Text <> ctlinheritedlistBuyDepth.CheckedItems.Count Then
                MessageBox_Show(Me, "Selected Order count in textbox and check order does not match.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
                btnGrabBuy.Focus()
                Exit Sub
            End If
            If IsGrabSell AndAlso txtNoOfSelectedorder.Text <> ctlinheritedlistSellDepth.CheckedItems.Count Then
                MessageBox_Show(Me, "Selected Order count in textbox and check order does not match.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
                btnGrabAsk.Focus()
                Exit Sub
            End If
            btnPlaceGrabOrder.Enabled = False
            ' Each checked bid row is answered with a SELL order at its rate and quantity. The ask
            ' branch below sends BUY.
            If IsGrabBuy AndAlso Not IsGrabSell Then
                Me.Cursor = Cursors.WaitCursor
                For i = 0 To ctlinheritedlistBuyDepth.CheckedItems.Count - 1
                    j = ctlinheritedlistBuyDepth.CheckedItems(i).Index
                    ' Loads the row's order number, rate and quantity into the record, together
                    ' with the grab book type, grab client type and grab back office id.
                    SetValuesFromControlCash(True, j)
                    blnvalidateControl = ValidateControlsForGrab()
                    If blnvalidateControl Then
                        ' No delegate is passed and the reply is the return value, so the rows go
                        ' out one after another inside this loop.
                        strResponse = GetDataFromServer(OrderConstants.URL_ADD_ORDER, GetNamesCash(), GetValuesCash(General.SELL), False, Nothing, False, "")
                        objRecordHelper = New RecordSplitter.RecordHelper(strResponse)
                        ' Field (0,0) of the reply is the status. Only a non-success reply is
                        ' reported, with field (0,1) as its reason.
                        If objRecordHelper.getField(0, 0) <> General.SUCCESS_FLAG Then
                            strReason = objRecordHelper.getField(0, 1)
                            ' The second argument is 1 only when "BUY" occurs in the reason. A
                            ' reason that lacks it gives 2.
                            If strReason.Trim.ToUpper.IndexOf("BUY") >= 0 Then
                                RaiseEvent OrderSent(objRecordHelper.getField(0, 1), 1)
                            Else
                                RaiseEvent OrderSent(objRecordHelper.getField(0, 1), 2)
                            End If
                        End If
                    Else
                        ' The first row that fails validation stops the loop. Rows before it have
                        ' already been sent, and no summary message is shown.
                        Exit For
                    End If
                Next
                ' Holds the last checked row's validation result, so the summary appears only when
                ' every row passed. It says nothing about the replies.
                If blnvalidateControl Then
                    ' The message is plural or singular by the count in the text box, converted
                    ' implicitly for the comparison.
                    If txtNoOfSelectedorder.Text > 1 Then
                        MessageBox_Show(Me, "Grab Orders sent.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
                    Else
                        MessageBox_Show(Me, "Grab Order sent.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
                    End If
                End If
                ' Disarms the side, so another grab needs the Grab button again.
                IsGrabBuy = False
            ElseIf Not IsGrabBuy AndAlso IsGrabSell Then
                ' Ask side works like the bid loop above, but each row is sent as BUY.
                For x = 0 To ctlinheritedlistSellDepth.CheckedItems.Count - 1
                    y = ctlinheritedlistSellDepth.CheckedItems(x).Index
                    SetValuesFromControlCash(True, y)
                    blnvalidateControlSell = ValidateControlsForGrab()
                    If blnvalidateControlSell Then
                        strResponseSell = GetDataFromServer(OrderConstants.URL_ADD_ORDER, GetNamesCash(), GetValuesCash(General.BUY), False, Nothing, False, "")
                        objRecordHelperSell = New RecordSplitter.RecordHelper(strResponseSell)
                        If objRecordHelperSell.getField(0, 0) <> General.SUCCESS_FLAG Then
                            strReasonSell = objRecordHelperSell.getField(0, 1)
                            If strReasonSell.Trim.ToUpper.IndexOf("BUY") >= 0 Then
                                RaiseEvent OrderSent(objRecordHelperSell.getField(0, 1), 1)
                            Else
                                RaiseEvent OrderSent(objRecordHelperSell.getField(0, 1), 2)
                            End If
                        End If
                    Else
                        Exit For
                    End If
                Next
                If blnvalidateControlSell Then
                    If txtNoOfSelectedorder.Text > 1 Then
                        MessageBox_Show(Me, "Grab Orders sent.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
                    Else
                        MessageBox_Show(Me, "Grab Order sent.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
                    End If
                End If
                IsGrabSell = False
            Else
                ' Reached when neither side is armed, for example when Place Grab is pressed again
                ' after a grab cleared its flag.
                IsGrabBuy = False
                IsGrabSell = False
                MessageBox_Show(Me, "Select Order for grab.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
            End If
            btnPlaceGrabOrder.Enabled = True
            ' Unchecks every row of both lists, whichever side was sent, and then the two
            ' select-all boxes.
            For i = 0 To ctlinheritedlistBuyDepth.Items.Count - 1
                ctlinheritedlistBuyDepth.Items(i).Checked = False
            Next
            For x = 0 To ctlinheritedlistSellDepth.Items.Count - 1
                ctlinheritedlistSellDepth.Items(x).Checked = False
            Next
            chkDepthBuy.Checked = False
            chkDepthsell.Checked = False
            ClearControlsOfGrab()
            Me.Cursor = Cursors.Default
            ' Waits one second on the form's thread, then refreshes the book through
            ' btnQuery_Click.
            Thread.Sleep(1000)
            btnQuery_Click(Nothing, Nothing)
        Catch ex As System.Exception
            Me.Cursor = Cursors.Default
            btnPlaceGrabOrder.Enabled = True
            Logger.WriteLog("OddlotForm btnPlaceGrabOrder_Click :" & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Price key filter. It marks every key handled first, then lets through only digits,
    ''' Backspace, Tab, "/" and a single decimal point. Example: with "12.5" in the box, a second
    ''' "." is blocked.
    ''' </summary>
    Private Sub TextBox_Numeric_KeyPress_withMinusPlus(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOddlotPrice.KeyPress
        ' A key that another handler already handled is left alone.
        If e.Handled Then
            Exit Sub
        End If
        e.Handled = True
        If Not IsNumeric(e.KeyChar) Then
            If e.KeyChar <> vbBack Then
                If e.KeyChar <> "." Then
                    If e.KeyChar = vbTab Then
                    ElseIf e.KeyChar = "/" Then
                    Else
                        Exit Sub
                    End If
                End If
            End If
        End If

        e.Handled = False

        If e.KeyChar = "." Then
            If InStr(CType(sender, System.Windows.Forms.TextBox).Text, ".") > 0 Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Quantity key filter, shared by the quantity box and the maximum-limit box. It works like the
    ''' price filter but without the decimal point, so only whole numbers can be typed.
    ''' </summary>
    Public Shared Sub TextBox_Numeric_KeyPress_ForQty(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtmaxupperlimit.KeyPress, txtoddLotQty.KeyPress
        If e.Handled Then
            Exit Sub
        End If
        e.Handled = True
        If Not IsNumeric(e.KeyChar) Then
            If e.KeyChar <> vbBack Then
                If e.KeyChar = vbTab Then
                ElseIf e.KeyChar = "/" Then
                Else
                    Exit Sub
                End If
            End If
        End If

        e.Handled = False
    End Sub
    ''' <summary>
    ''' Form-level keys: Enter does nothing here, Delete is swallowed and Escape closes the form.
    ''' Ctrl+Tab hands focus back through the MDI main window, and any other key goes on to that
    ''' window's key handler.
    ''' </summary>
    Private Sub ControlKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.Handled Then
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Then
            Exit Sub
        End If

        If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Escape Then
            If e.KeyCode = Keys.Escape Then
                Me.Close()
            End If
            e.Handled = True

        ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
            gfrmMDIMain.setFocusToOrdFormParent()
            ' Find parent form.. and activate it...
            Exit Sub

        Else
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If

    End Sub
#End Region

#Region " Message Arrived delegate  "
    ''' <summary>
    ''' Reply handler for a placed or modified order. Failures go out through OrderSent, and in
    ''' every case the book is refreshed after one second.
    ''' </summary>
    Private Sub OrderResponseArrived(ByVal pstrResponse As String)
        Dim objRecordHelper As New RecordSplitter.RecordHelper(pstrResponse)
        Dim strReason As String
        If objRecordHelper.getField(0, 0) <> General.SUCCESS_FLAG Then
            strReason = objRecordHelper.getField(0, 1)
            If strReason.Trim.ToUpper.IndexOf("BUY") >= 0 Then
                RaiseEvent OrderSent(objRecordHelper.getField(0, 1), 1)
            Else
                RaiseEvent OrderSent(objRecordHelper.getField(0, 1), 2)
            End If
        End If
        ' Runs on whichever thread delivered the reply. btnQuery_Click exits at once when the form
        ' is not visible, so a closed screen does not re-query.
        Thread.Sleep(1000)
        btnQuery_Click(Nothing, Nothing)
    End Sub
#End Region

#Region " Private Functions "
    ''' <summary>
    ''' Copies the inputs into mobjCashOrderInfo. Add or Arbitrage mode builds a full new order,
    ''' from a depth row when isGrab is True or from the typed fields otherwise. Edit mode only
    ''' updates quantity, disclosed quantity and price, leaving the rest as InitializeData loaded
    ''' it. pintRowIndex indexes the armed side's list and is read only for grabs.
    ''' </summary>
    Private Sub SetValuesFromControlCash(Optional ByVal isGrab As Boolean = False, Optional ByVal pintRowIndex As Integer = -1)
        If Mode = OrderEntry.BuySellCashControl.MODES.Add OrElse Mode = OrderEntry.BuySellCashControl.MODES.Arbitrage Then
            mobjCashOrderInfo.Mode = OrderEntry.CashOrderEntry.MODES.Add
            ' Reset here and overwritten after the branch, so the disclosed volume ends up equal
            ' to the volume.
            mobjCashOrderInfo.DisclosedVolume = CType(0, String)
            If isGrab Then
                ' IsGrabBuy picks the bid list; otherwise the ask list is read.
                If IsGrabBuy Then
                    mobjCashOrderInfo.OrderNumber = ctlinheritedlistBuyDepth.Items(pintRowIndex).SubItems(OddLotDepthColumns.OrderNumber).Text
                    mobjCashOrderInfo.Price = ctlinheritedlistBuyDepth.Items(pintRowIndex).SubItems(OddLotDepthColumns.Rate).Text
                    mobjCashOrderInfo.Volume = ctlinheritedlistBuyDepth.Items(pintRowIndex).SubItems(OddLotDepthColumns.Qty).Text
                Else
                    mobjCashOrderInfo.OrderNumber = ctlinheritedlistSellDepth.Items(pintRowIndex).SubItems(OddLotDepthColumns.OrderNumber).Text
                    mobjCashOrderInfo.Price = ctlinheritedlistSellDepth.Items(pintRowIndex).SubItems(OddLotDepthColumns.Rate).Text
                    mobjCashOrderInfo.Volume = ctlinheritedlistSellDepth.Items(pintRowIndex).SubItems(OddLotDepthColumns.Qty).Text
                End If
                ' The grab book type also makes GetValuesCash send this row's order number in slot
                ' 29.
                mobjCashOrderInfo.BookType = Constants.General.ORDER_TYPE_ODDLOTGrab_VALUE
                mobjCashOrderInfo.InstitutionalClient = cboClientTypeGrab.Text
                ' When the control's sub-user detail matches its typed text, the sub-user's back
                ' office id is sent; otherwise the typed text itself is.
                If ctlBackOfficeIdGrab.SubUserDetail = ctlBackOfficeIdGrab.MyTextData Then
                    mobjCashOrderInfo.BackOfficeId = ctlBackOfficeIdGrab.SubUserBackOfficeId
                Else
                    mobjCashOrderInfo.BackOfficeId = ctlBackOfficeIdGrab.MyTextData
                End If
            Else
                mobjCashOrderInfo.OrderNumber = ""
                mobjCashOrderInfo.Price = txtOddlotPrice.Text.Trim
                mobjCashOrderInfo.Volume = txtoddLotQty.Text.Trim
                mobjCashOrderInfo.BookType = Constants.General.ORDER_TYPE_ODDLOT_VALUE
                If ctlBackOfficeIdoddlot.SubUserDetail = ctlBackOfficeIdoddlot.MyTextData Then
                    mobjCashOrderInfo.BackOfficeId = ctlBackOfficeIdoddlot.SubUserBackOfficeId
                Else
                    mobjCashOrderInfo.BackOfficeId = ctlBackOfficeIdoddlot.MyTextData
                End If
                mobjCashOrderInfo.InstitutionalClient = cboClientTypeOddLot.Text
            End If
            mobjCashOrderInfo.DisclosedVolume = mobjCashOrderInfo.Volume
            mobjCashOrderInfo.TriggerPrice = "0"

            ' The user id is taken from the odd-lot back office control for grabs too.
            mobjCashOrderInfo.UserId = ctlBackOfficeIdoddlot.SubSelectedUserID
            mobjCashOrderInfo.AdminUsId = gobjUtilityLoginDetails.UserId

            ' An order is pro only when pro orders are on for this login and the client type is
            ' OWN. For example, OWN with pro orders off is not pro here, though GetValuesCash
            ' still sends it as BROKER.
            If PRO_CLIENT_INDICATOR AndAlso mobjCashOrderInfo.InstitutionalClient = General.OWN Then
                mobjCashOrderInfo.ProClientIndicator = True
            Else
                mobjCashOrderInfo.ProClientIndicator = False
            End If

            ' New odd-lot orders carry the EOTODY retention value. GetValuesCash maps it through
            ' GetRetentionTypeId for slot 25 unless the two exchange constants are equal.
            mobjCashOrderInfo.OrderRetentionStatus = Constants.General.EOTODY_VALUE
            mobjCashOrderInfo.ParticipantCode = ""
            mobjCashOrderInfo.Delivery = True
            mobjCashOrderInfo.VolumeRemaining = ""
            mobjCashOrderInfo.DisclosedVolumeRemaining = "0"
            mobjCashOrderInfo.BatchOrder = False
            mobjCashOrderInfo.BlockDeal = False
            mobjCashOrderInfo.Reason = ""
        ElseIf Mode = OrderEntry.BuySellCashControl.MODES.Edit Then
            mobjCashOrderInfo.Volume = txtoddLotQty.Text.Trim
            mobjCashOrderInfo.DisclosedVolume = mobjCashOrderInfo.Volume
            mobjCashOrderInfo.Price = txtOddlotPrice.Text.Trim
        End If
    End Sub

    ''' <summary>
    ''' Names of the request fields: slot i here names value slot i in GetValuesCash, so a field
    ''' added to one array must go at the same slot in the other. The array has 43 slots, 0 to 42,
    ''' and slots 38, 40, 41 and 42 stay Nothing in both arrays.
    ''' </summary>
    Public Function GetNamesCash() As String()
        Dim stringArray(42) As String
        stringArray(0) = OrderBean.f_Token
        stringArray(1) = OrderBean.f_NseToken
        stringArray(2) = OrderBean.f_ZalvitroToken
        stringArray(3) = OrderBean.f_Destination
        stringArray(4) = OrderBean.f_Market
        stringArray(5) = OrderBean.f_Symbol
        stringArray(6) = OrderBean.f_Series
        stringArray(7) = OrderBean.f_Volume
        stringArray(8) = OrderBean.f_Price
        stringArray(9) = OrderBean.f_TriggerPrice
        stringArray(10) = OrderBean.f_DisclosedVolume
        stringArray(11) = UserBean.f_BackOfficeId
        stringArray(12) = OrderBean.f_Field3
        stringArray(13) = OrderBean.f_BuySellIndicator
        stringArray(14) = OrderBean.f_AlphaChar
        stringArray(15) = OrderBean.f_ActualApproverId
        stringArray(16) = OrderBean.f_VolumeRemaining
        stringArray(17) = OrderBean.f_DisclosedVolumeRemaining
        stringArray(18) = OrderBean.f_AdminUsId
        stringArray(21) = OrderBean.f_Status
        stringArray(22) = OrderBean.f_ProClientIndicator
        stringArray(23) = OrderBean.f_ParticipantType
        stringArray(24) = OrderBean.f_IntuitionalClient
        stringArray(25) = OrderBean.f_GoodTillDate
        stringArray(31) = OrderBean.f_BookType
        stringArray(35) = OrderBean.f_BlockDeal
        stringArray(36) = OrderBean.f_Reason
        stringArray(OddLotPosition) = "OddLot"

        ' Edit names the identifying fields of the existing order. Add leaves those names empty,
        ' except the order number at 29, which GetValuesCash fills only for grabs, and puts
        ' OrderConstants.PARAMORDERIOC at 26.
        If Mode = OrderEntry.BuySellCashControl.MODES.Edit Then
            stringArray(26) = ""
            stringArray(27) = OrderBean.f_TransactionCode
            stringArray(28) = OrderBean.f_Id
            stringArray(29) = OrderBean.f_OrderNumber
            stringArray(32) = OrderBean.f_RowState
            stringArray(30) = OrderBean.f_Source
            stringArray(19) = UserBean.f_Id
            stringArray(20) = UserBean.f_LoginId
        Else
            stringArray(26) = OrderConstants.PARAMORDERIOC
            stringArray(27) = ""
            stringArray(28) = ""
            stringArray(29) = OrderBean.f_OrderNumber
            stringArray(32) = ""
            stringArray(30) = ""
            stringArray(19) = ""
            stringArray(20) = ""
        End If
        stringArray(33) = OrderBean.f_Segment
        stringArray(34) = OrderBean.f_Group
        stringArray(37) = OrderBean.f_ApproverRemarks

        Return stringArray
    End Function

    ''' <summary>
    ''' Values paired slot by slot with GetNamesCash, read from mobjCashOrderInfo. SecurityInfo must
    ''' be set, because slot 0 dereferences it, and each caller checks it first. Slot 13 is filled
    ''' only when the argument matches BUY or SELL ignoring case; btnQuery_Click and btnView_Click
    ''' pass General.BUY_VALUE, which fills it only if it matches one of those texts.
    ''' </summary>
    Public Function GetValuesCash(ByVal mstrBuySellIndicator As String) As String()
        Dim stringArray(42) As String
        stringArray(OddLotPosition) = "Y"
        stringArray(0) = mobjCashOrderInfo.SecurityInfo.Id
        ' Slot 1 is always the text -1.
        stringArray(1) = CType(-1, String)
        stringArray(2) = mobjCashOrderInfo.SecurityInfo.Token
        stringArray(3) = General.EX_ZALVITRO_VALUE
        stringArray(4) = General.SELRANEX_EQUITY_VALUE
        If mstrBuySellIndicator.ToUpper = Constants.General.BUY.ToUpper Then
            stringArray(13) = General.BUY_VALUE
        ElseIf mstrBuySellIndicator.ToUpper = Constants.General.SELL.ToUpper Then
            stringArray(13) = General.SELL_VALUE
        End If
        stringArray(5) = mobjCashOrderInfo.SecurityInfo.Symbol
        stringArray(6) = mobjCashOrderInfo.SecurityInfo.Series
        stringArray(7) = mobjCashOrderInfo.Volume
        stringArray(16) = mobjCashOrderInfo.VolumeRemaining
        stringArray(10) = mobjCashOrderInfo.DisclosedVolume
        stringArray(17) = mobjCashOrderInfo.DisclosedVolumeRemaining
        stringArray(8) = mobjCashOrderInfo.Price
        stringArray(9) = mobjCashOrderInfo.TriggerPrice
        stringArray(11) = mobjCashOrderInfo.BackOfficeId
        If mobjCashOrderInfo.BlockDeal Then
            stringArray(35) = General.YESNO_Y
        Else
            stringArray(35) = General.YESNO_N
        End If
        ' AndAlso binds tighter than OrElse, and the exchange constant is compared with itself, so
        ' this test is ProClientIndicator OrElse client type OWN ignoring case. Either one
        ' replaces the back office id with BROKER and sends 2 in slot 22; otherwise 1 is sent.
        If mobjCashOrderInfo.ProClientIndicator OrElse General.EX_ZALVITRO_VALUE = General.EX_ZALVITRO_VALUE AndAlso mobjCashOrderInfo.InstitutionalClient.ToUpper = General.OWN.ToUpper Then
            stringArray(11) = "BROKER"
            stringArray(22) = "2"
        Else
            stringArray(22) = "1"
        End If
        stringArray(24) = mobjCashOrderInfo.InstitutionalClient
        stringArray(23) = mobjCashOrderInfo.ParticipantCode
        If mobjCashOrderInfo.Delivery Then
            stringArray(12) = General.YESNO_Y
        Else
            stringArray(12) = General.YESNO_N
        End If
        stringArray(14) = mobjCashOrderInfo.AlphaChar
        stringArray(15) = mobjCashOrderInfo.ActualApproverId
        stringArray(18) = mobjCashOrderInfo.AdminUsId
        If mobjCashOrderInfo.BatchOrder Then
            stringArray(21) = "1"
        Else
            stringArray(21) = ""
        End If
        ' This compares two constants, so the branch is fixed by their values and not by the
        ' order.
        If General.EX_ZALVITRO_VALUE = General.EX_NSE_VALUE Then
            stringArray(25) = "0"
        Else
            stringArray(25) = OrderEntry.CashOrderEntry.GetRetentionTypeId(mobjCashOrderInfo.OrderRetentionStatus.ToUpper)
        End If
        ' Edit sends the stored identifiers of the order being modified and an empty reason. Add
        ' sends empty identifiers and the reason with a trailing "^".
        If Mode = OrderEntry.BuySellCashControl.MODES.Edit Then
            stringArray(36) = ""
            If General.EX_ZALVITRO_VALUE = General.EX_NSE_VALUE Then
                If mobjCashOrderInfo.ImmediateOrCancel Then
                    stringArray(26) = "1"
                Else
                    stringArray(26) = "0"
                End If
            Else
                stringArray(26) = ""
            End If
            stringArray(27) = mobjCashOrderInfo.TransactionCode
            stringArray(28) = mobjCashOrderInfo.OrderId
            stringArray(29) = mobjCashOrderInfo.OrderNumber
            stringArray(30) = mobjCashOrderInfo.Source
            stringArray(32) = mobjCashOrderInfo.RowState
            stringArray(19) = mobjCashOrderInfo.UserId
            stringArray(20) = mobjCashOrderInfo.LoginId
        Else
            stringArray(36) = mobjCashOrderInfo.Reason & "^"
            If mobjCashOrderInfo.ImmediateOrCancel Then
                stringArray(26) = "1"
            Else
                stringArray(26) = "0"
            End If
            stringArray(27) = ""
            stringArray(28) = ""
            ' On add, only a grab carries an order number, which is that of the depth row it
            ' answers.
            If mobjCashOrderInfo.BookType = Constants.General.ORDER_TYPE_ODDLOTGrab_VALUE Then
                stringArray(29) = mobjCashOrderInfo.OrderNumber
            Else
                stringArray(29) = ""
            End If
            stringArray(30) = ""
            stringArray(32) = ""
            stringArray(19) = ""
            stringArray(20) = ""
        End If
        stringArray(31) = mobjCashOrderInfo.BookType
        stringArray(33) = mobjCashOrderInfo.SegmentValue
        ' CType throws InvalidCastException unless SecurityInfo is a ZALVITROSecurity, so only ZALVITRO
        ' scrips can get past this line.
        stringArray(34) = (CType(mobjCashOrderInfo.SecurityInfo, ZALVITROSecurity).Group)
        stringArray(37) = mobjCashOrderInfo.ExcelFlag

        Return stringArray
    End Function

    ''' <summary>
    ''' Fills both client-type combos from the pro and institutional flags. Pro adds OWN,
    ''' institutional adds INSTITUTION, and CLIENT and SPLCLI are offered in every case. Example:
    ''' pro on and institutional off gives OWN, CLIENT, SPLCLI with CLIENT shown.
    ''' </summary>
    Private Sub FillClientTypes()
        If PRO_CLIENT_INDICATOR AndAlso mblnInstitutionalClient Then
            cboClientTypeOddLot.Items.Clear()
            cboClientTypeOddLot.Items.Add(Constants.General.OWN)
            cboClientTypeOddLot.Items.Add(Constants.General.INSTITUTION)
            cboClientTypeOddLot.Items.Add(Constants.General.CLIENT)
            cboClientTypeOddLot.Items.Add(Constants.General.SPLCLI)

            cboClientTypeGrab.Items.Clear()
            cboClientTypeGrab.Items.Add(Constants.General.OWN)
            cboClientTypeGrab.Items.Add(Constants.General.INSTITUTION)
            cboClientTypeGrab.Items.Add(Constants.General.CLIENT)
            cboClientTypeGrab.Items.Add(Constants.General.SPLCLI)
        ElseIf PRO_CLIENT_INDICATOR AndAlso Not mblnInstitutionalClient Then
            cboClientTypeOddLot.Items.Clear()
            cboClientTypeOddLot.Items.Add(Constants.General.OWN)
            cboClientTypeOddLot.Items.Add(Constants.General.CLIENT)
            cboClientTypeOddLot.Items.Add(Constants.General.SPLCLI)
            cboClientTypeOddLot.Text = Constants.General.CLIENT
            cboClientTypeGrab.Items.Clear()
            cboClientTypeGrab.Items.Add(Constants.General.OWN)
            cboClientTypeGrab.Items.Add(Constants.General.CLIENT)
            cboClientTypeGrab.Items.Add(Constants.General.SPLCLI)
            cboClientTypeGrab.Text = Constants.General.CLIENT
        ElseIf Not PRO_CLIENT_INDICATOR AndAlso mblnInstitutionalClient Then
            cboClientTypeOddLot.Items.Clear()
            cboClientTypeOddLot.Items.Add(Constants.General.INSTITUTION)
            cboClientTypeOddLot.Items.Add(Constants.General.CLIENT)
            cboClientTypeOddLot.Items.Add(Constants.General.SPLCLI)
            cboClientTypeOddLot.Text = Constants.General.CLIENT
            cboClientTypeGrab.Items.Clear()
            cboClientTypeGrab.Items.Add(Constants.General.INSTITUTION)
            cboClientTypeGrab.Items.Add(Constants.General.CLIENT)
            cboClientTypeGrab.Items.Add(Constants.General.SPLCLI)
            cboClientTypeGrab.Text = Constants.General.CLIENT
        ElseIf Not PRO_CLIENT_INDICATOR AndAlso Not mblnInstitutionalClient Then
            cboClientTypeOddLot.Items.Clear()
            cboClientTypeOddLot.Items.Add(Constants.General.CLIENT)
            cboClientTypeOddLot.Items.Add(Constants.General.SPLCLI)
            cboClientTypeOddLot.Text = Constants.General.CLIENT
            cboClientTypeGrab.Items.Clear()
            cboClientTypeGrab.Items.Add(Constants.General.CLIENT)
            cboClientTypeGrab.Items.Add(Constants.General.SPLCLI)
            cboClientTypeGrab.Text = Constants.General.CLIENT
        End If

        ' The pro-and-institutional case sets no text, so this falls back to CLIENT whenever
        ' nothing is selected.
        If cboClientTypeOddLot.SelectedIndex = -1 AndAlso cboClientTypeOddLot.Items.Count > 0 Then
            cboClientTypeOddLot.Text = Constants.General.CLIENT
        End If
        If cboClientTypeGrab.SelectedIndex = -1 AndAlso cboClientTypeGrab.Items.Count > 0 Then
            cboClientTypeGrab.Text = Constants.General.CLIENT
        End If
    End Sub

    ''' <summary>
    ''' Checks side, scrip, quantity, price, back office id, the self-order rule and client type, in
    ''' that order. The first failure warns, focuses its control and returns False.
    ''' </summary>
    Private Function ValidateControls() As Boolean
        If cboBuySell.Text.Trim.Length = 0 Then
            MessageBox_Show(Me, "Please Select Buy Or Sell.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
            cboBuySell.Focus()
            Return False
        End If
        If mobjCashOrderInfo.SecurityInfo Is Nothing Then
            MessageBox_Show(Me, "Please Select Scrip.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
            txtSymbol.Focus()
            Return False
        End If
        If mobjCashOrderInfo.SecurityInfo Is Nothing Then
            MessageBox_Show(Me, "Please Select Scrip.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
            txtSymbol.Focus()
            Return False
        End If

        If txtoddLotQty.Text.Trim.Length = 0 Then
            MessageBox_Show(Me, "Please Enter Qty.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
            txtoddLotQty.Focus()
            Return False
        End If
        If Not IsNumeric(txtoddLotQty.Text) Then
            MessageBox_Show(Me, "Please Enter valid Qty.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
            txtoddLotQty.Focus()
            Return False
        End If
        If txtOddlotPrice.Text.Trim.Length = 0 Then
            MessageBox_Show(Me, "Please Enter price.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
            txtOddlotPrice.Focus()
            Return False
        End If
        If Not IsNumeric(txtOddlotPrice.Text) Then
            MessageBox_Show(Me, "Please Enter valid price.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
            txtOddlotPrice.Focus()
            Return False
        End If

        If ctlBackOfficeIdoddlot.MyTextData.Trim.Length = 0 Then
            MessageBox_Show(Me, "Please enter a BackOfficeId", gstrMyTitle, "", MessageBoxIcon.Exclamation)
            ctlBackOfficeIdoddlot.Focus()
            Return False
        End If

        ' When gblnDisallowOrderEntryForSelfFOR_C_OR_T is on, this refuses an order whose back
        ' office id equals the user's login id, ignoring case and outer spaces. Pro orders are
        ' exempt. BackOfficeId comes from SetValuesFromControlCash, which must run first.
        If gblnDisallowOrderEntryForSelfFOR_C_OR_T AndAlso gobjUtilityLoginDetails.UserLoginId.Trim.ToUpper = mobjCashOrderInfo.BackOfficeId.Trim.ToUpper AndAlso mobjCashOrderInfo.ProClientIndicator = False Then
            MessageBox_Show(Me, "Order entry for self not allowed.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
            ctlBackOfficeIdoddlot.Focus()
            Return False
        End If
        If cboClientTypeOddLot.Text.Trim.Length = 0 Then
            MessageBox_Show(Me, "Please Select Client Type.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
            cboClientTypeOddLot.Focus()
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Grab check: price and quantity come from the depth row, so only the scrip, the grab back
    ''' office id and the self-order rule are checked.
    ''' </summary>
    Private Function ValidateControlsForGrab() As Boolean
        If mobjCashOrderInfo.SecurityInfo Is Nothing Then
            MessageBox_Show(Me, "Please Select Scrip.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
            txtSymbol.Focus()
            Return False
        End If
        If ctlBackOfficeIdGrab.MyTextData.Trim.Length = 0 Then
            MessageBox_Show(Me, "Please enter a BackOfficeId", gstrMyTitle, "", MessageBoxIcon.Exclamation)
            ctlBackOfficeIdGrab.Focus()
            Return False
        End If
        If gblnDisallowOrderEntryForSelfFOR_C_OR_T AndAlso gobjUtilityLoginDetails.UserLoginId.Trim.ToUpper = mobjCashOrderInfo.BackOfficeId.Trim.ToUpper AndAlso mobjCashOrderInfo.ProClientIndicator = False Then
            MessageBox_Show(Me, "Order entry for self not allowed.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
            ctlBackOfficeIdGrab.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Starts a book refresh by sending GetOddLotQuery for the current scrip; on success
    ''' QueryResponse continues with the view request. It also runs after every send and on Enter in
    ''' either scrip box.
    ''' </summary>
    Private Sub btnQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuery.Click
        ' Exits while the form is hidden or closed, so delayed refreshes never query for a screen
        ' that is not shown.
        If Me.Visible = False Then Exit Sub
        If cboScripCode.Text.Trim.Length() > 0 AndAlso (Not mobjCashOrderInfo.SecurityInfo Is Nothing) Then
            GetDataFromServer("GetOddLotQuery", GetNamesCash(), GetValuesCash(General.BUY_VALUE), False, mobjMessageQueryDelegate, False, "")

        Else
            MessageBox_Show(Me, "Please Select proper Scrip.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
            cboScripCode.Focus()
        End If
    End Sub
    Private Sub ctlBackOfficeIdoddlot_BackOfficeIdChanged() Handles ctlBackOfficeIdoddlot.BackOfficeIdChanged
    End Sub
    Private Sub ctlBackOfficeIdGrab_BackOfficeIdChanged() Handles ctlBackOfficeIdGrab.BackOfficeIdChanged
    End Sub
    ''' <summary>
    ''' Requests the odd-lot rows with ViewOddLotQuery, and ViewResponse fills the lists from the
    ''' reply.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        If Me.Visible = False Then Exit Sub
        If cboScripCode.Text.Trim.Length() > 0 AndAlso (Not mobjCashOrderInfo.SecurityInfo Is Nothing) Then
            GetDataFromServer("ViewOddLotQuery", GetNamesCash(), GetValuesCash(General.BUY_VALUE), False, mobjMessageViewDelegate, False, "")
        Else
            MessageBox_Show(Me, "Please Select proper Scrip.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
            cboScripCode.Focus()
        End If
    End Sub
    Private Sub btnSelctAllBid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        For i As Integer = 0 To ctlinheritedlistBuyDepth.Items.Count - 1
            ctlinheritedlistBuyDepth.Items(i).Checked = True
        Next
    End Sub
    Private Sub btnSelectAllAsk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        For i As Integer = 0 To ctlinheritedlistSellDepth.Items.Count - 1
            ctlinheritedlistSellDepth.Items(i).Checked = True
        Next
    End Sub

    Private Sub txtSymbol_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSymbol.KeyDown, cboScripCode.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnQuery_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Runs after each odd-lot send and on entering Add mode. RETAIN_CLIENT, a shared setting of
    ''' BuySellControl, decides whether back office id and client type are kept for the next order.
    ''' </summary>
    Private Sub ClearControls()
        txtOddlotPrice.Text = ""
        txtoddLotQty.Text = ""
        If Not OrderEntry.BuySellControl.RETAIN_CLIENT Then
            ctlBackOfficeIdoddlot.SetTxtBackOfficeId = ""
            cboClientTypeOddLot.Text = Constants.General.CLIENT
        End If
    End Sub
    ''' <summary>
    ''' Grab counterpart of ClearControls, run after every grab send.
    ''' </summary>
    Private Sub ClearControlsOfGrab()
        txtTotalQtyForGrab.Text = ""
        txtNoOfSelectedorder.Text = ""

        If Not OrderEntry.BuySellControl.RETAIN_CLIENT Then
            ctlBackOfficeIdGrab.SetTxtBackOfficeId = ""
            cboClientTypeGrab.Text = Constants.General.CLIENT
        End If

    End Sub

    ''' <summary>
    ''' Answers other screens' queries about this one by name, ignoring case. Exchange, market and
    ''' segment are fixed constants, token, symbol and series come from the current scrip, and
    ''' BACKOFFICEID is the logged-in user's. Unknown names, and the name Nothing, give Nothing.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Dim objValueToBeReturned As Object = Nothing

        If pstrName.Trim.ToUpper = "Nothing".Trim.ToUpper Then
            Return objValueToBeReturned
        End If

        Try
            If Not pstrName Is Nothing AndAlso pstrName.Trim.Length > 0 Then
                Select Case pstrName.Trim.ToUpper
                    Case "EXCHANGE"
                        objValueToBeReturned = General.EX_ZALVITRO_VALUE
                    Case "MARKET"
                        objValueToBeReturned = General.SELRANEX_EQUITY_VALUE
                    Case "SEGMENT"
                        objValueToBeReturned = General.SGT_EQUITY_VALUE
                    Case "TOKEN"
                        ' With no scrip this line throws; the Catch logs the exception and Nothing
                        ' is returned.
                        objValueToBeReturned = mobjCashOrderInfo.SecurityInfo.Token
                    Case "SYMBOL"
                        Dim objSecurityLoc As IScript = mobjCashOrderInfo.SecurityInfo
                        If Not objSecurityLoc Is Nothing Then
                            objValueToBeReturned = objSecurityLoc.Symbol
                        End If
                    Case "SERIES"
                        Dim objSecurityLoc As SecurityBase = mobjCashOrderInfo.SecurityInfo
                        If Not objSecurityLoc Is Nothing Then
                            objValueToBeReturned = objSecurityLoc.Series
                        End If
                    Case "BACKOFFICEID"
                        objValueToBeReturned = gobjUtilityLoginDetails.UserBackOfficeId
                End Select
            End If
            Return objValueToBeReturned
        Catch ex As System.Exception
            Logger.WriteLog("Error in frmMultiLegMW.GetValue : " & ex.Message)
            Return objValueToBeReturned
        End Try
    End Function

    ''' <summary>
    ''' Locks or unlocks scrip, side, client type, back office id and the grab button as one group.
    ''' Price and quantity are not touched.
    ''' </summary>
    Private Sub EnableDisableControl(ByVal pIsEnable As Boolean)
        cboScripCode.Enabled = pIsEnable
        txtSymbol.Enabled = pIsEnable
        cboClientTypeOddLot.Enabled = pIsEnable
        cboBuySell.Enabled = pIsEnable
        ctlBackOfficeIdoddlot.Enabled = pIsEnable
        btnPlaceGrabOrder.Enabled = pIsEnable
        cboClientTypeOddLot.Enabled = pIsEnable
    End Sub

    ''' <summary>
    ''' Arrow keys step the quantity by one. Down stops at 1 and pulls a negative value back to 1,
    ''' while Up has no ceiling. Example: 5 goes to 4, 1 stays 1, and 0 goes to -1 and then 1. Empty
    ''' text is left alone.
    ''' </summary>
    Private Sub txtoddLotQty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtoddLotQty.KeyDown

        Dim qty As UInt16 = 1

        If e.KeyCode = Keys.Down Then
            If txtoddLotQty.Text.Trim.Length > 0 Then
                If CInt(txtoddLotQty.Text) <> qty Then
                    txtoddLotQty.Text = CInt(txtoddLotQty.Text) - qty
                End If
                If CInt(txtoddLotQty.Text) < 0 Then
                    txtoddLotQty.Text = qty
                End If
            End If
        ElseIf e.KeyCode = Keys.Up AndAlso txtoddLotQty.Text.Trim.Length > 0 Then
            txtoddLotQty.Text = CInt(txtoddLotQty.Text) + qty
        End If
    End Sub

    ''' <summary>
    ''' Arrow keys step the price by the scrip's tick, and Ctrl with an arrow by four ticks; the
    ''' result is then padded to two decimals. With no scrip, reading the tick throws and the Catch
    ''' logs it, so no step is made.
    ''' </summary>
    Private Sub txtPrice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOddlotPrice.KeyDown
        Try
            Dim objTextBox As System.Windows.Forms.TextBox
            Dim dblTick As Double = 0.00
            Dim dblPrice As Double = 0.00
            Dim isNegativeNumber As Boolean = False
            Dim isTickChange As Boolean = False
            Dim isArrowKey As Boolean = False
            If mobjCashOrderInfo.SecurityInfo Is Nothing Then
                e.Handled = True
            End If
            objTextBox = CType(sender, System.Windows.Forms.TextBox)
            ' TickSize is divided by 100 for the step. Example: a TickSize of 5 gives a step of
            ' 0.05.
            dblTick = Double.Parse(mobjCashOrderInfo.SecurityInfo.TickSize) / 100
            ' An empty box or a lone "/" counts as 0.
            If objTextBox.Text.Trim.Length = 0 OrElse objTextBox.Text.Trim = "/" Then
                dblPrice = 0.0
            Else
                dblPrice = CType(objTextBox.Text, Double)
            End If
            If Math.Abs(dblPrice) <> dblPrice Then
                isNegativeNumber = True
            End If

            'Ctrl + down key pressed
            If dblTick > 0 AndAlso e.KeyCode = Keys.Down Then
                ' Ctrl+Down leaves a price of exactly one tick as it is. Otherwise it drops four
                ' ticks only while the result stays above zero, except for symbols longer than six
                ' characters, which may reach zero or below. Example: 10.00 with a tick of 0.05
                ' becomes 9.8, padded to 9.80 below.
                If e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey Then
                    If dblPrice = dblTick AndAlso Not isTickChange Then
                        GoTo last1
                    End If
                    If Len(mobjCashOrderInfo.Symbol) > 6 Then
                        objTextBox.Text = (dblPrice - (dblTick * 4))
                    ElseIf (dblPrice - (dblTick * 4)) > 0 Then
                        objTextBox.Text = (dblPrice - (dblTick * 4))
                    End If
                    isArrowKey = True
                    GoTo last1
                End If
            End If
            'Ctrl + up key pressed
            If dblTick > 0 AndAlso e.KeyCode = Keys.Up Then
                ' Ctrl+Up adds four ticks, with no upper bound.
                If e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey Then
                    objTextBox.Text = dblPrice + (dblTick * 4)
                    isArrowKey = True
                    GoTo last1
                End If
            End If

            ' Plain arrows move one tick, with the same floor rule as Ctrl+Down. Example: 0.05
            ' with a tick of 0.05 stays put on Down.
            If dblTick > 0 AndAlso e.KeyCode = Keys.Down Then
                If dblPrice <> dblTick Then
                    If (mobjCashOrderInfo.Symbol.Length) > 6 Then
                        objTextBox.Text = dblPrice - dblTick
                    ElseIf (dblPrice - dblTick) > 0 Then
                        objTextBox.Text = dblPrice - dblTick
                    End If
                End If
            ElseIf dblTick > 0 AndAlso e.KeyCode = Keys.Up Then
                objTextBox.Text = dblPrice + dblTick
            End If

last1:
            ' After an arrow step, a non-zero price is padded to two decimals: 9.8 becomes 9.80
            ' and 10 becomes 10.00. Longer decimals are left as they are.
            If Not String.IsNullOrWhiteSpace(objTextBox.Text) Then
                If CType(objTextBox.Text.Trim, Double) <> 0 Then
                    If e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down Then
                        If objTextBox.Text.IndexOf(".") > 0 Then
                            If objTextBox.Text.Trim.Split(".")(1).Length = 1 Then
                                objTextBox.Text = objTextBox.Text & "0"
                            End If
                            If objTextBox.Text.Trim.Split(".")(1).Length = 0 Then
                                objTextBox.Text = objTextBox.Text & "00"
                            End If
                        Else
                            objTextBox.Text = objTextBox.Text & ".00"
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            Logger.WriteLog("Fast OrderEntry txtPrice_KeyDown" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reply to GetOddLotQuery. A failure is reported through OrderSent. Success also raises
    ''' OrderSent, with field (0,1) and 2, then after one second requests the rows through
    ''' btnView_Click.
    ''' </summary>
    Private Sub QueryResponse(ByVal pstrResponse As String)
        Dim objRecordHelper As New RecordSplitter.RecordHelper(pstrResponse)
        Dim strReason As String
        If objRecordHelper.getField(0, 0) <> General.SUCCESS_FLAG Then
            strReason = objRecordHelper.getField(0, 1)
            If strReason.Trim.ToUpper.IndexOf("BUY") >= 0 Then
                RaiseEvent OrderSent(objRecordHelper.getField(0, 1), 1)
            Else
                RaiseEvent OrderSent(objRecordHelper.getField(0, 1), 2)
            End If
        Else
            RaiseEvent OrderSent(objRecordHelper.getField(0, 1), 2)
            Thread.Sleep(1000)
            btnView_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub ViewResponse(ByVal pstrResponse As String)
        ' The reply comes on the request's thread; the lists are filled on the form's own.
        If InvokeRequired Then
            BeginInvoke(New HTTPHelper.ResponseReturned(AddressOf ViewResponse), pstrResponse)
            Exit Sub
        End If
        ' Inside the lock the whole reply is split on "~". The first five fields form a header
        ' record handed to both lists, and each later field is one depth row whose fields are
        ' split on "|".
        SyncLock lobjdisplaylock
            Dim objRecordHelper As New RecordSplitter.RecordHelper(pstrResponse)
            Dim objRecordHelper1 As RecordSplitter.RecordHelper
            Dim strReason As String
            If objRecordHelper.getField(0, 0) <> General.SUCCESS_FLAG Then
                strReason = objRecordHelper.getField(0, 1)
                If strReason.Trim.ToUpper.IndexOf("BUY") >= 0 Then
                    RaiseEvent OrderSent(objRecordHelper.getField(0, 1), 1)
                Else
                    RaiseEvent OrderSent(objRecordHelper.getField(0, 1), 2)
                End If
            Else
                Dim arrRecords() As String = pstrResponse.Split("~")
                ' A reply of fewer than five fields fills nothing.
                If arrRecords.Length >= 5 Then
                    Dim strMessageStub As String = arrRecords(0) & "~" & arrRecords(1) & "~" & arrRecords(2) & "~" & arrRecords(3) & "~" & arrRecords(4)
                    objRecordHelper1 = New RecordSplitter.RecordHelper(strMessageStub)
                    If objRecordHelper1.getField(0, 0) = General.SUCCESS_FLAG Then
                        ctlinheritedlistBuyDepth.SetMessage(objRecordHelper1)
                        ctlinheritedlistSellDepth.SetMessage(objRecordHelper1)
                        ctlinheritedlistBuyDepth.AllowColumnReorder = False
                        ctlinheritedlistSellDepth.AllowColumnReorder = False

                        Dim strRowSell() As String
                        Dim TotalBuyQty As Integer = 0
                        Dim TotalSellQty As Integer = 0
                        ' Rows are appended to what the lists already hold; the lists are emptied
                        ' only when the scrip changes.
                        For i As Integer = 5 To arrRecords.Length - 1
                            strRowSell = arrRecords(i).Split("|")
                            ' A non-zero maximum limit skips rows whose quantity is above it,
                            ' while an empty or zero limit keeps every row. Example: a limit of 50
                            ' keeps a row of 49 and skips one of 60.
                            If txtmaxupperlimit.Text.Trim.Length = 0 OrElse CInt(txtmaxupperlimit.Text) = 0 OrElse CInt(strRowSell(OddLotDepthColumns.Qty)) <= CInt(txtmaxupperlimit.Text) Then
                                ' Rows marked BUY_VALUE go to the bid list, and any other
                                ' indicator goes to the ask list.
                                If strRowSell(OddLotDepthColumns.BuysellIndicator) = General.BUY_VALUE Then
                                    TotalBuyQty = TotalBuyQty + strRowSell(OddLotDepthColumns.Qty)
                                    ctlinheritedlistBuyDepth.AddRow(arrRecords(i))
                                Else
                                    ctlinheritedlistSellDepth.AddRow(arrRecords(i))
                                    TotalSellQty = TotalSellQty + strRowSell(OddLotDepthColumns.Qty)
                                End If
                            End If
                        Next
                        ' The order counts read the whole lists, while the quantity totals cover
                        ' only the rows added from this reply.
                        lblTotalNumberOfBidOrder.Text = ctlinheritedlistBuyDepth.Items.Count
                        lblTotalNumberOfAskOrder.Text = ctlinheritedlistSellDepth.Items.Count
                        lblTotalBidQty.Text = TotalBuyQty
                        lblToatalAskQty.Text = TotalSellQty
                    End If
                End If
            End If
        End SyncLock


    End Sub
    ''' <summary>
    ''' Select-all box for the bid list, which checks or unchecks every row to match.
    ''' btnPlaceGrabOrder_Click unchecks it after a grab.
    ''' </summary>
    Private Sub chkDepthBuy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDepthBuy.CheckedChanged
        For i As Integer = 0 To ctlinheritedlistBuyDepth.Items.Count - 1
            ctlinheritedlistBuyDepth.Items(i).Checked = chkDepthBuy.Checked
        Next
    End Sub
    Private Sub chkDepthsell_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDepthsell.CheckedChanged
        For i As Integer = 0 To ctlinheritedlistSellDepth.Items.Count - 1
            ctlinheritedlistSellDepth.Items(i).Checked = chkDepthsell.Checked
        Next
    End Sub
    ''' <summary>
    ''' OWN fixes the back office id to BROKER_ID and locks it. Any other type unlocks the id and
    ''' clears it if it still holds BROKER_ID, so an OWN order's id is not carried over.
    ''' </summary>
    Private Sub cboClientTypeOddLot_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboClientTypeOddLot.SelectedIndexChanged
        If cboClientTypeOddLot.Text = General.OWN Then
            ctlBackOfficeIdoddlot.SetTxtBackOfficeId = BROKER_ID
            ctlBackOfficeIdoddlot.Enabled = False
        Else
            If ctlBackOfficeIdoddlot.SubUserBackOfficeId.Trim.ToUpper = BROKER_ID OrElse ctlBackOfficeIdoddlot.Text.Trim.ToUpper = BROKER_ID Then ctlBackOfficeIdoddlot.SetTxtBackOfficeId = ""
            ctlBackOfficeIdoddlot.Enabled = True
            ctlBackOfficeIdoddlot.ResetControlDisplay = True
        End If

    End Sub

    ''' <summary>
    ''' Same rule as the odd-lot client type, applied to the grab back office id.
    ''' </summary>
    Private Sub cboClientTypeGrab_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboClientTypeGrab.SelectedIndexChanged
        If cboClientTypeGrab.Text = General.OWN Then
            ctlBackOfficeIdGrab.SetTxtBackOfficeId = BROKER_ID
            ctlBackOfficeIdGrab.Enabled = False
        Else
            If ctlBackOfficeIdGrab.SubUserBackOfficeId.Trim.ToUpper = BROKER_ID OrElse ctlBackOfficeIdGrab.Text.Trim.ToUpper = BROKER_ID Then ctlBackOfficeIdGrab.SetTxtBackOfficeId = ""
            ctlBackOfficeIdGrab.Enabled = True
            ctlBackOfficeIdGrab.ResetControlDisplay = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the market-by-price window for the current scrip, creating it when none exists or the
    ''' old one was disposed. It then shows the grab analysis window at that window's right edge.
    ''' </summary>
    Private Sub btnMBP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMBP.Click
        Dim blnMBP As Boolean = False
        Dim strRequestToMBP As String = Nothing
        Dim blnShowConcise As Boolean

        blnShowConcise = False
        blnMBP = False
        If gfrmMarketByPrice Is Nothing Then
            blnMBP = True
        End If
        If Not gfrmMarketByPrice Is Nothing AndAlso gfrmMarketByPrice.IsDisposed Then
            blnMBP = True
        End If
        If blnMBP Then

            gfrmMarketByPrice = New frmMarketByPrice
        End If
        If gfrmMarketByPrice.Owner Is Nothing Then
            gfrmMarketByPrice.Owner = gfrmMDIMain
        End If
        If Not mobjCashOrderInfo.SecurityInfo Is Nothing Then
            ' The request is the segment, security id and exchange joined by "||".
            strRequestToMBP = General.SGT_EQUITY_VALUE & "||" & mobjCashOrderInfo.SecurityInfo.Id & "||" & General.EX_ZALVITRO
        End If
        If Not strRequestToMBP Is Nothing Then
            If strRequestToMBP.Trim.Length > 0 Then
                ' Any "-1" in the request, for example a security id of -1, leaves before either
                ' window is shown.
                If strRequestToMBP.IndexOf("-1") >= 0 Then
                    Exit Sub
                End If
                gfrmMarketByPrice.UpdateMBPUsingTokenString(strRequestToMBP, False, False, True)
            End If
        End If

        ' Errors while the window is shown are dropped.
        Try
            gfrmMarketByPrice.SetFormDetails()
            gfrmMarketByPrice.Show()
        Catch ex As Exception
        End Try
        ' Beside the depth, the grab analysis works out what a quantity would fill at from its five levels
        ' (the depth window hands them on).
        If gfrmGabAnalysis Is Nothing OrElse gfrmGabAnalysis.IsDisposed Then gfrmGabAnalysis = New frmGrabAnalysis With {.Location = New Point(gfrmMarketByPrice.Right, gfrmMarketByPrice.Top)}
        If gfrmGabAnalysis.Owner Is Nothing Then gfrmGabAnalysis.Owner = gfrmMDIMain
        gfrmGabAnalysis.Show()
        ' The depth takes the focus back from the grab analysis shown after it, so its Escape closes it.
        gfrmMarketByPrice.lvwDepth.Focus()

        ' A window created just now gets the request again after it has been shown.
        If blnMBP Then
            If Not strRequestToMBP Is Nothing Then
                If strRequestToMBP.Trim.Length > 0 Then
                    gfrmMarketByPrice.UpdateMBPUsingTokenString(strRequestToMBP, False, False, True)
                End If
            End If
        End If
        If blnShowConcise = True Then
            frmMarketByPrice.ShowConciseMBP = True
        End If
    End Sub

#End Region

End Class
