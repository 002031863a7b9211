' Asks a server for the most active scrips by value and shows the reply in the inherited list. The
' query uses the exchange, segment, market, group or series, top count and high and low price
' chosen on the form. FillListView packs these into parallel name and value arrays for the live
' servlet, or for a periodical one when the history box is ticked. DisplayData receives the reply
' through a callback, fills the list and reapplies the user's saved column order and widths from a
' text file. Selected rows can then be opened as a temporary market watch.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Utilities.clsDataService
Imports Constants.MostActiveByValueBean
Imports CommonDialog
Imports Utilities
Imports Infrastructure

Public Class frmListMostActiveByValue
    Inherits GUI.cmpForm
    Implements IBaseForm
    ''' <summary>
    ''' Holds the market watch opened most recently by OpenMarketWatch; it is replaced each time a
    ''' non-empty scrip collection is built.
    ''' </summary>
    Dim mobjTempMW As TemporaryMW
    Dim mobjSearchEventArg As Search.SearchEventArgs
    ''' <summary>
    ''' Rebuilt from scratch on every PopulateScripColl call, so it only ever holds scrips from the
    ''' current selection.
    ''' </summary>
    Dim mobjScripColl As Utilities.ScriptCollection

    ''' <summary>
    ''' With the mask set to LVCF_ORDER, an LVM_SETCOLUMN message reads only the iOrder field, so a
    ''' column's display position changes while its text and width are left alone.
    ''' </summary>
    Private Const LVM_FIRST As Integer = &H1000
    Private Const LVCF_ORDER As Integer = &H20
    Private Const LVM_GETCOLUMN As Integer = LVM_FIRST + 95
    Private Const LVM_SETCOLUMN As Integer = LVM_FIRST + 96
    ''' <summary>
    ''' The field order follows the native list-view column structure that SendMessage passes to the
    ''' control, so the fields must not be reordered.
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
    ''' The values match the slot indexes the live branch of FillListView fills, and Size equals the
    ''' seven slots used there.
    ''' </summary>
    Public Enum Parameters As Integer
        ExchangeId = 0
        SegmentId = 1
        Market = 2
        GROUP = 3
        Top = 4
        High = 5
        Low = 6
        Size = 7
    End Enum

    ''' <summary>
    ''' The structure is passed ByRef, so the native call receives a pointer to it.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Message As Integer, _
    ByVal wParam As Integer, ByRef objLVCOLUMN As LV_COLUMN) As Integer
    End Function
    ''' <summary>
    ''' Header texts of columns to keep hidden; SetColumnDtlsFrmFile and HideColumnsForCFBFSD give
    ''' these columns a width of 0. DisplayData clears it before each layout pass.
    ''' </summary>
    Private mobjHideColList As New ArrayList
    ''' <summary>
    ''' Header texts in the order the saved layout file gave them. DisplayData falls back to the
    ''' list's own headers while this is still Nothing.
    ''' </summary>
    Private mobjActiveVolumePosColHeaders() As String

#Region "Default Method"
    ''' <summary>
    ''' InitializeComponent must run first, so the combos exist before InitializeComponent_Custom
    ''' fills them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Call InitializeComponent_Custom()
    End Sub
    Private Sub InitializeComponent_Custom()
        gobjUtilityEMS.FillExchangeCombo(Me.cboExchange, True)
        gobjUtilityEMS.FillMarketCombo(Me.cboMarket, True)
        gobjUtilityEMS.FillSegmentCombo(Me.cboSegment, True, False)
        gobjUtilityEMS.SetExchangeId(Me.cboExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))
    End Sub

#End Region

#Region "Form Event"

    ''' <summary>
    ''' FillListView runs before Top is set to 20 and the price boxes are cleared, so the first
    ''' request reads whatever those controls hold at that moment.
    ''' </summary>
    Private Sub frmListMostActiveByValue_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVALUE
        Call FillListView()
        lblGroupSeries.Visible = False
        cboGroupSeries.Visible = False
        Me.CboTop.SelectedIndex = Me.CboTop.FindString("20")
        ShowDockableMsgPnl(Me, Me.pnlSearch, "Most Active By Value", 3, Me.ctlInheritedList, Me.dockmanger)
        Me.cboGroupSeries.SelectedValue = 0
        Me.tbhigh.Text = ""
        Me.tbLow.Text = ""
    End Sub
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#Region "Event Bubbling for Inherited List"
    ''' <summary>
    ''' After the user moves or resizes a column, the file layout is applied again, but only when
    ''' neither LDB flag is set.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        If gblnLDBSelf = False AndAlso gblnLDBAll = False Then
            SetColumnDtlsFrmFile()
        End If
    End Sub
#End Region
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(Me.cboExchange, Me.cboMarket, Me.cboSegment, True, Nothing, False)
    End Sub
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        gobjUtilityEMS.OnMarketChanged(Me.cboExchange, Me.cboMarket, Me.cboSegment, False, Nothing, False)
        ' Cleared first, so a non-equity market, or an exchange other than ZALVITRO or NSE, leaves the
        ' list empty.
        cboGroupSeries.DataSource = Nothing
        ' Group or series is offered only when the market text is exactly "Equity". The exchange
        ' text then chooses the label and the source: the group list for ZALVITRO, or the series
        ' list for NSE. For NSE the series list comes from the SQL script utility when either LDB
        ' flag is set.
        If Me.cboMarket.Text.Equals("Equity") = False Then
            lblGroupSeries.Visible = False
            cboGroupSeries.Visible = False
        Else
            lblGroupSeries.Visible = True
            cboGroupSeries.Visible = True
            If Me.cboExchange.Text.Equals("ZALVITRO") Then
                lblGroupSeries.Text = "Group"
                cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctGroup(Constants.General.EX_ZALVITRO_VALUE, Constants.General.SELRANEX_EQUITY_VALUE, True)
            ElseIf Me.cboExchange.Text.Equals("NSE") Then
                lblGroupSeries.Text = "Series"
                If gblnLDBSelf OrElse gblnLDBAll Then
                    cboGroupSeries.DataSource = gobjUtilitySQLScript.GetDistinctSeries(False)
                Else
                    cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctSeries(False)
                End If
            End If
        End If
    End Sub
    Private Sub btnCreateMW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateMW.Click
        OpenMarketWatch()
    End Sub
    ''' <summary>
    ''' Nothing opens when the list is empty or when no selected row resolves to a scrip. The window
    ''' title ends with the exchange combo's text.
    ''' </summary>
    Private Sub OpenMarketWatch()
        If Me.ctlInheritedList.Items.Count > 0 Then
            Call PopulateScripColl()
            If Not mobjScripColl Is Nothing AndAlso mobjScripColl.Count > 0 Then
                mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                mobjTempMW = New TemporaryMW("Most Active By Value " & Me.cboExchange.Text, mobjSearchEventArg, "Default", False, False, True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The three arrays are read as parallel by index, one entry per selected row. A row counts
    ''' only when its exchange, market and token are all non-blank. The market id comes from the
    ''' segment id of the market column text. Each row gives the key token^exchangeId^marketId. For
    ''' example, two selected rows with token 22 on exchange id 1 and market id 1 both give
    ''' "22^1^1", so only one script is fetched.
    ''' </summary>
    Private Sub PopulateScripColl()
        Dim lobjScript As Utilities.IScript
        Dim lstrExchangeValue, lstrToken As String
        Dim lstrMarketId As String
        Dim lstrIdCombination As String
        Dim tokens() As String
        Dim exchanges() As String
        Dim lstrMarket() As String
        Dim mobjIdCombination As New ArrayList

        ' The column names come from the base form's two-argument GetValue key map, not from this
        ' form's IBaseForm.GetValue.
        exchanges = Me.ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.EXCHANGE, ""), KeyMaps.FormColumnMap).ActualColumnName)
        lstrMarket = Me.ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.MARKET, ""), KeyMaps.FormColumnMap).ActualColumnName)
        tokens = Me.ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOKEN, ""), KeyMaps.FormColumnMap).ActualColumnName)

        mobjScripColl = New Utilities.ScriptCollection
        ' Only the first slot of each array is checked. A Nothing there is taken to mean the
        ' column is not shown, and the user is asked to add it.
        If exchanges(0) IsNot Nothing AndAlso lstrMarket(0) IsNot Nothing AndAlso tokens(0) IsNot Nothing Then
            For lintOuterCount As Integer = 0 To exchanges.Length - 1
                If exchanges(lintOuterCount).Trim.Length > 0 AndAlso lstrMarket(lintOuterCount).Trim.Length > 0 AndAlso tokens(lintOuterCount).Trim.Length > 0 Then
                    lstrExchangeValue = gobjUtilityEMS.GetExchangeId(exchanges(lintOuterCount).Trim)
                    lstrMarketId = CStr(gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(gobjUtilityEMS.GetSegmentId(lstrMarket(lintOuterCount).Trim), ""))
                    lstrToken = tokens(lintOuterCount).Trim
                    lstrIdCombination = lstrToken & "^" & lstrExchangeValue & "^" & lstrMarketId
                    If Not mobjIdCombination.Contains(lstrIdCombination) Then
                        mobjIdCombination.Add(lstrIdCombination)
                        ' CInt and CLng throw if an id or token is not numeric; no Catch here
                        ' handles that. A row for which GetScript returns Nothing is left out
                        ' without a message.
                        lobjScript = gobjUtilityScript.GetScript(CInt(lstrExchangeValue), CLng(lstrToken), CInt(lstrMarketId))
                        If Not lobjScript Is Nothing Then
                            mobjScripColl.Add(lobjScript)
                        End If
                    End If
                End If
            Next
        Else
            CommonDialog.MyMessage.Show("Please select Exchange,Segment and Token Columns from the SelectColumn option.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End If

    End Sub

#End Region

#Region "User Define function"
#Region "Create Market Watch"
    ''' <summary>
    ''' Returns its argument unchanged, as the IBaseForm contract requires.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return pstrName
    End Function
#End Region


    ''' <summary>
    ''' Only the first line of the per-user file is read. Entries are split on '|' and each entry on
    ''' ','. An entry needs at least four fields: header text, display order and width are the first
    ''' three. Header text is matched case-insensitively. For example, "Token,2,80,x" moves the
    ''' Token column to display position 2 and makes it 80 wide. Entries that are short or name no
    ''' column are skipped. Any exception is swallowed and the layout stays as it was when the error
    ''' hit.
    ''' </summary>
    Private Sub SetColumnDtlsFrmFile()
        Try
            Dim lColList As String
            Dim lobjStream As StreamReader
            Dim lstrColHeaders() As String
            Dim lcolHdr As ColumnHeader
            Dim largColDtls() As String
            Dim lstrList As String
            Dim larrToBeSaved As ArrayList
            Dim lblnSetColResult As Boolean

            ' Each user has their own copy under the startup folder, in a subfolder named after
            ' the login user id.
            lstrList = System.Windows.Forms.Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\ListActiveByValuecollist.txt"
            If File.Exists(lstrList) Then
                lobjStream = New StreamReader(lstrList)
                Try
                lColList = lobjStream.ReadLine
                ' An empty or blank first line changes nothing and leaves
                ' mobjActiveVolumePosColHeaders as it was.
                If Not lColList Is Nothing AndAlso lColList.Trim <> "" Then
                    lstrColHeaders = lColList.Split("|"c)
                    If lstrColHeaders.Length > 0 Then
                        larrToBeSaved = New ArrayList
                        ' EndUpdate sits in a Finally, so redrawing resumes even when a bad number
                        ' in the file throws partway through.
                        Me.ctlInheritedList.BeginUpdate()
                        Try
                        For Each lstrColDtls As String In lstrColHeaders
                            largColDtls = lstrColDtls.Split(","c)
                            If largColDtls.Length >= 4 Then
                                For Each lcolHdr In Me.ctlInheritedList.Columns
                                    If largColDtls(0).Trim.ToUpper = lcolHdr.Text.Trim.ToUpper Then
                                        Dim objLVCOLUMN As LV_COLUMN = New LV_COLUMN()
                                        objLVCOLUMN.mask = LVCF_ORDER
                                        ' A non-numeric order or width throws here. The remaining
                                        ' entries are then skipped, and
                                        ' mobjActiveVolumePosColHeaders is not updated.
                                        objLVCOLUMN.iOrder = CInt(largColDtls(1))
                                        'This is for maintaining the Column arrangement
                                        lblnSetColResult = SendMessage(Me.ctlInheritedList.Handle, LVM_SETCOLUMN, lcolHdr.Index, objLVCOLUMN)
                                        'This is column width setting
                                        If Not mobjHideColList.Contains(lcolHdr.Text) Then
                                            lcolHdr.Width = CInt(largColDtls(2))
                                        Else
                                            'When Column Width is 0 the column will not be visible
                                            lcolHdr.Width = 0
                                        End If
                                        'This portion is to Save all the columns which are there in the User File
                                        larrToBeSaved.Add(lcolHdr.Text)
                                        ' Only the first header with matching text takes the
                                        ' entry.
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        Finally
                        Me.ctlInheritedList.EndUpdate()
                        End Try
                        ' Holds only the headers the file matched, in file order, so unmatched
                        ' list columns are left out.
                        mobjActiveVolumePosColHeaders = larrToBeSaved.ToArray(GetType(String))
                    End If
                End If
                Finally
                ' The reader is closed before any exception reaches the outer Catch, so the file
                ' is not left open.
                lobjStream.Close()
                End Try
                lobjStream = Nothing
            Else
                'If File Does Not Exist then Copy the File and do the Same process again
                File.Copy(System.Windows.Forms.Application.StartupPath & "\" & "ListActiveByValuecollist.txt", lstrList)
                ' The recursion ends because the copied file now exists. If the copy fails, for
                ' example when the template or the user folder is missing, the exception goes to
                ' the outer Catch and the layout is left unchanged.
                SetColumnDtlsFrmFile()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Sets every listed column's width to 0; it does nothing when the hide list is empty.
    ''' </summary>
    Private Sub HideColumnsForCFBFSD()
        Dim lcolHdr As ColumnHeader
        If Not mobjHideColList Is Nothing AndAlso mobjHideColList.Count > 0 Then
            For Each lcolHdr In Me.ctlInheritedList.Columns
                If mobjHideColList.Contains(lcolHdr.Text) Then
                    lcolHdr.Width = 0
                End If
            Next
        End If
    End Sub



    ''' <summary>
    ''' Acts only when the text already parses as numeric. Up adds 0.05, so 1 becomes 1.05. Down
    ''' subtracts 0.05, so 1 becomes 0.95, but a value of exactly 0.05 is left as is. A negative
    ''' starting value such as -1 is reset to "0" on Down. Delete is marked handled.
    ''' </summary>
    Private Sub tbhigh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbhigh.KeyDown
        If IsNumeric(Me.tbhigh.Text) Then
            Dim dblTickSize As Double = 0.05
            Dim dblTickValue As Double
            Try
                If Me.tbhigh.Text.Trim.Length = 0 OrElse _
                    Me.tbhigh.Text.Trim = "/" Then
                    dblTickValue = 0
                Else
                    dblTickValue = CDbl(Me.tbhigh.Text)
                End If


                If dblTickSize > 0 AndAlso e.KeyCode = Keys.Down Then
                    If dblTickValue <> dblTickSize Then
                        Me.tbhigh.Text = CStr(dblTickValue - dblTickSize)
                    End If
                    If dblTickValue < 0 Then
                        Me.tbhigh.Text = "0"  '## This is for trhe case of Group "Y"
                    End If
                ElseIf dblTickSize > 0 AndAlso e.KeyCode = Keys.Up Then
                    Me.tbhigh.Text = CStr(dblTickValue + dblTickSize)
                ElseIf e.KeyCode = Keys.Delete Then
                    e.Handled = True
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in tbHigh.keydown:" & ex.Message)
                Logger.WriteLog(" Value of TickSize " & CStr(dblTickSize))
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Follows the same stepping rules as tbhigh_KeyDown, with the same 0.05 step and the same
    ''' handling of Delete.
    ''' </summary>
    Private Sub tbLow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbLow.KeyDown
        If IsNumeric(Me.tbLow.Text) Then
            Dim dblTickSize As Double = 0.05
            Dim dblTickValue As Double
            Try
                If Me.tbLow.Text.Trim.Length = 0 OrElse _
                    Me.tbLow.Text.Trim = "/" Then
                    dblTickValue = 0
                Else
                    dblTickValue = CDbl(Me.tbLow.Text)
                End If
                If dblTickSize > 0 AndAlso e.KeyCode = Keys.Down Then
                    If dblTickValue <> dblTickSize Then
                        Me.tbLow.Text = CStr(dblTickValue - dblTickSize)
                    End If
                    If dblTickValue < 0 Then
                        Me.tbLow.Text = "0"  '## This is for trhe case of Group "Y"
                    End If
                ElseIf dblTickSize > 0 AndAlso e.KeyCode = Keys.Up Then
                    Me.tbLow.Text = CStr(dblTickValue + dblTickSize)
                ElseIf e.KeyCode = Keys.Delete Then
                    e.Handled = True
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in tbLow.keydown:" & ex.Message)
                Logger.WriteLog(" Value of TickSize " & CStr(dblTickSize))
            End Try

        End If
    End Sub
#Region "Server Calls "
    ''' <summary>
    ''' Ten slots are declared. History mode fills eight and live mode fills seven, and the unused
    ''' slots stay Nothing when the arrays are sent. In history mode PeriodName stays Nothing if no
    ''' period radio is checked, but ticking history checks Weekly.
    ''' </summary>
    Public Sub FillListView()
        Dim lstrNames(9) As String
        Dim lstrValues(9) As String

        If chkhistory.Checked Then
            lstrNames(0) = "Action"
            lstrValues(0) = "MOST_ACTIVE_BY_VOLUME"
            lstrNames(1) = "PeriodName"
            If radioWeekly.Checked Then
                lstrValues(1) = "WEEKLY"
            ElseIf RadioMonthly.Checked Then
                lstrValues(1) = "MONTHLY"
            ElseIf RadioQuaterly.Checked Then
                lstrValues(1) = "QUARTERLY"
            ElseIf RadioYearly.Checked Then
                lstrValues(1) = "YEARLY"
            End If

            lstrNames(2) = "ExchangeID"
            lstrValues(2) = gobjUtilityEMS.GetExchangeId(Me.cboExchange)
            lstrNames(3) = "MarketID"
            lstrValues(3) = gobjUtilityEMS.GetMarketId(Me.cboMarket)
            lstrNames(4) = "SegmentID"
            lstrValues(4) = gobjUtilityEMS.GetSegmentId(Me.cboSegment)
            lstrNames(5) = "Top"
            lstrValues(5) = Me.CboTop.Text
            lstrNames(6) = "UpperPriceBand"
            lstrValues(6) = Me.tbhigh.Text
            lstrNames(7) = "LowerPriceBand"
            lstrValues(7) = Me.tbLow.Text
        Else
            lstrNames(0) = f_ExId
            lstrValues(0) = gobjUtilityEMS.GetExchangeId(Me.cboExchange)
            lstrNames(1) = f_SegmentId
            lstrValues(1) = gobjUtilityEMS.GetSegmentId(Me.cboSegment)
            lstrNames(2) = f_Market
            lstrValues(2) = gobjUtilityEMS.GetMarketId(Me.cboMarket)
            lstrNames(3) = "Group"
            lstrValues(3) = Me.cboGroupSeries.Text
            lstrNames(4) = "Top"
            lstrValues(4) = Me.CboTop.Text
            lstrNames(5) = "High"
            lstrValues(5) = Me.tbhigh.Text
            lstrNames(6) = "Low"
            lstrValues(6) = Me.tbLow.Text
        End If
        ' The reply is shown by DisplayData when the callback fires, not by this method. Here only
        ' errors thrown while sending the request are caught, and they are shown as a warning.
        Dim lobjCallBack As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayData)
        Try
            If chkhistory.Checked Then
                GetDataFromServer("MarketAtGlancePeriodical", lstrNames, lstrValues, False, lobjCallBack, False, "")
            Else
                GetDataFromServer(SERVLET_NAME_LIST_MOSTACTIVE_BY_VALUE, lstrNames, lstrValues, False, lobjCallBack, False, "")
            End If
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
        End Try
    End Sub

#End Region

    Private Sub chkhistory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkhistory.CheckedChanged
        ' History requests send no group, so the group/series combo is disabled while the period
        ' group is enabled, with Weekly as the default.
        If chkhistory.Checked Then
            grphistory.Enabled = True
            radioWeekly.Checked = True
            cboGroupSeries.Enabled = False

        Else
            grphistory.Enabled = False
            cboGroupSeries.Enabled = True

        End If
        ' Marks the columns as changed and shows the list's context menu only in live mode.
        Me.ctlInheritedList.ColumnsChanged = True
        Me.ctlInheritedList.ShowContextMenu = Not chkhistory.Checked
    End Sub

    ''' <summary>
    ''' The first field of the first record is a status. A status of 0 hands the whole reply to the
    ''' list and then reapplies the saved layout. Any other status shows the second field as an
    ''' error. Convert.ToInt16 throws if the status is not numeric.
    ''' </summary>
    Private Sub DisplayData(ByVal pstrResult As String)
        ' The reply comes on the request's thread; the list is filled on the form's own.
        If InvokeRequired Then
            ' BeginInvoke queues the call on the form's thread and returns without waiting for it.
            BeginInvoke(New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayData), pstrResult)
            Exit Sub
        End If
        Dim lobjRecordHelper As RecordSplitter.RecordHelper

        ' A response callback that runs off the UI thread is passed to the UI thread above.
        CheckForIllegalCrossThreadCalls = False
        ' The list is cleared before the status is checked, so an error reply leaves it empty.
        Me.ctlInheritedList.ClearObjects()

        lobjRecordHelper = New RecordSplitter.RecordHelper(pstrResult)
        If Convert.ToInt16(lobjRecordHelper.getField(0, 0)) = 0 Then
            Me.ctlInheritedList.SetMessage(pstrResult)
            ' The hide list is cleared before the layout is reapplied, so every column gets the
            ' width the file gives it.
            mobjHideColList.Clear()
            Call SetColumnDtlsFrmFile()
            If mobjActiveVolumePosColHeaders Is Nothing Then
                mobjActiveVolumePosColHeaders = Me.ctlInheritedList.GetColumnHeaders
            End If
        Else
            CommonDialog.MyMessage.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End If
    End Sub
#End Region


End Class
