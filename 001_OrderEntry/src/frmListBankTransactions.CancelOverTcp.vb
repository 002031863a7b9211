' Backs a bank transaction list form with order list and trade book views. It fills status-bar
' totals and clears both lists. It builds pipe-delimited cancel messages and sends them over the
' shared interactive socket, either for the current selection or one per row. It gathers order IDs
' and remarks from checked or selected rows, and it approves, rejects or cancels negotiating
' orders through GetDataFromServer. It also raises ResendTransEvent for a single chosen
' transaction, routes keystrokes, and fills the search parameter arrays before a book refresh.
#Region "Imports"
Imports System.Threading
Imports System.Text
Imports SearchControl.SearchControl
Imports FasTradeListview
Imports Infrastructure
#End Region

Partial Public Class frmListBankTransactions
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Parameter names read by the search; SetNameParameters writes indexes up to 19, so the array
    ''' must have at least 20 slots before that call.
    ''' </summary>
    Private mstrNameParameters() As String

    ''' <summary>
    ''' Raised by ResendReq with the trimmed order ID of the one chosen row; the handler does the
    ''' actual status query.
    ''' </summary>
    Public Event ResendTransEvent As ResendTransEventEventHandler

    Friend WithEvents cmdFind As GUI.cmpButton
    Friend WithEvents btnResend As GUI.cmpButton
    Friend WithEvents cboStatus As GUI.cmpCombobox
    Friend WithEvents ctlSearchControl As SearchControl.SearchControl

    Private mobjTradeScreen As LocalDb.ScreenSQL
    ''' <summary>
    ''' Shared, so every open instance of this form reads and shows the same trade value total.
    ''' </summary>
    Private Shared mdmlTotalTradeValue As Decimal
    ''' <summary>
    ''' Book type table; only element (0, 0) is read here, and it is passed as the book type filter
    ''' in both branches of SetValueParametersFromControl.
    ''' </summary>
    Public mStrBookType(,) As String
    ''' <summary>
    ''' Status table indexed by the status combo's SelectedIndex; column 0 of that row is the status
    ''' value sent with the search.
    ''' </summary>
    Public mStrStatus(,) As String
    Private mblnDockpnlstate As Boolean
    ''' <summary>
    ''' Column position of the order ID in the order list, read by ResendReq to pull the ID from the
    ''' chosen item's sub-items.
    ''' </summary>
    Private mintOrderIDIndex As Short
    ''' <summary>
    ''' Header and value segments joined in a fixed order by both cancel builders; they are read but
    ''' not assigned in these methods, so they must already hold their text before any cancel is
    ''' sent.
    ''' </summary>
    Private mstrHeader04 As String
    Private mstrHeader58 As String
    Private mstrHeader921 As String
    Private mstrValue08 As String
    Private mstrValue925 As String
    Private mstrValue2629 As String
    Private mstrValue3045 As String
    Private mstrValue4760 As String
    Private mstrValue65 As String


#Region "procedures related to statusbar"
    ''' <summary>
    ''' Writes quantity, pending quantity and value totals to the status bar, looking each one up
    ''' through GetValue by key constant. An empty list leaves the old text in place. Any failure is
    ''' written to the log instead of being raised to the caller.
    ''' </summary>
    Private Sub SetTotalsToStatusStrip()
        Try
            If ctlInheritedList.GetItemCount > 0 Then
                Me.sbpQty.Text = "Tot.Qty = " & GetValue(KeyMaps.KeyMapConstants.TOTALQTY)
                Me.sbpPendingQty.Text = "Tot.Pen.Qty = " & GetValue(KeyMaps.KeyMapConstants.TOTALPENDINGQTY)
                Me.sbpValue.Text = "Tot.Ord.Val = " & GetValue(KeyMaps.KeyMapConstants.TOTALVALUE)
            End If
        Catch ex As Exception
            Logger.WriteLog("There was as problem while setting the text of status bars." & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Shows the shared trade value total, but only while the trade book has rows.
    ''' </summary>
    Private Sub SetTradeBookStatusStrip()
        If ctlTradeInheritedListview.GetItemCount() > 0 Then
            If ctlTradeInheritedListview.GetItemCount() > 0 Then
                Me.sbpTradedValue.Text = "Tot.Trd.Val.=" & mdmlTotalTradeValue
            End If
        End If
    End Sub
#End Region
#Region "Commands for Updation"
    ''' <summary>
    ''' Empties the order list through its own ClearObjects; the RecordHelper argument does not
    ''' affect what is cleared.
    ''' </summary>
    Private Sub ClearList(ByVal pobjDumpVariable As RecordSplitter.RecordHelper)
        Me.ctlInheritedList.ClearObjects()
    End Sub

    ''' <summary>
    ''' Empties the trade book by clearing its Items collection directly.
    ''' </summary>
    Private Sub ClearTradeBook(ByVal pobjDumpVariable As RecordSplitter.RecordHelper)
        Me.ctlTradeInheritedListview.Items.Clear()
    End Sub
#End Region
#Region "Send Order Over Tcp"
    Private Function CheckExchangeMarketOnTCP(ByVal pstrExchange As String, ByVal pstrMarket As String) As Boolean

        If Not String.IsNullOrEmpty(pstrExchange) AndAlso Not String.IsNullOrEmpty(pstrMarket) Then

            ' Returns True only for the ZALVITRO exchange combined with one of the listed markets. A
            ' null or empty exchange or market gives False.
            If pstrExchange = Constants.General.EX_ZALVITRO Then
                ' The market may match any of the three SELRANEX constants or the literal names
                ' "Derv" and "Commodities".
                If pstrMarket = Constants.General.SELRANEX_EQUITY OrElse pstrMarket = "Derv" OrElse pstrMarket = "Commodities" OrElse pstrMarket = Constants.General.SELRANEX_DERIVATIVE OrElse pstrMarket = Constants.General.SELRANEX_CURRENCY Then
                    Return True
                End If
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Builds one cancel message for the current selection. The header segments come first, then
    ''' the remarks, the user ID, the comma-joined order IDs of every checked or selected row, and
    ''' the login key. It returns True only after a send; a disabled TCP option, a missing or
    ''' disconnected socket, or any exception all give False.
    ''' </summary>
    Private Function sentCancelOrdOverTcp() As Boolean
        Try
            Dim lobjStr As New System.Text.StringBuilder
            lobjStr.Append(mstrHeader04)
            lobjStr.Append(mstrHeader58)
            lobjStr.Append(mstrHeader921)
            lobjStr.Append(mstrValue08)
            lobjStr.Append(mstrValue925)
            ' SelectedRemarksNodes returns text only when exactly one row is chosen; with two or
            ' more rows it is empty.
            Dim lstrtemp As String = SelectedRemarksNodes(False)
            ' An empty remark becomes "0". For example, with three rows selected, the remarks
            ' field is "0", while the order ID field later carries all three IDs.
            lobjStr.Append(IIf(String.IsNullOrEmpty(lstrtemp), "0", lstrtemp) & mstrValue2629)
            lobjStr.Append(mstrValue3045)
            ' The user ID and the order ID list are each closed by a pipe, so they form their own
            ' fields in the message.
            lobjStr.Append(gobjUtilityLoginDetails.UserId & "|")
            lobjStr.Append(mstrValue4760)
            lobjStr.Append(SelectedNodes(False) & "|")
            lobjStr.Append(mstrValue65)
            ' Three pipes put empty fields between the last value segment and the login key.
            lobjStr.Append("|||")
            lobjStr.Append(gobjUtilityLoginDetails.LoginKeyValue)
            'Send Data Over TCP.
            'the below line is only for sending deletion if checked box is False.
            If gblnOrdOverTCP AndAlso Not gobjInteractiveSocket Is Nothing AndAlso gobjInteractiveSocket.ConnectedToServer Then
                gobjInteractiveSocket.send(lobjStr.ToString(), True)
                Logger.WriteLog("Del Order Sent Frm EXE : " & Date.Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))
                ' Resets the builder after the send; the method returns straight after, so nothing
                ' reuses it.
                lobjStr.Length = 0
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Sends a separate cancel message for every row in the order list, whatever is selected. It
    ''' returns False if the OEID or remarks column is missing, if the socket check fails on any
    ''' row, or on any exception. It returns True only when every row was sent.
    ''' </summary>
    Private Function sentCancelAllOrdOverTcp() As Boolean

        Try
            'm_ShortColumnIndex is short of OrderId(Unique Cloumn) 
            Dim lintColOrderIDIndex As Short = -999
            Dim lintColRemarksIDIndex As Short = -999
            Dim llngSelectedRecords As Integer
            Dim lobjSelectedItems As IList
            If Me.ctlInheritedList.CheckBoxes Then
                llngSelectedRecords = ctlInheritedList.CheckedItems.Count
                lobjSelectedItems = ctlInheritedList.CheckedItems
            Else
                llngSelectedRecords = ctlInheritedList.SelectedItems.Count
                lobjSelectedItems = ctlInheritedList.SelectedItems
            End If
            Dim lstrArray(llngSelectedRecords) As String
            '  lintCounter will point to each node, lstrArray to store OrderNumbers for selected Rows, lstrAllOrdID  will not be requird , it is for All Rows.
            Dim lintCounter As Integer = 0
            Dim lstrOrdID As String = ""
            Dim lstrAllOrdID As String = ""
            Dim lintCounter1 As Integer
            Dim lstrallArray() As String
            ' GetColumnIndex gives -999 for a column that is not shown, which is the value every
            ' column check in this form tests against.
            lintColOrderIDIndex = Me.ctlInheritedList.GetColumnIndex("OEID")
            lintColRemarksIDIndex = Me.ctlInheritedList.GetColumnIndex("Internal Ref. No.")
            If lintColOrderIDIndex <> -999 AndAlso lintColRemarksIDIndex <> -999 Then
                ' Rows are walked by position from zero to GetItemCount minus one, so an empty
                ' list sends nothing and still returns True.
                For lintCounter1 = 0 To ctlInheritedList.GetItemCount() - 1
                    Dim lobjStr As New System.Text.StringBuilder
                    lobjStr.Append(mstrHeader04)
                    lobjStr.Append(mstrHeader58)
                    lobjStr.Append(mstrHeader921)
                    lobjStr.Append(mstrValue08)
                    lobjStr.Append(mstrValue925)
                    Dim lstrtemp As String = SelectedRemarksNodes(False)
                    ' The remarks cell text is checked for being empty; an empty cell gives "0".
                    ' IIf evaluates both branches. lstrtemp comes from the current single
                    ' selection, not from this row.
                    lobjStr.Append(IIf(String.IsNullOrEmpty(ctlInheritedList.GetItemAt(lintCounter1, lintColRemarksIDIndex)), "0", lstrtemp) & mstrValue2629)
                    lobjStr.Append(mstrValue3045)
                    lobjStr.Append(gobjUtilityLoginDetails.UserId & "|")
                    lobjStr.Append(mstrValue4760)
                    ' Each message carries that row's own OEID, read by row and column position.
                    lobjStr.Append(ctlInheritedList.GetItemAt(lintCounter1, lintColOrderIDIndex) & "|")
                    lobjStr.Append(mstrValue65)
                    lobjStr.Append("|||")
                    lobjStr.Append(gobjUtilityLoginDetails.LoginKeyValue)
                    'Send Data Over TCP.
                    'the below line is only for sending deletion if checked box is False.
                    If gblnOrdOverTCP AndAlso Not gobjInteractiveSocket Is Nothing AndAlso gobjInteractiveSocket.ConnectedToServer Then
                        gobjInteractiveSocket.send(lobjStr.ToString(), True)
                        Logger.WriteLog("Del Order Sent Frm EXE : " & Date.Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))
                        lobjStr.Length = 0
                    Else
                        ' Returning here stops the loop, but messages for the earlier rows have
                        ' already been sent.
                        Return False
                    End If
                Next
            Else
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
#End Region
    ''' <summary>
    ''' Joins the OEID text of the checked rows when the list shows checkboxes, or of the selected
    ''' rows otherwise. With pblnAll True it joins the OEID of every row in the list instead. It
    ''' returns an empty string when the OEID column is absent, or when nothing is chosen in
    ''' selection mode.
    ''' </summary>
    Private Function SelectedNodes(ByVal pblnAll As Boolean) As String
        'function returns a string of comma separated selected node values.

        Dim lintCounter As Integer
        Dim lintColOrderIDIndex As Short = -999
        Dim llvtItem As ListViewItem
        Dim llngSelectedRecords As Integer
        Dim lobjSelectedItems As IList
        If Me.ctlInheritedList.CheckBoxes Then
            llngSelectedRecords = ctlInheritedList.CheckedItems.Count
            lobjSelectedItems = ctlInheritedList.CheckedItems
        Else
            llngSelectedRecords = ctlInheritedList.SelectedItems.Count
            lobjSelectedItems = ctlInheritedList.SelectedItems
        End If
        ' VB sizes the array by upper bound, so n chosen rows give n + 1 slots, and the last slot
        ' stays empty.
        Dim lstrArray(llngSelectedRecords) As String
        lintCounter = 0
        Dim lstrOrdID As String = ""
        lintColOrderIDIndex = Me.ctlInheritedList.GetColumnIndex("OEID")
        If lintColOrderIDIndex <> -999 Then
            If pblnAll = False Then
                ' With no checked or selected rows, the result is an empty string, so the cancel
                ' message then carries an empty order ID field.
                If llngSelectedRecords = 0 Then Return ""
                For Each llvtItem In lobjSelectedItems
                    'populate the array with cheched or selected Items.
                    lstrArray(lintCounter) = llvtItem.SubItems(lintColOrderIDIndex).Text.Trim
                    lintCounter += 1
                Next
                ' Worked example: three rows give slots 0 to 3, and the loop runs 1 to 2 (length 4
                ' minus 2), so IDs A, B and C become "A,B,C" without the empty last slot.
                lstrOrdID = lstrArray(0)
                For lintCounter = 1 To (lstrArray.GetLength(0) - 2)
                    lstrOrdID = lstrOrdID & "," & lstrArray(lintCounter)
                Next
                Return lstrOrdID
            ElseIf pblnAll = True Then
                Dim lstrAllOrdID, lstrAllArray() As String
                Dim lintCounter1 As Integer
                ' Same n + 1 sizing as above. With zero rows, slot 0 is never filled, so the
                ' joined result is Nothing rather than text.
                ReDim lstrAllArray(ctlInheritedList.GetItemCount())
                For lintCounter1 = 0 To ctlInheritedList.GetItemCount() - 1
                    ' lintCounter is still 0 from before the branch, so the slots fill from the
                    ' start in row order.
                    lstrAllArray(lintCounter) = ctlInheritedList.GetItemAt(lintCounter1, lintColOrderIDIndex)
                    lintCounter += 1
                Next
                lstrAllOrdID = lstrAllArray(0)
                For lintCounter = 1 To (lstrAllArray.GetLength(0) - 2)
                    lstrAllOrdID = lstrAllOrdID & "," & lstrAllArray(lintCounter)
                Next
                Return lstrAllOrdID
            End If
        Else
            Return ""
        End If

    End Function
    ''' <summary>
    ''' Works like SelectedNodes but reads the "Internal Ref. No." column. In selection mode it
    ''' gives a value only for exactly one chosen row. With pblnAll True it joins that column across
    ''' all rows.
    ''' </summary>
    Private Function SelectedRemarksNodes(ByVal pblnAll As Boolean) As String
        'function returns a string of comma separated selected node values.

        Dim lintCounter, lintColOrderIDIndex As Integer
        Dim lintColRemarksIDIndex As Short = -999
        Dim llvtItem As ListViewItem
        Dim llngSelectedRecords As Integer
        Dim lobjSelectedItems As IList
        If Me.ctlInheritedList.CheckBoxes Then
            llngSelectedRecords = ctlInheritedList.CheckedItems.Count
            lobjSelectedItems = ctlInheritedList.CheckedItems
        Else
            llngSelectedRecords = ctlInheritedList.SelectedItems.Count
            lobjSelectedItems = ctlInheritedList.SelectedItems
        End If
        Dim lstrArray(llngSelectedRecords) As String
        lintCounter = 0
        Dim lstrOrdID As String = ""
        lintColRemarksIDIndex = Me.ctlInheritedList.GetColumnIndex("Internal Ref. No.")
        If lintColRemarksIDIndex <> -999 Then
            If pblnAll = False Then
                ' Both zero rows and more than one row return an empty string, so the join below
                ' only ever sees a single value.
                If llngSelectedRecords = 0 OrElse llngSelectedRecords > 1 Then Return ""
                For Each llvtItem In lobjSelectedItems
                    'populate the array with cheched or selected Items.
                    lstrArray(lintCounter) = llvtItem.SubItems(lintColRemarksIDIndex).Text.Trim
                    lintCounter += 1
                Next
                lstrOrdID = lstrArray(0)
                ' With one row the array has two slots, and this loop runs from 1 to 0, so it
                ' never runs.
                For lintCounter = 1 To (lstrArray.GetLength(0) - 2)
                    lstrOrdID = lstrOrdID & "," & lstrArray(lintCounter)
                Next
                Return lstrOrdID
            ElseIf pblnAll = True Then
                Dim lstrAllOrdID, lstrAllArray() As String
                Dim lintCounter1 As Integer
                ReDim lstrAllArray(ctlInheritedList.GetItemCount())
                For lintCounter1 = 0 To ctlInheritedList.GetItemCount() - 1
                    ' Rows are read by position through GetItemAt, not from the selection
                    ' collection.
                    lstrAllArray(lintCounter) = ctlInheritedList.GetItemAt(lintCounter1, lintColRemarksIDIndex)
                    lintCounter += 1
                Next
                lstrAllOrdID = lstrAllArray(0)
                For lintCounter = 1 To (lstrAllArray.GetLength(0) - 2)
                    lstrAllOrdID = lstrAllOrdID & "," & lstrAllArray(lintCounter)
                Next
                Return lstrAllOrdID
            End If
        Else
            Return ""
        End If

    End Function
    ''' <summary>
    ''' Runs ColumnSettingChanged on a thread-pool task, so a column resize or move does not wait
    ''' for it on the UI thread.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete()
        Threading.Tasks.Task.Factory.StartNew(Sub() ColumnSettingChanged())
    End Sub
    ''' <summary>
    ''' Passes the trade book's column change to its screen settings object when one exists, and
    ''' runs it on the calling thread.
    ''' </summary>
    Private Sub ctlTradeInheritedListview_ColumnResizePositionComplete()
        Try
            If Not mobjTradeScreen Is Nothing Then
                mobjTradeScreen.ColumnSettingChanged()
            End If
        Catch ex As Exception

        End Try


    End Sub
#Region "Negotiating Orders"
    ''' <summary>
    ''' Approves the first checked or selected order, and only when its Status cell is "6". It sends
    ''' ORDID and STATUS "1" under the ApproveNego request. A reply starting with "0" marks the row
    ''' Approved in place; any other reply is shown to the user as it came back.
    ''' </summary>
    Public Sub ApproveNegotiatingOrder()
        Dim lintColOrderIDIndex As Integer = ctlInheritedList.GetColumnIndex("OEID")
        Dim lintColStatusIndex As Integer = ctlInheritedList.GetColumnIndex("Status")
        Dim lintColApproveRejectIndex As Integer = ctlInheritedList.GetColumnIndex("Approved/Rejected")
        ' All three columns must be present, because the row lookup, the status test and the
        ' result cell each depend on one of them.
        If lintColOrderIDIndex <> -999 AndAlso lintColStatusIndex <> -999 AndAlso lintColApproveRejectIndex <> -999 Then
            Dim llvtSelectedNode As ListViewItem = Nothing
            Dim lstrSelectedOrderID, lstrStatus, lstrApprovedRejectedStatus, lstrMessage As String
            ' Upper bound 3 gives four slots each; only the first two names and values are filled.
            Dim lLstrFieldNames(3), lLstrFieldValues(3) As String
            lstrSelectedOrderID = ""
            lstrStatus = ""
            lstrApprovedRejectedStatus = ""
            If ctlInheritedList.CheckBoxes Then
                ' Only the first checked or selected item is used, so a multi-row selection acts
                ' on one order.
                If ctlInheritedList.CheckedItems.Count > 0 Then llvtSelectedNode = CType(ctlInheritedList.CheckedItems(0), ListViewItem)
            Else
                If ctlInheritedList.SelectedItems.Count > 0 Then llvtSelectedNode = CType(ctlInheritedList.SelectedItems(0), ListViewItem)
            End If
            If Not llvtSelectedNode Is Nothing Then
                ' Finds the row by searching for the item's text with FindTextMatchsInRange and
                ' uses the first match. The row index from that search is then used for every cell
                ' read and for the update.
                Dim llngSelectedRow() As Integer = ctlInheritedList.FindTextMatchsInRange(llvtSelectedNode.Text, 0, lintColOrderIDIndex)
                lstrSelectedOrderID = ctlInheritedList.GetItemAt(llngSelectedRow(0), lintColOrderIDIndex).Trim
                lstrStatus = ctlInheritedList.GetItemAt(llngSelectedRow(0), lintColStatusIndex).Trim
                lstrApprovedRejectedStatus = ctlInheritedList.GetItemAt(llngSelectedRow(0), lintColApproveRejectIndex).Trim
                lLstrFieldNames(0) = "ORDID"
                lLstrFieldNames(1) = "STATUS"
                lLstrFieldValues(0) = lstrSelectedOrderID
                If lstrStatus = "6" Then
                    lLstrFieldValues(1) = "1"
                    lstrMessage = GetDataFromServer("ApproveNego", lLstrFieldNames, lLstrFieldValues, False, Nothing, False, "")
                    ' A reply starting with "0" is treated as success. The cell is set without
                    ' another server call and that one row is redrawn.
                    If lstrMessage.StartsWith("0") Then
                        ctlInheritedList.SetModifiedValueToRecord("Approved", llngSelectedRow(0), lintColApproveRejectIndex, False)
                        ctlInheritedList.RefreshRow(llngSelectedRow(0))
                    Else
                        MessageBox_Show(CType(Me, System.Windows.Forms.Form), lstrMessage, gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox_Show(CType(Me, System.Windows.Forms.Form), "This is not a Negotiating Order", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox_Show(CType(Me, System.Windows.Forms.Form), "Please select a row", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox_Show(CType(Me, System.Windows.Forms.Form), "Please make sure that you have OEID , Status and Approved/Rejected Columns Selected", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    ''' <summary>
    ''' Same flow as ApproveNegotiatingOrder but sends STATUS "2". On a reply starting with "0" it
    ''' writes Rejected into the Approved/Rejected cell.
    ''' </summary>
    Public Sub RejectNegotiatingOrder()
        Dim lintColOrderIDIndex As Integer = ctlInheritedList.GetColumnIndex("OEID")
        Dim lintColStatusIndex As Integer = ctlInheritedList.GetColumnIndex("Status")
        Dim lintColApproveRejectIndex As Integer = ctlInheritedList.GetColumnIndex("Approved/Rejected")
        If lintColOrderIDIndex <> -999 AndAlso lintColStatusIndex <> -999 AndAlso lintColApproveRejectIndex <> -999 Then
            Dim llvtSelectedNode As ListViewItem = Nothing
            Dim lstrSelectedOrderID, lstrStatus, lstrApprovedRejectedStatus, lstrMessage As String
            Dim lLstrFieldNames(3), lLstrFieldValues(3) As String
            lstrSelectedOrderID = ""
            lstrStatus = ""
            lstrApprovedRejectedStatus = ""
            If ctlInheritedList.CheckBoxes Then
                If ctlInheritedList.CheckedItems.Count > 0 Then llvtSelectedNode = CType(ctlInheritedList.CheckedItems(0), ListViewItem)
            Else
                If ctlInheritedList.SelectedItems.Count > 0 Then llvtSelectedNode = CType(ctlInheritedList.SelectedItems(0), ListViewItem)
            End If
            If Not llvtSelectedNode Is Nothing Then
                Dim llngSelectedRow() As Integer = ctlInheritedList.FindTextMatchsInRange(llvtSelectedNode.Text, 0, lintColOrderIDIndex)
                lstrSelectedOrderID = ctlInheritedList.GetItemAt(llngSelectedRow(0), lintColOrderIDIndex).Trim
                lstrStatus = ctlInheritedList.GetItemAt(llngSelectedRow(0), lintColStatusIndex).Trim
                lstrApprovedRejectedStatus = ctlInheritedList.GetItemAt(llngSelectedRow(0), lintColApproveRejectIndex).Trim
                lLstrFieldNames(0) = "ORDID"
                lLstrFieldNames(1) = "STATUS"
                lLstrFieldValues(0) = lstrSelectedOrderID
                ' Only rows whose trimmed Status is exactly "6" go to the server; others get the
                ' not-negotiating message.
                If lstrStatus = "6" Then
                    lLstrFieldValues(1) = "2"
                    lstrMessage = GetDataFromServer("ApproveNego", lLstrFieldNames, lLstrFieldValues, False, Nothing, False, "")
                    If lstrMessage.StartsWith("0") Then
                        ctlInheritedList.SetModifiedValueToRecord("Rejected", llngSelectedRow(0), lintColApproveRejectIndex, False)
                        ctlInheritedList.RefreshRow(llngSelectedRow(0))
                    Else
                        MessageBox_Show(CType(Me, System.Windows.Forms.Form), lstrMessage, gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox_Show(CType(Me, System.Windows.Forms.Form), "This is not a Negotiating Order", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox_Show(CType(Me, System.Windows.Forms.Form), "Please select a row", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox_Show(CType(Me, System.Windows.Forms.Form), "Please make sure that you have OEID , Status and Approved/Rejected Columns Selected", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    ''' <summary>
    ''' Same flow as ApproveNegotiatingOrder but sends STATUS "3" under the same ApproveNego request
    ''' name.
    ''' </summary>
    Public Sub CancelNegotiatingOrder()
        Dim lintColOrderIDIndex As Integer = ctlInheritedList.GetColumnIndex("OEID")
        Dim lintColStatusIndex As Integer = ctlInheritedList.GetColumnIndex("Status")
        Dim lintColApproveRejectIndex As Integer = ctlInheritedList.GetColumnIndex("Approved/Rejected")
        If lintColOrderIDIndex <> -999 AndAlso lintColStatusIndex <> -999 AndAlso lintColApproveRejectIndex <> -999 Then
            Dim llvtSelectedNode As ListViewItem = Nothing
            Dim lstrSelectedOrderID, lstrStatus, lstrApprovedRejectedStatus, lstrMessage As String
            Dim lLstrFieldNames(3), lLstrFieldValues(3) As String
            lstrSelectedOrderID = ""
            lstrStatus = ""
            lstrApprovedRejectedStatus = ""
            If ctlInheritedList.CheckBoxes Then
                If ctlInheritedList.CheckedItems.Count > 0 Then llvtSelectedNode = CType(ctlInheritedList.CheckedItems(0), ListViewItem)
            Else
                If ctlInheritedList.SelectedItems.Count > 0 Then llvtSelectedNode = CType(ctlInheritedList.SelectedItems(0), ListViewItem)
            End If
            If Not llvtSelectedNode Is Nothing Then
                Dim llngSelectedRow() As Integer = ctlInheritedList.FindTextMatchsInRange(llvtSelectedNode.Text, 0, lintColOrderIDIndex)
                lstrSelectedOrderID = ctlInheritedList.GetItemAt(llngSelectedRow(0), lintColOrderIDIndex).Trim
                lstrStatus = ctlInheritedList.GetItemAt(llngSelectedRow(0), lintColStatusIndex).Trim
                lstrApprovedRejectedStatus = ctlInheritedList.GetItemAt(llngSelectedRow(0), lintColApproveRejectIndex).Trim
                lLstrFieldNames(0) = "ORDID"
                lLstrFieldNames(1) = "STATUS"
                lLstrFieldValues(0) = lstrSelectedOrderID
                ' The same status "6" check applies here, so the server is only asked to act on a
                ' negotiating row.
                If lstrStatus = "6" Then
                    lLstrFieldValues(1) = "3"
                    lstrMessage = GetDataFromServer("ApproveNego", lLstrFieldNames, lLstrFieldValues, False, Nothing, False, "")
                    If lstrMessage.StartsWith("0") Then
                        ' On success the cell receives the text "Approved", the same text the
                        ' approve path writes.
                        ctlInheritedList.SetModifiedValueToRecord("Approved", llngSelectedRow(0), lintColApproveRejectIndex, False)
                        ctlInheritedList.RefreshRow(llngSelectedRow(0))
                    Else
                        MessageBox_Show(CType(Me, System.Windows.Forms.Form), lstrMessage, gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox_Show(CType(Me, System.Windows.Forms.Form), "This is not a Negotiating Order", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox_Show(CType(Me, System.Windows.Forms.Form), "Please select a row", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox_Show(CType(Me, System.Windows.Forms.Form), "Please make sure that you have OEID , Status and Approved/Rejected Columns Selected", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Click-style handler that runs the query path with the default, not-from-order-entry
    ''' argument.
    ''' </summary>
    Private Sub ResendRequest(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ResendReq(False)
    End Sub

    ''' <summary>
    ''' Asks for a status query on exactly one transaction by raising ResendTransEvent with its
    ''' order ID, then refreshes the payment book. When nothing is checked or selected but the list
    ''' has rows, the first row is selected and used. More than one chosen row, or an empty order
    ''' ID, shows a message and stops before the refresh.
    ''' </summary>
    Public Sub ResendReq(Optional ByVal pblnCalledFromOrderEntryForm As Boolean = False)


        Dim llngSelectedRows As Integer
        Dim llvtSelectedTrade As ListViewItem = Nothing
        If ctlInheritedList.CheckBoxes Then
            llngSelectedRows = ctlInheritedList.CheckedItems.Count
            If ctlInheritedList.CheckedItems.Count > 0 Then llvtSelectedTrade = CType(ctlInheritedList.CheckedItems(0), ListViewItem)

        Else
            llngSelectedRows = ctlInheritedList.SelectedItems.Count
            If ctlInheritedList.SelectedItems.Count > 0 Then llvtSelectedTrade = CType(ctlInheritedList.SelectedItems(0), ListViewItem)
        End If

        ' For example, with five rows and no selection, row 0 gets focus and selection and becomes
        ' the single transaction to query.
        If llngSelectedRows = 0 AndAlso Me.ctlInheritedList.GetItemCount > 0 Then
            ctlInheritedList.SetFocusNSelection(0, True)
            llvtSelectedTrade = ctlInheritedList.Items(0)
            llngSelectedRows = 1
        End If

        If llngSelectedRows = 0 Then
            MessageBox_Show(CType(Me, System.Windows.Forms.Form), "Please Select any Bank Transaction to Query Status.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Exit Sub
        ElseIf llngSelectedRows > 1 Then
            MessageBox_Show(CType(Me, System.Windows.Forms.Form), "Query Status of only Single Transaction at a time.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Exit Sub
        Else
            ' The order ID comes from the mintOrderIDIndex sub-item, so that index must point at a
            ' valid column of the list.
            If llvtSelectedTrade.SubItems(CInt(mintOrderIDIndex)).Text.Trim <> "" Then
                RaiseEvent ResendTransEvent(llvtSelectedTrade.SubItems(CInt(mintOrderIDIndex)).Text.Trim)
            Else
                MessageBox_Show(CType(Me, System.Windows.Forms.Form), "There is no any Transaction selected to Query Status.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If

        ' Reached only after the event was raised, because every message branch above leaves with
        ' Exit Sub.
        Me.RefreshPaymentBook()
    End Sub
    ''' <summary>
    ''' Escape closes the form only when SetMultiFrmOnwer is Nothing. Delete is marked handled and
    ''' does nothing else. Ctrl+Tab moves to the next popup window, and F5 shows or hides the search
    ''' panel. Any other key except a bare Alt goes to the main window's key mapping.
    ''' </summary>
    Private Sub frmListBankTransactions_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        'Handles Keydown for the window.
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape AndAlso SetMultiFrmOnwer Is Nothing Then
                gfrmSwitchPopupWinColl.Remove(CType(Me, GUI.cmpForm))
                ShiftBetweenPopupWindowsOnEscape(True)
                Me.Close()
            End If
            ' Marked handled even when the form stays open, so Escape and Delete do not go on to
            ' other handlers.
            e.Handled = True
        ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
            ShiftBetweenPopupWindows(True)
            Exit Sub
        ElseIf e.KeyCode = Keys.F5 Then
            ' mblnDockpnlstate is read after this call to choose focus: the exchange field of the
            ' search control when the panel is shown, the form itself otherwise.
            ShowHideSearchPnl(Me.dockmanger, mblnDockpnlstate)
            If mblnDockpnlstate Then
                ctlSearchControl.setFocusOnExchange()
            Else
                Me.Activate()
            End If
            e.Handled = True
        ElseIf Not (e.Alt AndAlso e.KeyCode = Keys.Menu) Then

            'Call the mapped function,                   
            gfrmMDIMain.CallKeyMappedFunction(e, CType(Me, GUI.cmpForm))
        End If
    End Sub

    ''' <summary>
    ''' Resets the panel state and drops this form from the popup switch list. It then moves focus
    ''' to another popup, the same cleanup the Escape path runs before Close.
    ''' </summary>
    Private Sub frmListBankTransactions_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        mblnDockpnlstate = False
        gfrmSwitchPopupWinColl.Remove(CType(Me, GUI.cmpForm))
        ShiftBetweenPopupWindowsOnEscape(True)
    End Sub
    ''' <summary>
    ''' Reuses the Escape path so the cancel button closes the form under the same SetMultiFrmOnwer
    ''' rule.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmListBankTransactions_KeyDown(Nothing, New System.Windows.Forms.KeyEventArgs(Keys.Escape))
    End Sub
    ''' <summary>
    ''' When called from a worker thread, the call is queued onto the UI thread with BeginInvoke and
    ''' does not wait for it to finish.
    ''' </summary>
    Private Sub EnabledDisable(ByVal pblnEnabled As Boolean)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New del_EnabledDisable(AddressOf EnabledDisable), pblnEnabled)
        End If
    End Sub
    ''' <summary>
    ''' Resets the search control and puts the status filter back on its first entry.
    ''' </summary>
    Public Sub RefreshControls()
        ctlSearchControl.RefreshControls()
        cboStatus.SelectedIndex = 0
    End Sub
    Private Function AreButtonsDiabled() As Boolean
        ' Or evaluates both tests; either disabled button makes the result True.
        If (cmdFind.Enabled = False) Or (btnResend.Enabled = False) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Puts each search parameter name into a fixed slot. The slot numbers must line up with the
    ''' value arrays filled by SetValueParametersFromControl, and slots not written here keep
    ''' whatever they held before.
    ''' </summary>
    Private Sub SetNameParameters()

        mstrNameParameters(0) = Constants.SearchConstants.PARAMEXCHANGE
        mstrNameParameters(1) = Constants.SearchConstants.PARAMSEGMENT
        mstrNameParameters(2) = Constants.SearchConstants.PARAMSYMBOL
        mstrNameParameters(15) = Constants.SearchConstants.PARAMTOKEN
        mstrNameParameters(3) = Constants.SearchConstants.PARAMMARKET
        mstrNameParameters(7) = Constants.SearchConstants.PARAMUSER
        mstrNameParameters(8) = Constants.SearchConstants.PARAMACCOUNT
        mstrNameParameters(14) = Constants.OrderBean.f_Status
        mstrNameParameters(18) = "StartTime"
        mstrNameParameters(19) = "EndTime"
    End Sub
    ''' <summary>
    ''' Fills the payment book search values. With an order number, the given user ID, exchange,
    ''' token and order number are used, and market, symbol and the other filters come from the
    ''' search control. Without one, every value comes from the search control, including account
    ''' and exchange. pstrOrdNum must not be Nothing, because its Length is read first.
    ''' </summary>
    Private Sub SetValueParametersFromControl(Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdNum As String = "")
        If pstrOrdNum.Length > 0 Then
            ' The status argument takes row cboStatus.SelectedIndex of mStrStatus, so the combo
            ' needs a valid selection; index -1 would fail.
            SetPaymentBookValues(pstrUsId, pstrExch, ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId,
                                 pstrToken, ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedSeries, _
                                 ctlSearchControl.SelectedInstrumentName, ctlSearchControl.SelectedDisplayExpiryDate, _
                                 ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, _
                                 ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, mStrBookType(0, 0), _
                                 ctlSearchControl.SelectedAggregate, mStrStatus(cboStatus.SelectedIndex, 0), _
                                 ctlSearchControl.SelectedLongExpiryDate, pstrOrdNum, "", "")
        Else
            SetPaymentBookValues(ctlSearchControl.SelectedAccount, ctlSearchControl.SelectedExchangeId, _
                                 ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId, "", ctlSearchControl.SelectedSymbol, _
                                 ctlSearchControl.SelectedSeries, ctlSearchControl.SelectedInstrumentName, _
                                 ctlSearchControl.SelectedDisplayExpiryDate, ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, _
                                 ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, mStrBookType(0, 0), _
                                 ctlSearchControl.SelectedAggregate, mStrStatus(cboStatus.SelectedIndex, 0), ctlSearchControl.SelectedLongExpiryDate, "", "", "")
        End If

        ' Written after SetPaymentBookValues, so slot 7 of both value arrays always holds the
        ' logged-in user, whatever the search control or pstrUsId supplied.
        mstrValueParameters(7) = gobjUtilityLoginDetails.UserId
        mstrTradeValueParameters(7) = gobjUtilityLoginDetails.UserId

    End Sub
End Class
