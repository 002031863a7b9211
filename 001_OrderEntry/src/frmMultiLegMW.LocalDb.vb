' Serves the multi-leg market watch form: it routes grid double-clicks and chart menu clicks,
' reads "^"-separated leg keys laid out as token^exchange^market, deletes rows, and turns the
' local database market watch controller into "~"-separated message text. GetDataFromLocalDB
' builds a full load: a 19 record for the market watch header, a 14 block of column definitions
' built by GetColumnInfo, a 61 block with one record per token, and a block of token info per row.
' GetAddedTokenForLocal and GetAddedTokensForLocal build the same 61 and token-info blocks for one
' row, or for every row from a start index to the end. All three walk MWTokensRowWise row by row
' and then leg by leg, up to MarketWatch.NoOfLegs, and skip cells that are Nothing.
Option Strict Off
Option Explicit On

Imports TransactionPlugIn
Imports LDB.LocalMarketWatch
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Concurrent
Imports Constants.ReportConstants
Imports Constants.General
Imports MultiLegMW.MultiLegMW
Imports ObjectListView
Imports LDB.LocalDB


Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm

    Private Sub ctlMarketWatchControl_DoubleClick(ByVal Row As Integer, ByVal col As Integer) Handles ctlMarketWatchControl.GridItemDoubleClicked
        Dim objMwColumn() As MultiLegMW.MWColumn
        Dim strColumnName As String
        Dim frmMDI As frmMDI
        Try
            objMwColumn = mobjMarketWatchHelper.getMarketWatchControl.MW_Columns_Array
            strColumnName = objMwColumn(col).Name.Trim.ToUpper
            ' Removes everything up to and including the first "." (for example "LEG1.LTP" becomes
            ' "LTP"). A name with no dot gives IndexOf -1, so Remove(0, 0) keeps the whole name.
            strColumnName = strColumnName.Remove(0, strColumnName.IndexOf(".") + 1)
            If SetMultiFrmOnwer Is Nothing Then
                frmMDI = Me.MdiParent
            Else
                frmMDI = modMDI.gfrmMDIMain
            End If
        Catch ex As Exception
            ' Any failure while reading the column, such as col being past the end of the array,
            ' ends the handler without taking any action.
            Exit Sub
        End Try

        If InStr(strColumnName, "LTP", CompareMethod.Text) Then
            If gintCurrentSegment = SELRANEX_EQUITY_VALUE Then
                ShowSecurityDetails(gstrCMSymbol, gstrCMSeries, gstrCMExchange)
            ElseIf gintCurrentSegment = SELRANEX_DERIVATIVE_VALUE Then
                ShowContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
            ElseIf gintCurrentSegment = SELRANEX_COMMODITIES_VALUE Then
                ' For commodities the window depends on the exchange id looked up from
                ' gstrFNOExchange. If the exchange matches none of the listed ones, nothing opens.
                If gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = EX_NMCE_VALUE Then
                    ShowNMCEContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                ElseIf gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = EX_MCX_VALUE Then
                    ShowMCXContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                ElseIf gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = EX_NCDEX_VALUE Then
                    ShowNCDEXContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                ElseIf gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = EX_DGCX_VALUE Then
                    ShowDGCXContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                ElseIf gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = EX_ZALVITRO_VALUE Then
                    ShowBSECOMMContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                End If
            ElseIf gintCurrentSegment = SELRANEX_CURRENCY_VALUE Then
                If gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = EX_NSE_VALUE Then
                    ShowNseCurrencyContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                ElseIf gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = gobjUtilityEMS.GetExchangeId(EX_USE) Then
                    ShowZALVITROCurrencyContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                End If
            End If
        ElseIf InStr(strColumnName, gstrSymbolColNm, CompareMethod.Text) Then
            gfrmMDIMain.ShowMarketByPrice(New KeyEventArgs(Keys.Escape))
        ElseIf InStr(strColumnName, "TOT TRD QTY", CompareMethod.Text) Then
            gfrmMDIMain.ShowMarketMovement(Nothing)
        ElseIf InStr(strColumnName, gstrBuyQtyColNm, CompareMethod.Text) <> 0 OrElse InStr(strColumnName, gstrBuyPriceColNm, CompareMethod.Text) <> 0 Then
            ' Buy and sell columns open the order entry for gintCurrentSegment. A segment outside
            ' the four listed ones does nothing.
            If gintCurrentSegment = SELRANEX_EQUITY_VALUE Then
                gfrmMDIMain.CMBuyOrder(New KeyEventArgs(Keys.Escape))
            ElseIf gintCurrentSegment = SELRANEX_DERIVATIVE_VALUE Then
                gfrmMDIMain.FNOBuyOrder(New KeyEventArgs(Keys.Escape))
            ElseIf gintCurrentSegment = SELRANEX_COMMODITIES_VALUE Then
                gfrmMDIMain.CommoditiesBuyOrder(New KeyEventArgs(Keys.Escape))
            ElseIf gintCurrentSegment = SELRANEX_CURRENCY_VALUE Then
                gfrmMDIMain.CurrencyBuyOrder(New KeyEventArgs(Keys.Escape))
            End If
        ElseIf InStr(strColumnName, gstrSellQtyColNm, CompareMethod.Text) <> 0 OrElse InStr(strColumnName, gstrSellPriceColNm, CompareMethod.Text) <> 0 Then
            If gintCurrentSegment = SELRANEX_EQUITY_VALUE Then
                gfrmMDIMain.CMSellOrder(New KeyEventArgs(Keys.Escape))
            ElseIf gintCurrentSegment = SELRANEX_DERIVATIVE_VALUE Then
                gfrmMDIMain.FNOSellOrder(New KeyEventArgs(Keys.Escape))
            ElseIf gintCurrentSegment = SELRANEX_COMMODITIES_VALUE Then
                gfrmMDIMain.CommoditiesSellOrder(New KeyEventArgs(Keys.Escape))
            ElseIf gintCurrentSegment = SELRANEX_CURRENCY_VALUE Then
                gfrmMDIMain.CurrencySellOrder(New KeyEventArgs(Keys.Escape))
            End If
        End If

    End Sub
    ''' <summary>
    ''' Method which converts key into the proper format.
    ''' </summary>
    ''' <param name="pstrKey"></param>
    ''' <returns>String Object</returns>
    Public Shared Function ConvertKeyFormat(ByVal pstrKey As String) As String
        Dim strExchangeID As String = ""
        Dim strToken As String = ""
        Dim strMarketID As String = ""
        Dim strNewKey As String = ""
        ' Reorders a token^exchange^market key into "||market||token||exchange". For example,
        ' "1234^1^2" becomes "||1||1234||1" with market 2 first, so the result is "||2||1234||1".
        ' Split always returns at least one element, so a key with fewer than three parts throws
        ' IndexOutOfRangeException when it reads strArray(1) or strArray(2).
        Dim strArray() As String = pstrKey.Split("^")

        If Not strArray Is Nothing Then
            If strArray.Length > 0 Then
                strToken = strArray(0)
                strExchangeID = strArray(1)
                strMarketID = strArray(2)
                strNewKey = "||" & strMarketID & "||" & strToken & "||" & strExchangeID
            End If
        End If

        Return strNewKey

    End Function
    ''' <summary>
    ''' Extracts the excahge id from the given key which will be in the [token]-[ex id]-[market id] format
    ''' </summary>
    ''' <param name="pstrKey">String singnifying the key</param>
    ''' <returns>Exchange id if the key is non empty. Otherwise, empty string.</returns>
    Public Shared Function GetExchangeIdFromSelectedLegKey(ByVal pstrKey As String) As String
        ' Returns part 1 of the key, so "1234^1^2" gives "1". The key must contain at least one
        ' "^", otherwise reading strArray(1) throws.
        Dim strArray() As String = pstrKey.Split("^")
        Dim exchangeId As String = ""
        If Not strArray(1) = "" Then
            exchangeId = strArray(1)
        End If
        Return exchangeId
    End Function

    ''' <summary>
    ''' Extracts the market id from the given key which will be in the [token]-[ex id]-[market id] format
    ''' </summary>
    ''' <param name="pstrKey">String singnifying the key</param>
    ''' <returns>Market id if the key is non empty. Otherwise, empty string.</returns>
    Public Shared Function GetMarketIdFromSelectedLegKey(ByVal pstrKey As String) As String
        ' Returns part 2 of the key, so "1234^1^2" gives "2". A key with fewer than three
        ' "^"-separated parts throws on strArray(2).
        Dim strArray() As String = pstrKey.Split("^")
        Dim marketId As String = ""
        If Not strArray(2) = "" Then
            marketId = strArray(2)
        End If
        Return marketId
    End Function

    ''' <summary>
    ''' Extracts the token from the given key which will be in the [token]-[ex id]-[market id] format
    ''' </summary>
    ''' <param name="pstrKey">String singnifying the key</param>
    ''' <returns>Token if the key is non empty. Otherwise, empty string.</returns>
    Public Shared Function GetTokenFromSelectedLegKey(ByVal pstrKey As String) As String
        ' Returns part 0 of the key, so "1234^1^2" gives "1234". Split always returns at least one
        ' element, so index 0 exists for any non-null key.
        Dim strArray() As String = pstrKey.Split("^")
        Dim token As String = ""
        If Not strArray(0) = "" Then
            token = strArray(0)
        End If
        Return token
    End Function

    ''' <summary>
    ''' Method Handles Deletion Of Selected Row ,also update it in DataBase
    ''' </summary>
    ''' <remarks>Calls Helper Method DeleteRow</remarks>
    Public Sub DeleteScrip()
        ' Acts on the control's current row, and only when that index lies inside MW_Rows_Array.
        ' The MWRow is captured before any deletion so the helper still receives the removed row's
        ' data.
        Dim intCurrentRow As Integer = ctlMarketWatchControl.CurRow
        If ctlMarketWatchControl.MW_Rows_Array.Length > intCurrentRow Then
            Dim curRow As MultiLegMW.MWRow = ctlMarketWatchControl.MW_Rows_Array(intCurrentRow)
            ' A fixed market watch never allows deletion; the user only gets an information box.
            If (Not (mblnISFixedMW)) Then
                ' In local mode the row is removed with no confirmation. The order is: first from
                ' the controller's store by market watch id and current row, then from the grid,
                ' then from the helper. Symbol settings are saved last.
                If gblnMarketWatchLocal = True Then
                    If ctlMarketWatchControl.MW_Rows_Array.Length = 0 Then Return
                    Me.mobjMarketWatchController.DeleteMarketWatchRow(mobjMarketWatchController.MarketWatch.Id, ctlMarketWatchControl.CurRow)
                    ctlMarketWatchControl.DeleteRow(ctlMarketWatchControl.CurRow)
                    Me.mobjMarketWatchHelper.DeleteRow(ctlMarketWatchControl.CurRow, curRow, False)
                    SaveSymbolSettings(False)
                Else
                    ' Button2 makes "No" the default answer. Only the grid and the helper are
                    ' updated in this mode.
                    If MessageBox.Show(Me, "Are you Sure you want to Delete selected Script?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                        ctlMarketWatchControl.DeleteRow(intCurrentRow)
                        Me.mobjMarketWatchHelper.DeleteRow(intCurrentRow, curRow, False)
                    End If
                End If
                ' Runs the grid click handler again for the control's current cell after either
                ' kind of deletion, as if the user had clicked it.
                ctlMarketWatchControl_GridItemClicked(ctlMarketWatchControl.CurRow, ctlMarketWatchControl.CurCol)
            Else
                MessageBox.Show("Deletion Of Scrips Not Allowed.", "Fixed MarketWatch", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Open chart
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub mntChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntChart.Click
        ' Does nothing when the grid has no row info for mintSelectedRow or when the helper
        ' returns no selected-leg key.
        If ctlMarketWatchControl.GetRowInfo(mintSelectedRow) Is Nothing Then Exit Sub
        Dim strKey As String = Me.mobjMarketWatchHelper.getCurrentlySelectedLegsKey

        If strKey IsNot Nothing Then
            Dim strArray() As String = strKey.Split("^")
            OpenChartWindow(strKey)
        End If
    End Sub
    ''' <summary>
    ''' Uses the same guards as mntChart_Click, but can open a different window depending on the
    ''' key.
    ''' </summary>
    Private Sub mntChartForZALVITRO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntChartForZALVITRO.Click
        If ctlMarketWatchControl.GetRowInfo(mintSelectedRow) Is Nothing Then Exit Sub
        Dim strKey As String = Me.mobjMarketWatchHelper.getCurrentlySelectedLegsKey

        If strKey IsNot Nothing Then
            Dim strArray() As String = strKey.Split("^")
            ' Only ZALVITRO equity keys open frmZALVITROCharts, and the scrip is looked up from key parts 1,
            ' 0 and 2 (exchange, token, market). Every other key gets the common chart window.
            If strArray(1) = Constants.General.EX_ZALVITRO_VALUE AndAlso strArray(2) = Constants.General.SELRANEX_EQUITY_VALUE Then
                Dim objfrmZALVITROCharts As New frmZALVITROCharts
                objfrmZALVITROCharts.MdiParent = modMDI.gfrmMDIMain
                ' CInt and CLng throw on non-numeric key parts. The script lookup uses exchange,
                ' token and market in that argument order.
                Dim objSecurity As Utilities.SecurityBase = gobjUtilityScript.GetScript(CInt(strArray(1)), CLng(strArray(0)), CInt(strArray(2)))
                objfrmZALVITROCharts.Symbol = objSecurity.Symbol
                objfrmZALVITROCharts.ScripCode = CStr(objSecurity.Token)
                objfrmZALVITROCharts.Show()
                ' Symbol and ScripCode are set before Show and OpenReport, so the report opens
                ' with them already in place.
                objfrmZALVITROCharts.OpenReport()
            Else
                OpenChartWindow(strKey)
            End If
        End If

    End Sub

#Region "LocalDB"
    ''' <summary>
    ''' Builds the complete message text for a market watch. If a caller supplies
    ''' pobjMWTokensRowWise, that grid replaces the controller's own and its length alone sets the
    ''' row count.
    ''' </summary>
    Public Shared Function GetDataFromLocalDB(ByRef pobjMarketWatchController As LDB.LocalMarketWatch.MarketWatchController, Optional ByVal pobjMWTokensRowWise As LDB.LocalMarketWatch.MarketWatchToken()() = Nothing) As String
        Dim sb As New StringBuilder
        Dim lintNoOfLegs As Integer
        Dim lintNoOfRows As Integer
        Dim objMWTokensRowWise As LDB.LocalMarketWatch.MarketWatchToken()() = Nothing
        ' Errors are passed on to the caller, so no partial message is returned.
        Try
            If pobjMWTokensRowWise Is Nothing Then
                objMWTokensRowWise = pobjMarketWatchController.MWTokensRowWise
                ' Row count is the length of the controller's filled grid, so a short last row
                ' or a gap in the row numbers loses no token. With no tokens there are no rows.
                lintNoOfRows = If(pobjMarketWatchController.MarketWatchTokens.Count > 0, objMWTokensRowWise.Length, 0)
            Else
                objMWTokensRowWise = pobjMWTokensRowWise
                lintNoOfRows = pobjMWTokensRowWise.Length
            End If
            ' The leg count sets the inner loop bound for both token blocks and the column width
            ' of the last header.
            lintNoOfLegs = pobjMarketWatchController.MarketWatch.NoOfLegs
            '19 Message '
            sb.Append("0||")
            sb.Append(19)
            sb.Append("~")
            sb.Append(GetMarketWatchInfo(pobjMarketWatchController.MarketWatch))
            sb.Append("~")
            '14 Message '
            sb.Append("0||")
            sb.Append(pobjMarketWatchController.MarketWatchSelectedFields.Count)
            sb.Append("|")
            sb.Append(14)
            sb.Append("~")
            Dim inti As Integer = 0

            For Each pobjMWField As LDB.LocalMarketWatch.MarketWatchField In pobjMarketWatchController.MarketWatchSelectedFields
                If Not pobjMWField Is Nothing Then
                    ' Under Option Strict Off the numeric FormulaID converts to Boolean, so any
                    ' non-zero value counts as a formula. All formula columns take their screen
                    ' field from FormulaScreenFieldsHash under the fixed key 2283; other columns
                    ' look theirs up in ScreenFieldsHash by FieldId.
                    If pobjMWField.FormulaID Then
                        sb.Append(GetColumnInfo(pobjMarketWatchController, pobjMWField, pobjMarketWatchController.FormulaScreenFieldsHash(CLng("2283")), inti))
                    Else
                        sb.Append(GetColumnInfo(pobjMarketWatchController, pobjMWField, pobjMarketWatchController.ScreenFieldsHash(CLng(pobjMWField.FieldId)), inti))
                    End If
                    sb.Append("~")
                    inti = inti + 1
                End If
            Next
            '61 Message '
            sb.Append("0||")

            ' The 61 header count is rows times legs; for example, 3 rows of 2 legs give 6. Cells
            ' that are Nothing produce no record below, so fewer records than this count can
            ' follow.
            sb.Append(lintNoOfRows * lintNoOfLegs)

            sb.Append("|")
            ' The array is sized from ScreenFieldsHash but filled from ScreenFieldsArray. After
            ' sorting, its last element is the highest screen position, which goes into the 61
            ' header. An empty hash makes the index -1 and passes the error to the caller.
            Dim objPoistions(pobjMarketWatchController.ScreenFieldsHash.Count - 1) As Integer
            For i As Integer = 0 To pobjMarketWatchController.ScreenFieldsArray.Count - 1
                objPoistions(i) = CType(pobjMarketWatchController.ScreenFieldsArray(i), LDB.LocalDb.Screen.ScreenField).Position
            Next
            Array.Sort(objPoistions)
            Dim intMaxPosition As Integer = objPoistions(objPoistions.Length - 1)
            sb.Append(intMaxPosition)
            sb.Append("~")
            ' Records are written row by row, then leg by leg, each ending with "~".
            For intRowIndex As Integer = 0 To lintNoOfRows - 1
                For intColIndex As Integer = 0 To lintNoOfLegs - 1
                    If Not objMWTokensRowWise(intRowIndex)(intColIndex) Is Nothing Then
                        sb.Append(Get61MessageFromLocal(pobjMarketWatchController, objMWTokensRowWise(intRowIndex)(intColIndex), False))
                        sb.Append("~")
                    End If
                Next
            Next
            ' The token-info header is "0||<rows>|<5 * legs>~". For example, 3 rows of 2 legs give
            ' "0||3|10~".
            sb.Append("0||")
            sb.Append(lintNoOfRows)
            sb.Append("|")
            sb.Append(5 * lintNoOfLegs)
            sb.Append("~")
            For intRowIndex As Integer = 0 To lintNoOfRows - 1
                For intColIndex As Integer = 0 To lintNoOfLegs - 1
                    If Not objMWTokensRowWise(intRowIndex)(intColIndex) Is Nothing Then
                        sb.Append(GetTokenInfo(objMWTokensRowWise(intRowIndex)(intColIndex)))
                        ' intColIndex stays below lintNoOfLegs, so every token info is followed by
                        ' "|", the last one included. Each row then ends with "~", even when all
                        ' its cells are Nothing.
                        If intColIndex <> lintNoOfLegs Then
                            sb.Append("|")
                        End If
                    End If
                Next
                sb.Append("~")
            Next
        Catch ex As Exception
            Throw

        End Try
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Builds the 61 and token-info blocks for the single row pintRowNo. pblnAddBlankRow is passed
    ''' on to Get61MessageFromLocal.
    ''' </summary>
    Private Function GetAddedTokenForLocal(ByVal pintRowNo As Integer, Optional ByVal pblnAddBlankRow As Boolean = False) As String
        Dim sb As New StringBuilder
        Dim lintNoOfLegs As Integer
        Try
            lintNoOfLegs = mobjMarketWatchController.MarketWatch.NoOfLegs
            '61 Message '
            sb.Append("0||")
            ' Unlike GetDataFromLocalDB, this 61 header carries the leg count and the number of
            ' entries in ScreenFieldsHash, not rows times legs and the highest position.
            sb.Append(lintNoOfLegs)
            sb.Append("|")
            sb.Append(mobjMarketWatchController.ScreenFieldsHash.Count)
            sb.Append("~")
            For inti As Integer = 0 To lintNoOfLegs - 1
                If Not mobjMarketWatchController.MWTokensRowWise(pintRowNo)(inti) Is Nothing Then
                    sb.Append(Get61MessageFromLocal(mobjMarketWatchController, mobjMarketWatchController.MWTokensRowWise(pintRowNo)(inti), pblnAddBlankRow))
                    sb.Append("~")
                End If
            Next
            '11 Message '
            sb.Append("0||")
            ' The token-info block always declares one row. Each token info is followed by "|",
            ' and no closing "~" is written.
            sb.Append(1)
            sb.Append("|")
            sb.Append(5 * lintNoOfLegs)
            sb.Append("~")
            For intColIndex As Integer = 0 To lintNoOfLegs - 1
                If Not mobjMarketWatchController.MWTokensRowWise(pintRowNo)(intColIndex) Is Nothing Then
                    sb.Append(GetTokenInfo(mobjMarketWatchController.MWTokensRowWise(pintRowNo)(intColIndex)))
                    sb.Append("|")
                End If
            Next
        Catch ex As Exception
            ' Errors, such as pintRowNo being outside MWTokensRowWise, are only logged. The caller
            ' then gets whatever text was built before the failure, which may be empty.
            Infrastructure.Logger.WriteLog("Error in GetAddedTokenForLocal")
        End Try
        Return sb.ToString
    End Function
    ''' <summary>
    ''' Returns the Added Tokens to sending in the UnSubscribe Message 
    ''' NOTE: Only Non Blank Rows are considered
    ''' </summary>
    ''' <param name="pintRowNo"></param>
    ''' <returns></returns>
    Private Function GetAddedTokensForLocal(ByVal pintRowNo As Integer) As String
        ' Builds the 61 and token-info blocks for every row from pintRowNo to the end of
        ' MWTokensRowWise. Errors are passed on to the caller.
        Dim lintNoOfRows As Integer
        Dim AddedRows As Integer
        Dim lintNoOfLegs As Integer
        Dim objMWTokensRowWise As LDB.LocalMarketWatch.MarketWatchToken()() = Nothing
        Dim sb As New StringBuilder
        Try
            objMWTokensRowWise = mobjMarketWatchController.MWTokensRowWise
            lintNoOfRows = objMWTokensRowWise.GetLength(0)
            ' GetLength(0) on this jagged array is its row count. For example, 5 rows with
            ' pintRowNo 3 give 2 added rows (3 and 4), and with 2 legs the header declares 4.
            AddedRows = mobjMarketWatchController.MWTokensRowWise.GetLength(0) - pintRowNo
            lintNoOfLegs = mobjMarketWatchController.MarketWatch.NoOfLegs

            sb.Append("0||")
            sb.Append(AddedRows * lintNoOfLegs)
            sb.Append("|")
            ' The highest screen position is computed exactly as in GetDataFromLocalDB, with the
            ' same dependence on ScreenFieldsHash not being empty.
            Dim objPoistions(mobjMarketWatchController.ScreenFieldsHash.Count - 1) As Integer
            For i As Integer = 0 To mobjMarketWatchController.ScreenFieldsArray.Count - 1
                objPoistions(i) = CType(mobjMarketWatchController.ScreenFieldsArray(i), LDB.LocalDb.Screen.ScreenField).Position
            Next
            Array.Sort(objPoistions)
            Dim intMaxPosition As Integer = objPoistions(objPoistions.Length - 1)
            sb.Append(intMaxPosition)
            sb.Append("~")
            ' The loop runs one step past the last row. The lintNoOfRows > intRowIndex check skips
            ' that extra step, so no index is read out of range.
            For intRowIndex As Integer = pintRowNo To lintNoOfRows
                For intColIndex As Integer = 0 To lintNoOfLegs - 1
                    If lintNoOfRows > intRowIndex Then
                        If Not objMWTokensRowWise(intRowIndex)(intColIndex) Is Nothing Then
                            sb.Append(Get61MessageFromLocal(mobjMarketWatchController, objMWTokensRowWise(intRowIndex)(intColIndex), False))
                            sb.Append("~")
                        End If
                    End If
                Next
            Next
            '11 Message '
            sb.Append("0||")
            sb.Append(AddedRows)
            sb.Append("|")
            sb.Append(5 * lintNoOfLegs)
            sb.Append("~")
            ' Each row in range ends with "~". Each token info inside it is followed by "|",
            ' because intColIndex never reaches lintNoOfLegs.
            For intRowIndex As Integer = pintRowNo To lintNoOfRows
                If lintNoOfRows > intRowIndex Then
                    For intColIndex As Integer = 0 To lintNoOfLegs - 1
                        If Not objMWTokensRowWise(intRowIndex)(intColIndex) Is Nothing Then
                            sb.Append(GetTokenInfo(objMWTokensRowWise(intRowIndex)(intColIndex)))
                            If intColIndex <> lintNoOfLegs Then
                                sb.Append("|")
                            End If
                        End If
                    Next
                    sb.Append("~")
                End If
            Next
        Catch ex As Exception
            Throw

        End Try
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Packs the market watch header into 20 pipe-joined slots. Slots 16 to 18 hold NoOfLegs,
    ''' SortType and SortFrequency, and slot 19 is never set, so String.Join writes it as empty and
    ''' the text ends with "|". Any conversion failure is swallowed and gives "".
    ''' </summary>
    Private Shared Function GetMarketWatchInfo(ByRef pobjMarketWatch As LDB.LocalMarketWatch.MarketWatch) As String
        Dim arrData(19) As String
        Try
            arrData(0) = pobjMarketWatch.Id
            arrData(1) = pobjMarketWatch.UserId
            arrData(2) = pobjMarketWatch.Name
            arrData(3) = pobjMarketWatch.SegmentId
            arrData(4) = pobjMarketWatch.Format
            arrData(16) = pobjMarketWatch.NoOfLegs
            arrData(17) = pobjMarketWatch.SortType
            arrData(18) = pobjMarketWatch.SortFrequency
            arrData(5) = pobjMarketWatch.CreatedBy
            arrData(6) = pobjMarketWatch.CreatedAt
            arrData(7) = pobjMarketWatch.LastUpdatedBy
            arrData(8) = pobjMarketWatch.LastUpdatedAt
            arrData(9) = pobjMarketWatch.Field1
            arrData(10) = pobjMarketWatch.Field2
            arrData(11) = pobjMarketWatch.Field3
            arrData(12) = pobjMarketWatch.Field4
            arrData(13) = pobjMarketWatch.RowState
            arrData(14) = pobjMarketWatch.Type
            arrData(15) = pobjMarketWatch.Admin
            Return String.Join("|", arrData)
        Catch ex As Exception
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Packs one column definition into 15 pipe-joined slots. Every slot starts as "", so slot 14,
    ''' and slots 4 and 5 when no formula matches, come out empty. Slot 3 is the caller's running
    ''' position and slot 10 is the screen field's own Position.
    ''' </summary>
    Public Shared Function GetColumnInfo(ByRef pobjMarketWatchController As LDB.LocalMarketWatch.MarketWatchController, ByRef pobjMWField As LDB.LocalMarketWatch.MarketWatchField, ByRef pobjScreenField As LDB.LocalDb.Screen.ScreenField, ByVal pintPosition As Integer) As String
        Dim arrData(14) As String
        Try
            For i As Integer = 0 To arrData.Length - 1
                arrData(i) = ""
            Next
            arrData(0) = pobjMWField.Id
            arrData(1) = pobjMWField.FieldId
            arrData(2) = pobjMWField.LegId
            arrData(3) = pintPosition
            ' Only a positive FormulaID is looked up here. Every user formula whose Id matches
            ' fills the name and formula slots and marks the field Selected, so the last match
            ' wins.
            If pobjMWField.FormulaID > 0 Then
                Dim objMarketWatchUserFormulas As ArrayList = pobjMarketWatchController.MarketWatchUserFormulas
                For inti As Integer = 0 To objMarketWatchUserFormulas.Count - 1
                    If CType(objMarketWatchUserFormulas(inti), MultiLegMW.FormulaData).Id = pobjMWField.FormulaID Then
                        arrData(4) = CType(objMarketWatchUserFormulas(inti), MultiLegMW.FormulaData).FormulaName
                        arrData(5) = CType(objMarketWatchUserFormulas(inti), MultiLegMW.FormulaData).Formula
                        pobjMWField.Selected = True
                    End If
                Next
            Else
                arrData(4) = pobjMWField.DisplayName
                arrData(5) = ""
            End If
            arrData(6) = pobjMWField.Field3
            arrData(7) = pobjScreenField.Alignment
            ' Slot 8 is always 0.
            arrData(8) = 0
            arrData(9) = pobjScreenField.DataType
            arrData(10) = pobjScreenField.Position
            arrData(11) = pobjMWField.SortOrder
            arrData(12) = pobjMWField.SortSequence
            arrData(13) = pobjMWField.RowState
            Return String.Join("|", arrData)
        Catch ex As Exception
            Throw
        End Try
        Return ""
    End Function

#End Region

End Class
