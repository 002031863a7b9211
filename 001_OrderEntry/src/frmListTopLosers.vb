' Shows a list of top-losing instruments fetched from a server, either live or for a chosen
' history period, and can open a temporary market watch from the selected rows. FillListView
' builds a name/value request from the filter controls and sends it off, and DisplayData receives
' the reply on the form's thread, fills the list and reapplies the saved column layout.
' SetColumnDtlsFrmFile reads a per-user layout file that holds each column's display order and
' width, and applies the order through the ListView SETCOLUMN message. The exchange, market and
' segment combos cascade through gobjUtilityEMS. The group/series combo is filled only for the
' Equity market.
Imports Constants
Imports CommonDialog
Imports HTTPRequestHelper
Imports RecordSplitter
Imports System.IO
Imports System.Runtime.InteropServices
Imports Utilities
Imports Infrastructure

''' <summary>
''' Form behind the top-losers list. The list itself is ctlInheritedList, and all server access goes
''' through modMDI.GetDataFromServer with DisplayData as the callback.
''' </summary>
Public Class frmListTopLosers
    Inherits GUI.cmpForm
    Implements IBaseForm


    ''' <summary>
    ''' Holds the last temporary market watch built by OpenMarketWatch. It is replaced each time one
    ''' is opened.
    ''' </summary>
    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As Search.SearchEventArgs
    ''' <summary>
    ''' Scripts resolved from the selected rows. PopulateScripColl rebuilds it on every call, and
    ''' OpenMarketWatch reads it afterwards.
    ''' </summary>
    Private mobjScripColl As ScriptCollection

#Region "Structure/Enum"
    Enum Parameters
        ExchangeId
        SegmentId
        Market
        GROUP
        Top
        High
        Low
        SIZE
    End Enum
    ''' <summary>
    ''' Laid out to match the Win32 LVCOLUMN structure so that SendMessage can marshal it by
    ''' reference. Here only mask and iOrder are filled.
    ''' </summary>
    Structure LV_COLUMN
        Dim mask As Integer
        Dim fmt As Integer
        Dim cx As Integer
        Dim pszText As String
        Dim cchTextMax As Integer
        Dim iSubItem As Integer
        Dim iImage As Integer
        Dim iOrder As Integer
    End Structure
#End Region

#Region "Win32 Dlls/Constants"
    ''' <summary>
    ''' Overload of SendMessage that passes the column structure by reference. It is used only to
    ''' change a column's display position.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Public Shared Function SendMessage( _
        ByVal hWnd As IntPtr, ByVal Message As Integer, _
        ByVal wParam As Integer, ByRef objLVCOLUMN As LV_COLUMN) As Integer
    End Function
    Const LVM_FIRST = &H1000
    ''' <summary>
    ''' Mask flag that tells the list view to read iOrder from the structure and ignore the other
    ''' fields.
    ''' </summary>
    Const LVCF_ORDER = &H20
    Const LVM_GETCOLUMN = (LVM_FIRST + 95)
    ''' <summary>
    ''' LVM_SETCOLUMN is LVM_FIRST plus 96. wParam is the column index and lParam is the LV_COLUMN
    ''' structure.
    ''' </summary>
    Const LVM_SETCOLUMN = (LVM_FIRST + 96)
#End Region

#Region "Constants"
#End Region

#Region "Constructor"
    ''' <summary>
    ''' InitializeComponent must run first, because InitializeComponent_Custom fills combos that it
    ''' creates.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        InitializeComponent_Custom()
    End Sub
#End Region

#Region "Private MemberVariables"
    ''' <summary>
    ''' Text of the columns to force to width 0. DisplayData clears it before each layout pass, so
    ''' it is empty unless something fills it in between.
    ''' </summary>
    Private mobjHideColList As New ArrayList
    ''' <summary>
    ''' Column header texts in the order the layout file matched them. If no file entry matched,
    ''' DisplayData falls back to the list's own headers.
    ''' </summary>
    Private mobjTopLosersPosColHeaders() As String
#End Region

#Region "InitializeComponent Custom"
    ''' <summary>
    ''' This procedure fills the exchange, market and segment combos
    ''' and selects the default exchange
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeComponent_Custom()
        '
        ' Add any initialization after the InitializeComponent() call.
        gobjUtilityEMS.FillExchangeCombo(CType(Me.cboExchange, ComboBox), True)
        gobjUtilityEMS.FillMarketCombo(CType(Me.cboMarket, ComboBox), True)
        gobjUtilityEMS.FillSegmentCombo(CType(Me.cboSegment, ComboBox), True, False)

        gobjUtilityEMS.SetExchangeId(CType(Me.cboExchange, ComboBox), gobjUtilityEMS.GetExchangeId(modMDI.gstrDefaultExchange))

    End Sub
#End Region

#Region "IBaseForm Implementation"
    ''' <summary>
    ''' Hides the group/series controls until Equity is picked. It defaults Top to the "20" entry;
    ''' FindString returns -1 if that entry is missing, which leaves no selection. Then it docks the
    ''' search panel and sends the first request straight away.
    ''' </summary>
    Private Sub frmListTopLosers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_TOPLOSERS
        Me.lblGroupSeries.Visible = False
        Me.cboGroupSeries.Visible = False
        Me.CboTop.SelectedIndex = CboTop.FindString("20")

        ''Display Dockable Message Panel 
        modMDI.ShowDockableMsgPnl(Me, Me.pnlSearch, "Top Losers", 3, Me.ctlInheritedList, dockmanger)
        Me.cboGroupSeries.SelectedValue = 0
        ' The band boxes start empty, so the first request sends empty High and Low values.
        Me.tbhigh.Text = ""
        Me.tbLow.Text = ""
        FillListView()
    End Sub

#End Region

#Region "Searchbar"
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region

#Region "ctlInheritedList events"
    ''' <summary>
    ''' Runs after the user moves or resizes a column and reapplies the saved layout file. It is
    ''' skipped when either modMDI LDB flag is set.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        If modMDI.gblnLDBSelf = True Or modMDI.gblnLDBAll = True Then Exit Sub
        SetColumnDtlsFrmFile()
    End Sub

#End Region

#Region "Control Event"

#Region "cboExchange cboMarket  cboSegment  SelectedIndexChanged"
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        ' Refills the market and segment combos to match the chosen exchange.
        gobjUtilityEMS.OnExchangesChanged(CType(Me.cboExchange, ComboBox), CType(Me.cboMarket, ComboBox), CType(Me.cboSegment, ComboBox), False, Nothing, False)
    End Sub
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        gobjUtilityEMS.OnMarketChanged(CType(Me.cboExchange, ComboBox), CType(Me.cboMarket, ComboBox), CType(Me.cboSegment, ComboBox), False, Nothing, False)
        ' Drops the previous group or series list, so a stale one never shows after the market or
        ' exchange changes.
        Me.cboGroupSeries.DataSource = Nothing
        ' Goes by the combo's displayed text, so a market shown under any other caption keeps the
        ' group/series controls hidden.
        If Me.cboMarket.Text.Equals("Equity") = False Then
            Me.lblGroupSeries.Visible = False
            Me.cboGroupSeries.Visible = False
        Else
            Me.lblGroupSeries.Visible = True
            Me.cboGroupSeries.Visible = True
            ' ZALVITRO lists groups and NSE lists series. For other exchanges the combo is shown with
            ' no items.
            If Me.cboExchange.Text.Equals("ZALVITRO") Then
                Me.lblGroupSeries.Text = "Group"
                Me.cboGroupSeries.DataSource = modMDI.gobjUtilityScript.GetDistinctGroup(CInt(Constants.General.EX_ZALVITRO_VALUE), CInt(General.SELRANEX_EQUITY_VALUE), True)
            ElseIf Me.cboExchange.Text.Equals("NSE") Then
                Me.lblGroupSeries.Text = "Series"
                ' When either modMDI LDB flag is set, series come from the SQL-backed script
                ' utility instead of the normal one.
                If modMDI.gblnLDBSelf = True Or modMDI.gblnLDBAll = True Then
                    Me.cboGroupSeries.DataSource = modMDI.gobjUtilitySQLScript.GetDistinctSeries(False)
                Else
                    Me.cboGroupSeries.DataSource = modMDI.gobjUtilityScript.GetDistinctSeries(False)
                End If
            End If
        End If
    End Sub
#End Region

#Region "btnCreateMW_Click"

    Private Sub btnCreateMW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateMW.Click
        OpenMarketWatch()
    End Sub

    ''' <summary>
    ''' Does nothing when the list is empty or no selected row resolves to a script. Otherwise it
    ''' builds a TemporaryMW titled "Top Losers" plus the exchange text.
    ''' </summary>
    Private Sub OpenMarketWatch()
        If Me.ctlInheritedList.Items.Count > 0 Then
            PopulateScripColl()
            If mobjScripColl IsNot Nothing Then
                If mobjScripColl.Count > 0 Then
                    mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                    mobjTempMW = New TemporaryMW("Top Losers " & cboExchange.Text, mobjSearchEventArg, "Default", False, False, True)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Treats the selected values of the three key-mapped columns as parallel arrays, one entry per
    ''' selected row. Each usable row becomes a key of token^exchangeId^marketId, for example
    ''' "500^1^2". Rows whose key was already seen are skipped, so each script is added at most
    ''' once.
    ''' </summary>
    Private Sub PopulateScripColl()
        Dim arrList As New ArrayList
        Dim arrExchange() As String
        Dim arrMarket() As String
        Dim arrToken() As String
        Dim scrp As IScript
        Dim strExchange As String
        Dim strMarket As String
        Dim strToken As String
        Dim strKey As String

        ' The column names come from the base form's key maps through MyBase.GetValue, not from
        ' this class's GetValue.
        arrExchange = Me.ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.EXCHANGE, ""), KeyMaps.FormColumnMap).ActualColumnName)
        arrMarket = Me.ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.MARKET, ""), KeyMaps.FormColumnMap).ActualColumnName)
        arrToken = Me.ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOKEN, ""), KeyMaps.FormColumnMap).ActualColumnName)

        ' A fresh, empty collection is made before validation. So if validation exits early,
        ' OpenMarketWatch sees a count of 0 and opens nothing.
        Me.mobjScripColl = New ScriptCollection

        ' Only the first entry is checked. A missing key-mapped column leaves it Nothing, and the
        ' user is asked to add the column.
        If arrExchange(0) Is Nothing OrElse arrMarket(0) Is Nothing OrElse arrToken(0) Is Nothing Then
            CommonDialog.MyMessage.Show("Please select Exchange,Segment and Token Columns from the SelectColumn option.", gstrMyTitle, Me.MyText, CustomDialogIcons.cdiInformation)
            Exit Sub
        End If

        For intCtr As Integer = 0 To arrExchange.Length - 1
            ' A row with a blank exchange, market or token is skipped.
            If arrExchange(intCtr).Trim.Length > 0 AndAlso arrMarket(intCtr).Trim.Length > 0 AndAlso arrToken(intCtr).Trim.Length > 0 Then
                strExchange = gobjUtilityEMS.GetExchangeId(arrExchange(intCtr).Trim)
                ' The value in the MARKET-mapped column is looked up as a segment name, then
                ' turned into a market ID with an empty instrument name.
                strMarket = gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(gobjUtilityEMS.GetSegmentId(arrMarket(intCtr).Trim), "")
                strToken = arrToken(intCtr).Trim
                strKey = strToken & "^" & strExchange & "^" & strMarket

                If (arrList.Contains(strKey) = False) Then
                    arrList.Add(strKey)
                    ' Lookups that return no script are dropped quietly, but their key stays in
                    ' arrList.
                    scrp = gobjUtilityScript.GetScript(CInt(strExchange), CLng(strToken), CInt(strMarket))
                    If scrp IsNot Nothing Then
                        Me.mobjScripColl.Add(scrp)
                    End If
                End If
            End If
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Returns the requested name unchanged.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return pstrName

    End Function
    Private Sub cboSegment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSegment.SelectedIndexChanged
    End Sub

#End Region

#Region "SetColumnDtls()"
    'Function to set the column width and order in the list
    Private Sub SetColumnDtlsFrmFile()
        ' Any failure, such as a non-numeric order or width or a failed copy, is caught and
        ' ignored. The columns already handled keep their new settings.
        Try

            Dim strHeaderFileName As String
            ' The layout is per user, kept under a folder named after the login user ID inside the
            ' startup folder.
            strHeaderFileName = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\ListTopLosercollist.txt"

            If File.Exists(strHeaderFileName) = True Then
                Dim oReader As StreamReader

                oReader = New StreamReader(strHeaderFileName)
                Try
                Dim strLine As String
                strLine = oReader.ReadLine()
                ' Only the first line is read. A missing or blank line leaves the columns as they
                ' are.
                If strLine Is Nothing = False AndAlso strLine.Trim <> "" Then
                    ' Entries are separated by "|" and each holds comma-separated fields: name,
                    ' order, width and at least one more. For example, "LTP,2,80,1" moves the LTP
                    ' column to display position 2 with width 80.
                    Dim arrCol() As String = strLine.Split("|"c)
                    If arrCol.Length > 0 Then
                        Dim arrColDtl() As String
                        Dim objPos As Boolean
                        Dim arrTopLosersCollist As New ArrayList
                        Dim objLVColumn As LV_COLUMN
                        ' BeginUpdate holds repainting while the columns are changed. EndUpdate is
                        ' in Finally so the list repaints even if a conversion throws.
                        ctlInheritedList.BeginUpdate()
                        Try
                        For Each strCol As String In arrCol
                            arrColDtl = strCol.Split(","c)
                            If arrColDtl.Length >= 4 Then
                                For Each objColumn As System.Windows.Forms.ColumnHeader In ctlInheritedList.Columns
                                    ' Names are matched case-insensitively with spaces trimmed.
                                    ' Entries that match no column are ignored.
                                    If arrColDtl(0).Trim.ToUpper = objColumn.Text.Trim.ToUpper Then
                                        objLVColumn = New LV_COLUMN
                                        objLVColumn.mask = LVCF_ORDER
                                        objLVColumn.iOrder = CInt(arrColDtl(1))
                                        ' Moves the column's display position without changing its
                                        ' index, so code that looks columns up by index still
                                        ' works.
                                        objPos = CBool(SendMessage(ctlInheritedList.Handle, LVM_SETCOLUMN, objColumn.Index, objLVColumn))
                                        If (mobjHideColList.Contains(objColumn.Text) = False) Then
                                            objColumn.Width = CInt(arrColDtl(2))
                                        Else
                                            objColumn.Width = 0
                                        End If
                                        arrTopLosersCollist.Add(objColumn.Text)
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        Finally
                            ctlInheritedList.EndUpdate()
                        End Try
                        ' Records only the columns the file matched, in file order.
                        mobjTopLosersPosColHeaders = CType(arrTopLosersCollist.ToArray(GetType(String)), String())
                    End If
                End If
                Finally
                    oReader.Close()
                End Try
                oReader = Nothing
            Else
                ' On first use, copies the default layout from the startup folder into the user's
                ' folder, then calls itself again to apply the copy. If the copy throws, the outer
                ' Catch ends the call, so it does not loop.
                File.Copy(Application.StartupPath & "\ListTopLosercollist.txt", strHeaderFileName)
                SetColumnDtlsFrmFile()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ' Hides the columns which need not be shown for 
    ' cash and F&O currency and sectoral indice symbols

    Private Sub HideColumnsForCFBFSD()
        ' Sets to width 0 every column whose header text is in mobjHideColList. Other columns are
        ' left alone.
        If mobjHideColList Is Nothing = False Then
            If (mobjHideColList.Count > 0) Then
                For Each objColumn As System.Windows.Forms.ColumnHeader In ctlInheritedList.Columns
                    If (mobjHideColList.Contains(objColumn.Text)) Then
                        objColumn.Width = 0
                    End If
                Next
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Up and Down step the high band by 0.05 and never go below 0. From 1.00, Up gives 1.05 and
    ''' Down gives 0.95. From 0.03, Down would give -0.02, which is replaced by "0". Text that is
    ''' not numeric ignores the keys, and Delete is marked handled.
    ''' </summary>
    Private Sub tbhigh_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbhigh.KeyDown

        If Not IsNumeric(tbhigh.Text) Then
            Exit Sub
        End If
        Dim dblAmount As Double
        Dim dblTickSize As Double
        dblTickSize = 0.05
        Try
            If tbhigh.Text.Trim.Length = 0 OrElse tbhigh.Text.Trim = "/" Then
                dblAmount = 0.0
            Else
                dblAmount = CType(tbhigh.Text, Double)
            End If
            If dblTickSize > 0 AndAlso e.KeyCode = Keys.Down Then
                If dblAmount <> dblTickSize Then
                    ' The Double result is assigned to Text through implicit conversion.
                    tbhigh.Text = dblAmount - dblTickSize
                End If
                If dblAmount - dblTickSize <= 0.0 Then
                    tbhigh.Text = "0"
                End If
            ElseIf dblTickSize > 0 AndAlso e.KeyCode = Keys.Up Then
                tbhigh.Text = dblAmount + dblTickSize
            ElseIf e.KeyCode = Keys.Delete Then
                e.Handled = True
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in tbHigh.keydown:" & ex.Message)
            Logger.WriteLog(" Value of TickSize " & dblTickSize)
        End Try
    End Sub

    ''' <summary>
    ''' Does the same for the low band: steps of 0.05 with a floor of 0, the same early exit on
    ''' non-numeric text, and Delete swallowed.
    ''' </summary>
    Private Sub tbLow_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbLow.KeyDown

        If Not IsNumeric(tbLow.Text) Then
            Exit Sub
        End If
        Dim dblAmount As Double
        Dim dblTickSize As Double
        dblTickSize = 0.05
        Try
            If tbLow.Text.Trim.Length = 0 OrElse tbLow.Text.Trim = "/" Then
                dblAmount = 0.0
            Else
                dblAmount = CType(tbLow.Text, Double)
            End If
            If dblTickSize > 0 AndAlso e.KeyCode = Keys.Down Then
                If dblAmount <> dblTickSize Then
                    tbLow.Text = dblAmount - dblTickSize
                End If
                If dblAmount - dblTickSize <= 0.0 Then
                    tbLow.Text = "0"
                End If
            ElseIf dblTickSize > 0 AndAlso e.KeyCode = Keys.Up Then
                tbLow.Text = dblAmount + dblTickSize
            ElseIf e.KeyCode = Keys.Delete Then
                e.Handled = True
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in tbLow.keydown:" & ex.Message)
            Logger.WriteLog(" Value of TickSize " & dblTickSize)

        End Try

    End Sub

#Region "SocketCode"

    ''' <summary>
    ''' History mode sends 8 parameters to the periodical servlet: action, period, IDs, Top and the
    ''' two price bands. Live mode sends 7 with the TopLoserBean field names plus Group, Top, High
    ''' and Low. Unused slots in the ten-entry arrays stay Nothing.
    ''' </summary>
    Public Sub FillListView()

        Dim strParams(9) As String
        Dim strValues(9) As String

        If chkhistory.Checked Then
            strParams(0) = "Action"
            strValues(0) = "TOPLOSERS"
            strParams(1) = "PeriodName"
            ' With no period radio checked, PeriodName is sent as Nothing. Turning history on
            ' checks Weekly, so there is normally a value.
            If Me.radioWeekly.Checked = True Then
                strValues(1) = "WEEKLY"
            ElseIf Me.RadioMonthly.Checked Then
                strValues(1) = "MONTHLY"
            ElseIf Me.RadioQuaterly.Checked Then
                strValues(1) = "QUARTERLY"
            ElseIf Me.RadioYearly.Checked Then
                strValues(1) = "YEARLY"
            End If
            strParams(2) = "ExchangeID"
            strValues(2) = gobjUtilityEMS.GetExchangeId(CType(Me.cboExchange, ComboBox))
            strParams(3) = "MarketID"
            strValues(3) = gobjUtilityEMS.GetMarketId(CType(Me.cboMarket, ComboBox))
            strParams(4) = "SegmentID"
            strValues(4) = gobjUtilityEMS.GetSegmentId(CType(Me.cboSegment, ComboBox))
            strParams(5) = "Top"
            strValues(5) = Me.CboTop.Text
            strParams(6) = "UpperPriceBand"
            strValues(6) = Me.tbhigh.Text
            strParams(7) = "LowerPriceBand"
            strValues(7) = Me.tbLow.Text

        Else
            strParams(0) = Constants.TopLoserBean.f_ExId
            strValues(0) = gobjUtilityEMS.GetExchangeId(CType(Me.cboExchange, ComboBox))
            strParams(1) = Constants.TopLoserBean.f_SegmentId
            strValues(1) = gobjUtilityEMS.GetSegmentId(CType(Me.cboSegment, ComboBox))

            strParams(2) = Constants.TopLoserBean.f_Market
            strValues(2) = gobjUtilityEMS.GetMarketId(CType(Me.cboMarket, ComboBox))
            ' The group or series text goes only in live mode. History mode disables that combo.
            strParams(3) = "Group"
            strValues(3) = Me.cboGroupSeries.Text
            strParams(4) = "Top"
            strValues(4) = Me.CboTop.Text
            strParams(5) = "High"
            strValues(5) = Me.tbhigh.Text
            strParams(6) = "Low"
            strValues(6) = Me.tbLow.Text

        End If

        ' The reply goes to DisplayData, which may be called off the UI thread.
        Dim MyDelegate As Object = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayData)
        Try
            If chkhistory.Checked = True Then
                modMDI.GetDataFromServer("MarketAtGlancePeriodical", strParams, strValues, False, MyDelegate, False, "")
            Else
                modMDI.GetDataFromServer(Constants.TopLoserBean.SERVLET_NAME_LIST_TOP_LOSERS, strParams, strValues, False, MyDelegate, False, "")
            End If
        Catch ex As Exception
            ' Only errors raised while starting the request reach this handler. Server-side
            ' failures arrive through DisplayData.
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.cdiError)
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Switching modes does not fetch again; the next Find or load does. History mode enables the
    ''' period choices, defaults to Weekly and hides the list's context menu.
    ''' </summary>
    Private Sub chkhistory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkhistory.CheckedChanged

        If chkhistory.Checked Then
            Me.grphistory.Enabled = True
            Me.radioWeekly.Checked = True
            Me.cboGroupSeries.Enabled = False
        Else
            Me.grphistory.Enabled = False
            Me.cboGroupSeries.Enabled = True
        End If

        ' Flags the list so it treats its columns as changed.
        Me.ctlInheritedList.ColumnsChanged = True
        Me.ctlInheritedList.ShowContextMenu = Not Me.chkhistory.Checked

    End Sub

    Private Sub DisplayData(ByVal pstrResult As String)
        ' The reply comes on the request's thread; the list is filled on the form's own.
        If InvokeRequired Then
            ' BeginInvoke queues the call on the form's thread and returns at once, so the request
            ' thread is not blocked.
            BeginInvoke(New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayData), pstrResult)
            Exit Sub
        End If
        CheckForIllegalCrossThreadCalls = False
        ' The list is cleared before parsing, so after an error reply it stays empty.
        Me.ctlInheritedList.ClearObjects()

        Dim objRecordHelper As New RecordHelper(pstrResult)
        ' Field (0,0) of the reply is a status code, where 0 means success. Convert.ToInt16 throws
        ' if that field is not numeric.
        If Convert.ToInt16(objRecordHelper.getField(0, 0)) = 0 Then
            ' The whole raw reply is handed to the list, which fills its own rows and columns from
            ' it.
            Me.ctlInheritedList.SetMessage(pstrResult)
            mobjHideColList.Clear()
            ' The layout is applied after the data because filling the list can rebuild its
            ' columns.
            SetColumnDtlsFrmFile()
            If mobjTopLosersPosColHeaders Is Nothing Then
                mobjTopLosersPosColHeaders = Me.ctlInheritedList.GetColumnHeaders
            End If
        Else
            ' On a non-zero status, field (0,1) is shown as the message.
            CommonDialog.MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.cdiInformation)
        End If
    End Sub
End Class
