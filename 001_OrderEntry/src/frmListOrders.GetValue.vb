' Backs an order-book list form: it reads values from the selected row of ctlInheritedList,
' releases orders through the bulk upload server, opens a temporary market watch and keeps a row
' focused. GetValue resolves a key through the base class's column map to a real column, reads
' that column from the selection and turns display text into ids with gobjUtilityEMS. The Symbol
' and Key cases call GetValue again for Market, Exchange and Token. The column index fields decide
' whether totals and clipboard copy can work. PopulateScripColl fills mobjScripColl, and
' OpenMarketWatch then reads that field.
#Region "Namespace"

Imports System.Text.RegularExpressions
Imports System.ComponentModel.TypeConverter
Imports Infrastructure

Imports ODDL = SqlOperations.OrderDBOperations
Imports FOCP = FOCalculationModule.Position
Imports FOSC = FOCalculationModule.SubClass

#End Region

#Region "BaseForm"
Partial Public Class frmListOrders
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region " Declarations "

#Region " Delegates "

    Public Delegate Sub EditOrderEventEventHandler(ByVal plngOrderId As Long)
    Private Delegate Sub RefreshBook()
    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
    Private Delegate Sub del_EnabledDisable(ByVal pblnEnabled As Boolean)
    ''' <summary>
    ''' The parameter list matches the nine-argument ListOrder call made in frmListOrders_GoBack.
    ''' </summary>
    Public Delegate Sub del_ListOrders(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrOrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdNum As String, ByVal pstrOrdTrnsCd As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
    Public Delegate Sub del_RefreshForm(ByVal pstrResult As String, ByVal pstrOrdNumber As String)
    Private Delegate Sub del_RefreshTradeBook(ByVal pstrResult As String)

#End Region

#Region " Enum "

    ''' <summary>
    ''' Members number from 0, so SIZE is 21, which is the count of the members before it.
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
    ''' Unlike OrderList, this has no Status, StartTime or EndTime but adds TRNumber, so SIZE is 19
    ''' here.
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

#End Region

#Region " Controls "

#End Region

#Region " Variables "

#Region " Private "

    Private mobjOrderScreen As LocalDb.ScreenSQL

    ''' <summary>
    ''' These column index fields hold positions of columns in the list. A negative value means the
    ''' column is absent, and GetValue and CopyOrderNumerInClipBoard check for that before using the
    ''' index.
    ''' </summary>
    Private mintTotalValueIndex As Short
    Private mintExOrderNoIndex As Short
    Private mintTotaQtyIndex As Short
    Private mintTotalPenQtyColIndx As Short
    ''' <summary>
    ''' Market watch state: PopulateScripColl fills mobjScripColl, OpenMarketWatch wraps it in
    ''' mobjSearchEventArg and passes that to the new mobjTempMW.
    ''' </summary>
    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As Search.SearchEventArgs
    Private mobjScripColl As Utilities.ScriptCollection
    'If controls has focus mblnFocusOnOrdList is True
    Private mblnFocusOnOrdList As Boolean

#End Region

#End Region

#End Region

#Region " Functions "

#Region " FOCalculation "

    '###################################################################
    '## Purpose		- Implementing the GetValue method of IBaseForm.
    '## Parameters	- Key of the row.
    '## Return 		- Value for the passed Key as an object.
    '###################################################################
    Public Shadows Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue

        ' lstrColumnName is the list column actually read for the key. blnIsValidFormColumnMap
        ' must become True or the method returns Nothing.
        Dim lstrColumnName As String = ""
        Dim blnIsValidFormColumnMap As Boolean = False
        Dim lobjFormColumnMap As KeyMaps.FormColumnMap
        Dim lobjValue As Object = Nothing

        Try

            ' A Nothing or blank key returns Nothing without consulting the column map.
            If pstrName IsNot Nothing AndAlso pstrName.Trim.Length > 0 Then

                ' When gobjKeyMapController is Nothing the flag stays False, so every key yields
                ' Nothing.
                If gobjKeyMapController IsNot Nothing Then

                    ' If the base class has no map for the key, the key itself is used as the
                    ' column name. If a map exists but its ActualColumnName is blank, the key is
                    ' rejected.
                    lobjFormColumnMap = CType(MyBase.GetValue(pstrName), KeyMaps.FormColumnMap)

                    If lobjFormColumnMap IsNot Nothing Then
                        lstrColumnName = lobjFormColumnMap.ActualColumnName
                        If lstrColumnName.Trim.Length > 0 Then
                            blnIsValidFormColumnMap = True
                        End If
                    Else
                        lstrColumnName = pstrName
                        blnIsValidFormColumnMap = True
                    End If

                End If

                If blnIsValidFormColumnMap Then
                    ' The key is trimmed and upper-cased, so matching against the upper-cased
                    ' constants ignores case and surrounding spaces.
                    Select Case pstrName.Trim.ToUpper

                        Case KeyMaps.KeyMapConstants.EXCHANGE.ToUpper

                            ' The selected row shows exchange text, and this converts it to the
                            ' exchange id that callers combine with token and market.
                            Dim lstrExchange As String = ctlInheritedList.GetSelectedValue(lstrColumnName)

                            lobjValue = gobjUtilityEMS.GetExchangeId(lstrExchange)

                        Case KeyMaps.KeyMapConstants.MARKET.ToUpper

                            ' This reads the column named by the key itself rather than
                            ' lstrColumnName. When it is empty, the market id is derived from the
                            ' segment and the "Inst Type" column instead.
                            Dim lstrMarket As String = ctlInheritedList.GetSelectedValue(pstrName)

                            If Not String.IsNullOrEmpty(lstrMarket) Then

                                lobjValue = gobjUtilityEMS.GetMarketId(lstrMarket)

                            Else

                                Dim lstrSegment As String

                                lstrSegment = ctlInheritedList.GetSelectedValue(lstrColumnName)
                                ' The mapped column's text is converted to a segment id. If that
                                ' id is blank, lobjValue stays Nothing.
                                lstrSegment = gobjUtilityEMS.GetSegmentId(lstrSegment)

                                If Not String.IsNullOrWhiteSpace(lstrSegment) Then
                                    Dim lstrInstType As String
                                    lstrInstType = ctlInheritedList.GetSelectedValue("Inst Type")
                                    ' The market id found from segment and instrument type is
                                    ' returned as a string, the same type as the other branch
                                    ' gives.
                                    lobjValue = CStr(gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(lstrSegment, lstrInstType))
                                End If

                            End If

                        Case KeyMaps.KeyMapConstants.SEGMENT.ToUpper

                            Dim lstrSegment As String

                            lstrSegment = ctlInheritedList.GetSelectedValue(lstrColumnName)
                            lobjValue = gobjUtilityEMS.GetSegmentId(lstrSegment)

                        Case KeyMaps.KeyMapConstants.TOKEN.ToUpper

                            Dim lstrToken As String
                            lstrToken = ctlInheritedList.GetSelectedValue(lstrColumnName)
                            lobjValue = lstrToken

                        ' Each recursive GetValue call catches its own errors. Any failure here,
                        ' such as CInt or CLng on a blank value, lands in the Catch below, which
                        ' falls back to the raw column text.
                        Case "SYMBOL"

                            Try

                                Dim lstrMarket As String = CStr(GetValue(KeyMaps.KeyMapConstants.MARKET))
                                ' Market values above the equity constant take the script-master
                                ' path. All other markets use the text shown in the list.
                                If lstrMarket > Constants.General.SELRANEX_EQUITY_VALUE Then                      'For Derivatives
                                    Dim lobjScript As Utilities.IScript

                                    lobjScript = gobjUtilityScript.GetScript(CInt(GetValue(KeyMaps.KeyMapConstants.EXCHANGE)), CLng(GetValue(KeyMaps.KeyMapConstants.TOKEN)), CInt(GetValue(KeyMaps.KeyMapConstants.MARKET)))
                                    ' When no script matches, Exit Try leaves lobjValue as Nothing
                                    ' rather than falling back to the column text.
                                    If lobjScript Is Nothing Then Exit Try
                                    lobjValue = lobjScript.Symbol
                                Else                                                                    'For Equity and others
                                    lobjValue = ctlInheritedList.GetSelectedValue(lstrColumnName)
                                End If

                            Catch ex As Exception
                                lobjValue = ctlInheritedList.GetSelectedValue(lstrColumnName)
                            End Try

                        ' Builds "token^exchange^market", for example token 1234, exchange 1,
                        ' market 2 gives "1234^1^2". PopulateScripColl uses the same format to
                        ' remove duplicates.
                        Case KeyMaps.KeyMapConstants.KEY

                            Dim lstrExchange, lstrToken, lstrMarket As String

                            lstrToken = CStr(GetValue(KeyMaps.KeyMapConstants.TOKEN))
                            lstrExchange = CStr(GetValue(KeyMaps.KeyMapConstants.EXCHANGE))
                            lstrMarket = CStr(GetValue(KeyMaps.KeyMapConstants.MARKET))

                            ' All three parts must be non-blank. Otherwise the key is Nothing.
                            If lstrToken IsNot Nothing AndAlso lstrToken.Trim.Length > 0 AndAlso _
                            lstrExchange IsNot Nothing AndAlso lstrExchange.Trim.Length > 0 AndAlso _
                            lstrMarket IsNot Nothing AndAlso lstrMarket.Trim.Length > 0 Then

                                lobjValue = lstrToken & "^" & _
                                            lstrExchange & "^" & _
                                            lstrMarket
                            End If


                        ' The totals return Integer 0 for an empty list and "" when the column
                        ' index is negative. Otherwise they return the running total field, so
                        ' callers must handle mixed types.
                        Case KeyMaps.KeyMapConstants.TOTALQTY

                            lobjValue = 0
                            If ctlInheritedList.GetItemCount > 0 Then
                                If mintTotaQtyIndex >= 0 Then
                                    lobjValue = mlngTotalQty
                                Else
                                    lobjValue = ""
                                End If
                            End If

                        Case KeyMaps.KeyMapConstants.TOTALPENDINGQTY

                            lobjValue = 0
                            If ctlInheritedList.GetItemCount > 0 Then
                                If mintTotalPenQtyColIndx >= 0 Then
                                    lobjValue = mlngTotalPendingQty
                                Else
                                    lobjValue = ""
                                End If
                            End If

                        Case KeyMaps.KeyMapConstants.TOTALVALUE

                            lobjValue = 0
                            If ctlInheritedList.GetItemCount > 0 Then
                                If mintTotalValueIndex >= 0 Then
                                    lobjValue = mdmlTotalOrderValue
                                Else
                                    lobjValue = ""
                                End If
                            End If

                        ' Any other key is read from its mapped column of the selected row.
                        Case Else
                            lobjValue = ctlInheritedList.GetSelectedValue(lstrColumnName)
                    End Select
                End If
            End If

        Catch objException As Exception
            ' Errors are only logged. The caller gets whatever lobjValue held when the error
            ' occurred, often Nothing.
            Logger.WriteLog("Error in frmListOrders.GetValue : " & objException.Message)
        End Try
        Return lobjValue

    End Function

#End Region


    '####################################################################
    '## Purpose  -   Releases the selected orders through the
    '##              bulk order upload server
    '####################################################################
    Private Sub btnRelease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The parameter arrays have six slots, and only slots 0 and 1 are filled before the call.
        Dim lstrResult As String
        Dim lstrResultArr() As String
        Dim llstParamNamesB(5) As String
        Dim lstrParamValuesB(5) As String
        Dim intSelectedCount As Integer
        Dim lstBooking As ListViewItem = Nothing

        ' With checkboxes shown, checked items count as the selection; otherwise highlighted items
        ' do. lstBooking is the first of them.
        If ctlInheritedList.CheckBoxes Then
            intSelectedCount = ctlInheritedList.CheckedItems.Count
            If ctlInheritedList.CheckedItems.Count > 0 Then lstBooking = CType(ctlInheritedList.CheckedItems(0), ListViewItem)
        Else
            intSelectedCount = ctlInheritedList.SelectedItems.Count
            If ctlInheritedList.SelectedItems.Count > 0 Then lstBooking = CType(ctlInheritedList.SelectedItems(0), ListViewItem)
        End If

        If ctlInheritedList.CheckBoxes Then
            intSelectedCount = ctlInheritedList.CheckedItems.Count
            If ctlInheritedList.CheckedItems.Count > 0 Then lstBooking = CType(ctlInheritedList.CheckedItems(0), ListViewItem)
        Else
            intSelectedCount = ctlInheritedList.SelectedItems.Count
            If ctlInheritedList.SelectedItems.Count > 0 Then lstBooking = CType(ctlInheritedList.SelectedItems(0), ListViewItem)
        End If

        Cursor = Cursors.WaitCursor
        ' With nothing chosen, the method warns and restores the cursor before returning.
        If intSelectedCount = 0 Then
            MessageBox_Show(Me, "Select Order to Release", gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
            Cursor = Cursors.Default
            Exit Sub
        End If
        ' A row whose first cell is blank is treated as holding no order.
        If lstBooking.SubItems.Item(0).Text.Trim = "" Then
            MessageBox_Show(Me, "There is no Order to Release", gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
            Cursor = Cursors.Default
            Exit Sub
        Else
            ' Only Yes continues. No and Cancel just restore the cursor.
            If MessageBox_Show(Me, "Are you Sure you want to Release selected Orders?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                llstParamNamesB(0) = Constants.Orders.OE_ID
                ' Release passes False to SelectedNodes, while btnReleaseAll_Click passes True.
                lstrParamValuesB(0) = SelectedNodes(False)
                llstParamNamesB(1) = Constants.OrderConstants.PARAMBULKORDERMODE
                lstrParamValuesB(1) = Constants.OrderConstants.PARAMBULKORDERMODERELEASE
                Try
                    ' Controls are disabled for the server call. Because exceptions are caught
                    ' inside the Try, EnabledDisable(True) below always runs.
                    EnabledDisable(False)
                    ' A single order is sent synchronously. The reply is split on "|" into a
                    ' status flag and a message; for example, a failing reply "X|reason" shows
                    ' "reason" as the warning.
                    If intSelectedCount = 1 Then
                        lstrResult = GetDataFromServer(Constants.OrderConstants.URL_UPLOAD_BULK_ORDERS, llstParamNamesB, lstrParamValuesB, False, Nothing, False, "")
                        lstrResultArr = lstrResult.Split("|")
                        If lstrResultArr(0) <> Constants.General.SUCCESS_FLAG Then
                            MessageBox_Show(Me, lstrResultArr(1).ToString, gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
                            Exit Try
                        Else

                            ' On success the record count drops and the first checked or selected
                            ' row, the same row as lstBooking, is removed from the list.
                            ctlInheritedList.DecrementRecordCount()
                            ctlInheritedList.RemoveObjectAt(If(ctlInheritedList.CheckBoxes, ctlInheritedList.CheckedIndices(0), ctlInheritedList.SelectedIndices(0)))

                        End If
                    Else
                        ' Several orders go through the servlet call tagged "RELEASEALL", the same
                        ' tag btnReleaseAll_Click uses, and no rows are removed here.
                        GetDataByCallingServlet(Constants.OrderConstants.URL_UPLOAD_BULK_ORDERS, llstParamNamesB, lstrParamValuesB, False, "RELEASEALL", "")
                    End If
                Catch ex As Exception
                    Logger.WriteLog("Exception " & ex.Message)
                End Try
                EnabledDisable(True)
                Cursor = Cursors.Default
            Else
                Cursor = Cursors.Default
            End If
        End If
    End Sub

    '###################################################################
    '## Purpose      -       Calls the Bulk Uploading Server for 
    '##                      all records
    '###################################################################

    Private Sub btnReleaseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim llstParamNames(5) As String
        Dim lstrParamValues(5) As String

        ' An empty list shows a message and returns before any request is built.
        If ctlInheritedList.GetItemCount = 0 Then
            MessageBox_Show(Me, "There are no orders to Release", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Cursor = Cursors.Default
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        If MessageBox_Show(Me, "Are you Sure you want to Release All Orders?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
            llstParamNames(0) = Constants.Orders.OE_ID
            ' The True argument to SelectedNodes differs from the False passed by btnRelease_Click
            ' for selected orders.
            lstrParamValues(0) = SelectedNodes(True)
            llstParamNames(1) = Constants.OrderConstants.PARAMBULKORDERMODE
            lstrParamValues(1) = Constants.OrderConstants.PARAMBULKORDERMODERELEASE
            Try
                ' Controls stay disabled only for the duration of the servlet call and are
                ' re-enabled even if it throws.
                EnabledDisable(False)
                GetDataByCallingServlet(Constants.OrderConstants.URL_UPLOAD_BULK_ORDERS, llstParamNames, lstrParamValues, False, "RELEASEALL", "")
            Catch ex As Exception
                Logger.WriteLog("Exception " & ex.Message)
            End Try
            EnabledDisable(True)
            Cursor = Cursors.Default
        Else
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Counts rows whose first cell is non-blank, so placeholder rows are ignored. For example,
    ''' three rows with one blank first cell give "Tot. No. of Orders = 2"; no counted rows give an
    ''' empty string.
    ''' </summary>
    Private Function GetListDetails() As String
        Dim lstrListDetails As String = ""
        Dim llstItem As System.Windows.Forms.ListViewItem
        Dim lintRows As Integer = 0

        For Each llstItem In ctlInheritedList.Items
            If llstItem.SubItems(0).Text.Trim.Length > 0 Then
                lintRows += 1
            End If
        Next
        If lintRows > 0 Then
            lstrListDetails = "Tot. No. of Orders = " & lintRows
        End If

        Return lstrListDetails
    End Function

    ''' <summary>
    ''' On activation the form records itself as the active popup and focuses the list. It selects
    ''' row 0 if nothing is selected and shows btnDeleteAll only when the global cancel-all flag is
    ''' set.
    ''' </summary>
    Private Sub frmListOrders_Activated(ByVal sender As Object, ByVal e As System.EventArgs)

        gstrActivePopupWin = "frmListOrders"

        'If Set Blank BOId is "Yes" in Admin configuration screen 

        If gblnSetBlankBankOfficeId = True Then
            ' A blank back-office id setting clears the search control's account each time the
            ' form is activated.
            ctlSearchControl.SelectedAccount = ""
        End If

        ctlInheritedList.Focus()

        If ctlInheritedList.GetItemCount > 0 AndAlso ctlInheritedList.SelectedItems.Count = 0 Then
            ctlInheritedList.SetFocusNSelection(0, True)
        End If

        If Not gblnShowCancelAllInOrderBook Then
            btnDeleteAll.Visible = False
        Else
            btnDeleteAll.Visible = True
        End If

    End Sub

#Region " Set Focus...... "
    ''' <summary>
    ''' Without pblnCancelOrder this only ensures a selection. With it, an existing selection
    ''' triggers CancelOrder(False) only when the list has more than one row; for example, a one-row
    ''' list is refocused but nothing is cancelled.
    ''' </summary>
    Public Sub SetFocus(Optional ByVal pblnCancelOrder As Boolean = False)

        ctlInheritedList.Focus()
        If pblnCancelOrder = False Then
            If ctlInheritedList.GetItemCount > 0 Then
                If ctlInheritedList.SelectedItems.Count = 0 Then
                    ctlInheritedList.SetFocusNSelection(0, True)
                End If
            End If
        Else
            If ctlInheritedList.GetItemCount > 0 Then
                If ctlInheritedList.SelectedItems.Count = 0 Then
                    ctlInheritedList.SetFocusNSelection(0, True)
                Else
                    If ctlInheritedList.GetItemCount > 1 Then
                        CancelOrder(False)
                    End If
                    ctlInheritedList.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' This mirrors SetFocus but calls EditOrder(False) for an existing selection in a list of two
    ''' or more rows, and does not refocus the list afterwards.
    ''' </summary>
    Public Sub setFocusForModify(Optional ByVal pblnModifyOrder As Boolean = False)

        ctlInheritedList.Focus()
        If pblnModifyOrder = False Then
            If ctlInheritedList.GetItemCount > 0 Then
                If ctlInheritedList.SelectedItems.Count = 0 Then
                    ctlInheritedList.SetFocusNSelection(0, True)
                End If
            End If
        Else
            If ctlInheritedList.GetItemCount > 0 Then
                If ctlInheritedList.SelectedItems.Count = 0 Then
                    ctlInheritedList.SetFocusNSelection(0, True)
                ElseIf ctlInheritedList.GetItemCount > 1 Then
                    EditOrder(False)
                End If
            End If
        End If
    End Sub
#End Region

#Region " Market Watch "
    ''' <summary>
    ''' A temporary market watch named "Orders" is opened only when PopulateScripColl left at least
    ''' one script in mobjScripColl.
    ''' </summary>
    Private Sub OpenMarketWatch()

        If ctlInheritedList.GetItemCount > 0 Then
            PopulateScripColl()
            If mobjScripColl IsNot Nothing AndAlso mobjScripColl.Count > 0 Then
                mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                mobjTempMW = New TemporaryMW("Orders", mobjSearchEventArg, "Default", False, False, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads parallel arrays of exchange, market and token text from the selected rows via the base
    ''' column maps. It indexes all three with the exchange array's length and puts the result in
    ''' mobjScripColl; the return value itself is Nothing.
    ''' </summary>
    Private Function PopulateScripColl() As Utilities.ScriptCollection

        Dim llstCollectedKeys As New ArrayList
        Dim larrExchange() As String = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.EXCHANGE), KeyMaps.FormColumnMap).ActualColumnName)
        Dim larrSegment() As String = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.MARKET), KeyMaps.FormColumnMap).ActualColumnName)
        Dim lobjScript As Utilities.IScript
        Dim larrToken() As String = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOKEN), KeyMaps.FormColumnMap).ActualColumnName)

        ' The collection is replaced before validation, so a failed check leaves mobjScripColl
        ' empty and OpenMarketWatch opens nothing.
        mobjScripColl = New Utilities.ScriptCollection
        ' A Nothing first element is taken to mean that column is not displayed, so the user is
        ' asked to add it.
        If larrExchange(0) Is Nothing OrElse larrSegment(0) Is Nothing OrElse larrToken(0) Is Nothing Then
            MessageBox_Show(Me, "Please select Exchange,Segment and Token Columns from the SelectColumn option.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Return Nothing
        End If
        Dim lstrTempTokenMarketExchange As String
        Dim lstrExchange As String
        Dim lstrMarket As String
        Dim lstrToken As String
        For lintRowCount As Integer = 0 To (larrExchange.Length) - 1
            ' Rows with any blank exchange, market or token are skipped.
            If larrExchange(lintRowCount).Trim.Length > 0 AndAlso larrSegment(lintRowCount).Trim.Length > 0 AndAlso larrToken(lintRowCount).Trim.Length > 0 Then
                lstrExchange = gobjUtilityEMS.GetExchangeId(larrExchange(lintRowCount).Trim)
                lstrMarket = gobjUtilityEMS.GetMarketId(larrSegment(lintRowCount).Trim)
                lstrToken = larrToken(lintRowCount).Trim
                lstrTempTokenMarketExchange = lstrToken & "^" & lstrExchange & "^" & lstrMarket
                ' Duplicate scrips are collapsed. For example, two orders with token 1234,
                ' exchange 1 and market 2 share the key "1234^1^2", so only one script is looked
                ' up and added.
                If llstCollectedKeys.Contains(lstrTempTokenMarketExchange) = False Then
                    llstCollectedKeys.Add(lstrTempTokenMarketExchange)
                    ' CInt and CLng will throw here if the converted ids are not numeric. A
                    ' Nothing script is silently left out.
                    lobjScript = gobjUtilityScript.GetScript(CInt(lstrExchange), CLng(lstrToken), CInt(lstrMarket))
                    If lobjScript IsNot Nothing Then mobjScripColl.Add(lobjScript)
                End If

            End If
        Next
        Return Nothing
    End Function
#End Region

#Region " Form Level Focus flag setting "
    ''' <summary>
    ''' These handlers keep mblnFocusOnOrdList in step with the list's focus.
    ''' </summary>
    Private Sub ctlInheritedList_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        mblnFocusOnOrdList = False
    End Sub

    Private Sub ctlInheritedList_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        mblnFocusOnOrdList = True
    End Sub

    ''' <summary>
    ''' When the form gains focus, focus is passed to the list and row 0 is selected if nothing is.
    ''' </summary>
    Private Sub frmListOrders_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        ctlInheritedList.Focus()
        If ctlInheritedList.GetItemCount > 0 AndAlso ctlInheritedList.SelectedItems.Count = 0 Then
            ctlInheritedList.SetFocusNSelection(0, True)
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Copies the order number cell of the first selected row to the clipboard. It needs both a
    ''' selection and a non-negative mintExOrderNoIndex, and a blank cell is not copied.
    ''' </summary>
    Public Sub CopyOrderNumerInClipBoard()
        Dim lstrOrderNumber As String

        If ctlInheritedList.SelectedItems.Count > 0 Then
            If mintExOrderNoIndex > -1 Then
                lstrOrderNumber = ctlInheritedList.SelectedItems(0).SubItems(mintExOrderNoIndex).Text
                If lstrOrderNumber IsNot Nothing AndAlso lstrOrderNumber.Trim.Length > 0 Then
                    Clipboard.SetDataObject(lstrOrderNumber)
                End If
            Else
                MessageBox_Show(Me, " Please select OrderNumber Column from Select Column Option.", gstrMyTitle, " Order Number Column ", System.Windows.Forms.MessageBoxIcon.Information)
                Return
            End If
        Else
            MessageBox_Show(Me, " Please select a record. ", gstrMyTitle, " No record Selected.", System.Windows.Forms.MessageBoxIcon.Information)
            Return
        End If

        Return
    End Sub

    ''' <summary>
    ''' With a local database flag set, the column settings are refreshed and the list reloads with
    ''' False as the first argument. Otherwise it reloads with True and then rebuilds the column
    ''' indexes, which must follow the reload.
    ''' </summary>
    Private Sub frmListOrders_GoBack()
        If gblnLDBAll OrElse gblnLDBSelf Then
            mobjOrderScreen.ColumnSettingChanged()
            ListOrder(False, True, "", "", "", "", "", "", Nothing)
        Else
            ListOrder(True, True, "", "", "", "", "", "", Nothing)
            InitializeColumnIndexes()
        End If
    End Sub

    ''' <summary>
    ''' The form is hidden rather than closed, so its list and fields survive until it is shown
    ''' again.
    ''' </summary>
    Private Sub frmListOrders_CloseMe()
        Me.Hide()
    End Sub


#End Region

End Class
#End Region
