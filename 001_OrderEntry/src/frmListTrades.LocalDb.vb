' Part of the trade-list form that loads trades from the server, builds local-database filters and
' keeps running buy and sell totals in the status strip. GetDataByCallingServlet sends the filter
' arrays to the trade-list URL and registers RefreshForm as the callback. RefreshForm moves itself
' onto the form's thread, then either merges new rows into ctlInheritedList or replaces its
' contents, and finally calls GetLablelNSetFocus to refresh the count label. GetWhereClauseForLDB
' turns the same mstrValueParameters slots into a SQL condition and uses ToSqlNumber for every
' numeric slot. CalculateTotals reads the totals back from the status-strip text, which has the
' form "label=value", and adds one record to them; mlngTotalBMarketLot and mlngTotalSMarketLot
' carry lot sums across calls.
Option Strict Off
Option Explicit On
Imports System.Threading
Imports GUI.Utilities
Imports GUI
Imports System.Text
Imports InheritedList
Imports RecordSplitter
Imports Constants
Imports System.Data.SqlClient
Imports LDB.Trade
Imports HTTPRequestHelper.HTTPHelper
Imports Infrastructure

Partial Public Class frmListTrades
    Inherits GUI.cmpForm


    Implements IBaseForm
#Region "Private Variables"


    ''' <summary>
    ''' Total market lots used to calculate the average buy price and average sell price..
    ''' </summary>
    ''' <remarks></remarks>

#End Region

#Region "Code added for Local DB"
#End Region

#Region "Controls Added For Summary Grid"
#End Region

#Region "Private Methods"


    ''' <summary>
    ''' Used to Calculate the totals like Total Qty, Total Value and average price.
    ''' </summary>
    ''' <param name="pintRowNum">Row where the data is modified</param>
    ''' <remarks></remarks>
    Private Sub CalculateTotals(ByVal pintRowNum As Integer, ByVal pobjRecordHelper As RecordHelper)
        ' The lock on the grid keeps the total row and the status labels from being updated by two
        ' callers at once; any exception inside is logged and swallowed, which can leave totals
        ' partly updated.
        SyncLock ctlInheritedList
            Try

                Dim blnBuy As Boolean
                Dim intRow As Integer
                Dim strExch As String
                Dim strSymb As String
                Dim strMarket As String
                Dim intTotalQty As Integer
                Dim dbltotalValue As Double
                Dim dblAveragePrice As Double
                Dim strMarketLot As String
                Dim strTotalMarkerLot, strTotalValues As String

                Dim intTotalBuyQty As Integer
                Dim dblTotalBuyValue As Double
                Dim intTotalSellQty As Integer
                Dim dblTotalSellValue As Double


                Dim strTotalBuyQty As String
                Dim strTotalBuyValue As String
                Dim strTotalSellQty As String
                Dim strTotalSellValue As String

                Dim strBuyAvgPrice As String
                Dim strSellAvgPrice As String

                ' The last grid row is taken as the total row when IsTotalIncluded is set; every
                ' field of the incoming trade is read from record 5 of the helper, where this
                ' form's data rows begin.
                intRow = ctlInheritedList.GetItemCount - 1
                ' Integer.Parse and CDbl throw on blank or non-numeric quantity or value, and the
                ' exception goes to the catch at the end before any total changes.
                intTotalQty = Integer.Parse(pobjRecordHelper.getField(5, mintQtyIndex))
                dbltotalValue = CDbl(pobjRecordHelper.getField(5, mintValueIndex))

                strMarketLot = pobjRecordHelper.getField(5, mintMarketLotIndex)
                ' Despite the variable name, this reads the total row's quantity column; both
                ' values fall back to empty strings without a total row, so the updates below are
                ' skipped.
                strTotalMarkerLot = If(ctlInheritedList.IsTotalIncluded, ctlInheritedList.Items(intRow).SubItems(mintQtyIndex).Text, String.Empty)
                strTotalValues = If(ctlInheritedList.IsTotalIncluded, ctlInheritedList.Items(intRow).SubItems(mintValueIndex).Text, String.Empty)
                strSymb = pobjRecordHelper.getField(5, mintInstrumentIndex)

                strExch = pobjRecordHelper.getField(5, mintExchIndex)
                strMarket = pobjRecordHelper.getField(5, mintMarketIndex)
                ' GetMarketLot receives the exchange, market and the record's own lot text, and
                ' its result replaces the lot used in the lot sums and averages below.
                strMarketLot = CStr(GetMarketLot(strExch, strMarket, strMarketLot))

                ' The new trade's quantity and value are added to the total row only when that row
                ' holds numeric text; for example, a total of 40 plus a trade of 10 is written
                ' back as "50".
                If ctlInheritedList.IsTotalIncluded AndAlso strTotalMarkerLot.Trim.Length > 0 AndAlso IsNumeric(strTotalMarkerLot) Then
                    ctlInheritedList.SetModifiedValueToRecord(CStr(CInt(strTotalMarkerLot) + intTotalQty), intRow, mintQtyIndex, True)
                End If
                If ctlInheritedList.IsTotalIncluded AndAlso strTotalValues.Trim.Length > 0 AndAlso IsNumeric(strTotalValues) Then
                    ctlInheritedList.SetModifiedValueToRecord(CStr(CDbl(strTotalValues) + dbltotalValue), intRow, mintValueIndex, True)
                End If

                ' Text other than "BUY" or "SELL" leaves blnBuy at its default False, so such a
                ' record is added to the sell totals.
                If pobjRecordHelper.getField(5, mintBuySellColumnIndex).Trim.ToUpper = "BUY" Then
                    blnBuy = True
                ElseIf pobjRecordHelper.getField(5, mintBuySellColumnIndex).Trim.ToUpper = "SELL" Then
                    blnBuy = False
                End If

                ' The trade count label is rewritten from the grid's item count on every call, not
                ' incremented.
                sbarTotal.Text = "TT =" & ctlInheritedList.GetItemCount

                If blnBuy = True Then
                    strTotalBuyValue = String.Empty
                    strTotalBuyQty = String.Empty
                    strBuyAvgPrice = String.Empty

                    If sbarTotalBuy.Text.Trim.Length > 0 Then
                        ' Takes everything after the first "="; for "TBQ=150", IndexOf gives 3, so
                        ' Substring(4, 7 - 1 - 3) returns "150". Text without "=" makes IndexOf
                        ' return -1, and the whole label is returned.
                        strTotalBuyQty = sbarTotalBuy.Text.Substring(sbarTotalBuy.Text.IndexOf("=") + 1, sbarTotalBuy.Text.Length - 1 - sbarTotalBuy.Text.IndexOf("="))
                    End If
                    If sbarTotalBuyValue.Text.Trim.Length > 0 Then
                        strTotalBuyValue = sbarTotalBuyValue.Text.Substring(sbarTotalBuyValue.Text.IndexOf("=") + 1, sbarTotalBuyValue.Text.Length - 1 - sbarTotalBuyValue.Text.IndexOf("="))
                    End If
                    If sbpBuyAvgPrc.Text.Trim.Length > 0 Then
                        strBuyAvgPrice = sbpBuyAvgPrc.Text.Substring(sbpBuyAvgPrc.Text.IndexOf("=") + 1, sbpBuyAvgPrc.Text.Length - 1 - sbpBuyAvgPrc.Text.IndexOf("="))
                    End If


                    ' The quantity label is rewritten only when it already held a value, so an
                    ' empty label stays empty and intTotalBuyQty keeps 0.
                    If Not (strTotalBuyQty Is Nothing) AndAlso strTotalBuyQty.Trim.Length > 0 Then
                        sbarTotalBuy.Text = "TBQ="
                        intTotalBuyQty = CInt(strTotalBuyQty) + intTotalQty
                        sbarTotalBuy.Text &= intTotalBuyQty
                    End If

                    ' dblTotalBuyValue is set only in this branch; when the value label was empty
                    ' it stays 0 for the average below.
                    If Not (strTotalBuyValue Is Nothing) AndAlso strTotalBuyValue.Trim.Length > 0 Then
                        sbarTotalBuyValue.Text = "TBV.="
                        dblTotalBuyValue = CDbl(strTotalBuyValue) + dbltotalValue
                        sbarTotalBuyValue.Text &= CDbl(strTotalBuyValue) + dbltotalValue
                    End If

                    ' Lot units accumulate across calls for the life of the form; CInt throws for
                    ' non-numeric lot text, which skips the rest of the update. Example: a lot of
                    ' 10 and a quantity of 5 add 50.
                    mlngTotalBMarketLot = mlngTotalBMarketLot + CInt(strMarketLot) * intTotalQty

                    ' The average is recomputed only when the average label already shows a value.
                    If Not (strBuyAvgPrice Is Nothing) AndAlso strBuyAvgPrice.Trim.Length > 0 Then

                        If Not (strMarketLot Is Nothing) AndAlso strMarketLot.Trim.Length > 0 AndAlso IsNumeric(strMarketLot) Then
                            If Not String.IsNullOrEmpty(strSymb) AndAlso strSymb.Contains("COM") Then
                                ' For symbols containing "COM", / and * evaluate left to right, so
                                ' the value is divided by the quantity, multiplied by the lot and
                                ' then divided by 100: 1500 / 3 * 10 / 100 gives 50.
                                dblAveragePrice = CDbl(FormatNumber((dblTotalBuyValue / intTotalBuyQty * CInt(strMarketLot)) / 100, 4))
                            Else
                                ' For other symbols the average is the value over all accumulated
                                ' lot units: a value of 3000 over 150 units gives 20, formatted to
                                ' 4 decimals.
                                dblAveragePrice = CDbl(FormatNumber(dblTotalBuyValue / mlngTotalBMarketLot, 4))
                            End If
                        Else
                            ' Without a numeric lot the same ratio is rounded to 2 decimals.
                            dblAveragePrice = CDbl(FormatNumber(dblTotalBuyValue / mlngTotalBMarketLot, 2))
                        End If

                        sbpBuyAvgPrc.Text = "BAP="
                        sbpBuyAvgPrc.Text &= dblAveragePrice
                    End If

                Else
                    strTotalSellValue = String.Empty
                    strTotalSellQty = String.Empty
                    strSellAvgPrice = String.Empty

                    If sbarTotalSell.Text.Trim.Length > 0 Then
                        ' The sell side parses its three labels with the same rule after "=" as
                        ' the buy side.
                        strTotalSellQty = sbarTotalSell.Text.Substring(sbarTotalSell.Text.IndexOf("=") + 1, sbarTotalSell.Text.Length - 1 - sbarTotalSell.Text.IndexOf("="))
                    End If
                    If sbarTotalSellValue.Text.Trim.Length > 0 Then
                        strTotalSellValue = sbarTotalSellValue.Text.Substring(sbarTotalSellValue.Text.IndexOf("=") + 1, sbarTotalSellValue.Text.Length - 1 - sbarTotalSellValue.Text.IndexOf("="))
                    End If
                    If sbpSellAvgPrc.Text.Trim.Length > 0 Then
                        strSellAvgPrice = sbpSellAvgPrc.Text.Substring(sbpSellAvgPrc.Text.IndexOf("=") + 1, sbpSellAvgPrc.Text.Length - 1 - sbpSellAvgPrc.Text.IndexOf("="))
                    End If

                    If Not (strTotalSellQty Is Nothing) AndAlso strTotalSellQty.Trim.Length > 0 Then
                        sbarTotalSell.Text = "TSQ="
                        ' As on the buy side, the sell quantity grows only from a value already
                        ' shown in its label.
                        intTotalSellQty = CInt(strTotalSellQty) + intTotalQty
                        sbarTotalSell.Text &= intTotalSellQty
                    End If

                    If Not (strTotalSellValue Is Nothing) AndAlso strTotalSellValue.Trim.Length > 0 Then
                        sbarTotalSellValue.Text = "TSV="
                        dblTotalSellValue = CDbl(strTotalSellValue) + dbltotalValue
                        sbarTotalSellValue.Text &= dblTotalSellValue
                    End If

                    ' Sell lot units accumulate in their own field, independent of
                    ' mlngTotalBMarketLot.
                    mlngTotalSMarketLot = mlngTotalSMarketLot + CInt(strMarketLot) * intTotalQty

                    If Not (strSellAvgPrice Is Nothing) AndAlso strSellAvgPrice.Trim.Length > 0 Then

                        If Not (strMarketLot Is Nothing) AndAlso strMarketLot.Trim.Length > 0 AndAlso IsNumeric(strMarketLot) Then

                            If Not String.IsNullOrEmpty(strSymb) AndAlso strSymb.Contains("COM") Then
                                ' For "COM" symbols on the sell side, the value is divided by
                                ' quantity times lot: 1500 / (3 * 10) gives 50, formatted to 4
                                ' decimals.
                                dblAveragePrice = FormatNumber(dblTotalSellValue / (intTotalSellQty * CInt(strMarketLot)), 4)
                            Else
                                ' FormatNumber returns a string, and Option Strict Off lets it be
                                ' assigned to the Double directly.
                                dblAveragePrice = FormatNumber(dblTotalSellValue / mlngTotalSMarketLot, 4)
                            End If

                        Else
                            dblAveragePrice = FormatNumber(dblTotalSellValue / mlngTotalSMarketLot, 2)

                        End If

                        sbpSellAvgPrc.Text = "SAP="
                        sbpSellAvgPrc.Text &= dblAveragePrice
                    End If
                End If
                ' Runs after either branch, once the labels hold their new text.
                SetTotalsToStatusStrip()

            Catch ex As Exception
                Logger.WriteLog("Error in CalculateTotals " & ex.Message)
            End Try
        End SyncLock
    End Sub
#Region "Methods added for Local DB"
    ''' <summary>
    ''' Each filter slot adds one condition joined by AND, so any combination of filters can be
    ''' active; an empty result means no filter was set or building failed.
    ''' </summary>
    Private Function GetWhereClauseForLDB(Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNumber As String = "") As String
        Dim objWhereClause As StringBuilder = New StringBuilder()
        Dim blnAppendTrdTime As Boolean
        Dim strTime As String
        Try

            ' Slot 0 is the source; empty, "0" and "-1" all mean no filter on it.
            If Not mstrValueParameters(0) Is Nothing AndAlso mstrValueParameters(0) <> "" AndAlso mstrValueParameters(0) <> "0" AndAlso mstrValueParameters(0) <> "-1" Then

                If objWhereClause.Length > 0 Then
                    objWhereClause.Append(" AND ")
                End If
                objWhereClause.Append(TradeBean.f_Source)
                objWhereClause.Append(" = ")
                objWhereClause.Append(ToSqlNumber(mstrValueParameters(0)))

            End If
            '+++++++++Code for SEGMENT
            If Not (mstrValueParameters(1) Is Nothing) AndAlso mstrValueParameters(1) <> "" And mstrValueParameters(1) <> "0" Then
                ' Check if the filter is on for Segment 
                ' Need to add to the where clause accordingly
                If objWhereClause.Length > 0 Then
                    objWhereClause.Append(" AND ")
                End If
                ' Slot 1 is the segment; "0" means no filter on it.
                objWhereClause.Append(TradeBean.f_Segment)
                objWhereClause.Append(" = ")
                objWhereClause.Append(ToSqlNumber(mstrValueParameters(1)))
            End If
            If Not (mstrValueParameters(2) Is Nothing) AndAlso mstrValueParameters(2) <> "" Then
                ' Check if the filter is on for Trading Symbol
                ' or Identifier/Instrument name 
                ' Need to add to the where clause accordingly
                If objWhereClause.Length > 0 Then
                    objWhereClause.Append(" AND  ")
                End If
                ' The text in slot 2 matches either the symbol or the identifier as a prefix;
                ' doubling single quotes keeps a value such as O'X inside the literal as 'O''X%'.
                objWhereClause.Append("( " & TradeBean.f_Symbol)
                objWhereClause.Append(" LIKE ")
                objWhereClause.Append("'")
                objWhereClause.Append(mstrValueParameters(2).Replace("'", "''"))
                objWhereClause.Append("%")
                objWhereClause.Append("'")
                objWhereClause.Append(" OR ")
                objWhereClause.Append(TradeBean.f_Identifier)
                objWhereClause.Append(" LIKE ")
                objWhereClause.Append("'")
                objWhereClause.Append(mstrValueParameters(2).Replace("'", "''"))
                objWhereClause.Append("%")
                objWhereClause.Append("')")
            End If

            '+++++++++Code for MARKET
            If Not (mstrValueParameters(3) Is Nothing) AndAlso mstrValueParameters(3) <> "" AndAlso mstrValueParameters(3) <> "0" AndAlso mstrValueParameters(3) <> "-1" Then
                ' Check if the filter is on for Market 
                ' Need to add to the where clause accordingly
                If objWhereClause.Length > 0 Then
                    objWhereClause.Append(" AND ")
                End If
                ' Slot 3 is the market, using the same "0" and "-1" skip rule as the source.
                objWhereClause.Append(TradeBean.f_Market)
                objWhereClause.Append(" = ")
                objWhereClause.Append(ToSqlNumber(mstrValueParameters(3)))
            End If

            '+++++++++Code for SERIES
            If Not (mstrValueParameters(4) Is Nothing) AndAlso mstrValueParameters(4) <> "" Then
                ' Check if the filter is on for SERIES 
                ' Need to add to the where clause accordingly
                If objWhereClause.Length > 0 Then
                    objWhereClause.Append(" AND ")
                End If
                ' Series and instrument type are compared uppercased, so the stored values must be
                ' uppercase to match.
                objWhereClause.Append(TradeBean.f_Series)
                objWhereClause.Append(" = ")
                objWhereClause.Append("'")
                objWhereClause.Append(mstrValueParameters(4).ToUpper.Replace("'", "''"))
                objWhereClause.Append("'")
            End If

            '+++++++++Code for INSTRUMENTTYPE
            If Not (mstrValueParameters(5) Is Nothing) AndAlso mstrValueParameters(5) <> "" Then
                ' Check if the filter is on for Instrument Type 
                ' Need to add to the where clause accordingly
                If objWhereClause.Length > 0 Then
                    objWhereClause.Append(" AND ")
                End If
                objWhereClause.Append(TradeBean.f_InstrumentType)
                objWhereClause.Append(" = ")
                objWhereClause.Append("'")
                objWhereClause.Append(mstrValueParameters(5).ToUpper.Replace("'", "''"))
                objWhereClause.Append("'")
            End If

            '****STRIKE PRICE
            If Not (mstrValueParameters(20) Is Nothing) AndAlso mstrValueParameters(20) <> "" Then
                ' Check if the filter is on for Strike Price 
                ' Need to add to the where clause accordingly
                If objWhereClause.Length > 0 Then
                    objWhereClause.Append(" AND ")
                End If
                ' Slot 20 holds the strike price; it is checked before option type but is joined
                ' with AND like the rest, so the order has no effect on the result.
                objWhereClause.Append(TradeBean.f_StrikePrice)
                objWhereClause.Append(" = ")
                objWhereClause.Append(ToSqlNumber(mstrValueParameters(20)))
            End If

            '+++++++++Code for OPTIONTYPE
            If Not (mstrValueParameters(6) Is Nothing) AndAlso mstrValueParameters(6) <> "" Then
                ' Check if the filter is on for Option Type 
                ' Need to add to the where clause accordingly
                If objWhereClause.Length > 0 Then
                    objWhereClause.Append(" AND ")
                End If
                ' "XX" also matches rows whose option type is empty or NULL; any other value must
                ' match exactly.
                If mstrValueParameters(6).ToUpper = "XX" Then
                    objWhereClause.Append("( ")
                    objWhereClause.Append(TradeBean.f_OptionType)
                    objWhereClause.Append(" = ")
                    objWhereClause.Append("'")
                    objWhereClause.Append(mstrValueParameters(6).ToUpper)
                    objWhereClause.Append("'")
                    objWhereClause.Append(" OR ")
                    objWhereClause.Append(TradeBean.f_OptionType)
                    objWhereClause.Append(" = ")
                    objWhereClause.Append("'")
                    objWhereClause.Append("'")
                    objWhereClause.Append(" OR ")
                    objWhereClause.Append(TradeBean.f_OptionType)
                    objWhereClause.Append(" IS ")
                    objWhereClause.Append(" NULL ")
                    objWhereClause.Append(" )")
                Else
                    objWhereClause.Append(TradeBean.f_OptionType)
                    objWhereClause.Append(" = ")
                    objWhereClause.Append("'")
                    objWhereClause.Append(mstrValueParameters(6).ToUpper.Replace("'", "''"))
                    objWhereClause.Append("'")
                End If

            End If

            ' Need this criteria

            If Not (mstrValueParameters(8) Is Nothing) AndAlso mstrValueParameters(8) <> "" Then
                If objWhereClause.Length > 0 Then
                    objWhereClause.Append(" AND ")
                End If
                ' Slot 8 filters on TRUSID by its literal column name instead of a TradeBean
                ' field.
                objWhereClause.Append(" TRUSID")
                objWhereClause.Append(" = ")
                objWhereClause.Append(ToSqlNumber(mstrValueParameters(8)))
            End If
            If Not (mstrValueParameters(15) Is Nothing) AndAlso mstrValueParameters(15).Trim <> "" Then
                ' Check if the filter is on for Expiry date 
                ' Need to add to the where clause accordingly
                If objWhereClause.Length > 0 Then
                    objWhereClause.Append(" AND ")
                End If
                objWhereClause.Append(TradeBean.f_ExpiryDate)
                objWhereClause.Append(" = ")
                objWhereClause.Append(ToSqlNumber(mstrValueParameters(15)))
            End If
            If Not (mstrValueParameters(16) Is Nothing) AndAlso mstrValueParameters(16).Trim <> "" Then
                ' Check if the filter is on for Order Number
                ' Need to add to the where clause accordingly
                If objWhereClause.Length > 0 Then
                    objWhereClause.Append(" AND ")
                End If
                ' Order number and expiry date must both be numeric, or ToSqlNumber throws and the
                ' clause is abandoned.
                objWhereClause.Append(TradeBean.f_OrderNumber)
                objWhereClause.Append(" = ")
                objWhereClause.Append(ToSqlNumber(mstrValueParameters(16)))
            End If

            '+++++++++Code for TRADE_STATUS
            If Not (mstrValueParameters(10) Is Nothing) AndAlso mstrValueParameters(10) <> "" And mstrValueParameters(10) <> "0" Then
                ' Check if the filter is on for TRADE_STATUS 
                ' Need to add to the where clause accordingly
                If objWhereClause.Length > 0 Then
                    objWhereClause.Append(" AND ")
                End If
                ' Slot 10 is compared against the buy/sell indicator column; "0" means no filter
                ' on it.
                objWhereClause.Append(TradeBean.f_BuySellindicator)
                objWhereClause.Append(" = ")
                objWhereClause.Append(ToSqlNumber(mstrValueParameters(10)))
            End If


            '+++++++++Code for TRADETIME
            blnAppendTrdTime = True 'to check for the value of the condition that is set below
            ' blnAppendTrdTime is set to True just above, so the trade-time block always runs.
            If (blnAppendTrdTime = True) Then
                ' Check if the filter is on for TRADETIME 
                ' Need to add to the where clause accordingly

                If mstrFormattedtFortime.Length = 0 Then
                    ' The date part is fetched once and kept in mstrFormattedtFortime for later
                    ' calls.
                    mstrFormattedtFortime = getformattedDate()
                End If

                If mstrFormattedtFortime.Length > 0 Then
                    If dtpTradeTime.Checked = True Then
                        ' The time from the from-picker is appended to the cached date, and the
                        ' condition is added only when that picker is checked.
                        strTime = mstrFormattedtFortime & " " & dtpTradeTime.Value.ToLongTimeString
                        If objWhereClause.Length > 0 Then
                            objWhereClause.Append(" AND ")
                        End If
                        ' Seconds in the trade-time column are added to 1 Jan 1970 for sources 7
                        ' and 1, with 19800 extra seconds for them, and to 1 Jan 1980 for all
                        ' other sources; the result is compared with the date-time text.
                        objWhereClause.Append(" DATEADD(s,").Append(TradeBean.f_TradeTime).Append(" + case when trsource = 7 or trsource = 1 then 19800 else 0 end,case when trsource = 7 or trsource = 1 then 'Jan  1 1970' else 'Jan  1 1980' end) >= '").Append(strTime).Append("'")
                    End If

                    If dtpToTradeTime.Checked = True Then

                        ' The to-picker gives the inclusive upper bound, built the same way as the
                        ' lower one.
                        strTime = mstrFormattedtFortime & " " & dtpToTradeTime.Value.ToLongTimeString
                        If objWhereClause.Length > 0 Then
                            objWhereClause.Append(" AND ")
                        End If
                        objWhereClause.Append(" DATEADD(s,").Append(TradeBean.f_TradeTime).Append(" + case when trsource = 7 or trsource = 1 then 19800 else 0 end,case when trsource = 7 or trsource = 1 then 'Jan  1 1970' else 'Jan  1 1980' end) <= '").Append(strTime).Append("'")
                    End If
                End If
            End If

            'SEARCH ON INTERNAL FIELDS LIKE  trindnr, trusid, trsource, trtoken
            If (pstrTrdNum.Length > 0) Then
                If objWhereClause.Length > 0 Then
                    objWhereClause.Append(" AND ")
                End If
                ' When a trade number is given, all five key parts are added; because each goes
                ' through ToSqlNumber, an empty order number, user id, exchange or token throws
                ' and makes the whole clause empty.
                objWhereClause.Append(TradeBean.f_Number).Append(" = ").Append(ToSqlNumber(pstrTrdNum))
                objWhereClause.Append(" AND " & TradeBean.f_OrderNumber).Append(" = ").Append(ToSqlNumber(pstrTrdOrdNumber))
                objWhereClause.Append(" AND " & TradeBean.f_UsId).Append(" = ").Append(ToSqlNumber(pstrUsId))
                objWhereClause.Append(" AND " & TradeBean.f_Source).Append(" = ").Append(ToSqlNumber(pstrExch))
                objWhereClause.Append(" AND " & TradeBean.f_Token).Append(" = ").Append(ToSqlNumber(pstrToken))
            End If
            GetWhereClauseForLDB = objWhereClause.ToString()
        Catch ex As Exception
            ' Any failure, such as a non-numeric filter value, drops every condition built so far
            ' and returns an empty string.
            GetWhereClauseForLDB = ""

        End Try

    End Function

    ''' <summary>
    ''' Only text that parses as a decimal in the invariant culture can enter the clause; " 1,000.50
    ''' " becomes "1000.50". Nothing and non-numeric text throw a FormatException.
    ''' </summary>
    Private Shared Function ToSqlNumber(ByVal pstrValue As String) As String
        Dim decValue As Decimal
        If pstrValue Is Nothing OrElse Not Decimal.TryParse(pstrValue.Trim, System.Globalization.NumberStyles.Number, System.Globalization.CultureInfo.InvariantCulture, decValue) Then
            Throw New FormatException("Numeric filter value expected.")
        End If
        ' The invariant culture keeps "." as the decimal point regardless of the machine's
        ' regional settings.
        Return decValue.ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function
    ''' <summary>
    ''' To get the Sql:Table Connection for the given screen id
    ''' 
    ''' </summary>
    ''' <param name="pobjDatabaseConn">OUTPUT: Sql Connection Object</param>
    ''' <param name="pintScreenId">Sets only Trades-Table Connection object </param>
    ''' <remarks></remarks>
    Private Sub GetTradesDbConnection(ByRef pobjDatabaseConn As SqlClient.SqlConnection, ByVal pintScreenId As Integer)
        ' If the tranaction connection is not set yet OR the Connection object is closed 
        ' Then ReOpen the connection to the table and set the member variables
        If gobjTransactionConn Is Nothing OrElse gobjTransactionConn.State <> ConnectionState.Open Then
            ' A connection that is not open is discarded and reopened, and an open one is reused,
            ' so callers share gobjTransactionConn.
            If Not gobjTransactionConn Is Nothing Then
                gobjTransactionConn = Nothing
            End If

            ' OpenTable is given the shared field and the logged-in user id to open the trades
            ' connection again.
            OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, False)
        End If
        ' The caller receives the shared object itself, so closing it affects every other user of
        ' gobjTransactionConn.
        pobjDatabaseConn = gobjTransactionConn
    End Sub

    ''' <summary>
    ''' Calls the .jsp page to get the information from the server in a different thread..
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetDataByCallingServlet() As Boolean
        Try
            Dim dlgDelegate As ResponseReturned
            ' FilterBook runs and the buttons are disabled before the request, so the user cannot
            ' send a second refresh while this one is pending.
            FilterBook()
            EnabledDisableButton(False)
            dlgDelegate = AddressOf RefreshForm
            ' The request runs on another thread; RefreshForm is called with the response text
            ' when it returns.
            GetDataFromServer(OrderConstants.URL_LIST_TRADE, mstrNameParameters, mstrValueParameters, False, dlgDelegate, False, "")
            ' True only means the request was issued, not that data arrived.
            Return True
        Catch ex As Exception
            Logger.WriteLog("frmListTrades GetDataByCallingServlet Exception" & ex.Message)
            ' On failure the manual-refresh flag and the buttons are reset here, because
            ' RefreshForm will not be called.
            mblnManualRefreshing = False
            EnabledDisableButton(True)
            Return False
        Finally
        End Try
    End Function
    ''' <summary>
    ''' To refresh the form after successful refreshing of the market .
    ''' </summary>
    ''' <param name="pstrResult"></param>
    ''' <remarks></remarks>
    Public Sub RefreshForm(ByVal pstrResult As String)

        Dim objReturnDelegate As System.Delegate
        Dim objRecordHelper As RecordHelper

        Dim intIterate As Integer
        Dim intTemp As Integer

        ' This shared Control property turns off cross-thread call checks for every control in the
        ' application, not just this form.
        CheckForIllegalCrossThreadCalls = False

        ' Responses that arrive before the form finishes loading are dropped.
        If Not mblnLoadComplete Then Exit Sub
        ' The reply comes on the request's thread; the list is filled on the form's own.
        If InvokeRequired Then
            ' BeginInvoke queues the same call with the same text on the form's thread and returns
            ' at once; on that second pass InvokeRequired is False.
            BeginInvoke(New ResponseReturned(AddressOf RefreshForm), pstrResult)
            Exit Sub
        End If


        Logger.WriteLog("Inside TradeBook RefreshForm : " & DateTime.Now.ToString("hh:mm:ss fff"))
        ' Automatic refreshes pass the raw response to addTrdEntry without taking the lock.
        If mblnisAutoRefresh Then
            ' The whole response, including any "~" tail, goes to addTrdEntry, and the status
            ' strip is not recomputed on this path.
            addTrdEntry(pstrResult, Nothing)
            mblnManualRefreshing = False
            EnabledDisableButton(True)
        Else
            ' The lock on the form serializes manual refreshes that arrive close together.
            SyncLock Me
                mblnManualRefreshing = True
                Try
                    ' Text after the last "~" is dropped only when that "~" is past the first
                    ' character.
                    If pstrResult.LastIndexOf("~") > 0 Then
                        objRecordHelper = New RecordHelper(pstrResult.Substring(0, pstrResult.LastIndexOf("~")))
                    Else
                        objRecordHelper = New RecordHelper(pstrResult)
                    End If

                    ' Field 4 of record 0 is set to "-1" before the helper is handed to ClearList
                    ' or SetMessage.
                    objRecordHelper.setField(0, 4, CStr(-1))

                    ClearStatusStrip()

                    ' Record 0 carries the status: a positive code in field 0 shows field 1 as an
                    ' error and clears the list. A non-numeric code throws and is logged by the
                    ' catch below.
                    If CInt(objRecordHelper.getField(0, 0)) > 0 Then
                        MessageBox.Show(objRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ClearList(objRecordHelper)
                    Else
                        ' Rows are merged only when the grid already holds data (MaxID > 0) and
                        ' either the download-all setting or the full-reload box is off; otherwise
                        ' SetMessage loads the whole reply.
                        If (Not gblnDownloadAllTradesOnQuery OrElse Not chkReloadFull.Checked) AndAlso ctlInheritedList.MaxID > 0 Then
                            'A Full refresh was done before..

                            intTemp = -1
                            ' Data rows begin at record 5 and must have at least as many fields as
                            ' record 1. Nothing is inserted unless the first field of record 5
                            ' exceeds the grid's MaxID.
                            If (objRecordHelper.records.Length > 5 AndAlso objRecordHelper.records(5).Length >= objRecordHelper.records(1).Length) Then

                                'Only when the serial number in the latest record is greater than the Max Id in the Grid
                                'the new records are inserted
                                If ctlInheritedList.MaxID < CDbl(objRecordHelper.records(5)(0)) Then
                                    For intIterate = 5 To objRecordHelper.records.Length - 1
                                        ' When the grid has a total row, the reply's last record
                                        ' is treated as the total and is not inserted.
                                        If Not (ctlInheritedList.TotalIncluded AndAlso (intIterate = objRecordHelper.records.Length - 1)) Then
                                            If mintuniqueidentifier > -1 Then
                                                ' A row is inserted only when its unique-identifier
                                                ' value is not already in that grid column (-1), so
                                                ' repeated replies do not create duplicates; with no
                                                ' such column nothing is merged.
                                                intTemp = ctlInheritedList.FindTextMatchInRange(objRecordHelper.records(intIterate)(mintuniqueidentifier), 0, mintuniqueidentifier)
                                                If intTemp = -1 Then
                                                    ctlInheritedList.insertItem(objRecordHelper.getRecord(intIterate))
                                                End If
                                            End If
                                        End If
                                    Next intIterate
                                End If

                            End If

                        Else
                            ctlInheritedList.SetMessage(objRecordHelper)
                        End If

                        ' Column positions are read again after the list changes, so FilterBook
                        ' and later total calculations use the current layout.
                        InitializeColumnIndexes()
                        FilterBook()

                    End If


                    objReturnDelegate = Nothing
                Catch ex As Exception
                    Logger.WriteLog("frmListTrades RefreshForm Exception : " & ex.Message)
                Finally

                End Try
                Try
                    ' This second block runs even if the first one failed, so the flag is always
                    ' cleared and the buttons re-enabled after a manual refresh.
                    mblnManualRefreshing = False

                    objRecordHelper = Nothing
                    EnabledDisableButton(True)

                    ' Called with Nothing, because the helper was released on the line above.
                    GetLablelNSetFocus(objRecordHelper)


                Catch ex As Exception
                    Logger.WriteLog("frmListTrades RefreshForm Exception 2 : " & ex.Message)
                End Try
            End SyncLock
        End If
        Logger.WriteLog("End TradeBook RefreshForm : " & DateTime.Now.ToString("hh:mm:ss fff"))
    End Sub


    ''' <summary>
    ''' To clear the statusstrip.
    ''' </summary>
    ''' <remarks></remarks>
    Private Overloads Sub ClearStatusStrip()

        ' Only the count, value and VWAP labels are cleared; the buy and sell total labels keep
        ' their text.
        sbarTotal.Text = ""
        sbpValue.Text = ""
        sbpVWAP.Text = ""

    End Sub

    Private Sub GetLablelNSetFocus(ByVal pobjDumpVariable As RecordHelper)

        ' With rows present, the count and the buy/sell totals are rebuilt and the first row is
        ' selected and scrolled into view.
        If ctlInheritedList.GetItemCount > 0 Then

            sbarTotal.Text = "TT =" & ctlInheritedList.GetItemCount
            SetTotalsToStatusStrip()

            ' SetTotalBuySellQty runs after the count label is set, on every non-empty refresh.
            SetTotalBuySellQty()
            ' code,For setting the selected item first on the list.
            Try
                If ctlInheritedList.Items.Count > 0 Then
                    ' Selection errors, such as the list changing while the first row is selected,
                    ' are ignored so the refresh still completes.
                    ctlInheritedList.Items(0).Selected = True
                    ctlInheritedList.Items(0).EnsureVisible()
                End If
            Catch ex As Exception
            End Try
        Else
            ' An empty list shows "TT =0" and clears the other status labels.
            sbarTotal.Text = "TT =" & ctlInheritedList.GetItemCount
            ClearStatusStrip()
        End If
    End Sub

    ''' <summary>
    ''' To set the Totals
    ''' </summary>
    ''' <remarks></remarks>
    Private Overloads Sub SetTotalsToStatusStrip()
        ' Called by CalculateTotals and GetLablelNSetFocus after they update the count label; a
        ' failure is only logged.
        Try
        Catch ex As Exception
            Logger.WriteLog("There was as problem while setting the text of status bars." & ex.Message)

        End Try
    End Sub


#End Region

#End Region

#Region "Form Events"

#End Region

#Region "Context Menu"

#End Region

End Class
