' Handles the multi-leg market watch form's secondary actions: opening contract-detail windows,
' editing columns, saving the grid's rows as stored tokens, tracking layout changes, relabelling
' the right-click menu and opening the order and trade books. Every contract window shares the one
' global slot gfrmDetailsSecurityContract, so each show method replaces whatever kind another one
' left there. Saves read ctlMarketWatchControl.MW_Rows_Array. SaveSymbolSettings hands a copy of
' it to a background task and reports on the calling context, while the local path and
' RowsShuffled build tokens synchronously through ConstructTokensFromControl. Grid events only set
' the mblnHas flags, and menus and books take their symbol from globals chosen by
' gintCurrentSegment.
Imports Constants.Enums
Imports Constants.frmConstants
Imports Constants.General
Imports GUI
Imports System.Runtime.InteropServices
Imports Utilities
Imports KeyMaps
Imports LDB.LocalMarketWatch
Imports CommonDialog
Imports MultiLegMW
Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm

    Implements IBaseForm


    ''' <summary>
    ''' Reuses the shared contract-details window when it is alive and its Name matches the kind
    ''' this method needs. Otherwise it closes whatever occupies the slot and creates a fresh
    ''' window. The six Show...Contracts methods follow this same sequence and differ only in the
    ''' form type and name they check, so opening one kind always displaces any other kind from the
    ''' slot.
    ''' </summary>
    Public Sub ShowNCDEXContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        If gfrmDetailsSecurityContract IsNot Nothing Then
            ' The Name check is what keeps the DirectCast below valid; casting a window of another
            ' kind would throw InvalidCastException.
            If Not gfrmDetailsSecurityContract.IsDisposed AndAlso gfrmDetailsSecurityContract.Name = "frmContractNCDEX" Then
                DirectCast(gfrmDetailsSecurityContract, Search.frmContractNCDEX).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                ' Also reached for a disposed window; either way the slot is overwritten just
                ' after, so the old reference is dropped.
                gfrmDetailsSecurityContract.Close()
            End If
        End If
        gfrmDetailsSecurityContract = New Search.frmContractNCDEX
        ' The window joins this form's own MDI parent only in MDI-child mode with no multi-window
        ' owner set; in every other case it is parented to the main MDI window.
        If gblnMDIChild AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        ' A failure in Show is swallowed, so the contract list below is still loaded into the new
        ' window.
        Try
            gfrmDetailsSecurityContract.Show()
        Catch ex As Exception

        End Try
        ' On this new-window path contracts are loaded after Show, whereas the reuse path loads
        ' them before Show; all five arguments pass through unchanged.
        DirectCast(gfrmDetailsSecurityContract, Search.frmContractNCDEX).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
    End Sub
    ''' <summary>
    ''' Same flow as the method above with a different form type and Name, so a change to one of
    ''' these methods usually has to be repeated in the other five.
    ''' </summary>
    Public Sub ShowNMCEContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        If gfrmDetailsSecurityContract IsNot Nothing Then
            If Not gfrmDetailsSecurityContract.IsDisposed AndAlso gfrmDetailsSecurityContract.Name = "frmContractNMCE" Then
                DirectCast(gfrmDetailsSecurityContract, Search.frmContractNMCE).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                gfrmDetailsSecurityContract.Close()
            End If
        End If
        gfrmDetailsSecurityContract = New Search.frmContractNMCE
        If gblnMDIChild AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        Try
            gfrmDetailsSecurityContract.Show()
        Catch ex As Exception

        End Try
        DirectCast(gfrmDetailsSecurityContract, Search.frmContractNMCE).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
    End Sub

    Public Sub ShowBSECOMMContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        ' Same reuse-or-replace pattern, keyed on the ZALVITRO commodity form's name.
        If gfrmDetailsSecurityContract IsNot Nothing Then
            If Not gfrmDetailsSecurityContract.IsDisposed AndAlso gfrmDetailsSecurityContract.Name = "frmContractZALVITROComm" Then
                DirectCast(gfrmDetailsSecurityContract, Search.frmContractZALVITROComm).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                gfrmDetailsSecurityContract.Close()
            End If
        End If
        gfrmDetailsSecurityContract = New Search.frmContractZALVITROComm
        If gblnMDIChild AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        Try
            gfrmDetailsSecurityContract.Show()
        Catch ex As Exception

        End Try
        DirectCast(gfrmDetailsSecurityContract, Search.frmContractZALVITROComm).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
    End Sub
    ''' <summary>
    ''' Same reuse-or-replace sequence; only the form type and the Name literal differ.
    ''' </summary>
    Public Sub ShowNSECOMMContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        If gfrmDetailsSecurityContract IsNot Nothing Then
            If Not gfrmDetailsSecurityContract.IsDisposed AndAlso gfrmDetailsSecurityContract.Name = "frmContractNSEComm" Then
                DirectCast(gfrmDetailsSecurityContract, Search.frmContractNSEComm).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                gfrmDetailsSecurityContract.Close()
            End If
        End If
        gfrmDetailsSecurityContract = New Search.frmContractNSEComm
        If gblnMDIChild AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        Try
            gfrmDetailsSecurityContract.Show()
        Catch ex As Exception

        End Try
        DirectCast(gfrmDetailsSecurityContract, Search.frmContractNSEComm).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
    End Sub

    ''' <summary>
    ''' Same reuse-or-replace sequence; only the form type and the Name literal differ.
    ''' </summary>
    Public Sub ShowMCXContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        If gfrmDetailsSecurityContract IsNot Nothing Then
            If Not gfrmDetailsSecurityContract.IsDisposed AndAlso gfrmDetailsSecurityContract.Name = "frmContractMCX" Then
                DirectCast(gfrmDetailsSecurityContract, Search.frmContractMCX).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                gfrmDetailsSecurityContract.Close()
            End If
        End If
        gfrmDetailsSecurityContract = New Search.frmContractMCX
        If gblnMDIChild AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        Try
            gfrmDetailsSecurityContract.Show()
        Catch ex As Exception

        End Try
        DirectCast(gfrmDetailsSecurityContract, Search.frmContractMCX).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
    End Sub
    ''' <summary>
    ''' Same sequence; note its Name literal extends the previous method's, but the comparison is
    ''' exact equality, so the two kinds never match each other.
    ''' </summary>
    Public Sub ShowMCXCurrencyContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        If gfrmDetailsSecurityContract IsNot Nothing Then
            If Not gfrmDetailsSecurityContract.IsDisposed AndAlso gfrmDetailsSecurityContract.Name = "frmContractMCXCurrency" Then
                DirectCast(gfrmDetailsSecurityContract, Search.frmContractMCXCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                gfrmDetailsSecurityContract.Close()
            End If
        End If
        gfrmDetailsSecurityContract = New Search.frmContractMCXCurrency
        If gblnMDIChild AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        Try
            gfrmDetailsSecurityContract.Show()
        Catch ex As Exception

        End Try
        DirectCast(gfrmDetailsSecurityContract, Search.frmContractMCXCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
    End Sub

    ''' <summary>
    ''' Same reuse-or-replace sequence; only the form type and the Name literal differ.
    ''' </summary>
    Public Sub ShowDGCXContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        If gfrmDetailsSecurityContract IsNot Nothing Then
            If Not gfrmDetailsSecurityContract.IsDisposed AndAlso gfrmDetailsSecurityContract.Name = "frmContractDGCX" Then
                DirectCast(gfrmDetailsSecurityContract, Search.frmContractDGCX).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                gfrmDetailsSecurityContract.Close()
            End If
        End If
        gfrmDetailsSecurityContract = New Search.frmContractDGCX
        If gblnMDIChild AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        Try
            gfrmDetailsSecurityContract.Show()
        Catch ex As Exception

        End Try
        DirectCast(gfrmDetailsSecurityContract, Search.frmContractDGCX).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
    End Sub


    ''' <summary>
    ''' Drops a typed tilde, pipe, apostrophe, double quote or comma by marking the key handled, so
    ''' those characters never reach the box; tilde is also the field separator used by
    ''' SaveSymbolSettings' result string.
    ''' </summary>
    Private Sub SymbolAndSeries_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(126) Or e.KeyChar = Chr(124) Or e.KeyChar = Chr(39) Or e.KeyChar = Chr(34) Or e.KeyChar = Chr(44) Then
            e.Handled = True
        End If
    End Sub

    Private Sub mntEditColumns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntEditColumns.Click
        ' The warning is shown only when the helper holds an Excel worksheet and the ATS market
        ' watch flag is set; otherwise the column editor opens directly.
        If (mobjMarketWatchHelper.getExcelWorkSheet() IsNot Nothing) AndAlso gblnIsAtsMarketWatchOpen Then
            If MyMessage.Show("Are you sure you want change column settings??" & vbNewLine & "Because column settings applying Make close Excel MarketWatch(ATS)", gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.vbExclamation) = CustomDialogResults.Yes Then
                ' Only the first process returned under the name EXCEL is terminated, whatever
                ' workbook it holds, and only if at least one exists.
                Dim excelApplications() As Process = System.Diagnostics.Process.GetProcessesByName("EXCEL")
                If excelApplications.Length > 0 Then
                    excelApplications(0).Kill()
                End If
                ' The flag is cleared even when no such process was found, so the next edit skips
                ' the prompt.
                gblnIsAtsMarketWatchOpen = False
                ' Answering No leaves the flag and the columns unchanged.
                EditMWColumns(Nothing, Nothing)
            End If
        Else
            EditMWColumns(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Opens the column editor modally for this market watch's id; while it is open, its
    ''' MarketWatchUpdated event reloads this form through LoadMultiLegMW. Any exception is shown to
    ''' the user rather than propagated.
    ''' </summary>
    Private Sub EditMWColumns(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' load form
        Try
            Dim frmMWColumns As New frmMaintainArbritrageMarketWatch
            frmMWColumns.MarketWatchId = mlngMarketWatchId
            If mblnIsTemporaryMarketWatch Then
                frmMWColumns.IsTemporaryMarketWatch = True
            End If
            ' The handler is attached to a local dialog that is disposed below, so the
            ' subscription lasts only as long as that dialog.
            AddHandler frmMWColumns.MarketWatchUpdated, AddressOf LoadMultiLegMW
            frmMWColumns.ShowDialog()
            ' ShowDialog returns once the dialog is hidden or closed; Close is added only when the
            ' dialog reports it did not load, and Dispose follows whenever no exception occurred.
            If Not frmMWColumns.mLoaded Then
                frmMWColumns.Close()
            End If
            frmMWColumns.Dispose()
        Catch exp As Exception
            MyMessage.Show(exp.Message, gstrMyTitle, Me.Text, CustomDialogIcons.vbExclamation)
        End Try

    End Sub

    Private Sub mntEditMWColorSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntEditMWColorSettings.Click
        gfrmMDIMain.OpenUserSettings(Nothing, True)
    End Sub
    Private Sub mntSaveSymbolSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSaveSymbolSettings.Click
        ' Returns as soon as the background save is started; its outcome arrives later through the
        ' continuation.
        SaveSymbolSettings()
        ' The flag is cleared when the save is queued; a failed save sets it again.
        mblnHasRowsAddedMoved = False
    End Sub

    ''' <summary>
    ''' Snapshots the grid rows, then on a background task deletes this market watch's stored tokens
    ''' and saves the snapshot, returning one string of three tilde-separated fields. The
    ''' continuation runs on the synchronization context captured at the call (the UI thread when
    ''' called from the form), parses that string and reports success or failure.
    ''' </summary>
    Private Sub SaveSymbolSettings(Optional ByVal pblnShowMessage As Boolean = True)
        Dim arrRows As MWRow() = Me.ctlMarketWatchControl.MW_Rows_Array
        If arrRows IsNot Nothing Then
            ' Cloning gives the task its own array so later grid edits cannot resize or reorder
            ' what is saved; Array.Clone is shallow, so the MWRow objects themselves are still
            ' shared.
            arrRows = CType(arrRows.Clone(), MWRow())
        End If
        Task.Factory().StartNew(Function() As String
                                    Dim objModifyMWController As New LDB.LocalMarketWatch.MarketWatchController
                                    Dim lngcount As Int64 = 0
                                    ' Stored tokens are deleted before the new ones are saved; the
                                    ' returned count is not used.
                                    lngcount = objModifyMWController.DeleteMarketWatchTokens(Me.MarketWatchId)
                                    ' Example: if the save returns 4 for 2 rows with messages on,
                                    ' the result is "4~2~True". With arrRows Nothing,
                                    ' arrRows.Length throws and the task ends faulted.
                                    Return MarketWatchController.SaveArbitrageTokens(Me.MarketWatchId, arrRows) & "~" & arrRows.Length & "~" & pblnShowMessage
                                End Function).ContinueWith(Sub(pTask)
                                                               Dim iint As Integer
                                                               ' A fault in the delete, the save or the string
                                                               ' build marks the rows as unsaved again and shows
                                                               ' the innermost exception's message.
                                                               If pTask.IsFaulted Then
                                                                   mblnHasRowsAddedMoved = True
                                                                   CommonDialog.MyMessage.Show(pTask.Exception.GetBaseException().Message, gstrMyTitle, "Symbol Settings", CustomDialogIcons.vbExclamation)
                                                                   Exit Sub
                                                               End If
                                                               ' Field 0 is read as the saved count and field 2 as
                                                               ' the message flag; field 1, the row count, is not
                                                               ' read here.
                                                               iint = Convert.ToInt32(pTask.Result.ToString().Split("~")(0))
                                                               ' A count of 0 or less ends silently: no message,
                                                               ' and the dirty flag stays cleared.
                                                               If iint > 0 Then
                                                                   If CBool(pTask.Result.ToString().Split("~")(2)) Then
                                                                       CommonDialog.MyMessage.Show("Symbol Settings Successfully Saved.", gstrMyTitle, "Symbol Settings", CustomDialogIcons.vbInformation)
                                                                   End If
                                                               End If
                                                           End Sub, TaskScheduler.FromCurrentSynchronizationContext())
    End Sub

    ''' <summary>
    ''' Synchronous alternative that rebuilds the controller's token list from the grid and saves it
    ''' through the controller; when the grid yields no tokens nothing is saved or shown.
    ''' </summary>
    Private Sub SaveSymbolSettingsLocal(Optional ByVal pblnShowMessage As Boolean = True)
        Dim arrMWRow() = ctlMarketWatchControl.MW_Rows_Array
        Dim arrMarketWatchTokens As New LDB.LocalMarketWatch.MarketWatchTokensCollection
        ' Clear acts on the old collection, which is then replaced by a new one from
        ' ConstructTokensFromControl.
        mobjMarketWatchController.MarketWatchTokens.Clear()
        mobjMarketWatchController.MarketWatchTokens = ConstructTokensFromControl()

        If mobjMarketWatchController.MarketWatchTokens.Count > 0 Then
            ' The success message appears only when the save returns True and the caller asked for
            ' it.
            If mobjMarketWatchController.SaveMarketWatchTokens() Then
                If pblnShowMessage Then
                    CommonDialog.MyMessage.Show("Symbol Settings Successfully Saved.", gstrMyTitle, "Symbol Settings", CustomDialogIcons.vbInformation)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Flattens the grid into one token per leg per row, row by row, taking exchange, segment and
    ''' token from each leg's key through helpers. Example: 3 rows of 2 legs give 6 tokens with
    ''' (RowNumber, LegId) pairs (0,0), (0,1), (1,0) through (2,1). A Nothing or empty grid gives an
    ''' empty collection.
    ''' </summary>
    Public Function ConstructTokensFromControl() As LDB.LocalMarketWatch.MarketWatchTokensCollection
        Dim intLegs As Integer
        Dim objMarketWatchTokens As New LDB.LocalMarketWatch.MarketWatchTokensCollection

        If Not ctlMarketWatchControl.MW_Rows_Array Is Nothing AndAlso ctlMarketWatchControl.MW_Rows_Array.Length > 0 Then

            ' The leg count comes from the first row only, so every row must have at least that
            ' many IDs, keys and row states, or the indexing below throws.
            intLegs = ctlMarketWatchControl.MW_Rows_Array(0).Tokens.Length

            For i As Integer = 0 To ctlMarketWatchControl.MW_Rows_Array.Length - 1
                For j As Integer = 0 To intLegs - 1
                    Dim objMarketWatchToken As New LDB.LocalMarketWatch.MarketWatchToken
                    objMarketWatchToken.Id = ctlMarketWatchControl.MW_Rows_Array(i).IDs(j)
                    objMarketWatchToken.MarketWatchId = mlngMarketWatchId
                    ' RowNumber is the grid position at the time of the call, so a save after a
                    ' shuffle records the new order.
                    objMarketWatchToken.RowNumber = i
                    objMarketWatchToken.LegId = j
                    objMarketWatchToken.ExchangeId = GetExchangeIdFromSelectedLegKey(ctlMarketWatchControl.MW_Rows_Array(i).KeysTEM(j))
                    objMarketWatchToken.SegmentId = GetMarketIdFromSelectedLegKey(ctlMarketWatchControl.MW_Rows_Array(i).KeysTEM(j))
                    objMarketWatchToken.Token = GetTokenFromSelectedLegKey(ctlMarketWatchControl.MW_Rows_Array(i).KeysTEM(j))
                    objMarketWatchToken.RowState = ctlMarketWatchControl.MW_Rows_Array(i).RowStates(j)
                    objMarketWatchTokens.Add(objMarketWatchToken)
                Next
            Next
        End If
        Return objMarketWatchTokens
    End Function

    ''' <summary>
    ''' Returns the grid's row count, or 0 when there are no rows or reading them throws.
    ''' </summary>
    Private Function GetScriptCount() As Integer
        Dim arrMWRow As MWRow() = Nothing
        Dim intCount As Integer = 0
        Try
            arrMWRow = ctlMarketWatchControl.MW_Rows_Array
            If (arrMWRow IsNot Nothing) Then
                intCount = arrMWRow.Length
            End If
            Return intCount
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Searches on the exchange named by gstrCMExchange when the current segment equals
    ''' SELRANEX_EQUITY_VALUE, otherwise on gstrFNOExchange, passing the current segment either way.
    ''' </summary>
    Private Sub mntGetContractList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntAddScrips.Click
        If gintCurrentSegment = SELRANEX_EQUITY_VALUE Then
            ScriptSearch(gobjUtilityEMS.GetExchangeId(gstrCMExchange), gintCurrentSegment)
        Else
            ScriptSearch(gobjUtilityEMS.GetExchangeId(gstrFNOExchange), gintCurrentSegment)
        End If
    End Sub

    ''' <summary>
    ''' Loads the currency-segment contract list for the EX_USE exchange, adds all of it to the grid
    ''' and then reapplies color settings.
    ''' </summary>
    Private Sub mntAddReutersFeed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntAddReutersFeed.Click
        Try
            ' Any failure while fetching or adding contracts is reported to the user.
            Dim objScripCol As ScriptCollection = gobjBusinessLogic.ScriptDetails.GetContracts(gobjUtilityEMS.GetExchangeId(EX_USE), SELRANEX_CURRENCY_VALUE, "31 Dec 1969", 10000000)

            ' A Nothing or empty result is ignored without any message.
            If Not objScripCol Is Nothing Then
                If objScripCol.Count > 0 Then
                    AddSearchedScrips(Nothing, objScripCol, False)
                    RefreshColorSettings()
                    objScripCol.Clear()
                    objScripCol = Nothing
                End If
            End If

        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.vbExclamation)
        End Try
    End Sub


    Private Sub mntBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntBuy.Click
        gfrmMDIMain.CMBuyOrder(Nothing)
    End Sub
    Private Sub mntSell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSell.Click
        gfrmMDIMain.CMSellOrder(Nothing)
    End Sub
    ''' <summary>
    ''' Any row drag marks the layout as changed, even a drop at the same position, unlike the
    ''' column handler below, which compares positions.
    ''' </summary>
    Private Sub ctlMarketWatchControl_GridRowShifted(ByVal RowKey() As String, ByVal OldPosition As Integer, ByVal NewPosition As Integer) Handles ctlMarketWatchControl.GridRowShifted
        mblnHasRowsAddedMoved = True
    End Sub
    Private Sub ctlmarketwatchcontrol_GridColumnDblClick(ByVal pintColumnPosition As Integer) Handles ctlMarketWatchControl.GridColumnDblClick
        ' A header double-click is recorded as a sort.
        mblnHasColumSorted = True
    End Sub
    Private Sub ctlMarketWatchControl_GridColumnShifted(ByVal ColName As String, ByVal OldPosition As Short, ByVal NewPosition As Short) Handles ctlMarketWatchControl.GridColumnShifted
        If OldPosition <> NewPosition Then
            mblnHasColumnReOrdered = True
        End If
    End Sub

    ''' <summary>
    ''' When market watch is stored locally, each shuffle rewrites the full token list at once; the
    ''' save result is not checked.
    ''' </summary>
    Private Sub ctlMarketWatchControl_RowsShuffled(ByVal Rows() As MultiLegMW.MWRow) Handles ctlMarketWatchControl.RowsShuffled
        If gblnMarketWatchLocal Then
            mobjMarketWatchController.MarketWatchTokens.Clear()
            mobjMarketWatchController.MarketWatchTokens = ConstructTokensFromControl()
            mobjMarketWatchController.SaveMarketWatchTokens()
        End If
    End Sub

    ''' <summary>
    ''' Resizing sets the same flag as reordering, so one flag covers both kinds of column change.
    ''' </summary>
    Private Sub ctlMarketWatchControl_GridReSized(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ctlMarketWatchControl.GridColumnReSized
        mblnHasColumnReOrdered = True
    End Sub

    ''' <summary>
    ''' Keeps the trimmed text before the first comma of the base string and appends the market
    ''' watch id. Example: a base string "A.B, Text: C" with id 7 gives "A.B7". Any exception falls
    ''' back to the base string.
    ''' </summary>
    Public Overrides Function ToString() As String
        Try
            Dim strCaption() As String = MyBase.ToString.Split(",")
            Return strCaption(0).Trim() & mlngMarketWatchId
        Catch ex As Exception
            Return MyBase.ToString
        End Try
    End Function

    ''' <summary>
    ''' RemoveHandler on a handler that was never added does nothing, and any error is ignored so
    ''' the close goes on.
    ''' </summary>
    Private Sub frmMarketWatch_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            RemoveHandler Me.HeaderDisplay, AddressOf HeaderDisplayHandler
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ctlMarketWatchControl_MouseDown(sender As Object, e As MouseEventArgs) Handles ctlMarketWatchControl.MouseDown
        ' A click on an inactive market watch activates it (Mono raises no Activated for it once another MDI child has closed).
        If Not ctlMarketWatchControl.IsActive Then OnActivated(EventArgs.Empty)
        ' A left click resets the item-clicked flag; a right click relabels the context menu so
        ' its captions name the current symbol.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            mblnItemClicked = False
        End If
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Segment 1 uses the gstrCM symbol and exchange; any other segment uses the gstrFNO
            ' pair.
            If gintCurrentSegment = 1 Then
                SetTextForToolStripMenuItems(gstrCMSymbol, gstrCMExchange)
            Else
                SetTextForToolStripMenuItems(gstrFNOSymbol, gstrFNOExchange)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The first call while mblnDefaultItemClicked is False only sets it and clears
    ''' mblnItemClicked; later calls set mblnItemClicked. It then rebuilds the captions from the
    ''' symbol and toggles exchange-specific items by substring tests on the exchange name. Example:
    ''' a name containing "NSE" alone shows corporate info but hides technical reports and the extra
    ''' chart.
    ''' </summary>
    Private Sub SetTextForToolStripMenuItems(ByVal pstrScriptName As String, ByVal pstrExchangeName As String)

        If Not mblnDefaultItemClicked Then
            mblnItemClicked = False
            mblnDefaultItemClicked = True
        Else
            mblnItemClicked = True
        End If

        mntViewMarketMovement.Text = "View MarketMovement For " & pstrScriptName
        mntViewOrderDetails.Text = "View Order Details For " & pstrScriptName
        mntViewTradeDetails.Text = "View Trade Details For " & pstrScriptName
        mntViewNetPosition.Text = "View Net Positions For " & pstrScriptName
        mntOpenMarketWatch.Text = "Open Derivative MW For Scrip " & pstrScriptName
        mntChart.Text = "Chart For " & pstrScriptName
        mntAddAlert.Text = "&Alert For " & pstrScriptName

        mntAddNextMonthScript.Text = "Add Next Month Script For " & pstrScriptName
        ' "ZALVITRO" is tested before "NSE", so a name containing both takes the ZALVITRO branch. Only that
        ' branch shows technical reports and the ZALVITRO chart.
        If pstrExchangeName.Contains("ZALVITRO") Then
            mntCorprateInfo.Text = "View Corporate Info For " & pstrScriptName
            mntCorprateInfo.Visible = True
            mntTechnicalReports.Visible = True
            mntChartForZALVITRO.Visible = True
            mntChartForZALVITRO.Text = "Chart For " & pstrScriptName & " (ZALVITRO)"
        ElseIf pstrExchangeName.Contains("NSE") Then
            mntCorprateInfo.Text = "View Corporate Info For " & pstrScriptName
            mntCorprateInfo.Visible = True
            mntTechnicalReports.Visible = False
            mntChartForZALVITRO.Visible = False
        Else
            mntCorprateInfo.Visible = False
            mntTechnicalReports.Visible = False
            mntChartForZALVITRO.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Routes by owner: with no multi-window owner, or an owner of type frmMultipleMW, it reuses or
    ''' opens the shared order list, filters it to the current symbol and shows it; any other owner
    ''' opens it through frmMasters. Errors are only logged.
    ''' </summary>
    Private Sub mntViewOrderDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntViewOrderDetails.Click

        Me.Cursor = Cursors.WaitCursor
        Try
            If IsNothing(SetMultiFrmOnwer) OrElse SetMultiFrmOnwer.GetType Is GetType(frmMultipleMW) Then
                Dim lFrm As frmListOrders

                If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.Count > 0 AndAlso gfrmPopupWinColl.ContainsKey("frmListOrders") Then
                    lFrm = DirectCast(gfrmPopupWinColl("frmListOrders"), frmListOrders)
                Else
                    ' The lookup that follows assumes OpenOrderList has stored the window under
                    ' the key "frmListOrders".
                    gfrmMDIMain.OpenOrderList(Nothing)
                    lFrm = DirectCast(gfrmPopupWinColl("frmListOrders"), frmListOrders)
                End If

                ' Controls are refreshed before the symbol filter is set, and ListOrder runs
                ' after, so the filter is in place when the list loads.
                lFrm.RefreshControls()
                'changes done to open scrip level order book instead of top order book
                If gintCurrentSegment = 1 Then
                    lFrm.SetSymbol = gstrCMSymbol
                    lFrm.SetSeries = gstrCMSeries
                Else
                    lFrm.SetSymbol = gstrFNOSymbol
                    lFrm.SetInstrumentName = gstrFNOInstrumentName
                End If
                lFrm.ListOrder(True, True, "", "", "", "", "", "", Nothing)
                lFrm.Show()
                lFrm.Focus()
                ' Exit Try jumps past the catch straight to the cursor reset.
                Exit Try
            Else
                frmMasters.OpenOrd("frmListOrders", gstrCMSymbol, gstrCMSeries, gstrFNOSymbol, gstrFNOInstrumentName)
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error: while opening order book from MW " & ex.Message.ToString)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Mirrors the order-details handler for the trade book: the shared frmListTrades window is
    ''' reused or opened through OpenTradeBook, filtered by the current segment's symbol, then
    ''' FindTrade loads it.
    ''' </summary>
    Private Sub mntViewTradeDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntViewTradeDetails.Click

        Me.Cursor = Cursors.WaitCursor
        Try
            ' Same routing as the order book; errors here are logged and reported.
            If IsNothing(SetMultiFrmOnwer) OrElse SetMultiFrmOnwer.GetType Is GetType(frmMultipleMW) Then
                Dim lFrm As frmListTrades

                If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.Count > 0 AndAlso gfrmPopupWinColl.ContainsKey("frmListTrades") Then
                    lFrm = DirectCast(gfrmPopupWinColl("frmListTrades"), frmListTrades)
                Else
                    ' The lookup that follows assumes OpenTradeBook has stored the window under
                    ' the key "frmListTrades".
                    gfrmMDIMain.OpenTradeBook(Nothing)
                    lFrm = DirectCast(gfrmPopupWinColl("frmListTrades"), frmListTrades)
                End If

                lFrm.RefreshControls()
                'changes done to open scrip level order book instead of top order book
                If gintCurrentSegment = 1 Then
                    lFrm.SetSymbol = gstrCMSymbol
                    lFrm.SetSeries = gstrCMSeries
                Else
                    lFrm.SetSymbol = gstrFNOSymbol
                    lFrm.SetInstrumentName = gstrFNOInstrumentName
                End If

                lFrm.FindTrade(True, True, "", "", "", "", "", Nothing)
                lFrm.Show()
                lFrm.Focus()
                Exit Try
            Else
                frmMasters.OpenTrd("frmListTrades", gstrCMSymbol, gstrCMSeries, gstrFNOSymbol, gstrFNOInstrumentName)
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error: while opening trade book from MW " & ex.Message.ToString)
            MyMessage.Show("Unable to open Trade Book window.", gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
        End Try
        ' Reached after success, Exit Try or a caught error, so the wait cursor is cleared on each
        ' of those paths.
        Me.Cursor = Cursors.Default
    End Sub

End Class
