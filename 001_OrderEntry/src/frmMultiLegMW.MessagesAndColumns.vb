' Drives a multi-leg market watch window: keyboard shortcuts add, move and delete scrip rows,
' search dialogs hand chosen scrips back under the callback name "ReceiveSelectedScript", and
' broadcast messages are applied by the helper before formula columns are recomputed. Grid rows
' are keyed by pipe-delimited strings shaped "||segment||token||exchange", and type 2 windows drop
' the exchange part. ShowListViewColumns builds these keys, while GetMarket, getToken,
' GetExchangeString, Exists and the value lookups take them apart or rebuild them.
' FillListViewColumns must run before ShowListViewColumns, because it sizes the column, row and
' cell arrays that the second one fills. Closing the window sends a close broadcast, may offer to
' save changed settings, and removes the window from the global market watch list and the
' active-window slot.
Imports CommonDialog
Imports MultiLegMW
Imports Infrastructure

Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Member Variables"

    ''' <summary>
    ''' Cell values built by ShowListViewColumns. There is one inner array per data row (record
    ''' index minus 6) and one element per column, and element 0 holds the row key rather than a
    ''' displayed field. FillListViewColumns sizes the outer array.
    ''' </summary>
    Private mobjCelldata()() As MWData

    'Saving

    'Obj for Script Search
#End Region

#Region "Event Handlers"
    ''' <summary>
    ''' Keyboard dispatcher for the window. Tests run in order and several exit early, so a key
    ''' taken by one branch never reaches a later one. For example, Ctrl+Delete goes to Shiftwindows
    ''' and never deletes a row.
    ''' </summary>
    Friend Sub frmMultiLegMW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Delete Then
            ' Delete is left to whichever other control has focus, so typing Delete in another
            ' control does not become a scrip deletion. Only the grid itself reaches DeleteScrip
            ' further down. Controls are compared through GetHashCode.
            If Me.ActiveControl.GetHashCode <> ctlMarketWatchControl.GetHashCode Then
                e.Handled = False
                Exit Sub
            End If
        End If
        If e.Control = True Then
            ' Ctrl with any key other than X, V or C switches windows. The three clipboard keys
            ' fall through to the copy, cut and paste handling below.
            If e.KeyCode <> Keys.X And e.KeyCode <> Keys.V And e.KeyCode <> Keys.C Then
                Shiftwindows(e)
                Exit Sub
            End If
        End If
        If e.KeyCode = Keys.Escape Then
            ' No Exit Sub follows Escape, so the later tests still run for it, although none of
            ' them match Escape.
            ShiftBetweenPopupWindows(False)
        End If
        If e.KeyCode = Keys.Tab Then
            ' Tab moves focus forward and stays unhandled so the form can still process it.
            ProcessTabKey(True)
            e.Handled = False
            Exit Sub
        End If

        ' Plain F4 adds equity scrips and Shift+F4 adds VELROREN scrips. Alt+F4 falls through to the
        ' Else branch.
        If e.KeyCode = Keys.F4 And e.Alt = False And e.Shift = False Then
            ' Temporary and fixed windows reject additions before the scrip limit is checked.
            If mblnIsTemporaryMarketWatch = True Or mblnISFixedMW = True Then
                MyMessage.Show("Addition Of Scrip Not Allowed.", gstrMyTitle, "Fixed Market Watch", CustomDialogIcons.cdiExclamation)
                Exit Sub
            End If
            If checkForMaxScrips() = False Then
                ' The add control opens only when checkForMaxScrips returns False. The number of
                ' leg-wise columns is passed as a Short.
                ShowScripAddControl(CType(mobjMarketWatchHelper.MW_Leg_Wise_Columns.Length, Short), mobjMarketWatchHelper.Exchanges, mobjMarketWatchHelper.Markets, mobjMarketWatchHelper.LegNames, mlngMarketWatchId, Me, Constants.General.SELRANEX_EQUITY)
            End If
            e.Handled = True
        ElseIf e.KeyCode = Keys.F4 AndAlso e.Shift = True Then
            If mblnIsTemporaryMarketWatch = True Or mblnISFixedMW = True Then
                MyMessage.Show("Addition Of Scrip Not Allowed.", gstrMyTitle, "Fixed Market Watch", CustomDialogIcons.cdiExclamation)
                Exit Sub
            End If
            If checkForMaxScrips() = False Then
                ShowScripAddControl_VELROREN(CType(mobjMarketWatchHelper.MW_Leg_Wise_Columns.Length, Short), mobjMarketWatchHelper.Exchanges, mobjMarketWatchHelper.Markets, mobjMarketWatchHelper.LegNames, mlngMarketWatchId, Me, Constants.General.SELRANEX_VELROREN)
            End If
            e.Handled = True
        Else
            If e.Control = True Then
                ' Ctrl+C and Ctrl+X store the current row keys, the source row and this form as
                ' the sender. Paste does not clear these fields, so one copy can be pasted again.
                If e.KeyCode = Keys.C Or e.KeyCode = Keys.X Then
                    mstrRowKey = ctlMarketWatchControl.GetCurrentKeys
                    If mstrRowKey IsNot Nothing Then
                        If (e.KeyCode = Keys.C) Then
                            mblnIsCopy = True
                            mintOldRow = ctlMarketWatchControl.CurRow
                        ElseIf (e.KeyCode = Keys.X) Then
                            mblnIsCopy = False
                            ' Copy and cut record the source row. Paste moves the row from this
                            ' index to the current row.
                            mintOldRow = ctlMarketWatchControl.CurRow
                        End If
                        mobjSenderMW = Me 'sender
                    Else
                        ' With no current keys, all stored clipboard state is cleared, so a later
                        ' paste does nothing.
                        mstrRowKey = Nothing
                        mblnIsCopy = False
                        mobjSenderMW = Nothing
                    End If
                    Exit Sub
                End If
            End If


            If e.Control = True Then
                If e.KeyCode = Keys.V Then
                    If mstrRowKey IsNot Nothing Then
                        ' Paste acts only when the stored sender is this same window, compared by
                        ' handle hash, so a row copied or cut in another market watch is ignored
                        ' here. Copy and cut both end in the same MoveRow call, so neither one
                        ' duplicates a row.
                        If mobjSenderMW IsNot Nothing AndAlso mblnIsCopy = False Then
                            If mobjSenderMW.Handle.GetHashCode.Equals(Me.Handle.GetHashCode) Then
                                ctlMarketWatchControl.MoveRow(mintOldRow, ctlMarketWatchControl.CurRow)
                            End If
                        ElseIf mobjSenderMW IsNot Nothing AndAlso mblnIsCopy = True Then
                            If mobjSenderMW.Handle.GetHashCode.Equals(Me.Handle.GetHashCode) Then
                                ctlMarketWatchControl.MoveRow(mintOldRow, ctlMarketWatchControl.CurRow)
                            End If
                        End If
                    End If
                End If
            End If
            ' This is reached only when the grid has focus, because Delete from any other control
            ' exited at the top.
            If e.KeyCode = Keys.Delete Then
                DeleteScrip()
                e.Handled = True
                Exit Sub
            End If
        End If

    End Sub
#End Region


#Region "Public Function"
    ''' <summary>
    ''' Opens the scrip search for the default exchange and the equity market. Temporary windows get
    ''' a warning, and windows with more than one leg do nothing. A MAX_MARKET_WATCH_TOKENS_PER_MW
    ''' of 0 means no row cap. With a cap of 50 and MaxRow at 50, the limit message is shown and no
    ''' search opens.
    ''' </summary>
    Public Sub OpenSecuritySearch()
        If mblnIsTemporaryMarketWatch = True Then
            MyMessage.Show("You can not Manually Add Scrips to this MarketWatch.", gstrMyTitle, Me.MyText, CustomDialogIcons.cdiExclamation)
            Exit Sub
        End If
        Dim lintExchangeId As Integer
        If mobjMarketWatchHelper.MaxLegs = 1 Then
            If MAX_MARKET_WATCH_TOKENS_PER_MW <> 0 Then
                If ctlMarketWatchControl.MaxRow >= MAX_MARKET_WATCH_TOKENS_PER_MW Then
                    MyMessage.Show("Maximum Limit of Scrips Cant Be Greater Than  " & MAX_MARKET_WATCH_TOKENS_PER_MW, gstrMyTitle, Me.Text, CustomDialogIcons.cdiExclamation)
                    Exit Sub
                End If
            End If
            lintExchangeId = CInt(gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))
            ScriptSearch(lintExchangeId, CInt(Constants.General.SELRANEX_EQUITY_VALUE))
        End If

    End Sub

    ''' <summary>
    ''' Uses the same guards as OpenSecuritySearch, then shows market statistics for the given ids.
    ''' The string ids are converted inside the Try, so a non-numeric id is reported in a message
    ''' box instead of escaping. The cursor is reset to default on both paths.
    ''' </summary>
    Public Sub OpenMarketStatistics(ByVal pstrExchangeId As String, ByVal pstrMarketId As String)
        If mblnIsTemporaryMarketWatch = True Then
            MyMessage.Show("You can not Manually Add Scrips to this MarketWatch.", gstrMyTitle, Me.Text, CustomDialogIcons.cdiExclamation)
            Exit Sub
        End If

        If mobjMarketWatchHelper.MaxLegs = 1 Then
            If MAX_MARKET_WATCH_TOKENS_PER_MW <> 0 Then
                If ctlMarketWatchControl.MaxRow >= MAX_MARKET_WATCH_TOKENS_PER_MW Then
                    MyMessage.Show("Maximum Limit of Scrips Cant Be Greater Than  " & MAX_MARKET_WATCH_TOKENS_PER_MW, gstrMyTitle, Me.Text, CustomDialogIcons.cdiExclamation)
                    Exit Sub
                End If
            End If
            Dim lintExchangeId As Integer
            Dim lintMarketId As Integer
            Try
                lintExchangeId = CInt(pstrExchangeId)
                lintMarketId = CInt(pstrMarketId)
                ShowMarketStatistics(lintExchangeId, lintMarketId, mobjMarketStatistics, Me, Me.ParentForm, "ReceiveSelectedScript", "", "", "", "", False, True)
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.cdiError)
            End Try
            Me.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Uses the same guards again. Here the ids are converted before ScriptSearch's Try, so a
    ''' non-numeric id throws to the caller.
    ''' </summary>
    Public Sub OpenContractSearch(ByVal pstrExchangeId As String, ByVal pstrMarketId As String)
        If mblnIsTemporaryMarketWatch = True Then
            MyMessage.Show("You can not Manually Add Scrips to this MarketWatch.", gstrMyTitle, Me.Text, CustomDialogIcons.cdiExclamation)
            Exit Sub
        End If
        If mobjMarketWatchHelper.MaxLegs = 1 Then
            If MAX_MARKET_WATCH_TOKENS_PER_MW <> 0 Then
                If ctlMarketWatchControl.MaxRow >= MAX_MARKET_WATCH_TOKENS_PER_MW Then
                    MyMessage.Show("Maximum Limit of Scrips Cant Be Greater Than  " & MAX_MARKET_WATCH_TOKENS_PER_MW, gstrMyTitle, Me.Text, CustomDialogIcons.cdiExclamation)
                    Exit Sub
                End If
            End If
            ScriptSearch(CInt(pstrExchangeId), CInt(pstrMarketId))
        End If
    End Sub
    ''' <summary>
    ''' Shows the scrip search form, passing mobjSearchedScriptSearchForm and this window, with
    ''' "ReceiveSelectedScript" as the callback name. Any exception is shown to the user, and the
    ''' cursor is reset on both paths.
    ''' </summary>
    Public Sub ScriptSearch(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        Try
            ShowScripSearchForm(pintExchangeId, pintMarketId, mobjSearchedScriptSearchForm, Me, Me.ParentForm, "ReceiveSelectedScript", "", "", "", "", "", False, True)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.cdiError)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Returns True when the key is in the helper's data hash. Any exception is logged and gives
    ''' False, including the NullReferenceException raised when no helper has been built yet.
    ''' </summary>
    Public Function CheckToken(ByVal pstrTEM_Key As String) As Boolean

        Try
            Return mobjMarketWatchHelper.MW_Datahash.Contains(pstrTEM_Key)
        Catch ex As Exception
            Logger.WriteLog("Error in Check Token. " & ex.Message)
        End Try
        Return False
    End Function

#End Region

#Region "MessageArrived"

    ''' <summary>
    ''' Entry point for a broadcast message. The helper applies the message to its data, with -1
    ''' passed as given, and returns the affected entries, which then go through the formula
    ''' columns. That same list is returned. The result is Nothing when there is no helper, when the
    ''' helper returns Nothing, or when the helper call throws. Formula errors are handled inside
    ''' EvaluateFormulasFromBroadcast, so the list is still returned in that case.
    ''' </summary>
    Public Function MessageArrived(ByVal pstrMessage As String) As System.Collections.ArrayList
        Dim mobjMWRefList As System.Collections.ArrayList = Nothing
        Try
            If mobjMarketWatchHelper IsNot Nothing Then
                ' The list is assigned before formulas run, so a later exception still returns it.
                mobjMWRefList = mobjMarketWatchHelper.FillDatahash_BC_And_Attribute(-1, pstrMessage)
                If mobjMWRefList IsNot Nothing Then
                    If (mobjMarketWatchHelper.MW_Formula_Columns.Count > 0) Then
                        EvaluateFormulasFromBroadcast(mobjMWRefList)
                    End If
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error frmMultilegMW MessageArrived" & ex.StackTrace)
            Logger.WriteLog("Error frmMultilegMW MessageArrived" & ex.Message)
        End Try
        'return list of tems 
        Return mobjMWRefList
    End Function

    ''' <summary>
    ''' Rows in the list are processed concurrently by Parallel.For, while each row's formula
    ''' columns run one after another in column order. This means the grid's EvaluateFormula is
    ''' called from several threads at once. A failure in any iteration comes out of Parallel.For as
    ''' one AggregateException, which is logged, and other rows may then be left unevaluated.
    ''' </summary>
    Private Sub EvaluateFormulasFromBroadcast(ByVal pobjMWRefList As System.Collections.ArrayList)
        Try
            Parallel.For(0, pobjMWRefList.Count, _
                       Sub(i)
                           For j As Integer = 0 To mobjMarketWatchHelper.MW_Formula_Columns.Count - 1
                               Me.ctlMarketWatchControl.EvaluateFormula(pobjMWRefList(i), mobjMarketWatchHelper.MW_Formula_Columns(j))
                           Next
                       End Sub)
        Catch ex As Exception
            Logger.WriteLog("Error in EvaluateFormulasFromBroadcast " & ex.StackTrace)
            Logger.WriteLog("Error in EvaluateFormulasFromBroadcast " & ex.Message)
        End Try
    End Sub

#End Region

#Region "Implementation"
    Public Sub CloseMW()
        ' Closing through here raises the Closed handler below, which does the cleanup.
        Me.Close()
    End Sub
#End Region

#Region "Event Handlers"
    ''' <summary>
    ''' The order matters. The close broadcast goes out first, then the optional save prompt runs.
    ''' After that the window is dropped from the global list and the active slot, and a temporary
    ''' window is deleted through the controller. Last, any Excel process tied to the grid's
    ''' worksheet is killed.
    ''' </summary>
    Private Sub frmMultiLegMW_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Dim strMsg As String
        SendCloseBroadcastMsg(-1)
        If mblnISFixedMW = False Then
            If ctlMarketWatchControl.MaxRow > 0 Then
                ' The prompt appears only for non-fixed windows that still have rows and have a
                ' reordered column, an added or moved row, or a sort. Temporary windows build the
                ' message but skip the prompt.
                If mblnHasColumnReOrdered = True OrElse mblnHasRowsAddedMoved = True OrElse mblnHasColumSorted = True Then
                    strMsg = ""
                    ' The wording follows the flags, and a sort on its own uses the
                    ' column-settings wording.
                    If mblnHasColumnReOrdered = True And mblnHasRowsAddedMoved = True Then
                        strMsg = "Do  you want to save the column and symbol Settings for MarketWatch - " & mstrMarketWatchName
                    ElseIf mblnHasColumnReOrdered = True Then
                        strMsg = "Do  you want to save the column settings for MarketWatch - " & mstrMarketWatchName
                    ElseIf mblnHasRowsAddedMoved = True Then
                        strMsg = "Do  you want to save the symbol settings for MarketWatch - " & mstrMarketWatchName
                    ElseIf mblnHasColumSorted = True Then
                        strMsg = "Do  you want to save the column settings for MarketWatch - " & mstrMarketWatchName
                    End If

                    If mblnIsTemporaryMarketWatch = False Then
                        If mblnISFixedMW = False Then
                            If MyMessage.Show(strMsg, gstrMyTitle, Me.Text, CustomDialogButtons.cdYesNo, CustomDialogIcons.cdiQuestion) = CustomDialogResults.Yes Then
                                ' On Yes, column reordering saves screen settings and row changes
                                ' save symbol settings. When both apply, both saves run, screen
                                ' first. A sort without column reordering is saved through
                                ' SaveSymbolSettings. A sort together with column reordering but
                                ' no row change saves screen settings only.
                                If mblnHasColumnReOrdered = True AndAlso mblnHasRowsAddedMoved = True Then
                                    SaveScreenSettings(False, True)
                                    SaveSymbolSettings(False)
                                ElseIf mblnHasColumnReOrdered = True Then
                                    SaveScreenSettings(False, True)
                                ElseIf mblnHasRowsAddedMoved = True OrElse mblnHasColumSorted = True Then
                                    SaveSymbolSettings(False)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        Dim i As Integer
        ' Removes the first loaded entry with this window's id and decrements the open count. Exit
        ' For right after RemoveAt keeps the index loop from reading past the shortened list. An
        ' entry with this id that is not marked Loaded stays in place.
        For i = 0 To gfrmMarketWatch.Count - 1
            If gfrmMarketWatch.Item(i) IsNot Nothing Then
                If gfrmMarketWatch.Item(i).MarketWatchId = mlngMarketWatchId Then
                    If gfrmMarketWatch.Item(i).Loaded = True Then
                        gfrmMarketWatch.Item(i) = Nothing
                        gfrmMarketWatch.RemoveAt(i)
                        gintNoOfMWOpen -= 1
                        Exit For
                    End If
                End If
            End If
        Next

        If gfrmActiveMarketWatch IsNot Nothing Then
            ' Clears the global active window only when it points at this window, compared by
            ' handle hash.
            If Me.Handle.GetHashCode.Equals(gfrmActiveMarketWatch.Handle.GetHashCode) Then
                gfrmActiveMarketWatch = Nothing
            End If
        End If
        If mblnIsTemporaryMarketWatch = True Then
            mobjMarketWatchController.DeleteMarketWatch(CInt(mlngMarketWatchId))
        End If
        If gblnUseConsizedMWMsg = True Then
            ' When gblnUseConsizedMWMsg is set, SendSetColumnsMsg runs after this window has left
            ' the global list.
            SendSetColumnsMsg()
        End If
        Try
            ' Finds the process whose main window handle matches the Excel application handle of
            ' the grid's worksheet and kills it. Any error here is swallowed so that it does not
            ' interrupt the close.
            If ctlMarketWatchControl.getExcelWorkSheet IsNot Nothing Then
                Dim objMySystemRunningProcesses As System.Diagnostics.Process() = System.Diagnostics.Process.GetProcesses
                'kill the process
                For Each singleProces As Process In objMySystemRunningProcesses
                    If singleProces.MainWindowHandle.ToString = (ctlMarketWatchControl.getExcelWorkSheet().Application.Hwnd).ToString Then
                        Dim lobjExcelProcess As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessById(singleProces.Id)
                        lobjExcelProcess.Kill()
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub
    Public Sub RefreshMe()
        ' Reloads the whole window from its stored id through LoadMW.
        LoadMW(CInt(mlngMarketWatchId))
    End Sub

#End Region

#Region "FillListViewColumns"

    Public Sub SetMessage(ByVal pstrMarketWatchData As String)

        Try
            ' Builds a new helper from the raw market watch data, bound to the grid, and hands it
            ' the global data source gobjGetDataForStocks.
            mobjMarketWatchHelper = New MultiLegMW.MarketWatchHelper(pstrMarketWatchData, ctlMarketWatchControl, True)
            mobjMarketWatchHelper.GetDataFromServer = gobjGetDataForStocks
            If mobjMarketWatchHelper Is Nothing Then
                MyMessage.Show(mobjMarketWatchHelper.ToString, gstrMyTitle, Me.Text, CustomDialogIcons.cdiExclamation)
                Me.Close()
            End If
        Catch ex As Exception
            ' Failures are rethrown with an empty message and the original exception as
            ' InnerException, so callers must read the inner exception for the cause.
            Throw New Exception("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Applies colors and font from the first line of gstruserMWColorFile. A missing file or a
    ''' blank first line leaves the current colors in place. A line that clsReadColors cannot parse
    ''' shows an error box, while failures opening or reading the file are ignored. The reader is
    ''' closed in Finally in every case.
    ''' </summary>
    Public Sub LoadUserSelectedColors()
        If (System.IO.File.Exists(gstruserMWColorFile) = False) Then
            Exit Sub
        End If
        Dim objReader As System.IO.StreamReader = Nothing
        Dim objUserColors As clsReadColors
        Dim strUserColorDefaults As String
        Try
            objReader = New System.IO.StreamReader(gstruserMWColorFile)
            strUserColorDefaults = objReader.ReadLine
            If Not (strUserColorDefaults Is Nothing) Then
                If Not (strUserColorDefaults.Trim = "") Then
                    Try
                        objUserColors = New clsReadColors(strUserColorDefaults)
                        ctlMarketWatchControl.RowSelectBGColor = objUserColors.RowSelectBGColor
                        ctlMarketWatchControl.CellSelectBGColor = objUserColors.CellSelectColor
                        ctlMarketWatchControl.GridBGColor = objUserColors.GridBGColor
                        ctlMarketWatchControl.GridFGColor = objUserColors.GridFGColor
                        ' The control's own BackColor takes the grid background too, so both share
                        ' one background.
                        ctlMarketWatchControl.BackColor = objUserColors.GridBGColor

                        ctlMarketWatchControl.CellUpFillBGColor = objUserColors.CellUpFillBGColor
                        ctlMarketWatchControl.CellUpBorderBGColor = objUserColors.CellUpBorderBGColor
                        ctlMarketWatchControl.CellUpFillFGColor = objUserColors.CellUpFillFGColor
                        ctlMarketWatchControl.CellUpBorderFGColor = objUserColors.CellUpBorderFGColor
                        ctlMarketWatchControl.CellUpFontColor = objUserColors.CellUpFontColor

                        ctlMarketWatchControl.CellDownFillFGColor = objUserColors.CellDownFillFGColor
                        ctlMarketWatchControl.CellDownBorderFGColor = objUserColors.CellDownBorderFGColor
                        ctlMarketWatchControl.CellDownFillBGColor = objUserColors.CellDownFillBGColor
                        ctlMarketWatchControl.CellDownBorderBGColor = objUserColors.CellDownBorderBGColor
                        ctlMarketWatchControl.CellDownFontColor = objUserColors.CellDownFontColor

                        ctlMarketWatchControl.CellNochangeFillBGColor = objUserColors.CellNochangeFillBGColor
                        ctlMarketWatchControl.CellNochangeBorderBGColor = objUserColors.CellNochangeBorderBGColor
                        ctlMarketWatchControl.CellNochangeFillFGColor = objUserColors.CellNochangeFillFGColor
                        ctlMarketWatchControl.CellNochangeBorderFGColor = objUserColors.CellNochangeBorderFGColor
                        ctlMarketWatchControl.CellNoChangeFontColor = objUserColors.CellNoChangeFontColor

                        ctlMarketWatchControl.GridFont = objUserColors.GridFont
                        ctlMarketWatchControl.GridLinesColor = objUserColors.GridLinesColor
                        ' HighlightedDecimal comes from the global setting, not from the color
                        ' file.
                        ctlMarketWatchControl.HighlightedDecimal = gintHighlightedDecInMBPMW
                        ctlMarketWatchControl.ScripAlertBGColor = objUserColors.ScripAlertBGColor
                    Catch ex As Exception
                        MyMessage.Show("Error Reading Color Defaults : " & ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.cdiError)
                    End Try
                End If
            End If
        Catch ex As Exception
        Finally
            If Not (objReader Is Nothing) Then
                objReader.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Builds column metadata from the header records: record 2 gives names, 3 types, 4 widths and
    ''' 5 display positions, with one field per column. With fewer than 6 records, the width is read
    ''' from record 3. Position is first set to the loop index and then replaced by record 5. When a
    ''' count is 0, ReDim to -1 yields an empty array.
    ''' </summary>
    Public Sub FillListViewColumns()
        ReDim mobjCelldata(mintNumberOfRecords - 1)
        ReDim mobjMWColumns(mintNumberOfColumns - 1)
        ReDim mobjMWRows(mintNumberOfRecords - 1)
        Dim intCtr As Integer
        For intCtr = 0 To mintNumberOfColumns - 1
            mobjMWColumns(intCtr) = New MWColumn
            mobjMWColumns(intCtr).Name = mobjRecordHelper.getField(2, intCtr)
            mobjMWColumns(intCtr).Position = intCtr
            mobjMWColumns(intCtr).SetType(mobjRecordHelper.getField(3, intCtr))


            If mobjRecordHelper.numberOfRecords >= 6 Then
                mobjMWColumns(intCtr).Width = CInt(mobjRecordHelper.getField(4, intCtr))
            Else
                mobjMWColumns(intCtr).Width = CInt(mobjRecordHelper.getField(3, intCtr))
            End If
            mobjMWColumns(intCtr).Position = CInt(mobjRecordHelper.getField(5, intCtr))

            ' StartingPosition is the running sum of earlier widths. Widths 80, 60 and 100 give
            ' starting positions 0, 80 and 140.
            If intCtr = 0 Then
                mobjMWColumns(intCtr).StartingPosition = 0
            Else
                mobjMWColumns(intCtr).StartingPosition = mobjMWColumns(intCtr - 1).StartingPosition + mobjMWColumns(intCtr - 1).Width
            End If

        Next
    End Sub

    ''' <summary>
    ''' Turns each data record from index 6 onward into a row, so record i becomes row i - 6. For
    ''' each record it builds the row key, appends the token to mstrSecurities and creates typed
    ''' cells. It relies on FillListViewColumns having sized mobjMWColumns, mobjMWRows and
    ''' mobjCelldata.
    ''' </summary>
    Public Sub ShowListViewColumns()
        Dim arrVal() As String
        Dim strKey As String
        Dim strSegmentId As String
        Dim SEGID As String
        Dim Market_Token As String = ""
        For i As Integer = 6 To mobjRecordHelper.numberOfRecords - 1
            strKey = ""
            ' The segment defaults to 1. An INST TYPE whose segment id is 4, 5 or 6 maps to 3, and
            ' one whose id is 2 or 3 maps to 2. The comparisons convert the string SEGID to a
            ' number.
            strSegmentId = "1"
            For j As Integer = 0 To mintNumberOfColumns - 1
                If UCase(mobjMWColumns(j).Name) = "INST TYPE" Then
                    If mobjRecordHelper.getField(i, j).Trim.Length > 0 Then
                        SEGID = Utilities.UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(mobjRecordHelper.getField(i, j).ToString, "N")
                        If SEGID = 4 Or SEGID = 5 Or SEGID = 6 Then
                            strSegmentId = 3
                        ElseIf SEGID = 2 Or SEGID = 3 Then
                            strSegmentId = 2
                        End If
                    End If
                End If
                If mlngMarketWatchType = 2 Then
                    If UCase(mobjMWColumns(j).Name) = "TOKEN" Then
                        strKey = mobjRecordHelper.getField(i, j)
                        Market_Token = mobjRecordHelper.getField(i, j)
                    End If
                Else
                    ' The token is prepended and the exchange appended, each with one pipe, so the
                    ' result is "token||exchange" whichever column comes first. For example, token
                    ' 22 then exchange 1 gives "22|" and then "22||1".
                    If UCase(mobjMWColumns(j).Name) = "TOKEN" Then
                        strKey = mobjRecordHelper.getField(i, j) & "|" & strKey
                        Market_Token = mobjRecordHelper.getField(i, j)
                    ElseIf UCase(mobjMWColumns(j).Name) = "EXCHANGE" Then
                        strKey = strKey & "|" & mobjRecordHelper.getField(i, j)
                        ' The exchange cell is rewritten to its display string only after the
                        ' numeric id has gone into the key.
                        mobjRecordHelper.setField(i, j, gobjUtilityEMS.GetExchangeString(mobjRecordHelper.getField(i, j)))
                    End If
                End If
            Next
            ' The final key is "||segment||" plus the token part, for example "||2||22||1". Split
            ' on "|", this gives seven fields, with the segment at index 2, the token at 4 and the
            ' exchange at 6, which are the positions the helpers below read.
            strKey = "" & "||" & strSegmentId & "||" & strKey
            ' Type 2 rows register the token twice in mstrSecurities, under exchange ids 1 and 2,
            ' as in "22^1^2~22^2^2~". Other rows register once with the exchange taken from the
            ' key, as in "22^1^2~".
            If mlngMarketWatchType = 2 Then
                mstrSecurities = mstrSecurities & Market_Token & "^" & "1" & "^" & strSegmentId & "~" & Market_Token & "^" & "2" & "^" & strSegmentId & "~"
            Else
                arrVal = strKey.Split(CChar("|"))
                Dim strExchangeId As String
                strExchangeId = arrVal(6)
                mstrSecurities = mstrSecurities & Market_Token & "^" & strExchangeId & "^" & strSegmentId & "~"
            End If
            'This is done to take care of SCRIP.VBG
            mobjMWRows(i - 6) = New MWRow
            ' Each row's cell array has one slot per column. Slot 0 gets the key, which replaces
            ' the record's first field. Slots from 1 onward get the record's fields typed as the
            ' column declares, and any other type is stored as a string.
            ReDim mobjCelldata(i - 6)(mobjMWColumns.Length - 1)
            mobjCelldata(i - 6)(0) = New MWData(strKey, Constant.GridConstants.DataType.TypeString)
            For j As Integer = 1 To mintNumberOfColumns - 1
                If mobjMWColumns(j).Type = Constant.GridConstants.DataType.TypeDate Then
                    mobjCelldata(i - 6)(j) = New MWData(mobjRecordHelper.getField(i, j), Constant.GridConstants.DataType.TypeDate)
                ElseIf mobjMWColumns(j).Type = Constant.GridConstants.DataType.TypeNumeric Then
                    mobjCelldata(i - 6)(j) = New MWData(mobjRecordHelper.getField(i, j), Constant.GridConstants.DataType.TypeNumeric)
                ElseIf mobjMWColumns(j).Type = Constant.GridConstants.DataType.typeDateTime Then
                    mobjCelldata(i - 6)(j) = New MWData(mobjRecordHelper.getField(i, j), Constant.GridConstants.DataType.typeDateTime)
                Else
                    mobjCelldata(i - 6)(j) = New MWData(mobjRecordHelper.getField(i, j), Constant.GridConstants.DataType.TypeString)
                End If
            Next
        Next

    End Sub

#End Region
    ''' <summary>
    ''' Returns field 2 of a row key, the slot that Exists fills with the market id. For example,
    ''' "||2||22||1" gives "2", and an empty or whitespace key gives "".
    ''' </summary>
    Public Shared Function GetMarket(ByVal pstrKey As String) As String
        Dim arr() As String
        Dim strMarketID As String = ""
        If pstrKey.Trim.Length > 0 Then
            arr = pstrKey.Split(CChar("|"))
            strMarketID = arr(2)
        End If
        Return strMarketID
    End Function
    ''' <summary>
    ''' Returns field 4 of a row key, the token. For example, "||2||22||1" gives "22", and an empty
    ''' or whitespace key gives "".
    ''' </summary>
    Public Shared Function getToken(ByVal pstrKey As String) As String
        Dim arr() As String
        Dim strToken As String = ""
        If pstrKey.Trim.Length > 0 Then
            arr = pstrKey.Split(CChar("|"))
            strToken = arr(4)
        End If
        Return strToken
    End Function
    ''' <summary>
    ''' Reads field 6, the numeric exchange id, and maps it to its display string through
    ''' gobjUtilityEMS, so "||2||22||1" looks up "1". Keys from type 2 windows split into only five
    ''' fields.
    ''' </summary>
    Public Shared Function GetExchangeString(ByVal pstrKey As String) As String
        Dim arr() As String
        Dim strExchangeID As String = ""
        Dim intExchId As Integer
        If pstrKey.Trim.Length > 0 Then
            arr = pstrKey.Split(CChar("|"))
            intExchId = arr(6)
            strExchangeID = gobjUtilityEMS.GetExchangeString(intExchId.ToString)
        End If
        Return strExchangeID
    End Function
    ''' <summary>
    ''' Rebuilds a row key from its parts and reports whether the grid has a row with it. Token 22,
    ''' exchange 1 and market 2 give "||2||22||1", or "||2||22" in a type 2 window. A match requires
    ''' the market argument to equal the segment id stored in the key.
    ''' </summary>
    Public Function Exists(ByVal pintToken As Integer, ByVal pintExchange As Integer, ByVal pintMarket As Integer) As Boolean
        Dim intPos As Integer
        Dim strMyKey As String = ""
        If mlngMarketWatchType = 2 Then
            strMyKey = CStr(pintToken)
        Else
            strMyKey = CStr(pintToken) & "||" & CStr(pintExchange)
        End If
        strMyKey = "||" & CStr(pintMarket) & "||" & strMyKey
        intPos = ctlMarketWatchControl.GetRowPositionOfKey(strMyKey, 1)
        If intPos = -1 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Reads a cell by column name for the row with the given key. It returns Nothing when the row
    ''' is missing or no column matches.
    ''' </summary>
    Public Function GetValueFromColumnName(ByVal pstrColumnName As String, ByVal pstrKey As String) As String
        Dim intRowPosition As Integer = -1
        Dim intColPosition As Integer = -1
        intRowPosition = ctlMarketWatchControl.GetRowPositionOfKey(pstrKey, 1)
        If intRowPosition = -1 Then
            Return Nothing
        End If
        intColPosition = ctlMarketWatchControl.GetColumnIndexFromName(pstrColumnName)
        If intColPosition <> -1 Then
            Return ctlMarketWatchControl.GetCellData(intRowPosition, intColPosition)
        Else
            If mlngMarketWatchType = 2 Then
                ' Type 2 windows name columns per exchange. The "NSE " column is tried before the
                ' "ZALVITRO " column, and the first match wins.
                Dim lstrExchangeColName As String = "NSE " & pstrColumnName
                intColPosition = ctlMarketWatchControl.GetColumnIndexFromName(lstrExchangeColName)
                If (intColPosition <> -1) Then
                    Return ctlMarketWatchControl.GetCellData(intRowPosition, intColPosition)
                End If

                lstrExchangeColName = "ZALVITRO " & pstrColumnName
                intColPosition = ctlMarketWatchControl.GetColumnIndexFromName(lstrExchangeColName)
                If (intColPosition <> -1) Then
                    Return ctlMarketWatchControl.GetCellData(intRowPosition, intColPosition)
                End If
            End If
        End If
        Return Nothing
    End Function

#Region "Public Api for Algo Trading Below This"

    ''' <summary>
    ''' Works like GetValueFromColumnName, but finds the column by its position in the broadcast
    ''' message, with pintExchange passed through as given. A missing row gives Nothing but a
    ''' missing column gives an empty string, so callers can tell the two cases apart.
    ''' </summary>
    Public Function GetValueFromBroadcast(ByVal pintPositionInBroadcast As Integer, ByVal pstrKey As String, Optional ByVal pintExchange As Integer = -1) As String
        Dim intRowPosition As Integer = -1
        Dim intColPosition As Integer = -1
        intRowPosition = ctlMarketWatchControl.GetRowPositionOfKey(pstrKey, 1)
        If intRowPosition = -1 Then
            Return Nothing
        End If
        intColPosition = ctlMarketWatchControl.GetColumnIndexFromBroadcastPosition(pintPositionInBroadcast, pintExchange)
        If intColPosition <> -1 Then
            Return ctlMarketWatchControl.GetCellData(intRowPosition, intColPosition)
        Else
            Return ""
        End If
    End Function

#End Region

End Class
