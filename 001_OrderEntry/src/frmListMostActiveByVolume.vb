' Lists the most actively traded instruments by volume, either as a live ranking or for a weekly,
' monthly, quarterly or yearly period, and can open the selected rows as a temporary market watch.
' Search controls feed FillListView, which sends an asynchronous request whose reply reaches
' DisplayData. DisplayData loads the list and then reapplies a per-user column layout file through
' SetColumnDtlsFrmFile, which reorders columns with a raw list-view message. mobjHideColList and
' mobjActiveVolumePosColHeaders hold the column state shared by these steps, and PopulateScripColl
' turns selected rows into scrips for OpenMarketWatch.
Imports System.IO
Imports System.Runtime.InteropServices
Imports RecordSplitter

Public Class frmListMostActiveByVolume
    Implements IBaseForm

    ''' <summary>
    ''' Holds the last market watch opened from this list; each click of btnCreateMW that finds
    ''' scrips replaces it.
    ''' </summary>
    Private mobjTempMW As TemporaryMW
    Dim mobjSearchEventArg As Search.SearchEventArgs
    ''' <summary>
    ''' Rebuilt from scratch by PopulateScripColl on every market watch request, so it only ever
    ''' holds the current selection.
    ''' </summary>
    Private mobjScripColl As Utilities.ScriptCollection
#Region "    Variable Declaration "

    ''' <summary>
    ''' Passes LV_COLUMN by reference so the list view can read the column fields set here.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Public Shared Function SendMessage _
                            (ByVal hWnd As IntPtr, _
                                       ByVal Message As Integer, _
                                       ByVal wParam As Integer, _
                                       ByRef objLVCOLUMN As LV_COLUMN) As Integer
    End Function
    Private Const LVM_FIRST As Integer = &H1000
    ''' <summary>
    ''' Mask flag saying that only iOrder in the LV_COLUMN is meaningful, so width and text stay
    ''' untouched.
    ''' </summary>
    Private Const LVCF_ORDER As Integer = &H20
    Private Const LVM_GETCOLUMN As Integer = LVM_FIRST + 95
    ''' <summary>
    ''' Sets a column's attributes; used here only to change its display position.
    ''' </summary>
    Private Const LVM_SETCOLUMN As Integer = LVM_FIRST + 96
    ''' <summary>
    ''' Column header texts whose width is forced to 0 when the layout file is applied; cleared
    ''' after each successful load.
    ''' </summary>
    Private mobjHideColList As New ArrayList
    ''' <summary>
    ''' Header texts in the order the layout file listed them, or the list's own headers if no file
    ''' layout was ever applied.
    ''' </summary>
    Private mobjActiveVolumePosColHeaders() As String
#End Region

#Region "    Structure Declaration "

    ''' <summary>
    ''' Laid out field for field as the Win32 LVCOLUMN so it can be marshalled to SendMessage; only
    ''' mask and iOrder are filled here.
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

    Enum Parameters
        ExchangeId
        SegmentId
        MarketId
        GROUP
        Top
        High
        Low
        SIZE

    End Enum

#End Region

#Region "    Public Method "

    ''' <summary>
    ''' InitializeComponent must run first, because InitializeComponent_Custom fills combos that it
    ''' creates.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.

        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        InitializeComponent_Custom()

    End Sub

#End Region

#Region "    Private Method "

    Private Sub InitializeComponent_Custom()
        'Fill Exchange Combo
        gobjUtilityEMS.FillExchangeCombo(Me.cboExchange, True)

        'Fill Segment Combo
        gobjUtilityEMS.FillSegmentCombo(Me.cboSegment, True, False)

        'Fill Market Combo
        gobjUtilityEMS.FillMarketCombo(Me.cboMarket, True)

        gobjUtilityEMS.SetExchangeId(Me.cboExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))

    End Sub

    ''' <summary>
    ''' Builds one of two name/value parameter sets and sends it to one of two servlets. The arrays
    ''' hold ten slots, but only eight (history) or seven (live) are filled.
    ''' </summary>
    Public Sub FillListView()
        Dim astrParam(9), astrValue(9) As String
        ' History mode asks for a period ranking with price bands and has no Group parameter,
        ' because the group combo is disabled in that mode.
        If chkhistory.Checked = True Then
            astrParam(0) = "Action"
            astrValue(0) = "MOST_ACTIVE_BY_VOLUME"

            astrParam(1) = "PeriodName"
            ' If no period button is checked, PeriodName is sent with no value; checking
            ' chkhistory selects Weekly, so that case needs the buttons cleared by other means.
            If radioWeekly.Checked = True Then
                astrValue(1) = "WEEKLY"
            ElseIf RadioMonthly.Checked = True Then
                astrValue(1) = "MONTHLY"
            ElseIf RadioQuaterly.Checked = True Then
                astrValue(1) = "QUARTERLY"
            ElseIf RadioYearly.Checked = True Then
                astrValue(1) = "YEARLY"
            End If

            astrParam(2) = "ExchangeID"
            astrValue(2) = gobjUtilityEMS.GetExchangeId(Me.cboExchange)
            astrParam(3) = "MarketID"
            astrValue(3) = gobjUtilityEMS.GetMarketId(Me.cboMarket)
            astrParam(4) = "SegmentID"
            astrValue(4) = gobjUtilityEMS.GetSegmentId(Me.cboSegment)
            astrParam(5) = "Top"
            astrValue(5) = Me.CboTop.Text
            astrParam(6) = "UpperPriceBand"
            astrValue(6) = Me.tbhigh.Text
            astrParam(7) = "LowerPriceBand"
            astrValue(7) = Me.tbLow.Text


        Else
            ' Live mode sends exchange, segment and market IDs plus group, top count and the
            ' high/low price filters.
            astrParam(0) = Constants.MostActiveByVolumeBean.f_ExId
            astrValue(0) = gobjUtilityEMS.GetExchangeId(Me.cboExchange)
            astrParam(1) = Constants.MostActiveByVolumeBean.f_SegmentId
            astrValue(1) = gobjUtilityEMS.GetSegmentId(Me.cboSegment)
            astrParam(2) = Constants.MostActiveByVolumeBean.f_Market
            astrValue(2) = gobjUtilityEMS.GetMarketId(Me.cboMarket)
            astrParam(3) = "Group"
            astrValue(3) = Me.cboGroupSeries.Text
            astrParam(4) = "Top"
            astrValue(4) = Me.CboTop.Text
            astrParam(5) = "High"
            astrValue(5) = Me.tbhigh.Text
            astrParam(6) = "Low"
            astrValue(6) = Me.tbLow.Text


        End If

        ' The request does not return data directly; the reply arrives later through this
        ' delegate.
        Dim l_ResponseDelagate As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayData)
        Try
            If chkhistory.Checked = True Then

                ' Both branches share the delegate and flags, so the reply handling is the same
                ' for live and history results.
                GetDataFromServer("MarketAtGlancePeriodical", astrParam, astrValue, False, l_ResponseDelagate, False, "")
            Else
                GetDataFromServer(Constants.MostActiveByVolumeBean.SERVLET_NAME_LIST_MOSTACTIVE_BY_VOLUME, astrParam, astrValue, False, l_ResponseDelagate, False, "")
            End If
        Catch ex As Exception
            ' Only failures raised while starting the request land here; errors in the reply are
            ' reported by DisplayData.
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error_)
        End Try

    End Sub

    ''' <summary>
    ''' Switches between history and live search. Weekly is preselected so a period is always sent.
    ''' </summary>
    Private Sub chkhistory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkhistory.CheckedChanged
        If chkhistory.Checked Then
            grphistory.Enabled = True
            radioWeekly.Checked = True
            cboGroupSeries.Enabled = False
        Else
            grphistory.Enabled = False
            cboGroupSeries.Enabled = True
        End If
        ' Flags the list that its columns changed, since the two servlets return different result
        ' sets; the context menu is offered only for live results.
        ctlInheritedList.ColumnsChanged = True
        ctlInheritedList.ShowContextMenu = Not chkhistory.Checked
    End Sub

    ''' <summary>
    ''' Runs on the UI thread, moving there with BeginInvoke first if needed. Field (0,0) of the
    ''' reply is a status code: 0 means data, anything else means field (0,1) holds a message to
    ''' show.
    ''' </summary>
    Private Sub DisplayData(ByVal pstrResult As String)
        ' The reply comes on the request's thread; the list is filled on the form's own.
        If InvokeRequired Then
            BeginInvoke(New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayData), pstrResult)
            Exit Sub
        End If
        Control.CheckForIllegalCrossThreadCalls = False
        ctlInheritedList.ClearObjects()

        Dim lobjvalues As New RecordHelper(pstrResult)
        ' For example, a reply whose first field is "0" is loaded; one starting with "1" only
        ' shows its message.
        If (Convert.ToInt16(lobjvalues.getField(0, 0)) = 0) Then
            ctlInheritedList.SetMessage(pstrResult)
            mobjHideColList.Clear()
            ' Layout is reapplied after every load because SetMessage may rebuild the columns and
            ' lose their order and widths.
            SetColumnDtlsFrmFile()
            ' Used only when the layout file supplied nothing, so the headers still have a known
            ' order.
            If mobjActiveVolumePosColHeaders Is Nothing Then
                mobjActiveVolumePosColHeaders = ctlInheritedList.GetColumnHeaders
            End If
        Else
            CommonDialog.MyMessage.Show(lobjvalues.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
        End If
    End Sub

    ''' <summary>
    ''' Sets the screen ID before the first request so the list knows which screen's data it shows.
    ''' </summary>
    Private Sub frmListMostActiveByVolume_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVOLUME

        ' The first request goes out before Top is preset to 20 and the group controls are hidden,
        ' so it uses whatever the controls hold at that moment.
        FillListView()

        Me.lblGroupSeries.Visible = False
        Me.cboGroupSeries.Visible = False
        Me.CboTop.SelectedIndex = CboTop.FindString("20")

        ShowDockableMsgPnl(Me, Me.pnlSearch, "Most Active By Volume", 3, Me.ctlInheritedList, Me.dockmanger)
        cboGroupSeries.SelectedValue = 0
        tbhigh.Text = ""
        tbLow.Text = ""
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' After the user drags or resizes a column, the saved layout is reapplied unless either LDB
    ''' flag is set.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        If Not gblnLDBSelf AndAlso Not gblnLDBAll Then
            SetColumnDtlsFrmFile()
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the market and segment combos to match the chosen exchange.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(Me.cboExchange, Me.cboMarket, Me.cboSegment, True, Nothing, False)
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboMarket.SelectedIndexChanged
        gobjUtilityEMS.OnMarketChanged(Me.cboExchange, Me.cboMarket, Me.cboSegment, False, Nothing, False)
        ' The binding is cleared first, so a market other than Equity, or an exchange other than
        ' ZALVITRO or NSE, leaves the combo with no items.
        Me.cboGroupSeries.DataSource = Nothing
        ' Group/series filtering applies to Equity only; any other market hides the combo.
        If Not (Me.cboMarket.Text.Equals("Equity")) Then
            Me.lblGroupSeries.Visible = False
            Me.cboGroupSeries.Visible = False
        Else
            Me.lblGroupSeries.Visible = (True)
            Me.cboGroupSeries.Visible = True
            If Me.cboExchange.Text.Equals("ZALVITRO") Then
                Me.lblGroupSeries.Text = "Group"
                Me.cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctGroup(CInt(Constants.General.EX_ZALVITRO_VALUE), CInt(Constants.General.SELRANEX_EQUITY_VALUE), True)
            ElseIf Me.cboExchange.Text.Equals("NSE") Then
                Me.lblGroupSeries.Text = "Series"
                ' With either LDB flag set, series come from the SQL-backed script utility rather
                ' than the default one.
                If gblnLDBSelf OrElse gblnLDBAll Then
                    Me.cboGroupSeries.DataSource = gobjUtilitySQLScript.GetDistinctSeries(False)
                Else
                    Me.cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctSeries(False)
                End If
            End If
        End If
    End Sub

    Private Sub btnCreateMW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateMW.Click
        OpenMarketWatch()
    End Sub

    ''' <summary>
    ''' Does nothing on an empty list, or when no selected row resolves to a known scrip.
    ''' </summary>
    Private Sub OpenMarketWatch()
        If Me.ctlInheritedList.Items.Count > 0 Then
            PopulateScripColl()
            If mobjScripColl IsNot Nothing AndAlso mobjScripColl.Count > 0 Then
                mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, _
                                                        Nothing, _
                                                    "")

                ' Titled with the exchange name so several such watches can be told apart.
                mobjTempMW = New TemporaryMW("Most Active By Volume " + Me.cboExchange.Text, mobjSearchEventArg, "Default", False, False, True)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Reads exchange, market and token from the selected rows and resolves each distinct triple to
    ''' a scrip. The three arrays are indexed together, so row i of each must describe the same list
    ''' row.
    ''' </summary>
    Private Sub PopulateScripColl()
        Dim larrExchange() As String
        Dim larrMarket() As String
        Dim larrToken() As String
        Dim lstrToken As String
        Dim lobjScrip As Utilities.IScript
        Dim lstrExchangeId As String
        Dim lstrMarketId As String
        Dim lstrScriptId As String
        Dim larrID As New ArrayList


        ' Exchange and token column names come from the key maps, while the market column is
        ' looked up by the literal name "Market".
        larrExchange = Me.ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.EXCHANGE, ""), KeyMaps.FormColumnMap).ActualColumnName)
        larrMarket = Me.ctlInheritedList.GetAllTheSelectedValues("Market")
        larrToken = Me.ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOKEN, ""), KeyMaps.FormColumnMap).ActualColumnName)

        mobjScripColl = New Utilities.ScriptCollection

        ' A Nothing first value is taken to mean the column is not shown in the list, so the user
        ' is asked to add it.
        If (larrExchange(0) Is Nothing OrElse larrMarket(0) Is Nothing OrElse larrToken(0) Is Nothing) Then
            CommonDialog.MyMessage.Show("Please select Exchange,Segment and Token Columns from the SelectColumn option.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
        Else
            For lintCnt As Integer = 0 To larrExchange.Length - 1
                ' Rows with any blank value are skipped rather than failing the whole selection.
                If larrExchange(lintCnt).Trim.Length > 0 AndAlso larrMarket(lintCnt).Trim.Length > 0 AndAlso larrToken(lintCnt).Trim.Length > 0 Then
                    lstrExchangeId = gobjUtilityEMS.GetExchangeId(larrExchange(lintCnt).Trim)
                    lstrMarketId = gobjUtilityEMS.GetMarketId(larrMarket(lintCnt))
                    lstrScriptId = larrToken(lintCnt).Trim
                    ' For example, token 2885 on exchange ID 1 and market ID 1 gives "2885^1^1"; a
                    ' second selected row with the same key is skipped.
                    lstrToken = lstrScriptId & "^" & lstrExchangeId & "^" & lstrMarketId
                    If Not larrID.Contains(lstrToken) Then
                        larrID.Add(lstrToken)
                        ' Scrips that cannot be resolved are left out without a message.
                        lobjScrip = gobjUtilityScript.GetScript(CInt(lstrExchangeId), CLng(lstrScriptId), CInt(lstrMarketId))
                        If Not lobjScrip Is Nothing Then
                            mobjScripColl.Add(lobjScrip)
                        End If

                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Returns the requested name itself as the value.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return pstrName
    End Function

    'Set Column Details From File 
    Private Sub SetColumnDtlsFrmFile()
        ' Any error, including a bad number in the file, stops the layout pass silently and leaves
        ' the list as it is.
        Try
            ' One layout file per user, kept under a folder named after the user ID beneath the
            ' startup folder.
            Dim strFileName As String = Application.StartupPath & "\" & CStr(gobjUtilityLoginDetails.UserId) & "\ListActiveByVolumecollist.txt"
            If File.Exists(strFileName) Then
                Dim lobjFileReader As StreamReader = New StreamReader(strFileName)
                Try
                Dim lstrTmp As String = lobjFileReader.ReadLine
                ' Only the first line is read; an empty or blank line leaves the layout unchanged.
                If Not lstrTmp Is Nothing AndAlso lstrTmp.Trim <> "" Then
                    Dim larrColInfoStr() As String = lstrTmp.Split("|"c)
                    If larrColInfoStr.Length > 0 Then
                        Dim larrColInfo() As String

                        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                        'Only the columns found in the file are collected here.
                        Dim lobjTempVisibleColHeaders As New ArrayList
                        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                        Me.ctlInheritedList.BeginUpdate()
                        Try
                        For Each lstrValueItem As String In larrColInfoStr
                            larrColInfo = lstrValueItem.Split(","c)

                            ' Each entry is name,order,width,... and needs at least four comma
                            ' fields; shorter entries are ignored. For example, "Volume,2,100,1"
                            ' puts Volume at display position 2 with width 100.
                            If larrColInfo.Length >= 4 Then
                                For Each lclsColHdr As ColumnHeader In Me.ctlInheritedList.Columns
                                    If larrColInfo(0).Trim.ToUpper = lclsColHdr.Text.Trim.ToUpper Then
                                        Dim lobjNewCol As New LV_COLUMN
                                        lobjNewCol.mask = LVCF_ORDER
                                        ' The position change goes through SendMessage because a
                                        ' ColumnHeader's display order is set here via the native
                                        ' list view.
                                        lobjNewCol.iOrder = CInt(larrColInfo(1))
                                        Dim lblnReturned As Boolean = SendMessage(Me.ctlInheritedList.Handle, LVM_SETCOLUMN, lclsColHdr.Index, lobjNewCol) <> 0
                                        If Not mobjHideColList.Contains(lclsColHdr.Text) Then
                                            ' Hidden columns get width 0 even when the file gives
                                            ' them a width.
                                            lclsColHdr.Width = CInt(larrColInfo(2))
                                        Else
                                            lclsColHdr.Width = 0
                                        End If
                                        lobjTempVisibleColHeaders.Add(lclsColHdr.Text)
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        Finally
                            Me.ctlInheritedList.EndUpdate()
                        End Try
                        ' Columns missing from the file or the list are left out, so this array
                        ' can be shorter than the list's column set.
                        mobjActiveVolumePosColHeaders = CType(lobjTempVisibleColHeaders.ToArray(GetType(String)), String())
                    End If
                End If
                ' Setting the reader to Nothing keeps the Finally block from closing it a second
                ' time.
                lobjFileReader.Close()
                lobjFileReader = Nothing
                Finally
                    If lobjFileReader IsNot Nothing Then lobjFileReader.Close()
                End Try
            Else
                ' Copies the shared template into the user's folder and runs again to apply it; if
                ' the copy throws, the catch below ends the attempt.
                File.Copy(Application.StartupPath & "\ListActiveByVolumecollist.txt", strFileName)
                SetColumnDtlsFrmFile()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Zeroes the width of every list column named in mobjHideColList.
    ''' </summary>
    Private Sub HideColumnsForCFBFSD()
        If Not mobjHideColList Is Nothing AndAlso mobjHideColList.Count > 0 Then
            For Each lclsColHdr As ColumnHeader In Me.ctlInheritedList.Columns
                If mobjHideColList.Contains(lclsColHdr.Text) Then
                    lclsColHdr.Width = 0
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Up and Down step the High price by a 0.05 tick, and only while the text is numeric.
    ''' </summary>
    Private Sub tbhigh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbhigh.KeyDown
        If IsNumeric(Me.tbhigh.Text) Then
            Dim dblValue As Double
            Dim dblTickSize As Double = 0.05
            Try
                If Me.tbhigh.Text.Trim.Length = 0 OrElse Me.tbhigh.Text.Trim = "/" Then
                    dblValue = 0
                Else
                    dblValue = CDbl(Me.tbhigh.Text)
                End If
                ' For example, 0.03 with Down gives -0.02, which the next line turns into "0";
                ' 1.00 with Up gives 1.05.
                If dblTickSize > CDbl(0) AndAlso e.KeyCode = Keys.Down Then
                    If dblValue <> dblTickSize Then
                        Me.tbhigh.Text = CStr(dblValue - dblTickSize)
                    End If
                    If dblValue - dblTickSize < CDbl(0) Then Me.tbhigh.Text = "0"
                ElseIf dblTickSize > CDbl(0) AndAlso e.KeyCode = Keys.Up Then
                    Me.tbhigh.Text = CStr(dblValue + dblTickSize)
                ElseIf e.KeyCode = Keys.Delete Then
                    ' Marks Delete as handled in this event.
                    e.Handled = True
                End If
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("Error in tbHigh.keydown:" & ex.Message)
                Infrastructure.Logger.WriteLog(" Value of TickSize " & dblTickSize)
            End Try

        End If
    End Sub
    ''' <summary>
    ''' Same stepping as tbhigh_KeyDown, applied to the Low price box.
    ''' </summary>
    Private Sub tbLow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbLow.KeyDown
        If IsNumeric(Me.tbLow.Text) Then
            Dim dblTickSize As Double = 0.05
            Dim dblValue As Double
            Try
                If Me.tbLow.Text.Trim.Length = 0 OrElse Me.tbLow.Text.Trim = "/" Then
                    dblValue = CDbl(0)
                Else
                    dblValue = CDbl(Me.tbLow.Text)
                End If
                If dblTickSize > CDbl(0) AndAlso e.KeyCode = Keys.Down Then
                    If dblValue <> dblTickSize Then
                        Me.tbLow.Text = CStr(dblValue - dblTickSize)
                    End If
                    If dblValue - dblTickSize < CDbl(0) Then Me.tbLow.Text = "0"
                ElseIf dblTickSize > CDbl(0) AndAlso e.KeyCode = Keys.Up Then
                    Me.tbLow.Text = CStr(dblValue + dblTickSize)
                ElseIf e.KeyCode = Keys.Delete Then
                    e.Handled = True
                End If
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("Error in tbLow.keydown:" & ex.Message)
                Infrastructure.Logger.WriteLog(" Value of TickSize " & dblTickSize)
            End Try

        End If
    End Sub
#End Region
End Class
