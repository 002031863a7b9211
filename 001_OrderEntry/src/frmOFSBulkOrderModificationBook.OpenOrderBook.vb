' Opens and filters an order book of bulk orders and releases the chosen ones through a server
' call. OpenOrderBook first looks up the requested script and asks HasScripSelectionChanged
' whether the current filter already covers it. If it does, the form is only shown again. If not,
' it fills the search control, pushes the filter into the order book (and the trade book when the
' combined book is checked) and calls ListOrder. GetValue turns key-map names into values from the
' selected row, and PopulateScripColl feeds the temporary market watch. The Release buttons, the
' focus helpers and the column-index fields work on the same ctlInheritedList.
Imports System.Web
Imports System.Math
Imports Constants
Imports CommonFunctions
Imports Constants.General
Imports LocalDb
Imports KeyMaps
Imports Utilities
Imports GUI
Imports InheritedList
Imports CustomCommandLink
Imports ElreLio
Imports ConfigTradingScreens
Imports Infrastructure.Logger


Partial Public Class frmOFSBulkOrderModificationBook
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Set to True by the list's GotFocus handler and back to False by its LostFocus handler.
    ''' </summary>
    Private mblnFocusOnOrdList As Boolean
    Private mobjOrderScreen As LocalDb.ScreenSQL
    ''' <summary>
    ''' Column positions in the list; a negative value means the column is not displayed, so
    ''' GetValue returns "" for that total and CopyOrderNumerInClipBoard asks the user to add the
    ''' order number column.
    ''' </summary>
    Private mintTotalValueIndex As Short
    Private mintExOrderNoIndex As Short
    Private mintTotaQtyIndex As Short
    Private mintTotalPenQtyColIndx As Short
    ''' <summary>
    ''' Temporary market watch built by OpenMarketWatch from mobjScripColl, which PopulateScripColl
    ''' fills, wrapped in mobjSearchEventArg.
    ''' </summary>
    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As Search.SearchEventArgs
    Private mobjScripColl As ScriptCollection

    ''' <summary>
    ''' Handler signature that receives one order id as a Long.
    ''' </summary>
    Public Delegate Sub EditOrderEventEventHandler(ByVal plngOrderId As Long)

    ''' <summary>
    ''' All ids come in as strings, and "0" for exchange, market or segment means "ALL". For
    ''' example, exchange "0" gives no script lookup, so the book is always rebuilt with exchange
    ''' set to ALL. Expiry, strike and option type are passed on from the search control, not from
    ''' the matching parameters.
    ''' </summary>
    Public Sub OpenOrderBook(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, _
                            ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, _
                            ByVal pstrSeries As String, _
                            ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, _
                            ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, _
                            ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, _
                            ByVal pstrAggregate As String, ByVal pstrStatus As String)

        Dim pobjIScrip As Utilities.IScript = Nothing
        ' The script is looked up only when exchange, token and market are all non-zero; otherwise
        ' pobjIScrip stays Nothing and the book is rebuilt below.
        If CDbl(pstrExchangeId) <> 0 AndAlso CDbl(pstrToken) <> 0 AndAlso CDbl(pstrMarketId) <> 0 Then
            pobjIScrip = gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), CInt(pstrMarketId))
        End If
        ' The book is rebuilt when no script is known or the current filter would not show this
        ' one. If the filter already covers it, the Else branch only brings the form forward.
        If pobjIScrip Is Nothing OrElse HasScripSelectionChanged(pobjIScrip) Then

            Me.SetSymbol = pstrSymbol
            Me.SetSeries = pstrSeries

            If pstrExchangeId = "0" Then
                ctlSearchControl.selectedExchange = "ALL"
            Else
                ' Any non-zero exchange is shown as the fixed EX_ZALVITRO value, not as the text
                ' for the given id; a non-zero market likewise becomes SELRANEX_OFS.
                ctlSearchControl.selectedExchange = EX_ZALVITRO
            End If

            If pstrMarketId = "0" Then
                ctlSearchControl.selectedMarket = "ALL"
            Else
                ctlSearchControl.selectedMarket = SELRANEX_OFS
            End If

            If pstrSegmentId = "0" Then
                ctlSearchControl.selectedSegment = "ALL"
            Else
                ctlSearchControl.selectedSegment = gobjUtilityEMS.GetSegmentString(pstrSegmentId)
            End If

            ctlSearchControl.SelectedSymbol = pstrSymbol
            ' Contract fields are cleared first, so they stay blank unless the contract block
            ' below fills them.
            ctlSearchControl.SelectedDisplayExpiryDate = ""
            ctlSearchControl.SelectedDisplayStrikePrice = ""

            ctlSearchControl.SelectedOptionType = ""


            ' The string ids are compared with numbers here, so contract details are read only
            ' when the market id is above 1.
            If pstrExchangeId > 0 AndAlso pstrMarketId > 1 AndAlso pstrToken > 0 Then

                Dim objContractBase As ContractBase = CType(pobjIScrip, ContractBase)

                ' CType of a Nothing script gives Nothing, so this check also covers the case
                ' where no lookup was made.
                If Not objContractBase Is Nothing Then
                    ctlSearchControl.SelectedDisplayExpiryDate = objContractBase.DisplayExpiryDate
                    ctlSearchControl.SelectedOptionType = objContractBase.OptionType

                    ' A strike of -0.01 or -1 is not copied, and the strike field then stays
                    ' blank.
                    If objContractBase.DisplayStrikePrice <> -0.01 AndAlso objContractBase.DisplayStrikePrice <> -1 Then
                        ctlSearchControl.SelectedDisplayStrikePrice = CStr(objContractBase.DisplayStrikePrice)
                    End If
                End If

            End If

            ctlSearchControl.LoginDetails = gobjUtilityLoginDetails

            ' A Nothing or blank account is normalised to "" so the Trim calls below cannot meet a
            ' null.
            If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
                pstrBackOfficeId = ""
            End If
            ctlSearchControl.SelectedAccount = pstrBackOfficeId

            If pstrBackOfficeId.Trim.Length = 0 Then


                ' With no account given, the control shows the login's account prefix when one
                ' exists. pstrBackOfficeId itself stays "" for the value setters below.
                If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                    ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
                End If
            Else

                ' The account is read back from the control, so the setters get exactly what the
                ' search control holds.
                pstrBackOfficeId = ctlSearchControl.SelectedAccount

            End If


            ' Both setters and ListOrder run only after the search control has been filled, so
            ' they see the same expiry, strike and option type.
            SetOrderBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, _
                                                    pstrSymbol, pstrSeries, _
                                                    pstrInstrumentType, _
                                                    ctlSearchControl.SelectedDisplayExpiryDate, _
                                                    ctlSearchControl.SelectedStrikePrice, _
                                                    ctlSearchControl.SelectedOptionType, pstrBuySellIndicator, pstrIntraDay, _
                                                     pstrGroup, pstrBookType, pstrAggregate, pstrStatus, _
                                               ctlSearchControl.SelectedLongExpiryDate, Nothing, "", "")

            ' With the combined book checked, the trade book gets the same filter; the trailing
            ' argument list is one shorter than the order book's.
            If chkShowCombinedBook.Checked = True Then
                SetTradeBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, _
                                                         pstrSymbol, pstrSeries, _
                                                         pstrInstrumentType, _
                                                         ctlSearchControl.SelectedDisplayExpiryDate, _
                                                         ctlSearchControl.SelectedStrikePrice, _
                                                         ctlSearchControl.SelectedOptionType, pstrBuySellIndicator, pstrIntraDay, _
                                                          pstrGroup, pstrBookType, pstrAggregate, pstrStatus, _
                                                    ctlSearchControl.SelectedLongExpiryDate, Nothing, "")

            End If

            Me.Visible = True
            Me.Invalidate()

            ' Reloads the list after the new filter values are in place.
            ListOrder(False, False, "", "", "", "", "", "", Nothing)

        Else
            ' The filter already covers this script, so the rows are kept and the window is only
            ' shown, activated and repainted.
            Me.Visible = True
            Me.Activate()
            Me.Invalidate()

        End If
    End Sub

    ''' <summary>
    ''' Returns True when the current filter would not show this script, so the book must be
    ''' reloaded for it. Filter slots read here: 0 exchange, 2 symbol, 3 expiry, 4 strike, 5
    ''' segment, 6 market, 7 option type. Any exception, including an unset filter array, is logged
    ''' and returns True, so the book is reloaded.
    ''' </summary>
    Private Function HasScripSelectionChanged(ByRef pobjIScrip As Utilities.IScript) As Boolean
        ' Starts False and is set True by the first filter slot that the script fails. The
        ' contract checks further down can each set it independently.
        Dim lblnChanged As Boolean = False

        ' The ids are turned into their display strings so they can be compared with the text in
        ' the filter slots.
        Dim pstrExchangeId As String = gobjUtilityEMS.GetExchangeString(CStr(pobjIScrip.ExchangeId))
        Dim pstrMarketId As String = gobjUtilityEMS.GetMarketString(CStr(pobjIScrip.MarketId))

        Try
            ' With exchange, market and symbol all blank there is no usable filter yet, so a
            ' reload is asked for.
            If String.IsNullOrWhiteSpace(mstrFilterParam(0)) AndAlso _
                String.IsNullOrWhiteSpace(mstrFilterParam(6)) AndAlso _
                String.IsNullOrWhiteSpace(mstrFilterParam(2)) Then
                lblnChanged = True

            ElseIf UCase(mstrFilterParam(0)) = "ALL" AndAlso UCase(mstrFilterParam(6)) = "ALL" AndAlso mstrFilterParam(2).Trim.Length = 0 AndAlso Not pobjIScrip Is Nothing Then
                lblnChanged = True
            ElseIf Not mstrFilterParam(0) Is Nothing AndAlso mstrFilterParam(0).Trim.Length > 0 AndAlso UCase(mstrFilterParam(0)) <> "ALL" AndAlso pstrExchangeId <> mstrFilterParam(0).Trim.ToUpper Then
                lblnChanged = True
            ElseIf Not mstrFilterParam(2) Is Nothing AndAlso mstrFilterParam(2).Trim.Length > 0 AndAlso pobjIScrip.Symbol.Trim.ToUpper.IndexOf(mstrFilterParam(2).Trim.ToUpper) = -1 Then
                lblnChanged = True
            ElseIf Not mstrFilterParam(6) Is Nothing AndAlso mstrFilterParam(6).Trim.Length > 0 AndAlso UCase(mstrFilterParam(6)) <> "ALL" AndAlso pstrMarketId.Trim.ToUpper <> mstrFilterParam(6).Trim.ToUpper Then
                lblnChanged = True
            ElseIf pobjIScrip.MarketId > SELRANEX_EQUITY_VALUE Then
                Dim objContractBase As ContractBase = CType(pobjIScrip, ContractBase)

                'Check for expiry date if provided
                If Not mstrFilterParam(3) Is Nothing AndAlso mstrFilterParam(3).Trim.Length > 0 AndAlso objContractBase.DisplayExpiryDate.Trim.ToUpper <> mstrFilterParam(3).Trim.ToUpper Then
                    lblnChanged = True
                End If

                'Check for segment if provided
                If Not mstrFilterParam(5) Is Nothing AndAlso mstrFilterParam(5).Trim.Length > 0 AndAlso UCase(mstrFilterParam(5)) <> "ALL" Then
                    ' The contract's segment is derived from its instrument name and then compared
                    ' as segment text with the filter.
                    If gobjUtilityEMS.GetSegmentString(gobjUtilityEMS.GetSegmentIDBasedonInstrument(objContractBase.InstrumentName, "N")).ToString.Trim.ToUpper <> mstrFilterParam(5).Trim.ToUpper Then
                        lblnChanged = True
                    End If
                End If

                'Check for strike price if provided
                If Not mstrFilterParam(4) Is Nothing AndAlso mstrFilterParam(4).Trim.Length > 0 AndAlso IsNumeric(mstrFilterParam(4)) Then
                    If (objContractBase.DisplayStrikePrice.ToString.Trim.ToUpper <> CDec(mstrFilterParam(4).Trim.ToUpper)) Then
                        lblnChanged = True
                    End If
                End If

                'Check for option type if provided
                If Not mstrFilterParam(7) Is Nothing AndAlso mstrFilterParam(7).Trim.Length > 0 AndAlso Not String.IsNullOrWhiteSpace(objContractBase.OptionType) AndAlso Not mstrFilterParam(7).Trim.StartsWith(objContractBase.OptionType.ToCharArray()(0)) Then
                    lblnChanged = True
                End If
            End If
        Catch ex As Exception
            ' Any failure is logged and treated as changed, so the caller rebuilds the book
            ' instead of showing possibly stale rows.
            WriteLog("Error in HasScripSelectionChanged in OrderBook " & ex.Message)
            Return True
        End Try
        Return lblnChanged
    End Function

    ''' <summary>
    ''' Returns the selected row's value for a key-map name, or Nothing when the name is blank, no
    ''' key map controller exists, the mapped column is blank, or an error is logged.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Dim objColMap As KeyMaps.FormColumnMap
        GetValue = Nothing
        Dim pstrOrderColumnText As String = ""

        Try
            Dim blnContains As Boolean = False
            If Not pstrName Is Nothing AndAlso pstrName.Trim.Length > 0 Then
                If Not gobjKeyMapController Is Nothing Then
                    ' A mapped name is translated to its actual column header. An unmapped name is
                    ' used as the header itself.
                    objColMap = CType(MyBase.GetValue(pstrName, ""), KeyMaps.FormColumnMap)
                    If Not objColMap Is Nothing Then
                        pstrOrderColumnText = objColMap.ActualColumnName
                        If pstrOrderColumnText.Trim.Length > 0 Then blnContains = True
                    Else
                        pstrOrderColumnText = pstrName
                        blnContains = True
                    End If
                End If

                If blnContains Then
                    Select Case pstrName.Trim.ToUpper
                        Case KeyMapConstants.EXCHANGE.ToUpper
                            Dim pstrExchangeString As String = ctlInheritedList.GetSelectedValue(pstrOrderColumnText)
                            ' The exchange is returned as an id, converted from the display text
                            ' in the selected row.
                            Return gobjUtilityEMS.GetExchangeId(pstrExchangeString)

                        Case KeyMapConstants.MARKET.ToUpper()
                            Dim pstrSegmetString As String = ctlInheritedList.GetSelectedValue(pstrOrderColumnText)
                            ' The market id is not read from a column. It is derived from the
                            ' segment id and the row's "Inst Type" value; a blank segment falls
                            ' through and returns Nothing.
                            pstrSegmetString = gobjUtilityEMS.GetSegmentId(pstrSegmetString)

                            If Not String.IsNullOrWhiteSpace(pstrSegmetString) Then
                                Dim pstrInstrumentString As String = ctlInheritedList.GetSelectedValue("Inst Type")
                                Return CStr(gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(pstrSegmetString, pstrInstrumentString))
                            End If

                        Case KeyMapConstants.SEGMENT.ToUpper()
                            Dim pstrSegmetString As String = ctlInheritedList.GetSelectedValue(pstrOrderColumnText)
                            Return gobjUtilityEMS.GetSegmentId(pstrSegmetString)

                        Case KeyMapConstants.TOKEN.ToUpper
                            Return ctlInheritedList.GetSelectedValue(pstrOrderColumnText)

                        Case KeyMapConstants.KEY
                            ' The key is built from three recursive GetValue calls. Token "1234",
                            ' exchange "1" and market "2" give "1234^1^2"; if any part is blank,
                            ' Nothing is returned.
                            Dim pstrToken As String = CStr(GetValue(KeyMapConstants.TOKEN))
                            Dim pstrExchange As String = CStr(GetValue(KeyMapConstants.EXCHANGE))
                            Dim pstrMarket As String = CStr(GetValue(KeyMapConstants.MARKET))

                            If Not pstrToken Is Nothing AndAlso pstrToken.Trim.Length > 0 AndAlso Not pstrExchange Is Nothing AndAlso pstrExchange.Trim.Length > 0 AndAlso Not pstrMarket Is Nothing AndAlso pstrMarket.Trim.Length > 0 Then
                                Return pstrToken & "^" & pstrExchange _
                                        & "^" & pstrMarket
                            End If

                        Case KeyMapConstants.TOTALQTY
                            ' An empty list returns 0. A list without the quantity column returns
                            ' "", and otherwise the running total is returned.
                            GetValue = 0
                            If ctlInheritedList.GetItemCount > 0 Then
                                If mintTotaQtyIndex >= 0 Then
                                    Return mlngTotalQty
                                Else
                                    Return ""
                                End If
                            End If
                        Case KeyMapConstants.TOTALPENDINGQTY
                            GetValue = 0
                            If ctlInheritedList.GetItemCount > 0 Then
                                If mintTotalPenQtyColIndx >= 0 Then
                                    Return mlngTotalPendingQty
                                Else
                                    Return ""
                                End If
                            End If

                        Case KeyMapConstants.TOTALVALUE
                            GetValue = 0
                            If ctlInheritedList.GetItemCount > 0 Then
                                If mintTotalValueIndex >= 0 Then
                                    Return mdmlTotalOrderValue
                                Else
                                    Return ""
                                End If
                            End If

                        Case Else
                            ' Any other name returns the selected row's text in the mapped column.
                            Return ctlInheritedList.GetSelectedValue(pstrOrderColumnText)
                    End Select
                End If
            End If

        Catch ex As Exception
            ' The error is only logged; the caller gets whatever GetValue held at that point,
            ' usually Nothing.
            WriteLog("Error in frmListOrders.GetValue : " & ex.Message)
        End Try

        Return GetValue
    End Function

#Region " CancelOrder "

    ''' <summary>
    ''' Releases the checked rows when the list shows checkboxes, otherwise the selected rows. On
    ''' success those rows are removed from the list, with no reload.
    ''' </summary>
    Private Sub btnRelease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Six slots are declared but only slots 0 and 1 are filled, as parallel parameter names
        ' and values for the server call.
        Dim pstrOperationName(5), pstrOeStringSelected(5) As String
        Dim pstrResponse As String
        Dim plngrecCount As Integer
        Dim objcurrentItem As ListViewItem = Nothing

        If ctlInheritedList.CheckBoxes = True Then
            plngrecCount = ctlInheritedList.CheckedItems.Count

            If Me.ctlInheritedList.CheckedItems.Count > 0 Then
                objcurrentItem = Me.ctlInheritedList.CheckedItems(0)
            End If
        Else
            plngrecCount = ctlInheritedList.SelectedItems.Count
            If Me.ctlInheritedList.SelectedItems.Count > 0 Then
                objcurrentItem = Me.ctlInheritedList.SelectedItems(0)
            End If
        End If

        ' The wait cursor is set before validation, so every early Exit Sub below resets it to
        ' Default.
        Me.Cursor = Cursors.WaitCursor
        If plngrecCount = 0 Then

            MessageBox_Show(Me, "Select Order to Release", gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' A row whose first column is blank is treated as holding no order.
        If (objcurrentItem.SubItems(0).Text.Trim = "") Then

            MessageBox_Show(Me, "There is no Order to Release", gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Only Yes goes on; No and Cancel leave the list untouched.
        If ((MessageBox_Show(Me, "Are you Sure you want to Release selected Orders?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)) = Windows.Forms.DialogResult.Yes) Then

            pstrOperationName(0) = Constants.Orders.OE_ID
            ' SelectedNodes(False) supplies the order-id value; Release All passes True instead.
            pstrOeStringSelected(0) = SelectedNodes(False)

            pstrOperationName(1) = OrderConstants.PARAMBULKORDERMODE
            pstrOeStringSelected(1) = OrderConstants.PARAMBULKORDERMODERELEASE

            Try

                Me.EnabledDisable(False)
                pstrResponse = GetDataFromServer(OrderConstants.URL_UPLOAD_BULK_ORDERS, pstrOperationName, pstrOeStringSelected, False, Nothing, False, "")

                ' The reply is pipe-separated, with the status flag first and the message second.
                ' For example, "X|text" with X not the success flag shows "text" and keeps all
                ' rows.
                Dim lstrRes As String() = pstrResponse.Split("|"c)
                If (lstrRes(0) <> Constants.General.SUCCESS_FLAG) Then
                    MessageBox_Show(Me, lstrRes(1).ToString, gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                    Exit Try
                End If

                ' The indices are sorted and then removed from the highest down, so each removal
                ' does not shift the rows still to go. For indices 2 and 5, row 5 goes first and
                ' row 2 keeps its position.
                Dim lintIndices As New System.Collections.Generic.List(Of Integer)
                If ctlInheritedList.CheckBoxes = True Then
                    For Each lintIndex As Integer In ctlInheritedList.CheckedIndices
                        lintIndices.Add(lintIndex)
                    Next
                Else
                    For Each lintIndex As Integer In ctlInheritedList.SelectedIndices
                        lintIndices.Add(lintIndex)
                    Next
                End If
                lintIndices.Sort()
                For lintPos As Integer = lintIndices.Count - 1 To 0 Step -1
                    ' The list's record count is lowered once for each removed row, so it stays in
                    ' step with the rows shown.
                    ctlInheritedList.DecrementRecordCount()
                    ctlInheritedList.RemoveObjectAt(lintIndices(lintPos))
                Next
            Catch ex As Exception
                WriteLog("Exception " & ex.Message)
            End Try
            ' The controls are re-enabled after the Try, whether the server call succeeded, failed
            ' or threw.
            Me.EnabledDisable(True)

        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sends a release for every order with tag "RELEASEALL". Unlike the single release, this
    ''' handler removes no rows itself.
    ''' </summary>
    Private Sub btnReleaseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim pstrOperationName(5), pstrOeStringSelected(5) As String

        ' An empty list only shows a message; the cursor has not changed yet at this point.
        If Me.ctlInheritedList.GetItemCount = 0 Then

            MessageBox_Show(Me, "There are no orders to Release", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        If ((MessageBox_Show(Me, "Are you Sure you want to Release All Orders?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)) = Windows.Forms.DialogResult.Yes) Then

            pstrOperationName(0) = Constants.Orders.OE_ID
            pstrOeStringSelected(0) = SelectedNodes(True)

            pstrOperationName(1) = OrderConstants.PARAMBULKORDERMODE
            pstrOeStringSelected(1) = OrderConstants.PARAMBULKORDERMODERELEASE


            Try
                Me.EnabledDisable(False)
                GetDataByCallingServlet(OrderConstants.URL_UPLOAD_BULK_ORDERS, pstrOperationName, pstrOeStringSelected, False, "RELEASEALL", "")

            Catch ex As Exception
                WriteLog("Exception " & ex.Message)

            End Try
            Me.EnabledDisable(True)
        End If
        Me.Cursor = Cursors.Default
    End Sub




#End Region

#Region " Others "

    Private Delegate Sub RefreshBook()

    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)

    ''' <summary>
    ''' Counts the rows whose first column is not blank. Three rows with one blank give "Tot. No. of
    ''' Orders = 2", and no such rows give "".
    ''' </summary>
    Private Function GetListDetails() As String
        Dim pstrCriteria As String = ""
        Dim pObjctlr As ListViewItem
        Dim pintTotalOrders As Integer = 0
        For Each pObjctlr In Me.ctlInheritedList.Items
            If pObjctlr.SubItems(0).Text.Trim.Length > 0 Then
                pintTotalOrders += 1
            End If
        Next
        If pintTotalOrders > 0 Then
            pstrCriteria = "Tot. No. of Orders = " & pintTotalOrders
        End If
        Return pstrCriteria
    End Function

#End Region

    ''' <summary>
    ''' Records this form as the active popup in gstrActivePopupWin, optionally clears the account
    ''' filter, and selects the first row when none is selected. Cancel All is shown only when
    ''' gblnShowCancelAllInOrderBook is set.
    ''' </summary>
    Private Sub frmListOrders_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs)
        gstrActivePopupWin = "frmOFSBulkOrderModificationBook"
        If gblnSetBlankBankOfficeId Then
            ctlSearchControl.SelectedAccount = ""
        End If
        ctlInheritedList.Focus()
        If Me.ctlInheritedList.GetItemCount > 0 Then
            If ctlInheritedList.SelectedItems.Count = 0 Then
                ctlInheritedList.SetFocusNSelection(0, True)
            End If
        End If
        If Not gblnShowCancelAllInOrderBook Then
            btnDeleteAll.Visible = False
        Else
            btnDeleteAll.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Focuses the list and selects the first row if none is. With pblnCancelOrder True and a row
    ''' already selected, CancelOrder(False) runs only when the list has more than one row, and then
    ''' the list is focused again.
    ''' </summary>
    Public Sub SetFocus(Optional ByVal pblnCancelOrder As Boolean = False)
        ctlInheritedList.Focus()
        If pblnCancelOrder = False Then
            If Me.ctlInheritedList.GetItemCount > 0 Then
                If ctlInheritedList.SelectedItems.Count = 0 Then
                    ctlInheritedList.SetFocusNSelection(0, True)
                End If
            End If
        Else
            If Me.ctlInheritedList.GetItemCount > 0 Then
                If ctlInheritedList.SelectedItems.Count = 0 Then
                    ctlInheritedList.SetFocusNSelection(0, True)
                ElseIf ctlInheritedList.SelectedItems.Count > 0 Then
                    If ctlInheritedList.GetItemCount > 1 Then
                        CancelOrder(False)
                    End If
                    ctlInheritedList.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as SetFocus, but calls EditOrder(False) when a row is already selected and the
    ''' list has more than one row. It does not refocus the list afterwards.
    ''' </summary>
    Public Sub setFocusForModify(Optional ByVal pblnModifyOrder As Boolean = False)
        ctlInheritedList.Focus()
        If pblnModifyOrder = False Then
            If Me.ctlInheritedList.GetItemCount > 0 Then
                If ctlInheritedList.SelectedItems.Count = 0 Then
                    ctlInheritedList.SetFocusNSelection(0, True)
                End If
            End If
        Else
            If Me.ctlInheritedList.GetItemCount > 0 Then
                If ctlInheritedList.SelectedItems.Count = 0 Then
                    ctlInheritedList.SetFocusNSelection(0, True)
                ElseIf ctlInheritedList.GetItemCount > 1 Then
                    EditOrder(False)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens a temporary watch named "Orders" for the scripts of the selected rows, and only when
    ''' at least one script was found.
    ''' </summary>
    Private Sub OpenMarketWatch()
        If Me.ctlInheritedList.GetItemCount > 0 Then
            PopulateScripColl()
            If Not mobjScripColl Is Nothing AndAlso mobjScripColl.Count > 0 Then
                mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                mobjTempMW = New TemporaryMW("Orders", mobjSearchEventArg, "Default", False, False, True)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills mobjScripColl from the selected rows and always returns Nothing, so callers read the
    ''' field instead of the result.
    ''' </summary>
    Private Function PopulateScripColl() As ScriptCollection
        Dim parrstrArray As New ArrayList
        Dim pstrArray() As String
        Dim pstrArray1() As String
        Dim pstrArray2() As String
        Dim pIntCount As Integer
        Dim pstrKey1 As String
        Dim pstrExchangeId As String
        Dim pstrMarketID As String
        Dim pstrToken As String
        Dim pobjIScrip As IScript

        ' The exchange, market and token arrays are read column by column for the selected rows
        ' and are matched by position in the loop below.
        pstrArray = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.EXCHANGE, ""), KeyMaps.FormColumnMap).ActualColumnName)

        pstrArray1 = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.MARKET, ""), KeyMaps.FormColumnMap).ActualColumnName)

        pstrArray2 = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.TOKEN, ""), KeyMaps.FormColumnMap).ActualColumnName)
        mobjScripColl = New ScriptCollection
        ' A Nothing first element is taken to mean a needed column is not displayed, so the user
        ' is asked to add it and the collection stays empty.
        If pstrArray(0) Is Nothing OrElse pstrArray1(0) Is Nothing OrElse pstrArray2(0) Is Nothing Then
            MessageBox_Show(Me, "Please select Exchange,Segment and Token Columns from the SelectColumn option.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
        Else
            For pIntCount = 0 To pstrArray.Length - 1
                ' A row with a blank exchange, market or token is skipped.
                If pstrArray(pIntCount).Trim.Length > 0 AndAlso pstrArray1(pIntCount).Trim.Length > 0 AndAlso pstrArray2(pIntCount).Trim.Length > 0 Then
                    pstrExchangeId = gobjUtilityEMS.GetExchangeId(pstrArray(pIntCount).Trim)
                    pstrMarketID = gobjUtilityEMS.GetMarketId(pstrArray1(pIntCount).Trim)
                    pstrToken = pstrArray2(pIntCount).Trim
                    pstrKey1 = pstrToken & "^" & pstrExchangeId & "^" & pstrMarketID
                    ' Duplicate keys are dropped, so two selected orders on the same
                    ' token^exchange^market give one script. Keys with no script found add nothing
                    ' to the collection.
                    If parrstrArray.Contains(pstrKey1) = False Then
                        parrstrArray.Add(pstrKey1)
                        pobjIScrip = gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), CInt(pstrMarketID))
                        If Not pobjIScrip Is Nothing Then
                            mobjScripColl.Add(pobjIScrip)
                        End If
                    End If
                End If
            Next
        End If
        Return Nothing
    End Function

    Private Sub ctlInheritedList_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        mblnFocusOnOrdList = False
    End Sub

    Private Sub ctlInheritedList_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        mblnFocusOnOrdList = True
    End Sub

    Private Sub frmListOrders_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ctlInheritedList.Focus()
        If Me.ctlInheritedList.GetItemCount > 0 Then
            If ctlInheritedList.SelectedItems.Count = 0 Then
                ctlInheritedList.SetFocusNSelection(0, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the exchange order number of the first selected row to the clipboard; a blank number
    ''' copies nothing.
    ''' </summary>
    Public Sub CopyOrderNumerInClipBoard()
        If Me.ctlInheritedList.SelectedItems.Count > 0 Then
            If mintExOrderNoIndex > -1 Then
                Dim lstrtext As String = CType(CType(Me.ctlInheritedList.SelectedItems(0), Object).SubItems(mintExOrderNoIndex), Object).Text
                If lstrtext IsNot Nothing AndAlso lstrtext.Trim.Length > 0 Then
                    System.Windows.Forms.Clipboard.SetDataObject(lstrtext)
                End If
            Else
                MessageBox_Show(Me, " Please select OrderNumber Column from Select Column Option.", gstrMyTitle, " Order Number Column ", MessageBoxIcon.Information)
            End If
        Else
            MessageBox_Show(Me, " Please select a record. ", gstrMyTitle, " No record Selected.", MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub RefreshAfterColumnSettingChange()
        ' In local-DB mode the screen SQL is told about the column change before the reload. The
        ' other path reloads with the first flag True and then recomputes the column indexes.
        If gblnLDBAll OrElse gblnLDBSelf Then
            mobjOrderScreen.ColumnSettingChanged()
            ListOrder(False, True, "", "", "", "", "", "", Nothing)
        Else
            ListOrder(True, True, "", "", "", "", "", "", Nothing)
            InitializeColumnIndexes()
        End If
    End Sub

    ''' <summary>
    ''' Slot names for the trade book filter; SIZE is 19, the number of members before it.
    ''' </summary>
    Public Enum TradeList
        Exchange
        Segment
        Symbol
        Market
        Series
        InstrumentType
        OptionType
        User
        Account
        IntraDay
        BuySellIndicator
        Group
        BookType
        Aggregate
        Token
        ExpiryDate
        OrderNumber
        TRNumber
        StrikePrice
        SIZE
    End Enum
    ''' <summary>
    ''' Slot names for the order book filter; SIZE is 21, the number of members before it.
    ''' </summary>
    Public Enum OrderList
        Exchange
        Segment
        Symbol
        Market
        Series
        InstrumentType
        OptionType
        User
        Account
        IntraDay
        BuySellIndicator
        Group
        BookType
        Aggregate
        Status
        Token
        ExpiryDate
        OrderNumber
        StartTime
        EndTime
        StrikePrice
        SIZE
    End Enum

    ''' <summary>
    ''' Matches the signature of EnabledDisable, which the Release handlers call with False before
    ''' the server call and True after it.
    ''' </summary>
    Private Delegate Sub del_EnabledDisable(ByVal pblnEnabled As Boolean)

End Class
