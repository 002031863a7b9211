' Context-menu and grid-click handlers for a multi-leg market watch form. A grid click splits the
' selected leg key into exchange, market and token. It then fills shared globals: the segment,
' plus either the equity (CM) symbol/series or the derivative (FNO) contract fields. The Net
' Position and Add Next Month handlers later read those globals or the same selected leg key, so a
' grid click must come first for them to act on the current row. The menu-opening handler sets
' which items show. Export writes the grid's settings, columns and tokens to an XML file, looking
' formula IDs up from the server, and the Excel/CSV items run their work on background threads.
Imports GUI
Imports MultiLegMW
Imports Utilities
Imports Constants
Imports Constants.General
Imports Infrastructure.Logger

Partial Public Class frmMultiLegMW
    Inherits cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Opens or reuses the Net Position window and points it at the symbol last stored by
    ''' ctlMarketWatchControl_GridItemClicked. Any exception is logged and reported with a warning
    ''' box.
    ''' </summary>
    Private Sub mntViewNetPosition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntViewNetPosition.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            ' When there is no owner form, or the owner is a frmMultipleMW, the window is driven
            ' from here; for any other owner, frmMasters.OpenNet receives both the equity and
            ' derivative globals instead.
            If IsNothing(SetMultiFrmOnwer) OrElse SetMultiFrmOnwer.GetType Is GetType(frmMultipleMW) Then
                Dim lfrmListNetPosition As frmListNetPosition

                ' Reuses an instance already registered in gfrmPopupWinColl under
                ' "frmListNetPosition"; the Count and Nothing checks keep the lookup from running
                ' on an empty or missing collection.
                If (Not gfrmPopupWinColl Is Nothing _
                    AndAlso gfrmPopupWinColl.Count > 0 _
                    AndAlso gfrmPopupWinColl.ContainsKey("frmListNetPosition")) Then
                    lfrmListNetPosition = CType(gfrmPopupWinColl.Item("frmListNetPosition"), frmListNetPosition)
                Else
                    ' The lookup on the next line expects OpenNetPosition to have registered the
                    ' new window under the same "frmListNetPosition" key; if it did not, the cast
                    ' or lookup fails and the catch below reports it.
                    gfrmMDIMain.OpenNetPosition(Nothing)
                    lfrmListNetPosition = CType(gfrmPopupWinColl.Item("frmListNetPosition"), frmListNetPosition)
                End If

                lfrmListNetPosition.RefreshControls()
                ' Segment 1 sends the equity symbol and series; any other segment sends the
                ' derivative symbol and instrument name instead.
                If gintCurrentSegment = 1 Then
                    lfrmListNetPosition.SetSymbol = gstrCMSymbol
                    lfrmListNetPosition.SetSeries = gstrCMSeries
                Else
                    lfrmListNetPosition.SetSymbol = gstrFNOSymbol
                    lfrmListNetPosition.SetInstrumentName = gstrFNOInstrumentName
                End If
                lfrmListNetPosition.ListNetPositions(True, True, "", "", "", Nothing, "")
                lfrmListNetPosition.Show()
                lfrmListNetPosition.Focus()
            Else
                frmMasters.OpenNet("frmListNetPosition", gstrCMSymbol, gstrCMSeries, gstrFNOSymbol, gstrFNOInstrumentName)
            End If
        Catch ex As Exception
            WriteLog("Error in mntViewNetPosition_Click : " & ex.Message)
            CommonDialog.MyMessage.Show("Unable to open Net Position window.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
        End Try
        ' Exceptions above are logged and reported, so the cursor is reset on every path.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs each time the right-click menu opens and recomputes item visibility from the current
    ''' state. Nothing is cached between openings.
    ''' </summary>
    Private Sub mnuRightClick_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRightClick.Opening
        Dim lfrmForUploadBulkOrders As frmUploadBulkOrders = Nothing


        ' The Reuters feed item shows only when the exchange check on EX_USE_VALUE passes; the
        ' fixed-watch branch below can still hide it.
        If gobjUtilityEMS.IsValidExchange(EX_USE_VALUE) Then
            mntAddReutersFeed.Visible = True
        Else
            mntAddReutersFeed.Visible = False
        End If

        ' A fixed market watch hides every layout-editing and settings-saving item. Blank rows,
        ' feed rows, file imports, column edits and saved settings are all unavailable there.
        If mblnISFixedMW Then
            mntAddBlankRow.Visible = False
            mntAddReutersFeed.Visible = False
            mntAddScripsFromFile.Visible = False
            mntEditColumns.Visible = False
            mntSaveScreenSettings.Visible = False
            mntSaveSymbolSettings.Visible = False
        Else
            mntAddBlankRow.Visible = True
            If (gobjUtilityEMS.IsValidExchange(EX_USE_VALUE)) Then
                mntAddReutersFeed.Visible = True
            Else
                mntAddReutersFeed.Visible = False
            End If
            ' Importing scrips from a file is offered only when the watch allows at most one leg.
            If mobjMarketWatchHelper.MaxLegs = 1 Then
                mntAddScripsFromFile.Visible = True
            Else
                mntAddScripsFromFile.Visible = False
            End If

        End If

        ' Looks up the bulk-order upload window in the shared popup collection; if the collection
        ' is Nothing or empty, the local stays Nothing and the item is hidden.
        If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.Count > 0 Then
            lfrmForUploadBulkOrders = CType(gfrmPopupWinColl.Item("frmUploadBulkOrders"), frmUploadBulkOrders)

        End If
        ' Add Bulk Order shows only while the upload window exists and is visible.
        If (Not (lfrmForUploadBulkOrders Is Nothing)) Then
            If lfrmForUploadBulkOrders.Visible Then
                mntAddBulkOrder.Visible = True
            Else
                mntAddBulkOrder.Visible = False
            End If

        Else
            mntAddBulkOrder.Visible = False
        End If


        ' Cleared on every menu opening, so it reflects only a click made from this opening.
        mblnItemClicked = False
        'Clear header/ Show header (on right click)
        If (ctlMarketWatchControl.HeaderVisible()) Then
            ' Only the visible case is handled here; when the header is hidden, the item keeps
            ' whatever text it already had.
            mntHeaderDisplay.Text = "Hide Header"
        End If

    End Sub

    ''' <summary>
    ''' Exports the grid layout to a file the user picks; multi-leg watches are refused before the
    ''' dialog opens.
    ''' </summary>
    Private Sub mntExportMarketWatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntExportMarketWatch.Click
        Dim objSaveFile As New System.Windows.Forms.SaveFileDialog()
        Dim objNewfile As IO.FileInfo

        objSaveFile.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
        ' FilterIndex is 1-based, so 2 preselects "All files (*.*)".
        objSaveFile.FilterIndex = 2
        objSaveFile.RestoreDirectory = True

        'Can not export Multileg MW
        If mobjMarketWatchHelper.NoOfLegs > 1 Then
            CommonDialog.MyMessage.Show("Can not Export MultilegMW", Me.Text, gstrMyTitle, CommonDialog.CustomDialogIcons.Warning)
            Return
        End If

        ' Only a confirmed dialog reaches the export; Cancel leaves everything unchanged.
        If objSaveFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            objNewfile = New System.IO.FileInfo(objSaveFile.FileName)
            ExportMarketWatch(objNewfile)
        End If

    End Sub

    ''' <summary>
    ''' Does nothing when the main MDI form is not set.
    ''' </summary>
    Private Sub mntViewMarketMovement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntViewMarketMovement.Click
        If gfrmMDIMain IsNot Nothing Then
            gfrmMDIMain.ShowMarketMovement(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Fetches the user's formulas from the server and fills a table keyed by formula text with
    ''' each formula's ID as the value. ByRef lets it create the table when the caller passes
    ''' Nothing; otherwise the existing table is cleared and refilled. Errors are only logged, which
    ''' can leave the table empty or partly filled.
    ''' </summary>
    Private Sub GetFormulaCollection(ByRef pobjFormulaCollection As Hashtable)
        Dim lstrFieldArr(4) As String
        Dim lstrValueArr(4) As String
        Dim lstrResponse As String
        Dim lintCounter As Integer
        Dim lintCount As Integer
        Dim lobjHelper As RecordSplitter.RecordHelper
        Try
            ' Only the first two request slots are filled: an empty name and the current login ID;
            ' the arrays have five slots.
            lstrFieldArr(0) = Constants.Formula.f_Name
            lstrFieldArr(1) = Constants.Formula.f_UsBackOfficeid
            lstrValueArr(0) = ""
            lstrValueArr(1) = gobjUtilityLoginDetails.UserLoginId
            lstrResponse = GetDataFromServer(UserConstants.URL_LIST_Formula, lstrFieldArr, lstrValueArr, False, Nothing, False, "")
            ' Square brackets are stripped from the response before RecordHelper parses it.
            lobjHelper = New RecordSplitter.RecordHelper(lstrResponse.Replace("[", "").Replace("]", ""))

            ' The table is touched only when the first field of the first record converts to 0.
            ' Any other value leaves the caller's table as it was, and a non-numeric value throws
            ' and is logged.
            If Convert.ToInt16(lobjHelper.getField(0, 0)) = 0 Then
                If pobjFormulaCollection Is Nothing Then
                    pobjFormulaCollection = New Hashtable
                Else
                    pobjFormulaCollection.Clear()
                End If
                ' Data rows start at record 5, so the last index is the count in field (0,2) plus
                ' 4. For example, a count of 3 gives lintCount = 7 and reads records 5, 6 and 7.
                lintCount = (CDbl(lobjHelper.getField(0, 2)) + 4)
                For lintCounter = 5 To lintCount
                    ' When formula text repeats, the first ID read is kept and later duplicates
                    ' are skipped.
                    If pobjFormulaCollection.Contains(lobjHelper.getFieldByName(lintCounter, "Formula", 1)) = False Then
                        pobjFormulaCollection.Add(lobjHelper.getFieldByName(lintCounter, "Formula", 1), lobjHelper.getFieldByName(lintCounter, "ID", 1))
                    End If
                Next
            End If
        Catch ex As Exception
            WriteLog("Error in GetFormulaCollection . " & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Writes the market watch to XML under a root MarketWatch element. The root holds header
    ''' fields from mobjMarketWatchHelper, then MarketFields with one entry per grid column, then
    ''' MarketWatchTokens with one entry per row token. Each section has its own Try, so a failure
    ''' in one is logged and the later sections are still attempted.
    ''' </summary>
    Private Sub ExportMarketWatch(ByVal pstrFileInfo As IO.FileInfo)
        Dim lstrLocalMarketwatchPath As String
        Dim lstrFilePathDataFile As String
        Dim lobjFormulaCollection As Hashtable
        ' Set by any of the four catch blocks, so one warning at the end covers every kind of
        ' failure.
        Dim lblnWriteFailed As Boolean = False
        lstrLocalMarketwatchPath = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\"
        lobjFormulaCollection = New Hashtable

        'Deleting the file if it is existing
        lstrFilePathDataFile = pstrFileInfo.FullName & ".selranex"
        ' The ".selranex" extension is appended to the chosen name, so "watch.txt" is written as
        ' "watch.txt.selranex". A failure to delete an existing file is only logged, and the writer is
        ' still created.
        Try
            If IO.File.Exists(lstrFilePathDataFile) Then
                IO.File.Delete(lstrFilePathDataFile)
            End If
        Catch ex As Exception
            WriteLog("Error in File Deletion : " & ex.Message)
        End Try

        Try
            ' Indent only changes the layout of the file; readers see the same elements.
            Dim settings As New System.Xml.XmlWriterSettings()
            settings.Indent = True

            ' The Using block disposes the writer, which also flushes and closes the file, even
            ' when a write throws.
            Using writer As System.Xml.XmlWriter = System.Xml.XmlWriter.Create(lstrFilePathDataFile, settings)
                'start of  write marketwatchInfo : 
                Try
                    writer.WriteStartDocument()
                    writer.WriteStartElement("MarketWatch")
                    'write market watchINFO
                    writer.WriteElementString("MWUSID", mobjMarketWatchHelper.USID)
                    writer.WriteElementString("MWName", mobjMarketWatchHelper.Name)
                    writer.WriteElementString("MWSegmentId", mobjMarketWatchHelper.SegmentId)
                    writer.WriteElementString("MWFormat", mobjMarketWatchHelper.Format)
                    writer.WriteElementString("MWNoOfLegs", mobjMarketWatchHelper.NoOfLegs)
                    writer.WriteElementString("MWType", mobjMarketWatchHelper.Type)
                    ' An empty Admin value is written as "N", so the element is never empty.
                    If mobjMarketWatchHelper.Admin = "" Then
                        writer.WriteElementString("MWAdmin", "N")
                    Else
                        writer.WriteElementString("MWAdmin", mobjMarketWatchHelper.Admin)
                    End If
                    writer.WriteElementString("MWFIELD1", mobjMarketWatchHelper.FIELD1)
                    writer.WriteElementString("MWFIELD2", mobjMarketWatchHelper.FIELD2)
                    writer.WriteElementString("MWFIELD3", mobjMarketWatchHelper.FIELD3)
                    writer.WriteElementString("MWFIELD4", mobjMarketWatchHelper.FIELD4)
                    writer.WriteElementString("MWROWSTATE", "")
                    ' Records the column count so a reader can check it against the number of
                    ' MarketField entries that follow.
                    writer.WriteElementString("numberofmarketwatchfields", ctlMarketWatchControl.MW_Columns_Array.Length.ToString)
                    'End of write marketwatchInfo : 
                Catch ex As Exception
                    WriteLog("Error while generating marketwatchInfo : " & ex.Message)
                    lblnWriteFailed = True
                End Try

                'start of  write marketwatchColumnInfo : 
                Try
                    Dim objcolumn As MWColumn
                    Dim strFormulaId As String
                    writer.WriteStartElement("MarketFields")
                    ' Each column writes its field ID, leg ID and position, plus an MWFFMId that
                    ' holds a formula ID or 0.
                    For Each objcolumn In ctlMarketWatchControl.MW_Columns_Array
                        '' Write columnInfo in MWColumn Object
                        writer.WriteStartElement("MarketField")
                        writer.WriteElementString("MWFFieldId", CStr(objcolumn.FieldID))
                        writer.WriteElementString("MWFLegId", CStr(objcolumn.LegID))
                        ' The server is queried only when some column has formula text. If the
                        ' fetch leaves the table empty, each later formula column queries again.
                        If objcolumn.FormulaText.Trim.Length > 0 Then
                            If lobjFormulaCollection Is Nothing OrElse lobjFormulaCollection.Count = 0 Then
                                GetFormulaCollection(lobjFormulaCollection)
                            End If
                            If Not (lobjFormulaCollection Is Nothing) AndAlso lobjFormulaCollection.Count > 0 Then
                                ' Hashtable returns Nothing for an unknown key, and
                                ' IsNullOrWhiteSpace then sends that case to the 0 branch. Formula
                                ' text with no match on the server is therefore exported as 0.
                                strFormulaId = lobjFormulaCollection.Item(objcolumn.FormulaText.Trim)
                                If Not String.IsNullOrWhiteSpace(strFormulaId) Then
                                    writer.WriteElementString("MWFFMId", strFormulaId)
                                Else
                                    writer.WriteElementString("MWFFMId", 0)
                                End If
                            Else
                                writer.WriteElementString("MWFFMId", 0)
                            End If
                        Else
                            writer.WriteElementString("MWFFMId", 0)
                        End If
                        writer.WriteElementString("MWFPosition", CStr(objcolumn.Position))
                        writer.WriteElementString("MWFFIELD1", "")
                        writer.WriteElementString("MWFFIELD2", "")
                        writer.WriteElementString("MWFFIELD3", "")
                        writer.WriteElementString("MWFFIELD4", "")
                        writer.WriteElementString("MWFROWSTATE", "")
                        writer.WriteEndElement()
                    Next
                    writer.WriteEndElement()
                    'End of write marketwatchColumnInfo : 
                Catch ex As Exception
                    WriteLog("Error while generating marketwatchColumnInfo : " & ex.Message)
                    lblnWriteFailed = True
                End Try


                'start of  write marketwatchRowInfo : 
                '' Write scripInfo Att Object and Write End tag
                Try
                    writer.WriteStartElement("MarketWatchTokens")
                    ' Rows are rebuilt from the grid by ConstructTokensFromControl; the null check
                    ' and the loop each call it. Only IDs, token, row and leg are filled, and the
                    ' symbol and contract fields are written empty.
                    If Not ConstructTokensFromControl() Is Nothing Then
                        For Each objToken As LDB.LocalMarketWatch.MarketWatchToken In ConstructTokensFromControl()
                            writer.WriteStartElement("MarketWatchToken")
                            writer.WriteElementString("MWTMWID", CStr(objToken.MarketWatchId))
                            writer.WriteElementString("MWTSegmentId", CStr(objToken.SegmentId))
                            writer.WriteElementString("MWTEXID", objToken.ExchangeId)
                            writer.WriteElementString("MWTToken", CStr(objToken.Token))
                            writer.WriteElementString("SCSymbol", "")
                            writer.WriteElementString("SCSeries", "")
                            writer.WriteElementString("NCNInstrumentName", "")
                            writer.WriteElementString("NCNExpiryDate", "")
                            writer.WriteElementString("NCNStrikePrice", "")
                            writer.WriteElementString("NCNOptionType", "")
                            writer.WriteElementString("MWTRowNo", CStr(objToken.RowNumber))
                            writer.WriteElementString("MWTLegId", CStr(objToken.LegId))
                            writer.WriteEndElement()
                        Next
                    End If
                    writer.WriteEndElement()
                    'End of write marketwatchRowInfo : 
                Catch ex As Exception
                    WriteLog("Error while generating marketwatchRowInfo : " & ex.Message)
                    lblnWriteFailed = True
                End Try
                'End write MarketWatch XML.
                writer.WriteEndElement()
                writer.WriteEndDocument()
            End Using
        Catch ex As Exception
            WriteLog("Error in File Create and write : " & ex.Message)
            lblnWriteFailed = True
        End Try
        ' The user is warned even when a partial file was written; such a file is left on disk.
        If lblnWriteFailed Then
            CommonDialog.MyMessage.Show("Export of Market Watch failed or is incomplete.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Runs OpenMWInExcelNormalView on a background thread with True as its argument. Background
    ''' threads do not keep the process alive when the application exits.
    ''' </summary>
    Sub mntExportAsCSV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntExportAsCSV.Click
        Dim objThread As New System.Threading.Thread(AddressOf OpenMWInExcelNormalView)
        objThread.IsBackground = True
        objThread.Start(True)
    End Sub
    ''' <summary>
    ''' Unlike the normal-view handler, this thread is set to single-threaded apartment before it
    ''' starts, and it passes no argument.
    ''' </summary>
    Sub mntExportAsCSVViewOnly_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntExportAsCSVViewOnly.Click
        Dim objThread As New System.Threading.Thread(AddressOf OpenMWInExcel)
        objThread.SetApartmentState(Threading.ApartmentState.STA)
        objThread.IsBackground = True
        objThread.Start()
    End Sub

    Sub mntOpenAutoOrderExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntOpenAutoOrderExcel.Click
        OpenAutoOrderExcel()
    End Sub

    ''' <summary>
    ''' Adds the same contract for the month after the selected leg's expiry to the watch. It keeps
    ''' the selected contract's symbol, instrument, strike and option type. Equity legs are ignored,
    ''' and errors are only logged.
    ''' </summary>
    Public Sub mntAddNextMonthScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntAddNextMonthScript.Click
        Dim lobjSelectedCont As ContractBase
        Dim lstrSelectedLegsKey, lstrExchangeId, lstrMarketId, lstrSymbol, lstrToken As String
        Dim larrExpDates() As String
        Dim lstrCurrrentExpDate As String
        Dim lstrNextExpDate As String
        Dim lintIndex As Integer
        Dim lobjScript As IScript
        Dim llngExpDate As Long
        Dim lobjScripts As Utilities.ScriptCollection

        ' A missing key or the sentinel "-1" means no leg is selected.
        If mobjMarketWatchHelper.getCurrentlySelectedLegsKey Is Nothing Then Exit Sub
        If mobjMarketWatchHelper.getCurrentlySelectedLegsKey = "-1" Then Exit Sub
        Try

            lstrSelectedLegsKey = mobjMarketWatchHelper.getCurrentlySelectedLegsKey
            If IsNothing(lstrSelectedLegsKey) = False AndAlso lstrSelectedLegsKey.Trim.Length > 0 Then
                lstrExchangeId = GetExchangeIdFromSelectedLegKey(lstrSelectedLegsKey)
                lstrMarketId = GetMarketIdFromSelectedLegKey(lstrSelectedLegsKey)
                lstrToken = GetTokenFromSelectedLegKey(lstrSelectedLegsKey)

                ' Equity scrips have no expiry, so the equity market exits without a message.
                If CInt(lstrMarketId) = SELRANEX_EQUITY_VALUE Then
                    Exit Sub
                End If
                ' The LDB flags choose between the SQL-backed script utility and the plain one.
                ' The same switch is repeated for every lookup below.
                If gblnLDBSelf OrElse gblnLDBAll Then
                    lobjSelectedCont = gobjUtilitySQLScript.GetScript(Integer.Parse(lstrExchangeId), Long.Parse(lstrToken), Integer.Parse(lstrMarketId))
                Else
                    lobjSelectedCont = gobjUtilityScript.GetScript(Integer.Parse(lstrExchangeId), Long.Parse(lstrToken), Integer.Parse(lstrMarketId))
                End If
                If Not IsNothing(lobjSelectedCont) Then
                    ' Only ZALVITRO derivatives pass True as the last GetExpiryDates argument; all
                    ' other exchanges pass False.
                    If lstrExchangeId = EX_ZALVITRO_VALUE And lstrMarketId = SELRANEX_DERIVATIVE_VALUE Then
                        ' Only the last argument differs between the two branches.
                        lstrSymbol = lobjSelectedCont.Symbol
                        If gblnLDBSelf OrElse gblnLDBAll Then
                            larrExpDates = gobjUtilitySQLScript.GetExpiryDates(lobjSelectedCont.ExchangeId, lobjSelectedCont.MarketId, lstrSymbol, lobjSelectedCont.InstrumentName, False, True)
                        Else
                            larrExpDates = gobjUtilityScript.GetExpiryDates(lobjSelectedCont.ExchangeId, lobjSelectedCont.MarketId, lstrSymbol, lobjSelectedCont.InstrumentName, False, True)
                        End If
                    Else
                        lstrSymbol = lobjSelectedCont.Symbol
                        If gblnLDBSelf OrElse gblnLDBAll Then
                            larrExpDates = gobjUtilitySQLScript.GetExpiryDates(lobjSelectedCont.ExchangeId, lobjSelectedCont.MarketId, lstrSymbol, lobjSelectedCont.InstrumentName, False, False)
                        Else
                            larrExpDates = gobjUtilityScript.GetExpiryDates(lobjSelectedCont.ExchangeId, lobjSelectedCont.MarketId, lstrSymbol, lobjSelectedCont.InstrumentName, False, False)
                        End If
                    End If
                    lstrCurrrentExpDate = ""
                    ' Adds one month to the parsed display expiry and takes that month's name in
                    ' the current culture. For example, an expiry in January yields "February",
                    ' and the loop then searches for "Feb". An expiry string that cannot be parsed
                    ' throws and is logged by the outer catch.
                    lstrNextExpDate = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.GetMonthName(DateAdd(DateInterval.Month, 1, DateTime.Parse(lobjSelectedCont.DisplayExpiryDate)).Month)
                    If IsNothing(larrExpDates) = False AndAlso larrExpDates.Length > 0 Then
                        ' Only the three-letter month text is compared, and the first expiry
                        ' string containing it wins. The expiry list must therefore use month
                        ' names in the same culture.
                        For lintIndex = 0 To larrExpDates.Length - 1
                            If larrExpDates(lintIndex).ToString.Contains(lstrNextExpDate.Substring(0, 3)) Then
                                lstrCurrrentExpDate = larrExpDates(lintIndex).ToString
                                Exit For
                            End If
                        Next
                        ' An empty value means no expiry in the list matched the next month.
                        If lstrCurrrentExpDate <> "" Then

                            lobjScripts = New Utilities.ScriptCollection
                            If gblnLDBSelf OrElse gblnLDBAll Then
                                llngExpDate = gobjUtilitySQLScript.GetLongExpiryDateForScript(lobjSelectedCont.ExchangeId, lstrCurrrentExpDate, lobjSelectedCont.MarketId)
                                ' Looks up the contract at the new expiry with the old strike
                                ' price and option type, so an option stays the same strike and
                                ' type.
                                lobjScript = gobjUtilitySQLScript.GetScript(lobjSelectedCont.ExchangeId, lobjSelectedCont.MarketId, lstrSymbol, lobjSelectedCont.InstrumentName, llngExpDate, lobjSelectedCont.StrikePrice, lobjSelectedCont.OptionType)
                                If Not lobjScript Is Nothing Then
                                    lobjScripts.Add(lobjScript)
                                End If
                            Else
                                llngExpDate = gobjUtilityScript.GetLongExpiryDateForScript(lobjSelectedCont.ExchangeId, lstrCurrrentExpDate, lobjSelectedCont.MarketId)
                                lobjScript = gobjUtilityScript.GetScript(lobjSelectedCont.ExchangeId, lobjSelectedCont.MarketId, lstrSymbol, lobjSelectedCont.InstrumentName, llngExpDate, lobjSelectedCont.StrikePrice, lobjSelectedCont.OptionType)
                                If Not lobjScript Is Nothing Then
                                    lobjScripts.Add(lobjScript)
                                End If
                            End If
                            ' AddSearchedScrips receives a collection with at most one scrip here.
                            If Not lobjScripts Is Nothing AndAlso lobjScripts.Count > 0 Then
                                AddSearchedScrips(Nothing, lobjScripts, False)
                            Else
                                CommonDialog.MyMessage.Show("No Contract Found For Next Month.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                            End If
                        Else
                            CommonDialog.MyMessage.Show("No Contract Found For Next Month.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                        End If
                    End If
                Else
                    ' Reached when the selected leg's own contract cannot be found.
                    CommonDialog.MyMessage.Show("No Contract Found For This Script...", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                End If
            End If
        Catch ex As Exception
            WriteLog("Error In AddNextMonthScript : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Records the clicked cell, marks this form as the active market watch and fills the shared CM
    ''' or FNO globals from the selected leg. The other handlers in this form rely on those globals.
    ''' It also decides whether Add Next Month Script is shown.
    ''' </summary>
    Private Sub ctlMarketWatchControl_GridItemClicked(ByVal Row As Integer, ByVal col As Integer) Handles ctlMarketWatchControl.GridItemClicked
        Dim lstrSelectedLegsKey As String
        Dim lstrExchangeId, lstrMarketId, lstrToken As String
        Dim lobjCont As ContractBase
        Dim lobjScript As SecurityBase
        ' Clears the MBP flag and the active popup name so later global handlers treat this watch
        ' as the focused window.
        mintSelectedCol = col
        mintSelectedRow = Row
        gblnIsMBPActive = False
        gstrActivePopupWin = ""
        gfrmActiveMarketWatch = Me
        ' Only when the first leg has a name: a column name like "L1.LTP" gives the alias "L1",
        ' and the search column becomes "L1." plus gstrSymbolColNm. Columns without a dot search
        ' the plain symbol column.
        If Convert.ToString(mobjMarketWatchHelper.LegNames(0)).Trim() <> "" Then
            Dim colName As String = ctlMarketWatchControl.CurColName
            If colName.IndexOf(".") >= 0 Then
                Dim strLegAlias As String = colName.Substring(0, colName.IndexOf(".")).Trim
                ctlMarketWatchControl.SearchColumn = strLegAlias + "." + gstrSymbolColNm
            Else
                ctlMarketWatchControl.SearchColumn = gstrSymbolColNm
            End If

        End If

        ' Without a selected leg, the row and column are still recorded but the symbol globals
        ' keep their earlier values.
        If mobjMarketWatchHelper.getCurrentlySelectedLegsKey Is Nothing Then Exit Sub
        If mobjMarketWatchHelper.getCurrentlySelectedLegsKey = "-1" Then Exit Sub
        lstrSelectedLegsKey = mobjMarketWatchHelper.getCurrentlySelectedLegsKey
        If IsNothing(lstrSelectedLegsKey) = False AndAlso lstrSelectedLegsKey.Trim.Length > 0 Then
            lstrExchangeId = GetExchangeIdFromSelectedLegKey(lstrSelectedLegsKey)
            lstrMarketId = GetMarketIdFromSelectedLegKey(lstrSelectedLegsKey)
            lstrToken = GetTokenFromSelectedLegKey(lstrSelectedLegsKey)
            ' The market ID string is converted implicitly; a non-numeric value would throw here.
            gintCurrentSegment = lstrMarketId
            ' The equity branch fills only the CM globals and hides the next-month item. The
            ' derivative branch fills only the FNO globals, so values from the other segment stay
            ' as they were.
            If gintCurrentSegment = SELRANEX_EQUITY_VALUE Then
                gstrCMKey = ConvertKeyFormat(lstrSelectedLegsKey)
                glngCMToken = lstrToken
                gstrCMExchange = gobjUtilityEMS.GetExchangeString(lstrExchangeId)
                ' This handler always looks scripts up through gobjUtilityScript, without the LDB
                ' switch used in mntAddNextMonthScript_Click.
                lobjScript = gobjUtilityScript.GetScript(Integer.Parse(lstrExchangeId), glngCMToken, gintCurrentSegment)
                If Not IsNothing(lobjScript) Then
                    gstrCMSymbol = lobjScript.Symbol
                    gstrCMSeries = lobjScript.Series
                Else
                    gstrCMSymbol = ""
                    gstrCMSeries = ""
                End If
                mntAddNextMonthScript.Visible = False
                SetTextForToolStripMenuItems(gstrCMSymbol, gstrCMExchange)
            Else
                ' If no contract is found for the token, every FNO text field is blanked rather
                ' than left holding the previous contract.
                glngFNOToken = lstrToken
                gstrFNOExchange = gobjUtilityEMS.GetExchangeString(lstrExchangeId)
                lobjCont = gobjUtilityScript.GetScript(Integer.Parse(lstrExchangeId), glngFNOToken, gintCurrentSegment)

                If Not IsNothing(lobjCont) Then
                    gstrFNOInstrumentName = lobjCont.InstrumentName
                    gstrFNOSymbol = lobjCont.Symbol
                    gstrFNOExpiryDate = lobjCont.DisplayExpiryDate
                    gstrFNOStrikePrice = lobjCont.StrikePrice
                    ' Stock futures have no strike or option type, so both are blanked even if the
                    ' contract carries values.
                    If gstrFNOInstrumentName = INSTRUMENT_TYPE_FUTURE_STOCK Then
                        gstrFNOStrikePrice = ""
                        gstrFNOOptionType = ""
                    Else
                        gstrFNOOptionType = lobjCont.OptionType
                    End If
                Else
                    gstrFNOInstrumentName = ""
                    gstrFNOSymbol = ""
                    gstrFNOExpiryDate = ""
                    gstrFNOStrikePrice = ""
                    gstrFNOStrikePrice = ""
                    gstrFNOOptionType = ""
                End If
                If gintCurrentSegment = SELRANEX_EQUITY_VALUE Then
                    SetTextForToolStripMenuItems(gstrCMSymbol, gstrCMExchange)
                Else
                    SetTextForToolStripMenuItems(gstrFNOSymbol, gstrFNOExchange)
                End If
                ' Shown only for single-leg, non-temporary watches; otherwise its visibility is
                ' left as it was before this click.
                If (mobjMarketWatchHelper.NoOfLegs = 1 AndAlso Not mblnIsTemporaryMarketWatch) Then
                    mntAddNextMonthScript.Visible = True
                End If
            End If
        End If
    End Sub

End Class
