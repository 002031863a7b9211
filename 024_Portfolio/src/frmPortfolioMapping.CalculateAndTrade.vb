' Handles the portfolio-mapping form's price refresh, portfolio sizing and order-file export. Two
' lists are involved, lstPortfolio1 and lstPortfolio2, and each row's last column holds a
' comma-separated pair of keys. GetTokens registers those keys in the shared mTEMKeyHash table,
' and SetListOfCashAndFuturePrice copies values from that table into the price columns.
' CalculatePortfolio then turns weightage and prices into quantities and lots, and appends a
' "Total" row. The Buy and Sell buttons call setTransaction, which uses getListviewValues to strip
' the Total row, sort the list and write a pair of mirrored order files.
Imports System.Threading
Imports System.Collections.Generic
Imports CommonDialog
Imports System.IO

Partial Public Class frmPortfolioMapping
    Inherits GUI.cmpForm

#Region "Variable Declaration"

#End Region

#Region "Common Functions"

    ''' <summary>
    ''' Recomputes the difference between the two totals whenever either one is edited, relying on
    ''' implicit conversion of the text boxes to numbers.
    ''' </summary>
    Private Sub txtTotal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTotal1.TextChanged, txtTotal2.TextChanged

        ' An empty box is replaced by 0, and that assignment raises TextChanged again, so the
        ' handler re-runs with a numeric value in place.
        If Not txtTotal1.Text.Trim = "" Then
        Else
            txtTotal1.Text = 0
        End If

        If Not txtTotal2.Text.Trim = "" Then
        Else
            txtTotal2.Text = 0
        End If

        ' Worked example: Total1 1000 and Total2 950 give an amount difference of 50 and a
        ' percentage of 50 * 100 / 1000 = 5.
        txtTotalAmtDiff.Text = txtTotal1.Text - txtTotal2.Text
        ' The percentage is relative to Total1 and rounded to two decimals.
        txtDiff.Text = Math.Round(CDbl(txtTotalAmtDiff.Text) * 100 / txtTotal1.Text, 2)
    End Sub

    ''' <summary>
    ''' Each tick replays the fetch-prices button handler as if it were clicked, so the timer
    ''' interval sets how often prices refresh.
    ''' </summary>
    Private Sub tmrFatchPrice_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrFatchPrice.Tick
        Me.btnFatchPrices_Click(Nothing, Nothing)
    End Sub

    Private Sub chkFatch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFatch.CheckedChanged
        Try

            ' Auto-fetch is refused unless at least one of the two portfolio lists already has
            ' rows.
            If (Me.lstPortfolio1.Items.Count <= 0) AndAlso (Me.lstPortfolio2.Items.Count <= 0) Then
                Throw New Exception("Please fetch portfolio detail first.")
            End If


            If chkFatch.Checked Then
                Me.Cursor = Cursors.WaitCursor
                If IsNumeric(Me.txtShort.Text) = False Then
                    Me.txtShort.Focus()
                    Throw New Exception("Please specify Numeric value")
                End If
                ' txtShort is read as seconds and converted to the timer's milliseconds, so 5
                ' gives an interval of 5000.
                Me.tmrFatchPrice.Interval = CInt(Me.txtShort.Text) * 1000
                Me.tmrFatchPrice.Start()
                chkFatch.Text = "&Stop"
            Else
                Me.tmrFatchPrice.Stop()
                chkFatch.Text = "&Start"
            End If

        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.WARNING)
        Finally
            ' Runs on every path, so the wait cursor set above never stays in place after an
            ' error.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Fills the cash, future, buy and sell price columns of each row from mTEMKeyHash. Columns are
    ''' found by header text rather than by position. The list must have at least one row, because
    ''' the column count is taken from the first item.
    ''' </summary>
    Private Function SetListOfCashAndFuturePrice(ByVal pobjEMTKeyPriceHash As Hashtable, ByRef pobjListView As InheritedList.InheritedList) As Boolean

        If pobjListView Is Nothing Then
            Throw New Exception("Please specify InheritedList.InheritedList,given InheritedList.InheritedList is nothing")
        End If
        Dim lngRowCount, lngColCount As Integer
        Dim lngLoop As Integer
        Dim strCashTokens As String()
        Dim intSecurityKeyColIndex As Short = -1
        Dim strCashPrice As String
        Dim strFuturePrice As String
        Dim strFutureTokens As String()
        Dim intCashColIndex As Short = -1
        Dim intFutureColIndex As Short = -1
        Dim intCashBuyColIndex As Short = -1
        Dim intCashSellColIndex As Short = -1
        Dim strColName As String
        Dim lngCol As Integer


        lngRowCount = (pobjListView.Items.Count - 1)
        lngColCount = pobjListView.Items(0).SubItems.Count - 1

        ' Any header that is not found leaves its index at -1.
        intSecurityKeyColIndex = -1
        intCashColIndex = -1
        intFutureColIndex = -1


        For lngCol = 0 To lngColCount
            strColName = pobjListView.Columns(lngCol).Text
            Select Case strColName.Trim().ToUpper
                Case "BUY PRICE"
                    intCashBuyColIndex = CShort(lngCol)
                Case "SELL PRICE"
                    intCashSellColIndex = CShort(lngCol)
                Case "CASH PRICE"
                    intCashColIndex = CShort(lngCol)
                Case "FUTURE PRICE"
                    intFutureColIndex = CShort(lngCol)
                Case "SECURITYKEY"
                    intSecurityKeyColIndex = CShort(lngCol)
            End Select
        Next


        For lngLoop = 0 To lngRowCount
            'Set Vale of Buy,Sell,Cash,Future
            If pobjListView.Items(lngLoop).SubItems.Count >= intSecurityKeyColIndex Then
                ' The SecurityKey cell holds two keys separated by a comma. The first key is
                ' looked up for the cash values and the second for the future values.
                strCashPrice = pobjListView.Items(lngLoop).SubItems.Item(intSecurityKeyColIndex).Text

                Dim arrTokens As String() = strCashPrice.Split(",")
                If arrTokens.Length >= 2 Then
                    ' Each table value is itself a comma-separated string. A key that has no entry
                    ' makes this lookup fail, and it sits outside the per-row Try block.
                    strCashTokens = mTEMKeyHash(arrTokens(0)).Split(",")
                    strFutureTokens = mTEMKeyHash(arrTokens(1)).Split(",")

                    ' A missing token position raises an exception that is swallowed here. The
                    ' rest of the row then stays as it was, while any cells already written above
                    ' keep their new values.
                    Try
                        strCashPrice = strCashTokens(0)
                        pobjListView.Items(lngLoop).SubItems(intCashColIndex).Text = strCashPrice

                        strCashPrice = strCashTokens(1)
                        Dim strBestBuy As String = strCashTokens(2)

                        strFuturePrice = strFutureTokens(0)
                        pobjListView.Items(lngLoop).SubItems(intFutureColIndex).Text = strFuturePrice
                        Dim strBestBuyFut As String = strFutureTokens(1)
                        Dim strBestSellFut As String = strFutureTokens(2)

                        ' The Buy Price and Sell Price columns receive positions 1 and 2 of the
                        ' future token string; the cash string's positions 1 and 2 are read but
                        ' not written.
                        pobjListView.Items(lngLoop).SubItems(intCashBuyColIndex).Text = strBestBuyFut

                        pobjListView.Items(lngLoop).SubItems(intCashSellColIndex).Text = strBestSellFut

                        pobjListView.Items(lngLoop).SubItems(intCashBuyColIndex).Text = strBestBuyFut
                        pobjListView.Items(lngLoop).SubItems(intCashSellColIndex).Text = strBestSellFut
                    Catch
                    End Try
                End If
            End If
        Next

        ' Colours the cash-price column and highlights the future-price column in dark red.
        pobjListView.setColColor(0, intCashColIndex, Color.FromArgb(128, 0, 0))
        pobjListView.setColColorHL(0, intFutureColIndex, Color.FromArgb(128, 0, 0))

        Return True
    End Function

    ''' <summary>
    ''' Sizes each row, writes the calculated columns back, appends a Total row and returns the
    ''' grand actual amount rounded to two decimals. Passing pdblNifty selects index-quantity mode;
    ''' leaving it at -1 selects the fixed-amount mode driven by txtAmount.
    ''' </summary>
    Private Function CalculatePortfolio(ByRef pobjListView As InheritedList.InheritedList, Optional ByVal pdblNifty As Double = -1) As Double
        Dim lngTotalRow, lngTotalCol, lngLoop, lngColLoop As Integer
        Dim objLVsti As ListViewItem.ListViewSubItem
        Dim strColumnName As String
        Dim dblGrnTotal As Double
        Dim dblCalculatedAmount As Double, dblActualAmount As Double, dblActualQty As Double, dblLoopLot As Double
        Dim dblBestBuyCalQty As Double
        Dim dblBestSellCalQty As Double
        Dim dblTotalBestBuyCalQty As Double
        Dim dblTotalBestSellCalQty As Double
        Dim dblBuyPrice As Double, dblBuyAmount As Double, dblBestBuyQty As Double
        Dim dblSellPrice As Double, dblSellAmount As Double, dblBestSellQty As Double
        Dim dblCashPrice As Double
        Dim dblLotSize As Double, dblFuturePrice As Double
        Dim dblWeightage As Double
        Dim dblTotalCalculatedAmount, dblTotalCalculatedQuantity, dblTotalLoopLot, dblTotalLotSize As Double, dblTotalCashPrice As Double, dblTotalWeightage As Double, dblTotalFuturePrice As Double
        Dim intTotalActualLots As Integer
        Dim intAmount As Integer
        Dim intActualLots As Integer


        lngTotalRow = (pobjListView.Items.Count - 1)
        lngTotalCol = (pobjListView.Items(0).SubItems.Count - 1)

        ' Row values are gathered by header name. The variables are not reset between rows, so a
        ' column missing from a row keeps the previous row's value.
        For lngLoop = 0 To lngTotalRow
            For lngColLoop = 0 To lngTotalCol
                strColumnName = pobjListView.Columns(lngColLoop).Text
                objLVsti = pobjListView.Items(lngLoop).SubItems(lngColLoop)

                Select Case strColumnName.Trim().ToUpper
                    Case "WEIGHTAGE"
                        dblWeightage = CDbl(objLVsti.Text)
                        dblTotalWeightage = dblTotalWeightage + dblWeightage

                    Case "CASH PRICE"
                        dblCashPrice = CDbl(objLVsti.Text)
                        dblTotalCashPrice = dblTotalCashPrice + dblCashPrice

                    Case "FUTURE PRICE"
                        dblFuturePrice = CDbl(objLVsti.Text)
                        dblTotalFuturePrice = dblTotalFuturePrice + dblFuturePrice

                    Case "BUY PRICE"
                        dblBuyPrice = CDbl(objLVsti.Text)
                        dblBestBuyQty = dblBuyPrice
                    Case "SELL PRICE"
                        dblSellPrice = CDbl(objLVsti.Text)
                        dblBestSellQty = dblSellPrice

                    Case "LOT SIZE"
                        dblLotSize = CDbl(objLVsti.Text)
                        dblTotalLotSize = dblTotalLotSize + dblLotSize

                    Case "ACTUAL LOTS"
                        intActualLots = CInt(objLVsti.Text)

                End Select
            Next


            ' The first row lacking a positive future price, cash price or weightage aborts the
            ' whole calculation. Rows processed before it keep their rewritten cells, and no Total
            ' row is added.
            If (dblFuturePrice <= 0 Or dblCashPrice <= 0 Or dblWeightage <= 0) Then
                Throw New Exception("Calculation will not done becouse of mendetorly Field dose not have data" & vbCrLf & "Such as Future Price,Cash Price,Weightage etc..")
            End If

            If (pdblNifty <> -1) Then
                ' Index mode example: Nifty 5000, weightage 2, quantity 1 and cash price 500 give
                ' 5000 * 2 * 1 / 500 = 20 units. At a future price of 510 that is a calculated
                ' amount of 10200.
                dblActualQty = pdblNifty * dblWeightage * CInt(txtQuantity.Text) / dblCashPrice
                dblCalculatedAmount = dblActualQty * dblFuturePrice
                dblBestBuyCalQty = dblActualQty * dblBuyPrice
                dblBestSellCalQty = dblActualQty * dblSellPrice
            Else
                ' Amount mode example: amount 100000 at weightage 2 gives 2000. At a future price
                ' of 500 that is 4 units. The best buy and sell figures here equal the calculated
                ' amount.
                intAmount = CInt(txtAmount.Text)
                dblCalculatedAmount = intAmount * (dblWeightage / 100)
                dblActualQty = dblCalculatedAmount / dblFuturePrice
                dblBestBuyCalQty = intAmount * (dblWeightage / 100)
                dblBuyAmount = dblBestBuyCalQty / dblBuyPrice
                dblBestSellCalQty = intAmount * (dblWeightage / 100)
                dblSellAmount = dblBestSellCalQty / dblSellPrice

            End If


            ' Calculated lots are fractional. For example, 4 units with a lot size of 50 give
            ' 0.08.
            dblLoopLot = dblActualQty / dblLotSize

            ' When no actual-lot count is entered, the fractional lots are rounded. Math.Round's
            ' default rounds halves to even, so 2.5 becomes 2. A result of 0 is raised to 1 so
            ' that every row trades at least one lot.
            If (intActualLots <= 0) Then
                intActualLots = CInt(Math.Round(dblLoopLot, 0))

                If (intActualLots = 0) Then
                    intActualLots = 1
                End If

            Else
                intActualLots = CInt(Math.Round(intActualLots, 0))
            End If

            ' Actual amount is whole lots at the future price. For example, 1 lot * 50 * 500 =
            ' 25000.
            dblActualAmount = intActualLots * dblLotSize * dblFuturePrice

            ' A second pass over the same row's columns writes the computed figures in the fixed
            ' display formats.
            For lngColLoop = 0 To lngTotalCol
                strColumnName = pobjListView.Columns(lngColLoop).Text
                objLVsti = pobjListView.Items(lngLoop).SubItems(lngColLoop)

                Select Case strColumnName.Trim().ToUpper
                    Case "CALCULATED AMOUNT"
                        objLVsti.Text = Format(dblCalculatedAmount, ".00")
                    Case "CALCULATED QUANTITY"
                        objLVsti.Text = Format(dblActualQty, ".00")
                    Case "CALCULATED LOTS"
                        objLVsti.Text = Format(dblLoopLot, "0.00")
                    Case "ACTUAL LOTS"
                        objLVsti.Text = Format(intActualLots, ".00")
                    Case "ACTUAL AMOUNT"
                        objLVsti.Text = Format(dblActualAmount, ".00")
                End Select

            Next

            ' Running sums that feed the summary labels and the Total row.
            dblGrnTotal = dblGrnTotal + dblActualAmount
            dblTotalCalculatedAmount = dblTotalCalculatedAmount + dblCalculatedAmount
            dblTotalCalculatedQuantity = dblTotalCalculatedQuantity + dblActualQty
            dblTotalLoopLot = dblTotalLoopLot + dblLoopLot
            intTotalActualLots = intTotalActualLots + intActualLots
            dblTotalBestBuyCalQty = dblTotalBestBuyCalQty + dblBestBuyCalQty
            dblTotalBestSellCalQty = dblTotalBestSellCalQty + dblBestSellCalQty
        Next

        ' Each summary label divides its total by quantity * 100. For example, 2000000 with
        ' quantity 1 shows 20000.
        lblCalQtyVal.Text = Math.Round(dblTotalCalculatedAmount / (CInt(txtQuantity.Text) * 100), 2).ToString
        lblBestBuyCalQtyVal.Text = Math.Round(dblTotalBestBuyCalQty / (CInt(txtQuantity.Text) * 100), 2).ToString
        lblBestSellCalQtyVal.Text = Math.Round(dblTotalBestSellCalQty / (CInt(txtQuantity.Text) * 100), 2).ToString

        '' Row of Total between data
        pobjListView.Items.Add("Total")
        ' The Total row was just appended, so it is the last item. Its cells are added in column
        ' order.
        lngTotalRow = pobjListView.Items.Count - 1
        For lngColLoop = 0 To lngTotalCol
            strColumnName = pobjListView.Columns(lngColLoop).Text

            ' Symbol, Buy Price and Sell Price add no cell at all, while any other unmatched
            ' header adds an empty one.
            Select Case strColumnName.Trim().ToUpper
                Case "WEIGHTAGE"
                    pobjListView.Items(lngTotalRow).SubItems.Add(Format(dblTotalWeightage, ".00"))
                Case "CASH PRICE"
                    pobjListView.Items(lngTotalRow).SubItems.Add(Format(dblTotalCashPrice, ".00"))
                Case "FUTURE PRICE"
                    pobjListView.Items(lngTotalRow).SubItems.Add(Format(dblTotalFuturePrice, ".00"))
                Case "LOT SIZE"
                    pobjListView.Items(lngTotalRow).SubItems.Add(dblTotalLotSize.ToString)
                Case "CALCULATED AMOUNT"
                    pobjListView.Items(lngTotalRow).SubItems.Add(Format(dblTotalCalculatedAmount, ".00"))
                Case "CALCULATED QUANTITY"
                    pobjListView.Items(lngTotalRow).SubItems.Add(Format(dblTotalCalculatedQuantity, ".00"))
                Case "CALCULATED LOTS"
                    pobjListView.Items(lngTotalRow).SubItems.Add(Format(dblTotalLoopLot, "0.00"))
                Case "ACTUAL LOTS"
                    pobjListView.Items(lngTotalRow).SubItems.Add(Format(intTotalActualLots, "0.00"))
                Case "ACTUAL AMOUNT"
                    pobjListView.Items(lngTotalRow).SubItems.Add(Format(dblGrnTotal, ".00"))
                Case "SYMBOL"
                    'Nothing To Do
                Case "BUY PRICE"
                    'Nothing To Do
                Case "SELL PRICE"
                    'Nothing To Do
                Case Else
                    pobjListView.Items(lngTotalRow).SubItems.Add("")
            End Select

        Next

        Trace.WriteLine(CDbl(Format(dblGrnTotal, ".00")).ToString)

        ' Formatting with ".00" and parsing back rounds the return value to two decimals.
        Return CDbl(Format(dblGrnTotal, ".00"))
    End Function

    ''' <summary>
    ''' Returns True only when the list has rows, a row is selected, and the first selected row is
    ''' not the Total row. The match on "Total" ignores case. Each failing case shows its own
    ''' message, except an empty list, which returns False silently.
    ''' </summary>
    Private Function CheckSelectedRowIsTotalRow(ByRef pobjListView As InheritedList.InheritedList) As Boolean
        If pobjListView.Items.Count = 0 Then
            Return False
        End If
        If pobjListView.Items.Count > 0 AndAlso pobjListView.SelectedItems.Count = 0 Then
            MyMessage.Show("Please Select a Record", "", Me.Text, CustomDialogIcons.INFORMATION)
            Return False
        ElseIf pobjListView.SelectedItems(0).Text.ToUpper = "Total".ToUpper Then
            MyMessage.Show("You can not change value of Total row", "", Me.Text, CustomDialogIcons.WARNING)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Deletes rows whose text is exactly "Total", matching case, unlike the case-insensitive check
    ''' above.
    ''' </summary>
    Public Sub RemoveTotal(ByRef pobjListView As InheritedList.InheritedList)
        Dim objItem As ListViewItem
        For Each objItem In pobjListView.Items
            If objItem.Text = "Total" Then
                objItem.Remove()
            End If
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Adds every key from each row's last column to mTEMKeyHash with an empty value, skipping keys
    ''' that are already present. Each counted row's last column must hold at least two
    ''' comma-separated parts.
    ''' </summary>
    Private Sub GetTokens(ByRef pobjListView As InheritedList.InheritedList)
        If pobjListView Is Nothing Then
            Throw New Exception("Please specify InheritedList.InheritedList,given InheritedList.InheritedList is nothing")
        End If
        Dim lngRowCount, lngColCount As Integer
        Dim lngLoop As Integer
        Dim strToken As String()

        lngRowCount = (pobjListView.Items.Count - 1)
        lngColCount = pobjListView.Items(0).SubItems.Count - 1
        ReDim strToken((mTEMKeyHash.Count - 1))

        ' A trailing row whose last cell is blank, such as an appended Total row, is excluded from
        ' the scan.
        If (pobjListView.Items(lngRowCount).SubItems.Count >= lngColCount AndAlso pobjListView.Items(lngRowCount).SubItems(lngColCount).Text.ToString.Trim = "") Then
            lngRowCount = lngRowCount - 1
        End If

        ' A trailing row with fewer cells than the first row is also excluded, since its last
        ' column cannot be read.
        If pobjListView.Items(lngRowCount).SubItems.Count < lngColCount Then
            lngRowCount = lngRowCount - 1
        End If

        For lngLoop = 0 To lngRowCount
            strToken = pobjListView.Items(lngLoop).SubItems(lngColCount).Text.Split(",")

            ' For a cell such as "A,B", both A and B are registered, so both keys of the pair can
            ' be looked up later.
            If mTEMKeyHash.ContainsKey(strToken(0)) = False Then
                mTEMKeyHash.Add(strToken(0), "")
            End If
            If mTEMKeyHash.ContainsKey(strToken(1)) = False Then
                mTEMKeyHash.Add(strToken(1), "")
            End If

        Next


    End Sub

    ''' <summary>
    ''' Buy falls back to code 3, and sell to code 2, when the choice is neither LTP nor SELRANEX.
    ''' </summary>
    Private Sub btnBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuy.Click
        ' Price codes are read by getListviewValues: 0 sends price 0, 1 reads column 2, 2 reads
        ' column 19 and 3 reads column 20.
        If cboChoice.Text = "LTP" Then
            setTransaction(True, 1) '1 for Ltp
        ElseIf cboChoice.Text = "SELRANEX" Then
            setTransaction(True, 0)
        Else
            setTransaction(True, 3)
        End If
    End Sub

    Private Sub btnSell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSell.Click
        If cboChoice.Text = "LTP" Then
            setTransaction(False, 1) 'Ltp 
        ElseIf cboChoice.Text = "SELRANEX" Then
            setTransaction(False, 0) 'SELRANEX 
        Else
            setTransaction(False, 2) 'Best
        End If
    End Sub

    ''' <summary>
    ''' Builds order lines for both portfolios and writes them to one file. It then writes a second
    ''' file holding the same lines with the buy/sell flag reversed. Both files go to the
    ''' application base folder.
    ''' </summary>
    Public Sub setTransaction(ByVal pblnIsBuy As Boolean, ByVal pEnumPrice As Short)
        Dim objTextWriter As StreamWriter = Nothing
        Try
            Dim strFileName, strSaveFilePath, strSideFileName, strDateSeperator, strTransactions, strOtherSideTrans As String
            Dim strArrTemp() As String
            Dim strArrTransactions() As String
            Dim i As Short
            Dim strFirstSideTrans, strSecondSideTrans As String
            Cursor = Cursors.WaitCursor
            If pblnIsBuy = True Then
                ' On buy, portfolio 1 goes on side "1" priced with pEnumPrice and portfolio 2 on
                ' side "2" with code 0. On sell the sides swap and only portfolio 2 uses
                ' pEnumPrice.
                strFirstSideTrans = getListviewValues(Me.lstPortfolio1, "1", pEnumPrice, Me.txtClientCode.Text)
                strSecondSideTrans = getListviewValues(Me.lstPortfolio2, "2", 0, Me.txtClientCode.Text)
                strSideFileName = "BuyOrders"
                strOtherSideTrans = "SellOrders"
            Else
                ' On sell, portfolio 1 is flagged "2" with price code 0, and portfolio 2 is
                ' flagged "1" with the chosen code.
                strFirstSideTrans = getListviewValues(Me.lstPortfolio1, "2", 0, Me.txtClientCode.Text)
                strSecondSideTrans = getListviewValues(Me.lstPortfolio2, "1", pEnumPrice, Me.txtClientCode.Text)
                strSideFileName = "SellOrders"
                strOtherSideTrans = "BuyOrders"
            End If

            strSaveFilePath = System.AppDomain.CurrentDomain.SetupInformation.ApplicationBase
            ' The file-name stamp comes from splitting the long date and short time on spaces. It
            ' takes the third piece, then the second, then the fourth with its first four
            ' characters dropped, and finally strips commas and colons. The result therefore
            ' depends on the current culture's date format.
            strDateSeperator = Date.Now.ToLongDateString & "," & Date.Now.ToShortTimeString
            strArrTemp = strDateSeperator.Split(" ")
            strFileName = strArrTemp(2) & strArrTemp(1) & strArrTemp(3).Remove(0, 4)
            strFileName = strFileName.Replace(",", "").Replace(":", "")
            strTransactions = strFirstSideTrans & vbCrLf & strSecondSideTrans
            ' The first file is named BuyOrders or SellOrders, depending on the button, followed
            ' by the stamp.
            objTextWriter = New StreamWriter(strSaveFilePath & strSideFileName & strFileName & ".txt")
            objTextWriter.WriteLine(strTransactions)
            objTextWriter.Close()
            '-----

            '''Second Side Transactions From First Side.
            strArrTransactions = strTransactions.Split(vbCrLf)
            strTransactions = ""
            ' Trim removes line-break characters left around each piece after the split.
            For i = 0 To strArrTransactions.Length - 1
                strArrTemp = strArrTransactions(i).Trim.Split(",")
                ' Lines with fewer than three fields, such as blank ones, are dropped from the
                ' mirror file.
                If strArrTemp.GetUpperBound(0) > 1 Then
                    ' Field 5 is the buy/sell flag placed by getListviewValues, and it is swapped
                    ' here between "1" and "2".
                    If strArrTemp(5) = "1" Then
                        strArrTemp(5) = "2"
                    ElseIf strArrTemp(5) = "2" Then
                        strArrTemp(5) = "1"
                    End If
                    strTransactions = strTransactions & String.Join(",", strArrTemp)
                    strTransactions = strTransactions & vbCrLf
                End If
            Next i
            ' The mirror file takes the opposite side's name with the same stamp.
            objTextWriter = New StreamWriter(strSaveFilePath & strOtherSideTrans & strFileName & ".txt")
            objTextWriter.WriteLine(strTransactions)
            objTextWriter.Close()
            '-----

        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.WARNING)
        Finally
            Me.Cursor = Cursors.Default
            ' Closes whichever writer is still referenced, in case an exception came before its
            ' normal Close.
            If objTextWriter IsNot Nothing Then
                objTextWriter.Close()
            End If
            objTextWriter = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Returns one order line per row, in a fixed comma-separated layout, joined by CRLF with no
    ''' trailing separator. Cells are read by fixed column position, so the list must keep that
    ''' column layout.
    ''' </summary>
    Public Function getListviewValues(ByRef pListView As InheritedList.InheritedList, ByVal pstrBuySell As String, ByVal penumPrice As Short, ByVal pstrClientCode As String) As String
        Dim lngRowId As Integer

        Dim lobjSortClass As InheritedList.InheritedList.SortClass
        Dim strInstrumentIdentifier, strSymbol, strOption, strQty, strPrice, strBranchId As String

        Dim strLineSeparator As Object

        Dim strOptionValue As String

        strInstrumentIdentifier = "FUTIDX"
        strSymbol = "NIFTY"
        strOption = ""
        strPrice = "0"
        strQty = "100"
        strBranchId = "07701"
        lobjSortClass = New InheritedList.InheritedList.SortClass()

        Dim strTransaction As String = ""
        Dim lngAccountNo As Short
        Dim strDisclosedVolume, strTakePrice, strGivePrice As String
        lngAccountNo = 1

        ' Account number is 2 when a client code is given, and 1 otherwise.
        If pstrClientCode.Trim <> "" Then
            lngAccountNo = 2
        End If

        strLineSeparator = ""
        ' The Total row is removed, and the visible list is re-sorted descending by column 3 as a
        ' number. Orders are therefore emitted in that order, and the change is visible in the
        ' list.
        RemoveTotal(pListView)
        lobjSortClass.column = 3
        lobjSortClass.Numeric = True
        pListView.ListViewItemSorter = lobjSortClass
        pListView.Sorting = SortOrder.Descending
        pListView.Sort()

        For lngRowId = 0 To pListView.Items.Count - 1
            strSymbol = pListView.Items.Item(lngRowId).SubItems(0).Text
            strInstrumentIdentifier = pListView.Items.Item(lngRowId).SubItems(14).Text
            strOptionValue = pListView.Items.Item(lngRowId).SubItems(21).Text

            strTakePrice = pListView.Items.Item(lngRowId).SubItems(16).Text
            strGivePrice = pListView.Items.Item(lngRowId).SubItems(17).Text

            ' With any code other than 0 to 3, the previous row's price, or the initial "0", is
            ' reused.
            If penumPrice = 0 Then
                strPrice = "0"
            ElseIf penumPrice = 1 Then
                strPrice = pListView.Items.Item(lngRowId).SubItems(2).Text
            ElseIf penumPrice = 3 Then
                strPrice = pListView.Items(lngRowId).SubItems(20).Text
            ElseIf penumPrice = 2 Then
                strPrice = pListView.Items(lngRowId).SubItems(19).Text
            End If
            ' Quantity is the product of columns 6 and 8. For example, 3 and 50 give 150.
            strQty = CInt(pListView.Items.Item(lngRowId).SubItems(6).Text) * CInt(pListView.Items.Item(lngRowId).SubItems(8).Text)
            strDisclosedVolume = pListView.Items.Item(lngRowId).SubItems(18).Text

            ' The five leading constant fields put the side flag at field index 5, which is the
            ' position setTransaction swaps for the mirror file.
            strTransaction = strTransaction & strLineSeparator & "1,O,U,1,0," & pstrBuySell & ","
            strTransaction = strTransaction & strInstrumentIdentifier & ","
            strTransaction = strTransaction & strSymbol & ","
            strTransaction = strTransaction & strOptionValue & ", "
            strTransaction = strTransaction & strTakePrice & " ,"
            strTransaction = strTransaction & strGivePrice & ",1,,,,"
            strTransaction = strTransaction & strPrice & ",,"
            strTransaction = strTransaction & strQty & ",,"
            strTransaction = strTransaction & strDisclosedVolume & ","
            strTransaction = strTransaction & lngAccountNo & ","
            strTransaction = strTransaction & pstrClientCode & ",,"


            ' The separator is empty for the first line and CRLF afterwards, so lines are joined
            ' without a leading or trailing break.
            strLineSeparator = vbCrLf

        Next

        getListviewValues = strTransaction

    End Function

End Class
