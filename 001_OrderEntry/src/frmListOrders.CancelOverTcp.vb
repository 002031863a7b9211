' Cancels the orders shown in the order list, either as pipe-delimited messages over the
' interactive socket or through server requests, and approves or rejects negotiating orders.
' CancelAllOrderNew drives the bulk path. It ignores calls that come too soon after the previous
' one, sends each eligible row through sentCancelOrdOverTcp as CheckExchangeMarketOnTCP allows,
' and passes the remaining OEIDs to the server in one request. When nothing went over the socket,
' it sends every OEID to the server in chunked fields instead. Every socket message is built from
' the header and value fields in a fixed order, with the remarks, user id, OEID and login key
' placed among them. SelectedNodes and SelectedRemarksNodes turn checked or selected rows into
' comma lists and clear both delete buttons' tags.
Imports Constants.Orders
Imports Infrastructure
Imports GUI

Partial Public Class frmListOrders
    Inherits cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Its Tag is set to "CANCELALL" by CancelAllOrderNew and cleared to "" by SelectedNodes,
    ''' SelectedRemarksNodes and a fully completed sentCancelAllOrdOverTcp.
    ''' </summary>
    Friend WithEvents btnDeleteAll As GUI.cmpButton

    ''' <summary>
    ''' Used only to forward column-setting changes from the trade list's resize event; when it is
    ''' Nothing that event does nothing.
    ''' </summary>
    Private mobjTradeScreen As LocalDb.ScreenSQL

    ''' <summary>
    ''' Minimum gap in milliseconds, measured by the stopwatch below, that CancelAllOrderNew
    ''' requires since its previous call before it acts again.
    ''' </summary>
    Private mintPausePeriod As Integer
    ''' <summary>
    ''' Recomputed from the stopwatch at the start of each CancelAllOrderNew call, so the True that
    ''' its Finally block leaves is never what the next call reads.
    ''' </summary>
    Private mblnPauseCancelAllOrderNew As Boolean
    ''' <summary>
    ''' Reset and restarted on every CancelAllOrderNew call, including ignored and empty-list ones,
    ''' so it measures the time since the last attempt, not since the last cancellation.
    ''' </summary>
    Private mobjPauseCancellAllStopWatch As New System.Diagnostics.Stopwatch

    ''' <summary>
    ''' The three header fields and six value fields are appended verbatim, in this order around the
    ''' remarks, user id and OEID, by every socket-message builder here; changing their order or
    ''' content changes every cancel message sent.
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

    ''' <summary>
    ''' Sends a cancel for one order over the interactive socket, with pstrRemarks in the remarks
    ''' slot ("0" when empty) and pstrNode in the OEID slot. Returns True only after send is called.
    ''' It returns False for an empty OEID, when TCP ordering is off, when the socket is absent or
    ''' disconnected, or when any step throws; CancelAllOrderNew then routes that row to the server.
    ''' </summary>
    Private Function sentCancelOrdOverTcp(ByVal pstrRemarks As String, ByVal pstrNode As String) As Boolean

        Dim lStringBuilderOrders As Text.StringBuilder

        Try

            ' Without an OEID no message is built at all.
            If String.IsNullOrEmpty(pstrNode) = True Then
                Return False

            End If

            lStringBuilderOrders = New System.Text.StringBuilder
            lStringBuilderOrders.Append(mstrHeader04)
            lStringBuilderOrders.Append(mstrHeader58)
            lStringBuilderOrders.Append(mstrHeader921)

            lStringBuilderOrders.Append(mstrValue08)

            lStringBuilderOrders.Append(mstrValue925)

            ' Empty remarks are sent as "0" so the slot is never blank; mstrValue2629 is joined
            ' directly after it with no separator.
            lStringBuilderOrders.Append(IIf(String.IsNullOrEmpty(pstrRemarks), "0", pstrRemarks) & mstrValue2629)


            lStringBuilderOrders.Append(mstrValue3045)

            ' The user id and OEID carry their own "|" terminators, while the surrounding fields
            ' are appended as they stand.
            lStringBuilderOrders.Append(gobjUtilityLoginDetails.UserId & "|")

            lStringBuilderOrders.Append(mstrValue4760)

            lStringBuilderOrders.Append(pstrNode & "|")


            lStringBuilderOrders.Append(mstrValue65)

            ' Three empty pipe-delimited slots sit between mstrValue65 and the login key, which
            ' ends the message with no trailing separator.
            lStringBuilderOrders.Append("|||")

            lStringBuilderOrders.Append(gobjUtilityLoginDetails.LoginKeyValue)

            ' All three conditions must hold; otherwise the built message is simply discarded and
            ' False is returned.
            If gblnOrdOverTCP AndAlso Not gobjInteractiveSocket Is Nothing AndAlso gobjInteractiveSocket.ConnectedToServer = True Then
                gobjInteractiveSocket.send(lStringBuilderOrders.ToString(), True)
                Logger.WriteLog("Del Order Sent Frm EXE : " & Date.Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))

                lStringBuilderOrders.Length = 0

                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Called once per row by CancelAllOrderNew with the trimmed Exch and Market cell text; True
    ''' sends that row over the socket, False adds its OEID to the server list.
    ''' </summary>
    Private Function CheckExchangeMarketOnTCP(ByVal pstrExchange As String, ByVal pstrMarket As String) As Boolean
        ' Only ZALVITRO rows in these markets go over the socket. Every other exchange or market, and
        ' blank values, go to the server fallback. The comparisons are exact and case-sensitive.
        If Not String.IsNullOrEmpty(pstrExchange) AndAlso Not String.IsNullOrEmpty(pstrMarket) Then


            If pstrExchange = Constants.General.EX_ZALVITRO Then
                If pstrMarket = Constants.General.SELRANEX_EQUITY OrElse
                                pstrMarket = "Derv" OrElse
                                pstrMarket = "Commodities" OrElse
                                pstrMarket = Constants.General.SELRANEX_DERIVATIVE OrElse
                                pstrMarket = Constants.General.SELRANEX_CURRENCY Then

                    Return True
                End If
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Cancels every order in the list, and does nothing when called within mintPausePeriod ms of
    ''' the previous call. In the normal views each eligible row goes over a connected socket and
    ''' the rest go to the server as one OEID list. When no row went over the socket and none is
    ''' left over, all OEIDs go to the server in chunked fields. In the "Unsent Orders" view all
    ''' OEIDs go to ManageUnSentOrders instead. Exceptions are swallowed.
    ''' </summary>
    Public Sub CancelAllOrderNew()
        Try
            Dim lstrStatus As String


            Try
                ' An empty list, or one whose first row has an empty first cell, counts as no
                ' orders; the cursor is restored here because this Return also skips the lines
                ' after the outer Try.
                If ctlInheritedList.Items.Count = 0 OrElse ctlInheritedList.Items(0).SubItems(0).Text = "" Then
                    MessageBox_Show(Me, "There are no Orders to Cancel", Me.Text, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Cursor = Cursors.Default

                    Return

                End If

                ' Example with mintPausePeriod 2000: a call 1500 ms after the previous one sets
                ' the pause flag and does nothing. Because Finally then restarts the reset
                ' stopwatch, another call 1500 ms later is ignored too, so a quiet gap of at least
                ' 2000 ms is needed.
                If mobjPauseCancellAllStopWatch.IsRunning AndAlso mobjPauseCancellAllStopWatch.ElapsedMilliseconds < mintPausePeriod Then
                    mblnPauseCancelAllOrderNew = True
                Else
                    mblnPauseCancelAllOrderNew = False
                End If

                mobjPauseCancellAllStopWatch.Stop()
                mobjPauseCancellAllStopWatch.Reset()

                ' When paused, the whole body is skipped with no message, yet Finally still
                ' restarts the timer.
                If ctlInheritedList.GetItemCount > 0 AndAlso Not mblnPauseCancelAllOrderNew Then
                    Dim lInt16OEID As Int16 = -999

                    Cursor = Cursors.WaitCursor
                    Dim lblnSent As Boolean = False


                    ' The confirmation is skipped when gblnDisableConfirmationPopUp is set; any
                    ' answer other than Yes returns with only the cursor restored.
                    If gblnDisableConfirmationPopUp = False Then
                        If MessageBox_Show(Me, "Are you Sure you want to Cancel All Orders?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> DialogResult.Yes Then
                            Cursor = Cursors.Default
                            Return
                        End If
                    End If

                    btnDeleteAll.Tag = "CANCELALL".ToUpper

                    Dim lInt16InternalRefNo As Int16 = -999
                    Dim lInt16Exchange As Int16 = -999
                    Dim lInt16Market As Int16 = -999

                    ' A GetColumnIndex result of -999 is treated as a missing column; only OEID is
                    ' required overall, while the socket path also needs Internal Ref. No., Exch
                    ' and Market.
                    lInt16OEID = ctlInheritedList.GetColumnIndex("OEID")
                    lInt16InternalRefNo = ctlInheritedList.GetColumnIndex("Internal Ref. No.")
                    lInt16Exchange = ctlInheritedList.GetColumnIndex("Exch")
                    lInt16Market = ctlInheritedList.GetColumnIndex("Market")


                    If lInt16OEID <> -999 Then

                        ' lintTotalCount is the last row index, not the row count.
                        Dim lintTotalCount As Integer = ctlInheritedList.GetItemCount - 1
                        Dim lInt16NumberofScreen As Int16 = 0
                        ' Sizes the chunk arrays. Example: 251 rows give 250, and 250/100+1 = 3.5,
                        ' which CShort rounds to 4, so the arrays get upper bound 8. Up to 101
                        ' rows use one screen. The +4 leaves room for the transcode and
                        ' destination slots after the last chunk, and unused slots stay Nothing.
                        If lintTotalCount > 100 Then
                            lInt16NumberofScreen = CShort((lintTotalCount / 100) + 1)
                        Else
                            lInt16NumberofScreen = 1
                        End If

                        Dim larrFieldNames(lInt16NumberofScreen + 4) As String
                        Dim larrFieldValues(lInt16NumberofScreen + 4) As String

                        Dim lInt16ArrayListIndex As Int16 = 0
                        Dim lStrChkOEID As New System.Text.StringBuilder
                        Dim i As Integer
                        ' The status text is compared trimmed and upper-cased, so any casing of
                        ' "Unsent Orders" picks the ManageUnSentOrders branch below.
                        If cboStatus.Text.Trim.ToUpper <> "Unsent Orders".Trim.ToUpper Then

                            Dim lstrNotSentOE As String = ""

                            ' When TCP ordering is off or the socket is down, lblnSent stays False
                            ' and lstrNotSentOE stays empty, which sends every order through the
                            ' chunked server request below.
                            If gblnOrdOverTCP AndAlso Not gobjInteractiveSocket Is Nothing AndAlso gobjInteractiveSocket.ConnectedToServer = True Then

                                If lInt16OEID <> -999 AndAlso lInt16InternalRefNo <> -999 AndAlso lInt16Exchange <> -999 AndAlso lInt16Market <> -999 Then


                                    ' Every row ends up either sent over the socket (lblnSent
                                    ' True) or with its OEID and a trailing comma in
                                    ' lstrNotSentOE, e.g. "101,102," for two rows the socket did
                                    ' not take.
                                    For k = 0 To lintTotalCount

                                        If CheckExchangeMarketOnTCP(ctlInheritedList.GetItemAt(k, CInt(lInt16Exchange)).Trim, ctlInheritedList.GetItemAt(k, CInt(lInt16Market)).Trim) Then

                                            ' The row's Internal Ref. No. is passed as the remarks
                                            ' and its OEID as the node; a failed send falls back
                                            ' to the server list and is not retried.
                                            If Not sentCancelOrdOverTcp(ctlInheritedList.GetItemAt(k, CInt(lInt16InternalRefNo)).Trim, ctlInheritedList.GetItemAt(k, CInt(lInt16OEID)).Trim) Then
                                                lstrNotSentOE &= ctlInheritedList.GetItemAt(k, CInt(lInt16OEID)).Trim & ","
                                            Else
                                                lblnSent = True
                                            End If
                                        Else
                                            lstrNotSentOE &= ctlInheritedList.GetItemAt(k, CInt(lInt16OEID)).Trim & ","
                                        End If
                                    Next
                                Else
                                    lblnSent = False
                                End If
                            End If
                            ' Reached when the socket loop did not run (TCP off, socket down or a
                            ' column missing); then every OEID goes to the server.
                            If lblnSent = False AndAlso String.IsNullOrEmpty(lstrNotSentOE) Then
                                For i = 0 To lintTotalCount
                                    ' Blank OEIDs are logged and left out of the chunks.
                                    If ctlInheritedList.GetItemAt(i, CInt(lInt16OEID)).Trim.Length > 0 Then

                                        lStrChkOEID.Append(ctlInheritedList.GetItemAt(i, CInt(lInt16OEID))).Append(",")
                                        ' Chunks close at every nonzero multiple of 100, so OEID0
                                        ' holds rows 0 to 100 (101 OEIDs) and each later field
                                        ' holds 100; each value keeps its trailing comma.
                                        If i <> 0 Then
                                            If i Mod 100 = 0 Then
                                                larrFieldNames(lInt16ArrayListIndex) = "OEID" & lInt16ArrayListIndex
                                                larrFieldValues(lInt16ArrayListIndex) = lStrChkOEID.ToString
                                                lStrChkOEID.Length = 0
                                                lInt16ArrayListIndex += 1
                                            End If
                                        End If
                                    Else
                                        Logger.WriteLog("Error in CancelALL. OEID Missing ")
                                    End If
                                Next
                                ' The rows after the last multiple of 100 go into the current
                                ' slot, and the transcode and destination follow in the next two,
                                ' so their positions move with the number of chunks.
                                If lStrChkOEID.Length > 0 Then
                                    larrFieldNames(lInt16ArrayListIndex) = "OEID" & lInt16ArrayListIndex
                                    larrFieldValues(lInt16ArrayListIndex) = lStrChkOEID.ToString
                                End If

                                larrFieldNames(lInt16ArrayListIndex + 1) = OE_TRANSCODE
                                larrFieldValues(lInt16ArrayListIndex + 1) = CStr(ORDER_CANCELLATION_TRANSCODE)

                                larrFieldNames(lInt16ArrayListIndex + 2) = "OEDestination"
                                larrFieldValues(lInt16ArrayListIndex + 2) = "1"

                                ' Controls are disabled here and re-enabled after the outer Try,
                                ' which this path reaches because it has no Return.
                                EnabledDisable(False)
                                Dim lInt32SelectedIndex As Int32 = cboStatus.SelectedIndex
                                ' With no status selected, row 1 of mStrStatus is used.
                                If lInt32SelectedIndex = -1 Then
                                    lInt32SelectedIndex = 1
                                End If

                                ' When the first column of the selected status's mStrStatus row is
                                ' 5, the request goes through GetDataByCallingServlet tagged
                                ' "CANCELALL"; any other status uses GetDataFromServer. Setting
                                ' lblnSent afterwards keeps the leftover request below from also
                                ' running.
                                If mStrStatus(lInt32SelectedIndex, 0) = 5 Then
                                    GetDataByCallingServlet(SERVLET_NAME_DELETE_ORDER, larrFieldNames, larrFieldValues, False, "CANCELALL", "")
                                Else
                                    GetDataFromServer(SERVLET_NAME_DELETE_ORDER, larrFieldNames, larrFieldValues, False, Nothing, False, "")
                                End If

                                lblnSent = True
                            End If

                            ' Runs after the socket loop when any OEID was left over; the whole
                            ' leftover list goes in one OE_ID field rather than in chunks.
                            If lblnSent = False OrElse Not String.IsNullOrEmpty(lstrNotSentOE) Then

                                If Not String.IsNullOrEmpty(lstrNotSentOE) Then
                                    ' Drops the trailing comma, so "101,102," becomes "101,102"; a
                                    ' list that is just "," has its only comma at index 0 and is
                                    ' kept as is.
                                    If lstrNotSentOE.LastIndexOf(",") <> 0 Then
                                        lstrNotSentOE = lstrNotSentOE.Remove(lstrNotSentOE.Length - 1, 1)
                                    End If
                                End If

                                ' ReDim without Preserve discards the chunk arrays, and slots 3 to
                                ' 5 stay Nothing.
                                ReDim larrFieldNames(5)
                                ReDim larrFieldValues(5)

                                larrFieldNames(0) = OE_ID
                                larrFieldValues(0) = lstrNotSentOE

                                larrFieldNames(1) = OE_TRANSCODE
                                larrFieldValues(1) = CStr(ORDER_CANCELLATION_TRANSCODE)


                                larrFieldNames(2) = "OEDestination"
                                larrFieldValues(2) = "1"

                                ' gblnSendOrderOverInteractiveIP chooses the interactive server
                                ' over the normal one for this request.
                                If gblnSendOrderOverInteractiveIP = True Then
                                    lstrStatus = GetDataFromInteractiveServer(SERVLET_NAME_DELETE_ORDER, larrFieldNames, larrFieldValues, False, Nothing, False, "")
                                Else
                                    lstrStatus = GetDataFromServer(SERVLET_NAME_DELETE_ORDER, larrFieldNames, larrFieldValues, False, Nothing, False, "")
                                End If

                            End If

                        Else
                            ' SelectedNodes(True) lists the OEIDs of all rows, not only the
                            ' selected ones, and clears both delete buttons' tags. The same
                            ' parameter arrays are then sent first by GetDataFromServer and then
                            ' by GetDataByCallingServlet tagged "CANCELUNSEND".
                            mstrUnsentOrdersValueParameters(0) = SelectedNodes(True)
                            mstrUnsentOrdersValueParameters(1) = "cancelunsent"
                            lstrStatus = GetDataFromServer("ManageUnSentOrders", mstrUnsentOrdersNameParameters, mstrUnsentOrdersValueParameters, False, Nothing, False, "")
                            GetDataByCallingServlet("ManageUnSentOrders", mstrUnsentOrdersNameParameters, mstrUnsentOrdersValueParameters, False, "CANCELUNSEND", "")
                        End If

                        ' Shown after whichever branch ran, whatever the server replied.
                        If gblnShowOrderSent Then
                            gfrmMDIMain.OrderSentShowBroadCastMsg("Orders Sent To Exchange For Cancellation. Time " & Date.Now.ToString, "")
                        End If

                    End If

                End If

            Catch ex As Exception
            End Try
        Finally
            ' Runs even on the early Returns, so every call, ignored or not, starts a new pause
            ' period.
            mobjPauseCancellAllStopWatch.Start()
            mblnPauseCancelAllOrderNew = True
        End Try
        ' Not reached after the Returns inside the inner Try, since a Return leaves the Sub once
        ' Finally has run.
        EnabledDisable(True)
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Sends a single cancel message for the current selection. The OEID slot holds every checked
    ''' or selected OEID joined by commas, and the remarks slot holds the Internal Ref. No. only
    ''' when exactly one row is selected, otherwise "0". Unlike the two-argument overload there is
    ''' no empty-OEID check, and the selection helpers clear both delete buttons' tags even when the
    ''' send does not happen.
    ''' </summary>
    Private Function sentCancelOrdOverTcp() As Boolean


        Dim lstrRemarks As String
        Dim lStringBuilderOrders As Text.StringBuilder

        Try
            lStringBuilderOrders = New System.Text.StringBuilder
            lStringBuilderOrders.Append(mstrHeader04)
            lStringBuilderOrders.Append(mstrHeader58)
            lStringBuilderOrders.Append(mstrHeader921)

            lStringBuilderOrders.Append(mstrValue08)

            lStringBuilderOrders.Append(mstrValue925)


            lstrRemarks = SelectedRemarksNodes(False)

            lStringBuilderOrders.Append(IIf(String.IsNullOrEmpty(lstrRemarks), "0", lstrRemarks) & mstrValue2629)

            lStringBuilderOrders.Append(mstrValue3045)

            lStringBuilderOrders.Append(gobjUtilityLoginDetails.UserId & "|")

            lStringBuilderOrders.Append(mstrValue4760)

            lStringBuilderOrders.Append(SelectedNodes(False) & "|")


            lStringBuilderOrders.Append(mstrValue65)

            lStringBuilderOrders.Append("|||")

            lStringBuilderOrders.Append(gobjUtilityLoginDetails.LoginKeyValue)

            If gblnOrdOverTCP AndAlso Not gobjInteractiveSocket Is Nothing AndAlso gobjInteractiveSocket.ConnectedToServer = True Then

                gobjInteractiveSocket.send(lStringBuilderOrders.ToString(), True)
                Logger.WriteLog("Del Order Sent Frm EXE : " & Date.Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))

                lStringBuilderOrders.Length = 0
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sends one cancel message per row in the list, covering all rows whatever the selection.
    ''' Returns False without sending when the OEID or Internal Ref. No. column is missing. It stops
    ''' at the first row where the socket is unavailable, and rows already sent stay sent. Only a
    ''' full pass clears both delete buttons' tags and returns True.
    ''' </summary>
    Private Function sentCancelAllOrdOverTcp() As Boolean
        Try
            Dim lintRowCounter As Integer
            Dim lints16OEIDColInd As Int16 = -999
            Dim lints16RefIndxInd As Int16 = -999
            Dim lintNoOfRecords As Int32
            Dim lstOrdersToCancel As IList

            If ctlInheritedList.CheckBoxes Then
                lintNoOfRecords = ctlInheritedList.CheckedItems.Count
                lstOrdersToCancel = ctlInheritedList.CheckedItems
            Else
                lintNoOfRecords = ctlInheritedList.SelectedItems.Count
                lstOrdersToCancel = ctlInheritedList.SelectedItems
            End If

            Dim larrcolValues() As String = New String(lintNoOfRecords) {}
            lintRowCounter = 0
            Dim lstrOE_IDList As String = ""
            Dim lstrBulkDelOEID_IDList As String = ""

            lints16OEIDColInd = ctlInheritedList.GetColumnIndex("OEID")
            lints16RefIndxInd = ctlInheritedList.GetColumnIndex("Internal Ref. No.")

            If lints16OEIDColInd <> -999 AndAlso lints16RefIndxInd <> -999 Then

                For lintIndex As Integer = 0 To ctlInheritedList.GetItemCount - 1
                    Dim lStringBuilderOrders As New Text.StringBuilder
                    lStringBuilderOrders.Append(mstrHeader04)
                    lStringBuilderOrders.Append(mstrHeader58)
                    lStringBuilderOrders.Append(mstrHeader921)

                    lStringBuilderOrders.Append(mstrValue08)

                    lStringBuilderOrders.Append(mstrValue925)

                    Dim lstrRemarks As String

                    lstrRemarks = SelectedRemarksNodes(False)

                    ' The remarks slot is "0" when this row's Internal Ref. No. cell is empty;
                    ' otherwise it holds the value of SelectedRemarksNodes(False), which is ""
                    ' unless exactly one row is checked or selected.
                    lStringBuilderOrders.Append(IIf(String.IsNullOrEmpty(ctlInheritedList.GetItemAt(lintIndex, CInt(lints16RefIndxInd))), "0", lstrRemarks) & mstrValue2629)

                    lStringBuilderOrders.Append(mstrValue3045)

                    lStringBuilderOrders.Append(gobjUtilityLoginDetails.UserId & "|")

                    lStringBuilderOrders.Append(mstrValue4760)

                    ' The OEID is taken from the cell untrimmed, whereas CancelAllOrderNew passes
                    ' trimmed values.
                    lStringBuilderOrders.Append(ctlInheritedList.GetItemAt(lintIndex, CInt(lints16OEIDColInd)) & "|")

                    lStringBuilderOrders.Append(mstrValue65)

                    lStringBuilderOrders.Append("|||")

                    lStringBuilderOrders.Append(gobjUtilityLoginDetails.LoginKeyValue)

                    If gblnOrdOverTCP AndAlso Not gobjInteractiveSocket Is Nothing AndAlso gobjInteractiveSocket.ConnectedToServer = True Then
                        gobjInteractiveSocket.send(lStringBuilderOrders.ToString(), True)
                        Logger.WriteLog("Del Order Sent Frm EXE : " & Date.Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))
                        lStringBuilderOrders.Length = 0
                    Else : Return False
                    End If
                Next
            Else : Return False
            End If
            btnDelete.Tag = ""
            btnDeleteAll.Tag = ""
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns OEID column values joined by commas: from checked rows when the list shows
    ''' checkboxes, else from selected rows, or from every row when pblnAll is True. Returns "" when
    ''' the OEID column is missing or, with pblnAll False, nothing is selected. With pblnAll True
    ''' and an empty list the result is Nothing. Clears both delete buttons' tags whenever it
    ''' returns a list.
    ''' </summary>
    Private Function SelectedNodes(ByVal pblnAll As Boolean) As String
        Dim lintRowCounter As Integer
        Dim lints16Ind As Int16 = -999
        Dim lintNoOfRecords As Int32

        Dim lstOrdersToCancel As IList

        If ctlInheritedList.CheckBoxes Then
            lintNoOfRecords = ctlInheritedList.CheckedItems.Count
            lstOrdersToCancel = ctlInheritedList.CheckedItems
        Else
            lintNoOfRecords = ctlInheritedList.SelectedItems.Count
            lstOrdersToCancel = ctlInheritedList.SelectedItems
        End If

        ' The array has one slot more than there are rows, because VB sizes by upper bound, so the
        ' join loop stops at GetLength - 2. For 3 selected rows the array has 4 slots, and the
        ' loop appends indices 1 and 2 after index 0, giving "a,b,c".
        Dim larrcolValues() As String = New String(lintNoOfRecords) {}
        lintRowCounter = 0
        Dim lstrSelectedNodesList As String = ""
        lints16Ind = ctlInheritedList.GetColumnIndex("OEID")

        If lints16Ind <> -999 Then
            If pblnAll = False Then
                If lintNoOfRecords = 0 Then
                    Return ""
                Else
                    For Each lobjItemSelected As ListViewItem In lstOrdersToCancel
                        ' Selected values are trimmed, while the pblnAll branch takes GetItemAt
                        ' values untrimmed.
                        larrcolValues(lintRowCounter) = lobjItemSelected.SubItems(CInt(lints16Ind)).Text.Trim()
                        lintRowCounter = lintRowCounter + 1
                    Next
                    lstrSelectedNodesList = larrcolValues(0)
                    For lintIndex As Integer = 1 To larrcolValues.GetLength(0) - 2
                        lstrSelectedNodesList += "," + larrcolValues(lintIndex)
                    Next

                    btnDelete.Tag = ""
                    btnDeleteAll.Tag = ""

                    Return lstrSelectedNodesList
                End If
            ElseIf pblnAll = True Then
                Dim larrcolAllValues() As String = New String(ctlInheritedList.GetItemCount) {}
                For lintIndex As Integer = 0 To ctlInheritedList.GetItemCount - 1
                    larrcolAllValues(lintRowCounter) = ctlInheritedList.GetItemAt(lintIndex, CInt(lints16Ind))
                    lintRowCounter = lintRowCounter + 1
                Next lintIndex
                lstrSelectedNodesList = larrcolAllValues(0)
                For lintIndex As Integer = 1 To larrcolAllValues.GetLength(0) - 2
                    lstrSelectedNodesList += "," + larrcolAllValues(lintIndex)
                Next

                btnDelete.Tag = ""
                btnDeleteAll.Tag = ""

                Return lstrSelectedNodesList
            End If
        End If

        Return ""

    End Function

    ''' <summary>
    ''' Works like SelectedNodes but over the Internal Ref. No. column. With pblnAll False it
    ''' returns "" unless exactly one row is checked or selected, so the result is then that one
    ''' row's value with no commas.
    ''' </summary>
    Private Function SelectedRemarksNodes(ByVal pblnAll As Boolean) As String
        Dim lintRowCounter As Integer
        Dim lints16Ind As Int16 = -999
        Dim lintNoOfRecords As Int32

        Dim lstOrdersToCancel As IList

        If ctlInheritedList.CheckBoxes Then
            lintNoOfRecords = ctlInheritedList.CheckedItems.Count
            lstOrdersToCancel = ctlInheritedList.CheckedItems
        Else
            lintNoOfRecords = ctlInheritedList.SelectedItems.Count
            lstOrdersToCancel = ctlInheritedList.SelectedItems
        End If

        Dim larrcolValues() As String = New String(lintNoOfRecords) {}
        lintRowCounter = 0
        Dim lstrSelectedNodesList As String = ""
        lints16Ind = ctlInheritedList.GetColumnIndex("Internal Ref. No.")

        If lints16Ind <> -999 Then
            If pblnAll = False Then
                If lintNoOfRecords = 0 OrElse lintNoOfRecords > 1 Then
                    Return ""
                Else
                    For Each lobjItemSelected As ListViewItem In lstOrdersToCancel
                        larrcolValues(lintRowCounter) = lobjItemSelected.SubItems(CInt(lints16Ind)).Text.Trim()
                        lintRowCounter = lintRowCounter + 1
                    Next
                    lstrSelectedNodesList = larrcolValues(0)
                    For lintIndex As Integer = 1 To larrcolValues.GetLength(0) - 2
                        lstrSelectedNodesList += "," + larrcolValues(lintIndex)
                    Next

                    btnDelete.Tag = ""
                    btnDeleteAll.Tag = ""
                    Return lstrSelectedNodesList
                End If
            ElseIf pblnAll = True Then
                Dim larrcolAllValues() As String = New String(ctlInheritedList.GetItemCount) {}
                For lintIndex As Integer = 0 To ctlInheritedList.GetItemCount - 1
                    larrcolAllValues(lintRowCounter) = ctlInheritedList.GetItemAt(lintIndex, CInt(lints16Ind))
                    lintRowCounter = lintRowCounter + 1
                Next lintIndex
                lstrSelectedNodesList = larrcolAllValues(0)
                For lintIndex As Integer = 1 To larrcolAllValues.GetLength(0) - 2
                    lstrSelectedNodesList += "," + larrcolAllValues(lintIndex)
                Next

                btnDelete.Tag = ""
                btnDeleteAll.Tag = ""
                Return lstrSelectedNodesList
            End If
        End If

        Return ""

    End Function

    Private Sub ctlInheritedList_ColumnResizePositionComplete()

        Task.Factory.StartNew(Sub()
                              End Sub)

    End Sub

    ''' <summary>
    ''' Forwards the trade list's column resize to mobjTradeScreen when it is set; any exception is
    ''' swallowed.
    ''' </summary>
    Private Sub ctlTradeInheritedListview_ColumnResizePositionComplete()
        Try
            If Not mobjTradeScreen Is Nothing Then
                mobjTradeScreen.ColumnSettingChanged()
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Approves the first checked (with checkboxes) or selected order when its Status is "6". It
    ''' posts ORDID and STATUS "1" to ApproveNego, and on a reply beginning with "0" writes
    ''' "Approved" into the Approved/Rejected column and redraws the row. Any other reply is shown
    ''' as is, and a missing column, no selection or another status each only shows a message.
    ''' </summary>
    Public Sub ApproveNegotiatingOrder()
        Dim inInternalRefNoColumnIndex As Int32
        Dim OEIDIndex As Integer = ctlInheritedList.GetColumnIndex("OEID")
        Dim StatusIndex As Int32 = ctlInheritedList.GetColumnIndex("Status")
        ' inInternalRefNoColumnIndex holds the Approved/Rejected column, which receives the
        ' outcome.
        inInternalRefNoColumnIndex = ctlInheritedList.GetColumnIndex("Approved/Rejected")

        If OEIDIndex <> -999 AndAlso StatusIndex <> -999 AndAlso inInternalRefNoColumnIndex <> -999 Then
            ' Four slots are allocated but only the first two are filled; the other two are passed
            ' as Nothing.
            Dim lstrNodes() As String = New String(3) {}
            Dim lstrValues() As String = New String(3) {}
            Dim lItm As System.Windows.Forms.ListViewItem = Nothing
            Dim lstrOEID As String
            Dim lstrStatus As String
            Dim lstrApproved As String

            lstrOEID = ""
            lstrStatus = ""
            lstrApproved = ""

            If ctlInheritedList.CheckBoxes Then
                If ctlInheritedList.CheckedItems.Count > 0 Then
                    lItm = CType(ctlInheritedList.CheckedItems(0), ListViewItem)
                End If
            Else
                If ctlInheritedList.SelectedItems.Count > 0 Then
                    lItm = CType(ctlInheritedList.SelectedItems(0), ListViewItem)
                End If
            End If
            If Not lItm Is Nothing Then
                ' The row index comes from FindTextMatchsInRange on the item's text, and only the
                ' first match is used for all later reads and updates.
                Dim lInt32Matching() As Int32 = ctlInheritedList.FindTextMatchsInRange(lItm.Text, 0, OEIDIndex)
                lstrOEID = ctlInheritedList.GetItemAt(lInt32Matching(0), OEIDIndex).Trim()
                lstrStatus = ctlInheritedList.GetItemAt(lInt32Matching(0), StatusIndex).Trim
                lstrApproved = ctlInheritedList.GetItemAt(lInt32Matching(0), inInternalRefNoColumnIndex).Trim
                lstrNodes(0) = "ORDID"
                lstrNodes(1) = "STATUS"

                lstrValues(0) = lstrOEID
                ' "6" is the only status accepted, and STATUS "1" is the value sent to approve.
                If lstrStatus = "6" Then
                    lstrValues(1) = "1"
                    Dim lstrVal As String = GetDataFromServer("ApproveNego", lstrNodes, lstrValues, False, Nothing, False, "")
                    If lstrVal.StartsWith("0") Then
                        ctlInheritedList.SetModifiedValueToRecord("Approved", lInt32Matching(0), inInternalRefNoColumnIndex, False)
                        ctlInheritedList.RefreshRow(lInt32Matching(0))
                    Else
                        MessageBox_Show(Me, lstrVal, gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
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
    ''' Works like ApproveNegotiatingOrder, with the same servlet, checks and messages, but sends
    ''' STATUS "2" and writes "Rejected" on a reply beginning with "0".
    ''' </summary>
    Public Sub RejectNegotiatingOrder()
        Dim inInternalRefNoColumnIndex As Int32
        Dim OEIDIndex As Integer = ctlInheritedList.GetColumnIndex("OEID")
        Dim StatusIndex As Int32 = ctlInheritedList.GetColumnIndex("Status")
        inInternalRefNoColumnIndex = ctlInheritedList.GetColumnIndex("Approved/Rejected")

        If OEIDIndex <> -999 AndAlso StatusIndex <> -999 AndAlso inInternalRefNoColumnIndex <> -999 Then
            Dim lstrNodes() As String = New String(3) {}
            Dim lstrValues() As String = New String(3) {}
            Dim lItm As System.Windows.Forms.ListViewItem = Nothing
            Dim lstrOEID As String
            Dim lstrStatus As String
            Dim lstrApproved As String

            lstrOEID = ""
            lstrStatus = ""
            lstrApproved = ""

            If ctlInheritedList.CheckBoxes Then
                If ctlInheritedList.CheckedItems.Count > 0 Then
                    lItm = CType(ctlInheritedList.CheckedItems(0), ListViewItem)
                End If
            Else
                If ctlInheritedList.SelectedItems.Count > 0 Then
                    lItm = CType(ctlInheritedList.SelectedItems(0), ListViewItem)
                End If
            End If
            If Not lItm Is Nothing Then
                Dim lInt32Matching() As Int32 = ctlInheritedList.FindTextMatchsInRange(lItm.Text, 0, OEIDIndex)
                lstrOEID = ctlInheritedList.GetItemAt(lInt32Matching(0), OEIDIndex).Trim()
                lstrStatus = ctlInheritedList.GetItemAt(lInt32Matching(0), StatusIndex).Trim
                lstrApproved = ctlInheritedList.GetItemAt(lInt32Matching(0), inInternalRefNoColumnIndex).Trim
                lstrNodes(0) = "ORDID"
                lstrNodes(1) = "STATUS"
                lstrValues(0) = lstrOEID
                If lstrStatus = "6" Then
                    lstrValues(1) = "2"

                    Dim lstrVal As String = GetDataFromServer("ApproveNego", lstrNodes, lstrValues, False, Nothing, False, "")
                    If lstrVal.StartsWith("0") Then
                        ctlInheritedList.SetModifiedValueToRecord("Rejected", lInt32Matching(0), inInternalRefNoColumnIndex, False)
                        ctlInheritedList.RefreshRow(lInt32Matching(0))
                    Else
                        MessageBox_Show(Me, lstrVal, gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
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

End Class
