' Displays a grid of index values for one exchange source and segment, loads it with an HTTP
' request, and then keeps it current from pushed messages. On load the form asks the server for
' the index list in GetIndiceValues, and the reply comes back through a delegate to RefreshBook.
' RefreshBook moves to the UI thread, builds the grid in FillCustomControl, and then sends an
' OPENINDEX message; closing the form sends the matching CLOSEINDEX. Updates arrive through
' MessageArrived, where messages starting with "72" patch one matching row in place, but only once
' mblnLoaded shows the first reply has been handled. A context menu and double-clicks on a row
' open a chart, an alert editor or a linked market watch for the selected index, found by its name
' in the grid's Name column.
Imports LDB
Imports LDB.LocalMarketWatch
Imports System.IO
Imports System.ComponentModel
Imports Utilities
Imports MultiLegMW
Imports Constant
Imports UtilityHandlers
Imports Utilities.UtilitiesHelper.Indices
Imports Utilities.UtilitiesHelper
Imports Infrastructure
Imports System.Web
Imports System.Threading
Imports CommonDialog
Imports Disp
Imports Transaction
Imports System.Speech.Synthesis
Imports HTTPRequestHelper
Imports Vs2010Renderers.Controls

Public Class frmIndices
    Inherits GUI.cmpForm

#Region "Enum"

    ''' <summary>
    ''' Field positions inside a "72" update record. Position 4 holds the index name, which matches
    ''' the PositionInMessage of grid column 0 set in FillCustomControl (Col + 4), so grid column n
    ''' reads field n + 4. Positions 1 to 3 are not named here.
    ''' </summary>
    Private Enum IndicesSequence
        MessageIdentifier = 0
        [Name] = 4
        [Value] = 5
        HighValue = 6
        LowValue = 7
        OpenValue = 8
        CloseValue = 9
        ChangeInValues = 10
        PercentageChange = 11
        YearlyHigh = 12
        YearlyLow = 13
        Size = 14
    End Enum

#End Region

#Region "Class Level Constants"
    ''' <summary>
    ''' False from the moment a list request is sent until RefreshBook has handled its reply, and
    ''' MessageArrived drops "72" updates while it is False. It also becomes True after a server
    ''' error reply, but stays False if handling the reply throws.
    ''' </summary>
    Dim mblnLoaded As Boolean
    ''' <summary>
    ''' Source and segment of this index drive both the list request and the OPENINDEX/CLOSEINDEX
    ''' messages; Load sends the request with whatever index is set through Indice at that point.
    ''' </summary>
    Dim mobjIndice As New Indices
#End Region

#Region "Indice Properties and Methods"
    Public Property Indice() As Indices
        Get
            Return mobjIndice
        End Get
        Set(ByVal value As Indices)
            mobjIndice = value
        End Set
    End Property
    ''' <summary>
    ''' Applies a light grid scheme. Several of the same properties (grid colours, lines, font,
    ''' row-select colour) are also set by LoadUserSelectedColors, so when both run, the later call
    ''' decides them.
    ''' </summary>
    Private Sub ColorSetting()

        With ctlIndices
            .GridBGColor = Color.White
            .GridFGColor = Color.Black
            .GridLinesColor = Color.LightGray
            .AlternateColor = True
            .ColumnHeaderBGColor = Color.LightGray
            .ColumnHeaderFGColor = Color.Black
            .ColumnHeaderImage = False
            .ColumnHeaderSpacing = 15
            .GridFont = .GridFont
            .DisallowEventsOnControl = True
            .RowSelectBGColor = Color.Transparent
        End With
    End Sub

    Private Sub frmIndices_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Delete is caught here so it does nothing and is not passed to the main window's key
        ' handler; only Escape closes the form.
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then

            If e.KeyCode = Keys.Escape Then
                Me.Close()
            End If
        ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
            ShiftBetweenPopupWindows(True)
        Else
            ' Every other key goes to the MDI main window's handler, so shortcuts handled there
            ' also apply while this form has focus.
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If
    End Sub

    Private Sub frmIndices_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The open-market-watch item stays hidden until the context menu's Opening handler finds a
        ' market watch that matches the clicked row.
        mntOpenMW.Visible = False
        ctlIndices.IsActive = True
        ctlIndices.UsedForIndices = True
        ' The request starts here, but the grid is filled later, when the reply reaches
        ' RefreshBook.
        GetIndiceValues()
    End Sub
#End Region

#Region "Request Information"
    Public Sub GetIndiceValues()

        ' Parameter and value arrays are matched by index. Slot 0 carries the segment and slot 1
        ' the source. Slot 2 carries MODE=PROXY only when connecting over HTTP, and the other
        ' slots stay Nothing.
        Dim strParams(5) As String
        Dim strValues(5) As String

        If mobjIndice IsNot Nothing Then
            Try
                ' Cleared before the request, so updates that arrive before this reply is handled
                ' are ignored by MessageArrived.
                mblnLoaded = False
                strParams(0) = Constants.MarketConstants.PARAMINDEXSEGMENT
                strValues(0) = mobjIndice.Segment
                strParams(1) = Constants.MarketConstants.PARAMINDEXSOURCE
                strValues(1) = mobjIndice.Source
                If gblnConnectOnHTTP Then
                    strParams(2) = "MODE"
                    strValues(2) = "PROXY"
                End If
                ' User colours are applied before the request is sent, so the grid already has
                ' them when FillCustomControl shows the data.
                LoadUserSelectedColors()
                Call GetDataFromServer(Constants.MarketConstants.URL_LIST_INDICES, strParams, strValues, False, mobjDelegate, False, "")
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MyMessage.Show("Error : " & ex.Message & " occured trying to get list of Indices values", gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
            End Try
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Field initialised at construction, so it exists before Load calls GetIndiceValues.
    ''' RefreshBook also passes it to BeginInvoke to call itself again on the UI thread.
    ''' </summary>
    Dim mobjDelegate As New HTTPHelper.ResponseReturned(AddressOf Me.RefreshBook)
    Private Sub RefreshBook(ByVal pstrResult As String)
        ' When the reply arrives on another thread, the call is queued to the form's thread. This
        ' thread then polls every 5 ms until that call has run, and EndInvoke completes it; the
        ' UI-thread pass takes the Else branch.
        If Me.InvokeRequired Then
            Dim objResult As IAsyncResult
            objResult = Me.BeginInvoke(mobjDelegate, New Object() {pstrResult})
            While (Not objResult.IsCompleted)
                System.Threading.Thread.Sleep(5)
            End While
            Me.EndInvoke(objResult)
        Else
            ' Locking on the form instance keeps concurrent reply handling from running at the
            ' same time.
            SyncLock Me
                Try

                    Dim objRecordHelper As RecordSplitter.RecordHelper
                    objRecordHelper = New RecordSplitter.RecordHelper(pstrResult)
                    ' The first field of the first record is a status code. Any value above zero
                    ' is treated as an error: the second field is shown as the message and the
                    ' grid is left as it was.
                    If Convert.ToInt16(objRecordHelper.getField(0, 0)) > 0 Then
                        Me.Cursor = Cursors.Default
                        MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
                    Else
                        ' The reply is passed with a leading "~", so FillCustomControl's record
                        ' numbers are counted against the prefixed string, not the one parsed
                        ' above. Those records are the row count in record 1, column names, types
                        ' and widths in records 2 to 4, and data from record 5.
                        Me.FillCustomControl("~" & pstrResult)
                        ' OPENINDEX is sent only after the grid has been built, so updates that
                        ' follow it have rows to match.
                        Me.OpenIndex()
                        If gobjUtilityEMS IsNot Nothing Then
                            Me.MyText = ""
                            Me.MyText = gobjUtilityEMS.GetExchangeString(mobjIndice.Source) & " ( " & gobjUtilityEMS.GetSegmentString(mobjIndice.Segment) & " ) "
                        End If
                    End If
                    ' Also set after the error branch, so "72" updates are accepted even when the
                    ' server rejected the request.
                    mblnLoaded = True
                    Me.Invalidate()
                Catch objexp As Exception
                    Logger.WriteLog("frmIndices RefreshBook Exception" & objexp.Message)
                End Try
            End SyncLock
        End If
    End Sub

    ''' <summary>
    ''' Builds the column, row and cell arrays from a list reply and hands them to the grid in one
    ''' step. The grid's arrays are assigned only after all parsing, so a parse failure is logged,
    ''' returns False and leaves the grid's previous arrays in place.
    ''' </summary>
    Private Function FillCustomControl(ByVal pstrMsg As String) As Boolean
        Try
            Dim objRecordHelper As New RecordSplitter.RecordHelper(pstrMsg)
            ' numCols and numRows act as upper bounds, not counts: ReDim x(n) gives n + 1 slots
            ' and the loops run 0 To n, so a value of 3 yields four columns or rows.
            Dim numCols As Integer = objRecordHelper.numberOfFields(Constants.General.ROW_COLUMN_NAME)

            Dim numRows As Integer = CInt(objRecordHelper.getField(1, 1))

            Dim _MWData_2D_Array()() As MWData
            Dim _MW_Columns_Array() As MWColumn
            Dim _MW_Rows_Array() As MWRow

            ReDim _MWData_2D_Array(numRows)
            ReDim _MW_Columns_Array(numCols)
            ReDim _MW_Rows_Array(numRows)

            Dim Col As Integer
            Dim Row As Integer
            For Col = 0 To numCols
                _MW_Columns_Array(Col) = New MWColumn
                _MW_Columns_Array(Col).Name = objRecordHelper.getField(2, Col)
                _MW_Columns_Array(Col).Position = Col
                ' Grid column n is later updated from message field n + 4. For example, column 0
                ' maps to field 4 (Name) and column 2 to field 6 (HighValue) in IndicesSequence.
                _MW_Columns_Array(Col).PositionInMessage = Col + 4
                _MW_Columns_Array(Col).SetType(objRecordHelper.getField(3, Col))
                _MW_Columns_Array(Col).Width = Convert.ToInt16(objRecordHelper.getField(4, Col))
            Next
            For Row = 0 To numRows
                _MW_Rows_Array(Row) = New MWRow
                Dim objMWData(numCols) As MWData

                _MWData_2D_Array(Row) = objMWData
                For Col = 0 To numCols
                    ' Data rows start at record 5, so grid row 0 comes from record 5. Cells in bid
                    ' or ask price columns keep the column's type, and every other cell starts as
                    ' Initialized.
                    If _MW_Columns_Array(Col).Type = Constant.GridConstants.DataType.BidPrice OrElse _MW_Columns_Array(Col).Type = Constant.GridConstants.DataType.AskPrice Then
                        _MWData_2D_Array(Row)(Col) = New MWData(objRecordHelper.getField(Row + 5, Col), _MW_Columns_Array(Col).Type)
                    Else
                        _MWData_2D_Array(Row)(Col) = New MWData(objRecordHelper.getField(Row + 5, Col), GridConstants.DataType.Initialized)
                    End If
                Next
            Next

            ' Replaces the grid's arrays as a whole, so earlier rows and values are discarded.
            ctlIndices.MW_Columns_Array = _MW_Columns_Array
            ctlIndices.MWData_2D_Array = _MWData_2D_Array
            ctlIndices.MW_Rows_Array = _MW_Rows_Array
            ctlIndices.StopAllChangeEffect = False
            ctlIndices.ShowMW()
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in frmIndices FillCustomControl." & ex.Message)
            Logger.WriteLog("Error in frmIndices FillCustomControl." & ex.StackTrace)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads only the first line of the user colour file and applies it through clsReadColors.
    ''' Returns False when the file is missing, the line is empty or blank, or parsing fails; a
    ''' parse error is rethrown with a prefix, but the outer Catch absorbs it. Finally closes the
    ''' reader on every path.
    ''' </summary>
    Public Function LoadUserSelectedColors() As Boolean
        Dim srFile As StreamReader = Nothing
        Dim strMsg As String
        Dim objColorSettings As clsReadColors
        Try

            If (Not File.Exists(gstruserMWColorFile)) Then
                Return False
            End If
            srFile = New StreamReader(gstruserMWColorFile)
            strMsg = srFile.ReadLine()
            If Not strMsg Is Nothing AndAlso Not strMsg.Trim = "" Then
                Try
                    objColorSettings = New clsReadColors(strMsg)
                    ctlIndices.RowSelectBGColor = objColorSettings.RowSelectBGColor
                    ctlIndices.CellSelectBGColor = objColorSettings.CellSelectColor
                    ' Background, grid background and no-change fill use one fixed colour and the
                    ' text is white, whatever the file says. Only the other settings come from the
                    ' file.
                    ctlIndices.BackColor = Color.FromArgb(255, 47, 79, 79)
                    ctlIndices.GridBGColor = Color.FromArgb(255, 47, 79, 79)
                    ctlIndices.GridFGColor = Color.White
                    ctlIndices.CellUpFillBGColor = objColorSettings.CellUpFillBGColor
                    ctlIndices.CellUpBorderBGColor = objColorSettings.CellUpBorderBGColor
                    ctlIndices.CellUpFillFGColor = objColorSettings.CellUpFillFGColor
                    ctlIndices.CellUpBorderFGColor = objColorSettings.CellUpBorderFGColor
                    ctlIndices.CellUpFontColor = objColorSettings.CellUpFontColor
                    ctlIndices.CellDownFillFGColor = objColorSettings.CellDownFillFGColor
                    ctlIndices.CellDownBorderFGColor = objColorSettings.CellDownBorderFGColor
                    ctlIndices.CellDownFillBGColor = objColorSettings.CellDownFillBGColor
                    ctlIndices.CellDownBorderBGColor = objColorSettings.CellDownBorderBGColor
                    ctlIndices.CellDownFontColor = objColorSettings.CellDownFontColor
                    ctlIndices.CellNochangeFillBGColor = Color.FromArgb(255, 47, 79, 79)
                    ctlIndices.CellNochangeBorderBGColor = objColorSettings.CellNochangeBorderBGColor
                    ctlIndices.CellNochangeBorderFGColor = objColorSettings.CellNochangeBorderFGColor
                    ctlIndices.GridFont = objColorSettings.GridFont
                    ctlIndices.GridLinesColor = objColorSettings.GridLinesColor
                    Return True
                Catch ex As Exception
                    Throw New Exception("Error Reading Color Defaults : " & ex.Message)
                End Try
            End If
        Catch ex As Exception

        Finally
            If srFile IsNot Nothing Then
                srFile.Close()

                srFile = Nothing
            End If
        End Try
        Return False

    End Function
#End Region

#Region "Update Information"
    ''' <summary>
    ''' Handles pushed messages, which must have at least two characters, since Substring throws
    ''' otherwise and nothing here catches it. A "72" prefix marks a single-row update. Anything
    ''' else is treated as a full list and rebuilds the grid, without the "~" prefix that
    ''' RefreshBook adds.
    ''' </summary>
    Public Sub MessageArrived(ByVal pstrMsg As String)
        ' This flag is shared, so it turns off the cross-thread check for every control in the
        ' process, not only for this form.
        Control.CheckForIllegalCrossThreadCalls = False
        If pstrMsg.Substring(0, 2) = "72" Then
            If mblnLoaded Then
                UpdateCustomControl(pstrMsg)
            End If
        Else
            FillCustomControl(pstrMsg)
        End If
    End Sub

    ''' <summary>
    ''' Applies update record 0 to the first grid row whose column 0 equals the record's Name field,
    ''' ignoring case; if no row matches, nothing changes. Errors while matching or writing are
    ''' logged and stop the update.
    ''' </summary>
    Private Sub UpdateCustomControl(ByVal pstrMsg As String)
        Dim objRecordHelper As RecordSplitter.RecordHelper
        Try
            Dim Row As Integer
            Dim Col As Integer
            objRecordHelper = New RecordSplitter.RecordHelper(pstrMsg)
            Dim strHighLow As String
            Try
                For Row = 0 To ctlIndices.MaxRow - 1
                    If ctlIndices.GetCellData(Row, 0).ToUpper = objRecordHelper.getField(0, IndicesSequence.Name).ToUpper Then
                        ' calculation of percentage change has changed as perllater solution.

                        If objRecordHelper.getField(0, IndicesSequence.ChangeInValues) <> "" AndAlso objRecordHelper.getField(0, IndicesSequence.Value) <> "" Then ' TS 18357

                            ' A missing percentage is stored as 0 so that the CDec calls below can
                            ' parse it.
                            If objRecordHelper.getField(0, IndicesSequence.PercentageChange) = "" Then
                                objRecordHelper.setField(0, IndicesSequence.PercentageChange, 0)
                            End If
                            If CDec(objRecordHelper.getField(0, IndicesSequence.PercentageChange)) = 0 AndAlso CDec(objRecordHelper.getField(0, IndicesSequence.ChangeInValues)) <> 0 AndAlso CDec(objRecordHelper.getField(0, IndicesSequence.Value)) <> 0 AndAlso CDec(objRecordHelper.getField(0, IndicesSequence.Value)) <> CDec(objRecordHelper.getField(0, IndicesSequence.ChangeInValues)) Then
                                ' When the server sends a zero percentage but a non-zero change,
                                ' it is derived from the previous close as change / (value - change)
                                ' × 100 and cut to two decimals. For example, change 5 and value 105
                                ' give 5 / 100 × 100 = 5. A previous close of 0 keeps the server's 0.
                                strHighLow = CDec(objRecordHelper.getField(0, IndicesSequence.ChangeInValues) / (CDec(objRecordHelper.getField(0, IndicesSequence.Value)) - CDec(objRecordHelper.getField(0, IndicesSequence.ChangeInValues)))) * 100
                                objRecordHelper.setField(0, IndicesSequence.PercentageChange, UtilityValidateChar.GetExactPrecisionWithoutRounding(strHighLow, 2))
                            End If
                        End If
                        ' Each written column takes the field at its PositionInMessage, e.g. grid
                        ' column 1 from field 5 (Value); columns of type Initialized keep their
                        ' loaded text.
                        Dim objMWColumn As MultiLegMW.MWColumn
                        'in all the columns except the toggle of data and text columns.
                        For Col = 0 To ctlIndices.MW_Columns_Array.Length - 1
                            objMWColumn = ctlIndices.MW_Columns_Array(Col)
                            If objMWColumn.Type <> Constant.GridConstants.DataType.Initialized Then
                                ctlIndices.SetCellData(Row, objMWColumn.Position, objRecordHelper.getField(0, objMWColumn.PositionInMessage), "", True)
                            End If
                        Next
                        ' Names are treated as unique, so only the first matching row is updated.
                        Exit For
                    End If
                Next
            Catch ex As Exception
                Logger.WriteLog("Error in frmIndices.UpdateCustomControl : " & ex.Message)
            End Try
        Finally
            objRecordHelper = Nothing
        End Try
        ' The cursor is reset whether or not a row matched.
        Me.Cursor = Cursors.Default
    End Sub
#End Region

#Region "Form Events"
    Private Sub ctlIndices_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ctlIndices.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Sends CLOSEINDEX for the same source and segment, pairing with the OPENINDEX sent once the
    ''' list was loaded. It is sent even if no OPENINDEX went out.
    ''' </summary>
    Private Sub frmIndices_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        CloseIndex()
    End Sub

#End Region

#Region "Send Open/Close Message"
    ''' <summary>
    ''' With user U, login key K, source S and segment G, the open message is "OPENINDEX|U|K|S~G",
    ''' and the close message starts with "CLOSEINDEX|" instead. Without an index, source and
    ''' segment are empty, giving "…|~".
    ''' </summary>
    Public Function GetMessageString(Optional ByVal pblnOpen As Boolean = True) As String
        Dim strMessage As String = ""
        Dim strSource As String = ""
        Dim strSegment As String = ""
        If pblnOpen Then
            strMessage = "OPENINDEX|"
        Else
            strMessage = "CLOSEINDEX|"
        End If
        If mobjIndice IsNot Nothing Then
            strSource = mobjIndice.Source
            strSegment = mobjIndice.Segment
        End If
        strMessage &= gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & strSource & "~" & strSegment
        Return strMessage
    End Function
    Public Sub OpenIndex()
        Dim strMessgage As String = ""
        strMessgage = GetMessageString()
        SendMessagesOverSocket(strMessgage)
    End Sub

    Public Sub CloseIndex()
        Dim strMessgage As String = ""
        strMessgage = GetMessageString(False)
        SendMessagesOverSocket(strMessgage)
    End Sub

#End Region
#Region "Control GotDoubleClicked"
    ''' <summary>
    ''' cmRemoveCntrl_Opening sets MarketWatchID just before the menu shows; a value of 0 means no
    ''' linked market watch was found.
    ''' </summary>
    Private Sub mntOpenMW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntOpenMW.Click
        If MarketWatchID = 0 Then Exit Sub
        Dim objMarketWatch As MarketWatch = gobjIndexMarketWatchColl.MarketWatch(MarketWatchID)
        If objMarketWatch IsNot Nothing Then
            Dim objFrm As New frmListMarketWatch
            objFrm.OpenMarketWatch(objMarketWatch.Id, objMarketWatch.Name)
            objFrm = Nothing
        End If
    End Sub
    Private Sub mntOpenChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntOpenChart.Click
        GridItemDoubleClick(ctlIndices.CurRow, ctlIndices.CurCol)
    End Sub
    ''' <summary>
    ''' Opens the chart for the row's index, but only if Row is zero or more and the shared
    ''' gobjfrmIndices exists. A blank name, or a name not in the index-by-name table, does nothing;
    ''' the name is trimmed and upper-cased before the lookup.
    ''' </summary>
    Private Sub GridItemDoubleClick(ByVal Row As Integer, ByVal col As Integer)
        Try
            If gobjfrmIndices IsNot Nothing AndAlso Row >= 0 Then
                Dim strValue As String = ctlIndices.GetCellData(Row, gobjfrmIndices.ctlIndices.GetColumnIndexFromName("Name"))
                If strValue = "" Then Exit Sub
                Dim objIndice As Indices = DirectCast(gobjUtilityScript.gobjIndicesByName.Item(strValue.Trim.ToUpper), Indices)
                If objIndice IsNot Nothing Then
                    Try
                        If gobjfrmIndicesChart IsNot Nothing Then
                            gobjfrmIndicesChart = Nothing
                        End If
                        ' Each time, a new chart form replaces the shared reference. ShowDialog
                        ' blocks until the chart is closed, and the form is disposed straight
                        ' after.
                        gobjfrmIndicesChart = New frmIndicesChart()
                        gobjfrmIndicesChart.ShowInTaskbar = False
                        gobjfrmIndicesChart.WindowState = FormWindowState.Normal
                        gobjfrmIndicesChart.Indice = objIndice
                        gobjfrmIndicesChart.ShowDialog()
                        gobjfrmIndicesChart.Dispose()
                    Catch ex As Exception
                        Logger.WriteLog("Error in Refreshing Indices Form." & ex.Message)
                        Logger.WriteLog("Error in Refreshing Indices Form." & ex.StackTrace)
                    End Try
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error In GridItemDoubleClick : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the selected row's index by its upper-cased name, without trimming, and exits when
    ''' none is found.
    ''' </summary>
    Private Sub mntAddAlert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntAddAlert.Click
        If gobjUtilityScript.gobjIndicesByName.Item(ctlIndices.GetCellData(ctlIndices.CurRow, ctlIndices.GetColumnIndexFromName("Name")).ToUpper) Is Nothing Then
            Exit Sub
        End If
        Dim lstrSelectedScripCode As String = DirectCast(gobjUtilityScript.gobjIndicesByName.Item(ctlIndices.GetCellData(ctlIndices.CurRow, ctlIndices.GetColumnIndexFromName("Name")).ToUpper), Indices).Id
        ' The alert key has the form "<index kind>^<id>". If the id is already among the
        ' controller's indices, the form opens that alert through its key; otherwise it opens in
        ' add mode with the key preset.
        Dim lstrSearchBy As String = UserAlertsController.Security_Index.Index & "^" & lstrSelectedScripCode
        Dim objfrmAddAlert As New frmUserAlerts()
        If gobjUserAlertController.IndicesColl.Contains(CInt(lstrSelectedScripCode)) Then
            objfrmAddAlert.UserAlertId = gobjUserAlertController.GetAlertID_FromKey(lstrSearchBy)
        Else
            objfrmAddAlert.UserAlertId = Constants.General.ADD_MODE
            objfrmAddAlert.Key = lstrSearchBy
        End If
        ' As an MDI child, the alert form is owned by the parent form, and it is shown modeless.
        If gblnMDIChild Then
            objfrmAddAlert.Owner = Me.ParentForm
        End If
        objfrmAddAlert.Show()
    End Sub

    ''' <summary>
    ''' Id of the market watch linked to the row under the context menu, or 0 when there is none.
    ''' </summary>
    Private Property MarketWatchID() As Integer
    ''' <summary>
    ''' First looks for a market watch whose name equals the row's name, trimmed and ignoring case.
    ''' If there is none, it looks up the index by name and matches its mstrLabel instead. The first
    ''' match wins, and the open-market-watch item is shown only when an id was found.
    ''' </summary>
    Private Sub cmRemoveCntrl_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmRemoveCntrl.Opening
        MarketWatchID = 0
        Dim strIndiceName As String = ctlIndices.GetCellData(ctlIndices.CurRow, ctlIndices.GetColumnIndexFromName("Name"))
        If strIndiceName IsNot Nothing AndAlso strIndiceName.Length > 0 Then
            For Each objMW As MarketWatch In gobjIndexMarketWatchColl
                If objMW.Name.Trim.ToUpper = strIndiceName.Trim.ToUpper Then
                    MarketWatchID = objMW.Id
                    Exit For
                End If
            Next
        End If
        If MarketWatchID = 0 Then
            Dim indice As Indices = DirectCast(gobjUtilityScript.gobjIndicesByName.Item(ctlIndices.GetCellData(ctlIndices.CurRow, ctlIndices.GetColumnIndexFromName("Name")).ToUpper), Indices)
            If indice IsNot Nothing Then

                For Each objMW As MarketWatch In gobjIndexMarketWatchColl
                    If objMW.Name.Trim.ToUpper = indice.mstrLabel.ToUpper Then
                        MarketWatchID = objMW.Id
                        Exit For
                    End If
                Next
            End If
        End If
        If MarketWatchID = 0 Then
            mntOpenMW.Visible = False
        Else
            mntOpenMW.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Double-clicks and the open-chart menu item both go through GridItemDoubleClick.
    ''' </summary>
    Private Sub ctlIndices_GridItemDoubleClicked(ByVal Row As Integer, ByVal col As Integer) Handles ctlIndices.GridItemDoubleClicked
        GridItemDoubleClick(Row, col)
    End Sub

#End Region

End Class
