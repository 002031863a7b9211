' Lists an exchange's top-gaining scrips in a shared list control, fetched from a server either as
' live data or, when the history box is checked, for a weekly to yearly period. The combos and the
' two price-band boxes feed FillListView, which builds parallel name and value arrays and sends
' them with DisplayData as the callback. DisplayData moves onto the form's thread, fills the list
' on a zero status, then reapplies the per-user column order and widths from a text file through a
' Win32 list-view message. Selected rows can be turned into a script collection and opened as a
' temporary market watch.
Imports System.Runtime.InteropServices
Imports RecordSplitter
Imports Utilities
Imports System.IO
Imports Infrastructure

Public Class frmListTopGainers
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Holds the last market watch opened from this form; each call to OpenMarketWatch replaces it.
    ''' </summary>
    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As Search.SearchEventArgs
    ''' <summary>
    ''' Rebuilt from scratch by PopulateScripColl on every market-watch request, so it only ever
    ''' holds scripts from the current selection.
    ''' </summary>
    Private mobjScripColl As ScriptCollection
    Private Const LVM_FIRST As Integer = &H1000     'Common controls messages
    Private Const LVCF_ORDER As Integer = &H20
    ''' <summary>
    ''' Both are offsets from LVM_FIRST; +96 is the wide-character set-column message, which fits
    ''' the Auto charset of the SendMessage import below.
    ''' </summary>
    Private Const LVM_GETCOLUMN As Integer = LVM_FIRST + 95
    Private Const LVM_SETCOLUMN As Integer = LVM_FIRST + 96
    ''' <summary>
    ''' Header texts whose width is forced to 0. DisplayData clears it before each layout restore,
    ''' and SetColumnDtlsFrmFile and HideColumnsForCFBFSD read it.
    ''' </summary>
    Private mobjHideColList As New ArrayList
    ''' <summary>
    ''' Header texts in the order they were matched from the layout file; DisplayData falls back to
    ''' the list's own headers when the file gave none.
    ''' </summary>
    Private mobjTopGainerPosColHeaders As String()
    ''' <summary>
    ''' Passed ByRef so the structure is marshalled as a pointer to a list-view column record, as
    ''' the column messages expect.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Message As Integer, ByVal wParam As Integer, ByRef objLVCOLUMN As LV_COLUMN) As Integer
    End Function

    ''' <summary>
    ''' Fields follow the native list-view column record in order up to iOrder; only mask and iOrder
    ''' are filled here, and the mask tells the control to read iOrder alone.
    ''' </summary>
    Public Structure LV_COLUMN
        Public mask As Integer
        Public fmt As Integer
        Public cx As Integer
        Public pszText As String
        Public cchTextMax As Integer
        Public iSubItem As Integer
        Public iImage As Integer
        Public iOrder As Integer
    End Structure

    ''' <summary>
    ''' Values 0 to 6 follow the same order as the live request fields FillListView builds
    ''' (exchange, segment, market, group, top, high, low), and SIZE equals that count.
    ''' </summary>
    Public Enum Parameters As Integer
        ExchangeId = 0
        SegmentId = 1
        Market = 2
        GROUP = 3
        Top = 4
        High = 5
        Low = 6
        SIZE = 7
    End Enum

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        InitializeComponent_Custom()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub InitializeComponent_Custom()
        gobjUtilityEMS.FillExchangeCombo(cboExchange, True)
        gobjUtilityEMS.FillMarketCombo(cboMarket, True)
        gobjUtilityEMS.FillSegmentCombo(cboSegment, True, False)
        gobjUtilityEMS.SetExchangeId(cboExchange, _
        gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))
    End Sub

    ''' <summary>
    ''' Group/series stays hidden until an Equity market is chosen in
    ''' cboMarket_SelectedIndexChanged.
    ''' </summary>
    Private Sub frmListTopGainers_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_TOPGAINERS


        lblGroupSeries.Visible = False
        cboGroupSeries.Visible = False
        ' FindString returns -1 when no entry starts with "20", which leaves the combo with no
        ' selection.
        CboTop.SelectedIndex = CboTop.FindString("20")
        modMDI.ShowDockableMsgPnl(Me, pnlSearch, "Top Gainers", 3, ctlInheritedList, dockmanger)
        cboGroupSeries.SelectedValue = 0


        tbhigh.Text = ""
        tbLow.Text = ""
        ' The first fetch runs after Top defaults to 20 and the price band is cleared.
        FillListView()
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()
    End Sub

    ''' <summary>
    ''' The saved layout is reapplied after a user moves or resizes a column, but only when both
    ''' gblnLDBSelf and gblnLDBAll are False.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        If gblnLDBSelf = False AndAlso gblnLDBAll = False Then
            SetColumnDtlsFrmFile()
        End If

    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, cboSegment, False, Nothing, False)

    End Sub

    ''' <summary>
    ''' The market handler refreshes the segment combo first, then rebuilds the group/series combo
    ''' for the new market.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged

        gobjUtilityEMS.OnMarketChanged(cboExchange, cboMarket, cboSegment, False, Nothing, False)
        ' Dropping the old source first means no group or series list carries over from the
        ' previous market.
        cboGroupSeries.DataSource = Nothing

        If cboMarket.Text.Equals("Equity") = False Then


            lblGroupSeries.Visible = False
            cboGroupSeries.Visible = False
            Return
        End If

        lblGroupSeries.Visible = True
        cboGroupSeries.Visible = True
        ' ZALVITRO lists groups and NSE lists series. Any other exchange shows the combo with no items.
        If cboExchange.Text.Equals("ZALVITRO") Then

            lblGroupSeries.Text = "Group"
            cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctGroup(Constants.General.EX_ZALVITRO_VALUE, Constants.General.SELRANEX_EQUITY_VALUE, True)

        ElseIf cboExchange.Text.Equals("NSE") Then
            lblGroupSeries.Text = "Series"
            If gblnLDBSelf OrElse gblnLDBAll Then
                cboGroupSeries.DataSource = gobjUtilitySQLScript.GetDistinctSeries(False)
            Else
                cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctSeries(False)
            End If
        End If
    End Sub

    Private Sub btnCreateMW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateMW.Click
        OpenMarketWatch()
    End Sub
    'function is used to open the marketwatch with the top gainers loosers scrips
    Private Sub OpenMarketWatch()
        ' Nothing is opened when the list is empty or when none of the selected rows resolves to a
        ' script.
        If ctlInheritedList.Items.Count > 0 Then
            PopulateScripColl()
            If Not mobjScripColl Is Nothing AndAlso mobjScripColl.Count > 0 Then
                mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                ' The title carries the exchange text, e.g. "Top Gainers NSE".
                mobjTempMW = New TemporaryMW("Top Gainers " & cboExchange.Text, mobjSearchEventArg, "Default", False, False, True)
            End If
        End If
    End Sub
    'function is used to populate the scrip collection of the selected script

    Private Sub PopulateScripColl()
        Dim strArr As String()
        Dim lstScripsSelected As New ArrayList
        Dim arrStrExhgVal() As String
        Dim arrStrSelranexVal() As String
        Dim arrStrTokenVal() As String
        Dim strTrdCode As String
        Dim strSelranexType As String
        Dim strExchID As String
        Dim objScript As IScript

        ' Each call returns the selected rows' values for one column, so the three arrays are
        ' parallel by row index; a column mapped by the key maps but not shown in the list yields
        ' Nothing in slot 0.
        arrStrExhgVal = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.EXCHANGE, ""), KeyMaps.FormColumnMap).ActualColumnName)
        arrStrSelranexVal = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.MARKET, ""), KeyMaps.FormColumnMap).ActualColumnName)
        arrStrTokenVal = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOKEN, ""), KeyMaps.FormColumnMap).ActualColumnName)
        ' A new collection is made before the column check, so an early exit leaves it empty and
        ' OpenMarketWatch opens nothing.
        mobjScripColl = New ScriptCollection

        If arrStrExhgVal(0) Is Nothing OrElse arrStrSelranexVal(0) Is Nothing OrElse arrStrTokenVal(0) Is Nothing Then
            CommonDialog.MyMessage.Show("Please select Exchange,Segment and Token Columns from the SelectColumn option.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
            Exit Sub
        End If
        ' A row is skipped if any of its exchange, segment or token cells is blank after trimming.
        For intCntr As Integer = 0 To arrStrExhgVal.Length - 1
            If arrStrExhgVal(intCntr).Trim.Length > 0 AndAlso arrStrSelranexVal(intCntr).Trim.Length > 0 AndAlso arrStrTokenVal(intCntr).Trim.Length > 0 Then
                strExchID = gobjUtilityEMS.GetExchangeId(arrStrExhgVal(intCntr).Trim)
                ' The segment text becomes a segment id and then a market id, with an empty
                ' instrument name.
                strSelranexType = gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(gobjUtilityEMS.GetSegmentId(arrStrSelranexVal(intCntr).Trim), "")


                strTrdCode = arrStrTokenVal(intCntr).Trim
                strArr = New String() {strTrdCode, "^", strExchID, "^", strSelranexType}
                ' The key is token^exchange^market, so two selected rows for the same scrip, e.g.
                ' "1900005^1^1" twice, add one script only.
                If lstScripsSelected.Contains(String.Concat(strArr)) = False Then
                    lstScripsSelected.Add(String.Concat(strArr)) 'Format - 1900005^1^1

                    ' Scripts that the lookup cannot find are left out without a message.
                    objScript = gobjUtilityScript.GetScript(strExchID, strTrdCode, strSelranexType)

                    If Not objScript Is Nothing Then
                        mobjScripColl.Add(objScript)
                    End If

                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the requested name itself as the value.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return pstrName
    End Function

    Private Sub SetColumnDtlsFrmFile()
        Try
            ' The layout file lives in a folder named after the logged-in user under the start-up
            ' path.
            Dim strFilePath As String = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\" & "ListTopGainercollist.txt"
            If File.Exists(strFilePath) Then

                Dim rdReader As New StreamReader(strFilePath)
                Try

                ' Only the first line is read: column entries split by "|", each entry
                ' "name,order,width,..." with at least four comma-separated parts, of which the
                ' first three are used.
                Dim strColList As String = rdReader.ReadLine
                If Not strColList Is Nothing AndAlso strColList.Trim <> "" Then
                    Dim arColList As String() = strColList.Split("|")
                    If arColList.Length > 0 Then
                        Dim objColList As New ArrayList
                        ' EndUpdate sits in a Finally so repainting resumes even when an order or
                        ' width value fails to convert.
                        ctlInheritedList.BeginUpdate()
                        Try
                        For Each strColProp As String In arColList
                            Dim strColDet As String()
                            strColDet = strColProp.Split(",")
                            Dim blnresult As Boolean
                            If strColDet.Length >= 4 Then
                                For Each objItem As ColumnHeader In ctlInheritedList.Columns
                                    ' Header text is matched ignoring case and surrounding spaces;
                                    ' only the first matching column takes the entry, and file
                                    ' entries with no matching column are skipped.
                                    If strColDet(0).Trim.ToUpper = objItem.Text.Trim.ToUpper Then
                                        Dim lvColumn As New LV_COLUMN
                                        lvColumn.mask = LVCF_ORDER
                                        lvColumn.iOrder = CType(strColDet(1), Integer)

                                        ' Example: entry "LTP,2,80,x" moves the LTP column to
                                        ' display position 2 and, unless LTP is in the hide list,
                                        ' sets its width to 80.
                                        blnresult = SendMessage(ctlInheritedList.Handle, LVM_SETCOLUMN, objItem.Index, lvColumn)

                                        If Not mobjHideColList.Contains(objItem.Text) Then
                                            objItem.Width = CType(strColDet(2), Integer)
                                        Else
                                            objItem.Width = 0
                                        End If
                                        objColList.Add(objItem.Text)
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        Finally
                            ctlInheritedList.EndUpdate()
                        End Try
                        ' Built only from matched columns, in file order; a conversion error ends
                        ' the method before this line, leaving the previous headers in place.
                        mobjTopGainerPosColHeaders = CType(objColList.ToArray(GetType(String)), String())
                    End If
                End If
                Finally
                    rdReader.Close()
                End Try
                rdReader = Nothing
            Else
                ' On first use a template of the same name is copied from the start-up folder and
                ' the method runs again to read it; if the copy throws, the catch below ends the
                ' method with no message.
                File.Copy(Application.StartupPath & "\" & "ListTopGainercollist.txt", strFilePath)
                SetColumnDtlsFrmFile()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub HideColumnsForCFBFSD()
        ' Only widths change; hidden columns stay in the list at width 0.
        If Not mobjHideColList Is Nothing AndAlso mobjHideColList.Count > 0 Then
            For Each objItem As ColumnHeader In ctlInheritedList.Columns
                If mobjHideColList.Contains(objItem.Text) Then
                    objItem.Width = 0
                End If
            Next
        End If
    End Sub

    Private Sub tbhigh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbhigh.KeyDown

        ' Up and Down step the price by a fixed 0.05; nothing happens while the text is not
        ' numeric.
        If IsNumeric(tbhigh.Text) Then
            Dim dblHigh As Double
            Dim dblTickSize As Double = 0.05

            Try
                If (tbhigh.Text.Trim.Length() = 0) OrElse (tbhigh.Text.Trim = "/") Then
                    dblHigh = 0
                Else
                    dblHigh = Convert.ToDouble(tbhigh.Text)
                End If
                ' Example: Down on 10 gives 9.95, on 0.03 it first writes -0.02 and then 0, and on
                ' 0.05 it skips the subtraction and writes 0.
                If (dblTickSize > 0 AndAlso e.KeyCode = Keys.Down) Then
                    If (dblHigh <> dblTickSize) Then
                        tbhigh.Text = dblHigh - dblTickSize
                    End If
                    ' This checks the value after the step, so a result of 0 or below (Down at
                    ' exactly 0.05 too) is set to 0.
                    If (dblHigh - dblTickSize <= 0) Then
                        tbhigh.Text = "0"
                    End If
                ElseIf (dblTickSize > 0 AndAlso e.KeyCode = Keys.Up) Then
                    ' Up has no ceiling, e.g. 10 becomes 10.05.
                    tbhigh.Text = dblHigh + dblTickSize
                ElseIf e.KeyCode = Keys.Delete Then
                    ' Marking Delete handled stops other KeyDown handlers from processing it while
                    ' the text is numeric.
                    e.Handled = True
                End If


            Catch ex As Exception
                Logger.WriteLog("Error in tbHigh.keydown:" & ex.Message)
                Logger.WriteLog(" Value of TickSize " & CStr(dblTickSize))
            End Try
        End If
    End Sub

    Private Sub tbLow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbLow.KeyDown
        ' Same stepping rules as tbhigh_KeyDown, applied to the lower price band.
        If IsNumeric(tbLow.Text) Then
            Dim dblLow As Double
            Dim dblTickSize As Double = 0.05

            Try
                If (tbLow.Text.Trim.Length() = 0) OrElse (tbLow.Text.Trim = "/") Then
                    dblLow = 0
                Else
                    dblLow = Convert.ToDouble(tbLow.Text)
                End If
                If (dblTickSize > 0 AndAlso e.KeyCode = Keys.Down) Then
                    If (dblLow <> dblTickSize) Then
                        tbLow.Text = dblLow - dblTickSize
                    End If
                    ' This checks the value after the step, so a result of 0 or below (Down at
                    ' exactly 0.05 too) is set to 0.
                    If (dblLow - dblTickSize <= 0) Then
                        tbLow.Text = "0"
                    End If
                ElseIf (dblTickSize > 0 AndAlso e.KeyCode = Keys.Up) Then
                    tbLow.Text = dblLow + dblTickSize
                ElseIf e.KeyCode = Keys.Delete Then
                    e.Handled = True
                End If


            Catch ex As Exception
                Logger.WriteLog("Error in tbLow.keydown:" & ex.Message)
                Logger.WriteLog(" Value of TickSize " & CStr(dblTickSize))
            End Try
        End If
    End Sub

    Public Sub FillListView()
        ' Both arrays have ten slots; history mode fills eight and live mode seven, and the
        ' remaining slots stay Nothing.
        Dim arrStr(9), arrStrValues(9) As String
        ' History mode uses its own parameter names, sends a period and named price bands, and
        ' sends no group.
        If chkhistory.Checked Then
            arrStr(0) = "Action"
            arrStrValues(0) = "MOST_ACTIVE_BY_VOLUME"

            arrStr(1) = "PeriodName"
            ' If no period radio is checked, PeriodName is sent with no value; checking the
            ' history box always selects Weekly first.
            If radioWeekly.Checked Then
                arrStrValues(1) = "WEEKLY"
            ElseIf RadioMonthly.Checked Then
                arrStrValues(1) = "MONTHLY"
            ElseIf RadioQuaterly.Checked Then
                arrStrValues(1) = "QUARTERLY"
            ElseIf RadioYearly.Checked Then
                arrStrValues(1) = "YEARLY"
            End If

            arrStr(2) = "ExchangeID"
            arrStrValues(2) = gobjUtilityEMS.GetExchangeId(cboExchange)
            arrStr(3) = "MarketID"

            arrStrValues(3) = gobjUtilityEMS.GetMarketId(cboMarket)
            arrStr(4) = "SegmentID"

            arrStrValues(4) = gobjUtilityEMS.GetSegmentId(cboSegment)

            arrStr(5) = "Top"
            arrStrValues(5) = CboTop.Text

            arrStr(6) = "UpperPriceBand"
            arrStrValues(6) = tbhigh.Text

            arrStr(7) = "LowerPriceBand"
            arrStrValues(7) = tbLow.Text


        Else
            ' Live mode takes its first three field names from the TopGainerBean constants and
            ' sends the group/series text even when that combo is hidden.
            arrStr(0) = Constants.TopGainerBean.f_ExId
            arrStrValues(0) = gobjUtilityEMS.GetExchangeId(cboExchange)
            arrStr(1) = Constants.TopGainerBean.f_SegmentId
            arrStrValues(1) = gobjUtilityEMS.GetSegmentId(cboSegment)

            arrStr(2) = Constants.TopGainerBean.f_Market
            arrStrValues(2) = gobjUtilityEMS.GetMarketId(cboMarket)


            arrStr(3) = "Group"
            arrStrValues(3) = cboGroupSeries.Text

            arrStr(4) = "Top"
            arrStrValues(4) = CboTop.Text

            arrStr(5) = "High"
            arrStrValues(5) = tbhigh.Text

            arrStr(6) = "Low"
            arrStrValues(6) = tbLow.Text
        End If
        ' The callback is handed to the request, so the list is filled later in DisplayData rather
        ' than in this method.
        Dim objResponseDeleg As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayData)

        Try
            If chkhistory.Checked Then
                ' The history servlet name is fixed here, while the live one comes from the
                ' TopGainerBean constants.
                GetDataFromServer("MarketAtGlancePeriodical", arrStr, arrStrValues, False, objResponseDeleg, False, "")

            Else
                GetDataFromServer(Constants.TopGainerBean.SERVLET_NAME_LIST_TOP_GAINERS, arrStr, arrStrValues, False, objResponseDeleg, False, "")


            End If

        Catch ex As Exception
            ' Only errors raised while starting the request reach this message; a bad reply is
            ' reported by DisplayData.
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Toggling history switches which request FillListView builds but does not fetch; the new mode
    ''' applies from the next Find.
    ''' </summary>
    Private Sub chkhistory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkhistory.CheckedChanged
        If chkhistory.Checked = True Then
            grphistory.Enabled = True
            radioWeekly.Checked = True
            ' Group/series is disabled because the periodical request has no group field.
            cboGroupSeries.Enabled = False
        Else
            grphistory.Enabled = False
            cboGroupSeries.Enabled = True
        End If
        ' The list is flagged so the columns of the other request type can replace the current
        ' ones, and its context menu is hidden in history mode.
        ctlInheritedList.ColumnsChanged = True
        ctlInheritedList.ShowContextMenu = Not chkhistory.Checked
    End Sub

    Private Sub DisplayData(ByVal pstrResult As String)
        ' The reply comes on the request's thread; the list is filled on the form's own.
        If InvokeRequired Then
            BeginInvoke(New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayData), pstrResult)
            Exit Sub
        End If
        CheckForIllegalCrossThreadCalls = False
        ctlInheritedList.ClearObjects()

        Dim objRecordHelper As New RecordHelper(pstrResult)
        ' Field (0,0) of the reply is a status code: 0 means rows follow, anything else means
        ' field (0,1) holds the message shown below.
        If Convert.ToInt16(objRecordHelper.getField(0, 0)) = 0 Then

            ctlInheritedList.SetMessage(pstrResult)
            ' The hide list is emptied before the layout restore, so every column matched in the
            ' file gets its saved width.
            mobjHideColList.Clear()
            SetColumnDtlsFrmFile()
            ' When the layout file could not be read or matched no columns, the headers come
            ' straight from the list instead.
            If mobjTopGainerPosColHeaders Is Nothing Then
                mobjTopGainerPosColHeaders = ctlInheritedList.GetColumnHeaders
            End If
        Else
            CommonDialog.MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
        End If
    End Sub

End Class
