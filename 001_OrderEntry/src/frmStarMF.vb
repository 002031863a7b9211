' Lets a user search mutual fund schemes by scheme code, AMC code and scheme name, shows the
' matches in a virtual list, and opens a buy or redeem window for the chosen row. A search first
' writes a column header specification into the shared string builder, then a BackgroundWorker
' hands that builder to the scheme fetch, which returns it with the rows added. The completion
' handler parses the text into the list and reapplies a per-user column order and width layout
' read from a text file, using a Win32 ListView message. A flag blocks a second search until the
' first one completes or fails. The buttons, the F1/F2 and keypad +/- keys and the IBaseForm
' queries all act on the selected row, and they select the first row when none is selected.
Imports System.ComponentModel
Imports System.Text
Imports System.Runtime.InteropServices

Public Class frmStarMF
    Implements IBaseForm

    Public Shared mobjSQLLiteCon As Finisar.SQLite.SQLiteConnection

    ''' <summary>
    ''' Shared across threads in a fixed order: FillListViewHeaders fills it on the UI thread, the
    ''' worker replaces it with the fetch result, and the completion handler parses it.
    ''' </summary>
    Private lstrStringBuilder As StringBuilder
    Private mobjScriptMasterBW As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Set when a search starts. Cleared on both the success path and the error path of the
    ''' completion handler, so a failed search does not block later ones.
    ''' </summary>
    Private mblnsearchincomplete As Boolean

    Private mobjfrmStarMFBuySell As frmStarMFBuySell
    ''' <summary>
    ''' Column header texts whose width is forced to 0 when the saved layout is applied. It is
    ''' emptied after every search.
    ''' </summary>
    Private mobjHideColList As New ArrayList()
    ''' <summary>
    ''' Header texts in the saved display order. The layout file fills it, and the list's own
    ''' headers fill it only while it is still Nothing.
    ''' </summary>
    Private mobjStarMFPosColHeaders() As String

#Region "Declarations for change column position by dragging the column header"
    Private Const LVM_FIRST = &H1000
    Private Const LVCF_ORDER = 32
    ''' <summary>
    ''' These are the standard ListView message numbers: LVM_GETCOLUMN is &amp;H1000 + 95 =
    ''' &amp;H105F and LVM_SETCOLUMN is &amp;H1060. LVCF_ORDER (32, i.e. &amp;H20) marks only iOrder
    ''' as valid.
    ''' </summary>
    Private Const LVM_GETCOLUMN = (LVM_FIRST + 95)
    Private Const LVM_SETCOLUMN = (LVM_FIRST + 96)
    ''' <summary>
    ''' Field order and types must match the Win32 LVCOLUMN layout, because the structure is passed
    ''' by reference straight to SendMessage.
    ''' </summary>
    Public Structure LV_COLUMN
        Dim mask As Integer
        Dim fmt As Integer
        Dim cx As Integer
        Dim pszText As String
        Dim cchTextMax As Integer
        Dim iSubItem As Integer
        Dim iImage As Integer
        Dim iOrder As Integer
    End Structure
    ''' <summary>
    ''' Auto lets the runtime pick the ANSI or Unicode entry point and string marshalling. The ByRef
    ''' structure becomes a pointer in lParam.
    ''' </summary>
    Public Declare Auto Function SendMessage Lib "user32.dll" _
     (ByVal hWnd As IntPtr, ByVal Message As Integer, _
      ByVal wParam As Integer, ByRef objLVCOLUMN As LV_COLUMN) As Integer

#End Region

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        'This call is required by the designer.
        InitializeComponent()

        FasTradeListview.ObjectListView.UseColor = True 'Fast - the flag used to check whether cell color is there or not in Vs2010Renderer.
        ' The AMC code and scheme type choices are loaded once, when the form is built, before
        ' Load runs.
        AddContractAutoCompleteTextBox()
    End Sub

    ''' <summary>
    ''' Actions needed to be performed when a from is loaded
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub frmStarMF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Added to run the BW to retreive the ScriptMasterList
        mobjScriptMasterBW = New BackgroundWorker()
        mobjScriptMasterBW.WorkerReportsProgress = True
        InheritedVirtualList1.GridLines = False 'Fast statement after dragging we don't need any coldr of gridlines.
        ' The handlers are attached to the new worker created just above. The instance from the
        ' field initializer is replaced and never receives handlers.
        AddHandler mobjScriptMasterBW.DoWork, AddressOf mobjScriptMasterBW_dowork
        AddHandler mobjScriptMasterBW.RunWorkerCompleted, AddressOf mobjScriptMasterBW_RunWorkerCompleted
        Me.Focus()
        cmbSerachAmcCode.Focus()
    End Sub

    ''' <summary>
    ''' Places a purchase order
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuy.Click
        ' True means purchase and False means not an edit. btnSell and the keys use the same call
        ' with False for purchase.
        PlaceOrder(True, False)
    End Sub

    ''' <summary>
    ''' Places a redemption order
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSell.Click
        PlaceOrder(False, False)
    End Sub


    ''' <summary>
    ''' Fetches contract for the given selction criteria when search btn is clicked
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        If mblnsearchincomplete Then Exit Sub 'Fast we are restricting the UI to load the data for more than one time.
        mblnsearchincomplete = True
        Me.Cursor = Cursors.WaitCursor
        ' Must run before RunWorkerAsync, because it recreates the builder that the worker appends
        ' its rows to.
        FillListViewHeaders()
        Me.Invalidate()
        ' The control texts are read here on the UI thread, so the worker never touches controls.
        ' DoWork reads them back by index 0, 1 and 2 in this same order.
        mobjScriptMasterBW.RunWorkerAsync(New String() {txtSearchSchemeCode.Text, cmbSerachAmcCode.Text, CmbSearchSchemeName.Text})
        InheritedVirtualList1.GridLines = False      'Fast line no gridlines. 
    End Sub

    Private Sub cmbSerachAmcCode_SelectedIndexChanged() Handles cmbSerachAmcCode.SelectedIndexChanged

        ' Clears the scheme name text and its choices, then reloads the choices for the newly
        ' selected AMC code, so names from the previous AMC are not offered.
        CmbSearchSchemeName.Text = ""
        CmbSearchSchemeName.Choices = Nothing
        CmbSearchSchemeName.Choices = gobjUtilityScript.GetStarMFSchemeName(cmbSerachAmcCode.Text, False)
    End Sub

    ''' <summary>
    ''' Fetches Listview headers
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillListViewHeaders()
        InheritedVirtualList1.Clear()
        With InheritedVirtualList1
            .Clear()
            .View = View.Details
            .GridLines = True
            .FullRowSelect = True
            .Visible = True
            .Enabled = True

            ' Sections are separated by "~" and fields by "|". Each per-column section below must
            ' hold exactly 29 entries, matching the 29 named in the first section and the column
            ' names that follow.
            lstrStringBuilder = New StringBuilder()

            lstrStringBuilder.Append("0||1|29~")                                       'No. of viewable levels||Viewable Cols||No. of frozen Cols(With left to right sequence)|no of columns to be freezed | get data Based on Selection
            lstrStringBuilder.Append("UniqueNo")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("SchemeCode")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("RTA Scheme Code")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("AMC Scheme Code")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("ISIN")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("AMC Code")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Scheme Name")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Purchase Transaction mode")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Minimum Purchase Amount")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Additional Purchase Amount Multiple")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Maximum Purchase Amount")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Purchase Allowed")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Purchase CutoffTime")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Redemption Transaction Mode")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Minimum Redemption Qty")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Redemption Qty Multiplier")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Maximum Redemption Qty")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Redemption Allowed")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Redemption CutoffTime")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("RTA Agent Code")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("AMC Active Flag")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Dividend Reinvestment Flag")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Scheme Type")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("SIP FLAG")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("STP FLAG")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("SWP FLAG")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("SETTLEMENT TYPE")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Purchase Amount Multiplier")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("NAV")
            lstrStringBuilder.Append("~")

            ' One code per column, in the same order as the names: the first eight columns get one
            ' code and the remaining 21 get the other.
            lstrStringBuilder.Append("SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO")
            lstrStringBuilder.Append("~")
            ' A default width of 100 for each of the 29 columns. The saved layout may replace
            ' these later.
            lstrStringBuilder.Append("100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100")
            lstrStringBuilder.Append("~")
            ' One-based positions 1 to 29, in column order. The closing "~" ends the header part
            ' before the fetch adds its data.
            lstrStringBuilder.Append("1|2|3|4|5|6|7|8|9|10|11|12|13|14|15|16|17|18|19|20|21|22|23|24|25|26|27|28|29")
            lstrStringBuilder.Append("~")

        End With
    End Sub

    ''' <summary>
    ''' Ths is actual Bg worker which fetch the data form db
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mobjScriptMasterBW_dowork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim larrArgs As String() = CType(e.Argument, String())
        ' Runs on the worker thread. The returned builder replaces the field, and the completion
        ' handler reads it afterwards on the UI thread.
        lstrStringBuilder = gobjUtilityScript.GetStraMFContracts(lstrStringBuilder, larrArgs(0), larrArgs(1), larrArgs(2), String.Empty)
    End Sub

    Private Sub mobjScriptMasterBW_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ' On a fetch error the list stays as FillListViewHeaders cleared it. The cursor and the
        ' search flag are restored so the user can retry.
        If e.Error IsNot Nothing Then
            Infrastructure.Logger.WriteLog("Error in frmStarMF search : " + e.Error.Message)
            MessageBox.Show(e.Error.Message)
            Me.Cursor = Cursors.Default
            mblnsearchincomplete = False
            Return
        End If
        InheritedVirtualList1.BeginUpdate()
        'Fast now new static very good initialization of listview
        InheritedVirtualList1.ColumnsChanged = True
        ' Drops the final character of the accumulated text before it is split into records.
        lstrStringBuilder.Remove(lstrStringBuilder.Length - 1, 1)

        Dim lobjRecord As RecordSplitter.RecordHelper

        lobjRecord = New RecordSplitter.RecordHelper(lstrStringBuilder.ToString())


        InheritedVirtualList1.SetMessage(lobjRecord)


        InheritedVirtualList1.EndUpdate()

        mobjHideColList.Clear() 'Fast for hidden the column on column select.
        ' SetMessage rebuilds the columns in the order set in the header specification, so the
        ' user's saved order and widths are applied again after every search.
        SetColumnDtlsFrmFile() 'Fast Method call to set the column header and width position which is stored in text file.


        ' The fallback only takes effect on the first search whose layout file gave no entries.
        ' After that the field keeps its value.
        If mobjStarMFPosColHeaders Is Nothing Then
            mobjStarMFPosColHeaders = InheritedVirtualList1.GetColumnHeaders()
        End If

        Me.Cursor = Cursors.Default
        InheritedVirtualList1.[Select]()
        mobjScriptMasterBW.Dispose()
        mblnsearchincomplete = False
    End Sub

    ''' <summary>
    ''' Set the column position on the basis of Stored Txt file
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetColumnDtlsFrmFile()
        Try
            ' The per-user layout file lives at StartupPath\<UserId>\ListStarMFrcollist.txt.
            Dim lstrFile As String = Application.StartupPath & "\" & CStr(gobjUtilityLoginDetails.UserId) & "\" & "ListStarMFrcollist.txt"

            If IO.File.Exists(lstrFile) Then
                Dim lobjStreamReader As New IO.StreamReader(lstrFile)
                Try
                Dim lstrdata As String

                ' Only the first line is read. It holds "|"-separated entries, each
                ' "name,order,width,..." with at least four comma fields. For example
                ' "NAV,3,120,x" moves the NAV column to display slot 3 and gives it a width of
                ' 120.
                lstrdata = lobjStreamReader.ReadLine()
                If lstrdata IsNot Nothing Then
                    If lstrdata.Trim <> "" Then
                        'Gets the column name and their width at which position
                        Dim larrColList As String() = lstrdata.Split("|"c)
                        Dim inOrder As Boolean
                        If larrColList.Length > 0 Then
                            Dim larrColHead As New ArrayList()
                            Dim larrData As String()
                            InheritedVirtualList1.BeginUpdate()
                            Try
                            For Each strColData As String In larrColList
                                larrData = strColData.Split(","c)
                                ' Entries with fewer than four comma fields are skipped, and so
                                ' are names that match no column.
                                If larrData.Length >= 4 Then
                                    For Each lobjHeader As ColumnHeader In InheritedVirtualList1.Columns
                                        ' The match trims both sides and ignores case. Exit For
                                        ' stops at the first column that matches.
                                        If (larrData(0).Trim.ToUpper = lobjHeader.Text.Trim.ToUpper) Then
                                            'Now we have to simulating the dragdrop with LISTVIEW(change column position)
                                            Dim objLVCOl As New LV_COLUMN()
                                            objLVCOl.mask = LVCF_ORDER
                                            objLVCOl.iOrder = CInt(larrData(1))
                                            ' wParam is the column's creation index, while iOrder
                                            ' is the display slot it is moved to. A non-numeric
                                            ' order or width makes CInt throw, which jumps to the
                                            ' outer Catch after both Finally blocks run.
                                            inOrder = (SendMessage(InheritedVirtualList1.Handle, LVM_SETCOLUMN, lobjHeader.Index, objLVCOl) <> 0)
                                            If Not mobjHideColList.Contains(lobjHeader.Text) Then
                                                lobjHeader.Width = CInt(larrData(2))
                                            Else
                                                lobjHeader.Width = 0
                                            End If
                                            ' Collects only the matched headers, in the file's
                                            ' entry order, which becomes the new saved order.
                                            larrColHead.Add(lobjHeader.Text)
                                            Exit For
                                        End If


                                    Next
                                End If
                            Next
                            Finally
                                ' EndUpdate must run even when an entry fails to parse. Otherwise
                                ' the list would stay frozen without repainting.
                                InheritedVirtualList1.EndUpdate()
                            End Try
                            mobjStarMFPosColHeaders = CType(larrColHead.ToArray(GetType(String)), String())
                        End If
                    End If
                End If
                Finally
                    lobjStreamReader.Close()
                End Try
                lobjStreamReader = Nothing
            Else
                'File copied if no file in the position of user.
                IO.File.Copy(Application.StartupPath & "\" & "ListStarMFrcollist.txt", lstrFile)
                SetColumnDtlsFrmFile() 'call itsef
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in frmStarMF.SetColumnDtlsFrmFile : " + ex.Message)
        End Try
    End Sub

    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles InheritedVirtualList1.ColumnResizePositionComplete
        ' Reapplies the stored file layout each time the list reports that a column resize or move
        ' has completed.
        SetColumnDtlsFrmFile()
    End Sub



    Private Sub AddContractAutoCompleteTextBox()
        cmbSerachAmcCode.Choices = gobjUtilityScript.GetDistinctStarMFAMCCode()

        cmbSchemeType.Choices = gobjUtilityScript.GetDistinctStarMFSchemeType()

    End Sub

    Public Sub PlaceOrder(ByVal pblnIsPurchase As Boolean, ByVal pblnIsEdit As Boolean)
        ' With rows but no selection, the first row is selected. With no rows, for example after a
        ' grid filter, there is nothing to order.
        If InheritedVirtualList1.SelectedIndices.Count = 0 AndAlso InheritedVirtualList1.GetItemCount > 0 Then
            InheritedVirtualList1.SelectedIndex = 0 'select first row by default
        ElseIf InheritedVirtualList1.GetItemCount = 0 Then 'if the vlaue is not seleted and the count=0 then return from here(in case of filter applied from grid cell value).
            Return
        End If

        Dim colLTP As Int32, colScriptCode As Int32, colSchemeCode As Int32, colAMCScriptCode As Int32
        colLTP = -1
        colScriptCode = -1
        colSchemeCode = -1
        colAMCScriptCode = -1
        ' The indexes come from creation order, so moving a column on screen does not change them.
        ' With the header specification, SchemeCode is at 1 and NAV at 28, so the loop exits at
        ' icount 28. A column found at index 0 does not count toward the early exit.
        For icount As Integer = 0 To InheritedVirtualList1.Columns.Count - 1
            If InheritedVirtualList1.Columns(icount).Text = "SchemeCode" Then
                colScriptCode = icount
            End If

            If InheritedVirtualList1.Columns(icount).Text = "NAV" Then
                colLTP = icount
            End If
            If colScriptCode > 0 AndAlso colLTP > 0 Then
                Exit For
            End If
        Next

        ' One buy/sell window is reused. A new one is built only when none exists or the last one
        ' was closed and disposed.
        If mobjfrmStarMFBuySell Is Nothing OrElse mobjfrmStarMFBuySell.IsDisposed Then
            ' Passes the selected row's scheme code, its NAV and column 0 (UniqueNo), plus the
            ' purchase and edit flags.
            mobjfrmStarMFBuySell = New frmStarMFBuySell(InheritedVirtualList1.GetItemAt(InheritedVirtualList1.SelectedIndices(0), colScriptCode), InheritedVirtualList1.GetItemAt(InheritedVirtualList1.SelectedIndices(0), colLTP), InheritedVirtualList1.GetItemAt(InheritedVirtualList1.SelectedIndices(0), 0), pblnIsPurchase, pblnIsEdit, "", Nothing)
            ' The window opens as a non-tabbed MDI child of the main form and stays on top as a
            ' fixed tool window.
            mobjfrmStarMFBuySell.MdiParent = gfrmMDIMain
            mobjfrmStarMFBuySell.IS_OpenInTab = False
            mobjfrmStarMFBuySell.TopMost = True
            mobjfrmStarMFBuySell.StartPosition = FormStartPosition.Manual
            mobjfrmStarMFBuySell.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
            mobjfrmStarMFBuySell.Show()
        Else
            ' For an open window, the new row and mode are pushed into it, and it is brought to
            ' the front instead of being recreated.
            mobjfrmStarMFBuySell.SetValuesTotheControl(InheritedVirtualList1.GetItemAt(InheritedVirtualList1.SelectedIndices(0), colScriptCode), InheritedVirtualList1.GetItemAt(InheritedVirtualList1.SelectedIndices(0), colLTP), InheritedVirtualList1.GetItemAt(InheritedVirtualList1.SelectedIndices(0), 0), pblnIsPurchase, pblnIsEdit)
            mobjfrmStarMFBuySell.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
            mobjfrmStarMFBuySell.Show()
            mobjfrmStarMFBuySell.BringToFront()
        End If
    End Sub

    Private Sub frmStarMF_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'this code has been added to speedup back office oerder entry
        If e.KeyCode = Keys.F1 OrElse e.KeyValue = CInt(Keys.Add) Then
            PlaceOrder(True, False)
            e.Handled = True
        ElseIf e.KeyCode = Keys.F2 OrElse e.KeyValue = CInt(Keys.Subtract) Then
            PlaceOrder(False, False)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Get Values based on name passed
    ''' </summary>
    ''' <param name="pstrName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Dim lobjValue As Object = Nothing
        Dim lintIndex As Integer

        ' As in PlaceOrder, a query selects the first row when none is selected. An empty list
        ' returns Nothing.
        If InheritedVirtualList1.SelectedIndices.Count = 0 AndAlso InheritedVirtualList1.GetItemCount > 0 Then
            InheritedVirtualList1.SelectedIndex = 0 'select first row by default
        ElseIf InheritedVirtualList1.GetItemCount = 0 Then 'if the vlaue is not seleted and the count=0 then return from here(in case of filter applied from grid cell value).
            Return lobjValue
        End If

        Try
            If pstrName IsNot Nothing AndAlso pstrName.Trim().Length > 0 Then
                ' Names are trimmed and compared without regard to case. A blank or unknown name
                ' returns Nothing.
                Select Case pstrName.Trim().ToUpper
                    Case "EXCHANGE"
                        lobjValue = Constants.General.EX_ZALVITRO_VALUE
                    Case "MARKET"
                        lobjValue = Constants.General.SELRANEX_MF_VALUE
                    Case "SYMBOL"
                        ' Stays -1 when no SchemeCode column exists. Any exception inside the Try
                        ' is logged and Nothing is returned.
                        lintIndex = -1
                        For lintcount As Integer = 0 To InheritedVirtualList1.Columns.Count - 1
                            If InheritedVirtualList1.Columns(lintcount).Text = "SchemeCode" Then
                                lintIndex = lintcount
                                Exit For
                            End If
                        Next
                        lobjValue = InheritedVirtualList1.GetItemAt(InheritedVirtualList1.SelectedIndices(0), lintIndex)
                End Select
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in frmStarMF.GetValue : " + ex.Message)
            Return lobjValue
        End Try

        Return lobjValue
    End Function

End Class
