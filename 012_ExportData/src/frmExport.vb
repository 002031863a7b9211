' Exports the contents of one or two list view controls to a new Excel worksheet or Word document
' and shows progress on this form. The caller sets the shared fields before the form loads. The
' export button starts a worker thread, but each export method immediately re-posts itself to the
' UI thread with BeginInvoke while the worker only polls until that call finishes. The automation
' work and the progress callbacks therefore run on the UI thread. Load decides which list goes
' first and picks the titles, and the header and data-row helpers then write each list in turn,
' removing zero-width columns afterwards. Success hides the progress controls, failure shows a
' message, and in both cases the form is closed at the end.
Imports System.Windows.Forms
Imports System.Threading
Imports InheritedList
Imports CommonDialog
Imports Infrastructure

Public Class frmExport

#Region "Declarations"
    ''' <summary>
    ''' Signature shared by the four UI callbacks below; each takes its argument as a string, so
    ''' numbers travel as text and are converted back on arrival.
    ''' </summary>
    Private Delegate Sub ShowExportStatus(ByVal pstrData As String)
    ''' <summary>
    ''' Parameterless delegates the export methods use to post themselves to the UI thread.
    ''' </summary>
    Private Delegate Sub del_ExportToExcel()
    Private Delegate Sub del_ExportToWord()
    ''' <summary>
    ''' UserName and FormName appear in the export titles and messages, and FormName is also the
    ''' fallback list title.
    ''' </summary>
    Public Shared UserName As String = ""
    Public Shared FormName As String = ""
    ''' <summary>
    ''' Unordered inputs; Load assigns them to mlobjLvw1 and mlobjLvw2 according to ControlIndex,
    ''' and either may be Nothing.
    ''' </summary>
    Public Shared ListViewCtl1 As Control
    Public Shared ListViewCtl2 As Control
    ''' <summary>
    ''' The lists exported first and second; each is set to Nothing once the export completes
    ''' successfully.
    ''' </summary>
    Dim mlobjLvw1 As Control
    Dim mlobjLvw2 As Control
    Dim mstrLvw1Title As String
    Dim mstrLvw2Title As String
    ''' <summary>
    ''' The current worker; both the export button and form closing abort any previous one.
    ''' </summary>
    Private mExportThread As Threading.Thread
    ''' <summary>
    ''' Bound once per form instance and called through Invoke, so the progress, status and close
    ''' actions run on the UI thread.
    ''' </summary>
    Dim mEvtInitPbar As ShowExportStatus = New ShowExportStatus(AddressOf Me.InitializePbar)
    Dim mEvtUpdPbar As ShowExportStatus = New ShowExportStatus(AddressOf Me.UpdatePbar)
    Dim mEvtSuccessFailure As ShowExportStatus = New ShowExportStatus(AddressOf Me.DisplaySuccessFailure)
    Dim mEvtCloseForm As ShowExportStatus = New ShowExportStatus(AddressOf Me.CloseThreadAndForm)
#End Region


    '#######################################################################################################################################
    ''' <summary>
    ''' Function to Initialize Progress  bar
    ''' </summary>
    ''' <param name="pstrMaxValue"></param>
    ''' <remarks></remarks>

    'function called to Initialize pbar and export button
    Private Sub InitializePbar(ByVal pstrMaxValue As String)
        ' Hides the export button for the rest of the export so it cannot be clicked again, and
        ' shows the status label and progress bar in its place.
        btnExport.Visible = False
        btnExport.SendToBack()
        lblExportStatus.Visible = True
        lblExportStatus.BringToFront()
        pbar.BringToFront()
        pbar.Visible = True
        ' Value is reset before the range changes, and Maximum is converted from the string;
        ' callers pass the item count plus one, so with 10 items the bar ends at 10 of 11.
        pbar.Value = 0
        pbar.Minimum = 0
        pbar.Maximum = pstrMaxValue
    End Sub

    '#######################################################################################################################################
    ''' <summary>
    ''' Function to display the progress bar
    ''' </summary>
    ''' <param name="pstrValue"></param>
    ''' <remarks></remarks>

    Private Sub UpdatePbar(ByVal pstrValue As String)
        ' Each data row adds 1, and since Maximum is one more than the number of rows, the value
        ' never passes it.
        pbar.Value += CInt(pstrValue)
    End Sub

    '#######################################################################################################################################
    ''' <summary>
    ''' Function to Display Export status
    ''' </summary>
    ''' <param name="pstrMag">Export status</param>
    ''' <remarks></remarks>

    Private Sub DisplaySuccessFailure(ByVal pstrMag As String)
        ' The argument is either "S" (case and surrounding spaces ignored) for success, or the
        ' name of the target application, which is inserted into the error message.
        If UCase(pstrMag).Trim = "S" Then
            lblExportStatus.Visible = False
            pbar.Visible = False
        Else
            MyMessage.Show("Unable to export " & FormName & " data to " & pstrMag, GUI.Constants.MY_TITLE, Me.Text, CustomDialogIcons.cdiError)
            ' The failure path closes the form itself; the export's Finally then requests the
            ' close again.
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Releases an automation object; one that is no COM object (a stand-in) has nothing to release.
    ''' </summary>
    Private Shared Sub ReleaseComObject(ByVal pobjObject As Object)
        If System.Runtime.InteropServices.Marshal.IsComObject(pobjObject) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(pobjObject)
    End Sub

    ''' <summary>
    ''' The message argument is ignored; the delegate signature requires it.
    ''' </summary>
    Private Sub CloseThreadAndForm(ByVal pstrMsg As String)
        Me.Close()
    End Sub

    Private Sub ExportToExcel()
        ' On the worker thread the method posts itself to the UI thread and polls every 5 ms until
        ' it finishes; EndInvoke then surfaces any exception thrown there.
        If Me.InvokeRequired Then
            Dim lvoIAsync As IAsyncResult
            Dim lobjExportDelegate As New del_ExportToExcel(AddressOf ExportToExcel)
            lvoIAsync = Me.BeginInvoke(lobjExportDelegate)
            Do While Not lvoIAsync.IsCompleted
                System.Threading.Thread.Sleep(5)
            Loop
            Me.EndInvoke(lvoIAsync)
        Else
            ' Late-bound automation objects; they stay Nothing until created, which the catch
            ' relies on to decide what to release.
            Dim objXL, objWB, objWS, objRange
            Try
                Dim ColumnArray As ArrayList = New ArrayList
                ' Receives the first list's item count from CreateExcelHeaderRow and is later
                ' turned into the second list's header row.
                Dim intStart As Short = 0
                objXL = CreateObject("Excel.Application")
                objWB = objXL.Workbooks.Add
                objWB.Windows(1).Caption = FormName
                objWS = objWB.Worksheets(1)
                ' First list: header in row 2 and data from row 3, leaving row 1 for the title
                ' written after column deletion.
                Call CreateExcelHeaderRow(objWS, mlobjLvw1, ColumnArray, 2, intStart)


                Call CreateExcelDataRows(objWS, mlobjLvw1, 2)
                If Not mlobjLvw2 Is Nothing Then
                    ' Clearing here means that, when a second list exists, only its zero-width
                    ' columns are deleted below.
                    ColumnArray.Clear()
                    ' Leaves a gap after the first list: with 10 items the data fill rows 3 to 12,
                    ' intStart becomes 15, row 14 gets the second title and row 13 stays blank.
                    intStart = intStart + 5

                    'for 2nd listview
                    Dim intSecondListCount As Int16 = 0
                    ' intSecondListCount receives the second list's item count, which is not needed
                    ' afterwards.
                    Call CreateExcelHeaderRow(objWS, mlobjLvw2, ColumnArray, intStart, intSecondListCount)
                    Call CreateExcelDataRows(objWS, mlobjLvw2, intStart)
                End If
                ' Runs before the title cells are written, so deleting columns cannot shift the
                ' three title entries in row 1.
                Call DeleteEmptyColumns(objWS, ColumnArray)
                objWS.Cells(1, 1).Value = mstrLvw1Title
                objWS.Cells(1, 2).Value = "User: " & UserName
                objWS.Cells(1, 3).Value = "Export Time: " & DateTime.Now.ToString
                objWS.Rows(1).Font.Bold = True
                objWS.Rows(1).Font.UnderLine = True
                'In case of 2nd listview
                If Not mlobjLvw2 Is Nothing Then
                    objWS.Cells(intStart - 1, 1).Value = mstrLvw2Title
                    objWS.Rows(intStart - 1).Font.Bold = True
                    objWS.Rows(intStart - 1).Font.UnderLine = True
                    mlobjLvw2 = Nothing
                End If
                ' Success is reported before Excel is shown, hiding the progress controls.
                Invoke(mEvtSuccessFailure, New Object() {"S"})
                objWS.Cells(3, 1).Select()

                ' Hands the instance to the user; Excel is not quit, so the workbook stays open
                ' after the references are released.
                objXL.Visible = True
                objXL.UserControl = True
                objRange = objWS.UsedRange
                objRange.EntireColumn.Autofit()
                ' Marks the workbook as unchanged so Excel does not prompt to save it when the
                ' user closes it.
                objWB.Saved = True
                ColumnArray.Clear()
                ColumnArray = Nothing
                ReleaseComObject(objXL)
                ReleaseComObject(objWB)
                ReleaseComObject(objWS)
                mlobjLvw1 = Nothing
                objXL = Nothing : objWB = Nothing : objWS = Nothing
                GC.Collect()
            Catch ex As Exception
                ' Cleanup for a partial export; each step is guarded on its own so a failing Quit
                ' does not stop the references from being released.
                If objXL IsNot Nothing Then
                    Try
                        ' Alerts are turned off so Quit closes the unsaved workbook without a
                        ' prompt.
                        objXL.DisplayAlerts = False
                        objXL.Quit()
                    Catch
                    End Try
                    Try
                        If objRange IsNot Nothing Then ReleaseComObject(objRange)
                        If objWS IsNot Nothing Then ReleaseComObject(objWS)
                        If objWB IsNot Nothing Then ReleaseComObject(objWB)
                        ReleaseComObject(objXL)
                    Catch
                    End Try
                    objXL = Nothing : objWB = Nothing : objWS = Nothing : objRange = Nothing
                    GC.Collect()
                End If
                ' Reporting failure with the application name shows the error and closes the form;
                ' the message is then logged.
                Invoke(mEvtSuccessFailure, New Object() {"Excel"})
                Logger.WriteLog("Error while exporting data for " & FormName & " " & ex.Message.ToString)
            Finally
                ' Runs on success and failure alike, so the form always closes once an export
                ' finishes.
                Invoke(mEvtCloseForm, New Object() {"CloseForceFully"})
            End Try
        End If
    End Sub

    Private Sub CreateExcelHeaderRow(ByRef pobjExcelSheet As Object, ByVal pobjLvwCtl As Control, _
                                    ByRef pobjEmptyColList As ArrayList, ByVal pintRowStartIndx As Int16, _
                                    ByRef pintRowIndxForNextLvw As Int16)
        ' ###############################################################################
        '   Parameters     : - pobjExcelSheet -> Exce worksheet object
        '                      pobjLvwCtl -> write the column headings of this listview
        '                      pobjEmptyColList -> collect the column indexes which has no column text
        '                      pintRowStartIndx -> row index from which column headings will be created
        '                      pintRowIndxForNextLvw -> an o/p indicating the consecutive row from which
        '                      2nd listview data could start
        '   Returns        : None
        '   Pupose         : Writes the column headers of a listview to  an Excel worksheet object
        '   Date Created   : 01-Dec-06
        ' ###############################################################################
        Try
            ' The control must be a ListView or the cast throws; the item count goes back through
            ' pintRowIndxForNextLvw for placing the second list.
            Dim lvoLvwObj As ListView = CType(pobjLvwCtl, ListView)
            Dim RowCount, ColumnCount, i As Int16
            ' Counts are Int16, so more than 32,767 items overflows on assignment and ends the
            ' export through the rethrow below.
            RowCount = lvoLvwObj.Items.Count
            pintRowIndxForNextLvw = RowCount
            ColumnCount = lvoLvwObj.Columns.Count
            ' Starts the progress bar for this list; each data row later adds 1.
            Invoke(mEvtInitPbar, New Object() {CStr(RowCount + 1)})
            For i = 1 To ColumnCount
                ' Zero-width columns get no heading, and their 1-based index is recorded once for
                ' later deletion; for 3 columns with the second hidden, cells 1 and 3 are filled
                ' and 2 is recorded.
                If lvoLvwObj.Columns(i - 1).Width > 0 Then
                    pobjExcelSheet.Cells(pintRowStartIndx, i).Value = lvoLvwObj.Columns(i - 1).Text
                Else
                    If Not pobjEmptyColList.Contains(i) Then
                        pobjEmptyColList.Add(i)
                    End If
                End If
            Next
            ' Formatting applies to the whole header row, including cells beyond the list's
            ' columns.
            pobjExcelSheet.Rows(pintRowStartIndx).Font.Size = 10
            pobjExcelSheet.rows(pintRowStartIndx).Interior.Color = Drawing.ColorTranslator.ToOle(Drawing.Color.SlateGray)
            pobjExcelSheet.Rows(pintRowStartIndx).Font.Color = Drawing.ColorTranslator.ToOle(Drawing.Color.White)
            pobjExcelSheet.Rows(pintRowStartIndx).Font.Name = "Tahoma"
            lvoLvwObj = Nothing
        Catch ex As Exception
            ' Rethrows with the message only, which ends up in the export method's catch and the
            ' log.
            Throw New Exception(ex.Message.ToString)
        End Try
    End Sub

    Private Sub CreateExcelDataRows(ByRef pobjExcelSheet As Object, ByVal pobjLvwCtl As Control, _
                                    ByVal pintRowStartIndx As Int16)
        ' ###############################################################################
        '   Parameters     : pobjExcelSheet -> Exce worksheet object
        '                      pobjLvwCtl -> write the column data of this listview
        '                      pintRowStartIndx -> indicates the row index from which data 
        '                      rows would be created
        '   Returns        : None
        '   Pupose         : Writes the listview data into the Excel worksheet
        '   Date Created   : 01-Dec-06
        ' ###############################################################################
        Try
            Dim lvoLvwObj As ListView = CType(pobjLvwCtl, ListView)
            Dim RowCount, ColumnCount, RowIndex As Int16, ColVal As String
            Dim i, j As Int16
            RowCount = lvoLvwObj.Items.Count
            ColumnCount = lvoLvwObj.Columns.Count
            ' RowIndex is advanced before writing, so data start on the row directly under the
            ' header.
            RowIndex = pintRowStartIndx
            For i = 0 To RowCount - 1
                'added following row for preventing overwriting the table column heading of list view 2 of health event form
                RowIndex = RowIndex + 1
                pobjExcelSheet.Rows(RowIndex).Font.Size = 8
                pobjExcelSheet.Rows(RowIndex).Font.Name = "Tahoma"
                ' One progress step per item, taken before its cells are written.
                Invoke(mEvtUpdPbar, New Object() {CStr(1)})
                For j = 0 To ColumnCount - 1
                    ' A cell is written only for a visible column, for an item with at least two
                    ' sub-items, and for a column the item actually has; an item holding only its
                    ' main text yields an empty formatted row.
                    If lvoLvwObj.Columns(j).Width > 0 AndAlso lvoLvwObj.Items(i).SubItems.Count > 1 AndAlso j < lvoLvwObj.Items(i).SubItems.Count Then
                        ColVal = lvoLvwObj.Items(i).SubItems(j).Text
                        pobjExcelSheet.Cells(RowIndex, j + 1).Value = ColVal
                        ' The row takes the item's text colour, set again with the same value for
                        ' each written cell.
                        pobjExcelSheet.Rows(RowIndex).Font.Color = Drawing.ColorTranslator.ToOle(lvoLvwObj.Items(i).ForeColor)

                        ' A row is bolded if any visible cell reads TOTAL or if its first
                        ' sub-item is blank.
                        If UCase(Trim(ColVal)) = "TOTAL" OrElse lvoLvwObj.Items(i).SubItems(0).Text = "" Then
                            pobjExcelSheet.Rows(RowIndex).Font.Bold = True
                        End If

                        ' Numeric text containing a dot is shown with four decimals, e.g. "12.5"
                        ' as 12.5000; other numeric text such as "42" uses the whole-number format
                        ' "0".
                        If IsNumeric(ColVal.Trim) Then
                            If ColVal.IndexOf(".") > -1 Then
                                ' Added for displaying the 4 digits after decimal while exporting excel
                                pobjExcelSheet.Cells(RowIndex, j + 1).numberformat = "#.0000"
                            Else
                                pobjExcelSheet.Cells(RowIndex, j + 1).numberformat = "0"
                            End If
                        End If
                    End If
                Next
            Next
            lvoLvwObj = Nothing
        Catch ex As Exception
            Throw New Exception(ex.Message.ToString)
        End Try
    End Sub

    Private Sub DeleteEmptyColumns(ByRef pobjExcelSheet As Object, ByVal pobjEmptyColList As ArrayList)
        ' ###############################################################################
        '   Parameters     : pobjExcelSheet -> Exce worksheet object
        '                      pobjEmptyColList -> an I/P contains the  list of the column 
        '                       which has no text (width 0 of listview)
        '   Returns        : None
        '   Pupose         : Deletes the Columns which has no text
        '   Date Created   : 01-Dec-06
        ' ###############################################################################
        Dim iCount As Short
        For iCount = 0 To pobjEmptyColList.Count - 1
            ' Subtracting iCount compensates for earlier deletions shifting columns left; the list
            ' is built in ascending order, so {2, 5} deletes column 2 and then column 4, the
            ' original fifth.
            pobjExcelSheet.Columns(CInt(pobjEmptyColList.Item(iCount)) - iCount).Select()
            pobjExcelSheet.Columns(CInt(pobjEmptyColList.Item(iCount)) - iCount).Delete()
        Next
        pobjEmptyColList.Clear()
        pobjEmptyColList = Nothing
    End Sub

    Private Sub ExportToWord()
        ' Same hand-off as ExportToExcel: the body runs on the UI thread while the worker polls.
        If Me.InvokeRequired Then
            Dim lvoIAsync As IAsyncResult
            Dim lobjExportDelegate As New del_ExportToWord(AddressOf ExportToWord)
            lvoIAsync = Me.BeginInvoke(lobjExportDelegate)
            Do While Not lvoIAsync.IsCompleted()
                System.Threading.Thread.Sleep(5)
            Loop
            Me.EndInvoke(lvoIAsync)
        Else
            Dim objWD, objWDCtl1, objWDSelection
            Try
                objWD = CreateObject("Word.Application")
                objWD.Caption = FormName
                objWDCtl1 = objWD.Documents.Add
                ' Clears the new document so the first title starts at its beginning.
                objWDCtl1.Range.Delete()
                objWDSelection = objWD.Selection
                ' Each list gets a typed title line, followed by a table inserted at the
                ' selection.
                CreateWordTblHeader(objWDSelection, mstrLvw1Title)
                CreateWordTable(objWDCtl1, objWDSelection, mlobjLvw1)
                If Not mlobjLvw2 Is Nothing Then
                    ' Passing True moves the selection to the end of the document first, so the
                    ' second title follows the first table.
                    CreateWordTblHeader(objWDSelection, mstrLvw2Title, True)
                    CreateWordTable(objWDCtl1, objWDSelection, mlobjLvw2)
                    mlobjLvw2 = Nothing
                End If

                Invoke(mEvtSuccessFailure, New Object() {"S"})
                ' Word is shown and left running; only this code's references are released.
                objWD.Visible = True
                objWD.Activate()
                ReleaseComObject(objWDSelection)
                ReleaseComObject(objWD)
                ReleaseComObject(objWDCtl1)
                mlobjLvw1 = Nothing
                objWDSelection = Nothing : objWD = Nothing : objWDCtl1 = Nothing
                GC.Collect()
            Catch ex As Exception
                ' Quits Word on failure; each cleanup step is guarded separately so releasing
                ' continues even if Quit fails.
                If objWD IsNot Nothing Then
                    Try
                        objWD.Quit(0)
                    Catch
                    End Try
                    Try
                        If objWDSelection IsNot Nothing Then ReleaseComObject(objWDSelection)
                        If objWDCtl1 IsNot Nothing Then ReleaseComObject(objWDCtl1)
                        ReleaseComObject(objWD)
                    Catch
                    End Try
                    objWDSelection = Nothing : objWD = Nothing : objWDCtl1 = Nothing
                    GC.Collect()
                End If
                Invoke(mEvtSuccessFailure, New Object() {"Word"})
                Logger.WriteLog("Error while exporting data to Word " & FormName & " " & ex.Message.ToString)
            Finally
                Invoke(mEvtCloseForm, New Object() {"CloseForceFully"})
            End Try
        End If
    End Sub

    Private Sub CreateWordTblHeader(ByRef PobjWdSelection As Object, ByVal pstrTitle As String, Optional ByVal pblnEndKey As Boolean = False)
        ' ###############################################################################
        '   Parameters     : PobjWdSelection -> Word selection object
        '                   pstrTitle -> passes the heading
        '                   pblnEndKey -> flag to indicate that control has to first go to the end key
        '                   of prse=ent document
        '   Returns        : None
        '   Pupose         : Creates the table title which would be passed as table heading in word
        '                    
        '   Date Created   : 01-Dec-06
        ' ###############################################################################

        If pblnEndKey = True Then
            PobjWdSelection.EndKey(6)
        End If
        ' Formatting set on the selection applies to the text typed next.
        PobjWdSelection.Font.Name = "Tahoma"
        PobjWdSelection.Font.Size = 8
        PobjWdSelection.Font.Bold = 1
        PobjWdSelection.Font.Underline = True
        ' Uppercases the title and appends user and time; the line break plus TypeParagraph leave
        ' the selection on a fresh paragraph, which CreateWordTable uses as the table position.
        PobjWdSelection.TypeText(UCase(pstrTitle) & "  User: " & UserName & "  Export Time: " & DateTime.Now.ToString & vbCrLf)
        PobjWdSelection.TypeParagraph
        ' Bold and underline are switched off so the table text does not inherit them.
        PobjWdSelection.Font.Bold = 0
        PobjWdSelection.Font.Underline = False
    End Sub

    Private Sub CreateWordTable(ByRef pobjWordDoc As Object, ByRef pobjWordSelection As Object, ByVal pobjLvwCtl As Control)
        ' ###############################################################################
        '   Parameters     : pobjWordDoc -> Word document object
        '                      pobjWordSelection -> Word selection object
        '                      pobjLvwCtl -> write the listview data into word doc
        '   Returns        : None
        '   Pupose         : Writes the listview data into the Word doc
        '   Date Created   : 01-Dec-06
        ' ###############################################################################
        Try
            Dim lvoLvwObj As ListView = CType(pobjLvwCtl, ListView)
            Dim ColumnsCount As Int32 = 0
            ColumnsCount = lvoLvwObj.Columns.Count
            Dim RowsCount As Int32 = 0
            RowsCount = lvoLvwObj.Items.Count
            Dim i, j, k, RowIndex As Int16
            Dim objRange, objTable
            Dim NonEmptyColList As ArrayList = New ArrayList
            ' The table is inserted at the current selection, with one heading row plus one row
            ' per item, and one column per list column, hidden ones included.
            objRange = pobjWordDoc.Range(pobjWordSelection.Range.Start, pobjWordSelection.Range.End)
            objTable = pobjWordDoc.Tables.Add(Range:=objRange, NumRows:=RowsCount + 1, NumColumns:=ColumnsCount, DefaultTableBehavior:=1, AutoFitBehavior:=2)
            ' Progress range is the item count plus one, the same as in the Excel export.
            Invoke(mEvtInitPbar, New Object() {CStr(RowsCount + 1)})
            For i = 1 To ColumnsCount
                If lvoLvwObj.Columns(i - 1).Width > 0 Then
                    objTable.Cell(1, i).Range.Text = lvoLvwObj.Columns(i - 1).Text
                Else
                    ' Despite its name, this list collects the indexes of zero-width columns,
                    ' which are deleted after filling.
                    NonEmptyColList.Add(i)
                End If
            Next
            ' Row 1 holds the headings, so item j goes to row j + 2.
            RowIndex = 1
            For j = 0 To RowsCount - 1
                RowIndex = RowIndex + 1
                Invoke(mEvtUpdPbar, New Object() {CStr(1)})
                With objTable
                    .Rows(RowIndex).Range.Font.Name = "Tahoma"
                    .Rows(RowIndex).Range.Font.Size = 8
                    For k = 0 To ColumnsCount - 1
                        ' Same write rule as the Excel export: a visible column, at least two
                        ' sub-items, and a column the item has.
                        If lvoLvwObj.Columns(k).Width > 0 AndAlso lvoLvwObj.Items(j).SubItems.Count > 1 AndAlso k < lvoLvwObj.Items(j).SubItems.Count Then
                            objTable.Cell(RowIndex, k + 1).Range.Text = lvoLvwObj.Items(j).SubItems(k).Text
                            objTable.Rows(RowIndex).Range.Font.Color = Drawing.ColorTranslator.ToOle(lvoLvwObj.Items(j).ForeColor)
                            ' Bold when any written cell reads TOTAL or the first sub-item is
                            ' blank, matching the Excel rule.
                            If lvoLvwObj.Items(j).SubItems(k).Text.Trim.ToUpper = "TOTAL" OrElse lvoLvwObj.Items(j).SubItems(0).Text = "" Then
                                objTable.Rows(RowIndex).Range.Font.Bold = True
                            End If
                        End If
                    Next
                End With
            Next

            ' Subtracting k offsets earlier deletions; with hidden columns 2 and 5, column 2 is
            ' deleted and then column 4.
            For k = 0 To NonEmptyColList.Count - 1
                objTable.Columns(CInt(NonEmptyColList.Item(k)) - k).Delete()
            Next
            ' Header formatting is applied after the deletions, to the remaining cells of row 1.
            objTable.Rows(1).Range.Font.Bold = 1
            objTable.Rows(1).Range.Font.Name = "Tahoma"
            objTable.Rows(1).Range.Font.Size = 8
            ReleaseComObject(objRange)
            ReleaseComObject(objTable)
            NonEmptyColList.Clear()
            NonEmptyColList = Nothing
            lvoLvwObj = Nothing
        Catch ex As Exception
            Throw New Exception(ex.Message.ToString)
        End Try
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ' ###############################################################################
        '   Parameters     : None
        '                      
        '   Returns        : None
        '   Pupose         : This is the click event of export button on Export form
        '   Date Created   : 01-Dec-06
        ' ###############################################################################
        If Not mExportThread Is Nothing Then
            ' Any previous worker is aborted before a new one is created.
            mExportThread.Abort()
            mExportThread = Nothing
        End If
        ' The thread runs the export method matching the checked option.
        If rbWord.Checked Then
            mExportThread = New System.Threading.Thread(AddressOf ExportToWord)
        End If
        If rbExcel.Checked Then
            mExportThread = New System.Threading.Thread(AddressOf ExportToExcel)
        End If
        mExportThread.Start()
    End Sub

    Private Sub frmExport_Closing(ByVal sender As Object, _
ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Aborts the worker thread; when the close comes from an export's Finally, that worker is
        ' still polling for the UI-side call to finish, so the abort ends its wait.
        If Not mExportThread Is Nothing Then
            mExportThread.Abort()
            mExportThread = Nothing

            GC.Collect()
        End If
    End Sub

    Private Sub frmExport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' ControlIndex and Title are read late-bound, so the controls must expose them, and an
            ' error here is only logged; if ListViewCtl1 is Nothing or its ControlIndex is not 1,
            ' the two inputs are swapped.
            If Not ListViewCtl1 Is Nothing AndAlso CObj(ListViewCtl1).ControlIndex = 1 Then
                mlobjLvw1 = ListViewCtl1
                mlobjLvw2 = ListViewCtl2
            Else
                mlobjLvw1 = ListViewCtl2
                mlobjLvw2 = ListViewCtl1
            End If
            If mlobjLvw1 IsNot Nothing Then
                mstrLvw1Title = CObj(mlobjLvw1).Title
                ' A blank title falls back to FormName; a Nothing title makes Trim throw, which
                ' the catch logs.
                If mstrLvw1Title.Trim = "" Then mstrLvw1Title = FormName
            End If

            If mlobjLvw2 IsNot Nothing Then
                mstrLvw2Title = CObj(mlobjLvw2).Title
                If mstrLvw2Title.Trim = "" Then mstrLvw2Title = FormName
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in Export form load " & ex.Message)
        End Try
    End Sub

End Class
