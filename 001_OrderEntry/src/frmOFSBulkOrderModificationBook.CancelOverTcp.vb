' Handles order cancellation and negotiated-order actions for the rows of the bulk modification
' book's list view. Cancel requests take one of two forms. One is a pipe-delimited message sent
' over the interactive socket, assembled from the form's header and value string fields. The other
' is a key/value request to the delete-order servlet, keyed by OEID. CancelAllOrderNew picks the
' route per row and sends anything the socket does not accept over HTTP. Columns are found by
' header text, with -999 meaning the column is not shown, and the selection helpers read checked
' rows when the list has checkboxes and highlighted rows otherwise, clearing the Delete and Delete
' All button tags as they go.
Imports System.Text
Imports System.Threading.Tasks
Imports Microsoft.VisualBasic.FileIO
Imports Infrastructure
Imports Constants.General
Imports Constants.Orders

Partial Public Class frmOFSBulkOrderModificationBook
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Trade screen that receives column-setting changes from
    ''' ctlTradeInheritedListview_ColumnResizePositionComplete; while it is Nothing those changes
    ''' are ignored.
    ''' </summary>
    Private mobjTradeScreen As LocalDb.ScreenSQL
    ''' <summary>
    ''' Fragments of the socket cancel message. All three builders append them in the same order:
    ''' the three headers, then the value pieces around the remarks, user id, order id and login
    ''' key. Reordering the Append calls changes the layout of the message that is sent.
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
    Friend WithEvents btnDeleteAll As GUI.cmpButton
    Friend WithEvents txtPrice As GUI.cmpTextbox


#Region "Private Function"

    ''' <summary>
    ''' Builds one cancel message for a single order and pushes it over the interactive socket, with
    ''' pstrNode carrying the OEID and pstrRemarks the internal reference number. Returns True only
    ''' when socket routing is on, the socket is connected and the send returns without an
    ''' exception; on False, CancelAllOrderNew adds the OEID to its HTTP list.
    ''' </summary>
    Private Function sentCancelOrdOverTcp(ByVal pstrRemarks As String, ByVal pstrNode As String) As Boolean
        Try
            ' An empty OEID leaves nothing to cancel, so no message is built and the caller treats
            ' the row as not sent.
            If String.IsNullOrEmpty(pstrNode) Then Return False
            Dim mstrbderOrderUpdateCnl As New StringBuilder

            mstrbderOrderUpdateCnl.Append(mstrHeader04)
            mstrbderOrderUpdateCnl.Append(mstrHeader58)
            mstrbderOrderUpdateCnl.Append(mstrHeader921)

            mstrbderOrderUpdateCnl.Append(mstrValue08)
            mstrbderOrderUpdateCnl.Append(mstrValue925)
            ' An empty internal reference is sent as "0" so the field is never blank; e.g. remarks
            ' "" yields "0" followed directly by mstrValue2629.
            mstrbderOrderUpdateCnl.Append(IIf(String.IsNullOrEmpty(pstrRemarks), "0", pstrRemarks) & mstrValue2629)
            mstrbderOrderUpdateCnl.Append(mstrValue3045)
            ' User id and order id each carry their own trailing pipe, unlike the fixed fragments
            ' appended around them.
            mstrbderOrderUpdateCnl.Append(gobjUtilityLoginDetails.UserId & "|")
            mstrbderOrderUpdateCnl.Append(mstrValue4760)

            mstrbderOrderUpdateCnl.Append(pstrNode & "|")
            mstrbderOrderUpdateCnl.Append(mstrValue65)
            mstrbderOrderUpdateCnl.Append("|||")

            ' The login key closes the message, after the three empty pipe-separated fields
            ' appended just before it.
            mstrbderOrderUpdateCnl.Append(gobjUtilityLoginDetails.LoginKeyValue)


            ' Same gate the caller checks, tested again per message because the connection can
            ' drop between rows.
            If gblnOrdOverTCP AndAlso gobjInteractiveSocket IsNot Nothing AndAlso gobjInteractiveSocket.ConnectedToServer Then
                gobjInteractiveSocket.send(mstrbderOrderUpdateCnl.ToString, True)
                Logger.WriteLog("Del Order Sent Frm EXE : " & DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))
                mstrbderOrderUpdateCnl.Length = 0
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' Any failure while building or sending counts as not sent, which routes the order to
            ' the HTTP request instead of stopping the caller's loop.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Only ZALVITRO qualifies, and only for these five markets. "Derv" and "Commodities" are matched as
    ''' literal text alongside the constants, so any other spelling falls back to the web service.
    ''' </summary>
    Private Function CheckExchangeMarketOnTCP(ByVal pstrExchange As String, ByVal pstrMarket As String) As Boolean
        ' Both values must be present; an empty exchange or market is never eligible for the
        ' socket path.
        If Not String.IsNullOrEmpty(pstrExchange) AndAlso Not String.IsNullOrEmpty(pstrMarket) AndAlso pstrExchange = EX_ZALVITRO Then
            If pstrMarket = SELRANEX_EQUITY OrElse pstrMarket = "Derv" OrElse pstrMarket = "Commodities" _
                OrElse pstrMarket = SELRANEX_DERIVATIVE OrElse pstrMarket = SELRANEX_CURRENCY Then
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Cancels every row in the book. Outside the Unsent Orders view, rows on EX_ZALVITRO in a
    ''' listed market go one by one over the socket, while other rows and failed sends are cancelled
    ''' together by OEID over HTTP. When the socket path is not tried at all, every row goes in
    ''' 100-row chunks. The Unsent Orders view instead passes all OEIDs to ManageUnSentOrders.
    ''' </summary>
    Public Sub CancelAllOrderNew()
        Try
            ' Short-circuit check: a lone row whose first cell is empty is treated the same as an
            ' empty book.
            If ctlInheritedList.Items.Count = 0 OrElse ctlInheritedList.Items(0).SubItems(0).Text = "" Then
                MessageBox_Show(Me, "There are no Orders to Cancel", Text, Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            If ctlInheritedList.GetItemCount > 0 Then
                Dim lngOEIDCol As Short = -999
                Me.Cursor = Cursors.WaitCursor
                Dim shtExchangeCol As Short = -999
                Dim shtMarketCol As Short = -999
                Dim intItemCount As Integer
                Dim blnSentOverTcp As Boolean = False
                ' With gblnDisableConfirmationPopUp set, the question is skipped and cancellation
                ' proceeds at once; any answer other than Yes restores the cursor and stops.
                If Not gblnDisableConfirmationPopUp AndAlso MessageBox_Show(Me, "Are you Sure you want to Cancel All Orders?", gstrMyTitle, Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.Yes Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If


                ' Tags Delete All during the run; SelectedNodes, SelectedRemarksNodes and
                ' sentCancelAllOrdOverTcp reset it to empty.
                btnDeleteAll.Tag = "CANCELALL".ToUpper


                Dim lngInternalNoCol As Short = -999

                shtExchangeCol = -999
                shtMarketCol = -999

                lngOEIDCol = -999
                lngOEIDCol = ctlInheritedList.GetColumnIndex("OEID")
                lngInternalNoCol = ctlInheritedList.GetColumnIndex("Internal Ref. No.")
                shtExchangeCol = ctlInheritedList.GetColumnIndex("Exch")
                shtMarketCol = ctlInheritedList.GetColumnIndex("Market")
                ' Without an OEID column no order can be identified; Exit Try jumps past the block
                ' to the lines that re-enable the form and reset the cursor.
                If lngOEIDCol = -999 Then Exit Try
                ' intItemCount is the last row index, not the row count, so the loops below run 0
                ' To intItemCount inclusive.
                intItemCount = ctlInheritedList.GetItemCount - 1
                Dim shrCount As Short = 0

                If intItemCount > 100 Then
                    ' The division is floating-point and the assignment to Short rounds half to
                    ' even; e.g. intItemCount 250 gives 2.5 + 1 = 3.5, stored as 4, while 150
                    ' gives 1.5 + 1 = 2.5, stored as 2.
                    shrCount = intItemCount / 100 + 1
                Else
                    shrCount = 1
                End If
                ' Room for the OEID chunks plus the transcode and destination pairs; e.g. with 251
                ' rows the loop fills OEID0 to OEID2 and the trailer takes slots 3 and 4 of the
                ' eight allocated.
                Dim strKeys(shrCount + 4) As String
                Dim strValues(shrCount + 4) As String
                Dim shrArrayCnter As Short = 0
                Dim objStr As New StringBuilder
                ' The Unsent Orders view is matched after trimming and upper-casing both sides;
                ' every other status cancels live orders.
                If ((cboStatus.Text.Trim.ToUpper) <> ("Unsent Orders".Trim.ToUpper)) Then
                    Dim strSentToServer As String = ""
                    ' Per-row socket cancellation is tried only with TCP order routing on and the
                    ' socket connected.
                    If gblnOrdOverTCP AndAlso gobjInteractiveSocket IsNot Nothing AndAlso gobjInteractiveSocket.ConnectedToServer Then
                        ' All four columns are needed to judge eligibility and build each message;
                        ' if any is missing, the socket path is skipped and every row falls to the
                        ' chunked request below.
                        If lngOEIDCol <> -999 AndAlso lngInternalNoCol <> -999 AndAlso shtExchangeCol <> -999 AndAlso shtMarketCol <> -999 Then
                            For intRowCounter As Integer = 0 To intItemCount
                                ' Eligible rows are sent as one message each; ineligible rows and
                                ' failed sends add their OEID, followed by a comma, to
                                ' strSentToServer.
                                If CheckExchangeMarketOnTCP(ctlInheritedList.GetItemAt(intRowCounter, shtExchangeCol).Trim, ctlInheritedList.GetItemAt(intRowCounter, shtMarketCol).Trim) Then
                                    If Not sentCancelOrdOverTcp(ctlInheritedList.GetItemAt(intRowCounter, lngInternalNoCol).Trim, ctlInheritedList.GetItemAt(intRowCounter, lngOEIDCol).Trim) Then
                                        strSentToServer = strSentToServer & ctlInheritedList.GetItemAt(intRowCounter, lngOEIDCol).Trim & ","
                                    Else
                                        ' A single successful send is enough to suppress the
                                        ' chunked request below, even when other rows failed.
                                        blnSentOverTcp = True
                                    End If
                                Else
                                    strSentToServer = strSentToServer & ctlInheritedList.GetItemAt(intRowCounter, lngOEIDCol).Trim & ","
                                End If
                            Next
                        Else
                            blnSentOverTcp = False
                        End If
                    End If

                    ' Runs only when no row went over the socket and none was collected, which
                    ' happens exactly when the socket path was not tried; then every row with an
                    ' OEID is cancelled in chunks.
                    If Not blnSentOverTcp AndAlso String.IsNullOrEmpty(strSentToServer) Then
                        For intRowCounter As Integer = 0 To intItemCount

                            ' Rows without an OEID are logged and skipped rather than sent as
                            ' empty entries.
                            If ctlInheritedList.GetItemAt(intRowCounter, lngOEIDCol).Trim.Length > 0 Then

                                objStr.Append(ctlInheritedList.GetItemAt(intRowCounter, lngOEIDCol)).Append(",")

                                ' A chunk is flushed at rows 100, 200 and so on, so the first
                                ' chunk holds rows 0 to 100 (101 ids) and later ones 100 each;
                                ' every id keeps its trailing comma.
                                If intRowCounter <> 0 AndAlso (intRowCounter Mod 100) = 0 Then
                                    ' Keys are numbered by chunk, giving OEID0, OEID1 and so on.
                                    strKeys(shrArrayCnter) = "OEID" & CInt(shrArrayCnter)
                                    strValues(shrArrayCnter) = objStr.ToString
                                    objStr.Length = 0
                                    shrArrayCnter = shrArrayCnter + 1
                                End If
                            Else
                                Logger.WriteLog("Error in CancelALL. OEID Missing ")
                            End If
                        Next
                        ' Stores the partial last chunk; when the last flush landed on the final
                        ' row, objStr is empty and no further key is written.
                        If objStr.Length > 0 Then
                            strKeys(shrArrayCnter) = "OEID" & CInt(shrArrayCnter)
                            strValues(shrArrayCnter) = objStr.ToString
                        End If
                        ' The transcode and destination pairs go at shrArrayCnter + 1 and + 2
                        ' whether or not the remainder was written at shrArrayCnter.
                        strKeys(shrArrayCnter + 1) = OE_TRANSCODE
                        strValues(shrArrayCnter + 1) = ORDER_CANCELLATION_TRANSCODE
                        strKeys(shrArrayCnter + 2) = "OEDestination"
                        strValues(shrArrayCnter + 2) = "1"
                        ' Controls stay disabled until the EnabledDisable(True) that follows the
                        ' Try block.
                        EnabledDisable(False)
                        Dim intCheck As Integer = cboStatus.SelectedIndex
                        ' With no status chosen, row 1 of mStrStatus is used for the lookup.
                        If intCheck = -1 Then
                            intCheck = 1
                        End If
                        ' A status code of 5 sends through GetDataByCallingServlet tagged
                        ' "CANCELALL"; any other code uses GetDataFromServer.
                        If mStrStatus(intCheck, 0) = 5 Then
                            GetDataByCallingServlet(SERVLET_NAME_DELETE_ORDER, strKeys, strValues, False, "CANCELALL", "")
                        Else
                            GetDataFromServer(SERVLET_NAME_DELETE_ORDER, strKeys, strValues, False, Nothing, False, "")
                        End If
                        ' Marks the request as done; strSentToServer is still empty here, so the
                        ' block below is skipped.
                        blnSentOverTcp = True
                    End If

                    ' In practice this runs when the socket branch left rows behind: non-ZALVITRO rows,
                    ' unlisted markets, or sends that returned False. Those rows go in one
                    ' comma-joined OE_ID request.
                    If Not blnSentOverTcp OrElse Not String.IsNullOrEmpty(strSentToServer) Then
                        ' Each collected OEID ends with a comma, so the final one is dropped; e.g.
                        ' "101,102," becomes "101,102". A value whose only comma sits at index 0
                        ' is left as it is.
                        If Not String.IsNullOrEmpty(strSentToServer) AndAlso strSentToServer.LastIndexOf(",") <> 0 Then
                            strSentToServer = strSentToServer.Remove(strSentToServer.Length - 1, 1)
                        End If
                        ' Fresh six-slot arrays replace the chunk arrays; only the first three
                        ' pairs are filled, and all collected OEIDs travel in the single OE_ID
                        ' value.
                        ReDim strKeys(5)
                        ReDim strValues(5)
                        strKeys(0) = OE_ID
                        strValues(0) = strSentToServer
                        strKeys(1) = OE_TRANSCODE
                        strValues(1) = ORDER_CANCELLATION_TRANSCODE
                        strKeys(2) = "OEDestination"
                        strValues(2) = "1"
                        Dim stResults As String
                        ' gblnSendOrderOverInteractiveIP chooses the interactive server endpoint
                        ' over the normal one for this request.
                        If gblnSendOrderOverInteractiveIP Then
                            stResults = GetDataFromInteractiveServer(SERVLET_NAME_DELETE_ORDER, strKeys, strValues, False, Nothing, False, "")
                        Else
                            stResults = GetDataFromServer(SERVLET_NAME_DELETE_ORDER, strKeys, strValues, False, Nothing, False, "")
                        End If

                    End If
                Else
                    ' Sends the OEIDs of all rows, comma-joined, with the action name
                    ' cancelunsent; the key names come from the form-level
                    ' mstrUnsentOrdersNameParameters.
                    mstrUnsentOrdersValueParameters(0) = SelectedNodes(True)
                    mstrUnsentOrdersValueParameters(1) = "cancelunsent"

                    Dim strResult As String = ""
                    ' The same parameters go out twice, first through GetDataFromServer and then
                    ' through GetDataByCallingServlet tagged "CANCELUNSEND".
                    strResult = GetDataFromServer("ManageUnSentOrders", mstrUnsentOrdersNameParameters, mstrUnsentOrdersValueParameters, False, Nothing, False, "")

                    GetDataByCallingServlet("ManageUnSentOrders", mstrUnsentOrdersNameParameters, mstrUnsentOrdersValueParameters, False, "CANCELUNSEND", "")

                End If
                ' The broadcast notice follows both the live and the unsent branch, but is skipped
                ' when Exit Try or an exception ends the block early.
                If gblnShowOrderSent Then
                    gfrmMDIMain.OrderSentShowBroadCastMsg("Orders Sent To Exchange For Cancellation. Time " & DateTime.Now.ToString, "")
                End If
            End If

        Catch ex As Exception
        End Try
        ' Runs after the Try ends normally, by Exit Try or by a swallowed exception; the early
        ' Exit Sub paths return before any control was disabled.
        EnabledDisable(True)

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Socket cancel for the current selection. The order field carries the comma-joined OEIDs of
    ''' the checked or highlighted rows. The remarks field carries the internal reference of a lone
    ''' picked row, or "0" when zero or several rows are picked. Returns False when socket routing
    ''' is off or disconnected so the caller can use HTTP.
    ''' </summary>
    Private Function sentCancelOrdOverTcp() As Boolean
        Try
            Dim mstrbderOrderUpdateCnl As New StringBuilder

            mstrbderOrderUpdateCnl.Append(mstrHeader04)
            mstrbderOrderUpdateCnl.Append(mstrHeader58)
            mstrbderOrderUpdateCnl.Append(mstrHeader921)

            mstrbderOrderUpdateCnl.Append(mstrValue08)
            mstrbderOrderUpdateCnl.Append(mstrValue925)
            ' Calling SelectedRemarksNodes and SelectedNodes also clears the Delete and Delete All
            ' button tags.
            Dim remarksNodes As String = SelectedRemarksNodes(False)
            mstrbderOrderUpdateCnl.Append(IIf(String.IsNullOrEmpty(remarksNodes), "0", remarksNodes) & mstrValue2629)
            mstrbderOrderUpdateCnl.Append(mstrValue3045)
            mstrbderOrderUpdateCnl.Append(gobjUtilityLoginDetails.UserId & "|")
            mstrbderOrderUpdateCnl.Append(mstrValue4760)

            mstrbderOrderUpdateCnl.Append(SelectedNodes(False) & "|")
            mstrbderOrderUpdateCnl.Append(mstrValue65)
            mstrbderOrderUpdateCnl.Append("|||")

            mstrbderOrderUpdateCnl.Append(gobjUtilityLoginDetails.LoginKeyValue)

            If gblnOrdOverTCP AndAlso gobjInteractiveSocket IsNot Nothing AndAlso gobjInteractiveSocket.ConnectedToServer Then
                gobjInteractiveSocket.send(mstrbderOrderUpdateCnl.ToString, True)
                Logger.WriteLog("Del Order Sent Frm EXE : " & DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))
                mstrbderOrderUpdateCnl.Length = 0
            Else
                Return False 'in case socket not connected. Goes as http
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends one socket cancel message per row of the whole list, not just the selection. Returns
    ''' False at the first row where the socket is unavailable, after the earlier rows have already
    ''' gone out. Clears the button tags only when every row was sent.
    ''' </summary>
    Private Function sentCancelAllOrdOverTcp() As Boolean
        Try
            Dim shrOEIDCol As Short = -999
            Dim shrInternalRefNOCol As Short = -999
            Dim mintListCount As Integer = If(ctlInheritedList.CheckBoxes, ctlInheritedList.CheckedItems.Count, ctlInheritedList.SelectedItems.Count)
            Dim mastrOrderids(mintListCount) As String
            Dim i As Integer = 0
            Dim strOEIDs As String = ""
            Dim strExchange As String = ""

            shrOEIDCol = ctlInheritedList.GetColumnIndex("OEID")
            shrInternalRefNOCol = ctlInheritedList.GetColumnIndex("Internal Ref. No.")
            ' Both columns must be shown; otherwise nothing is sent and False is returned.
            If shrOEIDCol <> -999 AndAlso shrInternalRefNOCol <> -999 Then

                For count As Integer = 0 To ctlInheritedList.GetItemCount - 1

                    Dim mstrbderOrderUpdateCnl As New StringBuilder

                    mstrbderOrderUpdateCnl.Append(mstrHeader04)
                    mstrbderOrderUpdateCnl.Append(mstrHeader58)
                    mstrbderOrderUpdateCnl.Append(mstrHeader921)

                    mstrbderOrderUpdateCnl.Append(mstrValue08)
                    mstrbderOrderUpdateCnl.Append(mstrValue925)
                    Dim remarksNodes As String = SelectedRemarksNodes(False)
                    ' The remarks field is "0" when this row has no internal reference; otherwise
                    ' it takes SelectedRemarksNodes(False), which follows the current selection
                    ' rather than this row.
                    mstrbderOrderUpdateCnl.Append(IIf(String.IsNullOrEmpty(ctlInheritedList.GetItemAt(count, shrInternalRefNOCol)), "0", remarksNodes) & mstrValue2629)

                    mstrbderOrderUpdateCnl.Append(mstrValue3045)
                    mstrbderOrderUpdateCnl.Append(gobjUtilityLoginDetails.UserId & "|")
                    mstrbderOrderUpdateCnl.Append(mstrValue4760)
                    ' The row's OEID is appended as GetItemAt returns it, untrimmed, followed by
                    ' its pipe.
                    mstrbderOrderUpdateCnl.Append(ctlInheritedList.GetItemAt(count, shrOEIDCol) & "|")
                    mstrbderOrderUpdateCnl.Append(mstrValue65)
                    mstrbderOrderUpdateCnl.Append("|||")

                    mstrbderOrderUpdateCnl.Append(gobjUtilityLoginDetails.LoginKeyValue)


                    If gblnOrdOverTCP AndAlso gobjInteractiveSocket IsNot Nothing AndAlso gobjInteractiveSocket.ConnectedToServer Then
                        gobjInteractiveSocket.send(mstrbderOrderUpdateCnl.ToString, True)
                        Logger.WriteLog("Del Order Sent Frm EXE : " & DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))
                        mstrbderOrderUpdateCnl.Length = 0
                    Else
                        Return False
                    End If
                Next
            Else
                Return False
            End If
            ' Reached only after the loop has sent every row.
            btnDelete.Tag = ""
            btnDeleteAll.Tag = ""
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the order ids of the selected nodes
    ''' </summary>
    ''' <param name="pblnAll">All nodes ?</param>
    ''' <returns>string of order ids
    ''' </returns>
    Private Function SelectedNodes(ByVal pblnAll As Boolean) As String
        Dim intListCount As Integer

        Dim shrOEIDCol As Short = -999

        shrOEIDCol = ctlInheritedList.GetColumnIndex("OEID")

        If shrOEIDCol <> -999 Then

            If pblnAll = False Then
                ' CheckBoxes decides whether checked or highlighted rows count as the selection.
                intListCount = If(ctlInheritedList.CheckBoxes, ctlInheritedList.CheckedItems.Count, ctlInheritedList.SelectedItems.Count)
                Dim blckItems As Object = If(ctlInheritedList.CheckBoxes, ctlInheritedList.CheckedItems, ctlInheritedList.SelectedItems)
                ' Arrays are sized count + 1, which leaves one trailing slot empty; the join loop
                ' stops at GetLength(0) - 2 to skip it. E.g. three rows with OEIDs 11, 12 and 13
                ' give a four-slot array, i runs 1 to 2, and the result is "11,12,13".
                Dim strOrderids(intListCount) As String
                Dim i As Integer = 0
                Dim strOEIDs As String = ""
                If intListCount = 0 Then     'If No Item is selected then return blank string
                    Return ""
                End If
                For Each objItemStr As ListViewItem In blckItems
                    ' OEIDs from the selection are trimmed; the all-rows branch below keeps them
                    ' as GetItemAt returns them.
                    strOrderids(i) = objItemStr.SubItems(shrOEIDCol).Text.Trim
                    i = i + 1
                Next
                strOEIDs = strOrderids(0)
                For i = 1 To strOrderids.GetLength(0) - 2
                    strOEIDs = strOEIDs & ","c & strOrderids(i)
                Next
                ' Reading the selection resets both button tags, including the CANCELALL tag set
                ' by CancelAllOrderNew.
                btnDelete.Tag = ""
                btnDeleteAll.Tag = ""
                Return strOEIDs
            ElseIf pblnAll = True Then
                ' For an empty list, slot 0 is never filled, so the result is Nothing rather than
                ' an empty string.
                Dim strOrderids(ctlInheritedList.GetItemCount) As String
                Dim i As Integer = 0
                Dim strOEIDs As String = ""
                For count As Integer = 0 To (ctlInheritedList.GetItemCount - 1)
                    strOrderids(i) = ctlInheritedList.GetItemAt(count, shrOEIDCol)
                    i = i + 1
                Next
                strOEIDs = strOrderids(0)
                For i = 1 To strOrderids.GetLength(0) - 2
                    strOEIDs = strOEIDs & ","c & strOrderids(i)
                Next
                btnDelete.Tag = ""
                btnDeleteAll.Tag = ""
                Return strOEIDs
            End If
        End If
        ' Reached only when the OEID column is not shown.
        Return ""
    End Function

    ''' <summary>
    ''' Returns the internalrefnos of the selected nodes
    ''' </summary>
    ''' <param name="pblnAll">All nodes ?</param>
    ''' <returns>A string of internal reference numbers</returns>
    Private Function SelectedRemarksNodes(ByVal pblnAll As Boolean) As String
        Dim intListCount As Integer

        Dim shrInternalNoCol As Short = -999

        shrInternalNoCol = ctlInheritedList.GetColumnIndex("Internal Ref. No.")

        If shrInternalNoCol <> -999 Then

            If pblnAll = False Then
                ' Same checked-versus-highlighted choice as SelectedNodes.
                intListCount = If(ctlInheritedList.CheckBoxes, ctlInheritedList.CheckedItems.Count, ctlInheritedList.SelectedItems.Count)
                Dim blckItems As Object = If(ctlInheritedList.CheckBoxes, ctlInheritedList.CheckedItems, ctlInheritedList.SelectedItems)
                Dim strRemarks(intListCount) As String
                Dim i As Integer = 0
                Dim strOEIDs As String = ""
                ' Exactly one row must be picked; with several there is no single internal
                ' reference, and the socket message falls back to "0".
                If intListCount = 0 OrElse intListCount > 1 Then     'If No Item is selected then return blank string or if multiple orders are selected
                    Return ""
                End If

                For Each objItemStr As ListViewItem In blckItems
                    strRemarks(i) = objItemStr.SubItems(shrInternalNoCol).Text.Trim
                    i = i + 1
                Next
                ' With one row the join loop below runs zero times, so the result is that row's
                ' trimmed internal reference.
                strOEIDs = strRemarks(0)
                For i = 1 To strRemarks.GetLength(0) - 2
                    strOEIDs = strOEIDs & ","c & strRemarks(i)
                Next
                btnDelete.Tag = ""
                btnDeleteAll.Tag = ""
                Return strOEIDs
            ElseIf pblnAll = True Then
                ' Same all-rows join as SelectedNodes, taken over the internal reference column.
                Dim strRemarks(ctlInheritedList.GetItemCount) As String
                Dim i As Integer = 0
                Dim strOEIDs As String = ""
                For count As Integer = 0 To (ctlInheritedList.GetItemCount - 1)
                    strRemarks(i) = ctlInheritedList.GetItemAt(count, shrInternalNoCol)
                    i = i + 1
                Next
                strOEIDs = strRemarks(0)
                For i = 1 To strRemarks.GetLength(0) - 2
                    strOEIDs = strOEIDs & ","c & strRemarks(i)
                Next
                btnDelete.Tag = ""
                btnDeleteAll.Tag = ""
                Return strOEIDs
            End If
        End If
        Return ""
    End Function

#End Region

    ''' <summary>
    ''' SavePositionForColumnsofInheritedList , this method changes the
    ''' setting of a User for Col position of ctlInheritedList
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete()
        ' The save runs on a thread-pool task, so the handler returns before it completes and any
        ' exception stays inside the task.
        Task.Factory.StartNew(
             Sub()
                 ctlInheritedList.SaveColumnsettingsWithoutOpenForm()
             End Sub)
    End Sub

    ''' <summary>
    ''' Changes SavePositionForColumnsofInheritedList, This Method Changes the Setting for
    ''' User For Col position of ctlInheritedList
    ''' </summary>
    Private Sub ctlTradeInheritedListview_ColumnResizePositionComplete()
        Try
            ' Without a trade screen there is nothing to notify; errors from the notification are
            ' ignored.
            If mobjTradeScreen IsNot Nothing Then
                mobjTradeScreen.ColumnSettingChanged()
            End If
        Catch ex As Exception
            Exit Sub

        End Try
    End Sub

    ''' <summary>
    ''' changes the status of a negotiated order to Approved in CN Status Orders
    ''' </summary>
    Public Sub ApproveNegotiatingOrder()
        'Make sure that you have the OEID , Status , Reject/Approve Selected in the List Columns
        Dim intOEIDColumn As Integer = ctlInheritedList.GetColumnIndex("OEID")
        ' All three columns must be shown; -999 from GetColumnIndex marks a missing one.
        Dim intStatusColumn As Integer = ctlInheritedList.GetColumnIndex("Status")
        Dim intAppRejColumn As Integer = ctlInheritedList.GetColumnIndex("Approved/Rejected")
        If intOEIDColumn <> -999 AndAlso intStatusColumn <> -999 AndAlso intAppRejColumn <> -999 Then
            Dim objSelectedListViewItem As System.Windows.Forms.ListViewItem = Nothing
            'Take the first selected Item
            If ctlInheritedList.CheckBoxes Then
                ' Only the first checked or highlighted row is acted on.
                If ctlInheritedList.CheckedItems.Count > 0 Then
                    objSelectedListViewItem = ctlInheritedList.CheckedItems(0)
                End If
            Else
                If ctlInheritedList.SelectedItems.Count > 0 Then
                    objSelectedListViewItem = ctlInheritedList.SelectedItems(0)
                End If
            End If

            If objSelectedListViewItem IsNot Nothing Then
                ' The row index is found by matching the item's Text, its first cell, through
                ' FindTextMatchsInRange; arr(0) is then used for every read and update.
                Dim arr() As Integer = ctlInheritedList.FindTextMatchsInRange(objSelectedListViewItem.Text, 0, intOEIDColumn)
                Dim strOEID As String = ""
                Dim strStatus As String = ""
                Dim strAppRej As String = ""
                ' Four slots are allocated; ORDID and STATUS fill the first two.
                Dim strKeys(3) As String
                Dim strValues(3) As String
                strOEID = ctlInheritedList.GetItemAt(arr(0), intOEIDColumn).Trim
                strStatus = ctlInheritedList.GetItemAt(arr(0), intStatusColumn).Trim
                strAppRej = ctlInheritedList.GetItemAt(arr(0), intAppRejColumn).Trim
                strKeys(0) = "ORDID"
                strKeys(1) = "STATUS"
                strValues(0) = strOEID
                ' Status "6" marks a negotiating order; anything else is refused before any
                ' request is made.
                If strStatus = "6" Then
                    ' STATUS 1 requests approval; RejectNegotiatingOrder sends 2 and
                    ' CancelNegotiatingOrder sends 3 to the same ApproveNego call.
                    strValues(1) = "1"
                    Dim strRet As String = GetDataFromServer("ApproveNego", strKeys, strValues, False, Nothing, False, "")
                    ' A reply starting with "0" counts as success and the row is updated in place;
                    ' any other reply text is shown to the user unchanged.
                    If strRet.StartsWith("0") Then
                        ctlInheritedList.SetModifiedValueToRecord("Approved", arr(0), intAppRejColumn, False)
                        ctlInheritedList.RefreshRow(arr(0))
                    Else
                        MessageBox_Show(Me, strRet, gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox_Show(Me, "This is not a Negotiating Order", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox_Show(Me, "Please select a row", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox_Show(Me, "Please make sure that you have OEID , Status and Approved/Rejected Columns Selected", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub


    ''' <summary>
    ''' Changes the status of a negotiated order to rejected in CN Status Order
    ''' </summary>
    Public Sub RejectNegotiatingOrder()
        'Make sure that you have the OEID , Status , Reject/Approve Selected in the List Columns
        Dim intOEIDColumn As Integer = ctlInheritedList.GetColumnIndex("OEID")
        ' Same column checks, row lookup and status gate as ApproveNegotiatingOrder; only the
        ' STATUS value and the text written back differ.
        Dim intStatusColumn As Integer = ctlInheritedList.GetColumnIndex("Status")
        Dim intAppRejColumn As Integer = ctlInheritedList.GetColumnIndex("Approved/Rejected")
        If intOEIDColumn <> -999 AndAlso intStatusColumn <> -999 AndAlso intAppRejColumn <> -999 Then
            Dim objSelectedListViewItem As System.Windows.Forms.ListViewItem = Nothing
            'Take the first selected Item
            If ctlInheritedList.CheckBoxes Then
                If ctlInheritedList.CheckedItems.Count > 0 Then
                    objSelectedListViewItem = ctlInheritedList.CheckedItems(0)
                End If
            Else
                If ctlInheritedList.SelectedItems.Count > 0 Then
                    objSelectedListViewItem = ctlInheritedList.SelectedItems(0)
                End If
            End If

            If objSelectedListViewItem IsNot Nothing Then
                Dim arr() As Integer = ctlInheritedList.FindTextMatchsInRange(objSelectedListViewItem.Text, 0, intOEIDColumn)
                Dim strOEID As String = ""
                Dim strStatus As String = ""
                Dim strAppRej As String = ""
                Dim strKeys(3) As String
                Dim strValues(3) As String
                strOEID = ctlInheritedList.GetItemAt(arr(0), intOEIDColumn).Trim
                strStatus = ctlInheritedList.GetItemAt(arr(0), intStatusColumn).Trim
                strAppRej = ctlInheritedList.GetItemAt(arr(0), intAppRejColumn).Trim
                strKeys(0) = "ORDID"
                strKeys(1) = "STATUS"
                strValues(0) = strOEID
                If strStatus = "6" Then
                    ' STATUS 2 requests rejection; on success the row shows "Rejected".
                    strValues(1) = "2"
                    Dim strRet As String = GetDataFromServer("ApproveNego", strKeys, strValues, False, Nothing, False, "")
                    If strRet.StartsWith("0") Then
                        ctlInheritedList.SetModifiedValueToRecord("Rejected", arr(0), intAppRejColumn, False)
                        ctlInheritedList.RefreshRow(arr(0))
                    Else
                        MessageBox_Show(Me, strRet, gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox_Show(Me, "This is not a Negotiating Order", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox_Show(Me, "Please select a row", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox_Show(Me, "Please make sure that you have OEID , Status and Approved/Rejected Columns Selected", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Cancels the negotiated order when its status is changed to field cancelled in CN Status Co-ordinator
    ''' </summary>
    Public Sub CancelNegotiatingOrder()
        'Make sure that you have the OEID , Status , Reject/Approve Selected in the List Columns
        Dim intOEIDColumn As Integer = ctlInheritedList.GetColumnIndex("OEID")
        ' Same flow as ApproveNegotiatingOrder with STATUS 3; on success the Approved/Rejected
        ' cell is set to "Approved", the same text approval writes.
        Dim intStatusColumn As Integer = ctlInheritedList.GetColumnIndex("Status")
        Dim intAppRejColumn As Integer = ctlInheritedList.GetColumnIndex("Approved/Rejected")
        If intOEIDColumn <> -999 AndAlso intStatusColumn <> -999 AndAlso intAppRejColumn <> -999 Then
            Dim objSelectedListViewItem As System.Windows.Forms.ListViewItem = Nothing
            'Take the first selected Item
            If ctlInheritedList.CheckBoxes Then
                If ctlInheritedList.CheckedItems.Count > 0 Then
                    objSelectedListViewItem = ctlInheritedList.CheckedItems(0)
                End If
            Else
                If ctlInheritedList.SelectedItems.Count > 0 Then
                    objSelectedListViewItem = ctlInheritedList.SelectedItems(0)
                End If
            End If

            If objSelectedListViewItem IsNot Nothing Then
                Dim arr() As Integer = ctlInheritedList.FindTextMatchsInRange(objSelectedListViewItem.Text, 0, intOEIDColumn)
                Dim strOEID As String = ""
                Dim strStatus As String = ""
                Dim strAppRej As String = ""
                Dim strKeys(3) As String
                Dim strValues(3) As String
                strOEID = ctlInheritedList.GetItemAt(arr(0), intOEIDColumn).Trim
                strStatus = ctlInheritedList.GetItemAt(arr(0), intStatusColumn).Trim
                strAppRej = ctlInheritedList.GetItemAt(arr(0), intAppRejColumn).Trim
                strKeys(0) = "ORDID"
                strKeys(1) = "STATUS"
                strValues(0) = strOEID
                If strStatus = "6" Then
                    strValues(1) = "3"
                    Dim strRet As String = GetDataFromServer("ApproveNego", strKeys, strValues, False, Nothing, False, "")
                    If strRet.StartsWith("0") Then
                        ctlInheritedList.SetModifiedValueToRecord("Approved", arr(0), intAppRejColumn, False)
                        ctlInheritedList.RefreshRow(arr(0))
                    Else
                        MessageBox_Show(Me, strRet, gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox_Show(Me, "This is not a Negotiating Order", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox_Show(Me, "Please select a row", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox_Show(Me, "Please make sure that you have OEID , Status and Approved/Rejected Columns Selected", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    ''' <summary>
    ''' Event-handler wrapper so the cancel-all routine can be wired to a control event.
    ''' </summary>
    Private Sub CancelAllOrders(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CancelAllOrderNew()
    End Sub

    Private Sub EditOrder(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' An empty price box stops the edit with a prompt; otherwise the edit goes through the
        ' EditOrder(Boolean) overload with False.
        If String.IsNullOrEmpty(txtPrice.Text) Then
            MessageBox_Show(Me, "Enter price for modification", Text, gstrMyTitle, MessageBoxIcon.Information)
        Else
            EditOrder(False)
        End If

    End Sub
End Class
