' Runs a form that compares two portfolios. Loading fills both combo boxes with the same list of
' portfolios. Fetching details loads each chosen portfolio into its list view, and fetching prices
' looks prices up by token and writes them back into the rows. Calculating fills amounts and
' totals either from a quantity or from an amount. The token-to-price table mTEMKeyHash is cleared
' by a successful detail fetch and rebuilt by the next price fetch, and the ReadOnly flags that
' the detail fetch sets on txtQuantity and txtAmount tell btnCalculate_Click which mode to use.
Imports GetDataForStocks

Partial Public Class frmPortfolioMapping
    Inherits GUI.cmpForm

    Private Sub frmPortfolioMapping_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Only the selectors show until a detail fetch succeeds; that fetch shows the three
            ' panels and grows the form from 120 to 456.
            pnlPortfolio1.Visible = False
            pnlPortfolio2.Visible = False
            pnlCalculatedPrice.Visible = False
            Me.Height = 120

            Dim lstField As New ArrayList
            Dim lstValue As New ArrayList

            ' The field and value lists pair by index, so this asks ListShared for portfolios
            ' whose checkWeightage is 1 and puts them in cboPortfolios1.
            lstField.Add("checkWeightage")
            lstValue.Add(1)

            ArbitragePortfolio.ListShared(cboPortfolios1, lstField, lstValue)


            ' The array is sized Count - 1, so an empty first combo gives a zero-length array and
            ' an empty second combo rather than an error. Both combos end up holding the same
            ' portfolio objects.
            Dim lstTemp(cboPortfolios1.Items.Count - 1) As ArbitragePortfolio
            cboPortfolios1.Items.CopyTo(lstTemp, 0)

            Me.cboPortfolios2.Items.Clear()
            Me.cboPortfolios2.DisplayMember = "Name"
            Me.cboPortfolios2.Items.AddRange(lstTemp)
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CommonDialog.CustomDialogIcons.Error_Renamed)
        Finally
            Me.Cursor = Cursors.Default
            ' This is in Finally, so focus returns to the first selector even when loading failed.
            cboPortfolios1.Focus()
        End Try
    End Sub
    Private Sub btnFatchPrices_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFatchPrices.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            ' Prices can only be fetched after at least one list view holds rows from a detail
            ' fetch.
            If lstPortfolio1.Items.Count <= 0 AndAlso lstPortfolio2.Items.Count <= 0 Then
                Throw New Exception("Please fetch portfolio detail first.")
            End If

            ' Tokens are gathered only while the table is empty. Repeated price fetches reuse the
            ' same keys until a new detail fetch clears the table.
            If mTEMKeyHash.Count <= 0 Then
                GetTokens(lstPortfolio1)
                GetTokens(lstPortfolio2)
            End If

            Dim arrKeys(mTEMKeyHash.Count - 1) As String
            Dim tokenInst As String
            mTEMKeyHash.Keys.CopyTo(arrKeys, 0)

            ' The keys go to the price query as one comma-separated string; keys A and B become
            ' "A,B".
            tokenInst = String.Join(",", arrKeys)

            Dim lobjPriceRecords As RecordSplitter.RecordHelper
            lobjPriceRecords = ArbitrageTransaction.GetListOfCashAndFuturePrice(tokenInst)

            ' The loop starts at record 1, so record 0 of the result is never read. In each later
            ' record, field 0 is the key and field 1 is the price stored under it.
            For cnt As Short = 1 To lobjPriceRecords.numberOfRecords - 1
                mTEMKeyHash.Item(lobjPriceRecords.getField(cnt, 0)) = lobjPriceRecords.getField(cnt, 1)
            Next

            ' The refreshed prices are then written into the rows of both lists.
            SetListOfCashAndFuturePrice(mTEMKeyHash, lstPortfolio1)
            SetListOfCashAndFuturePrice(mTEMKeyHash, lstPortfolio2)

            ' When a quantity is already entered, the calculation reruns so the totals follow the
            ' new prices.
            If txtQuantity.Text.Trim <> "" Then
                btnCalculate_Click(Nothing, Nothing)
            End If
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CommonDialog.CustomDialogIcons.Error_Renamed)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub btnFetchPortfolioDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFetchPortfolioDetails.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim flgIsNifty As Boolean = True


            ' The old quantity and amount are cleared so results from an earlier pair of
            ' portfolios are not reused.
            txtQuantity.Clear()
            txtAmount.Clear()

            Dim obj As ArbitragePortfolio
            Dim strPortfolioID_ARR(1) As String
            Dim rec As RecordSplitter.RecordHelper

            obj = cboPortfolios1.SelectedItem
            If obj Is Nothing Then
                Me.cboPortfolios1.Focus()
                Throw New Exception("Please select 1st Portfolio1")
            End If
            strPortfolioID_ARR(0) = obj.ID.ToString

            obj = cboPortfolios2.SelectedItem
            If obj Is Nothing Then
                Me.cboPortfolios2.Focus()
                Throw New Exception("Please select 2ed Portfolio")
            End If
            strPortfolioID_ARR(1) = obj.ID.ToString

            ' IDs are compared as strings, so the same portfolio picked twice is rejected before
            ' anything is loaded.
            If strPortfolioID_ARR(0) = strPortfolioID_ARR(1) Then
                Throw New Exception("Please select Diffrent Portfolio.")
            End If


            rec = ArbitrageTransaction.List(strPortfolioID_ARR(0))
            lstPortfolio1.SetMessage(rec)
            ' Row 5, field 11 is read as a number. A value of 2 sets the flag.
            If CDbl(rec.getField(5, 11)) = 2 Then
                flgIsNifty = True
            End If

            rec = ArbitrageTransaction.List(strPortfolioID_ARR(1))
            lstPortfolio2.SetMessage(rec)
            ' When the second portfolio's row 5, field 11 is 2, its field 2 goes into txtQuantity
            ' and the fetch stops. The panels stay hidden and mTEMKeyHash is not cleared.
            If CDbl(rec.getField(5, 11)) = 2 Then
                flgIsNifty = True
                txtQuantity.Text = rec.getField(5, 2)
                Throw New Exception("You can not select 2Ed Portfolio as Nifty.")
            End If

            ' Quantity mode (quantity editable, amount read-only) is used when either list has
            ' exactly one row. Otherwise amount mode makes only the amount editable.
            ' btnCalculate_Click chooses its branch from these flags.
            If lstPortfolio1.Items.Count = 1 Or lstPortfolio2.Items.Count = 1 Then
                If flgIsNifty Then
                    txtQuantity.ReadOnly = False
                    txtAmount.ReadOnly = True
                    txtQuantity.Focus()
                End If
            Else
                txtQuantity.ReadOnly = True
                txtAmount.ReadOnly = False
            End If

            If lstPortfolio1.Items.Count > 0 Then lstPortfolio1.Items(0).Focused = True
            If lstPortfolio2.Items.Count > 0 Then lstPortfolio2.Items(0).Focused = True

            pnlPortfolio1.Visible = True
            pnlPortfolio2.Visible = True
            pnlCalculatedPrice.Visible = True
            Me.Height = 456

            ' Clearing the token table here makes the next price fetch collect tokens from the
            ' newly loaded rows.
            mTEMKeyHash.Clear()
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CommonDialog.CustomDialogIcons.Error_Renamed)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub ChangWeightAge1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangWeightAge1.Click
        Try
            If txtWeightage1.Text.Trim = "" Then
                CommonDialog.MyMessage.Show("Please Enter Weightage", "", Me.Text, CommonDialog.CustomDialogIcons.Information_Renamed)
                Exit Sub
            End If
            Dim item As ListViewItem

            ' The edit goes ahead only when CheckSelectedRowIsTotalRow returns True for the
            ' selection.
            If CheckSelectedRowIsTotalRow(lstPortfolio1) Then
                ' Column 3 holds the weightage, stored with two decimals; an entry of 12.5 becomes
                ' "12.50".
                lstPortfolio1.SelectedItems(0).SubItems.Item(3).Text = Format(CDbl(txtWeightage1.Text), ".00")

                RemoveTotal(lstPortfolio1)
                ' Without an amount, only the weightage cell changes. With one, every row's column
                ' 8 is reset to 0 and CalculatePortfolio is called with -1 to rebuild the total.
                If txtAmount.Text.Trim <> "" Then
                    For rowCnt As Int16 = 0 To lstPortfolio1.Items.Count - 1
                        item = lstPortfolio1.Items.Item(rowCnt)
                        item.SubItems(8).Text = 0
                    Next
                    txtTotal1.Text = CalculatePortfolio(lstPortfolio1, -1).ToString
                End If
            End If

        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CommonDialog.CustomDialogIcons.Error_Renamed)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub ChangWeightAge2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangWeightAge2.Click
        Try
            Dim item As ListViewItem

            If txtWeightage2.Text.Trim = "" Then
                CommonDialog.MyMessage.Show("Please Enter weightage", "", Me.Text, CommonDialog.CustomDialogIcons.Information_Renamed)
                Exit Sub
            End If

            If CheckSelectedRowIsTotalRow(lstPortfolio2) Then
                lstPortfolio2.SelectedItems(0).SubItems.Item(3).Text = Format(CDbl(txtWeightage2.Text), ".00")
                RemoveTotal(lstPortfolio2)

                If txtAmount.Text.Trim <> "" Then

                    For rowCnt As Int16 = 0 To lstPortfolio2.Items.Count - 1
                        item = lstPortfolio2.Items.Item(rowCnt)
                        item.SubItems(8).Text = 0
                    Next
                    ' Portfolio 2 is recalculated against the cash price shown in lblCashPriceVal
                    ' when that is positive, and with -1 otherwise.
                    If CInt(lblCashPriceVal.Text) > 0 Then
                        txtTotal2.Text = CalculatePortfolio(lstPortfolio2, CDbl(lblCashPriceVal.Text)).ToString
                    Else
                        txtTotal2.Text = CalculatePortfolio(lstPortfolio2, -1).ToString
                    End If
                End If
            End If
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CommonDialog.CustomDialogIcons.Error_Renamed)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub



    Private Sub btnCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculate.Click
        Dim cashPrice As Double
        Dim futPrice As Double
        Dim lotSize As Double

        Try

            ' Total rows are removed from both lists first, so the loop below and
            ' CalculatePortfolio see only data rows.
            RemoveTotal(lstPortfolio1)
            RemoveTotal(lstPortfolio2)

            ' The mode comes from the ReadOnly flags set during the detail fetch: an editable
            ' quantity means quantity mode, and anything else means amount mode.
            If txtQuantity.ReadOnly = False Then
                If txtQuantity.Text.Trim = "" OrElse IsNumeric(txtQuantity.Text) = False Then
                    txtQuantity.Focus()
                    Throw New Exception("Please give proper Quantity for calculating portfolios")
                End If
                ' Quantity mode walks the cells of portfolio 1's first row and matches each column
                ' header, ignoring case. Values carry from earlier columns, so Lot Size must come
                ' before the lot columns and Future Price before the amount is final.
                Dim totalCols As Integer = lstPortfolio1.Items(0).SubItems.Count - 1
                Dim headingString As String
                Dim subitem As ListViewItem.ListViewSubItem
                Dim weightage As Integer
                For cnt As Integer = 0 To totalCols
                    headingString = lstPortfolio1.Columns.Item(cnt).Text
                    subitem = lstPortfolio1.Items(0).SubItems.Item(cnt)
                    Select Case headingString.Trim.ToUpper
                        Case "WEIGHTAGE"
                            weightage = CInt(subitem.Text)
                            ' The amount is quantity × future price × 100. With quantity 3 and
                            ' future price 200 it is 60000; until the Future Price column is
                            ' reached, futPrice is still 0.
                            txtAmount.Text = CInt(txtQuantity.Text.Trim) * futPrice * 100
                        Case "CASH PRICE"
                            cashPrice = CDbl(subitem.Text)
                            lblCashPriceVal.Text = subitem.Text
                            lblBestBuyCashPriceVal.Text = subitem.Text
                            lblBestSellCashPriceVal.Text = subitem.Text
                        Case "FUTURE PRICE"
                            futPrice = CDbl(subitem.Text)
                            lblFutPriceVal.Text = subitem.Text
                            txtAmount.Text = CInt(txtQuantity.Text.Trim) * futPrice * 100
                        Case "LOT SIZE"
                            lotSize = CDbl(subitem.Text)
                        Case "ACTUAL LOTS"
                            ' Lots are quantity × 100 / lot size; quantity 3 and lot size 50 give
                            ' 6.
                            subitem.Text = CInt(txtQuantity.Text) * 100 / lotSize
                        Case "BUY PRICE"
                            lblBestBuyPriceVal.Text = subitem.Text
                        Case "SELL PRICE"
                            lblBestSellPriceVal.Text = subitem.Text
                        Case "CALCULATED AMOUNT"
                            ' Both amount columns receive the amount already written to txtAmount
                            ' by the Weightage or Future Price case.
                            subitem.Text = txtAmount.Text
                        Case "ACTUAL AMOUNT"
                            subitem.Text = txtAmount.Text
                        Case "CALCULATED QUANTITY"
                            subitem.Text = CInt(txtQuantity.Text) * 100
                        Case "CALCULATED LOTS"
                            subitem.Text = CInt(txtQuantity.Text) * 100 / lotSize
                    End Select
                Next

                If lstPortfolio1.Items.Count <= 0 AndAlso lstPortfolio2.Items.Count <= 0 Then
                    Throw New Exception("Please fetch portfolio detail first.")
                End If

                ' Any failure while copying the amount into txtTotal1 is ignored, so the
                ' calculation continues.
                Try
                    txtTotal1.Text = txtAmount.Text
                Catch ex As Exception

                End Try

                ' Column 8 of every row in portfolio 2 is zeroed before CalculatePortfolio runs,
                ' with portfolio 1's cash price as the second argument.
                For RowCnt As Int16 = 0 To lstPortfolio2.Items.Count - 1
                    Dim item As ListViewItem
                    item = lstPortfolio2.Items.Item(RowCnt)
                    item.SubItems(8).Text = 0
                Next

                txtTotal2.Text = CalculatePortfolio(lstPortfolio2, cashPrice)


            Else
                ' Amount mode needs a numeric amount, then recalculates both portfolios with -1 as
                ' the second argument.
                If txtAmount.Text.Trim = "" OrElse IsNumeric(txtAmount.Text) = False Then
                    txtAmount.Focus()
                    Throw New Exception("Please give proper Amount for calculate portfolios")
                End If
                If lstPortfolio1.Items.Count <= 0 AndAlso lstPortfolio2.Items.Count <= 0 Then
                    Throw New Exception("Please fetch portfolio detail first.")
                End If

                txtTotal1.Text = CalculatePortfolio(lstPortfolio1, -1).ToString
                ' A total of zero or less stops the calculation with an error, and portfolio 2 is
                ' not calculated.
                If CDbl(txtTotal1.Text) <= 0 Then
                    Throw New Exception("Becouse of some problem,Protfolio is not calculated")
                End If

                txtTotal2.Text = CalculatePortfolio(lstPortfolio2, -1).ToString
                If CDbl(txtTotal2.Text) <= 0 Then
                    Throw New Exception("Becouse of some problem,Protfolio is not calculated")
                End If
            End If
            ' The last row of each list is shaded pale yellow (RGB 255, 255, 175) once either mode
            ' completes.
            Me.lstPortfolio1.setRowColor(lstPortfolio1.Items.Count - 1, Color.FromArgb(255, 255, 175))
            Me.lstPortfolio2.setRowColor(lstPortfolio2.Items.Count - 1, Color.FromArgb(255, 255, 175))

        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CommonDialog.CustomDialogIcons.Error_Renamed)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub btnChangActualLot1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangActualLot1.Click
        Try
            If TxtActulLot1.Text.Trim = "" Then
                CommonDialog.MyMessage.Show("Please Enter Actual Lot", "", Me.Text, CommonDialog.CustomDialogIcons.Information_Renamed)
                Exit Sub
            End If
            ' As with the weightage edit, the change applies only when CheckSelectedRowIsTotalRow
            ' returns True.
            If CheckSelectedRowIsTotalRow(lstPortfolio1) Then
                ' The text is written into column 8 as typed, with no numeric check at this point.
                lstPortfolio1.SelectedItems(0).SubItems.Item(8).Text = TxtActulLot1.Text
                RemoveTotal(lstPortfolio1)

                ' Without an amount, only the cell changes and no total is rebuilt.
                If txtAmount.Text.Trim <> "" Then
                    txtTotal1.Text = CalculatePortfolio(lstPortfolio1, -1).ToString
                End If
            End If
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CommonDialog.CustomDialogIcons.Error_Renamed)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub btnChangActualLot2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangActualLot2.Click
        Try
            Dim item As ListViewItem

            If TxtActulLot2.Text.Trim = "" Then
                CommonDialog.MyMessage.Show("Please Enter Actual Lot", "", Me.Text, CommonDialog.CustomDialogIcons.Information_Renamed)
                Exit Sub
            End If


            If CheckSelectedRowIsTotalRow(lstPortfolio2) Then
                item = lstPortfolio2.SelectedItems(0)
                item.SubItems.Item(8).Text = TxtActulLot2.Text
                RemoveTotal(lstPortfolio2)

                If txtAmount.Text.Trim <> "" Then
                    ' As in ChangWeightAge2_Click, the cash-price label decides what
                    ' CalculatePortfolio receives for portfolio 2.
                    If CInt(lblCashPriceVal.Text) > 0 Then
                        txtTotal2.Text = CalculatePortfolio(lstPortfolio2, CDbl(lblCashPriceVal.Text)).ToString
                    Else
                        txtTotal2.Text = CalculatePortfolio(lstPortfolio2, -1).ToString
                    End If

                End If
            End If

        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CommonDialog.CustomDialogIcons.Error_Renamed)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub lstPortfolio1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPortfolio1.Click
        Try
            If lstPortfolio1.SelectedItems.Count > 0 Then
                ' The selected row's weightage and column 8 are copied into the edit boxes as
                ' absolute values, so a cell showing -25 appears as 25. A non-numeric cell makes
                ' CDbl throw, and the error is shown.
                txtWeightage1.Text = Math.Abs(CDbl(lstPortfolio1.SelectedItems(0).SubItems.Item(3).Text))
                TxtActulLot1.Text = Math.Abs(CDbl(lstPortfolio1.SelectedItems(0).SubItems.Item(8).Text))
            End If
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CommonDialog.CustomDialogIcons.Error_Renamed)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub lstPortfolio2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPortfolio2.Click
        Try
            If lstPortfolio2.SelectedItems.Count > 0 Then
                ' This mirrors the portfolio 1 handler and fills the edit boxes used by
                ' ChangWeightAge2_Click and btnChangActualLot2_Click.
                txtWeightage2.Text = Math.Abs(CDbl(lstPortfolio2.SelectedItems(0).SubItems.Item(3).Text))
                TxtActulLot2.Text = Math.Abs(CDbl(lstPortfolio2.SelectedItems(0).SubItems.Item(8).Text))
            End If
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CommonDialog.CustomDialogIcons.Error_Renamed)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub frmPortfolioMapping_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form. In WinForms the form gets this key while a child control has
        ' focus only if KeyPreview is set.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub



End Class
