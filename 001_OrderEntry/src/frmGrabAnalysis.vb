''' <summary>
''' Works out, for a quantity typed by the user, the average price, the furthest price reached and
''' the fillable quantity when walking the five best levels of each side of a depth book, and can
''' send an order at price 0 for that fillable amount. UpdateData stores the newest depth arrays and
''' scrip, and a worker thread marshals CalculateValues onto the UI thread. CalculateValues decides
''' whether the buy and sell buttons show, then runs BuyPriceCalculations over the sell array and
''' SellPriceCalculations over the buy array. Those leave the fillable quantities in mintAvlBuyQty
''' and mintAvlSellQty, which BuySell_Click and sendOrder read together with mintBuySellInd.
''' sendOrder builds the order either as a TCP message or as parallel name and value arrays for the
''' server call. Closing hides the form and cancels the close, so one instance keeps its scrip and
''' book between showings while its results are reset.
''' </summary>
Public Class frmGrabAnalysis

    ''' <summary>
    ''' Buy-side depth levels. The calculations read rows 0 to 4, taking column 0 as quantity and
    ''' column 1 as price, from whatever array UpdateData last stored here.
    ''' </summary>
    Private mArrBuyValues(1, 4) As Double
    ''' <summary>
    ''' Sell-side depth in the same row and column layout. BuyPriceCalculations walks this array,
    ''' because a buy fills against the offers.
    ''' </summary>
    Private mArrSellValues(1, 4) As Double
    ''' <summary>
    ''' Requested quantity, copied from txtQty by CalculateValues and by the Enter key. A value of
    ''' zero keeps both calculations from running.
    ''' </summary>
    Private mintQty As Integer = 0
    ''' <summary>
    ''' Fillable buy quantity from the last BuyPriceCalculations. BuySell_Click refuses to send
    ''' while it is zero, and both order builders use it as the volume.
    ''' </summary>
    Private mintAvlBuyQty As Integer = 0
    ''' <summary>
    ''' Fillable sell quantity, set by SellPriceCalculations and used the same way for sell orders.
    ''' </summary>
    Private mintAvlSellQty As Integer = 0
    ''' <summary>
    ''' Scrip of the current book. Besides the button rules, it picks the decimal places and the
    ''' currency highlighting, and both order builders cast it to Utilities.ContractBase.
    ''' </summary>
    Private mobjScripDtls As Utilities.IScript
    ''' <summary>
    ''' Side of the order being sent: 1 for buy, 2 for sell. BuySell_Click sets it just before
    ''' sendOrder reads it.
    ''' </summary>
    Private mintBuySellInd As Integer = 0
    ''' <summary>
    ''' Worker started by UpdateData, kept so that a newer update or closing the form can stop the
    ''' previous one.
    ''' </summary>
    Private mobjThread As System.Threading.Thread

    'Variables

    Private Const NO_OF_PARAMETERS As Integer = 33

    ''' <summary>
    ''' These header pieces are appended to the TCP message with no separators, so each string's
    ''' length, padding included, fixes where every later header field starts. Keep their widths
    ''' when editing.
    ''' </summary>
    Private mstrMsgCode As String = "          "
    Private mstrTblName As String = "Orders                        "
    Private mstrAddOrdercd As String = "2000      "
    Private mstrDirection As String = "1"
    Private mstrIntToken As String = "0         "
    Private mstrISINNo As String = "                              "
    Private mstrSeries As String = "  "
    Private mstrMsgType As String = " "
    Private mstrToken2 As String = "0         "
    Private mstrMsgOrgTime As String = "0         "
    Private mstrPurpose As String = "P"
    Private mstrFiller As String = "  "

    ''' <summary>
    ''' Positions of the order parameters sent to the server
    ''' </summary>
    ''' <remarks></remarks>
    Enum FNOBuySellParameters
        ''' <summary>
        ''' Member order gives each parameter its array index in both GetNames and GetValues, so the
        ''' names and values stay paired only while both use this enum. Any new member must still
        ''' fit the arrays sized from NO_OF_PARAMETERS.
        ''' </summary>
        Token
        NseToken
        Destination
        Market
        InstrumentType
        Symbol
        ExpiryDate
        StrikePrice
        OptionType
        Volume
        Price
        TriggerPrice
        GoodTillDate
        VolumeRemaining
        BuySellIndicator
        UserId
        LoginId
        BackOfficeId
        GoodTillCancel
        IOC
        ProClientIndicator
        ParticipantCode
        TransactionCode
        OrderId
        OrderNumber
        Source
        RowState
        OrderType
        ClientType
        Settlor
        DisclosedVolume
        UserRemarks
        Name
    End Enum

    ''' <summary>
    '''     For updating datagrids in the form
    ''' </summary>
    ''' <remarks></remarks>
    Private Delegate Sub DataUpdate()

    ''' <summary>
    ''' Runs once, before the form first shows. Because closing only hides the form, later showings
    ''' skip this setup.
    ''' </summary>
    Private Sub frmGrabAnalysis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtQty.Focus()
        ' The window is as wide as its controls (Mono draws them wider than the designer did, but keeps its size limits).
        Me.MaximumSize = New Size(Me.Width - Me.ClientSize.Width + btnSell.Right + 2, Me.MaximumSize.Height)
        Me.Width = Me.MaximumSize.Width
        ' The buy side's quantity header is as high as the headers beside it (Mono draws no text in a label lower than its font).
        lblAvlQty.Height = lblBuyAvgPrc.Height
        ' Attaches the shared numeric KeyPress handler to the quantity box. IsQtyInRange still
        ' checks the text before it is converted.
        AddHandler txtQty.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        ' The buttons start hidden. CalculateValues shows them once a scrip qualifies.
        btnBuy.Visible = False
        btnSell.Visible = False

    End Sub
    ''' <summary>
    '''     Update grid and other data during run time
    ''' </summary>
    ''' <param name="pArrBuyValues"></param>
    ''' <param name="pArrSellValues"></param>
    ''' <remarks></remarks>
    Public Sub UpdateData(ByVal pArrBuyValues(,) As Double, ByVal pArrSellValues(,) As Double, ByVal pobjScripdtls As Utilities.IScript)
        ' Arrays are reference types, so this keeps the caller's arrays themselves, and later
        ' changes the caller makes to them are seen by the next calculation.
        mArrBuyValues = pArrBuyValues
        mArrSellValues = pArrSellValues
        mobjScripDtls = pobjScripdtls
        ' Only one update worker is kept. An earlier one that is still waiting is stopped before
        ' the new one starts.
        If mobjThread IsNot Nothing Then
            mobjThread.Abort()
            mobjThread = Nothing
        End If
        ' Returns to the caller at once. The worker runs CalculateValues on the UI thread.
        mobjThread = New System.Threading.Thread(AddressOf StartUpdateData)
        mobjThread.Start()

    End Sub
    ''' <summary>
    ''' Update date using mobjthread to avoid GUI freezing
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub StartUpdateData()
        Dim lDataUpdate As DataUpdate
        lDataUpdate = AddressOf CalculateValues
        ' BeginInvoke queues CalculateValues on the thread that owns the form, since that method
        ' reads and writes controls. This thread only waits.
        Dim lResult As IAsyncResult = Me.BeginInvoke(lDataUpdate)
        ' Polls every 5 ms until the UI thread has run the calculation. EndInvoke then rethrows,
        ' on this thread, any exception CalculateValues raised.
        While Not lResult.IsCompleted

            System.Threading.Thread.Sleep(5)
        End While
        Me.EndInvoke(lResult)
        lDataUpdate = Nothing

    End Sub
    ''' <summary>
    '''  Calculate avg price,nav price,qty available for both buy and sell
    ''' </summary>
    ''' <remarks></remarks>

    Private Sub CalculateValues()


        ' The button rules run only once a scrip has been given. Without one, the buttons keep
        ' their current visibility.
        If mobjScripDtls IsNot Nothing Then
            ' Buttons show only for ZALVITRO, the exchange of EX_USE or the currency market, and only
            ' when the login has no sub-users. BuySell_Click still sends orders only for the
            ' currency market.
            If Not (mobjScripDtls.ExchangeId = Constants.General.EX_ZALVITRO_VALUE OrElse _
               mobjScripDtls.ExchangeId = gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) OrElse _
               mobjScripDtls.MarketId = Constants.General.SELRANEX_CURRENCY_VALUE) OrElse _
               (gobjUtilityLoginDetails.HasSubUsers AndAlso gobjUtilityLoginDetails.SubUserIds.Length > 0) Then
                btnBuy.Visible = False
                btnSell.Visible = False
                ' Without the buttons the form is 128 high, and the 152 below leaves room for the
                ' button row. MinimumSize pins the width at its current value.
                Me.MinimumSize = New Size(Me.Width, 128)
                Me.Height = 128

            Else
                btnBuy.Visible = True
                btnSell.Visible = True
                Me.MinimumSize = New Size(Me.Width, 152)
                Me.Height = 152
            End If
        End If
        ' Empty or out-of-range text leaves mintQty and the shown results as they were. A valid
        ' zero also skips both walks, so the boxes keep their previous values.
        If txtQty.Text.Trim <> "" Then
            If IsQtyInRange(txtQty.Text) Then
                ' Implicit conversion to Integer. A decimal entry such as "12.6" passes
                ' IsQtyInRange and becomes 13.
                mintQty = txtQty.Text
                If mintQty <> 0 Then
                    ' Both sides are computed against the same mintQty: the buy figures from the
                    ' offers and the sell figures from the bids.
                    BuyPriceCalculations()
                    SellPriceCalculations()
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Calculations are performed to get avgprice and available quantity for selection
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SellPriceCalculations()
        ' Any exception inside the calculation is swallowed and leaves the sell boxes showing
        ' their previous values.
        Try
            Dim dblTotalCash As Double = 0
            Dim intTotalQty As Integer = 0
            Dim dblPrice As Double = 0
            Dim dblAvgPrice As Double
            Dim intIdx As Integer
            Dim intQty As Integer = 0
            Dim dblLimitPrice As Double
            Dim blnmark As Boolean
            Dim intAvlQty As Integer
            intAvlQty = 0
            Dim intQ1 As Integer = 0
            dblLimitPrice = 0
            ' The limit starts at the first level's price, even when that is zero. The test below
            ' moves it only to lower non-zero prices, and only for levels visited before the walk
            ' stops.
            dblLimitPrice = mArrBuyValues(0, 1)
            intQty = 0
            intAvlQty = 0

            blnmark = False


            For intIdx = 0 To 4
                ' The Double quantity converts to Integer here, rounding any fraction.
                intQty = mArrBuyValues(intIdx, 0)
                intTotalQty = intTotalQty + intQty
                dblPrice = mArrBuyValues(intIdx, 1)
                If dblLimitPrice > dblPrice Then
                    If dblPrice <> 0 Then
                        dblLimitPrice = dblPrice
                    End If
                End If

                If intTotalQty < mintQty Then

                    ' intQ1 holds the quantity covered by fully used levels, so the closing level
                    ' contributes only mintQty minus intQ1.
                    intQ1 = intTotalQty
                    dblTotalCash = dblTotalCash + (dblPrice * intQty)
                    intAvlQty = intTotalQty
                    blnmark = True
                Else
                    ' blnmark is False only when the first level already covers the whole request.
                    ' In that case all of mintQty is priced at that level.
                    If blnmark Then
                        dblTotalCash = dblTotalCash + (dblPrice * (mintQty - intQ1))
                    Else
                        ' A negative mintQty also lands here on the first level, since a
                        ' non-negative running total is never below it. The average then equals
                        ' that level's price, and the available quantity shows the negative
                        ' number.
                        dblTotalCash = dblTotalCash + (dblPrice * mintQty)
                    End If
                    intAvlQty = mintQty
                    Exit For

                End If

            Next

            ' The walk exits with intTotalQty above mintQty when a level covers the rest; an
            ' exact match falls to the ElseIf with the same result. When the five levels hold less
            ' than requested, the average and the available quantity cover only what the book
            ' holds.
            If intTotalQty > mintQty Then

                If mintQty <> 0 Then
                    dblAvgPrice = dblTotalCash / mintQty
                Else
                    dblAvgPrice = 0
                End If

            ElseIf intTotalQty <> 0 Then

                ' Reached only with a non-zero total. An all-empty book skips both branches, so
                ' the average stays at the Double default of 0.
                dblAvgPrice = dblTotalCash / intTotalQty
            End If

            ' Markets with MarketId above 1 show four decimals, the rest two. Commas are stripped
            ' afterwards, so a grouped "1,234.50" shows as "1234.50".
            If Not mobjScripDtls Is Nothing AndAlso mobjScripDtls.MarketId > 1 Then

                txtSellAvgPrc.Text = FormatNumber(dblAvgPrice, 4, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(",", "")
                txtSellLimitPrc.Text = FormatNumber(dblLimitPrice, 4, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(",", "")

            Else

                txtSellAvgPrc.Text = FormatNumber(dblAvgPrice, 2, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(",", "")
                txtSellLimitPrc.Text = FormatNumber(dblLimitPrice, 2, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(",", "")

            End If

            ' Implicit Integer to String for display. mintAvlSellQty is the copy the order path
            ' reads.
            txtAvlSellQty.Text = intAvlQty
            mintAvlSellQty = intAvlQty

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Calculations are performed to get avgprice and available quantity for selection
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BuyPriceCalculations()
        ' As on the sell side, any exception is swallowed and leaves the buy boxes unchanged.
        Try
            Dim dblTotalCash As Double = 0
            Dim intTotalQty As Integer = 0
            Dim dblPrice As Double = 0
            Dim dblAvgPrice As Double
            Dim intIdx As Integer
            Dim dblLimitPrice As Double
            Dim blnmark As Boolean
            Dim intQ1 As Integer = 0
            dblLimitPrice = 0
            dblAvgPrice = 0
            Dim intQty As Integer = 0
            Dim intAvlQty As Integer = 0

            dblLimitPrice = mArrSellValues(0, 1)
            intQty = 0
            intAvlQty = 0
            blnmark = False

            For intIdx = 0 To 4
                intQty = mArrSellValues(intIdx, 0)
                intTotalQty = intTotalQty + intQty
                dblPrice = mArrSellValues(intIdx, 1)

                ' There is no non-zero test here, because an empty level priced 0 cannot raise the
                ' maximum above a positive price.
                If dblPrice > dblLimitPrice Then
                    dblLimitPrice = dblPrice
                End If

                If intTotalQty < mintQty Then
                    intQ1 = intTotalQty
                    dblTotalCash = dblTotalCash + (dblPrice * intQty)
                    intAvlQty = intTotalQty
                    blnmark = True

                Else
                    If blnmark Then
                        dblTotalCash = dblTotalCash + (dblPrice * (mintQty - intQ1))
                    Else
                        dblTotalCash = dblTotalCash + (dblPrice * mintQty)
                    End If

                    intAvlQty = mintQty

                    Exit For
                End If

            Next


            ' Same averaging rules as the sell side: divide by mintQty when a level covered the
            ' rest, otherwise by what the book held.
            If intTotalQty > mintQty Then
                If mintQty <> 0 Then
                    dblAvgPrice = dblTotalCash / mintQty
                Else
                    dblAvgPrice = 0
                End If

            ElseIf intTotalQty <> 0 Then
                dblAvgPrice = dblTotalCash / intTotalQty
            End If

            If Not mobjScripDtls Is Nothing AndAlso mobjScripDtls.MarketId > 1 Then

                txtBuyAvgprc.Text = FormatNumber(dblAvgPrice, 4, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(",", "")
                txtBuyLimitPrc.Text = FormatNumber(dblLimitPrice, 4, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(",", "")

            Else
                txtBuyAvgprc.Text = FormatNumber(dblAvgPrice, 2, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(",", "")
                txtBuyLimitPrc.Text = FormatNumber(dblLimitPrice, 2, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(",", "")
            End If
            ' Shown in the box and kept in mintAvlBuyQty for BuySell_Click and the order builders.
            txtBuyAvlQty.Text = intAvlQty
            mintAvlBuyQty = intAvlQty
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Event for accepting qty and showing values
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtQty_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQty.KeyDown
        ' Enter recalculates from the last stored arrays without waiting for UpdateData.
        ' CalculateValues assigns mintQty again itself.
        If e.KeyCode = Keys.Enter AndAlso txtQty.Text.Trim <> "" Then
            If IsQtyInRange(txtQty.Text.Trim) Then mintQty = txtQty.Text.Trim
            CalculateValues()

        End If
        ' Escape closes the form, which the Closing handler turns into hiding. Every other key,
        ' Enter included, goes on to the main MDI form's key handler.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        Else
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If

    End Sub
    ''' <summary>
    ''' Event is for clear up values and releasing all resources
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmGrabAnalysis_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' If ClearValues or stopping the worker throws, the remaining steps are skipped, the close
        ' is not cancelled and the form closes for real.
        Try
            ClearValues()
            If mobjThread IsNot Nothing Then
                mobjThread.Abort()
                mobjThread = Nothing
            End If
            ' Hiding and cancelling keeps this instance alive for reuse. Load does not run again,
            ' and the scrip and depth arrays remain until the next UpdateData.
            Me.Hide()
            e.Cancel = True
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Because txtQty becomes "0", a later CalculateValues computes nothing until a new quantity is
    ''' entered. Both buttons refuse to send until then.
    ''' </summary>
    Private Sub ClearValues()
        mintQty = 0
        txtQty.Text = "0"
        txtAvlSellQty.Text = "0"
        txtBuyAvgprc.Text = "0"
        txtBuyAvlQty.Text = "0"
        txtBuyLimitPrc.Text = "0"
        txtSellAvgPrc.Text = "0"
        txtSellLimitPrc.Text = "0"
        mintAvlBuyQty = 0
        mintAvlSellQty = 0
    End Sub

    ''' <summary>
    ''' Accepts any numeric text, decimals and negatives included, whose value lies within the
    ''' Integer range, so the later conversion to mintQty stays in range. "3000000000" is rejected
    ''' and leaves mintQty unchanged.
    ''' </summary>
    Private Function IsQtyInRange(ByVal pstrQty As String) As Boolean
        Return IsNumeric(pstrQty) AndAlso CDbl(pstrQty) >= Integer.MinValue AndAlso CDbl(pstrQty) <= Integer.MaxValue
    End Function
    ''' <summary>
    ''' Paint event handle if any Fraction Part is withing Quantity Enabling Highlighter
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtAvlSellQty_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles txtBuyLimitPrc.Paint, txtBuyAvgprc.Paint, txtBuyAvlQty.Paint, txtSellLimitPrc.Paint, txtSellAvgPrc.Paint, txtAvlSellQty.Paint
        ' Only currency-market scrips get custom drawing. For other markets the labels keep their
        ' normal rendering.
        If Not mobjScripDtls Is Nothing AndAlso _
           mobjScripDtls.MarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
            ' The six handled controls are converted to Label here, outside the Try, so they must
            ' remain Labels or this handler throws on every paint.
            Dim lclsLabel As Label = sender

            Dim strQty As String = CType(sender, Label).Text

            If strQty <> "" Then
                Dim lsbrushBackColor As System.Drawing.SolidBrush
                Dim lsbrushForeColor As System.Drawing.SolidBrush
                Dim lrectfArea As System.Drawing.RectangleF
                Dim lgrHighLighted As Graphics
                Dim lfontHighlighted As System.Drawing.Font = Nothing
                lsbrushBackColor = New SolidBrush(lclsLabel.BackColor)
                lsbrushForeColor = New SolidBrush(lclsLabel.ForeColor)
                lrectfArea = New RectangleF
                lrectfArea.X = lclsLabel.Location.X
                lrectfArea.Y = lclsLabel.Location.Y
                lrectfArea.Width = lclsLabel.Size.Width
                lrectfArea.Height = lclsLabel.Size.Height

                Try

                    ' Requires a numeric value with a point after its first character and at least
                    ' four characters after that point. Anything shorter keeps the label's own
                    ' text.
                    If IsNumeric(strQty) AndAlso strQty.IndexOf(".") > 0 Then
                        Dim strDecimals As String
                        Dim strOriginal As String
                        Dim strHighlighted As String
                        strDecimals = strQty.Substring(strQty.IndexOf(".") + 1, strQty.Length - strQty.IndexOf(".") - 1)
                        If strDecimals.Trim.Length >= 4 Then
                            ' e.Graphics belongs to the paint event and is not disposed here. Only
                            ' the brushes and the font created in this handler are disposed in
                            ' Finally.
                            lgrHighLighted = e.Graphics
                            Dim sizePrev As SizeF
                            ' The drawing area becomes this paint's clip bounds, replacing the
                            ' rectangle built from the label's location, which is in its parent's
                            ' coordinates.
                            lrectfArea = lgrHighLighted.ClipBounds
                            lgrHighLighted.Clear(lclsLabel.BackColor)
                            ' The larger font is bold and 4 pixels bigger than the label's font.
                            lfontHighlighted = New Font(lclsLabel.Font.FontFamily, lclsLabel.Font.Size + 4, FontStyle.Bold, GraphicsUnit.Pixel)
                            ' Splits off the last gintHighlightedDecInMBPMW characters. With that
                            ' setting at 2, "82.1234" draws as "82.12" in the label font and "34"
                            ' in the larger font.
                            strOriginal = strQty.Substring(0, strQty.Length - gintHighlightedDecInMBPMW).Trim
                            strHighlighted = strQty.Substring(strQty.Length - gintHighlightedDecInMBPMW, gintHighlightedDecInMBPMW).Trim
                            sizePrev = lgrHighLighted.MeasureString(strOriginal, lclsLabel.Font)
                            Dim size As SizeF = lgrHighLighted.MeasureString(strHighlighted, lfontHighlighted)
                            ' sizePrev grows to the combined width of both parts, at the height of
                            ' the larger part.
                            sizePrev.Height = size.Height
                            sizePrev.Width = sizePrev.Width + size.Width

                            ' The highlighted part ends at the right edge. The first part's
                            ' rectangle starts the combined width plus the highlighted width left
                            ' of that edge, moved 5 pixels right and 1 pixel down.
                            Dim lrectfOriginalString As RectangleF = New RectangleF(lrectfArea.X + lrectfArea.Width - size.Width - sizePrev.Width + 5, lrectfArea.Y + 1, sizePrev.Width, lrectfArea.Height)
                            Dim lrectfHighlightedString As RectangleF = New RectangleF(lrectfArea.X + lrectfArea.Width - size.Width, lrectfArea.Y, size.Width, lrectfArea.Height)

                            lgrHighLighted.FillRectangle(lsbrushBackColor, lrectfArea)
                            lgrHighLighted.DrawString(strOriginal, lclsLabel.Font, lsbrushForeColor, lrectfOriginalString)

                            lgrHighLighted.DrawString(strHighlighted, lfontHighlighted, lsbrushForeColor, lrectfHighlightedString)

                        End If
                    End If

                Catch ex As Exception

                Finally
                    ' Brushes and font are disposed whatever happens. Drawing errors are
                    ' swallowed, leaving whatever was drawn so far.
                    If lsbrushBackColor IsNot Nothing Then
                        lsbrushBackColor.Dispose()
                        lsbrushBackColor = Nothing
                    End If
                    If lsbrushForeColor IsNot Nothing Then
                        lsbrushForeColor.Dispose()
                        lsbrushForeColor = Nothing
                    End If
                    If lfontHighlighted IsNot Nothing Then
                        lfontHighlighted.Dispose()
                        lfontHighlighted = Nothing
                    End If

                    lrectfArea = Nothing
                End Try
            End If
        End If
        MyBase.OnPaint(e)
    End Sub
    ''' <summary>
    ''' The form and both buttons share the key rule: Escape hides the form through Closing, and
    ''' other keys go to the main MDI form.
    ''' </summary>
    Private Sub frmGrabAnalysis_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, btnBuy.KeyDown, btnSell.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        Else
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If

    End Sub


#Region "Buy And Sell Form Open"

    Private Sub BuySell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuy.Click, btnSell.Click
        If Not mobjScripDtls Is Nothing AndAlso _
           mobjScripDtls.MarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
            ' The side comes from the button caption compared in upper case with "BUY", so
            ' changing btnBuy's text would turn its clicks into sells.
            If CType(sender, Button).Text.ToUpper() = "BUY" Then

                ' Available quantities come from the last calculation, so a zero from an empty
                ' book or no quantity blocks the order with a warning.
                If mintAvlBuyQty = 0 Then
                    CommonDialog.MyMessage.Show("Unable to send order for Available Qty = 0 ", modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.MyCDIExclamation)
                    Exit Sub
                Else
                    mintBuySellInd = 1
                End If

            Else

                If mintAvlSellQty = 0 Then

                    CommonDialog.MyMessage.Show("Unable to send order for Available Qty = 0 ", modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.MyCDIExclamation)
                    Exit Sub
                Else
                    mintBuySellInd = 2
                End If

            End If
            ' mintBuySellInd is already set when sendOrder reads it through GetValues or
            ' sendOrderOverTcp.
            sendOrder()
        Else
            CommonDialog.MyMessage.Show("Unable to send order", modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.MyCDIInformation)
        End If

    End Sub

    Private Sub sendOrder()
        Try

            ' The buttons are disabled during the send and re-enabled after the Try, so they come
            ' back whether the send succeeds or throws.
            enabledisablebuysell(False)
            Dim lblnTcpSent As Boolean = False
            Dim lstrAddOrder As String = ""
            ' TCP is tried first when ordering over TCP is on and the socket is connected. A False
            ' result, including one from an exception while building the message, falls back to
            ' the server call with the name and value arrays.
            If gblnOrdOverTCP AndAlso Not gobjInteractiveSocket Is Nothing AndAlso _
                gobjInteractiveSocket.ConnectedToServer Then
                lblnTcpSent = sendOrderOverTcp()
            End If
            If Not lblnTcpSent Then
                lstrAddOrder = modMDI.GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, GetNames(), GetValues(), False, Nothing, False, "")
            End If
            ' Shown after either path returns but before the reply is checked, so it appears even
            ' when the server reports an error.
            If gblnShowOrderSent Then
                If mintBuySellInd = 1 Then

                    gfrmMDIMain.OrderSentShowBroadCastMsg("Buy Order Entered.", mintBuySellInd)
                Else

                    gfrmMDIMain.OrderSentShowBroadCastMsg("Sell Order Entered.", mintBuySellInd)
                End If
            End If
            If Not lblnTcpSent Then
                ' A value above zero in field (0,0) marks an error, and field (0,1) holds the text
                ' shown. A non-numeric first field makes CInt throw, which is logged. TCP sends
                ' have no reply checked here.
                Dim lobjReportErr As New RecordSplitter.RecordHelper(lstrAddOrder)
                If CInt(lobjReportErr.getField(0, 0)) > 0 Then

                    CommonDialog.MyMessage.Show(lobjReportErr.getField(0, 1), modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.MyCDIExclamation)
                End If
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in frmGrabAnalysis sendOrder " + ex.Message.ToString)
        End Try


        enabledisablebuysell(True)

    End Sub
    Private Sub enabledisablebuysell(ByVal pblnvalue As Boolean)
        btnBuy.Enabled = pblnvalue
        btnSell.Enabled = pblnvalue
    End Sub
    Private Function GetNames() As String()


        ' Indices 0 to 35, the same size as in GetValues, so name i pairs with value i.
        Dim lstr_Names(NO_OF_PARAMETERS + 2) As String
        lstr_Names(FNOBuySellParameters.Token) = Constants.OrderBean.f_Token
        lstr_Names(FNOBuySellParameters.NseToken) = Constants.OrderBean.f_NseToken
        lstr_Names(FNOBuySellParameters.Destination) = Constants.OrderBean.f_Destination
        lstr_Names(FNOBuySellParameters.Market) = Constants.OrderBean.f_Market
        lstr_Names(FNOBuySellParameters.Symbol) = Constants.OrderBean.f_Symbol
        lstr_Names(FNOBuySellParameters.Name) = Constants.OrderBean.f_Name
        lstr_Names(FNOBuySellParameters.InstrumentType) = Constants.OrderBean.f_InstrumentType

        lstr_Names(FNOBuySellParameters.ExpiryDate) = Constants.OrderBean.f_ExpiryDate
        lstr_Names(FNOBuySellParameters.StrikePrice) = Constants.OrderBean.f_StrikePrice
        lstr_Names(FNOBuySellParameters.OptionType) = Constants.OrderBean.f_OptionType
        lstr_Names(FNOBuySellParameters.Volume) = Constants.OrderBean.f_Volume
        lstr_Names(FNOBuySellParameters.Price) = Constants.OrderBean.f_Price
        lstr_Names(FNOBuySellParameters.TriggerPrice) = Constants.OrderBean.f_TriggerPrice
        lstr_Names(FNOBuySellParameters.VolumeRemaining) = Constants.OrderBean.f_VolumeRemaining

        lstr_Names(FNOBuySellParameters.BuySellIndicator) = Constants.OrderBean.f_BuySellIndicator
        lstr_Names(FNOBuySellParameters.BackOfficeId) = Constants.UserBean.f_BackOfficeId


        lstr_Names(FNOBuySellParameters.DisclosedVolume) = Constants.OrderBean.f_DisclosedVolume
        lstr_Names(FNOBuySellParameters.GoodTillDate) = Constants.OrderBean.f_GoodTillDate

        lstr_Names(FNOBuySellParameters.GoodTillCancel) = Constants.OrderConstants.PARAMORDERGTC
        lstr_Names(FNOBuySellParameters.IOC) = Constants.OrderConstants.PARAMORDERIOC



        lstr_Names(FNOBuySellParameters.ProClientIndicator) = Constants.OrderBean.f_ProClientIndicator

        ' The ParticipantCode slot carries the f_Settlor name, while the Settlor slot stays empty.
        lstr_Names(FNOBuySellParameters.ParticipantCode) = Constants.OrderBean.f_Settlor

        lstr_Names(FNOBuySellParameters.ClientType) = Constants.OrderBean.f_IntuitionalClient
        lstr_Names(FNOBuySellParameters.OrderType) = Constants.OrderBean.f_Field1

        lstr_Names(FNOBuySellParameters.TransactionCode) = ""
        lstr_Names(FNOBuySellParameters.OrderId) = ""
        lstr_Names(FNOBuySellParameters.OrderNumber) = ""
        lstr_Names(FNOBuySellParameters.RowState) = ""
        lstr_Names(FNOBuySellParameters.Source) = ""
        lstr_Names(FNOBuySellParameters.Settlor) = ""
        lstr_Names(FNOBuySellParameters.UserId) = ""
        lstr_Names(FNOBuySellParameters.LoginId) = ""

        Return lstr_Names

    End Function
    Private Function GetValues() As String()

        Dim lstr_Values(NO_OF_PARAMETERS + 2) As String

        ' The cast needs the scrip to be a Utilities.ContractBase. Any other IScript throws here,
        ' sendOrder logs it, and no order is sent.
        With CType(mobjScripDtls, Utilities.ContractBase)

            lstr_Values(FNOBuySellParameters.Token) = .Id
            lstr_Values(FNOBuySellParameters.NseToken) = .Token
            lstr_Values(FNOBuySellParameters.Destination) = .ExchangeId
            lstr_Values(FNOBuySellParameters.Market) = .MarketId

            lstr_Values(FNOBuySellParameters.Symbol) = .Symbol
            lstr_Values(FNOBuySellParameters.Name) = "name"
            lstr_Values(FNOBuySellParameters.InstrumentType) = .InstrumentName

            ' Volume and DisclosedVolume both carry the fillable quantity of the chosen side.
            If mintBuySellInd = 1 Then
                lstr_Values(FNOBuySellParameters.DisclosedVolume) = mintAvlBuyQty
            Else
                lstr_Values(FNOBuySellParameters.DisclosedVolume) = mintAvlSellQty
            End If


            lstr_Values(FNOBuySellParameters.ExpiryDate) = CType(.ExpiryDate, String)
            lstr_Values(FNOBuySellParameters.StrikePrice) = CType(.StrikePrice, String)
            lstr_Values(FNOBuySellParameters.OptionType) = .OptionType

            If mintBuySellInd = 1 Then
                lstr_Values(FNOBuySellParameters.Volume) = mintAvlBuyQty
            Else
                lstr_Values(FNOBuySellParameters.Volume) = mintAvlSellQty
            End If
            lstr_Values(FNOBuySellParameters.VolumeRemaining) = "0"
            ' Price and trigger price go out as 0. Only the quantities come from the calculation.
            lstr_Values(FNOBuySellParameters.Price) = "0"
            lstr_Values(FNOBuySellParameters.TriggerPrice) = "0"
            lstr_Values(FNOBuySellParameters.GoodTillDate) = "1"
            lstr_Values(FNOBuySellParameters.GoodTillCancel) = ""

            lstr_Values(FNOBuySellParameters.BuySellIndicator) = CType(mintBuySellInd, String)

            lstr_Values(FNOBuySellParameters.BackOfficeId) = gobjUtilityLoginDetails.UserBackOfficeId

            lstr_Values(FNOBuySellParameters.IOC) = 0
            ' ProClientIndicator is 1 unless gblnProOrders is set, in which case it is 2.
            If Not gblnProOrders Then
                lstr_Values(FNOBuySellParameters.ProClientIndicator) = 1
            Else
                lstr_Values(FNOBuySellParameters.ProClientIndicator) = 2
            End If

            lstr_Values(FNOBuySellParameters.ClientType) = "CLIENT"
            lstr_Values(FNOBuySellParameters.OrderType) = Constants.General.ORDER_TYPE_PF_CONV_VALUE
            lstr_Values(FNOBuySellParameters.UserRemarks) = ""


            lstr_Values(FNOBuySellParameters.ParticipantCode) = ""
            lstr_Values(FNOBuySellParameters.TransactionCode) = ""
            lstr_Values(FNOBuySellParameters.OrderId) = ""
            lstr_Values(FNOBuySellParameters.OrderNumber) = ""
            lstr_Values(FNOBuySellParameters.Source) = ""
            lstr_Values(FNOBuySellParameters.RowState) = ""
            lstr_Values(FNOBuySellParameters.Settlor) = ""

            lstr_Values(FNOBuySellParameters.UserId) = ""
            lstr_Values(FNOBuySellParameters.LoginId) = ""

        End With

        Return lstr_Values

    End Function

#End Region

    Private Function sendOrderOverTcp() As Boolean
        Try
            Dim strOrderToSend As New System.Text.StringBuilder
            ' Same ContractBase cast as GetValues. An exception here returns False, and sendOrder
            ' uses the server call instead.
            With CType(mobjScripDtls, Utilities.ContractBase)

                ' The header joins the fixed-width fields and the scrip fields, passed through
                ' appendBlankSpaces with the widths given, with no separators between them.
                strOrderToSend.Append(mstrMsgCode)
                strOrderToSend.Append(mstrTblName)
                strOrderToSend.Append(mstrAddOrdercd)
                strOrderToSend.Append(mstrDirection)
                strOrderToSend.Append(mstrIntToken)
                strOrderToSend.Append(mstrISINNo)
                strOrderToSend.Append(appendBlankSpaces(.InstrumentName.Trim, 10))
                strOrderToSend.Append(appendBlankSpaces(.Symbol.Trim, 20))
                strOrderToSend.Append(mstrSeries)
                strOrderToSend.Append(appendBlankSpaces(CType(.ExpiryDate, String), 10))
                strOrderToSend.Append(appendBlankSpaces(CType(.StrikePrice, String), 20))
                strOrderToSend.Append(appendBlankSpaces(.OptionType, 10))
                strOrderToSend.Append(mstrMsgType)
                strOrderToSend.Append(.MarketId)
                strOrderToSend.Append(0)
                strOrderToSend.Append(mstrFiller)
                strOrderToSend.Append(.ExchangeId)
                strOrderToSend.Append(.ExchangeId)
                strOrderToSend.Append(appendBlankSpaces(CType(.Id, String), 10))
                strOrderToSend.Append(mstrToken2)
                strOrderToSend.Append(mstrMsgOrgTime)
                strOrderToSend.Append(mstrPurpose)
                ' From here the body is pipe-separated, so the number and order of the "|"
                ' characters fixes every field's position.
                strOrderToSend.Append("|") ' Account Type
                strOrderToSend.Append("0|")
                strOrderToSend.Append("0|")
                strOrderToSend.Append("|") '' Oldid
                strOrderToSend.Append("2000|")  '' Order type
                strOrderToSend.Append("0|0|0|") ' goodtill rec
                strOrderToSend.Append(gobjUtilityLoginDetails.UserId & "|")
                strOrderToSend.Append("S|")  ' Complete
                strOrderToSend.Append("1|") ' Filler
                strOrderToSend.Append("0|")
                strOrderToSend.Append(Constants.General.ORDER_TYPE_PF_CONV_VALUE & "|")
                ' After the side, the chosen side's fillable quantity appears, then "0|", then the
                ' same quantity again followed by a 0.
                strOrderToSend.Append(mintBuySellInd & "|")
                If mintBuySellInd = 1 Then
                    strOrderToSend.Append(mintAvlBuyQty & "|")
                    strOrderToSend.Append("0|")
                    strOrderToSend.Append(mintAvlBuyQty & "|0|")

                Else
                    strOrderToSend.Append(mintAvlSellQty & "|")
                    strOrderToSend.Append("0|")
                    strOrderToSend.Append(mintAvlSellQty & "|0|")
                End If
                strOrderToSend.Append("0|0|") ' price/trig price
                strOrderToSend.Append("0|") ' Volume remaining on Session 
                strOrderToSend.Append("0|") ' Msg
                strOrderToSend.Append("0|") ' Msg
                strOrderToSend.Append("0|")
                strOrderToSend.Append("0|0|0|") ' Session Expiry '' No of times modified in the day '' normalized price
                strOrderToSend.Append("0|") ' SelranexOrder
                strOrderToSend.Append("0|0|") ' Carry forward Order No. saving for bulkdealorderinfo
                strOrderToSend.Append(gobjUtilityLoginDetails.UserBackOfficeId)
                strOrderToSend.Append("|0|0|")
                strOrderToSend.Append("T|")
                strOrderToSend.Append("0|0|||")
                strOrderToSend.Append("0|")
                strOrderToSend.Append("0|")
                strOrderToSend.Append("1|")
                strOrderToSend.Append("0|30||||0|")
                strOrderToSend.Append(gobjUtilityLoginDetails.UserId & "|")
                strOrderToSend.Append("|") ' futures account holder name
                strOrderToSend.Append("0|0|||0|0|")
                ' Date.Now is converted using the current culture's default date and time format.
                strOrderToSend.Append(gobjUtilityLoginDetails.UserId & "|" & Date.Now & "|||")
                strOrderToSend.Append(Constants.General.ORDER_TYPE_PF_CONV_VALUE & "|")
                strOrderToSend.Append("|||") ' Ordertype,normalizedprice,exchangeorderissueddetails
                strOrderToSend.Append("0|")

                ' The connection is checked again just before sending. If it dropped since
                ' sendOrder's check, False makes sendOrder fall back to the server call.
                If Not gobjInteractiveSocket Is Nothing AndAlso gblnOrdOverTCP AndAlso gobjInteractiveSocket.ConnectedToServer Then
                    gobjInteractiveSocket.send(strOrderToSend.ToString, False)
                    strOrderToSend.Length = 0
                    Return True
                End If

                Return False

            End With
        Catch ex As Exception
            Return False
        End Try

    End Function


End Class
