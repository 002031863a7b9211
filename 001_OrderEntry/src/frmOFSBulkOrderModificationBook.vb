' Handles an order list and a trade book on one form: it loads server replies into both list
' views, keeps quantity and value totals on the status strip, and cancels the chosen orders.
' Replies are tilde-delimited strings parsed by RecordSplitter.RecordHelper, and a numeric code
' above zero in field (0,0) marks an error whose text is in field (0,1). Background callbacks hold
' the form's lock (SyncLock Me) and hand UI work to the UI thread with BeginInvoke.
' WaitOutsideFormLock lets go of that lock while waiting, so the UI thread can take it.
' Cancellation sends orders over TCP where possible, sends the rest through a servlet request,
' then reads the reply and reloads the list with ListOrder.
#Region " Imports "
Imports System.Threading
Imports Downloads
Imports InheritedList.InheritedLists
Imports GUI
Imports Utilities.CollectionsUtil
Imports Infrastructure.Interfaces
Imports KeyMaps
Imports Infrastructure.Apps
Imports Infrastructure
#End Region
Partial Public Class frmOFSBulkOrderModificationBook
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Parameter arrays for the ManageUnSentOrders request. The cancel methods write only value
    ''' slots 0 (selected nodes) and 1 ("cancelunsent"), so both arrays must already be allocated
    ''' with at least two slots before an unsent order is cancelled.
    ''' </summary>
    Private mstrUnsentOrdersNameParameters As String()
    Private mstrUnsentOrdersValueParameters As String()

    ''' <summary>
    ''' Status table read by the cancel methods at row cboStatus.SelectedIndex (row 1 when nothing
    ''' is selected), column 0, so it needs a row for every index the status combo can take.
    ''' </summary>
    Public mStrStatus As String(,)
#Region "Display Control Varibles "
#End Region
#Region "Declared Variables"

    ''' <summary>
    ''' While this is False, RefreshTradeBook and AsynchronousCancellALL return at once, so replies
    ''' that arrive before loading has finished are dropped.
    ''' </summary>
    Private mblnLoadComplete As Boolean

    ''' <summary>
    ''' Column positions in ctlInheritedList that CalculateTotals reads a row's quantity, pending
    ''' quantity and value from; they must match the current column layout.
    ''' </summary>
    Private mintQtyColumnIndex, mintPendingQtyColumnIndex, mintValueColumnIndex As Int16

    ''' <summary>
    ''' These running totals are Shared, so every instance of this form reads and writes the same
    ''' four values. They return to zero only through the clear methods, and only when the matching
    ''' list is empty.
    ''' </summary>
    Private Shared mlngTotalQty As Long
    Private Shared mlngTotalPendingQty As Long
    Private Shared mdmlTotalOrderValue As Decimal
    Private Shared mdmlTotalTradeValue As Decimal


#End Region

#Region " Methods & Functions"

#Region " Trade Book "

    Friend WithEvents btnDelete As GUI.cmpButton
    Friend WithEvents ctlInheritedList As InheritedList.InheritedVirtualListfast
    Friend WithEvents cboStatus As GUI.cmpCombobox
    Friend WithEvents ctlTradeInheritedListview As InheritedList.InheritedVirtualListfast
    Private WithEvents sbpTradesTotal As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpQty As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpPendingQty As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpValue As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpTradedValue As System.Windows.Forms.ToolStripStatusLabel

    ''' <summary>
    ''' Loads a trade-book reply into ctlTradeInheritedListview. The part before the last "~" holds
    ''' the records, and the part after it holds the total trade value.
    ''' </summary>
    Private Sub RefreshTradeBook(ByVal pstrResult As String)
        If mblnLoadComplete = False Then Exit Sub

        Dim objRelatedRecords As RecordSplitter.RecordHelper

        ' Called off the UI thread, the method re-posts itself with the same string and polls
        ' every 5 ms until that call finishes. EndInvoke then rethrows any exception raised on the
        ' UI thread.
        If Me.InvokeRequired Then
            Dim objMsgD As New del_RefreshTradeBook(AddressOf RefreshTradeBook)
            Dim objAsyncR As IAsyncResult = Me.BeginInvoke(objMsgD, New Object(0) {pstrResult})
            While objAsyncR.IsCompleted = False
                Thread.Sleep(5)
            End While
            Me.EndInvoke(objAsyncR)
        Else
            SyncLock Me
                Try
                    ' Cuts off the trailer at the last tilde, so "A~B~C~T" becomes "A~B~C". A
                    ' reply with no tilde makes Substring throw here, and the Catch only logs it.
                    objRelatedRecords = New RecordSplitter.RecordHelper(pstrResult.Substring(0, pstrResult.LastIndexOf("~")))
                    ' Error path: the message is shown, the trade list is emptied, and Exit Try
                    ' skips loading. The second Try block below still runs.
                    If CInt(objRelatedRecords.getField(0, 0)) > 0 Then


                        modMDI.MessageBox_Show(Me, objRelatedRecords.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)

                        ClearTradeBook(objRelatedRecords)
                        Exit Try

                    End If

                    objRelatedRecords.setField(0, 4, -1)  ' -->SavedGridLayout
                    ' The total trade value is read only when the reply has more than five
                    ' records. Otherwise mdmlTotalTradeValue keeps its previous value.
                    If objRelatedRecords.records.Length > 5 Then

                        'Calculate Total trade value

                        Dim strTotalTradeRecord As String
                        Dim objTotalTradeRec As RecordSplitter.RecordHelper


                        ' Rebuilds the trailer as a record string of its own. For a reply ending
                        ' "~1250.5", the string becomes "~~1250.5~~~".
                        strTotalTradeRecord = "~" & pstrResult.Substring(pstrResult.LastIndexOf("~"), pstrResult.Length - pstrResult.LastIndexOf("~")) & "~~~"
                        objTotalTradeRec = New RecordSplitter.RecordHelper(strTotalTradeRecord)
                        ' Record 1 is taken from the main reply, and slot 5 gets a copy of slot 2,
                        ' because slot 5 is the one read by name just below.
                        objTotalTradeRec.records(1) = objRelatedRecords.getRecord(1)
                        objTotalTradeRec.records(5) = objTotalTradeRec.records(2)

                        ' If the trailer is not a number, CDec throws and control jumps to the
                        ' Catch, so SetMessage is never called and the list keeps its old rows.
                        mdmlTotalTradeValue = CDec(objTotalTradeRec.getFieldByName(5, "Value", 1))
                    End If

                    ctlTradeInheritedListview.SetMessage(objRelatedRecords)

                    If ctlTradeInheritedListview.GetItemCount >= 0 Then
                        ' ClearTradeStatusStrip blanks both trade labels and zeroes the total
                        ' trade value when the list is empty. GetTradeLablelNSetFocus then fills
                        ' the labels again.
                        ClearTradeStatusStrip()
                    End If
                Catch ex As Exception
                    Logger.WriteLog("frmListOrders RefreshTradeBook Exception" & ex.Message)
                End Try

                Try
                    ' This block runs after both success and error, so the form is always
                    ' re-enabled. The record argument is Nothing because GetTradeLablelNSetFocus
                    ' ignores it. Exceptions here are dropped without logging.
                    objRelatedRecords = Nothing
                    EnabledDisable(True)

                    GetTradeLablelNSetFocus(objRelatedRecords)


                Catch ex As Exception
                End Try
            End SyncLock
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Handles the reply to a bulk cancel on the calling thread while it holds the form's lock. On
    ''' an error code it shows the message and empties the order list on the UI thread. Otherwise it
    ''' reloads the orders with ListOrder.
    ''' </summary>
    Private Sub AsynchronousCancellALL(ByVal pstrResult As String)
        If mblnLoadComplete = False Then Exit Sub
        SyncLock Me
            Dim objRelatedRecords As RecordSplitter.RecordHelper
            Dim objDeligate As [Delegate]
            Try

                objRelatedRecords = New RecordSplitter.RecordHelper(pstrResult)
                If CInt(objRelatedRecords.getField(0, 0)) > 0 Then
                    modMDI.MessageBox_Show(Me, objRelatedRecords.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    ' The delegate is bound by method name, so ClearList must keep that name and a
                    ' signature matching SetDelegatedMessage. A mismatch throws here, and the
                    ' Catch only logs it.
                    objDeligate = [Delegate].CreateDelegate(GetType(SetDelegatedMessage), Me, "ClearList")
                    If objDeligate IsNot Nothing Then
                        Dim objMsgD As SetDelegatedMessage = DirectCast(objDeligate, SetDelegatedMessage)
                        ' Runs ClearList on the UI thread and waits until it has finished. The
                        ' lock is released during the wait and taken again afterwards.
                        Dim objAsyncR As IAsyncResult = Me.BeginInvoke(objMsgD, New Object(0) {objRelatedRecords})
                        WaitOutsideFormLock(objAsyncR)
                        Me.EndInvoke(objAsyncR)
                    End If
                Else
                    ' Success path: the order list is reloaded rather than edited in place.
                    ListOrder(True, True, "", "", "", "", "", "", Nothing)
                End If
                objDeligate = Nothing

            Catch ex As Exception
                Logger.WriteLog("frmListOrders AsynchronousCancellAll Exception" & ex.Message)
            End Try

            ' Always runs after the block above. It re-enables the form, then refreshes the order
            ' labels and selection on the UI thread. GetLablelNSetFocus is bound by name just as
            ' ClearList is.
            Try
                objRelatedRecords = Nothing
                EnabledDisable(True)
                objDeligate = [Delegate].CreateDelegate(GetType(SetDelegatedMessage), Me, "GetLablelNSetFocus")
                If objDeligate IsNot Nothing Then
                    Dim objMsgD As SetDelegatedMessage = DirectCast(objDeligate, SetDelegatedMessage)
                    Dim objAsyncR As IAsyncResult = Me.BeginInvoke(objMsgD, New Object(0) {objRelatedRecords})
                    WaitOutsideFormLock(objAsyncR)
                    Me.EndInvoke(objAsyncR)
                End If

            Catch ex As Exception
                Logger.WriteLog("frmListOrders GetLablelNSetFocus Exception" & ex.Message)
            End Try

        End SyncLock

    End Sub

    ''' <summary>
    ''' Waits for a call handed to the UI thread with the form's lock let go, so the UI thread can
    ''' take the lock meanwhile, then takes it again.
    ''' </summary>
    Private Sub WaitOutsideFormLock(ByVal pobjAsyncResult As IAsyncResult)
        ' The caller must already hold the lock on Me, as AsynchronousCancellALL does inside
        ' SyncLock. Otherwise Monitor.Exit throws SynchronizationLockException.
        Monitor.Exit(Me)
        Try
            While Not pobjAsyncResult.IsCompleted
                Thread.Sleep(5)
            End While
        Finally
            ' The lock is taken again in Finally, so the enclosing End SyncLock still releases a
            ' lock it holds even if the wait is interrupted.
            Monitor.Enter(Me)
        End Try
    End Sub

#Region " status strip clear "

    ''' <summary>
    ''' Blanks the four order labels. The Shared totals are zeroed only when the list is empty, so a
    ''' non-empty list keeps the running sums that CalculateTotals adjusts.
    ''' </summary>
    Private Sub ClearOrderStatusStrip()
        sbpPendingQty.Text = ""
        sbpQty.Text = ""
        sbarTotal.Text = ""
        sbpValue.Text = ""
        If ctlInheritedList.GetItemCount <= 0 Then
            mlngTotalQty = 0
            mlngTotalPendingQty = 0

            mdmlTotalOrderValue = 0D
        End If
    End Sub

    ''' <summary>
    ''' Trade counterpart of ClearOrderStatusStrip: the labels are always blanked, and the total
    ''' trade value is zeroed only when the trade list is empty.
    ''' </summary>
    Private Sub ClearTradeStatusStrip()
        sbpTradedValue.Text = ""
        sbpTradesTotal.Text = ""
        If ctlTradeInheritedListview.GetItemCount <= 0 Then
            mdmlTotalTradeValue = 0D
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The argument is never used. It exists so the method matches SetDelegatedMessage and can be
    ''' called through that delegate. When the list is empty, nothing changes.
    ''' </summary>
    Private Sub GetLablelNSetFocus(ByVal pobjDumpVariable As RecordSplitter.RecordHelper)
        If ctlInheritedList.GetItemCount() > 0 Then
            Me.sbarTotal.Text = "Tot.Ords = " & ctlInheritedList.GetItemCount

            Me.sbarTotal.ForeColor = Color.Black

            SetTotalsToStatusStrip()
            ' Selecting row 0 gives later cancel and keyboard actions a current order.
            Me.ctlInheritedList.Items(0).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Shows the trade count and total trade value, and selects the first trade. The unused
    ''' argument lets the same delegate shape call it.
    ''' </summary>
    Private Sub GetTradeLablelNSetFocus(ByVal pobjDumpVariable As RecordSplitter.RecordHelper)
        If ctlTradeInheritedListview.GetItemCount > 0 Then

            Me.sbpTradesTotal.Text = "Tot. No. of Trades = " & ctlTradeInheritedListview.GetItemCount

            SetTradeBookStatusStrip()
            Me.ctlTradeInheritedListview.Items(0).Selected = True
        End If
    End Sub

#Region " Calculate Totals "

    ''' <summary>
    ''' The totals shown here come from GetValue with the KeyMap constants, not from the Shared
    ''' fields. Any failure is logged, and the labels stay as they were.
    ''' </summary>
    Private Sub SetTotalsToStatusStrip()
        Try
            If ctlInheritedList.GetItemCount > 0 Then

                sbpQty.Text = "Tot.Qty = " & GetValue(KeyMapConstants.TOTALQTY)
                sbpPendingQty.Text = "Tot.Pen.Qty = " & GetValue(KeyMapConstants.TOTALPENDINGQTY)

                sbpValue.Text = "Tot.Ord.Val = " & GetValue(KeyMapConstants.TOTALVALUE)

            End If
        Catch ex As Exception
            Logger.WriteLog("There was as problem while setting the text of status bars." & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adjusts the order totals by one row instead of summing the whole list: it adds the row when
    ''' pblnRemove is False and subtracts it when True. For example, a total quantity of 100 with a
    ''' removed row of 25 becomes 75, and an order value of 1500.25 with an added row of 200.5
    ''' becomes 1700.75.
    ''' </summary>
    Private Sub CalculateTotals(ByVal pintRowNum As Integer, ByVal pblnRemove As Boolean)

        Dim objQty, objPenQty As Decimal
        objQty = 0
        objPenQty = 0

        Dim strValue, strCumOrderVal As Double
        strValue = 0
        strCumOrderVal = 0

        Dim lngTotalPendingQty As Integer
        Dim lngTotalQty As Integer
        Dim strOrderVal As Double
        Dim strTradedQty As Double
        lngTotalQty = 0
        lngTotalPendingQty = 0
        strOrderVal = 0
        strTradedQty = 0

        ctlInheritedList.SuspendLayout()
        ctlInheritedList.BeginUpdate()
        Try
            ' Decimal.Parse throws on an empty or non-numeric cell. Control then goes to the
            ' Catch, which logs the error, and none of the totals change.
            objQty = Decimal.Parse(ctlInheritedList.GetItemAt(pintRowNum, CInt(mintQtyColumnIndex)))

            objPenQty = Decimal.Parse(ctlInheritedList.GetItemAt(pintRowNum, CInt(mintPendingQtyColumnIndex)))

            strValue = CDbl(ctlInheritedList.GetItemAt(pintRowNum, CInt(mintValueColumnIndex)))

            ' CInt throws once a total goes beyond the Int32 range. That error is also only
            ' logged, and the totals stay unchanged.
            lngTotalQty = CInt(mlngTotalQty)
            lngTotalPendingQty = CInt(mlngTotalPendingQty)
            Try
                strCumOrderVal = Convert.ToDouble(mdmlTotalOrderValue)
            Catch ex As Exception

            End Try

            If Not pblnRemove Then
                mlngTotalQty = Convert.ToInt64(lngTotalQty + objQty)
                mlngTotalPendingQty = Convert.ToInt64(lngTotalPendingQty + objPenQty)

                mdmlTotalOrderValue = CDec(strCumOrderVal + strValue)
            Else
                If ctlInheritedList.GetItemCount >= 0 Then

                    mlngTotalQty = Convert.ToInt64(lngTotalQty - objQty)
                    mlngTotalPendingQty = Convert.ToInt64(lngTotalPendingQty - objPenQty)

                    mdmlTotalOrderValue = CDec(strCumOrderVal - strValue)
                Else
                    ctlInheritedList.Items.Clear()
                    ClearOrderStatusStrip()
                    Exit Sub
                End If
            End If

            If pblnRemove Then
                ' On removal, the count shown is one less than the list's current count, so this
                ' call is expected while the row being removed is still listed.
                sbarTotal.Text = "Tot.Ords. = " & CStr(ctlInheritedList.GetItemCount - 1)
            Else
                sbarTotal.Text = "Tot.Ords. = " & ctlInheritedList.GetItemCount
            End If

            sbpQty.Text = "Tot.Qty. = " & CStr(mlngTotalQty)
            sbpPendingQty.Text = "Tot.Pen.Qty. = " & CStr(mlngTotalPendingQty)

            sbpValue.Text = "Tot.Ord.Val. = " & CStr(mdmlTotalOrderValue)

        Catch ex As Exception
            Logger.WriteLog("Error in Calculate Totals in Order Book." & ex.Message)
        End Try

        ' EndUpdate and ResumeLayout sit after the Try, so painting resumes whether or not the
        ' calculation failed.
        ctlInheritedList.EndUpdate()
        ctlInheritedList.ResumeLayout(True)


    End Sub

#End Region

    ''' <summary>
    ''' Shows the stored total trade value, taken from the reply trailer by RefreshTradeBook, but
    ''' only while the trade list has rows.
    ''' </summary>
    Private Sub SetTradeBookStatusStrip()

        If (ctlTradeInheritedListview.GetItemCount() > 0) Then
            If ctlTradeInheritedListview.GetItemCount() > 0 Then
                sbpTradedValue.Text = "Tot.Trd.Val.=" & mdmlTotalTradeValue
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The unused argument matches SetDelegatedMessage, which AsynchronousCancellALL binds to this
    ''' method by name.
    ''' </summary>
    Private Sub ClearList(ByVal pobjDumpVariable As RecordSplitter.RecordHelper)

        ctlInheritedList.ClearObjects()

    End Sub

    ''' <summary>
    ''' Same shape as ClearList, so it can be called with the parsed reply that carried the error.
    ''' </summary>
    Private Sub ClearTradeBook(ByVal pobjDumpVariable As RecordSplitter.RecordHelper)
        ctlTradeInheritedListview.Items.Clear()
    End Sub

#Region "Cancel Order"

    ''' <summary>
    ''' Menu or button handler; it always goes through CancelOrderNew with the outside flag off.
    ''' </summary>
    Private Sub CancelSelectedOrder(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CancelOrderNew(False)
    End Sub

    ''' <summary>
    ''' Cancels the chosen orders as one group. It sends over TCP only when BOLT Plus and TCP
    ''' ordering are both on and the socket is connected. Otherwise it sends a servlet request, and
    ''' with the "Unsent Orders" status it sends a ManageUnSentOrders request.
    ''' </summary>
    Public Sub CancelOrder(Optional ByVal pblnIsCalledFromOutSide As Boolean = False)


        Dim arrResultFromServer As String()
        Dim blnCancelInitiatedOverTCP As Boolean = False
        Dim arrstrServletValueParameters(5) As String
        Dim arrstrServletNameParameters(5) As String
        Dim intCount As Integer
        Dim objItem As ListViewItem = Nothing
        Dim strResults As String = Nothing

        ' With checkboxes shown, the checked rows count as the selection; otherwise the
        ' highlighted rows do. objItem is the first of them.
        If ctlInheritedList.CheckBoxes Then
            intCount = ctlInheritedList.CheckedItems.Count
            If ctlInheritedList.CheckedItems.Count > 0 Then
                objItem = ctlInheritedList.CheckedItems(0)
            End If
        Else
            intCount = ctlInheritedList.SelectedItems.Count
            If ctlInheritedList.SelectedItems.Count > 0 Then
                objItem = ctlInheritedList.SelectedItems(0)
            End If
        End If

        ' A caller from outside with nothing chosen gets the first row selected and a confirmation
        ' prompt. Declining stops the cancel.
        If pblnIsCalledFromOutSide = True AndAlso intCount = 0 AndAlso ctlInheritedList.GetItemCount > 0 Then
            ctlInheritedList.SetFocusNSelection(0, True)
            objItem = ctlInheritedList.Items(0)
            intCount = 1
            If modMDI.MessageBox_Show(Me, "Are you Sure you want to Cancel selected Order?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
        End If

        If intCount = 0 Then
            MessageBox.Show(gfrmMDIMain, "Select Order to Cancel", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Focus()
            Me.Cursor = System.Windows.Forms.Cursors.Default '
            Exit Sub
        ElseIf objItem.SubItems(0).Text.Trim = "" Then
            MessageBox.Show(gfrmMDIMain, "There are no Orders to Cancel", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Focus()
            Me.Cursor = System.Windows.Forms.Cursors.Default '
            Exit Sub
        End If

        If Not gblnDisableConfirmationPopUp AndAlso MessageBox_Show(Me, "Are you Sure you want to Cancel selected Order?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If

        btnDelete.Tag = "CANCEL".ToUpper
        ' Controls stay disabled until the end of the method. Every exit before this line returns
        ' without disabling them.
        EnabledDisable(False)
        Me.Cursor = Cursors.WaitCursor

        '--->Code for sending cancel over TCP 
        If (cboStatus.Text.Trim().ToUpper() <> "Unsent Orders".Trim().ToUpper()) Then

            If (gblnIS_BOLTPlus AndAlso gblnOrdOverTCP) Then
                If gobjInteractiveSocket IsNot Nothing Then
                    If gobjInteractiveSocket.ConnectedToServer Then
                        blnCancelInitiatedOverTCP = sentCancelOrdOverTcp()
                    End If
                End If
            End If

            ' Fallback request: every selected order ID from SelectedNodes goes in one call with
            ' the cancellation transcode and destination "1".
            If (blnCancelInitiatedOverTCP = False) Then
                arrstrServletNameParameters(0) = Constants.Orders.OE_ID
                arrstrServletValueParameters(0) = SelectedNodes(False)

                arrstrServletNameParameters(1) = Constants.Orders.OE_TRANSCODE 'not appear in case packet is received over TCP
                arrstrServletValueParameters(1) = CStr(Constants.Orders.ORDER_CANCELLATION_TRANSCODE) 'not appear in case packet is received over TCP

                arrstrServletNameParameters(2) = "OEDestination"
                arrstrServletValueParameters(2) = "1"


                If gblnSendOrderOverInteractiveIP Then
                    strResults = GetDataFromInteractiveServer(Constants.Orders.SERVLET_NAME_DELETE_ORDER, arrstrServletNameParameters, arrstrServletValueParameters, False, Nothing, False, "")
                Else
                    strResults = GetDataFromServer(Constants.Orders.SERVLET_NAME_DELETE_ORDER, arrstrServletNameParameters, arrstrServletValueParameters, False, Nothing, False, "")
                End If
            End If


        Else

            mstrUnsentOrdersValueParameters(0) = SelectedNodes(False)
            mstrUnsentOrdersValueParameters(1) = "cancelunsent"
            strResults = GetDataFromServer("ManageUnSentOrders", mstrUnsentOrdersNameParameters, mstrUnsentOrdersValueParameters, False, Nothing, False, "")

        End If


        ' When the cancel went over TCP, no reply is read here. The form is simply re-enabled
        ' below.
        If (blnCancelInitiatedOverTCP = False) Then
            Dim objMyOrdersResults As New RecordSplitter.RecordHelper(strResults)
            If objMyOrdersResults.getField(0, 0) = General.SUCCESS_FLAG Then

                ' The broadcast side is "1" when the current Buy/Sell value is BUY, "2" for any
                ' other value, and empty when there is no value.
                If gblnShowOrderSent = True Then
                    Dim objOrderSentBroadCost As Object
                    objOrderSentBroadCost = (GetValue("Buy/Sell"))
                    If objOrderSentBroadCost IsNot Nothing Then
                        If CStr(objOrderSentBroadCost).Trim.ToUpper = "BUY" Then
                            gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Cancellation.", "1")
                        Else
                            gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Cancellation.", "2")
                        End If
                    Else
                        gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Cancellation.", "")
                    End If
                End If

                Try
                    Dim strIsCancelSelectedItem As Integer
                    strIsCancelSelectedItem = cboStatus.SelectedIndex
                    If strIsCancelSelectedItem = -1 Then
                        strIsCancelSelectedItem = 1
                    End If

                    ' A bare "0~" reply is rewritten as "0|", so the split gives {"0", ""} and
                    ' slot 0 holds the flag.
                    If Not strResults Is Nothing AndAlso strResults.Trim.Length > 0 AndAlso strResults.Trim = "0~" Then
                        strResults = "0|"
                    End If

                    ' Any other reply is read as "flag|message". A failure reply with no "|" makes
                    ' index 1 throw, and that is only logged.
                    arrResultFromServer = strResults.Split("|"c)
                    If arrResultFromServer(0) <> Constants.General.SUCCESS_FLAG Then
                        modMDI.MessageBox_Show(Me, arrResultFromServer(1).ToString, gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                        Exit Try
                    End If

                    ' After a successful cancel in this status, the list is reloaded from the
                    ' server instead of being edited locally.
                    If mStrStatus(strIsCancelSelectedItem, 0) = 5 Then ' cancel is selected
                        gfrmMDIMain.OrderSentShowBroadCastMsg("Order Successfully Cancelled. Time " & DateTime.Now.ToString, "")
                        ListOrder(True, True, "", "", "", "", "", "", Nothing)
                    End If
                Catch ex As Exception
                    Logger.WriteLog(" Exception" & ex.Message)
                End Try

                Me.Cursor = System.Windows.Forms.Cursors.Default '


            Else
                modMDI.MessageBox_Show(Me, objMyOrdersResults.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            End If
        End If
        EnabledDisable(True)
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Cancels each chosen order over TCP when TCP ordering is on, the socket is connected, and the
    ''' order's exchange and market are enabled for TCP. Orders that cannot go or fail are collected
    ''' by OEID and sent together in one servlet request.
    ''' </summary>
    Public Sub CancelOrderNew(Optional ByVal pblnIsCalledFromOutSide As Boolean = False)


        Dim arrResultFromServer As String()
        Dim blnCancelInitiatedOverTCP As Boolean = False
        Dim arrstrServletValueParameters(5) As String
        Dim arrstrServletNameParameters(5) As String
        Dim intCount As Integer
        Dim objItem As ListViewItem = Nothing
        Dim strResults As String = Nothing
        Dim lstItems As System.Collections.IList

        ' lstItems points at the same checked or selected collection that intCount was taken from,
        ' so the TCP loop goes through exactly the rows that were counted.
        If ctlInheritedList.CheckBoxes Then
            intCount = ctlInheritedList.CheckedItems.Count
            If ctlInheritedList.CheckedItems.Count > 0 Then
                objItem = ctlInheritedList.CheckedItems(0)
            End If
            lstItems = ctlInheritedList.CheckedItems
        Else
            intCount = ctlInheritedList.SelectedItems.Count
            If ctlInheritedList.SelectedItems.Count > 0 Then
                objItem = ctlInheritedList.SelectedItems(0)
            End If
            lstItems = ctlInheritedList.SelectedItems

        End If

        If pblnIsCalledFromOutSide = True AndAlso intCount = 0 AndAlso ctlInheritedList.GetItemCount > 0 Then
            ctlInheritedList.SetFocusNSelection(0, True)
            objItem = ctlInheritedList.Items(0)
            intCount = 1
            If modMDI.MessageBox_Show(Me, "Are you Sure you want to Cancel selected Order?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
        End If

        If intCount = 0 Then
            MessageBox.Show(gfrmMDIMain, "Select Order to Cancel", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Focus()
            Me.Cursor = System.Windows.Forms.Cursors.Default '
            Exit Sub
        ElseIf objItem.SubItems(0).Text.Trim = "" Then
            MessageBox.Show(gfrmMDIMain, "There are no Orders to Cancel", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Focus()
            Me.Cursor = System.Windows.Forms.Cursors.Default '
            Exit Sub
        End If

        If Not gblnDisableConfirmationPopUp AndAlso MessageBox_Show(Me, "Are you Sure you want to Cancel selected Order?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If

        btnDelete.Tag = "CANCEL".ToUpper
        EnabledDisable(False)
        Me.Cursor = Cursors.WaitCursor

        '--->Code for sending cancel over TCP 
        If (cboStatus.Text.Trim().ToUpper() <> "Unsent Orders".Trim().ToUpper()) Then

            Dim strListNotCancelled As String = ""
            If (gblnOrdOverTCP) Then
                If gobjInteractiveSocket IsNot Nothing Then
                    If gobjInteractiveSocket.ConnectedToServer Then
                        ' Each of the four columns is looked up by its header text, and all of
                        ' them must come back other than -999 before any order goes over TCP.
                        ' Otherwise every order falls back to the servlet request.
                        Dim iOEIdColIndex As Short = -999
                        Dim iIntRefNoColIndex As Short = -999
                        Dim iExchColIndex As Short = -999
                        Dim iMarketColIndex As Short = -999

                        iOEIdColIndex = ctlInheritedList.GetColumnIndex("OEID")
                        iIntRefNoColIndex = ctlInheritedList.GetColumnIndex("Internal Ref. No.")
                        iExchColIndex = ctlInheritedList.GetColumnIndex("Exch")
                        iMarketColIndex = ctlInheritedList.GetColumnIndex("Market")
                        If iOEIdColIndex <> -999 AndAlso iIntRefNoColIndex <> -999 AndAlso iExchColIndex <> -999 AndAlso iMarketColIndex <> -999 Then
                            For Each objSelectedItem As ListViewItem In lstItems
                                If CheckExchangeMarketOnTCP(objSelectedItem.SubItems(iExchColIndex).Text.Trim, objSelectedItem.SubItems(iMarketColIndex).Text.Trim) Then
                                    If sentCancelOrdOverTcp(objSelectedItem.SubItems(iIntRefNoColIndex).Text.Trim, objSelectedItem.SubItems(iOEIdColIndex).Text.Trim) = False Then
                                        ' The OEIDs of orders that were not sent over TCP build up
                                        ' as "101,102,".
                                        strListNotCancelled &= objSelectedItem.SubItems(iOEIdColIndex).Text.Trim & ","
                                    Else
                                        blnCancelInitiatedOverTCP = True
                                    End If
                                Else
                                    strListNotCancelled &= objSelectedItem.SubItems(iOEIdColIndex).Text.Trim & ","
                                End If
                            Next
                        Else
                            blnCancelInitiatedOverTCP = False
                        End If
                    End If
                End If
            End If

            ' A servlet request is sent when no order went over TCP or when some are left over.
            ' When every order went over TCP, strResults stays Nothing.
            If (blnCancelInitiatedOverTCP = False OrElse Not String.IsNullOrEmpty(strListNotCancelled)) Then
                ' Removes the trailing comma, so "101,102," becomes "101,102". A list that is only
                ' "," has its comma at index 0 and is left as it is.
                If Not String.IsNullOrEmpty(strListNotCancelled) AndAlso strListNotCancelled.LastIndexOf(",") <> 0 Then
                    strListNotCancelled = strListNotCancelled.Remove(strListNotCancelled.Length - 1, 1)
                End If
                arrstrServletNameParameters(0) = Constants.Orders.OE_ID
                ' IIf evaluates both branches, so SelectedNodes(False) is called even when the
                ' leftover list is the one sent. Only the leftover OEIDs are sent once any order
                ' went over TCP.
                arrstrServletValueParameters(0) = CStr(IIf(blnCancelInitiatedOverTCP = False, SelectedNodes(False), strListNotCancelled))

                arrstrServletNameParameters(1) = Constants.Orders.OE_TRANSCODE 'not appear in case packet is received over TCP
                arrstrServletValueParameters(1) = CStr(Constants.Orders.ORDER_CANCELLATION_TRANSCODE) 'not appear in case packet is received over TCP

                arrstrServletNameParameters(2) = "OEDestination"
                arrstrServletValueParameters(2) = "1"

                If gblnSendOrderOverInteractiveIP Then
                    strResults = GetDataFromInteractiveServer(Constants.Orders.SERVLET_NAME_DELETE_ORDER, arrstrServletNameParameters, arrstrServletValueParameters, False, Nothing, False, "")
                Else
                    strResults = GetDataFromServer(Constants.Orders.SERVLET_NAME_DELETE_ORDER, arrstrServletNameParameters, arrstrServletValueParameters, False, Nothing, False, "")
                End If
            End If


        Else

            ' Unsent orders never go over TCP. The selected nodes go to ManageUnSentOrders with
            ' the "cancelunsent" action.
            mstrUnsentOrdersValueParameters(0) = SelectedNodes(False)
            mstrUnsentOrdersValueParameters(1) = "cancelunsent"
            strResults = GetDataFromServer("ManageUnSentOrders", mstrUnsentOrdersNameParameters, mstrUnsentOrdersValueParameters, False, Nothing, False, "")

        End If

        ' The reply to the server request above is examined whenever that request was sent, even
        ' when some orders went over TCP.
        If (blnCancelInitiatedOverTCP = False OrElse strResults IsNot Nothing) Then
            Dim objMyOrdersResults As New RecordSplitter.RecordHelper(strResults)
            If objMyOrdersResults.getField(0, 0) = General.SUCCESS_FLAG Then

                If gblnShowOrderSent = True Then
                    Dim objOrderSentBroadCost As Object
                    objOrderSentBroadCost = (GetValue("Buy/Sell"))
                    If objOrderSentBroadCost IsNot Nothing Then
                        If CStr(objOrderSentBroadCost).Trim.ToUpper = "BUY" Then
                            gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Cancellation.", "1")
                        Else
                            gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Cancellation.", "2")
                        End If
                    Else
                        gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Cancellation.", "")
                    End If
                End If

                Try
                    Dim strIsCancelSelectedItem As Integer
                    strIsCancelSelectedItem = cboStatus.SelectedIndex
                    If strIsCancelSelectedItem = -1 Then
                        strIsCancelSelectedItem = 1
                    End If

                    ' The same "0~" to "0|" rewrite as in CancelOrder, so the flag can be read
                    ' from slot 0 after splitting on "|".
                    If Not strResults Is Nothing AndAlso strResults.Trim.Length > 0 AndAlso strResults.Trim = "0~" Then
                        strResults = "0|"
                    End If

                    arrResultFromServer = strResults.Split("|"c)
                    If arrResultFromServer(0) <> Constants.General.SUCCESS_FLAG Then
                        modMDI.MessageBox_Show(Me, arrResultFromServer(1).ToString, gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                        Exit Try
                    End If

                    ' The reload happens only for this status row, the same test CancelOrder uses.
                    If mStrStatus(strIsCancelSelectedItem, 0) = 5 Then ' cancel is selected
                        gfrmMDIMain.OrderSentShowBroadCastMsg("Order Successfully Cancelled. Time " & DateTime.Now.ToString, "")
                        ListOrder(True, True, "", "", "", "", "", "", Nothing)
                    End If
                Catch ex As Exception
                    Logger.WriteLog(" Exception" & ex.Message)
                End Try

                Me.Cursor = System.Windows.Forms.Cursors.Default '


            Else
                modMDI.MessageBox_Show(Me, objMyOrdersResults.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            End If
        End If
        ' Every path that reached the disable step, including the TCP-only one, ends here with the
        ' form re-enabled and the normal cursor.
        EnabledDisable(True)
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
#End Region

End Class
