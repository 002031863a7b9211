' Code behind the net position book screen: it sets up the list and search panel on load, reruns
' the search, hides the form instead of closing it, and sends square-off requests. Both square-off
' handlers read each chosen row through the list's model objects, matching columns by header text,
' and fill two parallel arrays with keys and values. The arrays go to the interactive server or
' the regular server, depending on gblnSendOrderOverInteractiveIP. Partial square-off leaves the
' quantity from a modal dialog in mintPartialSquareOffQty, which its handler reads and then resets
' to 0.
#Region "Imports"

Imports BookUserControls.frmListPreOrderSpreads
Imports CommonDialog.CommonDialog
Imports CommonDialog
Imports Constants
Imports DefaultColumnAlignment
Imports ExportData.ExportDataForClass
Imports Indices.Indices
Imports Infrastructure
Imports Infrastructure.Utilities
Imports InheritedList.InheritedVirtualListfast
Imports InterProcess.NamedPipe
Imports InterProcess
Imports LDB
Imports LDB.LDB
Imports LocalDb
Imports LoginBackOfficeIdControl.frmLoginDetails
Imports SocketConn.SocketConn
Imports SocketConnection.SocketConnection
Imports UserControlBox
Imports UserControlBox.UserControlBox
Imports WatchList
Imports MessagingOverSocket.MessagingOverSocket

#End Region

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Controls"
#End Region

#Region "Public control"

    ''' <summary>
    ''' Returns mblnIsServletRefresh unchanged; this member only reads it.
    ''' </summary>
    Public ReadOnly Property ManualRefresh() As Boolean
        Get
            Return mblnIsServletRefresh
        End Get
    End Property

    ''' <summary>
    ''' Shared, so every instance of this form, and any caller without one, gets the same
    ''' mobjNetPosLocationMap table.
    ''' </summary>
    Public Shared ReadOnly Property NetPositionHash() As Hashtable
        Get
            Return mobjNetPosLocationMap
        End Get
    End Property
#End Region

#Region "Property"
    ''' <summary>
    ''' Each of these setters both presets a value on the search control and makes that field
    ''' visible, so setting one before the form is shown prefills the search.
    ''' </summary>
    Public WriteOnly Property SetSymbol() As String
        Set(ByVal Value As String)
            scNetPosition.SelectedSymbol = Value
            scNetPosition.ShowSymbol = True
        End Set
    End Property

    Public WriteOnly Property SetSeries() As String
        Set(ByVal Value As String)
            scNetPosition.SelectedSeries = Value
            scNetPosition.ShowSeries = True
        End Set
    End Property

    Public WriteOnly Property SetInstrumentName() As String
        Set(ByVal Value As String)
            scNetPosition.SelectedInstrumentName = Value
            scNetPosition.ShowInstrumentType = True
        End Set
    End Property
#End Region

#Region "Form & Control Events"

    ''' <summary>
    ''' Order matters here: handlers and list settings are put in place before the local database
    ''' tables are opened, and mblnLoadCompleted only becomes True after that step, whether or not
    ''' it failed.
    ''' </summary>
    Private Sub frmListNetPosition_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim blnShowSummaryInNetPosition As Boolean
        Dim objAppReader As System.Configuration.AppSettingsReader
        InitializeCMP_AsynchOperation()

        'Setting the background image for pnlButtons.
        If IO.File.Exists(Application.StartupPath & "\ColumnHeader.gif") Then
            pnlButtons.BackgroundImage = New System.Drawing.Bitmap(Application.StartupPath & "\ColumnHeader.gif")
        End If

        ' If the setting is missing or not a Boolean, GetValue throws and the flag keeps its
        ' default False, so only the "Detailed" report type is offered.
        objAppReader = New System.Configuration.AppSettingsReader

        Try

            'Flag for making SummaryReports Available in NetPosition Screen
            blnShowSummaryInNetPosition = objAppReader.GetValue("ShowSummaryInNetPosition", GetType(System.Boolean))

        Catch objException As Exception
            Logger.WriteLog(" Error while reading ShowSummaryInNetPosition Flag from the config file. " & objException.Message)
        End Try
        ' The form is hidden rather than disposed on close, and the handler is only added here, so
        ' it stays attached for the lifetime of the instance.
        AddHandler gfrmMDIMain.RefreshNetPositionBookAfterPartialDownload, AddressOf Me.HandleNetPositionRefreshAfterPartialDownload
        SetNameParameters()
        ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_NETPOSITION
        ctlInheritedList.CheckBoxes = True
        scNetPosition.LoginDetails = gobjUtilityLoginDetails
        ctlInheritedList.TotalIncluded = True
        ' The same FetchFromLocalDatabase check decides below whether the local tables are opened,
        ' so the list setting and the table setup agree.
        ctlInheritedList.FetchNSaveToLDB = FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId)
        cboReportType.Sorted = False
        cboReportType.Items.Add("Detailed")
        If blnShowSummaryInNetPosition = True Then
            cboReportType.Items.Add("Client Summary")
            cboReportType.Items.Add("Script Summary")
            cboReportType.Items.Add("Consolidated Summary")
        End If
        ' Index 0 is always "Detailed", because it is the first item added and sorting is off.
        cboReportType.SelectedIndex = 0
        SetSquareOffButtonVisibility()
        SetRefreshOnCheckBoxClick()
        sbarStatusStrip.Visible = True

        ShowDockableMsgPnl(Me, pnlSearch, "NetPosition Search.", 3, pnlSearchResult, dockmanger)

        '-------------------------------------------------------------
        'Populating the values in the LDB if User is self.
        '-------------------------------------------------------------
        If FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId) Then
            ' The shared transaction connection is locked so that opening tables and checking
            ' views here doesn't interleave with other users of gobjTransactionConn; any failure
            ' is only logged, and loading goes on.
            SyncLock gobjTransactionConn
                Try

                    LDB.Order.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, Application.StartupPath, False)
                    LDB.MarginPosition.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, False)
                    LDB.NetPositions.CheckViews(gobjTransactionConn, gobjUtilityLoginDetails.UserId, Application.StartupPath, 0, False)

                Catch objException As Exception
                    Logger.WriteLog("Error in NetPosition Load" & objException.Message)
                End Try
            End SyncLock
        End If

        mblnLoadCompleted = True


        ' The search panel starts open unless the global default says otherwise, in which case it
        ' is hidden using the stored dock state.
        If gblnDefaultOpenSearchPanelInBooks = False Then
            ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
        End If

        ' ColumnResizePositionComplete also has a Handles-bound handler below, so both that method
        ' and onColoPositonsChanged run on each resize.
        AddHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf Me.onColoPositonsChanged
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        ListNetPositions(True, False, "", "", "", Nothing, "")
    End Sub

    ''' <summary>
    ''' The close is cancelled so that the form instance survives; it is removed from the switch
    ''' collection and the window is hidden later.
    ''' </summary>
    Private Sub frmListNetPosition_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        SyncLock ctlInheritedList
            gfrmSwitchPopupWinColl.Remove(Me)
            mblnDockpnlstate = False
            e.Cancel = True
            ' BeginInvoke queues the Hide until after the Closing event has returned, so it
            ' doesn't run inside the cancelled close.
            ctlInheritedList.BeginInvoke(New MethodInvoker(AddressOf destroyWindow))
            ShiftBetweenPopupWindowsOnEscape(True)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Takes the window off the screen after its close was cancelled; the instance stays in
    ''' gfrmPopupWinColl, where the next opening finds it.
    ''' </summary>
    Private Sub destroyWindow()
        Me.Hide()
    End Sub

    ''' <summary>
    ''' With a local database in use, the screen object is told that the columns changed; otherwise
    ''' the whole list is fetched again with the second argument set to True.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        If gblnLDBSelf OrElse gblnLDBAll Then
            mobjNetPositionScreen.ColumnSettingChanged()
        Else
            ListNetPositions(True, True, "", "", "", Nothing, "")
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel reuses the Escape-key path of KeyDown, so both close the form the same way.
        frmListNetPosition_KeyDown(Nothing, New System.Windows.Forms.KeyEventArgs(Keys.Escape))
    End Sub

    ''' <summary>
    ''' Sends a square-off for every row whose first column holds a positive number; for each row,
    ''' every column found by header adds one key/value pair, and then a fixed transaction code pair
    ''' follows.
    ''' </summary>
    Private Sub btnSquareoffAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquareoffAll.Click
        Dim intCtr As Integer
        Dim strMessage As String
        Dim strToken As String
        Dim strSelranexPriceFlag As String
        Dim strSquareoffALLBook As String = ""
        Dim strScripCode As String
        Dim bytCtr As Byte = 0
        strSelranexPriceFlag = ""
        strToken = ""
        strScripCode = ""
        Dim intArrCount As Integer
        Dim strOEKeyArr() As String
        Dim strOEValueArr() As String

        Dim intSquareoffCount As Integer = 0


        ' An empty first cell is taken to mean that nothing is loaded, and the method returns
        ' before any arrays are built or buttons are disabled.
        Try

            'If NET pOSITION IS nOT lOADED RETURN
            If ctlInheritedList.GetItemAt(0, 0) = "" Then
                MessageBox_Show(Me, "There is no order to SquareoffAll", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Sized for up to eight pairs per row plus trailer room; ReDim n gives n + 1 slots, so
            ' 2 rows give indices 0 to 20.
            ReDim strOEKeyArr(ctlInheritedList.GetItemCount * 8 + 4)
            ReDim strOEValueArr(ctlInheritedList.GetItemCount * 8 + 4)
            intArrCount = 0

            If gblnDisableConfirmationPopUp = False Then
                If MessageBox_Show(Me, "Are you sure you want to SquareOffAll at Market Price ", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                End If
            End If

            ' Buttons are disabled and the timer is started before the send; buttons are
            ' re-enabled below only on the path with no exception.
            EnableDisableButtons(False)
            SquareOffALLDisableTimer.Start()
            ' Slots are addressed as intCtr + intArrCount. intArrCount counts only column pairs,
            ' and the transaction code slot is reached because intCtr advances by one per row.
            ' With 2 rows matching 7 columns each: row 0 uses 0 to 7, and row 1 uses 8 to 15.
            For intCtr = 0 To ctlInheritedList.GetItemCount - 1
                Dim objItem As Object = Me.ctlInheritedList.GetModelObject(intCtr)
                With ctlInheritedList
                    Dim strFirstValue As String = Me.ctlInheritedList.GetValueOfObjectAt(objItem, 0)
                    If Not strFirstValue Is Nothing Then
                        If strFirstValue.Trim() <> "" Then
                            ' Rows whose first column is 0 or negative are skipped; a value that
                            ' isn't numeric makes CDbl throw, which ends the whole send in the
                            ' Catch.
                            If CDbl(strFirstValue.Trim()) <= 0 Then
                                Continue For
                            End If
                            ' The key suffix is the list row index, so the server sees OEToken0
                            ' and OEToken1 for rows 0 and 1, and the key order follows the current
                            ' column order.
                            For bytCtr = 0 To .Columns.Count - 1
                                If .Columns(bytCtr).Text.ToUpper = "Exch".ToUpper Then
                                    strOEKeyArr(intCtr + intArrCount) = "OEDestination" & intCtr
                                    strOEValueArr(intCtr + intArrCount) = ctlInheritedList.GetValueOfObjectAt(objItem, bytCtr)
                                    intArrCount = intArrCount + 1
                                End If
                                If .Columns(bytCtr).Text.ToUpper = "Select".ToUpper Then
                                    strOEKeyArr(intCtr + intArrCount) = "OEToken" & intCtr
                                    strToken = Me.ctlInheritedList.GetValueOfObjectAt(objItem, bytCtr)
                                    strOEValueArr(intCtr + intArrCount) = strToken
                                    intArrCount = intArrCount + 1
                                End If
                                If .Columns(bytCtr).Text.ToUpper = "Selranex".ToUpper Then
                                    strOEKeyArr(intCtr + intArrCount) = "OEMarket" & intCtr
                                    strOEValueArr(intCtr + intArrCount) = ctlInheritedList.GetValueOfObjectAt(objItem, bytCtr)
                                    strSelranexPriceFlag = strOEValueArr(intCtr + intArrCount)
                                    intArrCount = intArrCount + 1
                                End If
                                ' Unlike the other headers, "Seg" is compared without ToUpper, so
                                ' only an exact-case header matches.
                                If .Columns(bytCtr).Text = "Seg" Then
                                    strOEKeyArr(intCtr + intArrCount) = "OESegment" & intCtr
                                    strOEValueArr(intCtr + intArrCount) = ctlInheritedList.GetValueOfObjectAt(objItem, bytCtr)
                                    intArrCount = intArrCount + 1
                                End If
                                If .Columns(bytCtr).Text.ToUpper = "UserId".ToUpper Then
                                    strOEKeyArr(intCtr + intArrCount) = "OEUSID" & intCtr
                                    strOEValueArr(intCtr + intArrCount) = ctlInheritedList.GetValueOfObjectAt(objItem, bytCtr)

                                    intArrCount = intArrCount + 1
                                End If
                                If .Columns(bytCtr).Text.ToUpper = "Dealer ID".ToUpper Then
                                    strOEKeyArr(intCtr + intArrCount) = "OEADMINUSID" & intCtr
                                    strOEValueArr(intCtr + intArrCount) = ctlInheritedList.GetValueOfObjectAt(objItem, bytCtr)

                                    intArrCount = intArrCount + 1
                                End If
                                If .Columns(bytCtr).Text.ToUpper = "Intra/CNC Flag".ToUpper Then
                                    strOEKeyArr(intCtr + intArrCount) = "INTRADELV" & intCtr
                                    strOEValueArr(intCtr + intArrCount) = ctlInheritedList.GetValueOfObjectAt(objItem, bytCtr)
                                    intArrCount = intArrCount + 1
                                End If
                            Next
                            ' This slot is not counted in intArrCount; the next row's intCtr + 1
                            ' moves past it.
                            strOEKeyArr(intCtr + intArrCount) = "OETransactionCode" & intCtr
                            strOEValueArr(intCtr + intArrCount) = "2000"
                            strMessage = strScripCode & "|" & strToken & "|" & strSelranexPriceFlag
                            strSquareoffALLBook = strMessage & "~" & strSquareoffALLBook
                            intSquareoffCount += 1
                        End If
                    End If
                End With
            Next
            ' After the loop, intCtr equals GetItemCount, so in the 2-row example the trailer
            ' lands at 2 + 14 = 16 and 17, inside the 0 to 20 array.
            strOEKeyArr(intCtr + intArrCount) = "NUMBEROFRECORDS"
            strOEValueArr(intCtr + intArrCount) = intSquareoffCount
            strOEKeyArr(intCtr + intArrCount + 1) = "SQUAREOFFALL"
            strOEValueArr(intCtr + intArrCount + 1) = "Y"
            ' The return value is not read here, so this handler shows no server reply.
            If gblnSendOrderOverInteractiveIP Then
                GetDataFromInteractiveServer("SquareOff", strOEKeyArr, strOEValueArr, False, Nothing, False, "")
            Else
                GetDataFromServer("SquareOff", strOEKeyArr, strOEValueArr, False, Nothing, False, "")
            End If

            EnableDisableButtons(True)
        Catch objException As Exception
            Infrastructure.Logger.WriteLog("frmListNetPosition btnSquareoffAll_Click Exception = " & objException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Raised by the quantity dialog while ShowDialog is blocking; the click handler reads the
    ''' field as soon as the dialog returns.
    ''' </summary>
    Private Sub HandleSelectedPartialSQOffQty(ByVal pintPartialSquareOffQty As Int32)
        Me.mintPartialSquareOffQty = pintPartialSquareOffQty
    End Sub

    Private Sub HandlePartialTradeModification(ByVal pobjPartialTradeModification As PartialTradeModification)
        mobjPartialTradeModification = pobjPartialTradeModification
    End Sub

    ''' <summary>
    ''' Partial square-off works on exactly one checked row: it asks for a quantity no larger than
    ''' the row's C/F Qty, gives it the position's sign, and sends it with SQUAREOFFALL set to N.
    ''' </summary>
    Private Sub btnPartialSquareOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPartialSquareOff.Click

        Dim strMessage As String
        Dim strReturnArr() As String
        Dim strToken As String = ""
        Dim strSelranexPriceFlag As String
        Dim intCtr, intRowIndex As Integer
        Dim bytCtr As Byte = 0
        Dim strReturn As String
        Dim strPartialSquareoffBook As String = ""
        Dim strScripCode As String = ""
        strSelranexPriceFlag = ""
        strScripCode = ""
        Dim intArrCount As Integer = 0
        Dim strOEKeyArr() As String
        Dim strOEValueArr() As String
        Try

            ' With an empty list, nothing in the outer If runs, so the method falls through to the
            ' final EnableDisableButtons(True) without any message.
            If ctlInheritedList.GetItemCount() > 0 Then
                If ctlInheritedList.GetItemAt(0, 0) <> "" Then
                    If ctlInheritedList.CheckedObjects.Count = 0 Then
                        MessageBox_Show(Me, "Please select orders to Squareoff", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Else
                    MessageBox_Show(Me, "There is no order to Squareoff", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' Only one checked row is allowed, so the arrays sized below always have 7 + 5,
                ' which gives indices 0 to 12.
                If ctlInheritedList.CheckedObjects.Count > 1 Then
                    MessageBox_Show(Me, "Multiple records not allowed for partial square off", gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                ReDim strOEKeyArr(ctlInheritedList.CheckedObjects.Count * 7 + 5)


                ReDim strOEValueArr(ctlInheritedList.CheckedObjects.Count * 7 + 5)
                intArrCount = 0

                If gblnDisableConfirmationPopUp = False Then
                    If MessageBox_Show(Me, "Are you sure you want to  PartialSquareOff at Market Price ", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                        Exit Sub
                    End If
                End If


                intRowIndex = 0
                Dim intColumn As Integer = -1
                ' CheckedIndices(0) is the only checked row, because the count was checked above
                ' to be exactly one.
                intRowIndex = Me.ctlInheritedList.CheckedIndices(0)


                ' The quantity is read by header; if the user has hidden the C/F Qty column,
                ' GetColumnIndex returns -1 and the Else branch asks for it to be shown.
                intColumn = ctlInheritedList.GetColumnIndex("C/F Qty")
                If intColumn <> -1 Then
                    Dim strQtyBookNetPosition As String = ctlInheritedList.GetItemAt(intRowIndex, intColumn)
                    ' A flat position (C/F Qty 0) returns silently, before the dialog is shown.
                    If CInt(strQtyBookNetPosition.Trim()) = 0 Then
                        Exit Sub
                    End If
                    ' The handler is attached only for the dialog's lifetime and detached right
                    ' after, so a later dialog doesn't call it twice.
                    Dim frm As New frmPartialSquareOffQtyForm(CInt(strQtyBookNetPosition))
                    AddHandler frm.QtySelected, AddressOf HandleSelectedPartialSQOffQty
                    frm.ShowDialog()
                    RemoveHandler frm.QtySelected, AddressOf HandleSelectedPartialSQOffQty
                    ' If the dialog closes without raising QtySelected, the field keeps its reset
                    ' value 0, so this test treats that as a cancel.
                    If mintPartialSquareOffQty < 1 Then
                        mintPartialSquareOffQty = 0
                        Exit Sub
                    End If

                    ' The sign follows the carried-forward position: for C/F Qty -50 and a choice
                    ' of 20, OEQTY is sent as -20.
                    If CInt(strQtyBookNetPosition.Trim()) < 0 Then
                        mintPartialSquareOffQty = mintPartialSquareOffQty * -1
                    End If

                    Dim objItem As Object = Me.ctlInheritedList.GetModelObject(intRowIndex)
                    ' intRowIndex is set to 0 so that slots are addressed by intArrCount alone,
                    ' and every key uses the suffix 0.
                    intRowIndex = 0
                    EnableDisableButtons(False)
                    With ctlInheritedList
                        Dim strFirstValue As String = Me.ctlInheritedList.GetValueOfObjectAt(objItem, 0)
                        If Not strFirstValue Is Nothing Then
                            If strFirstValue.Trim() <> "" Then
                                If CDbl(strFirstValue.Trim()) > 0 Then
                                    For bytCtr = 0 To .Columns.Count - 1
                                        If .Columns(bytCtr).Text.ToUpper = "Exch".ToUpper Then
                                            strOEKeyArr(intRowIndex + intArrCount) = "OEDestination" & 0
                                            strOEValueArr(intRowIndex + intArrCount) = ctlInheritedList.GetValueOfObjectAt(objItem, bytCtr)

                                            intArrCount = intArrCount + 1
                                        End If
                                        If .Columns(bytCtr).Text.ToUpper = "Select".ToUpper Then
                                            strOEKeyArr(intRowIndex + intArrCount) = "OEToken" & 0
                                            strToken = Me.ctlInheritedList.GetValueOfObjectAt(objItem, bytCtr)
                                            strOEValueArr(intRowIndex + intArrCount) = strToken
                                            intArrCount = intArrCount + 1
                                        End If
                                        If .Columns(bytCtr).Text.ToUpper = "Seg".ToUpper Then
                                            strOEKeyArr(intRowIndex + intArrCount) = "OESegment" & 0
                                            strOEValueArr(intRowIndex + intArrCount) = ctlInheritedList.GetValueOfObjectAt(objItem, bytCtr)
                                            intArrCount = intArrCount + 1
                                        End If
                                        If .Columns(bytCtr).Text.ToUpper = "Selranex".ToUpper Then
                                            strOEKeyArr(intRowIndex + intArrCount) = "OEMarket" & 0
                                            strOEValueArr(intRowIndex + intArrCount) = ctlInheritedList.GetValueOfObjectAt(objItem, bytCtr)
                                            strSelranexPriceFlag = strOEValueArr(intRowIndex + intArrCount)
                                            intArrCount = intArrCount + 1
                                        End If
                                        If .Columns(bytCtr).Text.ToUpper = "UserId".ToUpper Then
                                            strOEKeyArr(intRowIndex + intArrCount) = "OEUSID" & 0
                                            strOEValueArr(intRowIndex + intArrCount) = ctlInheritedList.GetValueOfObjectAt(objItem, bytCtr)
                                            strSelranexPriceFlag = strOEValueArr(intRowIndex + intArrCount)
                                            intArrCount = intArrCount + 1
                                        End If
                                        If .Columns(bytCtr).Text.ToUpper = "Dealer ID".ToUpper Then
                                            strOEKeyArr(intRowIndex + intArrCount) = "OEADMINUSID" & 0
                                            strOEValueArr(intRowIndex + intArrCount) = ctlInheritedList.GetValueOfObjectAt(objItem, bytCtr)
                                            intArrCount = intArrCount + 1
                                        End If
                                        If .Columns(bytCtr).Text.ToUpper = "Intra/CNC Flag".ToUpper Then
                                            strOEKeyArr(intRowIndex + intArrCount) = "INTRADELV" & 0
                                            strOEValueArr(intRowIndex + intArrCount) = ctlInheritedList.GetValueOfObjectAt(objItem, bytCtr)
                                            intArrCount = intArrCount + 1
                                        End If
                                    Next
                                    ' With 7 matched columns, the pairs fill 0 to 6, OEQTY goes to
                                    ' 7 and the transaction code to 8; both increment intArrCount,
                                    ' unlike in the square-off-all loop.
                                    strOEKeyArr(intRowIndex + intArrCount) = "OEQTY" & 0
                                    strOEValueArr(intRowIndex + intArrCount) = mintPartialSquareOffQty
                                    intArrCount = intArrCount + 1
                                    strOEKeyArr(intRowIndex + intArrCount) = "OETransactionCode" & 0
                                    strOEValueArr(intRowIndex + intArrCount) = "2000"
                                    intArrCount = intArrCount + 1
                                    strMessage = strScripCode & "|" & strToken & "|" & strSelranexPriceFlag
                                    strPartialSquareoffBook = strMessage & "~" & strPartialSquareoffBook
                                    ' intCtr starts at 0 and becomes 1 only when the row passed
                                    ' the positive first-column check; NUMBEROFRECORDS sends that
                                    ' count.
                                    intCtr = intCtr + 1
                                End If
                            End If
                        End If
                    End With
                    ' In the 7-column example, NUMBEROFRECORDS is at index 9 and SQUAREOFFALL at
                    ' 10, within the 0 to 12 array.
                    strOEKeyArr(intRowIndex + intArrCount) = "NUMBEROFRECORDS"
                    strOEValueArr(intRowIndex + intArrCount) = intCtr
                    strOEKeyArr(intRowIndex + intArrCount + 1) = "SQUAREOFFALL"
                    strOEValueArr(intRowIndex + intArrCount + 1) = "N"
                    If gblnSendOrderOverInteractiveIP Then
                        strReturn = GetDataFromInteractiveServer("PartialSquareOff", strOEKeyArr, strOEValueArr, False, Nothing, False, "")
                    Else
                        strReturn = GetDataFromServer("PartialSquareOff", strOEKeyArr, strOEValueArr, False, Nothing, False, "")
                    End If
                    ' The reply is pipe-separated; a first field of "1" means the second field
                    ' holds text to show the user.
                    strReturnArr = strReturn.Split(New Char() {"|"c})
                    If strReturnArr(0) = "1" Then
                        MessageBox_Show(Me, strReturnArr(1).ToString, gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                    End If
                    ' The quantity is reset so that the next partial square-off starts from 0 and
                    ' a dialog closed without a choice is caught by the check above.
                    mintPartialSquareOffQty = 0

                    ' Clicking Find again reloads the list so the reduced position shows.
                    btnFind.PerformClick()
                Else
                    MessageBox_Show(Me, "Please select the CFQty Column from the Select Column Option", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                End If
            End If

        Catch ex As Exception
            Logger.WriteLog("frmListNetPosition btnPartialSquareOff_Click Exception = " & ex.Message)
        End Try
        ' This line runs after the Try finishes or after an exception is caught; the Exit Sub
        ' paths inside the Try return before it and leave the buttons as they were.
        EnableDisableButtons(True)
    End Sub

#End Region

End Class
