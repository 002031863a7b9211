' Lays out one leg of a multi-leg order as a Windows Forms control: its scrip, side, rate and
' quantity, with a touch line label and an asset value label. Setting BuySell recolours the
' control and fetches a rate for that side. The rate comes from the main form when IsAddFromMW is
' set, and otherwise from frmMultilegOrderEntryPanel.GetRatebyCallingServlet. Arrow keys step the
' quantity by board lot and the rate by tick size, with rules that depend on market, exchange,
' spread flag and the script id text. Any change to the rate or quantity text recomputes the asset
' value. ScriptDetail, IsAddFromMW and UniqueIdentifier must be set before BuySell, and
' ScriptDetail before any key handler runs, because these members read them.
Imports Utilities
Imports Constants
Imports Infrastructure

Partial Public Class MultiLegOrderEntryControl
    ''' <summary>
    ''' Starts at 1. Each Up or Down press on a quantity box replaces it with
    ''' ScriptDetail.BoardLotQuantity. A lot of zero makes the step division infinite, so the CInt
    ''' conversion throws and the catch logs it.
    ''' </summary>
    Dim mlngBoardLotQuantity As Long = 1
    ''' <summary>
    ''' Refreshed on every rate key press, from SecurityBase for the equity market and from
    ''' ContractBase for all other markets.
    ''' </summary>
    Dim mdblTickSize As Double
    ''' <summary>
    ''' Backing field for UniqueIdentifier, which the BuySell setter passes to the main form to look
    ''' up the selected script's price.
    ''' </summary>
    Private _UniqueIdentifier As String

    ''' <summary>
    ''' Keeps each label's font family but forces 10 point bold white text.
    ''' </summary>
    Private Sub MultiLegOrderEntryControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblAssetValue.ForeColor = Color.White
        lblTouchLine.ForeColor = Color.White
        lblTouchLine.Font = New Font(lblTouchLine.Font.FontFamily.Name, 10, FontStyle.Bold)
        lblAssetValue.Font = New Font(lblAssetValue.Font.FontFamily.Name, 10, FontStyle.Bold)

    End Sub

#Region "Properties"

    ''' <summary>
    ''' Cast to ContractBase or SecurityBase depending on MarketId. If it is not the expected type,
    ''' the cast throws; inside the key handlers that exception is caught and logged.
    ''' </summary>
    Public Property ScriptDetail() As IScript

    Public Property Token() As Integer

    ''' <summary>
    ''' Chooses where the BuySell setter gets its rate: the main form's selected script price when
    ''' True, the servlet call when False.
    ''' </summary>
    Public Property IsAddFromMW() As Boolean

    ''' <summary>
    ''' The getter reads the combo text. The setter writes the combo, sets the back colour and loads
    ''' a fresh rate into both the rate box and the touch line. Writing the combo text can change
    ''' its selection and so re-enter this setter through cbobuysell_SelectedIndexChanged.
    ''' </summary>
    Public Property BuySell() As String
        Get
            Return cbobuysell.Text
        End Get
        Set(ByVal Value As String)
            Me.cbobuysell.Text = Value
            ' The comparison is trimmed and case-insensitive, so "buy" and " Buy " take this
            ' branch and any other text, including empty, takes the sell branch. A Nothing value
            ' throws at Trim.
            If Value.Trim.ToUpper = "BUY" Then
                ' Buy sets RGB(128,128,255) before the rate fetch; sell sets RGB(255,128,64) after
                ' it.
                ControlBackColour = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
                If IsAddFromMW Then
                    ' Writing txtrate raises TextChanged, so the asset value is recomputed before
                    ' the touch line is copied.
                    Me.txtrate.Text = gfrmMDIMain.GetCurrentlySelectedScriptPrice(Me.UniqueIdentifier, OrderSide.BUY)
                    Me.lblTouchLine.Text = txtrate.Text
                Else

                    ' The side is passed as the raw Value text, not as the OrderSide enum used in
                    ' the main-form path.
                    Me.txtrate.Text = frmMultilegOrderEntryPanel.GetRatebyCallingServlet(Me.ScriptDetail.MarketId, Me.ScriptDetail.ExchangeId, Me.ScriptDetail.Id, Value.ToString)
                    Me.lblTouchLine.Text = txtrate.Text
                End If

            Else

                If IsAddFromMW Then
                    Me.txtrate.Text = gfrmMDIMain.GetCurrentlySelectedScriptPrice(Me.UniqueIdentifier, OrderSide.SELL)
                    Me.lblTouchLine.Text = txtrate.Text
                Else

                    Me.txtrate.Text = frmMultilegOrderEntryPanel.GetRatebyCallingServlet(Me.ScriptDetail.MarketId, Me.ScriptDetail.ExchangeId, Me.ScriptDetail.Id, Value.ToString)
                    Me.lblTouchLine.Text = txtrate.Text
                End If
                ControlBackColour = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer))

            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter keeps the touch line equal to the rate; the TextChanged handler also refreshes
    ''' the asset value.
    ''' </summary>
    Public Property Rate() As String
        Get
            Return txtrate.Text
        End Get
        Set(ByVal Value As String)
            Me.txtrate.Text = Value

            Me.lblTouchLine.Text = Value

        End Set
    End Property

    ''' <summary>
    ''' Setting the text fires txtrate_TextChanged, which recomputes the asset value.
    ''' </summary>
    Public Property Qty() As String
        Get
            Return txtqty.Text
        End Get
        Set(ByVal Value As String)
            Me.txtqty.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Gives the BuySell setter a named way to change the control's own base BackColor.
    ''' </summary>
    Private Property ControlBackColour() As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As Color)
            MyBase.BackColor = value
        End Set
    End Property
    Public Property UniqueIdentifier() As String
        Get
            Return _UniqueIdentifier
        End Get
        Set(ByVal value As String)
            _UniqueIdentifier = value
        End Set
    End Property

#Region " Hidden Properties "

    ''' <summary>
    ''' CalculateAssetValue compares this combo text with General.SELRANEX_CURRENCY to decide
    ''' whether to apply the contract numerator.
    ''' </summary>
    Public Property Market() As String
        Get
            Return Me.cboSelranex.Text
        End Get
        Set(ByVal Value As String)
            Me.cboSelranex.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' The rate handlers read this text's length (over 6, under 6) and suffix ("S", "CFS") to
    ''' decide on negative prices and spread keys.
    ''' </summary>
    Public Property ScripId() As String
        Get
            Return Me.txtScriptID.Text
        End Get
        Set(ByVal Value As String)
            Me.txtScriptID.Text = Value
        End Set
    End Property

    Public Property ScripCode() As String
        Get
            Return Me.txtscripCode.Text
        End Get
        Set(ByVal Value As String)
            Me.txtscripCode.Text = Value
        End Set
    End Property

    Public Property ExpiryDate() As String
        Get
            Return Me.txtExpiry.Text
        End Get
        Set(ByVal Value As String)
            Me.txtExpiry.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' The BuySell and Rate setters also write this label, so the value set here lasts only until
    ''' the next rate change.
    ''' </summary>
    Public Property TouchLine() As String
        Get
            Return Me.lblTouchLine.Text
        End Get
        Set(ByVal Value As String)
            Me.lblTouchLine.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Overwritten whenever the rate or quantity text changes and both values are numeric.
    ''' </summary>
    Public Property AssetValue() As String
        Get
            Return Me.lblAssetValue.Text
        End Get
        Set(ByVal Value As String)
            Me.lblAssetValue.Text = Value
        End Set
    End Property

#End Region

#End Region

#Region " EVENTS "

    ''' <summary>
    ''' The Contains check keeps Remove from running when the control is not under its Parent. If
    ''' Parent is Nothing, the call throws.
    ''' </summary>
    Private Sub btndelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndelete.Click
        If Me.Parent.Contains(Me) Then

            Me.Parent.Controls.Remove(Me)
        End If
    End Sub

#Region "Qty Key down"
    ''' <summary>
    ''' Handles both quantity boxes. Down steps to the lower board-lot multiple, never below one
    ''' lot. Up steps to the next multiple above.
    ''' </summary>
    Private Sub txtVolume_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRQty.KeyDown, txtqty.KeyDown
        Try
            Dim oTxt As TextBox = DirectCast(sender, TextBox)

            ' A blank box is set to "0" first, so the integer conversions below have a number to
            ' parse.
            If String.IsNullOrEmpty(oTxt.Text.Trim) Then
                oTxt.Text = "0"
            End If

            If (ScriptDetail.ExchangeId = General.EX_MCX_VALUE _
            OrElse ScriptDetail.ExchangeId = General.EX_DGCX_VALUE _
            OrElse ScriptDetail.ExchangeId = General.EX_NSE_VALUE _
            OrElse ScriptDetail.ExchangeId = General.EX_ZALVITRO_VALUE _
            OrElse ScriptDetail.ExchangeId = General.EX_USE_VALUE) _
            AndAlso ScriptDetail.ExchangeId = General.SELRANEX_CURRENCY_VALUE Then

                mlngBoardLotQuantity = 1
            ElseIf ScriptDetail.ExchangeId = General.EX_MCX_VALUE AndAlso ScriptDetail.ExchangeId = General.SELRANEX_COMMODITIES_VALUE Then

                mlngBoardLotQuantity = 1
            End If

            If e.KeyCode = Keys.Down Then
                ' The lot is read fresh from ScriptDetail on each press, replacing any value
                ' chosen above.
                mlngBoardLotQuantity = ScriptDetail.BoardLotQuantity
                If oTxt.Text.Trim.Length Then
                    ' Worked case: 30 with a lot of 50 gives Ceiling(0.6)-1 = 0, which the check
                    ' below raises to 50. Text that is not an integer throws in CType and is
                    ' logged.
                    If CType(oTxt.Text, Integer) <> mlngBoardLotQuantity Then
                        ' Steps down to the next lower multiple of the board lot. For example,
                        ' with a lot of 50, a quantity of 120 gives Ceiling(120/50)-1 = 2,
                        ' so the result is 100. A quantity equal to one lot is left as it
                        ' is.
                        oTxt.Text = CStr(CInt(Math.Ceiling(CType(oTxt.Text, Integer) / mlngBoardLotQuantity) - 1) * mlngBoardLotQuantity)
                    End If
                    ' A result below one lot is reset to one lot.
                    If CType(oTxt.Text, Integer) < mlngBoardLotQuantity Then

                        oTxt.Text = CStr(mlngBoardLotQuantity)
                    End If
                End If

            ElseIf e.KeyCode = Keys.Up Then
                ' There is no lower bound on Up. A blank box, already set to "0", becomes one lot,
                ' e.g. Floor(0/50)+1 = 1 gives 50.
                mlngBoardLotQuantity = ScriptDetail.BoardLotQuantity
                ' Steps up to the next lot multiple. With a lot of 50, 120 gives Floor(2.4)+1 = 3,
                ' so the result is 150, and 125 gives 150 too.
                oTxt.Text = CStr(CInt(Math.Floor(CType(oTxt.Text, Integer) / mlngBoardLotQuantity) + 1) * mlngBoardLotQuantity)

            End If

        Catch ex As Exception
            Logger.WriteLog("Fast OrderEntry txtVolume_KeyDown" + ex.Message)
        End Try

    End Sub
#End Region
    ''' <summary>
    ''' Every key is rejected by default by setting Handled, then only digits, Backspace, Tab and
    ''' "/" are let through. A key already handled upstream is left alone.
    ''' </summary>
    Public Sub TextBox_Numeric_KeyPress_ForQty(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtqty.KeyPress, txtRQty.KeyPress
        If Not e.Handled Then
            e.Handled = True
            ' this is modified so only numbers can be entered in textbox
            If Not (IsNumeric(e.KeyChar) Or (e.KeyChar = ControlChars.Back) Or (e.KeyChar = ControlChars.Tab) Or e.KeyChar = "/") Then
                'reject the keypressevent
            Else
                e.Handled = False
                Exit Sub  'to accept these char which is mentioned and continue processing 
            End If

        End If
    End Sub

    ''' <summary>
    ''' Spread rates take a leading branch: a USE or ZALVITRO currency spread, or a ZALVITRO
    ''' derivative whose id ends in "S" or is a spread. These also accept "-". All other rates
    ''' accept digits, ".", "/", Backspace and Tab.
    ''' </summary>
    Private Sub TextBox_Numeric_KeyPress_withMinusPlus(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtrate.KeyPress
        If ((ScriptDetail.ExchangeId = (General.EX_USE_VALUE) OrElse ScriptDetail.ExchangeId = (General.EX_ZALVITRO_VALUE)) AndAlso (ScriptDetail.MarketId = (General.SELRANEX_CURRENCY_VALUE) AndAlso DirectCast(ScriptDetail, ContractBase).IsSpreadContract)) _
        OrElse ((ScriptDetail.ExchangeId = (General.EX_ZALVITRO_VALUE)) AndAlso (ScriptDetail.MarketId = (General.SELRANEX_DERIVATIVE_VALUE)) AndAlso (txtScriptID.Text.Trim.ToUpper.EndsWith("S") OrElse DirectCast(ScriptDetail, ContractBase).IsSpreadContract)) Then
            ' SPREADs
            If Not e.Handled Then
                e.Handled = True
                ' this is modified so only numbers can be entered in textbox
                If Not (IsNumeric(e.KeyChar) Or (e.KeyChar = ControlChars.Back) Or (e.KeyChar = ".") Or (e.KeyChar = ControlChars.Tab) Or e.KeyChar = "/" Or (e.KeyChar = "-")) Then
                    'reject the keypressevent
                Else
                    e.Handled = False
                    ' With a script id shorter than 6 characters, a second "." is rejected. A
                    ' typed "-" always takes the other branch, where it is rejected only if the
                    ' text already has one.
                    If (txtScriptID.Text.Length < 6 AndAlso e.KeyChar <> ("-")) Then
                        e.Handled = False
                        If e.KeyChar = "." Then
                            If InStr(DirectCast(sender, TextBox).Text, ".") > 0 Then
                                e.Handled = True
                            End If
                        End If

                        If e.KeyChar = "-" Then
                            If InStr(DirectCast(sender, TextBox).Text, "-") > 0 Then
                                e.Handled = True
                            End If
                        End If
                    Else
                        ' For ids of 6 or more characters, only the duplicate "-" check applies
                        ' here.
                        If e.KeyChar = "-" Then
                            If (InStr(DirectCast(sender, TextBox).Text, "-") > 0) Then
                                e.Handled = True
                            End If
                        End If
                    End If

                    Exit Sub  'to accept these char which is mentioned and continue processing 
                End If
            End If
        Else
            If Not e.Handled Then
                e.Handled = True
                ' this is modified so only numbers can be entered in textbox
                If Not (IsNumeric(e.KeyChar) Or (e.KeyChar = ControlChars.Back) Or (e.KeyChar = ".") Or (e.KeyChar = ControlChars.Tab) Or e.KeyChar = "/") Then
                    'reject the keypressevent
                Else
                    e.Handled = False
                    ' At most one decimal point is allowed in a non-spread rate.
                    If e.KeyChar = "." Then
                        If InStr(DirectCast(sender, TextBox).Text, ".") > 0 Then
                            e.Handled = True
                        End If
                    End If

                    Exit Sub  'to accept these char which is mentioned and continue processing 
                End If
            End If
        End If
    End Sub
#Region "Price keydown"
    ''' <summary>
    ''' Up and Down move the rate by one tick, or four with Ctrl. The result may then be clamped at
    ''' zero, and is padded to 4 decimals for currency or 2 otherwise.
    ''' </summary>
    Private Sub txtPrice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtrate.KeyDown
        Try

            'tick size increament or decreament by multiplying tick size

            Dim dblTickOrder As Double = 0
            Dim dblCurrentPrice As Double = 0
            Dim bIsNegativePrice As Boolean = False
            Dim bIsForexContract As Boolean = False
            Dim bCalculateOption As Boolean = False
            Dim bIsSpreadContract As Boolean
            Dim oText As TextBox = DirectCast(sender, TextBox)


            If ScriptDetail.MarketId = General.SELRANEX_EQUITY_VALUE Then
                mdblTickSize = CType(ScriptDetail, Utilities.SecurityBase).TickSize
            Else
                mdblTickSize = CType(ScriptDetail, Utilities.ContractBase).TickSize
                ' The spread flag is only set for non-equity markets, so equity rates are always
                ' treated as non-spread.
                bIsSpreadContract = CType(ScriptDetail, Utilities.ContractBase).IsSpreadContract
            End If

            ' For derivative spreads, the numeric keypad Add and Subtract keys are marked handled
            ' in KeyDown.
            If (ScriptDetail.MarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE) AndAlso (CType(ScriptDetail, Utilities.ContractBase).IsSpreadContract) Then
                If e.KeyCode = System.Windows.Forms.Keys.Subtract OrElse e.KeyCode = System.Windows.Forms.Keys.Add Then
                    e.Handled = True 'For Ignoring Sub or Add key press
                End If
            End If

            ' The step is the tick size scaled down: for example, a tick of 5 gives 0.05 outside
            ' currency, and a currency tick of 2500 gives 0.00025.
            If ScriptDetail.MarketId = General.SELRANEX_CURRENCY_VALUE Then
                dblTickOrder = Double.Parse(CStr(mdblTickSize)) / 10000000
                bIsForexContract = True ' it is a forex contract
            Else
                dblTickOrder = Double.Parse(CStr(mdblTickSize)) / 100
            End If
            'Get the current price
            If (oText.Text.Trim.Length = 0) OrElse (oText.Text.Trim = "/") Then
                dblCurrentPrice = 0
            Else
                dblCurrentPrice = CDbl(oText.Text)
            End If
            If Math.Abs(dblCurrentPrice) <> dblCurrentPrice Then bIsNegativePrice = True

            ' With a zero or negative step no stepping happens, but the clamp and padding below
            ' still run.
            If dblTickOrder > 0 Then
                ' With Ctrl, Down subtracts four ticks. The price is left alone when it equals
                ' exactly one tick and the contract is not forex.
                If e.KeyCode = System.Windows.Forms.Keys.Down AndAlso ((e.Modifiers = Windows.Forms.Keys.Control) OrElse (e.Modifiers = Windows.Forms.Keys.ControlKey)) Then
                    'When we use control key along with the UpArrow key ---> curr-price + 4 x tickOrder
                    'When we use control key along with the DownArrow key ---> curr-price - 4 x tickOrder
                    If (dblCurrentPrice = dblTickOrder) AndAlso bIsForexContract = False Then
                    Else
                        ' Ids longer than 6 characters may go negative. For shorter ids, 0.15 with
                        ' a 0.05 step gives -0.05, so the text stays unchanged.
                        If txtScriptID.Text.Length > 6 Then
                            oText.Text = CStr(dblCurrentPrice - (dblTickOrder * 4)) 'can go below zero
                        Else
                            If (dblCurrentPrice - (dblTickOrder * 4)) > 0 Then
                                oText.Text = CStr(dblCurrentPrice - (dblTickOrder * 4))
                            End If
                        End If
                        bCalculateOption = True
                    End If

                ElseIf e.KeyCode = System.Windows.Forms.Keys.Up AndAlso ((e.Modifiers = Windows.Forms.Keys.Control) OrElse (e.Modifiers = Windows.Forms.Keys.ControlKey)) Then

                    ' Example: 10 with a 0.05 step becomes 10.2, which the padding below turns
                    ' into "10.20".
                    oText.Text = CStr(dblCurrentPrice + (dblTickOrder * 4))
                    bCalculateOption = True

                ElseIf e.KeyCode = System.Windows.Forms.Keys.Down Then
                    'When we use DownArrow key Price will be certain value (TickSize) but will not go negative in any case
                    If (ScriptDetail.MarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE) AndAlso (ScriptDetail.ExchangeId = Constants.General.EX_ZALVITRO_VALUE) AndAlso (txtScriptID.Text.Trim.Substring(txtScriptID.Text.Trim.Length - 3) = "CFS") Then
                        If txtScriptID.Text.Length > 6 Then
                            oText.Text = CStr(dblCurrentPrice - dblTickOrder) ' can go below ZERO
                        End If
                    ElseIf (ScriptDetail.MarketId = General.SELRANEX_CURRENCY_VALUE) AndAlso (ScriptDetail.ExchangeId = General.EX_ZALVITRO_VALUE) Then
                        oText.Text = CStr(dblCurrentPrice - dblTickOrder)
                        bCalculateOption = True
                    Else
                        ' A price equal to one tick stays put unless the contract is forex or a
                        ' spread.
                        If dblCurrentPrice = dblTickOrder AndAlso Not (bIsForexContract OrElse bIsSpreadContract) Then
                        Else
                            If txtScriptID.Text.Length > 6 Then
                                oText.Text = CStr(dblCurrentPrice - dblTickOrder) ' can go below ZERO
                            Else
                                If (dblCurrentPrice - dblTickOrder) > 0 Then 'cannot go below ZERO otherwise exception
                                    oText.Text = CStr(dblCurrentPrice - dblTickOrder)
                                End If
                            End If
                            bCalculateOption = True
                        End If
                    End If

                    ' Non-forex, non-spread results below zero become "0". A CFS price is exempted
                    ' here, but the ZALVITRO check further down still zeroes it if it is not a
                    ' spread.
                    If bIsForexContract = False Then
                        If CDbl(oText.Text.Trim) < 0 Then
                            If (ScriptDetail.MarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE) AndAlso (ScriptDetail.ExchangeId = Constants.General.EX_ZALVITRO_VALUE) AndAlso (txtScriptID.Text.Trim.Substring(txtScriptID.Text.Trim.Length - 3) = "CFS") Then

                            ElseIf bIsSpreadContract = False Then
                                oText.Text = "0"

                            End If
                        End If
                    End If

                ElseIf e.KeyCode = System.Windows.Forms.Keys.Up Then
                    ' tick order
                    oText.Text = CStr(dblCurrentPrice + dblTickOrder)
                    bCalculateOption = True
                End If
            End If

            ' This runs after any key. Non-spread ZALVITRO currency and derivative prices are held at
            ' zero or above, including the unbounded step on the ZALVITRO currency branch.
            If ScriptDetail.ExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                If ScriptDetail.MarketId = Constants.General.SELRANEX_CURRENCY_VALUE OrElse ScriptDetail.MarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE Then
                    If bIsSpreadContract = False AndAlso CDbl(oText.Text.Trim) < 0 Then
                        oText.Text = "0"
                    End If
                End If
            End If
            ' Padding only runs on non-blank text. Currency prices moved by a step get four
            ' decimals; other prices get two after any Up or Down key.
            If (Not String.IsNullOrWhiteSpace(oText.Text)) Then
                ' Examples: "1.25" becomes "1.2500" and "2" becomes "2.0000". The checks run in
                ' order of growing length, so each case pads only once, and five or more decimals
                ' are left as they are.
                If ((CDbl(oText.Text.Trim) <> 0) AndAlso (bCalculateOption <> False) AndAlso (ScriptDetail.MarketId = General.SELRANEX_CURRENCY_VALUE)) Then
                    If oText.Text.IndexOf(".") > 0 Then
                        If oText.Text.Trim.Split("."c)(1).Length = 3 Then
                            oText.Text = oText.Text & "0"
                        End If
                        If oText.Text.Trim.Split("."c)(1).Length = 2 Then
                            oText.Text = oText.Text & "00"
                        End If
                        If oText.Text.Trim.Split("."c)(1).Length = 1 Then
                            oText.Text = oText.Text & "000"
                        End If
                    Else
                        oText.Text = oText.Text & ".0000"
                    End If
                Else
                    ' This also covers currency prices that did not set bCalculateOption, such as
                    ' the CFS branch. "10.2" becomes "10.20", "10." becomes "10.00" and "10"
                    ' becomes "10.00".
                    If CDbl(oText.Text.Trim) <> 0 Then
                        If e.KeyCode = System.Windows.Forms.Keys.Up OrElse e.KeyCode = System.Windows.Forms.Keys.Down Then
                            If oText.Text.IndexOf(".") > 0 Then
                                If oText.Text.Trim.Split("."c)(1).Length = 1 Then
                                    oText.Text = oText.Text & "0"
                                End If
                                If oText.Text.Trim.Split("."c)(1).Length = 0 Then
                                    oText.Text = oText.Text & "00"
                                End If
                            Else
                                oText.Text = oText.Text & ".00"
                            End If
                        End If
                    End If
                End If

            End If


        Catch ex As Exception
            ' The exception is swallowed, so any text already changed before the failure stays in
            ' the box.
            Logger.WriteLog("Fast OrderEntry txtPrice_KeyDown" + ex.Message)
        End Try

    End Sub


#End Region

    ''' <summary>
    ''' A user's side change goes through the BuySell setter, so it recolours the control and
    ''' fetches a new rate.
    ''' </summary>
    Private Sub cbobuysell_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbobuysell.SelectedIndexChanged
        Me.BuySell = cbobuysell.Text

    End Sub

#End Region

#Region "Calculate Asset Value"
    ''' <summary>
    ''' The value is rate times quantity, times the contract Numerator for the currency market. For
    ''' example, rate 80.5, qty 2 and numerator 1000 give 161000. If either text is not numeric, the
    ''' label keeps its old value.
    ''' </summary>
    Private Sub CalculateAssetValue()

        If IsNumeric(txtrate.Text) AndAlso IsNumeric(txtqty.Text) Then

            If Market = General.SELRANEX_CURRENCY Then
                lblAssetValue.Text = CType(txtrate.Text, Double) * CType(txtqty.Text, Double) * CType(Me.ScriptDetail, Utilities.ContractBase).Numerator
            Else 'not forex
                lblAssetValue.Text = CType(txtrate.Text, Double) * CType(txtqty.Text, Double)
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' One handler serves both boxes, so every keystroke and every programmatic set of either value
    ''' refreshes the asset value.
    ''' </summary>
    Private Sub txtrate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtqty.TextChanged, txtrate.TextChanged
        Me.CalculateAssetValue()
    End Sub

End Class
