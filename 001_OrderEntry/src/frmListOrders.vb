' Keeps an order book list and a trade book list on one form, with running quantity and value
' totals shown in status strip labels, and cancels orders from the order book. Server replies can
' arrive on worker threads: RefreshTradeBook moves itself onto the UI thread with BeginInvoke,
' while AsynchronousCancellALL holds the form lock and sends its list work to the UI thread,
' releasing the lock while it waits through WaitOutsideFormLock. CalculateTotals adjusts the
' shared totals one row at a time, and the Clear methods reset them only when their list is empty.
' CancelOrder and CancelOrderNew read the checked or selected rows, ask for confirmation and send
' the cancellation to the unsent-orders servlet, over the TCP socket or to the delete-order
' servlet. They then parse the reply and may reload the list through ListOrder.
Imports System.Threading
Imports Utilities
Imports Constants
Imports RecordSplitter
Imports KeyMaps
Imports Infrastructure.Interfaces
Imports Infrastructure


Partial Public Class frmListOrders
    Inherits GUI.cmpForm

#Region "Variable declaration and Instantiation"

    ''' <summary>
    ''' Name and value arrays passed to ManageUnSentOrders. CancelOrder and CancelOrderNew write
    ''' value slots 0 and 1 before that call, so both arrays must already be allocated with at least
    ''' two entries.
    ''' </summary>
    Private mstrUnsentOrdersNameParameters() As String
    Private mstrUnsentOrdersValueParameters() As String
    ''' <summary>
    ''' Indexed by the status combo's SelectedIndex. After a successful cancel, column 0 of that row
    ''' is compared with 5 to decide whether to show the cancelled message and reload the list.
    ''' </summary>
    Public mStrStatus(,) As String
    ''' <summary>
    ''' Both asynchronous handlers do nothing until this is True, so replies that arrive earlier are
    ''' dropped.
    ''' </summary>
    Private mblnLoadComplete As Boolean
    ''' <summary>
    ''' Column positions that CalculateTotals reads from a row. They must point at the quantity,
    ''' pending quantity and value cells, or parsing fails and the totals stay as they were.
    ''' </summary>
    Dim mintQtyColumnIndex As Int16
    Dim mintPendingQtyColumnIndex As Int16
    Dim mintValueColumnIndex As Int16

    ''' <summary>
    ''' Per window, so every open order book window keeps its own running totals.
    ''' </summary>
    Private mlngTotalQty As Int64
    ''' <summary>
    ''' ClearOrderStatusStrip resets these order totals only when the order list is empty. The trade
    ''' value below is set from the trade reply and reset by ClearTradeStatusStrip.
    ''' </summary>
    Private mlngTotalPendingQty As Int64
    Private mdmlTotalOrderValue As Decimal
    Private mdmlTotalTradeValue As Decimal

#End Region


#Region " Dot Net generated code "

    Friend WithEvents btnDelete As GUI.cmpButton
    Friend WithEvents ctlInheritedList As InheritedList.InheritedVirtualListfast
    Friend WithEvents cboStatus As GUI.cmpCombobox
    Friend WithEvents ctlTradeInheritedListview As InheritedList.InheritedVirtualListfast
    Private WithEvents sbpTradesTotal As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpQty As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpPendingQty As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpValue As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpTradedValue As System.Windows.Forms.ToolStripStatusLabel

#End Region

#Region "Methods for Asynchronous and Delegate calls "

    ''' <summary>
    ''' Worker threads can call this. If the caller is off the UI thread, the method posts itself
    ''' and polls until the posted call finishes, so the caller blocks until the trade book is
    ''' updated. The posted call then takes the Else branch.
    ''' </summary>
    Private Sub RefreshTradeBook(ByVal pstrResult As String)
        If mblnLoadComplete Then
            If Me.InvokeRequired Then
                Dim d As New del_RefreshTradeBook(AddressOf RefreshTradeBook)
                Dim objAsyncResult As IAsyncResult = Me.BeginInvoke(d, New Object() {pstrResult})
                While Not objAsyncResult.IsCompleted
                    Thread.Sleep(5)
                End While
                Me.EndInvoke(objAsyncResult)
            Else 'synchronise access to ctlinherited list and cboStatus
                SyncLock Me
                    Try
                        ' Only the text before the last "~" is parsed as records, and the tail
                        ' after it carries the total trade value. If the reply has no "~",
                        ' LastIndexOf returns -1 and Substring throws, which is logged below.
                        Dim objRh As New RecordHelper(pstrResult.Substring(0, pstrResult.LastIndexOf("~")))
                        ' A positive number in the first field of the first record marks an error
                        ' reply. Its second field is the message shown, and the trade list is
                        ' emptied.
                        If (CInt(objRh.getField(0, 0))) > 0 Then
                            MessageBox_Show(Me, objRh.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                            ClearTradeBook(objRh)
                        Else
                            'Disable Is Traded from Main for new Response format
                            objRh.setField(0, 4, -1)
                            ' A second helper is built from the tail so the total can be read by
                            ' name. A tail of "~T" becomes "~~T~~~". Record 1 of the main reply is
                            ' copied in and record 2 is copied into slot 5 before the lookup. The
                            ' length check guarantees that record 1 exists.
                            If objRh.records.Length > 5 Then
                                Dim lstrExtraRec As String = ("~" & pstrResult.Substring(pstrResult.LastIndexOf("~"), pstrResult.Length - pstrResult.LastIndexOf("~")) & "~~~")
                                Dim objRhtotalValue As New RecordSplitter.RecordHelper(lstrExtraRec)
                                objRhtotalValue.records(1) = objRh.getRecord(1)
                                objRhtotalValue.records(5) = objRhtotalValue.records(2)
                                mdmlTotalTradeValue = objRhtotalValue.getFieldByName(5, "Value", 1)
                            End If
                            ' After the list is loaded, the status labels are blanked, and the
                            ' stored trade value is reset if the list came back empty.
                            ctlTradeInheritedListview.SetMessage(objRh)
                            If ctlTradeInheritedListview.GetItemCount >= 0 Then
                                ClearTradeStatusStrip()
                            End If
                        End If
                    Catch oOuterEx As Exception
                        Logger.WriteLog("frmListOrders RefreshTradeBook Exception" & oOuterEx.Message)
                    End Try

                    ' Runs even if the block above failed, so controls are always re-enabled and
                    ' the trade labels refreshed. Errors here are ignored.
                    Try
                        Dim objRh As RecordHelper = Nothing
                        EnabledDisable(True)
                        GetTradeLablelNSetFocus(objRh)
                    Catch oOuterEx As Exception
                        'do nothing
                    End Try
                End SyncLock
            End If 'Control.invokerequires
        End If
    End Sub

    ''' <summary>
    ''' There is no InvokeRequired check, so this runs on the calling thread under the form lock,
    ''' and every list change goes to the UI thread through BeginInvoke.
    ''' </summary>
    Private Sub AsynchronousCancellALL(ByVal pstrResult As String)
        If mblnLoadComplete Then
            SyncLock Me
                Try
                    Dim objDelegate As [Delegate] = Nothing
                    Dim objRh As New RecordHelper(pstrResult)
                    If (CInt(objRh.getField(0, 0))) > 0 Then
                        MessageBox_Show(Me, objRh.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                        ' Binds the private ClearList by name. A rename or signature change fails
                        ' only at run time, where CreateDelegate throws ArgumentException and it
                        ' is logged below.
                        objDelegate = [Delegate].CreateDelegate(GetType(SetDelegatedMessage), Me, "ClearList")
                        If (Not objDelegate Is Nothing) Then
                            Dim myDelegate As SetDelegatedMessage = DirectCast(objDelegate, SetDelegatedMessage)
                            Dim objAsyncResult As IAsyncResult = Me.BeginInvoke(myDelegate, New Object() {objRh})
                            ' EndInvoke rethrows any exception raised inside ClearList, so it
                            ' reaches the Catch below.
                            WaitOutsideFormLock(objAsyncResult)
                            Me.EndInvoke(objAsyncResult)
                        End If
                    Else
                        ' On a successful cancel-all, the order list is reloaded from scratch
                        ' instead of being adjusted row by row. ListOrder waits for the UI
                        ' thread, so the form lock is released meanwhile.
                        Monitor.Exit(Me)
                        ' The Finally re-enters the lock even when ListOrder throws, so the
                        ' Monitor.Exit done by End SyncLock stays matched.
                        Try
                            ListOrder(True, True, "", "", "", "", "", "", Nothing)
                        Finally
                            Monitor.Enter(Me)
                        End Try
                    End If
                    objDelegate = Nothing
                Catch oOuterEx As Exception
                    Logger.WriteLog("frmListOrders AsynchronousCancellAll Exception" & oOuterEx.Message)
                End Try

                ' Always runs after the cancel result is handled. It re-enables controls, then
                ' updates labels and selection on the UI thread. objRh stays Nothing because the
                ' target ignores its argument.
                Try
                    Dim myDelegate As SetDelegatedMessage
                    Dim objDelegate As [Delegate]
                    Dim objRh As RecordHelper = Nothing
                    EnabledDisable(True)
                    objDelegate = [Delegate].CreateDelegate(GetType(SetDelegatedMessage), Me, "GetLablelNSetFocus")
                    If (Not objDelegate Is Nothing) Then
                        myDelegate = DirectCast(objDelegate, SetDelegatedMessage)
                        Dim objAsyncResult As IAsyncResult = Me.BeginInvoke(myDelegate, New Object() {objRh})
                        WaitOutsideFormLock(objAsyncResult)
                        Me.EndInvoke(objAsyncResult)
                    End If
                Catch oOuterEx As Exception
                    Logger.WriteLog("frmListOrders GetLablelNSetFocus Exception" & oOuterEx.Message)
                End Try
            End SyncLock
        End If
    End Sub

#End Region

#Region "Private Methods "

    ''' <summary>
    ''' Waits for a call marshalled to the UI thread with the form lock released, so the UI thread
    ''' can take it meanwhile.
    ''' </summary>
    Private Sub WaitOutsideFormLock(ByVal pobjAsyncResult As IAsyncResult)
        ' The caller must hold the form lock, or Monitor.Exit throws SynchronizationLockException.
        ' Only one hold is released, so a nested SyncLock still keeps the lock. The Finally
        ' re-enters so the caller's own release stays matched.
        Monitor.Exit(Me)
        Try
            ' Polls every 5 ms instead of blocking on the wait handle.
            While Not pobjAsyncResult.IsCompleted
                Thread.Sleep(5)
            End While
        Finally
            Monitor.Enter(Me)
        End Try
    End Sub

    ''' <summary>
    ''' The labels are always blanked, but the totals are zeroed only for an empty list, so a
    ''' non-empty list keeps its totals for later CalculateTotals adjustments.
    ''' </summary>
    Private Sub ClearOrderStatusStrip()
        sbpPendingQty.Text = ""
        sbpQty.Text = ""
        sbarTotal.Text = ""
        sbpValue.Text = ""
        If ctlInheritedList.GetItemCount <= 0 Then
            mlngTotalQty = 0
            mlngTotalPendingQty = 0
            mdmlTotalOrderValue = 0
        End If
    End Sub

    ''' <summary>
    ''' Same rule as ClearOrderStatusStrip, applied to the trade labels and the trade value.
    ''' </summary>
    Private Sub ClearTradeStatusStrip()
        sbpTradedValue.Text = ""
        sbpTradesTotal.Text = ""
        If ctlTradeInheritedListview.GetItemCount <= 0 Then
            mdmlTotalTradeValue = 0
        End If
    End Sub


    ''' <summary>
    ''' The RecordHelper argument is never read. It is there so the method can be bound as a
    ''' SetDelegatedMessage. On an empty list nothing changes, and labels keep their earlier text.
    ''' </summary>
    Private Sub GetLablelNSetFocus(ByVal pobjDumpVariable As RecordHelper)

        If ctlInheritedList.GetItemCount > 0 Then
            sbarTotal.Text = "Tot.Ords = " & ctlInheritedList.GetItemCount()
            sbarTotal.ForeColor = System.Drawing.Color.Black

            SetTotalsToStatusStrip()
            ctlInheritedList.Items(0).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as GetLablelNSetFocus for the trade list. It is called directly, so its unused
    ''' argument is always Nothing.
    ''' </summary>
    Private Sub GetTradeLablelNSetFocus(ByVal pobjDumpVariable As RecordHelper)
        If ctlTradeInheritedListview.GetItemCount > 0 Then
            sbpTradesTotal.Text = "Tot. No. of Trades = " & ctlTradeInheritedListview.GetItemCount
            SetTradeBookStatusStrip()
            ctlTradeInheritedListview.Items(0).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Reads the totals through GetValue with the key-map constants, not from the running fields.
    ''' Any failure is only logged.
    ''' </summary>
    Private Sub SetTotalsToStatusStrip()
        Try
            If ctlInheritedList.GetItemCount > 0 Then
                sbpQty.Text = "Tot.Qty = " & GetValue(KeyMapConstants.TOTALQTY)
                sbpPendingQty.Text = "Tot.Pen.Qty = " & GetValue(KeyMapConstants.TOTALPENDINGQTY)
                sbpValue.Text = "Tot.Ord.Val = " & GetValue(KeyMapConstants.TOTALVALUE)
            End If
        Catch oEx As Exception
            Logger.WriteLog("There was as problem while setting the text of status bars." & oEx.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adjusts the running totals by one row instead of summing the list. It adds when pblnRemove
    ''' is False and subtracts when True. With a quantity total of 100 and a row quantity of 25,
    ''' adding gives 125 and removing gives 75. On removal the row must still be in the list, since
    ''' its cells are read here.
    ''' </summary>
    Private Sub CalculateTotals(ByVal pintRowNum As Integer, ByVal pblnRemove As Boolean)
        Dim decOrderQty As Decimal = 0.0
        Dim decPendingQty As Decimal = 0.0
        Dim dblValue As Double = 0.0
        Dim dblTotals As Double = 0.0
        ' These are Int64, matching the running totals they copy.
        Dim lngOldTotalQty As Int64 = 0
        Dim lngOldTotalPendingQty As Int64 = 0
        Dim dblOldTotalValue As Double = 0.0
        Dim dblOldTotals As Double = 0.0

        ctlInheritedList.SuspendLayout()
        ctlInheritedList.BeginUpdate()
        Try
            ' Decimal.Parse throws on a blank or non-numeric cell. The Catch then logs it, and no
            ' total or label changes.
            decOrderQty = decimal.Parse(ctlInheritedList.GetItemAt(pintRowNum, mintQtyColumnIndex))
            decPendingQty = decimal.Parse(ctlInheritedList.GetItemAt(pintRowNum, mintPendingQtyColumnIndex))
            ' The cell text is converted to Double by late binding, and the value total goes
            ' through Double and back to Decimal, so binary rounding can enter the Decimal total.
            dblValue = ctlInheritedList.GetItemAt(pintRowNum, mintValueColumnIndex)
            lngOldTotalQty = mlngTotalQty
            lngOldTotalPendingQty = mlngTotalPendingQty
            Try
                dblOldTotalValue = CDbl(mdmlTotalOrderValue)
            Catch oEx As Exception
            End Try

            If Not (pblnRemove) Then
                ' Int64 plus Decimal gives a Decimal, which is narrowed back to Int64 with
                ' round-half-to-even. A total of 100 plus a quantity of 2.5 stores 102.
                mlngTotalQty = lngOldTotalQty + decOrderQty
                mlngTotalPendingQty = lngOldTotalPendingQty + decPendingQty
                mdmlTotalOrderValue = CDec(dblOldTotalValue + dblValue)
            Else
                If ctlInheritedList.GetItemCount >= 0 Then
                    mlngTotalQty = lngOldTotalQty - decOrderQty
                    mlngTotalPendingQty = lngOldTotalPendingQty - decPendingQty
                    mdmlTotalOrderValue = CDec(dblOldTotalValue - dblValue)
                Else
                    ctlInheritedList.Items.Clear()
                    ClearOrderStatusStrip()
                    Exit Sub
                End If
            End If

            If (pblnRemove) Then
                ' The removed row is still counted by GetItemCount, so one is subtracted. A list
                ' of 4 rows shows 3.
                sbarTotal.Text = "Tot.Ords. = " & ctlInheritedList.GetItemCount - 1
            Else
                sbarTotal.Text = "Tot.Ords. = " & ctlInheritedList.GetItemCount
            End If
            sbpQty.Text = "Tot.Qty. = " & mlngTotalQty
            sbpPendingQty.Text = "Tot.Pen.Qty. = " & mlngTotalPendingQty
            sbpValue.Text = "Tot.Ord.Val. = " & mdmlTotalOrderValue
        Catch oEx As Exception
            Logger.WriteLog("Error in Calculate Totals in Order Book." & oEx.Message)
        End Try
        ' Outside the Try, so the list resumes drawing even after a parse failure.
        ctlInheritedList.EndUpdate()
        ctlInheritedList.ResumeLayout(True)
    End Sub

    ''' <summary>
    ''' Shows the trade value stored by RefreshTradeBook, not a sum of the rows.
    ''' </summary>
    Private Sub SetTradeBookStatusStrip()
        If ctlTradeInheritedListview.GetItemCount() > 0 AndAlso ctlTradeInheritedListview.GetItemCount > 0 Then
            sbpTradedValue.Text = "Tot.Trd.Val.=" & mdmlTotalTradeValue
        End If
    End Sub

    ''' <summary>
    ''' Bound by name in AsynchronousCancellALL, so the name and the single RecordHelper parameter
    ''' must stay as they are.
    ''' </summary>
    Private Sub ClearList(ByVal pobjDumpVariable As RecordHelper)
        ctlInheritedList.ClearObjects()
    End Sub

    Private Sub ClearTradeBook(ByVal pobjDumpVariable As RecordHelper)
        ctlTradeInheritedListview.Items.Clear()
    End Sub

    ''' <summary>
    ''' Event-handler wrapper. It calls CancelOrderNew with the default False, so the first row is
    ''' not auto-selected.
    ''' </summary>
    Private Sub CancelSelectedOrder(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CancelOrderNew()
    End Sub

    ''' <summary>
    ''' Cancels through one request built from the selection. Checked rows are used when check boxes
    ''' are shown, otherwise selected rows, and lvlSelItem is the first of them.
    ''' </summary>
    Public Sub CancelOrder(Optional ByVal pblnIsCalledFromOutSide As Boolean = False)
        Dim strArrFieldValue(5) As String
        Dim strArrFieldName(5) As String
        Dim strResult As String = Nothing
        Dim lvlSelItem As ListViewItem = Nothing
        Dim blnSentViaTCP As Boolean = False
        Dim intSelectedIndexes As Integer
        If ctlInheritedList.CheckBoxes Then
            intSelectedIndexes = ctlInheritedList.CheckedItems.Count

            If (ctlInheritedList.CheckedItems.Count > 0) Then
                lvlSelItem = ctlInheritedList.CheckedItems(0)
            End If

        Else
            intSelectedIndexes = ctlInheritedList.SelectedItems.Count

            If (ctlInheritedList.SelectedItems.Count > 0) Then
                lvlSelItem = ctlInheritedList.SelectedItems(0)
            End If

        End If

        ' For outside callers with nothing selected, the first row is selected and confirmed here.
        ' The general prompt below still follows unless gblnDisableConfirmationPopUp is set.
        If pblnIsCalledFromOutSide = True AndAlso intSelectedIndexes = 0 AndAlso ctlInheritedList.GetItemCount > 0 Then
            ctlInheritedList.SetFocusNSelection(0, True)
            lvlSelItem = ctlInheritedList.Items(0)
            intSelectedIndexes = 1

            If MessageBox_Show(Me, "Are you Sure you want to Cancel selected Order?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If

        End If


        If intSelectedIndexes = 0 Then
            MessageBox.Show(gfrmMDIMain, "Select Order to Cancel", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' A row with a blank first cell counts as having no order.
        If lvlSelItem.SubItems(0).Text.Trim = "" Then
            MessageBox.Show(gfrmMDIMain, "There are no Orders to Cancel", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        'Display a Validation box asking the user to confirm the 'Cancel Order' action

        If gblnDisableConfirmationPopUp = False Then
            If (MessageBox_Show(Me, "Are you Sure you want to Cancel selected Order?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.Yes) Then
                Exit Sub
            End If
        End If
        ' Controls stay disabled from here until EnabledDisable(True) at the end. The early exits
        ' above return before this point, so they have nothing to undo.
        btnDelete.Tag = "CANCEL".ToUpper
        EnabledDisable(False)
        Me.Cursor = Cursors.WaitCursor


        ' Routing. The "Unsent Orders" view goes to ManageUnSentOrders with the action
        ' "cancelunsent". Otherwise the TCP socket is tried when the BOLT Plus and order-over-TCP
        ' flags are set and the socket is connected. The servlet request below is used when TCP
        ' did not take the order.
        If ((cboStatus.Text.Trim().ToUpper() = "Unsent Orders".Trim().ToUpper())) Then
            mstrUnsentOrdersValueParameters(0) = SelectedNodes(False)
            mstrUnsentOrdersValueParameters(1) = "cancelunsent"
            strResult = GetDataFromServer("ManageUnSentOrders", mstrUnsentOrdersNameParameters, mstrUnsentOrdersValueParameters, False, Nothing, False, "")
        Else

            'If TCP is on and Connected
            If gblnIS_BOLTPlus AndAlso gblnOrdOverTCP AndAlso Not (gobjInteractiveSocket Is Nothing) Then
                If gobjInteractiveSocket.ConnectedToServer Then
                    blnSentViaTCP = sentCancelOrdOverTcp()
                End If
            End If
            If blnSentViaTCP = False Then
                ' Only three name/value pairs are filled. The remaining slots of the six-element
                ' arrays stay Nothing.
                strArrFieldName(0) = Constants.Orders.OE_ID
                strArrFieldValue(0) = SelectedNodes(False)
                strArrFieldName(1) = Constants.Orders.OE_TRANSCODE
                strArrFieldValue(1) = Constants.Orders.ORDER_CANCELLATION_TRANSCODE
                strArrFieldName(2) = "OEDestination"
                strArrFieldValue(2) = "1"

                'Check whether order is being sent through Interactive ip or Cash ip
                If gblnSendOrderOverInteractiveIP Then
                    strResult = GetDataFromInteractiveServer(Constants.Orders.SERVLET_NAME_DELETE_ORDER, strArrFieldName, strArrFieldValue, False, Nothing, False, "")
                Else
                    strResult = GetDataFromServer(Constants.Orders.SERVLET_NAME_DELETE_ORDER, strArrFieldName, strArrFieldValue, False, Nothing, False, "")
                End If
            End If
        End If

        ' After a TCP send no reply string exists, so parsing and messages are skipped.
        If blnSentViaTCP = False Then

            Dim objRhAlert As New RecordHelper(strResult)

            ' The reply is checked twice: first as records, then split on "|". A trimmed reply of
            ' exactly "0~" is rewritten as "0|" so the split's first field is "0".
            If (objRhAlert.getField(0, 0) = Constants.General.SUCCESS_FLAG) Then
                If gblnShowOrderSent Then
                    Dim objSide As Object
                    ' The Buy/Sell value picks the broadcast side code: "1" for BUY, "2" for
                    ' anything else, and "" when GetValue returns Nothing.
                    objSide = GetValue("Buy/Sell")

                    If Not (objSide Is Nothing) Then
                        If (objSide.ToString().Trim.ToUpper() = "BUY") Then
                            gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Cancellation.", "1")
                        Else
                            gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Cancellation.", "2")
                        End If
                    Else

                        gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Cancellation.", "")

                    End If

                End If
                Try
                    ' With nothing chosen in the combo, row 1 of mStrStatus is used.
                    Dim intStatus As Int32 = cboStatus.SelectedIndex
                    If intStatus = -1 Then
                        intStatus = 1
                    End If
                    If Not (strResult Is Nothing) AndAlso strResult.Trim.Length > 0 AndAlso strResult.Trim() = "0~" Then
                        strResult = "0|"
                    End If
                    Dim lstrReplyFields() As String = strResult.Split("|")
                    If lstrReplyFields(0) = Constants.General.SUCCESS_FLAG Then

                        'show the Successful Cancellation message
                        If mStrStatus(intStatus, 0) = 5 Then
                            gfrmMDIMain.OrderSentShowBroadCastMsg("Order Successfully Cancelled. Time " & DateTime.Now.ToString, "")
                            ListOrder(True, True, "", "", "", "", "", "", Nothing)
                        End If
                    Else
                        ' A reply without "|" has no lstrReplyFields(1). The resulting exception is caught
                        ' and logged, and no message is shown.
                        MessageBox_Show(Me, lstrReplyFields(1).ToString, gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    End If
                Catch objEx As Exception
                    Logger.WriteLog(" Exception" & objEx.Message)
                End Try
                Me.Cursor = Cursors.Default
            Else
                MessageBox_Show(Me, objRhAlert.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            End If
        End If
        ' Reached on every path that got past the confirmation, including TCP sends and error
        ' replies.
        EnabledDisable(True)

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Cancels each selected row separately. Rows that can go over TCP are sent one at a time. The
    ''' rest, and any row whose TCP send fails, are gathered into one comma-separated OEID list for
    ''' the servlet. Unlike CancelOrder, TCP here does not depend on the BOLT Plus flag.
    ''' </summary>
    Public Sub CancelOrderNew(Optional ByVal pblnIsCalledFromOutSide As Boolean = False)
        Dim strArrFieldValue(5) As String
        Dim strArrFieldName(5) As String
        Dim strResult As String = Nothing
        Dim lvlSelItem As ListViewItem = Nothing

        Dim blnSentViaTCP As Boolean = False
        Dim intSelectedIndexes As Integer
        Dim strSelectedList As String = Nothing

        Dim objSelectedItems As IList
        If ctlInheritedList.CheckBoxes Then
            intSelectedIndexes = ctlInheritedList.CheckedItems.Count

            If (ctlInheritedList.CheckedItems.Count > 0) Then
                lvlSelItem = ctlInheritedList.CheckedItems(0)
            End If
            ' Holds the list's own checked or selected collection, which the TCP loop walks.
            objSelectedItems = ctlInheritedList.CheckedItems
        Else
            intSelectedIndexes = ctlInheritedList.SelectedItems.Count

            If (ctlInheritedList.SelectedItems.Count > 0) Then
                lvlSelItem = ctlInheritedList.SelectedItems(0)
            End If
            objSelectedItems = ctlInheritedList.SelectedItems
        End If

        If pblnIsCalledFromOutSide = True AndAlso intSelectedIndexes = 0 AndAlso ctlInheritedList.GetItemCount > 0 Then
            ctlInheritedList.SetFocusNSelection(0, True)
            lvlSelItem = ctlInheritedList.Items(0)
            intSelectedIndexes = 1

            If MessageBox_Show(Me, "Are you Sure you want to Cancel selected Order?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If

        End If


        If intSelectedIndexes = 0 Then
            MessageBox.Show(gfrmMDIMain, "Select Order to Cancel", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If lvlSelItem.SubItems(0).Text.Trim = "" Then
            MessageBox.Show(gfrmMDIMain, "There are no Orders to Cancel", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        'Display a Validation box asking the user to confirm the 'Cancel Order' action

        If gblnDisableConfirmationPopUp = False Then
            If (MessageBox_Show(Me, "Are you Sure you want to Cancel selected Order?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.Yes) Then
                Exit Sub
            End If
        End If
        btnDelete.Tag = "CANCEL".ToUpper
        EnabledDisable(False)
        Me.Cursor = Cursors.WaitCursor


        If ((cboStatus.Text.Trim().ToUpper() = "Unsent Orders".Trim().ToUpper())) Then
            mstrUnsentOrdersValueParameters(0) = SelectedNodes(False)
            mstrUnsentOrdersValueParameters(1) = "cancelunsent"
            strResult = GetDataFromServer("ManageUnSentOrders", mstrUnsentOrdersNameParameters, mstrUnsentOrdersValueParameters, False, Nothing, False, "")
        Else
            Dim strNseOrderIds As String = "" 'for display Error message for Nse Order and then manage Tcp only for ZALVITRO
            'If TCP is on and Connected
            If gblnOrdOverTCP AndAlso Not (gobjInteractiveSocket Is Nothing) AndAlso gobjInteractiveSocket.ConnectedToServer Then
                ' -999 is the not-found marker. The loop runs only when none of the four indexes
                ' equals it. Otherwise nothing goes over TCP and the whole selection goes to the
                ' servlet.
                Dim objOEIDIndex As Short = -999
                Dim objInternalRefNoIndex As Short = -999
                Dim objExchIndex As Short = -999
                Dim objMarketIndex As Short = -999
                objOEIDIndex = ctlInheritedList.GetColumnIndex("OEID")
                objInternalRefNoIndex = ctlInheritedList.GetColumnIndex("Internal Ref. No.")
                objExchIndex = ctlInheritedList.GetColumnIndex("Exch")
                objMarketIndex = ctlInheritedList.GetColumnIndex("Market")
                If objOEIDIndex <> -999 AndAlso objInternalRefNoIndex <> -999 AndAlso objExchIndex <> -999 AndAlso objMarketIndex <> -999 Then
                    'cancelling all pending orders on TCP
                    For Each objItem As ListViewItem In objSelectedItems
                        ' Example: row 11 is sent over TCP, row 12's exchange and market are not
                        ' eligible, and row 13's TCP send fails. This leaves blnSentViaTCP True
                        ' and strNseOrderIds "12,13,".
                        If CheckExchangeMarketOnTCP(objItem.SubItems.Item(objExchIndex).Text.Trim, objItem.SubItems.Item(objMarketIndex).Text.Trim) Then
                            If sentCancelOrdOverTcp(objItem.SubItems.Item(objInternalRefNoIndex).Text.Trim, objItem.SubItems.Item(objOEIDIndex).Text.Trim) = False Then
                                strNseOrderIds += objItem.SubItems.Item(objOEIDIndex).Text().Trim() + ","
                            Else
                                blnSentViaTCP = True
                            End If
                        Else
                            strNseOrderIds += objItem.SubItems.Item(objOEIDIndex).Text().Trim() + ","
                        End If
                    Next

                Else
                    blnSentViaTCP = False
                End If

            End If 'gblnOrdOverTCP
            ' The servlet is called when nothing went over TCP or when some rows were left over.
            If blnSentViaTCP = False OrElse String.IsNullOrEmpty(strNseOrderIds) = False Then
                ' Drops the trailing comma, so "12,13," becomes "12,13". A list that is just ","
                ' has its last comma at 0 and is kept.
                If String.IsNullOrEmpty(strNseOrderIds) = False AndAlso (strNseOrderIds.LastIndexOf(",") <> 0) Then
                    strNseOrderIds = strNseOrderIds.Remove(strNseOrderIds.Length - 1, 1)
                End If
                strArrFieldName(0) = Constants.Orders.OE_ID
                ' When nothing went over TCP, the whole selection's IDs are sent; otherwise only
                ' the left-over OEIDs. IIf evaluates both arguments, so SelectedNodes(False) runs
                ' either way.
                strArrFieldValue(0) = IIf(blnSentViaTCP = False, SelectedNodes(False), strNseOrderIds)
                strArrFieldName(1) = Constants.Orders.OE_TRANSCODE
                strArrFieldValue(1) = Constants.Orders.ORDER_CANCELLATION_TRANSCODE
                strArrFieldName(2) = "OEDestination"
                strArrFieldValue(2) = "1"

                'Check whether order is being sent through Interactive ip or Cash ip
                If gblnSendOrderOverInteractiveIP Then
                    strResult = GetDataFromInteractiveServer(Constants.Orders.SERVLET_NAME_DELETE_ORDER, strArrFieldName, strArrFieldValue, False, Nothing, False, "")
                Else
                    strResult = GetDataFromServer(Constants.Orders.SERVLET_NAME_DELETE_ORDER, strArrFieldName, strArrFieldValue, False, Nothing, False, "")
                End If
            End If
        End If

        ' Once any row has gone over TCP, a server reply is parsed and shown here only when
        ' left-over rows were sent to the server.
        If blnSentViaTCP = False OrElse Not (strResult Is Nothing) Then

            Dim objRhAlert As New RecordHelper(strResult)

            If (objRhAlert.getField(0, 0) = Constants.General.SUCCESS_FLAG) Then
                If gblnShowOrderSent Then
                    Dim objSide As Object
                    objSide = GetValue("Buy/Sell")

                    If Not (objSide Is Nothing) Then
                        If (objSide.ToString().Trim.ToUpper() = "BUY") Then
                            gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Cancellation.", "1")
                        Else
                            gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Cancellation.", "2")
                        End If
                    Else

                        gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Cancellation.", "")

                    End If

                End If
                Try
                    Dim intStatus As Int32 = cboStatus.SelectedIndex
                    If intStatus = -1 Then
                        intStatus = 1
                    End If
                    If Not (strResult Is Nothing) AndAlso strResult.Trim.Length > 0 AndAlso strResult.Trim() = "0~" Then
                        strResult = "0|"
                    End If
                    Dim lstrReplyFields() As String = strResult.Split("|")
                    If lstrReplyFields(0) = Constants.General.SUCCESS_FLAG Then

                        'show the Successful Cancellation message
                        If mStrStatus(intStatus, 0) = 5 Then
                            gfrmMDIMain.OrderSentShowBroadCastMsg("Order Successfully Cancelled. Time " & DateTime.Now.ToString, "")
                            ListOrder(True, True, "", "", "", "", "", "", Nothing)
                        End If
                    Else
                        MessageBox_Show(Me, lstrReplyFields(1).ToString, gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    End If
                Catch objEx As Exception
                    Logger.WriteLog(" Exception" & objEx.Message)
                End Try
                Me.Cursor = Cursors.Default
            Else
                MessageBox_Show(Me, objRhAlert.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            End If
        End If
        ' Same as in CancelOrder: reached on every path after controls were disabled, whether rows
        ' went over TCP, to the servlet or both.
        EnabledDisable(True)

        Me.Cursor = Cursors.Default
    End Sub

#End Region

End Class
