' Lists trade-wise net positions, one row per scrip, user, intraday/CNC flag and dealer, with a
' totals row kept last. Full loads come from the server, answered asynchronously into RefreshForm,
' or from the local database through a ScreenSQL query filtered by GetWhereClause. Each trade
' broadcast passes checkForFilter, is built into a one-row record by
' GetListViewRecordFromBroadcastMessage and is merged by addUpdEntry, which moves the totals
' through CalculateTotals. Price ticks are queued per scrip and drained by a worker thread that
' runs RefreshMTM on the UI thread. All these paths share the cached column indexes and the
' subscribed-token lists.
Imports RecordSplitter
Imports Utilities
Imports System.Threading
Imports System.Text
Imports LoginBackOfficeIdControl
Imports Constants
Imports MultiLegMW
Imports LDB
Imports Infrastructure

''' <summary>
''' Implements IBaseForm so key-mapped lookups reach GetValue. Closing hides the form instead of
''' disposing it, so its fields, subscriptions and worker thread outlive each showing.
''' </summary>
Public Class frmListNetPosition_TradeWise
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Win API Declarations (Use to set Column Order)"

    ''' <summary>
    ''' Passes LV_COLUMN by reference, so LVM_GETCOLUMN can fill it and LVM_SETCOLUMN can read it.
    ''' When LVCF_ORDER is set in mask, iOrder carries the column's display position.
    ''' </summary>
    Public Overloads Declare Auto Function SendMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal Message As Integer, ByVal wParam As Integer, ByRef objLVCOLUMN As LV_COLUMN) As Integer

    'Use to set column order
    Private Const LVM_FIRST As Integer = &H1000
    ''' <summary>
    ''' LVCF_ORDER is &amp;H20, which is 32. The same constant also serves as the field index from
    ''' which the client is read in trade broadcast records, both in
    ''' GetListViewRecordFromBroadcastMessage and in checkForFilter.
    ''' </summary>
    Private Const LVCF_ORDER As Integer = &H20
    ''' <summary>
    ''' LVM_FIRST + 95 gives &amp;H105F and LVM_FIRST + 96 gives &amp;H1060, the common list-view
    ''' control's get-column and set-column messages.
    ''' </summary>
    Private Const LVM_GETCOLUMN As Integer = (LVM_FIRST + 95)
    Private Const LVM_SETCOLUMN As Integer = (LVM_FIRST + 96)

    ''' <summary>
    ''' The fields follow the Win32 LVCOLUMN layout in order, because SendMessage marshals this
    ''' structure as it stands. Reordering or removing a field would shift where iOrder is read and
    ''' written.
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


#Region " Enumerations "
#Region "Net Position"
    ''' <summary>
    ''' Indexes the parallel arrays mstrNameParameters and mstrValueParameters, which become the
    ''' request's name/value pairs. Counting from Exchange at 0, StrikePrice is 16 and SIZE is 17.
    ''' The arrays hold 20 slots, so slots 17 to 19 never get a name and their value is always
    ''' cleared to empty.
    ''' </summary>
    Public Enum Net_Pos_Parameters
        Exchange
        Market
        Segment
        Symbol
        Series
        IntraDay
        InstrumentType
        OptionType
        Account
        Group
        Aggregate
        Token
        BroughtForward
        CarryForward
        DaysPosition
        USID
        StrikePrice
        [SIZE]
    End Enum
    ''' <summary>
    ''' Member names double as column header text. Exchange, Segment, Selranex, Client, Symbol, CMP
    ''' and UserId are passed through ToString to the list's column lookups, so renaming a member
    ''' changes which column is found. SIZE is 25, the same as NUMBER_OF_COLUMNS, and
    ''' SetColumnWidthsToListView applies stored widths only when it holds at least that many.
    ''' </summary>
    Public Enum LIST_NET_POSTION
        Id
        Client
        Symbol
        BF_Qty
        BF_AvgPrice
        BF_Value
        DaysPos_BuyQty
        DaysPos_BuyAvgPrice
        DaysPos_BuyValue
        DayPos_SellQty
        DayPos_SellAvgPrice
        DayPos_SellValue
        CF_Qty
        CF_AvgPrice
        CF_Value
        CMP
        MTM
        UserId
        Exchange
        Market
        Segment
        Exch
        Seg
        Selranex
        Delivery_IntraDay
        SIZE
    End Enum
#End Region

    ''' <summary>
    ''' Field positions inside a price broadcast record, as read by RefreshMTM. UpdateUnique_MTM
    ''' reads the same positions by raw number (4, 2, 3 and 8), so the scrip keys the two methods
    ''' build agree. Numerator and Denominator are read only when the record has 67 fields.
    ''' </summary>
    Private Enum POSITION
        Exchange = 2
        Segment = 3
        CommonToken = 4
        NseToken = 5
        ZalvitroToken = 6
        LastTradePrice = 8

        Numerator = 65
        Denominator = 66
    End Enum

#End Region

#Region " Private Class Declarations "

    ''' <summary>
    ''' Request parameter names, filled once by SetNameParameters. The values for the same slots are
    ''' rebuilt before each query in mstrValueParameters.
    ''' </summary>
    Private mstrNameParameters(19) As String
    Private mstrValueParameters(19) As String
    Private NUMBER_OF_COLUMNS As Integer = 25
    ''' <summary>
    ''' True when the report type chosen for the last server request was a summary, that is, a combo
    ''' index above 0.
    ''' </summary>
    Private mblnAggregateData As Boolean
    Private mobjNetPositionScreen As InheritedList.LocalDb.ScreenSQL
    Private mblnRefreshNetPosOnCheckBoxClick As Boolean
    Private mblnLoadCompleted As Boolean
    ''' <summary>
    ''' When True, the next InitializeColumnIndexes call re-reads every column position from the
    ''' header text. It starts True so the first use reads them, and each reload or column change
    ''' sets it again.
    ''' </summary>
    Private mblnIsColResized As Boolean = True
    ''' <summary>
    ''' Six slots, of which 0 to 4 hold exchange, account, symbol, display expiry and display strike
    ''' taken from the search control. checkForFilter compares each trade broadcast with them, and a
    ''' blank slot means no filter on that field.
    ''' </summary>
    Private mstrFilterParam(5) As String
    ''' <summary>
    ''' Search panel state passed to ShowHideSearchPnl. F5 reads it afterwards to decide whether to
    ''' focus the exchange box or the form, and closing resets it to False.
    ''' </summary>
    Private mblnDockpnlstate As Boolean
    ''' <summary>
    ''' True from the moment ListNetPosition starts a load until that load ends. The local-database
    ''' path puts back the earlier value in its Finally. The server path leaves it True until
    ''' RefreshForm's Finally runs or the request fails to start.
    ''' </summary>
    Private mblnIsServletRefresh As Boolean = False
    Private mintPartialSquareOffQty As Integer
    Private mblnDealerWiseModel As Boolean
    ''' <summary>
    ''' Column widths captured by StoreColumnWidths, indexed by column position.
    ''' GenerateColumnProperties uses them to give a width back to columns that were hidden at 0.
    ''' </summary>
    Private mintOriginalColumnWidths() As Integer

    ' This variable will be used to store the width of each column, which will be selectively used to increase the width of the column. 
    Private mintColumnWidthsToSet() As Integer

    ''' <summary>
    ''' Header texts of the columns to show at width 0. ShowHideDaysPosition fills it and
    ''' HideColumnsForCFBFSD applies it.
    ''' </summary>
    Private mobjHideColList As New ArrayList

    Private Delegate Sub RefreshBook()

#End Region

#Region " Event Declarations "
#End Region

#Region " Form Controls "

#End Region

#Region " Property Declarations "
    Private Delegate Sub DataUpdate(ByVal pstrBroadCastMsg As String)
    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordHelper)
    Public Delegate Sub del_ListNetPosition(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pobjRecordHelper As RecordHelper, ByVal pstrData As String)
    Private Delegate Sub del_RefreshForm(ByVal lstrResults As String, ByVal pstrKey As String)
#End Region

#Region " Variable declarations "
    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As Search.SearchEventArgs
    ''' <summary>
    ''' Scripts of the selected rows, rebuilt by PopulateScripColl and handed to the temporary
    ''' market watch.
    ''' </summary>
    Private mobjScripColl As ScriptCollection
    Private lobjDic As System.Collections.IDictionary

    ''' <summary>
    ''' Keys of the form token^exchange id^selranex for which an open-price message has been sent.
    ''' SendOpenMessage rebuilds it, AutoRefreshForServer adds to it, and SendCloseMessage sets it
    ''' to Nothing.
    ''' </summary>
    Private mobjTokenColl_For_OPENMBP As ArrayList
    ''' <summary>
    ''' Every token^exchange id^selranex key shown in the book. RefreshMTM applies a price only when
    ''' its key is in here, and SendCloseMessage sends a close message for each entry before
    ''' dropping the list.
    ''' </summary>
    Private mobjTotalTokenColl As New ArrayList
    Public ReadOnly Property TokenColl() As ArrayList
        Get
            Return mobjTotalTokenColl
        End Get
    End Property

#Region " Variables for CMP"
    ''' <summary>
    ''' Worker that drains the price queue. InitializeCMP_AsynchOperation starts it when the form
    ''' becomes visible, and it ends through mblnStopThread.
    ''' </summary>
    Private mobjCMPThread As System.Threading.Thread
    Private mblnStopThread As Boolean
    ''' <summary>
    ''' Pending price messages, keyed by the token^exchange^segment fields of the broadcast, holding
    ''' only the latest message per key. InitializeCMP_AsynchOperation replaces it with a
    ''' synchronized wrapper over mobjWrapperUniqueCMP_MTM, and the worker removes each entry as it
    ''' applies it.
    ''' </summary>
    Private mobjUniqueCMP_MTM As New Hashtable
    Private mobjWrapperUniqueCMP_MTM As New Hashtable
    ''' <summary>
    ''' Last price applied per scrip key, written by UpdateColumnValuesForMBPData. UpdateUnique_MTM
    ''' skips any broadcast whose price equals the value stored here.
    ''' </summary>
    Private mobjUniqueLTP_PerScrip As New Hashtable
    Private mobjWrapperUniqueLTP_PerScrip As New Hashtable

    ''' <summary>
    ''' Column positions read from header text by InitializeColumnIndexes, and -1 until the first
    ''' read. Every cell access by column in this form goes through these fields, so they must be
    ''' refreshed after columns are added, moved or reordered.
    ''' </summary>
    Private mintTokenColIndx As Short = -1
    Private mintExchangeColIndex As Short = -1
    Private mintMarketColIndex As Short = -1
    Private mintClientColIndex As Short = -1
    Private mintSymbolColIndex As Short = -1
    Private mintDelIntrColIndx As Short = -1
    Private mintBFAVGPrcColIndex As Short = -1
    Private mintBFQtyColIndex As Short = -1
    Private mintBFValueColIndex As Short = -1
    Private mintAVGBuyPrcColIndex As Short = -1
    Private mintBuyQtyColIndex As Short = -1
    Private mintBuyValueColIndex As Short = -1
    Private mintAVGSellPrcColIndex As Short = -1
    Private mintSellQtyColIndex As Short = -1
    Private mintSellValueColIndex As Short = -1
    Private mintDayNetAvPrcColIndex As Short = -1
    Private mintDayNetQtyColIndex As Short = -1
    Private mintDayNetValueColIndex As Short = -1
    Private mintCFAvgPrcColIndex As Short = -1
    Private mintCFQtyColIndex As Short = -1
    Private mintCFValueColIndex As Short = -1
    Private mintCMPColIndx As Short = -1
    Private mintDayM2MColIndex As Short = -1
    Private mintM2MColIndex As Short = -1
    Private mintUserIdColIndex As Short = -1
    Private mintDealerIdColIndex As Short = -1
    Private mintMarketIdColIndex As Short = -1
    Private mintCMBPColIndex As Short = -1
    Private mintUniqueColIndex As Short = -1
    Private mintDividentYeildColIndex As Short = -1
    Private mintDeltaColIndex As Short = -1
    Private mintGammaColIndex As Short = -1
    Private mintThetaColIndex As Short = -1
    Private mintVegaColIndex As Short = -1
    Private mintRHOColIndex As Short = -1
#End Region

    Private lvitem As System.Windows.Forms.ListViewItem
    Private lstrFirstItem As String
    Private lstrMPIdinList As String = ""
    Private lintMPIDColIndx As Short
    ''' <summary>
    ''' Record count of the last broadcast row that addUpdEntry merged.
    ''' </summary>
    Private lintActualRecCnt As Short
    Private lintColumnCounts As Short
    Private lstrSearchKey As System.Text.StringBuilder
    Private mintUpdateItemIndex As Short = -1
    Private mintCFQTY As Short = 0

#End Region

#Region " Constructors / Initializers "
    ''' <summary>
    ''' Initialize_customComponent must follow InitializeComponent, because it adds the
    ''' designer-built sbpNetMTM item to the designer-built status strip.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Initialize_customComponent()
    End Sub
#End Region

#Region " Properties "
    ''' <summary>
    ''' True while a load started by ListNetPosition is still in progress; mblnIsServletRefresh
    ''' explains when it turns False.
    ''' </summary>
    Public ReadOnly Property ManualRefresh() As Boolean
        Get
            Return mblnIsServletRefresh
        End Get
    End Property
    ''' <summary>
    ''' Each of these setters also makes the matching field visible in the search control, so a
    ''' caller can preset and reveal the symbol, series or instrument before a load.
    ''' </summary>
    Public WriteOnly Property SetSymbol() As String
        Set(ByVal Value As String)
            scNetPosition.SelectedSymbol = Value
            scNetPosition.ShowSymbol = True
        End Set
    End Property

    Public WriteOnly Property SetSeries() As String
        Set(ByVal Value As String)
            scNetPosition.SelectedSeries = Value
            scNetPosition.ShowSeries = True
        End Set
    End Property

    Public WriteOnly Property SetInstrumentName() As String
        Set(ByVal Value As String)
            scNetPosition.SelectedInstrumentName = Value
            scNetPosition.ShowInstrumentType = True
        End Set
    End Property

#End Region

#Region " Form and Control Events "

    ''' <summary>
    ''' Prepares the search control, the report types and the local tables before any load.
    ''' mblnLoadCompleted is set only at the end, and RefreshForm and AutoRefreshNetBook ignore
    ''' incoming data until then.
    ''' </summary>
    Private Sub frmListNetPosition_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim blnDefaultReportType As Boolean
        sbpNetMTM.Visible = False

        ' The panel's background image is used only when ColumnHeader.gif sits in the startup
        ' folder.
        If System.IO.File.Exists(Application.StartupPath + "\ColumnHeader.gif") Then
            Me.pnlButtons.BackgroundImage = New System.Drawing.Bitmap(Application.StartupPath + "\ColumnHeader.gif")
        End If

        Dim objAppSettingReader As New System.Configuration.AppSettingsReader
        ' Both flags are read in one Try. If the ShowSummaryInNetPosition key is missing or
        ' invalid, DealerWiseModel is skipped too and both stay False. That means no summary
        ' report types are offered, and the dealer id is taken from the user field of broadcasts.
        Try
            blnDefaultReportType = CBool(objAppSettingReader.GetValue("ShowSummaryInNetPosition", GetType(System.Boolean)))
            mblnDealerWiseModel = CBool(objAppSettingReader.GetValue("DealerWiseModel", GetType(Boolean)))
        Catch objExcep As Exception
            Logger.WriteLog(" Error while reading ShowSummaryInNetPosition Flag from the config file. " & objExcep.Message)
        End Try

        ' The MDI main form raises this event after a partial download; the handler queues a full
        ' relist on the UI thread.
        AddHandler gfrmMDIMain.RefreshNetPositionBookAfterPartialDownload, AddressOf HandleNetPositionRefreshAfterPartialDownload

        SetNameParameters()
        ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_TRADENETPOSITION
        scNetPosition.LoginDetails = gobjUtilityLoginDetails
        ctlInheritedList.TotalIncluded = True
        ' FetchNSaveToLDB tells the list whether rows come from the local database for this user
        ' and back-office id. The same test later chooses between the local and the server path.
        ctlInheritedList.FetchNSaveToLDB = FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId)
        cboReportType.Sorted = False
        cboReportType.Items.Add("Detailed")
        ' Summary types are offered only with ShowSummaryInNetPosition, so index 0 is always
        ' Detailed and any index above 0 means a summary. GetDataByCallingServlet reads that as
        ' mblnAggregateData.
        If blnDefaultReportType Then
            cboReportType.Items.Add("Client Summary")
            cboReportType.Items.Add("Script Summary")
        End If
        cboReportType.SelectedIndex = 0

        SetRefreshOnCheckBoxClick()
        sbarStatusStrip.Visible = True

        ShowDockableMsgPnl(Me, pnlSearch, "NetPosition(Trade Wise) Search.", 3, pnlSearchResult, dockmanger)
        ' In local-database mode the order, margin-position and net-position tables are opened up
        ' front. This happens under a lock on the shared transaction connection so no other user
        ' of it runs at the same time. A failure is logged and loading continues.
        If FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId) Then
            SyncLock gobjTransactionConn
                Try
                    LDB.Order.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, Application.StartupPath, False)
                    MarginPosition.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, False)
                    NetPositions.CheckViews(gobjTransactionConn, gobjUtilityLoginDetails.UserId, Application.StartupPath, 0, False)
                Catch ex As Exception
                    Logger.WriteLog("Error in NetPosition Load" & ex.Message)
                End Try
            End SyncLock

        End If
        mblnLoadCompleted = True
        ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
        ' Column moves or resizes relist through onColoPositonsChanged, which reloads only in
        ' local-database modes. The same event also reaches
        ' ctlInheritedList_ColumnResizePositionComplete through Handles.
        AddHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf onColoPositonsChanged

    End Sub

    ''' <summary>
    ''' Find always reads the search control (pblnGetValuesFromControl True) and does not reapply
    ''' the account prefix, so an account the user typed is kept.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        ListNetPositions(True, False)

    End Sub

    ''' <summary>
    ''' Closing is cancelled and the form is hidden instead, so the instance, its list and its
    ''' settings survive for the next showing. When MTM refresh or a local-database mode is on,
    ''' price subscriptions are released first. Hiding then raises VisibleChanged, which sets the
    ''' worker's stop flag.
    ''' </summary>
    Private Sub frmListNetPosition_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If gblnRefreshMTM = True OrElse gblnLDBSelf = True OrElse gblnLDBAll Then
            SendCloseMessage()
        End If

        gfrmSwitchPopupWinColl.Remove(Me)
        mblnDockpnlstate = False

        e.Cancel = True
        ' Hide is posted with BeginInvoke rather than called here, so it runs after the Closing
        ' event has returned.
        Me.BeginInvoke(New MethodInvoker(AddressOf Me.Hide))
        ShiftBetweenPopupWindowsOnEscape(True)
    End Sub

    ''' <summary>
    ''' In local-database modes the screen object is told its column layout changed before the
    ''' relist, so the next query follows the new columns.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        If gblnLDBSelf = True OrElse gblnLDBAll Then
            mobjNetPositionScreen.ColumnSettingChanged()
        End If
        ListNetPositions()
    End Sub


    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmListNetPosition_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        gstrActivePopupWin = "frmListNetPosition"
        ' When the global flag asks for a blank back-office id, the account box is cleared each
        ' time the form is activated.
        If gblnSetBlankBankOfficeId = True Then
            scNetPosition.SelectedAccount = ""
        End If
        ctlInheritedList.Focus()
    End Sub

    ''' <summary>
    ''' Escape closes the form only when it is not owned by a multi-form host; with key books frozen
    ''' it switches to the next popup instead. Delete is caught by the same branch and does nothing.
    ''' Ctrl+Tab switches popups. F5 toggles the search panel and then focuses either the exchange
    ''' box or the form. Every other key except a bare Alt goes to the main form's key map.
    ''' </summary>
    Private Sub frmListNetPosition_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Escape OrElse e.KeyCode = Windows.Forms.Keys.Delete Then
            If e.KeyCode = Windows.Forms.Keys.Escape AndAlso Me.SetMultiFrmOnwer Is Nothing Then
                If gblnFeezeKeyBooks = False Then
                    Me.Close()
                Else
                    ShiftBetweenPopupWindows(True)
                End If
            End If
        ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
            ShiftBetweenPopupWindows(True)
        ElseIf e.KeyCode = Keys.F5 Then
            ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
            If mblnDockpnlstate = True Then
                scNetPosition.setFocusOnExchange()
            Else
                Me.Activate()
            End If
            e.Handled = True
        Else
            If Not (e.Alt AndAlso e.KeyCode = Keys.Menu) Then
                gfrmMDIMain.CallKeyMappedFunction(e)
            End If
        End If
    End Sub

    Private Sub frmListNetPosition_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        ctlInheritedList.Focus()
    End Sub

    ''' <summary>
    ''' The arrays get Count + 1 slots because ReDim takes an upper bound. Each column's width is
    ''' stored at its Index, once as the original and once as the width to apply.
    ''' </summary>
    Private Sub StoreColumnWidths()
        Try
            ReDim mintOriginalColumnWidths(ctlInheritedList.Columns.Count)
            ReDim mintColumnWidthsToSet(ctlInheritedList.Columns.Count)
            Dim lobjColumn As ColumnHeader
            For Each lobjColumn In ctlInheritedList.Columns
                mintOriginalColumnWidths(lobjColumn.Index) = lobjColumn.Width
                mintColumnWidthsToSet(lobjColumn.Index) = lobjColumn.Width
            Next
        Catch ex As Exception
            Logger.WriteLog(" Error in StoreColumnWidths : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Layout is suspended while widths are set, so the list is laid out only once at the end.
    ''' Nothing is applied until at least LIST_NET_POSTION.SIZE (25) widths are held.
    ''' </summary>
    Private Sub SetColumnWidthsToListView()
        Try
            ctlInheritedList.SuspendLayout()
            If Not mintColumnWidthsToSet Is Nothing AndAlso mintColumnWidthsToSet.Length >= LIST_NET_POSTION.SIZE Then
                Dim lobjColumn As ColumnHeader
                For Each lobjColumn In ctlInheritedList.Columns
                    lobjColumn.Width = mintColumnWidthsToSet(lobjColumn.Index)
                Next
            End If
            ctlInheritedList.ResumeLayout()
            ctlInheritedList.Refresh()
        Catch ex As Exception
            Logger.WriteLog(" Error in SetColumnWidthsToListView : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Names are fixed per Net_Pos_Parameters slot. Account uses the back-office id field name, and
    ''' the three position switches use literal lower-case names.
    ''' </summary>
    Private Sub SetNameParameters()
        mstrNameParameters(Net_Pos_Parameters.Exchange) = SearchConstants.PARAMEXCHANGE
        mstrNameParameters(Net_Pos_Parameters.Market) = SearchConstants.PARAMMARKET
        mstrNameParameters(Net_Pos_Parameters.Segment) = SearchConstants.PARAMSEGMENT
        mstrNameParameters(Net_Pos_Parameters.Token) = SearchConstants.PARAMTOKEN

        mstrNameParameters(Net_Pos_Parameters.Symbol) = SearchConstants.PARAMSYMBOL
        mstrNameParameters(Net_Pos_Parameters.Series) = SearchConstants.PARAMSERIES
        mstrNameParameters(Net_Pos_Parameters.IntraDay) = SearchConstants.PARAMINTRADAY
        mstrNameParameters(Net_Pos_Parameters.InstrumentType) = SearchConstants.PARAMINSTRUMENTTYPE
        mstrNameParameters(Net_Pos_Parameters.OptionType) = SearchConstants.PARAMOPTIONTYPE
        mstrNameParameters(Net_Pos_Parameters.Account) = UserBean.f_BackOfficeId
        mstrNameParameters(Net_Pos_Parameters.Group) = SearchConstants.PARAMGROUP
        mstrNameParameters(Net_Pos_Parameters.Aggregate) = SearchConstants.PARAMAGGREGATE
        mstrNameParameters(Net_Pos_Parameters.BroughtForward) = "broughtforward"
        mstrNameParameters(Net_Pos_Parameters.CarryForward) = "carryforward"
        mstrNameParameters(Net_Pos_Parameters.DaysPosition) = "daysposition"
        mstrNameParameters(Net_Pos_Parameters.USID) = SearchConstants.PARAMUSERID
        mstrNameParameters(Net_Pos_Parameters.StrikePrice) = SearchConstants.PARAMSTRIKEPRICE
    End Sub

    ''' <summary>
    ''' With a row key (a user id is given), the exchange and token come from the arguments and the
    ''' user id is passed on, so the request targets one scrip of one user. Without a row key, the
    ''' exchange comes from the control and the token is left blank. The report type index goes
    ''' through as the aggregate value, so Detailed sends "0".
    ''' </summary>
    Private Sub SetValueParametersFromControl(Optional ByVal pstrUsID As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "")
        If pstrUsID.Length > 0 Then
            SetListNetPositionValues(scNetPosition.SelectedAccount, _
                                    pstrExch, scNetPosition.SelectedMarketId, scNetPosition.SelectedSegmentId, _
                                    pstrToken, scNetPosition.SelectedSymbol, scNetPosition.SelectedSeries, _
                                    scNetPosition.SelectedInstrumentName, scNetPosition.SelectedDisplayExpiryDate, _
                                    scNetPosition.SelectedStrikePrice, scNetPosition.SelectedOptionType, _
                                    scNetPosition.SelectedBuySell, scNetPosition.SelectDay, scNetPosition.SelectedGroup, _
                                    Nothing, cboReportType.SelectedIndex, Nothing, pstrUsID)
        Else
            SetListNetPositionValues(scNetPosition.SelectedAccount, _
                                        scNetPosition.SelectedExchangeId, scNetPosition.SelectedMarketId, scNetPosition.SelectedSegmentId, _
                                        "", scNetPosition.SelectedSymbol, scNetPosition.SelectedSeries, _
                                        scNetPosition.SelectedInstrumentName, scNetPosition.SelectedDisplayExpiryDate, _
                                        scNetPosition.SelectedStrikePrice, scNetPosition.SelectedOptionType, _
                                        scNetPosition.SelectedBuySell, scNetPosition.SelectDay, scNetPosition.SelectedGroup, _
                                        Nothing, cboReportType.SelectedIndex, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Refills mstrValueParameters for the next query and copies the control's current filters into
    ''' mstrFilterParam for broadcast filtering. GetWhereClause reads the buy/sell choice straight
    ''' from the control, not from this method's argument.
    ''' </summary>
    Private Sub SetListNetPositionValues(ByVal pstrBackOfficeId As String, _
                                ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, _
                                ByVal pstrToken As String, _
                                ByVal pstrSymbol As String, ByVal pstrSeries As String, _
                                ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, _
                                ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, _
                                ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, _
                                ByVal pstrGroup As String, ByVal pstrBookType As String, _
                                ByVal pstrAggregate As String, ByVal pstrStatus As String, Optional ByVal pstrusid As String = "")

        ' The broadcast filters always come from the search control, not from the arguments, so
        ' callers such as OpenNetPosition set the control before calling.
        mstrFilterParam(0) = scNetPosition.selectedExchange
        mstrFilterParam(1) = scNetPosition.SelectedAccount
        mstrFilterParam(2) = scNetPosition.SelectedSymbol
        mstrFilterParam(3) = scNetPosition.SelectedDisplayExpiryDate
        mstrFilterParam(4) = scNetPosition.SelectedDisplayStrikePrice

        ' Every slot is cleared first so a value from an earlier query cannot carry into this one.
        ' As a result, the exchange test below always finds an empty slot and takes
        ' pstrExchangeId.
        Dim i As Integer
        For i = 0 To mstrValueParameters.Length - 1
            mstrValueParameters(i) = ""
        Next

        ' A blank group becomes "Y" and a blank aggregate becomes "N".
        If pstrGroup Is Nothing OrElse pstrGroup.Trim.Length = 0 Then
            pstrGroup = "Y"
        End If

        If pstrAggregate Is Nothing OrElse pstrAggregate.Trim.Length = 0 Then
            pstrAggregate = "N"
        End If

        If Not mstrValueParameters(Net_Pos_Parameters.Exchange) Is Nothing Then
            If mstrValueParameters(Net_Pos_Parameters.Exchange).Length = 0 Then
                mstrValueParameters(Net_Pos_Parameters.Exchange) = pstrExchangeId
            End If
        Else
            mstrValueParameters(Net_Pos_Parameters.Exchange) = pstrExchangeId
        End If

        mstrValueParameters(Net_Pos_Parameters.Market) = pstrMarketId
        mstrValueParameters(Net_Pos_Parameters.Segment) = pstrSegmentId
        mstrValueParameters(Net_Pos_Parameters.Symbol) = pstrSymbol
        mstrValueParameters(Net_Pos_Parameters.Token) = pstrToken

        mstrValueParameters(Net_Pos_Parameters.Series) = pstrSeries
        mstrValueParameters(Net_Pos_Parameters.IntraDay) = pstrIntraDay
        mstrValueParameters(Net_Pos_Parameters.InstrumentType) = pstrInstrumentType
        mstrValueParameters(Net_Pos_Parameters.OptionType) = pstrOptionType

        ' A strike of "-0.01" or "-1" leaves the slot empty, so GetWhereClause adds no strike
        ' condition for it.
        If (pstrStrikePrice <> "-0.01" AndAlso pstrStrikePrice <> "-1") Then
            mstrValueParameters(Net_Pos_Parameters.StrikePrice) = pstrStrikePrice
        End If

        ' In local-database modes a given account is turned into a user id for the USERId column.
        ' That is the login's own id when it has no sub-users, otherwise the id LDB.User.GetUserId
        ' maps the back-office id to. A blank account stays blank, which means all users. For the
        ' server, the back-office id is sent unchanged.
        If gblnLDBSelf = True OrElse gblnLDBAll Then
            If Not pstrBackOfficeId Is Nothing AndAlso pstrBackOfficeId.Trim.Length > 0 Then
                If gobjUtilityLoginDetails.HasSubUsers = False Then
                    mstrValueParameters(Net_Pos_Parameters.Account) = gobjUtilityLoginDetails.UserId
                Else
                    mstrValueParameters(Net_Pos_Parameters.Account) = LDB.User.GetUserId(pstrBackOfficeId)
                End If
            Else
                mstrValueParameters(Net_Pos_Parameters.Account) = pstrBackOfficeId

            End If
        Else
            mstrValueParameters(Net_Pos_Parameters.Account) = pstrBackOfficeId
        End If

        mstrValueParameters(Net_Pos_Parameters.Group) = pstrGroup
        mstrValueParameters(Net_Pos_Parameters.Aggregate) = pstrAggregate
        mstrValueParameters(Net_Pos_Parameters.USID) = pstrusid
    End Sub

    ''' <summary>
    ''' Handler for the screen object's connection request. When the caller has no connection, the
    ''' user's transaction database is opened into the shared gobjNetTransactionConn; otherwise the
    ''' shared connection is reopened if it was closed. Either way the caller gets the shared
    ''' connection back through the ByRef argument.
    ''' </summary>
    Private Sub GetNetPositionsDbConnection(ByRef pobjDatabaseConn As SqlClient.SqlConnection, ByVal pintScreenId As Integer)
        If pobjDatabaseConn Is Nothing Then
            LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjNetTransactionConn, gobjUtilityLoginDetails.UserId, General.DATABASE_TRANSACTION, Application.StartupPath, "")
        Else
            If gobjNetTransactionConn.State <> ConnectionState.Open Then
                gobjNetTransactionConn.Open()
            End If
        End If
        pobjDatabaseConn = gobjNetTransactionConn
    End Sub

    ''' <summary>
    ''' When the shared transaction connection is not open, MarginPosition.OpenTable opens it again;
    ''' the shared connection is then handed back ByRef.
    ''' </summary>
    Private Sub GetMarginPositionDbConnection(ByRef pobjDatabaseConn As SqlClient.SqlConnection, ByVal pintScreenId As Integer)
        If gobjNetTransactionConn.State <> ConnectionState.Open Then
            If Not gobjNetTransactionConn Is Nothing Then
                gobjNetTransactionConn = Nothing
            End If
            MarginPosition.OpenTable(gobjNetTransactionConn, gobjUtilityLoginDetails.UserId, False)
        End If
        pobjDatabaseConn = gobjNetTransactionConn
    End Sub

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal: O'NEIL becomes
    ''' O''NEIL. Only the quoted text conditions below use it; numeric values such as exchange,
    ''' market, strike and account are appended as they are.
    ''' </summary>
    Private Function EscapeSqlText(ByVal pstrValue As String) As String
        Return pstrValue.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Builds an AND-joined condition list from mstrValueParameters, so SetListNetPositionValues
    ''' must run first. A blank value means no condition, and so does "0" for exchange, segment and
    ''' market. For example, exchange "1" and symbol "inf" give the exchange column = 1 AND ( the
    ''' symbol column LIKE 'INF%' OR the identifier column LIKE 'INF%'). Any exception returns an
    ''' empty string, meaning no filter at all.
    ''' </summary>
    Private Function GetWhereClause(Optional ByVal pstrUsID As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "") As String
        Dim lstrWhereString As New StringBuilder
        Try
            If Not mstrValueParameters(Net_Pos_Parameters.Exchange) Is Nothing AndAlso mstrValueParameters(Net_Pos_Parameters.Exchange).Trim <> "" AndAlso mstrValueParameters(Net_Pos_Parameters.Exchange).Trim <> "0" Then
                If lstrWhereString.Length > 0 Then
                    lstrWhereString.Append(" AND ")
                End If
                lstrWhereString.Append(SearchConstants.PARAMEXCHANGE)
                lstrWhereString.Append(" = ")
                lstrWhereString.Append(mstrValueParameters(Net_Pos_Parameters.Exchange).Trim)
            End If
            If Not mstrValueParameters(Net_Pos_Parameters.Segment) Is Nothing AndAlso mstrValueParameters(Net_Pos_Parameters.Segment).Trim <> "" AndAlso mstrValueParameters(Net_Pos_Parameters.Segment).Trim <> "0" Then
                If lstrWhereString.Length > 0 Then
                    lstrWhereString.Append(" AND ")
                End If

                lstrWhereString.Append(SearchConstants.PARAMSEGMENT)
                lstrWhereString.Append(" = ")
                lstrWhereString.Append(mstrValueParameters(Net_Pos_Parameters.Segment).Trim)
            End If

            ' Symbol is an upper-cased prefix match against either the symbol or the identifier
            ' column. It is wrapped in parentheses so the OR does not bind to the other
            ' conditions.
            If Not mstrValueParameters(Net_Pos_Parameters.Symbol) Is Nothing AndAlso mstrValueParameters(Net_Pos_Parameters.Symbol).Trim <> "" Then
                If lstrWhereString.Length > 0 Then
                    lstrWhereString.Append(" AND ")
                End If

                lstrWhereString.Append("( " & SearchConstants.PARAMSYMBOL)
                lstrWhereString.Append(" LIKE ")
                lstrWhereString.Append("'")
                lstrWhereString.Append(EscapeSqlText(mstrValueParameters(Net_Pos_Parameters.Symbol).Trim.ToUpper))
                lstrWhereString.Append("%")
                lstrWhereString.Append("'")
                lstrWhereString.Append(" OR ")
                lstrWhereString.Append(MarginPositionBean.f_Identifier)
                lstrWhereString.Append(" LIKE ")
                lstrWhereString.Append("'")
                lstrWhereString.Append(EscapeSqlText(mstrValueParameters(Net_Pos_Parameters.Symbol).Trim.ToUpper))
                lstrWhereString.Append("%")
                lstrWhereString.Append("')")
            End If

            If Not mstrValueParameters(Net_Pos_Parameters.Market) Is Nothing AndAlso mstrValueParameters(Net_Pos_Parameters.Market).Trim <> "" AndAlso mstrValueParameters(Net_Pos_Parameters.Market).Trim <> "0" Then
                If lstrWhereString.Length > 0 Then
                    lstrWhereString.Append(" AND ")
                End If

                lstrWhereString.Append(SearchConstants.PARAMMARKET)
                lstrWhereString.Append(" = ")
                lstrWhereString.Append(mstrValueParameters(Net_Pos_Parameters.Market).Trim)
            End If

            If Not mstrValueParameters(Net_Pos_Parameters.Series) Is Nothing AndAlso mstrValueParameters(Net_Pos_Parameters.Series).Trim <> "" Then
                If lstrWhereString.Length > 0 Then
                    lstrWhereString.Append(" AND ")
                End If

                lstrWhereString.Append(SearchConstants.PARAMSERIES)
                lstrWhereString.Append(" = ")
                lstrWhereString.Append("'")
                lstrWhereString.Append(EscapeSqlText(mstrValueParameters(Net_Pos_Parameters.Series).Trim.ToUpper))
                lstrWhereString.Append("'")
            End If

            If Not mstrValueParameters(Net_Pos_Parameters.InstrumentType) Is Nothing AndAlso mstrValueParameters(Net_Pos_Parameters.InstrumentType).Trim <> "" Then
                If lstrWhereString.Length > 0 Then
                    lstrWhereString.Append(" AND ")
                End If

                lstrWhereString.Append(" InstrumentName ")
                lstrWhereString.Append(" = ")
                lstrWhereString.Append("'")
                lstrWhereString.Append(EscapeSqlText(mstrValueParameters(Net_Pos_Parameters.InstrumentType).Trim.ToUpper))
                lstrWhereString.Append("'")
            End If

            If Not mstrValueParameters(Net_Pos_Parameters.StrikePrice) Is Nothing AndAlso mstrValueParameters(Net_Pos_Parameters.StrikePrice).Trim <> "" Then
                If lstrWhereString.Length > 0 Then
                    lstrWhereString.Append(" AND ")
                End If
                lstrWhereString.Append(SearchConstants.PARAMSTRIKEPRICE)
                lstrWhereString.Append(" = ")
                lstrWhereString.Append(mstrValueParameters(Net_Pos_Parameters.StrikePrice).Trim.ToUpper)
            End If

            If Not mstrValueParameters(Net_Pos_Parameters.OptionType) Is Nothing AndAlso mstrValueParameters(Net_Pos_Parameters.OptionType).Trim <> "" Then
                If lstrWhereString.Length > 0 Then
                    lstrWhereString.Append(" AND ")
                End If

                lstrWhereString.Append(SearchConstants.PARAMOPTIONTYPE)
                lstrWhereString.Append(" = ")
                lstrWhereString.Append("'")
                lstrWhereString.Append(EscapeSqlText(mstrValueParameters(Net_Pos_Parameters.OptionType).Trim.ToUpper))
                lstrWhereString.Append("'")
            End If

            ' Account holds the user id prepared by SetListNetPositionValues and is compared with
            ' USERId unquoted.
            If Not mstrValueParameters(Net_Pos_Parameters.Account) Is Nothing AndAlso mstrValueParameters(Net_Pos_Parameters.Account).Trim <> "" Then
                If lstrWhereString.Length > 0 Then
                    lstrWhereString.Append(" AND ")
                End If

                lstrWhereString.Append(" USERId ")
                lstrWhereString.Append(" = ")
                lstrWhereString.Append(mstrValueParameters(Net_Pos_Parameters.Account).Trim.ToUpper)
            End If

            ' The intraday switch is matched as quoted text against OrderBean.f_Field3.
            If Not mstrValueParameters(Net_Pos_Parameters.IntraDay) Is Nothing AndAlso mstrValueParameters(Net_Pos_Parameters.IntraDay).Trim <> "" Then
                If lstrWhereString.Length > 0 Then
                    lstrWhereString.Append(" AND ")
                End If

                lstrWhereString.Append(OrderBean.f_Field3)
                lstrWhereString.Append(" = ")
                lstrWhereString.Append("'")
                lstrWhereString.Append(EscapeSqlText(mstrValueParameters(Net_Pos_Parameters.IntraDay).Trim))
                lstrWhereString.Append("'")
            End If

            ' Buy/sell comes straight from the search control, not from mstrValueParameters; blank
            ' or "0" means both sides.
            If Not scNetPosition.SelectedBuySell Is Nothing AndAlso scNetPosition.SelectedBuySell <> "" AndAlso scNetPosition.SelectedBuySell <> "0" Then
                If lstrWhereString.Length > 0 Then
                    lstrWhereString.Append(" AND ")
                End If
                lstrWhereString.Append(OrderBean.f_BuySellIndicator)
                lstrWhereString.Append(" = ")
                lstrWhereString.Append(scNetPosition.SelectedBuySell)
            End If

            ' A row key narrows the query to one user, exchange and token. These conditions are
            ' appended even when the same columns were already constrained above.
            If pstrUsID.Length > 0 Then
                If lstrWhereString.Length > 0 Then
                    lstrWhereString.Append(" AND ")
                End If
                lstrWhereString.Append(SearchConstants.PARAMUSERID & " = " & pstrUsID)
                lstrWhereString.Append(" AND " & SearchConstants.PARAMEXCHANGE & " = " & pstrExch)
                lstrWhereString.Append(" AND " & SearchConstants.PARAMTOKEN & " = " & pstrToken)
            End If

            Return lstrWhereString.ToString()
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Starts the asynchronous ListTradeNetPosition request and returns True as soon as it is
    ''' handed off. The rows arrive later in RefreshForm, which restores the cursor and buttons.
    ''' pstrKey is the row key user^exchange^token, or "^^" for a full list. If an exception happens
    ''' here, the UI is restored at once, the pending flag is cleared and False is returned.
    ''' </summary>
    Private Function GetDataByCallingServlet(ByVal pstrKey As String) As Boolean
        Me.Cursor = Cursors.WaitCursor
        Try
            ' Any report type after Detailed marks the data as aggregated.
            mblnAggregateData = (cboReportType.SelectedIndex > 0)

            Dim lobjResponseReturned As New HTTPRequestHelper.HTTPHelper.ResponseReturnedForOrder(AddressOf RefreshForm)
            ' The buttons stay disabled until RefreshForm runs, or until the request fails, so a
            ' second request cannot be started.
            EnableDisableButtons(False)
            Call GetDataFromServer("ListTradeNetPosition", mstrNameParameters, mstrValueParameters, False, lobjResponseReturned, True, pstrKey)

            Return True
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            EnableDisableButtons(True)
            mblnIsServletRefresh = False
            MessageBox_Show(Me, ex.Message, gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fetches ListNetPosition synchronously with the current parameters, stores the start-of-day
    ''' quantities and amounts it carries, and returns the raw response. Errors while storing are
    ''' swallowed so the response is still returned; a failed call is logged and returns an empty
    ''' string.
    ''' </summary>
    Private Function GetDataFromServletBySync(ByVal pstrKey As String) As String
        Dim lstrResponse As String = ""
        Dim lintCount As Integer
        Dim lintDays As Short

        Try
            lstrResponse = GetDataFromServer("ListNetPosition", mstrNameParameters, mstrValueParameters, False, Nothing, True, pstrKey)
            Try
                If gblnRefreshBooksOnBroadcast Then
                    Dim lrecServerData As New RecordHelper(lstrResponse)
                    ' A header whose first field is not "1" and whose second is not "NULL" marks a
                    ' response with data. Header field 2 counts the trailing records, and header
                    ' field 3 plus 4 is the field count a start-of-day record must have. With 10
                    ' records and field 2 = 6, records 4 to 8 are scanned. With field 3 = 20, only
                    ' 24-field records count, and their fields 20 to 23 are stored.
                    If lrecServerData.getField(0, 0) <> "1" AndAlso lrecServerData.getField(0, 1) <> "NULL" Then
                        If lrecServerData.numberOfRecords >= lrecServerData.getField(0, 2) Then
                            lintDays = Convert.ToInt16(lrecServerData.getField(0, 3)) + 4
                            For lintCount = ((lrecServerData.numberOfRecords - lrecServerData.getField(0, 2))) To lrecServerData.numberOfRecords - 2
                                If lintDays = lrecServerData.getRecord(lintCount).Length Then
                                    StartOfDayPositions.storeSDBSQtyNAmnt(lrecServerData.getFieldByName(lintCount, "USERID", 1), lrecServerData.getFieldByName(lintCount, "EXCH", 1), lrecServerData.getFieldByName(lintCount, "SELRANEX", 1), lrecServerData.getFieldByName(lintCount, "SELECT", 1), lrecServerData.getField(lintCount, lintDays - 4), lrecServerData.getField(lintCount, lintDays - 3), lrecServerData.getField(lintCount, lintDays - 2), lrecServerData.getField(lintCount, lintDays - 1), lrecServerData.getFieldByName(lintCount, "Dealer Id", 1))
                                End If
                            Next
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
        Catch Ex As Exception
            Logger.WriteLog("Err While Calling servlet Sync in NetPosition " & Date.Now())
        End Try
        Return lstrResponse
    End Function

    ''' <summary>
    ''' Callback for the asynchronous request, which may arrive on another thread. Off the UI thread
    ''' it posts itself to the UI thread, waits in 5 ms sleeps until that call finishes, and then
    ''' EndInvoke rethrows any error from it. Responses that arrive before Load has finished are
    ''' dropped, which leaves the buttons disabled.
    ''' </summary>
    Private Sub RefreshForm(ByVal lstrResults As String, ByVal pstrKey As String)
        Dim lintCount As Integer
        Dim lintDays As Short
        Dim lrecDumpVariable As RecordHelper
        If mblnLoadCompleted Then
            If Me.InvokeRequired Then
                Dim IAR As IAsyncResult
                IAR = Me.BeginInvoke(New del_RefreshForm(AddressOf RefreshForm), lstrResults, pstrKey)
                Do While IAR.IsCompleted = False
                    Thread.Sleep(5)
                Loop
                Me.EndInvoke(IAR)
            ElseIf Me.InvokeRequired = False Then
                Try
                    Me.Cursor = Cursors.WaitCursor

                    ' Locks the form, the same lock RefreshMTM and AutoRefreshNetBook take, so no
                    ' price or trade update can edit rows while the list is being replaced.
                    SyncLock Me
                        Dim d As [Delegate]

                        Try
                            Dim lrecServerData As New RecordHelper(lstrResults)
                            SetGreekValueInNetPosition_TradeWise(lrecServerData)
                            ' Same data test as the synchronous path: a response with data
                            ' replaces the list, and anything else clears it.
                            If (lrecServerData.getField(0, 0) <> "1") And (lrecServerData.getField(0, 1) <> "NULL") Then
                                ctlInheritedList.SetMessage(lrecServerData)
                            Else
                                ClearList(lrecServerData)
                            End If
                            d = Nothing
                        Catch ex As Exception
                            Me.Cursor = Cursors.Default
                            MessageBox_Show(Me, ex.Message, gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                        End Try

                        Try
                            Me.Cursor = Cursors.Default
                            lrecDumpVariable = Nothing
                            ' The list may now have new columns, so the column indexes are forced
                            ' to be re-read before totals, hiding or subscriptions use them.
                            mblnIsColResized = True
                            InitializeColumnIndexes()
                            EnableDisableButtons(True)
                            GetLablelNSetFocus(lrecDumpVariable)
                            ' Day-position columns chosen for hiding get width 0 only here, after
                            ' the list has been refilled.
                            HideColumnsForCFBFSD()

                            ' With MTM refresh on, subscriptions are rebuilt from the new rows:
                            ' every old one is closed, then one is opened per scrip now listed.
                            If gblnRefreshMTM = True Then
                                SendCloseMessage()
                                SendOpenMessage()
                            End If
                            ctlInheritedList.Focus()

                        Catch ex As Exception
                        End Try

                        Try
                            ' Start-of-day values are stored after the list is shown, using the
                            ' same rule as GetDataFromServletBySync.
                            ' GetListViewRecordFromBroadcastMessage reads them back as the B/F
                            ' figures of rows created by later trades.
                            If gblnRefreshBooksOnBroadcast Then
                                Dim lrecServerData As New RecordHelper(lstrResults)
                                If lrecServerData.getField(0, 0) <> "1" AndAlso lrecServerData.getField(0, 1) <> "NULL" Then
                                    If lrecServerData.numberOfRecords >= lrecServerData.getField(0, 2) Then
                                        lintDays = Convert.ToInt16(lrecServerData.getField(0, 3)) + 4
                                        For lintCount = ((lrecServerData.numberOfRecords - lrecServerData.getField(0, 2))) To lrecServerData.numberOfRecords - 2
                                            If lintDays = lrecServerData.getRecord(lintCount).Length Then
                                                LDB.StartOfDayPositions.storeSDBSQtyNAmnt(lrecServerData.getFieldByName(lintCount, "USERID", 1), lrecServerData.getFieldByName(lintCount, "EXCH", 1), lrecServerData.getFieldByName(lintCount, "SELRANEX", 1), lrecServerData.getFieldByName(lintCount, "SELECT", 1), lrecServerData.getField(lintCount, lintDays - 4), lrecServerData.getField(lintCount, lintDays - 3), lrecServerData.getField(lintCount, lintDays - 2), lrecServerData.getField(lintCount, lintDays - 1), lrecServerData.getFieldByName(lintCount, "Dealer Id", 1))
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    End SyncLock
                Catch Ex As Exception
                Finally
                    ' Runs even on failure, so ManualRefresh turns False once the response has
                    ' been handled.
                    mblnIsServletRefresh = False
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Selects the first row and updates the record count, but only when the list has items.
    ''' </summary>
    Private Sub GetLablelNSetFocus(ByVal pobjDumpVariable As RecordHelper)

        If ctlInheritedList.GetItemCount > 0 Then
            FetchStatusData()

        End If

    End Sub

    ''' <summary>
    ''' Clears every row, the totals row included.
    ''' </summary>
    Private Sub ClearList(ByVal pobjDumpVariable As RecordHelper)
        ctlInheritedList.Items.Clear()
    End Sub

    Private Sub EnableDisableButtons(ByVal pblnEnableButtons As Boolean)
        btnCancel.Enabled = pblnEnableButtons
        btnFind.Enabled = pblnEnableButtons
    End Sub

    Public Sub RefreshControls()
        scNetPosition.RefreshControls()
    End Sub

    ''' <summary>
    ''' True while either button is disabled, which is the state from sending a server request until
    ''' its response has been handled.
    ''' </summary>
    Private Function AreButtonsDiabled() As Boolean
        If btnCancel.Enabled = False OrElse btnFind.Enabled = False Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Copies a header's text, alignment and width into a new header, so the copy can go into
    ''' another ListView while the original stays in ctlInheritedList.
    ''' </summary>
    Public Class MyColumnHeader
        Inherits ColumnHeader

        Public Sub New(ByVal pobjColumnHeader As ColumnHeader)
            Me.Text = pobjColumnHeader.Text
            Me.TextAlign = pobjColumnHeader.TextAlign
            Me.Width = pobjColumnHeader.Width
        End Sub
    End Class

    ''' <summary>
    ''' Hands back copies of the current columns inside a throwaway ListView, giving each hidden
    ''' (width 0) column its width from mintOriginalColumnWidths, and logs every name and width.
    ''' StoreColumnWidths must have run first; otherwise the error is swallowed and pobjColHeader is
    ''' left as it was.
    ''' </summary>
    Public Sub GenerateColumnProperties(ByRef pobjColHeader As System.Windows.Forms.ListView.ColumnHeaderCollection)
        Dim lobjListview As New ListView

        Try
            For Each lobjColHead As ColumnHeader In ctlInheritedList.Columns
                lobjListview.Columns.Add(New MyColumnHeader(lobjColHead))
            Next

            Dim lobjColumn As ColumnHeader
            For Each lobjColumn In lobjListview.Columns
                If lobjColumn.Width = 0 AndAlso mintOriginalColumnWidths(lobjColumn.Index) > 0 Then
                    lobjColumn.Width = mintOriginalColumnWidths(lobjColumn.Index)
                End If
            Next

            pobjColHeader = lobjListview.Columns

            For Each lobjColumn In lobjListview.Columns
                Logger.WriteLog(lobjColumn.Text & " : " & lobjColumn.Width)
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads the RefreshNetPosOnCheckBoxClick setting. A missing or invalid key is logged and
    ''' leaves the field False, so the day-position box then only changes which columns are hidden.
    ''' </summary>
    Private Sub SetRefreshOnCheckBoxClick()
        Dim objAppSettingReader As New System.Configuration.AppSettingsReader
        Try
            If CBool(objAppSettingReader.GetValue("RefreshNetPosOnCheckBoxClick", GetType(System.Boolean))) Then
                mblnRefreshNetPosOnCheckBoxClick = True
            Else
                mblnRefreshNetPosOnCheckBoxClick = False
            End If
        Catch Ex As Exception
            Logger.WriteLog("ListNetPosition. : " & Ex.Message)
        Finally
            objAppSettingReader = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Maps the report type text, compared upper-cased, to a view id; any other text falls back to
    ''' the detailed view.
    ''' </summary>
    Private Function GetRecordTypeFilter() As String
        Dim lstrValue As String
        lstrValue = cboReportType.Text.ToUpper
        If lstrValue = "Detailed".ToUpper Then
            Return General.VIEW_VVNETPOSITON_ID
        ElseIf lstrValue = "Client Summary".ToUpper Then
            Return General.VIEW_VVCLIENTWISENETPOSITION_ID
        ElseIf lstrValue = "Script Summary".ToUpper Then
            Return General.VIEW_VVSCRIPTWISENETPOSITION_ID
        Else
            Return General.VIEW_VVNETPOSITON_ID
        End If
    End Function

    ''' <summary>
    ''' Returns the selected row's value for a key-map name. Only names that the key map resolves to
    ''' a column give a value; anything else returns Nothing. Errors are logged and also return
    ''' Nothing.
    ''' </summary>
    Public Overloads Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Dim lobjMap As KeyMaps.FormColumnMap
        Dim lobjItem As Object = Nothing
        Dim strColumName As String = ""
        Dim blnContainsName As Boolean = False
        Dim strExchange As String
        Dim strMarket As String
        Dim strToken As String

        Try
            If pstrName IsNot Nothing AndAlso pstrName.Trim.Length > 0 Then
                If Not gobjKeyMapController Is Nothing Then
                    lobjMap = MyBase.GetValue(pstrName, "")
                    If Not lobjMap Is Nothing Then
                        strColumName = lobjMap.ActualColumnName
                        blnContainsName = True
                    End If
                End If
                If blnContainsName = True Then

                    Dim strTradingSymbol As String
                    Dim objScript As IScript

                    Select Case pstrName.Trim.ToUpper
                        ' KEY is built from three recursive lookups as token^exchange^market, for
                        ' example "1234^1^2". It stays Nothing unless all three parts are
                        ' non-blank.
                        Case KeyMaps.KeyMapConstants.KEY
                            strToken = CStr(GetValue(KeyMaps.KeyMapConstants.TOKEN))
                            strExchange = CStr(GetValue(KeyMaps.KeyMapConstants.EXCHANGE))
                            strMarket = CStr(GetValue(KeyMaps.KeyMapConstants.MARKET))

                            If strToken IsNot Nothing AndAlso strToken.Trim.Length > 0 AndAlso _
                            strExchange IsNot Nothing AndAlso strExchange.Trim.Length > 0 AndAlso _
                            strMarket IsNot Nothing AndAlso strMarket.Trim.Length > 0 Then

                                lobjItem = strToken & "^" & strExchange & "^" & strMarket
                            End If
                        ' For a market value above SELRANEX_EQUITY_VALUE the symbol comes from the
                        ' script master. Otherwise, or if that lookup fails, it is the cell of the
                        ' mapped column.
                        Case "SYMBOL"
                            Try
                                strTradingSymbol = GetValue(KeyMaps.KeyMapConstants.MARKET)
                                If strTradingSymbol > Constants.General.SELRANEX_EQUITY_VALUE Then
                                    objScript = gobjUtilityScript.GetScript(GetValue(KeyMaps.KeyMapConstants.EXCHANGE), GetValue(KeyMaps.KeyMapConstants.TOKEN), GetValue(KeyMaps.KeyMapConstants.MARKET))
                                    If Not objScript Is Nothing Then
                                        lobjItem = objScript.Symbol
                                    End If
                                Else
                                    lobjItem = ctlInheritedList.GetSelectedValue(strColumName)
                                End If
                            Catch ex As Exception
                                lobjItem = ctlInheritedList.GetSelectedValue(strColumName)
                            End Try
                        Case Else
                            lobjItem = ctlInheritedList.GetSelectedValue(strColumName)
                    End Select
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmListNetPosition.GetValue : " & ex.Message)
        End Try
        Return lobjItem
    End Function

    ''' <summary>
    ''' Selects and focuses the first row and shows the record count without the totals row, so 11
    ''' items show "Tot. Recs.= 10".
    ''' </summary>
    Private Sub FetchStatusData()
        Try

            If ctlInheritedList.GetItemCount() > 0 Then

                ctlInheritedList.SetFocusNSelection(0, True)

                Me.sbarTotal.Text = "Tot. Recs.= " & CStr(ctlInheritedList.GetItemCount - 1)

            End If
        Catch ex As Exception
            Logger.WriteLog("Error in FetchStatusData." & ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Opens a temporary market watch named "Net Position" with the scripts of the selected rows.
    ''' Nothing opens when the list is empty or no script resolves.
    ''' </summary>
    Private Sub OpenMarketWatch()
        If ctlInheritedList.GetItemCount > 0 Then
            PopulateScripColl()
            If Not mobjScripColl Is Nothing AndAlso mobjScripColl.Count > 0 Then
                mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                mobjTempMW = New TemporaryMW("Net Position", mobjSearchEventArg, "Default", False, False, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the Exchange, Segment and Token cells of the selected rows as parallel arrays. A
    ''' Nothing first element is treated as a missing column and shows a message. Rows with any
    ''' blank cell are skipped, and the key token^exchange^segment keeps one script per scrip, so
    ''' two rows of the same scrip add it only once.
    ''' </summary>
    Private Sub PopulateScripColl()
        Dim lstrToken As String
        Dim lstrExch As String
        Dim lstrSeg As String
        Dim lstrKey As String
        Dim lobjScript As IScript
        Dim lstrExchArr() As String
        Dim lstrSegArr() As String
        Dim lstrTokenArr() As String
        Dim lobjKeyColl As New ArrayList

        lstrExchArr = ctlInheritedList.GetAllTheSelectedValues(LIST_NET_POSTION.Exchange.ToString)
        lstrSegArr = ctlInheritedList.GetAllTheSelectedValues(LIST_NET_POSTION.Segment.ToString)
        lstrTokenArr = ctlInheritedList.GetAllTheSelectedValues("Token")

        mobjScripColl = New ScriptCollection

        If lstrExchArr(0) Is Nothing OrElse lstrSegArr(0) Is Nothing OrElse lstrTokenArr(0) Is Nothing Then
            MessageBox_Show(Me, "Please select Exchange,Market and Token Columns from the SelectColumn option.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim i As Integer
        For i = 0 To lstrExchArr.Length - 1
            If lstrExchArr(i).Trim.Length > 0 AndAlso lstrSegArr(i).Trim.Length > 0 AndAlso lstrTokenArr(i).Trim.Length > 0 Then
                lstrExch = lstrExchArr(i)
                lstrSeg = lstrSegArr(i)
                lstrToken = lstrTokenArr(i)
                lstrKey = lstrToken & "^" & lstrExch & "^" & lstrSeg
                If lobjKeyColl.Contains(lstrKey) = False Then
                    lobjKeyColl.Add(lstrKey)
                    lobjScript = gobjUtilityScript.GetScript(lstrExch, lstrToken, lstrSeg)
                    If Not lobjScript Is Nothing Then
                        mobjScripColl.Add(lobjScript)
                    End If
                End If
            End If
        Next
    End Sub

#End Region
#Region " Public Methods "
#Region " Net Position "
    ''' <summary>
    ''' The event may be raised off the UI thread. BeginInvoke queues the relist on the UI thread
    ''' and returns without waiting.
    ''' </summary>
    Private Sub HandleNetPositionRefreshAfterPartialDownload()
        Try
            Dim objRefreshNetPosition As New RefreshBook(AddressOf RefreshNetPosition)
            Me.BeginInvoke(objRefreshNetPosition)
        Catch ex As Exception
            Logger.WriteLog("Error in HandleNetPositionRefreshAfterPartialDownload " & ex.Message)
        End Try

    End Sub

    Private Sub RefreshNetPosition()
        ListNetPositions()
    End Sub

    ''' <summary>
    ''' Presets the search control from ids and opens the form with a local query of these values.
    ''' "0" for exchange, market or segment selects ALL; other ids are turned into display strings.
    ''' </summary>
    Public Sub OpenNetPosition(ByVal pstrBackOfficeId As String, _
                                ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, _
                                ByVal pstrToken As String, _
                                ByVal pstrSymbol As String, ByVal pstrSeries As String, _
                                ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, _
                                ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, _
                                ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, _
                                ByVal pstrGroup As String, ByVal pstrBookType As String, _
                                ByVal pstrAggregate As String, ByVal pstrStatus As String)
        Me.SetSymbol = pstrSymbol
        Me.SetSeries = pstrSeries

        If pstrExchangeId = "0" Then
            scNetPosition.selectedExchange = "ALL"
        Else
            scNetPosition.selectedExchange = gobjUtilityEMS.GetExchangeString(pstrExchangeId)
        End If
        If pstrMarketId = "0" Then
            scNetPosition.selectedMarket = "ALL"
        Else
            scNetPosition.selectedMarket = gobjUtilityEMS.GetMarketString(pstrMarketId)
        End If
        If pstrSegmentId = "0" Then
            scNetPosition.selectedSegment = "ALL"
        Else
            scNetPosition.selectedSegment = gobjUtilityEMS.GetSegmentString(pstrSegmentId)
        End If

        ' A strike sentinel of "-0.01" or "-1" is not shown. The display strike is then cleared
        ' below along with expiry and option type, so what remains is whatever the script lookup
        ' supplies.
        If (pstrStrikePrice <> "-0.01" AndAlso pstrStrikePrice <> "-1") Then
            scNetPosition.SelectedDisplayStrikePrice = pstrStrikePrice
        End If

        scNetPosition.SelectedSymbol = pstrSymbol

        scNetPosition.SelectedDisplayExpiryDate = ""
        scNetPosition.SelectedDisplayStrikePrice = ""
        scNetPosition.SelectedOptionType = ""

        ' Expiry, option type and strike are filled from the script only for a real exchange, a
        ' market above 1 and a real token. AndAlso stops at the first false test, so the keyboard
        ' overload's exchange "0" means CDbl is never applied to its empty token.
        If CDbl(pstrExchangeId) > 0 AndAlso CDbl(pstrMarketId) > 1 AndAlso CDbl(pstrToken) > 0 Then

            Dim objTempScript As ContractBase = gobjUtilityScript.GetScript(pstrExchangeId, pstrToken, pstrMarketId)

            If objTempScript IsNot Nothing Then
                scNetPosition.SelectedDisplayExpiryDate = objTempScript.DisplayExpiryDate
                scNetPosition.SelectedOptionType = objTempScript.OptionType
                If objTempScript.DisplayStrikePrice <> "-0.01" AndAlso objTempScript.DisplayStrikePrice <> "-1" Then
                    scNetPosition.SelectedDisplayStrikePrice = objTempScript.DisplayStrikePrice
                End If
            End If

        End If

        scNetPosition.LoginDetails = gobjUtilityLoginDetails
        ' A blank back-office id makes the account box show the account prefix if one exists, but
        ' the value passed on stays blank, so no account condition is applied. A non-blank id is
        ' read back from the control so it matches what the control shows.
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
            pstrBackOfficeId = ""
        End If

        scNetPosition.SelectedAccount = pstrBackOfficeId

        If pstrBackOfficeId.Trim.Length = 0 Then
            If BackOffice.AccountPrefix.Trim.Length > 0 Then
                scNetPosition.SelectedAccount = BackOffice.AccountPrefix
            End If
        Else
            pstrBackOfficeId = scNetPosition.SelectedAccount
        End If

        SetListNetPositionValues(pstrBackOfficeId, _
                                pstrExchangeId, pstrMarketId, pstrSegmentId, _
                                pstrToken, pstrSymbol, pstrSeries, _
                                pstrInstrumentType, scNetPosition.SelectedDisplayExpiryDate, _
                                scNetPosition.SelectedStrikePrice, scNetPosition.SelectedOptionType, _
                                pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, _
                                pstrAggregate, pstrStatus, "")

        ' The form is shown before the list loads. ListNetPositions(False) keeps the values set
        ' here instead of rereading the control.
        Me.Visible = True
        Me.Invalidate()
        ListNetPositions(False)
    End Sub

    ''' <summary>
    ''' Keyboard entry point: opens with no filters, with every id "0" meaning ALL.
    ''' </summary>
    Public Sub OpenNetPosition(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)
        OpenNetPosition("", "0", "0", "0", "", "", "", "", "", "", "", "", "", "", "", "", "")
    End Sub

    ''' <summary>
    ''' Puts the back-office account prefix into the account box when asked to and when a prefix
    ''' exists.
    ''' </summary>
    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)
        If pblnSetPrefix = True Then
            If BackOffice.AccountPrefix.Trim.Length > 0 Then
                scNetPosition.SelectedAccount = BackOffice.AccountPrefix
            End If
        End If
    End Sub

    Public Sub ListNetPositions(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, Optional ByVal pstrUsID As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pobjRecordHelper As RecordHelper = Nothing, Optional ByVal pstrData As String = "")
        ' Supplies the defaults: read the control, apply the prefix, no row key and no broadcast
        ' record.
        Call ListNetPosition(pblnGetValuesFromControl, pblnSetPrefix, pstrUsID, pstrExch, pstrToken, pobjRecordHelper, pstrData)
    End Sub
    ''' <summary>
    ''' Loads the whole book, or the rows of one row key, from the server or from the local
    ''' database. Off the UI thread it posts itself, waits in 5 ms sleeps, and then EndInvoke
    ''' rethrows. Every exception on the UI path is swallowed.
    ''' </summary>
    Public Sub ListNetPosition(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pobjRecordHelper As RecordHelper, ByVal pstrData As String)
        Try
            If Me.InvokeRequired Then
                Dim IAR As IAsyncResult
                IAR = Me.BeginInvoke(New del_ListNetPosition(AddressOf ListNetPosition), pblnGetValuesFromControl, pblnSetPrefix, pstrUsID, pstrExch, pstrToken, pobjRecordHelper, pstrData)
                Do While IAR.IsCompleted = False
                    Thread.Sleep(5)
                Loop
                Me.EndInvoke(IAR)
            ElseIf Me.InvokeRequired = False Then
                Dim strData As String = ""
                Dim lblnIsDataFectchedFrmLDB As Long
                SetPrefix(pblnSetPrefix)
                ' The previous pending flag is kept so the local path can put it back; the server
                ' path leaves it True until RefreshForm finishes.
                Dim blnIsFirstTimeRefresh As Boolean = mblnIsServletRefresh
                mblnIsServletRefresh = True
                ' A False result sends the load to the server; True reads from the local database.
                If FetchFromLocalDatabase(lblnIsDataFectchedFrmLDB, strData) = False Then
                    Try
                        mblnIsColResized = True
                        ' A row key always takes its values from the control together with that
                        ' key, even when the caller asked not to read the control.
                        If pblnGetValuesFromControl OrElse pstrUsID.Length > 0 Then
                            SetValueParametersFromControl(pstrUsID, pstrExch, pstrToken)
                        End If
                        GetDataByCallingServlet(pstrUsID & "^" & pstrExch & "^" & pstrToken)
                    Catch ex As Exception
                        Logger.WriteLog("Error in ListNetPosition for server side " & ex.Message)
                    End Try
                Else
                    SyncLock Me
                        Try
                            mblnIsColResized = True
                            ' The screen object is built once, on the first local load. It is
                            ' bound to the report type chosen at that moment and asks
                            ' GetNetPositionsDbConnection for its connection; the views are
                            ' checked for that report type at the same time.
                            If mobjNetPositionScreen Is Nothing Then
                                mobjNetPositionScreen = New InheritedList.LocalDb.ScreenSQL(gobjUtilityLoginDetails.UserId, GetRecordTypeFilter(), gobjSQLScreensConn, gobjUserScreenFieldsConn)
                                AddHandler mobjNetPositionScreen.GetDatabaseConnection, AddressOf GetNetPositionsDbConnection
                                AddHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf onColoPositonsChanged
                                NetPositions.mstrAppPath = Application.StartupPath
                                NetPositions.CheckViews(gobjNetTransactionConn, gobjUtilityLoginDetails.UserId, Application.StartupPath, GetRecordTypeFilter)

                            End If
                            If pblnGetValuesFromControl Then
                                SetValueParametersFromControl()
                            End If

                            Dim lstrData As String
                            Dim lstrWhereString As String

                            ' The row key narrows the query, and pobjRecordHelper goes to the
                            ' screen object along with it.
                            lstrWhereString = GetWhereClause(pstrUsID, pstrExch, pstrToken)

                            mobjNetPositionScreen.ProcessHeaderData(lstrWhereString, pobjRecordHelper)

                            lstrData = mobjNetPositionScreen.FullData

                            ctlInheritedList.SetMessage(lstrData)

                            ' Subscriptions are rebuilt after every local load: the old set is
                            ' closed before one is opened per scrip now shown.
                            SendCloseMessage()
                            SendOpenMessage()

                            FetchStatusData()
                        Catch ex As Exception
                            Logger.WriteLog("Error in frmListNetPosition.ListNetPosition : " & ex.Message)
                        Finally
                            mblnIsServletRefresh = blnIsFirstTimeRefresh
                        End Try

                        Me.Cursor = Cursors.Default
                    End SyncLock
                End If
                ' Focus moves to the list only for user-started loads, not when a broadcast record
                ' was passed.
                If pobjRecordHelper Is Nothing AndAlso ctlInheritedList.GetItemCount > 0 Then
                    ctlInheritedList.Focus()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CalculateGreeksAfterSetMessage()
        Dim llngItemCount As Integer
        llngItemCount = ctlInheritedList.GetItemCount()
    End Sub
    Private Sub SetGreekValueInNetPosition_TradeWise(ByRef lobjRecordHelper As RecordHelper)
        If lobjRecordHelper.numberOfRecords > 6 Then
            For lintCount As Integer = 0 To lobjRecordHelper.numberOfRecords

            Next
        End If
    End Sub
    ''' <summary>
    ''' For each row, the Unique Identifier key is split on "^"; its first three parts are token,
    ''' exchange id and market id, as built in GetListViewRecordFromBroadcastMessage. Derivative
    ''' rows get their contract, and an option calculator is loaded with dividend yield, CMP,
    ''' interest rate, strike and days to expiry.
    ''' </summary>
    Private Sub CalculateGreekValuesForTradeWiseNetPosition()
        If ctlInheritedList.Items.Count > 1 Then
            Dim lstrUniq As String = ""
            Dim ldblCMP As Double = 0
            Dim ldblDividentYeild As Double = 0
            Dim lobjContract As ContractBase = Nothing

            For lintCount As Integer = 0 To ctlInheritedList.Items.Count - 1
                Dim lstritem As ListViewItem = ctlInheritedList.Items(lintCount)
                lstrUniq = IIf(lstritem.SubItems(mintUniqueColIndex).Text.Length > 0, lstritem.SubItems(mintUniqueColIndex).Text.Trim, "")
                ldblCMP = IIf(lstritem.SubItems(mintCMPColIndx).Text.Length > 0, lstritem.SubItems(mintCMPColIndx).Text.Trim, 0)
                ldblDividentYeild = IIf(lstritem.SubItems(mintDividentYeildColIndex).Text.Length > 0, lstritem.SubItems(mintDividentYeildColIndex).Text.Trim, 0)
                lstritem = Nothing
                Dim larrstr() As String = lstrUniq.Split(CChar("^"))

                '' If Market Id is Derivative then get the contract to compute the greeks

                If larrstr.Length >= 3 Then
                    If larrstr(2) = General.SELRANEX_DERIVATIVE_VALUE Then
                        lobjContract = gobjUtilityScript.GetScript(larrstr(1), larrstr(0), larrstr(2))
                        If Not lobjContract Is Nothing Then
                            Dim lobjOptionCal As New MultiLegMW.OptionCalculator
                            lobjOptionCal.DividentYield = ldblDividentYeild
                            lobjOptionCal.ActualValue = ldblCMP
                            lobjOptionCal.IntrestRate = CDbl(MultiLegMW.MarketWatchHelper.mintIntrestRate)
                            lobjOptionCal.StrikePrice = lobjContract.StrikePrice
                            lobjOptionCal.TimeToExpiry = MultiLegMW.CalculatorUtils.CalculateDay(CDate(lobjContract.DisplayExpiryDate))

                        End If
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Entry point for one trade broadcast, ignored until Load has finished. It runs under the same
    ''' form lock as reloads and price updates. Column indexes are re-read first if they were
    ''' flagged stale, because building and merging the row look up cells by them.
    ''' </summary>
    Public Sub AutoRefreshNetBook(ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pobjRecordHelper As RecordHelper, ByVal pstrData As String)
        If mblnLoadCompleted Then
            SyncLock Me
                Try
                    InitializeColumnIndexes()
                    AutoRefreshForServer(pstrUsID, pstrExch, pstrToken, pobjRecordHelper, pstrData)


                Catch ex As Exception
                    Logger.WriteLog("Error in AutoRefreshNetBook " & ex.Message)
                End Try
            End SyncLock
        End If
    End Sub

    ''' <summary>
    ''' Filters the broadcast, builds its one-row record and merges it into the list. It then makes
    ''' sure the scrip is in the token list and has a price subscription. pstrExch is an exchange id
    ''' here. Broadcasts that fail the filter are logged together with the five filter values.
    ''' </summary>
    Private Sub AutoRefreshForServer(ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pobjRecordHelper As RecordHelper, ByVal pstrData As String)
        Dim lstrNetPositioinRecord As String
        Dim lblnCalcRequired As Boolean
        Dim lblnNewRecord As Boolean
        Dim lintItemIndex As Short
        Dim llngRecNumber As Long
        Dim lintSelranexID As Integer
        Dim lstrCMPIdentifierStr As String
        Dim lstrTokenCollKey As String
        If checkForFilter(pobjRecordHelper) Then
            lstrNetPositioinRecord = ""
            Try
                lblnCalcRequired = False
                lblnNewRecord = False
                lintItemIndex = 0
                llngRecNumber = -1
                lstrNetPositioinRecord = GetListViewRecordFromBroadcastMessage(pobjRecordHelper, llngRecNumber)
                addUpdEntry(lstrNetPositioinRecord, pstrUsID, pstrExch, pstrToken, llngRecNumber)

                ' Two keys are built for the same scrip. "selranex||token||exchange name" is the
                ' form GetMBPMessageString takes, and "token^exchange id^selranex" is what the
                ' token lists hold and RefreshMTM looks up. For token 1234, exchange id 1 and
                ' selranex 2 they are "2||1234||" followed by the exchange name, and "1234^1^2".
                lintSelranexID = gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, 4)), pobjRecordHelper.getField(0, 35).Trim)
                lstrCMPIdentifierStr = CStr(lintSelranexID) & "||" & pstrToken & "||" & gobjUtilityEMS.GetExchangeString(pstrExch)
                lstrTokenCollKey = pstrToken & "^" & pstrExch & "^" & CStr(lintSelranexID)
                If mobjTokenColl_For_OPENMBP Is Nothing Then
                    mobjTokenColl_For_OPENMBP = New ArrayList
                End If
                If mobjTotalTokenColl Is Nothing Then
                    mobjTotalTokenColl = New ArrayList
                End If
                If Not mobjTotalTokenColl.Contains(lstrTokenCollKey.Trim) Then
                    mobjTotalTokenColl.Add(lstrTokenCollKey.Trim)
                End If
                ' A subscription is recorded only when a non-empty message was built and sent, so
                ' a later broadcast retries any scrip whose message came back empty.
                If Not mobjTokenColl_For_OPENMBP.Contains(lstrTokenCollKey.Trim) Then
                    Dim strOpenMBPMsg As String = GetMBPMessageString(MBPMessageCalledFrom.NetPosition_TradeWise, True, lstrCMPIdentifierStr)
                    If Not String.IsNullOrWhiteSpace(strOpenMBPMsg) Then
                        SendMessagesOverSocket(strOpenMBPMsg)
                        mobjTokenColl_For_OPENMBP.Add(lstrTokenCollKey.Trim)

                    End If
                End If

            Catch ex As Exception
                Logger.WriteLog("Error in NetPosition Refresh for " & ex.Message)
            End Try
        Else
            Logger.WriteLog("By passed filter in Net Position for ." & pstrData)
            Logger.WriteLog("Filter 1" & mstrFilterParam(0))
            Logger.WriteLog("Filter 2" & mstrFilterParam(1))
            Logger.WriteLog("Filter 3" & mstrFilterParam(2))
            Logger.WriteLog("Filter 4" & mstrFilterParam(3))
            Logger.WriteLog("Filter 5" & mstrFilterParam(4))
        End If

    End Sub

    ''' <summary>
    ''' Turns one trade broadcast into a one-row record in the list's own format, recomputing the
    ''' day, start-of-day and carry-forward figures. The existing row is found through the Unique
    ''' Identifier column, and its index is passed back in llngItemFoundAt (-1 when new) for
    ''' addUpdEntry. Returns Nothing when the list has no headers; after an error, the row built so
    ''' far is returned.
    ''' </summary>
    Private Function GetListViewRecordFromBroadcastMessage(ByVal pobjRecordHelper As RecordHelper, ByRef llngItemFoundAt As Long) As String
        Dim lblnIsRemoved As Boolean
        Dim ldblBuyAvPrice As Double
        Dim ldblBuyValue As Double
        Dim ldblCFItemValue As Double
        Dim ldblNetValue As Double
        Dim ldblSellAvPrice As Double
        Dim ldblSellValue As Double
        Dim llngBuyQty As Long
        Dim lintCFQty As Long
        Dim lintNetQty As Long
        Dim llngSellQty As Long
        Dim ldblBFPrice As Double
        Dim lblnNavigateNTouch_Plus As Boolean
        Dim lblnUpdOn_ClientSymbolOrIntraday As Boolean
        Dim ldblClosingRate As Double
        Dim ldblNetAvgPrc As Double
        Dim ldblCFAvPrice As Double
        Dim ldblCFValue As Double
        Dim ldblLtp As Double
        Dim ldblTotalAmount As Double
        Dim ldblCMP As Double
        Dim ldblTradePrice As Double
        Dim ldblTradeValue As Double
        Dim lintNumOfCols As Integer
        Dim lstrExchangeId As String
        Dim lstrMarketID As String
        Dim lstrSOBLoginId As String
        Dim llngMarketLot As Long
        Dim ldblNewCFQty As Double
        Dim lintTotalTrdQty As Double
        Dim llngTradeQty As Long
        Dim lstrUniqueIdentifier As StringBuilder
        Dim llngSOBLongValue As Long
        Dim llngSOBLongQty As Long
        Dim objSOB As LDB.StartOfDayPositions.SDvalues
        Dim lstrBuySell As String
        Dim lstrNewExchangeToken As String
        Dim lstrItemArray() As String
        Dim lstrHeaderStr As String
        Dim lstrDealerID As String
        Dim lstrMarginPositionSegment As String
        Dim lstrBuySellIndicator As String
        Dim lstrDataRow As New StringBuilder
        lstrExchangeId = ""
        lstrMarketID = ""
        lstrSOBLoginId = ""
        Dim lstrCellValue As String
        Dim lstrOldExchangeToken As String = ""
        lstrDealerID = ""
        lstrMarginPositionSegment = ""
        lstrBuySellIndicator = ""
        lblnUpdOn_ClientSymbolOrIntraday = False
        lstrUniqueIdentifier = New StringBuilder
        ldblCMP = 0
        Dim lstrUserId As String
        Dim lintIndex As Integer
        Try
            ' Broadcast fields are read by position: 3 exchange name, 4 segment, 35 (with the
            ' segment) for the market id, 5 token, 31 user, 9 quantity, 10 price, 43 value, 44
            ' market lot, 41 buy or sell, and 42 the intraday flag. The dealer id is field 16 in
            ' dealer-wise mode and field 31 otherwise.
            lstrExchangeId = gobjUtilityEMS.GetExchangeId(pobjRecordHelper.getField(0, 3))
            lstrMarketID = CStr(gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, 4)), pobjRecordHelper.getField(0, 35)))
            lstrOldExchangeToken = pobjRecordHelper.getField(0, 5)
            lstrSOBLoginId = gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, 4).Trim)
            lstrUserId = pobjRecordHelper.getField(0, 31)
            If mblnDealerWiseModel Then
                lstrDealerID = pobjRecordHelper.getField(0, 16)
            Else
                lstrDealerID = pobjRecordHelper.getField(0, 31)
            End If
            ldblTradePrice = CDbl(pobjRecordHelper.getField(0, 10))
            llngTradeQty = CLng(pobjRecordHelper.getField(0, 9))
            ldblTradeValue = CDbl(pobjRecordHelper.getField(0, 43))
            llngMarketLot = CLng(pobjRecordHelper.getField(0, 44))
            lstrBuySell = pobjRecordHelper.getField(0, 41)
            ' lblnNavigateNTouch_Plus is True for a buy. Every figure below adds the trade for a
            ' buy and subtracts it for a sell.
            If lstrBuySell.Trim.ToUpper = Constants.General.BUY Then
                lblnNavigateNTouch_Plus = True
            Else
                lblnNavigateNTouch_Plus = False
            End If
            ' CMP starts at the trade price; RefreshMTM later replaces it with live prices.
            ldblCMP = ldblTradePrice
            lstrBuySellIndicator = pobjRecordHelper.getField(0, 42)
            ' Only "Intra" counts as intraday and puts "N" in the key; any other flag is shown as
            ' CNC and puts "Y".
            If lstrBuySellIndicator = "Intra" Then
                lblnUpdOn_ClientSymbolOrIntraday = True
                lstrMarginPositionSegment = "N"
                lstrBuySellIndicator = "Intra"
            Else
                lblnUpdOn_ClientSymbolOrIntraday = False
                lstrMarginPositionSegment = "Y"
                lstrBuySellIndicator = "CNC"
            End If

            ' The unique key is token^exchange id^market id^segment id^user^N or Y^dealer, e.g.
            ' "1234^1^2^3^U1^N^D1". Its first three parts, "1234^1^2", are kept as the CMP
            ' Identifier that RefreshMTM matches prices against.
            lstrUniqueIdentifier.Append(lstrOldExchangeToken)
            lstrUniqueIdentifier.Append("^")
            lstrUniqueIdentifier.Append(lstrExchangeId)
            lstrUniqueIdentifier.Append("^")
            lstrUniqueIdentifier.Append(lstrMarketID)

            lstrNewExchangeToken = lstrUniqueIdentifier.ToString
            lstrUniqueIdentifier.Append("^")
            lstrUniqueIdentifier.Append(lstrSOBLoginId)
            lstrUniqueIdentifier.Append("^")
            lstrUniqueIdentifier.Append(lstrUserId)
            lstrUniqueIdentifier.Append("^")
            lstrUniqueIdentifier.Append(lstrMarginPositionSegment)
            lstrUniqueIdentifier.Append("^")
            lstrUniqueIdentifier.Append(lstrDealerID)
            ' A match returns the row index, and that row's cells are read so the trade can be
            ' added to them. Blank or non-numeric cells count as 0.
            llngItemFoundAt = ctlInheritedList.FindTextMatchInRange(lstrUniqueIdentifier.ToString.Trim, 0, mintUniqueColIndex)
            If llngItemFoundAt > -1 Then
                lblnIsRemoved = True

                lstrCellValue = ctlInheritedList.GetItemAt(CInt(llngItemFoundAt), CInt(mintBuyQtyColIndex))
                If Not String.IsNullOrWhiteSpace(lstrCellValue) AndAlso IsNumeric(lstrCellValue) Then
                    llngBuyQty = CLng(lstrCellValue)
                End If

                lstrCellValue = ctlInheritedList.GetItemAt(CInt(llngItemFoundAt), CInt(mintBuyValueColIndex))
                If Not String.IsNullOrWhiteSpace(lstrCellValue) AndAlso IsNumeric(lstrCellValue) Then
                    ldblBuyValue = CDbl(lstrCellValue)
                End If

                lstrCellValue = ctlInheritedList.GetItemAt(CInt(llngItemFoundAt), CInt(mintSellQtyColIndex))
                If Not String.IsNullOrWhiteSpace(lstrCellValue) AndAlso IsNumeric(lstrCellValue) Then
                    llngSellQty = CLng(lstrCellValue)
                End If

                lstrCellValue = ctlInheritedList.GetItemAt(CInt(llngItemFoundAt), CInt(mintSellValueColIndex))
                If Not String.IsNullOrWhiteSpace(lstrCellValue) AndAlso IsNumeric(lstrCellValue) Then
                    ldblSellValue = CDbl(lstrCellValue)
                End If

                lstrCellValue = ctlInheritedList.GetItemAt(CInt(llngItemFoundAt), CInt(mintAVGBuyPrcColIndex))
                If Not String.IsNullOrWhiteSpace(lstrCellValue) AndAlso IsNumeric(lstrCellValue) Then
                    ldblBuyAvPrice = CDbl(lstrCellValue)
                End If

                lstrCellValue = ctlInheritedList.GetItemAt(CInt(llngItemFoundAt), CInt(mintAVGSellPrcColIndex))
                If Not String.IsNullOrWhiteSpace(lstrCellValue) AndAlso IsNumeric(lstrCellValue) Then
                    ldblSellAvPrice = CDbl(lstrCellValue)
                End If

                lstrCellValue = ctlInheritedList.GetItemAt(CInt(llngItemFoundAt), CInt(mintDayNetQtyColIndex))
                If Not String.IsNullOrWhiteSpace(lstrCellValue) AndAlso IsNumeric(lstrCellValue) Then
                    lintNetQty = CLng(lstrCellValue)
                End If

                lstrCellValue = ctlInheritedList.GetItemAt(CInt(llngItemFoundAt), CInt(mintDayNetValueColIndex))
                If Not String.IsNullOrWhiteSpace(lstrCellValue) AndAlso IsNumeric(lstrCellValue) Then
                    ldblNetValue = CDbl(lstrCellValue)
                End If

                lstrCellValue = ctlInheritedList.GetItemAt(CInt(llngItemFoundAt), CInt(mintDayNetAvPrcColIndex))
                If Not String.IsNullOrWhiteSpace(lstrCellValue) AndAlso IsNumeric(lstrCellValue) Then
                    ldblNetAvgPrc = CDbl(lstrCellValue)
                End If

                lstrCellValue = ctlInheritedList.GetItemAt(CInt(llngItemFoundAt), CInt(mintCFValueColIndex))
                If Not String.IsNullOrWhiteSpace(lstrCellValue) AndAlso IsNumeric(lstrCellValue) Then
                    ldblCFItemValue = CDbl(lstrCellValue)
                End If

                lstrCellValue = ctlInheritedList.GetItemAt(CInt(llngItemFoundAt), CInt(mintCFQtyColIndex))
                If Not String.IsNullOrWhiteSpace(lstrCellValue) AndAlso IsNumeric(lstrCellValue) Then
                    lintCFQty = CLng(lstrCellValue)
                End If

            End If
            ' Trade price is value over quantity, with 4 decimals for the currency market and 2
            ' otherwise: 15000 / 100 gives 150.00.
            If lstrMarketID = Constants.General.SELRANEX_CURRENCY_VALUE Then
                ldblClosingRate = FormatNumber(ldblTradeValue / llngTradeQty, 4)
            Else
                ldblClosingRate = FormatNumber(ldblTradeValue / llngTradeQty, 2)
            End If

            ' Day net value: a buy adds the trade value to the row's value and a sell subtracts
            ' it. A new row starts at plus or minus the trade value. A net of 3000 followed by a
            ' sell of 1000 gives 2000.
            If lblnIsRemoved Then
                If lblnNavigateNTouch_Plus Then
                    ldblTotalAmount = ldblTradeValue + ldblNetValue
                Else
                    ldblTotalAmount = ldblNetValue - ldblTradeValue
                End If
            Else
                If lblnNavigateNTouch_Plus Then
                    ldblTotalAmount = ldblTradeValue
                Else
                    ldblTotalAmount = -ldblTradeValue
                End If
            End If

            ' Day net quantity works the same way: 30 followed by a sell of 10 gives 20, and a
            ' first sell of 10 gives -10.
            If lblnIsRemoved Then
                If lblnNavigateNTouch_Plus Then
                    lintTotalTrdQty = llngTradeQty + lintNetQty
                Else
                    lintTotalTrdQty = lintNetQty - llngTradeQty
                End If
            Else
                If lblnNavigateNTouch_Plus Then
                    lintTotalTrdQty = llngTradeQty
                Else
                    lintTotalTrdQty = -llngTradeQty
                End If
            End If

            ' Day net average = net value / net quantity, e.g. 3000 / 30 = 100.00, a flat quantity
            ' gives 0, and a new row takes the trade price. The sign is dropped when the column is
            ' written.
            If lblnIsRemoved AndAlso lintTotalTrdQty = 0 Then
                ldblLtp = 0
            ElseIf lblnIsRemoved Then
                If lstrMarketID = Constants.General.SELRANEX_CURRENCY_VALUE Then
                    ldblLtp = FormatNumber(ldblTotalAmount / lintTotalTrdQty, 4)
                Else
                    ldblLtp = FormatNumber(ldblTotalAmount / lintTotalTrdQty, 2)
                End If
            Else
                ldblLtp = ldblTradePrice
            End If

            ' Start-of-day figures stored by RefreshForm for this user, exchange, market, token
            ' and dealer. Value is sell amount minus buy amount and quantity is buy minus sell, so
            ' buying 50 for 5000 gives quantity 50 and value -5000.
            objSOB = StartOfDayPositions.getSDBSQtyNAmnt(lstrUserId, lstrExchangeId, lstrMarketID, lstrOldExchangeToken, lstrDealerID)
            llngSOBLongValue = objSOB.SDSellAmount - objSOB.SDBuyAmount
            llngSOBLongQty = objSOB.SDBuyQuantity - objSOB.SDSellQuantity
            ' Only a long start-of-day quantity gets a B/F price; otherwise it stays 0. E.g. value
            ' -5000 and quantity 50: |-5000 / 50| = 100.
            If llngSOBLongQty > 0 Then
                ldblBFPrice = Math.Abs(llngSOBLongValue / llngSOBLongQty)
            End If
            ' A new row starts its carry-forward from the start-of-day figures; an existing row
            ' continues from its own C/F cells.
            If lblnIsRemoved = False Then
                ldblCFItemValue = llngSOBLongValue
                lintCFQty = llngSOBLongQty
            End If

            ' A buy adds the trade to the carry-forward value and quantity, and a sell subtracts
            ' it: C/F 50 and a buy of 10 give 60. A flat result zeroes both value and average.
            ' Otherwise the average is |value / quantity|, e.g. 6000 / 60 = 100.
            If lblnNavigateNTouch_Plus Then
                ldblCFValue = ldblCFItemValue + ldblTradeValue
                ldblNewCFQty = lintCFQty + llngTradeQty
            Else
                ldblCFValue = ldblCFItemValue - ldblTradeValue
                ldblNewCFQty = lintCFQty - llngTradeQty
            End If

            If ldblNewCFQty = 0 Then
                ldblCFValue = 0
                ldblCFAvPrice = 0
            Else
                ldblCFAvPrice = Math.Abs(ldblCFValue / ldblNewCFQty)
            End If

            ' The record has the form "0||1|<column count>~<header string>~<row>", which the list
            ' already reads, so addUpdEntry can pass it to SetMessage or insertItem.
            lstrHeaderStr = ctlInheritedList.GetHeaderString
            lstrItemArray = ctlInheritedList.GetColumnHeaders

            If lstrItemArray Is Nothing OrElse lstrHeaderStr Is Nothing Then
                Return Nothing
            End If

            lintNumOfCols = lstrItemArray.Length

            lstrDataRow.Append("0||1|")
            lstrDataRow.Append(lintNumOfCols)
            lstrDataRow.Append("~")
            lstrDataRow.Append(lstrHeaderStr)
            lstrDataRow.Append("~")

            ' Cells are matched to columns by upper-cased header text, so any column order or
            ' subset works, and unknown columns get an empty cell. A header renamed in the layout
            ' must be renamed in these cases too.
            For lintIndex = 0 To lstrItemArray.Length - 1

                Select Case lstrItemArray(lintIndex).Trim.ToUpper
                    Case "EXCHANGE"
                        lstrDataRow.Append(gobjUtilityEMS.GetExchangeString(lstrExchangeId))
                    Case "SEGMENT"
                        lstrDataRow.Append(gobjUtilityEMS.GetMarketString(lstrMarketID))
                    Case "CLIENT"
                        ' Client is read from field LVCF_ORDER, which is 32.
                        lstrDataRow.Append(pobjRecordHelper.getField(0, LVCF_ORDER))
                    Case "SYMBOL"
                        lstrDataRow.Append(pobjRecordHelper.getField(0, 36))
                    Case "INTRA/CNC"
                        lstrDataRow.Append(lstrBuySellIndicator)
                    Case "B/F AV PR"
                        lstrDataRow.Append(ldblBFPrice)
                    Case "B/F QTY"
                        lstrDataRow.Append(llngSOBLongQty)
                    Case "B/F VAL"
                        lstrDataRow.Append(llngSOBLongValue)
                    ' A buy on a row that already has buy value gets a weighted average: (1000 +
                    ' 2000) / (10 + 20) = 100.00. A first buy uses the trade price, and a sell
                    ' keeps the old buy average.
                    Case "AV B. PR"
                        If lblnNavigateNTouch_Plus Then
                            If lblnIsRemoved AndAlso ldblBuyValue > 0 Then
                                If lstrMarketID = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                    lstrDataRow.Append(FormatNumber((ldblTradeValue + ldblBuyValue) / (llngTradeQty + llngBuyQty), 4))
                                Else
                                    lstrDataRow.Append(FormatNumber((ldblTradeValue + ldblBuyValue) / (llngTradeQty + llngBuyQty), 2))
                                End If
                            Else
                                lstrDataRow.Append(ldblClosingRate)
                            End If
                        Else
                            lstrDataRow.Append(ldblBuyAvPrice)
                        End If
                    Case "B. QTY"
                        If lblnNavigateNTouch_Plus Then
                            lstrDataRow.Append(llngTradeQty + llngBuyQty)
                        Else
                            lstrDataRow.Append(llngBuyQty)
                        End If
                    Case "BUY VALUE"
                        If lblnNavigateNTouch_Plus Then
                            If lblnIsRemoved Then
                                lstrDataRow.Append(ldblTradeValue + ldblBuyValue)
                            Else
                                lstrDataRow.Append(ldblTradeValue)
                            End If
                        Else
                            lstrDataRow.Append(ldblBuyValue)
                        End If
                    ' Sell average mirrors the buy case. A sell on a row that has sell value
                    ' averages in the trade, a first sell uses the trade price, and a buy keeps
                    ' the old figure.
                    Case "AV S. PR"
                        If lblnNavigateNTouch_Plus Then
                            lstrDataRow.Append(ldblSellAvPrice)
                        ElseIf lblnIsRemoved AndAlso ldblSellValue > 0 Then
                            If lstrMarketID = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                lstrDataRow.Append(FormatNumber((ldblTradeValue + ldblSellValue) / (llngTradeQty + llngSellQty), 4))
                            Else
                                lstrDataRow.Append(FormatNumber((ldblTradeValue + ldblSellValue) / (llngTradeQty + llngSellQty), 2))
                            End If
                        Else
                            lstrDataRow.Append(ldblClosingRate)
                        End If
                    Case "S. QTY."
                        If lblnNavigateNTouch_Plus Then
                            lstrDataRow.Append(llngSellQty)
                        Else
                            lstrDataRow.Append(llngTradeQty + llngSellQty)
                        End If
                    Case "SELL VALUE"
                        If lblnNavigateNTouch_Plus Then
                            lstrDataRow.Append(ldblSellValue)
                        ElseIf lblnIsRemoved Then
                            lstrDataRow.Append(ldblTradeValue + ldblSellValue)
                        Else
                            lstrDataRow.Append(ldblTradeValue)
                        End If
                    Case "DAY NET QTY"
                        lstrDataRow.Append(lintTotalTrdQty)
                    Case "DAY NET VALUE"
                        If lstrMarketID = Constants.General.SELRANEX_CURRENCY_VALUE Then
                            lstrDataRow.Append(FormatNumber(ldblTotalAmount, 4))
                        Else
                            lstrDataRow.Append(FormatNumber(ldblTotalAmount, 2))
                        End If
                    Case "DAY NET AV PR"
                        If lstrMarketID = Constants.General.SELRANEX_CURRENCY_VALUE Then
                            lstrDataRow.Append(FormatNumber(Math.Abs(ldblLtp), 4))
                        Else
                            lstrDataRow.Append(FormatNumber(Math.Abs(ldblLtp), 2))
                        End If
                    Case "C/F AV PR"
                        If lstrMarketID = Constants.General.SELRANEX_CURRENCY_VALUE Then
                            lstrDataRow.Append(FormatNumber(ldblCFAvPrice, 4))
                        Else
                            lstrDataRow.Append(FormatNumber(ldblCFAvPrice, 2))
                        End If
                    Case "C/F QTY"
                        lstrDataRow.Append(ldblNewCFQty)
                    Case "C/F VAL"
                        If lstrMarketID = Constants.General.SELRANEX_CURRENCY_VALUE Then
                            lstrDataRow.Append(FormatNumber(ldblCFValue, 4))
                        Else
                            lstrDataRow.Append(FormatNumber(ldblCFValue, 2))
                        End If
                    Case "CMP"
                        lstrDataRow.Append(ldblCMP)
                    ' M2M uses the new carry-forward quantity and average. Day M2M uses the day
                    ' net quantity and the signed day average. Both are priced at the trade price
                    ' as CMP and go through GetM2M with the market lot.
                    Case "M2M"
                        If lstrMarketID = Constants.General.SELRANEX_CURRENCY_VALUE Then
                            lstrDataRow.Append(FormatNumber(GetM2M(CInt(lstrExchangeId), lstrMarketID, ldblCMP, CInt(ldblNewCFQty), ldblCFAvPrice, llngMarketLot), 4))
                        Else
                            lstrDataRow.Append(FormatNumber(GetM2M(CInt(lstrExchangeId), lstrMarketID, ldblCMP, CInt(ldblNewCFQty), ldblCFAvPrice, llngMarketLot), 2))
                        End If
                    Case "DAY M2M"
                        If lstrMarketID = Constants.General.SELRANEX_CURRENCY_VALUE Then
                            lstrDataRow.Append(FormatNumber(GetM2M(CInt(lstrExchangeId), lstrMarketID, ldblCMP, CInt(lintTotalTrdQty), ldblLtp, llngMarketLot), 4))
                        Else
                            lstrDataRow.Append(FormatNumber(GetM2M(CInt(lstrExchangeId), lstrMarketID, ldblCMP, CInt(lintTotalTrdQty), ldblLtp, llngMarketLot), 2))
                        End If
                    Case "USERID"
                        lstrDataRow.Append(lstrUserId)
                    Case "DEALER ID"
                        lstrDataRow.Append(lstrDealerID)
                    Case "SELRANEX"
                        lstrDataRow.Append(lstrMarketID)
                    Case "TOKEN"
                        lstrDataRow.Append(lstrOldExchangeToken)
                    Case "CMP IDENTIFIER"
                        lstrDataRow.Append(lstrNewExchangeToken)
                    Case "UNIQUE IDENTIFIER"
                        lstrDataRow.Append(lstrUniqueIdentifier.ToString)
                    Case Else
                        lstrDataRow.Append("")
                End Select
                lstrDataRow.Append("|")
            Next

            ' The trailing "|" after the last cell is removed so the row has exactly as many
            ' fields as there are columns.
            If lintNumOfCols > 0 Then
                lstrDataRow.Remove(lstrDataRow.Length - 1, 1)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in GetListViewRecordsFromBroadcastMessage" & ex.Message)
        End Try
        Return lstrDataRow.ToString
    End Function

    ''' <summary>
    ''' Decides whether a trade broadcast belongs in the book under the current search filters in
    ''' mstrFilterParam. Each set filter that does not match marks the record invalid. An invalid
    ''' record is still accepted when CheckIfScripPresentInMBP returns True for its exchange, market
    ''' and token. On an exception, the result reached so far is returned.
    ''' </summary>
    Private Function checkForFilter(ByRef pobjRecordHelper As RecordHelper) As Boolean
        Dim lblnIsValid As Boolean = True
        Dim lstrExchId As String = ""
        Dim lstrMarketID As String = ""
        Dim lstrSegId As String = ""
        Dim lstrToken As String = ""
        Dim lstrExch As String = ""

        Try

            lstrExch = pobjRecordHelper.getField(0, 3).Trim.ToUpper
            lstrExchId = gobjUtilityEMS.GetExchangeId(lstrExch)
            lstrToken = pobjRecordHelper.getField(0, 5).Trim
            lstrSegId = gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, 4).Trim)
            lstrMarketID = gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(lstrSegId, pobjRecordHelper.getField(0, 35).Trim)

            ' The exchange filter compares exchange names; blank or ALL lets any exchange through.
            If Not mstrFilterParam(0) Is Nothing AndAlso mstrFilterParam(0).Trim.Length > 0 AndAlso UCase(mstrFilterParam(0)) <> "ALL" Then
                If lstrExch <> mstrFilterParam(0).Trim.ToUpper Then
                    lblnIsValid = False
                End If
            End If

            ' The client filter is skipped in the VELROREN market, and a client of "OWN" always passes.
            If lstrMarketID <> Constants.General.SELRANEX_VELROREN_VALUE Then
                If Not mstrFilterParam(1) Is Nothing AndAlso mstrFilterParam(1).Trim.Length > 0 Then

                    If pobjRecordHelper.getField(0, LVCF_ORDER).Trim.ToUpper <> mstrFilterParam(1).Trim.ToUpper AndAlso pobjRecordHelper.getField(0, CInt(LVCF_ORDER)).Trim.ToUpper <> "OWN" Then
                        lblnIsValid = False
                    End If

                End If
            End If

            ' Symbol is an exact match in the commodities market and a contains match elsewhere,
            ' so filter "INF" passes symbol "INFY" only outside commodities.
            If Not mstrFilterParam(2) Is Nothing AndAlso mstrFilterParam(2).Trim.Length > 0 Then
                If lstrMarketID = Constants.General.SELRANEX_COMMODITIES_VALUE Then
                    If pobjRecordHelper.getField(0, 36).Trim.ToUpper <> mstrFilterParam(2).Trim.ToUpper Then
                        lblnIsValid = False
                    End If
                ElseIf pobjRecordHelper.getField(0, 36).Trim.ToUpper.IndexOf(mstrFilterParam(2).Trim.ToUpper) = -1 Then
                    lblnIsValid = False
                End If
            End If

            ' Expiry compares field 38 exactly with the displayed expiry.
            If Not mstrFilterParam(3) Is Nothing AndAlso mstrFilterParam(3).Trim.Length > 0 Then
                If pobjRecordHelper.getField(0, 38).Trim.ToUpper <> mstrFilterParam(3).Trim.ToUpper Then
                    lblnIsValid = False
                End If
            End If
            ' Strike is checked only when field 39 is a positive number, so records with a blank,
            ' zero or negative strike pass whatever the filter says.
            If Not mstrFilterParam(4) Is Nothing AndAlso mstrFilterParam(4).Trim.Length > 0 Then
                If pobjRecordHelper.getField(0, 39).Trim.Length > 0 AndAlso IsNumeric(pobjRecordHelper.getField(0, 39)) AndAlso CDbl(pobjRecordHelper.getField(0, 39)) > 0 AndAlso pobjRecordHelper.getField(0, 39).Trim.ToUpper <> mstrFilterParam(4).Trim.ToUpper Then
                    lblnIsValid = False
                End If
            End If

            If lblnIsValid = False Then
                lblnIsValid = CheckIfScripPresentInMBP(lstrExchId, lstrMarketID, lstrToken)
            End If
            Return lblnIsValid
        Catch Ex As Exception
        End Try

        Return lblnIsValid
    End Function

#End Region

    ''' <summary>
    ''' Resubscribes prices for the scrips in the rows. The Exchange, Selranex and Token columns are read
    ''' as parallel arrays by row; a missing column or no rows ends it without change.
    ''' </summary>
    Private Sub SendOpenMessage()
        Dim lintExch As Integer
        Dim lintSelranex As Integer
        Dim lstrExchArr() As String
        Dim lstrSelranexArr() As String
        Dim lstrTokenArr() As String
        Dim lstrTokenCollKey As String
        Dim lstrCMPIdentifierStr As String
        Dim i As Integer
        Try
            lstrExchArr = ctlInheritedList.GetAllTheSelectedValues(LIST_NET_POSTION.Exchange.ToString)
            lstrSelranexArr = ctlInheritedList.GetAllTheSelectedValues(LIST_NET_POSTION.Selranex.ToString)
            lstrTokenArr = ctlInheritedList.GetAllTheSelectedValues("Token")
            If lstrExchArr IsNot Nothing Then
                If lstrExchArr.Length = 0 Then
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

            If lstrSelranexArr Is Nothing Then
                Exit Sub
            End If
            If lstrSelranexArr.Length = 0 Then
                Exit Sub
            End If

            If lstrTokenArr Is Nothing Then
                Exit Sub
            End If
            If lstrTokenArr.Length = 0 Then
                Exit Sub
            End If

            ' Both token lists start fresh, so afterwards they hold exactly the scrips in the
            ' rows. Callers close the old subscriptions before this runs.
            mobjTokenColl_For_OPENMBP = New ArrayList
            mobjTotalTokenColl = New ArrayList
            For i = 0 To lstrExchArr.Length - 1
                If Not String.IsNullOrWhiteSpace(lstrExchArr(i)) AndAlso Not String.IsNullOrWhiteSpace(lstrSelranexArr(i)) AndAlso Not String.IsNullOrWhiteSpace(lstrTokenArr(i)) Then
                    lintExch = gobjUtilityEMS.GetExchangeId(lstrExchArr(i))
                    ' The Selranex cell is converted to Integer here, so a non-numeric cell raises
                    ' an error that ends the loop and is logged.
                    lintSelranex = lstrSelranexArr(i)
                    lstrTokenCollKey = lstrTokenArr(i) & "^" & lintExch & "^" & lintSelranex
                    lstrCMPIdentifierStr = lstrSelranexArr(i) & "||" & lstrTokenArr(i) & "||" & lstrExchArr(i)
                    If Not mobjTotalTokenColl.Contains(lstrTokenCollKey.Trim) Then
                        mobjTotalTokenColl.Add(lstrTokenCollKey.Trim)
                    End If
                    If Not mobjTokenColl_For_OPENMBP.Contains(lstrTokenCollKey) Then
                        Dim strOpenMBPMsg As String = GetMBPMessageString(MBPMessageCalledFrom.NetPosition_TradeWise, True, lstrCMPIdentifierStr)
                        If Not String.IsNullOrWhiteSpace(strOpenMBPMsg) Then
                            SendMessagesOverSocket(strOpenMBPMsg)
                            mobjTokenColl_For_OPENMBP.Add(lstrTokenCollKey)
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            Logger.WriteLog("Error while sending OpenMBP message from TradeWiseNetposition " & ex.Message.ToString)
            Logger.WriteLog("Error while sending OpenMBP message from TradeWiseNetposition " & ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Sends a close message for every key in mobjTotalTokenColl, rebuilding
    ''' "selranex||token||exchange name" from "token^exchange id^selranex"; "1234^1^2" gives
    ''' "2||1234||" plus the exchange name. Both lists are then set to Nothing, so RefreshMTM
    ''' ignores every price until SendOpenMessage or a trade broadcast builds them again.
    ''' </summary>
    Public Sub SendCloseMessage()
        Dim lstrArr() As String
        Dim lstrTradingToken_Exchange As String
        Dim lstrTradingToken As String
        Dim lstrExchange As String
        Dim lstrExchangeToken As String
        Dim lstrSelranex As String
        Dim lstrCloseMBPMessage As String
        Try
            If Not mobjTotalTokenColl Is Nothing AndAlso mobjTotalTokenColl.Count > 0 Then
                For llngcurrIndex As Integer = 0 To mobjTotalTokenColl.Count - 1
                    lstrTradingToken_Exchange = mobjTotalTokenColl.Item(llngcurrIndex)
                    If Not String.IsNullOrWhiteSpace(lstrTradingToken_Exchange) Then
                        lstrArr = lstrTradingToken_Exchange.Split(CChar("^"))
                        lstrTradingToken = lstrArr(0)
                        lstrExchangeToken = lstrArr(1)
                        lstrSelranex = lstrArr(2)
                        lstrExchange = gobjUtilityEMS.GetExchangeString(lstrExchangeToken)
                        lstrCloseMBPMessage = lstrSelranex & "||" & lstrTradingToken & "||" & lstrExchange
                        lstrCloseMBPMessage = GetMBPMessageString(MBPMessageCalledFrom.NetPosition_TradeWise, False, lstrCloseMBPMessage)
                        If Not String.IsNullOrWhiteSpace(lstrCloseMBPMessage) Then
                            SendMessagesOverSocket(lstrCloseMBPMessage)
                        End If
                    End If
                Next
            End If
            mobjTokenColl_For_OPENMBP = Nothing
            mobjTotalTokenColl = Nothing
        Catch ex As Exception
            Logger.WriteLog("Error while sending CloseMBP message from TradeWiseNetPosition " & ex.Message.ToString)
        End Try
    End Sub

#Region "CMP_Code"
    ''' <summary>
    ''' Starts a fresh worker. The stop flag is cleared first so the new thread does not exit at
    ''' once. The queue and last-price fields are pointed at synchronized wrappers over the two
    ''' backing tables, which the previous worker cleared when it stopped.
    ''' </summary>
    Private Sub InitializeCMP_AsynchOperation()
        mblnStopThread = False
        mobjUniqueCMP_MTM = Hashtable.Synchronized(mobjWrapperUniqueCMP_MTM)
        mobjUniqueLTP_PerScrip = Hashtable.Synchronized(mobjWrapperUniqueLTP_PerScrip)
        mobjCMPThread = New Thread(AddressOf UpdateUniqueCMP_MTM)
        mobjCMPThread.Name = "MTM_CMP_Thread"
        mobjCMPThread.Start()
    End Sub

    ''' <summary>
    ''' Entry point for a raw price broadcast; a message that cannot be parsed or queued is dropped
    ''' silently.
    ''' </summary>
    Public Sub UpdateMTM(ByVal pstrBroadCastMsg As String)
        Try
            UpdateUnique_MTM(New RecordSplitter.RecordHelper(pstrBroadCastMsg))
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Queues a price broadcast under the key formed by fields 4, 2 and 3 joined with "^", the same
    ''' key RefreshMTM builds. It is queued unless the last applied price for that key equals field
    ''' 8: with 100 applied, a tick of 100 is dropped and a tick of 101 is queued.
    ''' </summary>
    Public Sub UpdateUnique_MTM(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        Dim lstrLTP As String

        Dim lstrBuilder As New StringBuilder
        lstrBuilder.Append(pobjRecordHelper.getField(0, 4))
        lstrBuilder.Append("^")
        lstrBuilder.Append(pobjRecordHelper.getField(0, 2))
        lstrBuilder.Append("^")
        lstrBuilder.Append(pobjRecordHelper.getField(0, 3))

        lstrLTP = pobjRecordHelper.getField(0, 8)

        If mobjUniqueLTP_PerScrip.Contains(lstrBuilder.ToString) Then
            If mobjUniqueLTP_PerScrip.Item(lstrBuilder.ToString) <> (lstrLTP.Trim) Then
                AddDataToHashTable(lstrBuilder.ToString, pobjRecordHelper.GetActualData)
            End If
        Else
            AddDataToHashTable(lstrBuilder.ToString, pobjRecordHelper.GetActualData)
        End If
    End Sub

    ''' <summary>
    ''' Keeps only the newest message per key. A second tick for a scrip that is still waiting
    ''' replaces the first, so the worker applies at most one update per scrip per pass.
    ''' </summary>
    Private Sub AddDataToHashTable(ByVal pstrKey As String, ByVal pstrActualData As String)
        SyncLock mobjUniqueCMP_MTM
            If Not mobjUniqueCMP_MTM.Contains(pstrKey) Then
                mobjUniqueCMP_MTM.Add(pstrKey, pstrActualData)
            Else
                mobjUniqueCMP_MTM.Item(pstrKey) = pstrActualData
            End If
        End SyncLock

    End Sub

    ''' <summary>
    ''' Worker loop. Under the lock it takes a snapshot of the pending keys, then for each one
    ''' removes its message and applies it on the UI thread through Invoke, which blocks until
    ''' RefreshMTM returns. It sleeps 5 ms between passes, and when mblnStopThread is set it clears
    ''' both tables and exits.
    ''' </summary>
    Private Sub UpdateUniqueCMP_MTM()
        Try
            ' This is a static switch, so it turns off the cross-thread check for every control.
            ' RefreshMTM itself is run on the UI thread.
            Control.CheckForIllegalCrossThreadCalls = False
            Dim lstrTemp() As String

            While True
                If mblnStopThread = True Then
                    mobjUniqueCMP_MTM.Clear()
                    mobjUniqueLTP_PerScrip.Clear()
                    Exit Sub
                End If

                Try
                    If Not mobjUniqueCMP_MTM Is Nothing AndAlso mobjUniqueCMP_MTM.Count > 0 Then
                        SyncLock mobjUniqueCMP_MTM
                            ' ReDim with Count gives Count + 1 slots, so the last slot stays
                            ' Nothing and the IsNullOrEmpty test skips it.
                            ReDim lstrTemp(mobjUniqueCMP_MTM.Keys.Count)
                            mobjUniqueCMP_MTM.Keys.CopyTo(lstrTemp, 0)
                        End SyncLock
                        For lintIndex As Integer = 0 To lstrTemp.Length - 1
                            If Not String.IsNullOrEmpty(lstrTemp(lintIndex)) Then
                                Dim lstrMessage As String
                                SyncLock mobjUniqueCMP_MTM
                                    lstrMessage = CStr(mobjUniqueCMP_MTM.Item(lstrTemp(lintIndex)))
                                    ' The entry is removed before it is applied, so a newer tick
                                    ' for the same scrip can be queued while this one is being
                                    ' applied.
                                    mobjUniqueCMP_MTM.Remove(lstrTemp(lintIndex))
                                End SyncLock
                                Me.Invoke(New DataUpdate(AddressOf RefreshMTM), lstrMessage)
                            End If
                        Next
                    End If
                Catch ex As Exception

                End Try
                Thread.Sleep(5)
            End While
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Applies one market price to every row of that scrip and moves the totals row by the change.
    ''' Runs on the UI thread, posted by the worker, under a lock on the form, the same lock the
    ''' reload paths take.
    ''' </summary>
    Private Sub RefreshMTM(ByVal pstrBroadCastMsg As String)
        If String.IsNullOrWhiteSpace(pstrBroadCastMsg) Then
            Exit Sub
        End If

        SyncLock Me
            Try

                ' The prefix makes the broadcast the third record of the RecordHelper, which is
                ' why every field is read from record 2.
                pstrBroadCastMsg = "0|~0|1|54~" & pstrBroadCastMsg
                Dim lobjRecordHelper As New RecordSplitter.RecordHelper(pstrBroadCastMsg)
                Dim lblnIsItemChanged As Boolean
                Dim lintNum As Double
                Dim lintDenom As Double
                Dim lstrCMPIdentifier As New System.Text.StringBuilder

                lintNum = 1
                lintDenom = 1

                lstrCMPIdentifier.Append(lobjRecordHelper.getField(2, POSITION.CommonToken))
                lstrCMPIdentifier.Append("^")
                lstrCMPIdentifier.Append(lobjRecordHelper.getField(2, POSITION.Exchange))
                lstrCMPIdentifier.Append("^")
                lstrCMPIdentifier.Append(lobjRecordHelper.getField(2, POSITION.Segment))
                ' The market id is field 3, the same field as the key's third part, and it decides
                ' whether totals get 4 or 2 decimals.
                Dim lintMarketID As Integer = CInt(lobjRecordHelper.getField(2, 3))
                Dim lstrLTP As String = lobjRecordHelper.getField(2, POSITION.LastTradePrice)

                ' Only 67-field messages carry a numerator and denominator. Their ratio scales the
                ' M2M, e.g. 10 / 2 gives 5; other messages use 1.
                If lobjRecordHelper.numberOfFields(2) = 67 Then
                    lintNum = CDbl(lobjRecordHelper.getField(2, POSITION.Numerator))
                    lintDenom = CDbl(lobjRecordHelper.getField(2, POSITION.Denominator))
                    lintNum = lintNum / lintDenom
                End If

                ' The lot size comes from field 70 when that is numeric, otherwise from field 64,
                ' and defaults to "1" when the result is blank.
                Dim lstrRefreshMessge As String = lobjRecordHelper.getField(2, 70)
                If lstrRefreshMessge Is Nothing OrElse Not IsNumeric(lstrRefreshMessge) Then
                    lstrRefreshMessge = lobjRecordHelper.getField(2, 64)
                End If

                If lstrRefreshMessge.Trim.Length = 0 Then
                    lstrRefreshMessge = "1"
                End If


                Dim llngSELRANEXIndx() As Integer
                ' Only scrips in the token list are updated, so the price key must equal a
                ' "token^exchange id^selranex" entry.
                If Not mobjTotalTokenColl Is Nothing AndAlso mobjTotalTokenColl.Contains(lstrCMPIdentifier.ToString) Then
                    Dim llngRowm2m As Double
                    Dim llngRowDayM2m As Double
                    Dim llngItemIndex As Integer
                    Dim llngKeyTotalM2m As Double
                    Dim llngKeyTotalDayM2m As Double
                    Dim llngKeyRowIndex As Integer

                    InitializeColumnIndexes()
                    llngSELRANEXIndx = ctlInheritedList.FindTextMatchsInRange(lstrCMPIdentifier.ToString, 0, mintCMBPColIndex)
                    If Not llngSELRANEXIndx Is Nothing AndAlso llngSELRANEXIndx.Length > 0 Then
                        ' The totals row is the last item. Each changed row's old M2M and Day M2M
                        ' are taken out of the running totals and its new ones added: a total of
                        ' 500 with a row going from 200 to 250 gives 550. The totals row is
                        ' rewritten only if some row changed.
                        llngKeyTotalM2m = CDbl(ctlInheritedList.GetItemAt(ctlInheritedList.GetItemCount - 1, mintM2MColIndex))
                        llngKeyTotalDayM2m = CDbl(ctlInheritedList.GetItemAt(ctlInheritedList.GetItemCount - 1, mintDayM2MColIndex))
                        For llngItemIndex = 0 To llngSELRANEXIndx.Length - 1
                            llngKeyRowIndex = llngSELRANEXIndx(llngItemIndex)
                            ' A row is repriced only when both the day test and the carry-forward
                            ' test pass.
                            If CheckLTPUpdateCondition(llngKeyRowIndex, lstrLTP, True) AndAlso CheckLTPUpdateCondition(llngKeyRowIndex, lstrLTP, False) Then
                                lblnIsItemChanged = True
                                llngRowm2m = CDbl(ctlInheritedList.GetItemAt(llngKeyRowIndex, mintM2MColIndex))
                                llngRowDayM2m = CDbl(ctlInheritedList.GetItemAt(llngKeyRowIndex, mintDayM2MColIndex))
                                llngKeyTotalM2m = llngKeyTotalM2m - llngRowm2m
                                llngKeyTotalDayM2m = llngKeyTotalDayM2m - llngRowDayM2m
                                UpdateColumnValuesForMBPData(lstrLTP, llngKeyRowIndex, lstrRefreshMessge, lintMarketID, lstrCMPIdentifier.ToString, lintNum)
                                llngRowm2m = CDbl(ctlInheritedList.GetItemAt(llngKeyRowIndex, mintM2MColIndex))
                                llngRowDayM2m = CDbl(ctlInheritedList.GetItemAt(llngKeyRowIndex, mintDayM2MColIndex))
                                llngKeyTotalM2m = llngKeyTotalM2m + llngRowm2m
                                llngKeyTotalDayM2m = llngKeyTotalDayM2m + llngRowDayM2m
                            End If
                        Next
                    End If
                    If lblnIsItemChanged Then
                        If lintMarketID = Constants.General.SELRANEX_CURRENCY_VALUE Then
                            ctlInheritedList.SetModifiedValueToRecord(FormatNumber(llngKeyTotalM2m, 4, TriState.True), ctlInheritedList.GetItemCount - 1, mintM2MColIndex, True)
                            ctlInheritedList.SetModifiedValueToRecord(FormatNumber(llngKeyTotalDayM2m, 4, TriState.True), ctlInheritedList.GetItemCount - 1, mintDayM2MColIndex, True)
                        Else
                            ctlInheritedList.SetModifiedValueToRecord(FormatNumber(llngKeyTotalM2m, 2, TriState.True), ctlInheritedList.GetItemCount - 1, mintM2MColIndex, True)
                            ctlInheritedList.SetModifiedValueToRecord(FormatNumber(llngKeyTotalDayM2m, 2, TriState.True), ctlInheritedList.GetItemCount - 1, mintDayM2MColIndex, True)
                        End If
                        ctlInheritedList.RefreshRow(ctlInheritedList.GetItemCount - 1)
                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog("Error While refreshing MTM in netposition " & ex.Message.ToString)
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Returns True when the chosen quantity (Day Net Qty with pblnIs_DayM2M, otherwise C/F Qty) is
    ''' a non-zero number. It also returns True when that quantity is zero but the matching M2M cell
    ''' is still non-zero, so a stale M2M can be zeroed. A blank or non-numeric quantity gives
    ''' False.
    ''' </summary>
    Private Function CheckLTPUpdateCondition(ByVal pintSearchedIndex As Integer, ByVal pstrLTP As String, Optional ByVal pblnIs_DayM2M As Boolean = False) As Boolean
        Dim lstrItemQty As String
        Dim lstrSubItemM2M As String
        If pblnIs_DayM2M Then
            lstrItemQty = ctlInheritedList.GetItemAt(pintSearchedIndex, mintDayNetQtyColIndex)
            lstrSubItemM2M = ctlInheritedList.GetItemAt(pintSearchedIndex, mintDayM2MColIndex)
        Else
            lstrItemQty = ctlInheritedList.GetItemAt(pintSearchedIndex, mintCFQtyColIndex)
            lstrSubItemM2M = ctlInheritedList.GetItemAt(pintSearchedIndex, mintM2MColIndex)
        End If

        If lstrItemQty.Length > 0 AndAlso IsNumeric(lstrItemQty.Trim) AndAlso CDbl(lstrItemQty.Trim) <> 0 Then
            Return True
        ElseIf lstrItemQty.Length > 0 AndAlso IsNumeric(lstrItemQty.Trim) AndAlso CDbl(lstrItemQty.Trim) = 0 Then
            ' Condition to check if the Qty is zero and still the subitem m2m column is having m2m value then ltp should be updated
            '' Check if the subitem is a valid double value.
            If lstrSubItemM2M.Length > 0 AndAlso IsNumeric(lstrSubItemM2M.Trim) AndAlso CDbl(lstrSubItemM2M.Trim) <> 0 Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reprices one row. Despite the buy and sell variable names, the C/F average and quantity
    ''' drive M2M, and the day net average and quantity drive Day M2M. A long gains (LTP - average)
    ''' x |quantity|, a short gains (average - LTP) x |quantity|, and a zero quantity gives 0.
    ''' </summary>
    Private Sub UpdateColumnValuesForMBPData(ByVal pstrLTP As String, ByVal pintSearchedIndex As Integer, ByVal pstrMarketLot As String, ByVal pstrMarketID As String, ByVal pstrKey As String, ByVal pdblMultiplier As Double)
        Try
            Dim ldblRowAVGBuyPrc As Double
            Dim llngRowBuyQty As Double
            Dim ldblRowSellPrc As Double
            Dim llngRowSellQty As Double
            Dim ldblRowUnReaPL As Double
            Dim ldblRowDayM2M As Double

            With ctlInheritedList
                Dim lstrEachRow As Object = ctlInheritedList.GetModelObject(pintSearchedIndex)
                If Not lstrEachRow Is Nothing Then
                    ldblRowAVGBuyPrc = CDbl(ctlInheritedList.GetValueOfObjectAt(lstrEachRow, mintCFAvgPrcColIndex))
                    llngRowBuyQty = CDbl(ctlInheritedList.GetValueOfObjectAt(lstrEachRow, mintCFQtyColIndex))
                    ldblRowSellPrc = CDbl(ctlInheritedList.GetValueOfObjectAt(lstrEachRow, mintDayNetAvPrcColIndex))
                    llngRowSellQty = CDbl(ctlInheritedList.GetValueOfObjectAt(lstrEachRow, mintDayNetQtyColIndex))

                    ' Outside the derivative market the result is also multiplied by the lot and
                    ' by the numerator/denominator ratio: LTP 105, average 100, quantity 10, lot 2
                    ' and ratio 1 give 100. Derivative rows use the bare difference times
                    ' quantity. Currency rows take the lot here, whereas GetM2M leaves it out for
                    ' them.
                    If ctlInheritedList.GetValueOfObjectAt(lstrEachRow, mintMarketColIndex) <> Constants.General.SELRANEX_DERIVATIVE_VALUE Then
                        If llngRowBuyQty > 0 Then
                            ldblRowUnReaPL = ((CDbl(pstrLTP) - ldblRowAVGBuyPrc) * Math.Abs(llngRowBuyQty) * CDbl(pstrMarketLot)) * pdblMultiplier
                        ElseIf llngRowBuyQty < 0 Then
                            ldblRowUnReaPL = ((ldblRowAVGBuyPrc - CDbl(pstrLTP)) * Math.Abs(llngRowBuyQty) * CDbl(pstrMarketLot)) * pdblMultiplier
                        End If

                        If llngRowSellQty > 0 Then
                            ldblRowDayM2M = ((CDbl(pstrLTP) - ldblRowSellPrc) * Math.Abs(llngRowSellQty) * CDbl(pstrMarketLot)) * pdblMultiplier
                        ElseIf llngRowSellQty < 0 Then
                            ldblRowDayM2M = ((ldblRowSellPrc - CDbl(pstrLTP)) * Math.Abs(llngRowSellQty) * CDbl(pstrMarketLot)) * pdblMultiplier
                        End If
                    Else
                        If llngRowBuyQty > 0 Then
                            ldblRowUnReaPL = ((CDbl(pstrLTP) - ldblRowAVGBuyPrc) * Math.Abs(llngRowBuyQty))
                        ElseIf llngRowBuyQty < 0 Then
                            ldblRowUnReaPL = ((ldblRowAVGBuyPrc - CDbl(pstrLTP)) * Math.Abs(llngRowBuyQty))
                        End If

                        If llngRowSellQty > 0 Then
                            ldblRowDayM2M = ((CDbl(pstrLTP) - ldblRowSellPrc) * Math.Abs(llngRowSellQty))
                        ElseIf llngRowSellQty < 0 Then
                            ldblRowDayM2M = ((ldblRowSellPrc - CDbl(pstrLTP)) * Math.Abs(llngRowSellQty))
                        End If
                    End If

                    If llngRowBuyQty = 0 Then ldblRowUnReaPL = 0
                    If llngRowSellQty = 0 Then ldblRowDayM2M = 0

                    ' CMP is written and the price is recorded as the last one applied for the
                    ' scrip, so UpdateUnique_MTM drops repeats of it.
                    ctlInheritedList.SetModifiedValueToRecord(pstrLTP, pintSearchedIndex, mintCMPColIndx, False)
                    If mobjUniqueLTP_PerScrip.Contains(pstrKey) Then
                        mobjUniqueLTP_PerScrip.Item(pstrKey) = pstrLTP
                    Else
                        mobjUniqueLTP_PerScrip.Add(pstrKey, pstrLTP)
                    End If

                    ' Currency rows show 4 decimals and others show 2, with a leading zero.
                    If pstrMarketID = Constants.General.SELRANEX_CURRENCY_VALUE Then
                        ctlInheritedList.SetModifiedValueToRecord(FormatNumber(ldblRowUnReaPL, 4, TriState.True), pintSearchedIndex, mintM2MColIndex, False)
                        ctlInheritedList.SetModifiedValueToRecord(FormatNumber(ldblRowDayM2M, 4, TriState.True), pintSearchedIndex, mintDayM2MColIndex, False)
                    Else
                        ctlInheritedList.SetModifiedValueToRecord(FormatNumber(ldblRowUnReaPL, 2, TriState.True), pintSearchedIndex, mintM2MColIndex, False)
                        ctlInheritedList.SetModifiedValueToRecord(FormatNumber(ldblRowDayM2M, 2, TriState.True), pintSearchedIndex, mintDayM2MColIndex, False)
                    End If
                    ctlInheritedList.RefreshRow(pintSearchedIndex)
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub
#End Region
#End Region

#Region " Private Methods "

#Region "Trade wise Net position List view Coloumn changed event "
    ''' <summary>
    ''' Marks the column indexes stale and, only in local-database modes, reloads from the local
    ''' database while keeping the current parameters.
    ''' </summary>
    Private Sub onColoPositonsChanged()
        mblnIsColResized = True
        If gblnLDBSelf = True OrElse gblnLDBAll Then
            ListNetPositions(False)
        End If
    End Sub

    ''' <summary>
    ''' Reads each column's position from its header text once per stale flag, then clears the flag
    ''' so later cell reads are cheap. Header texts here must match those used in
    ''' GetListViewRecordFromBroadcastMessage and ShowHideDaysPosition.
    ''' </summary>
    Private Sub InitializeColumnIndexes()
        If mblnIsColResized = True Then
            With ctlInheritedList
                mintTokenColIndx = CShort(.GetColumnIndex("Token"))
                mintExchangeColIndex = CShort(.GetColumnIndex(LIST_NET_POSTION.Exchange.ToString))
                ' Selranex is looked up twice, so mintMarketColIndex and mintMarketIdColIndex hold the
                ' same index.
                mintMarketColIndex = CShort(.GetColumnIndex("Selranex"))
                mintClientColIndex = CShort(.GetColumnIndex(LIST_NET_POSTION.Client.ToString))
                mintSymbolColIndex = CShort(.GetColumnIndex(LIST_NET_POSTION.Symbol.ToString))
                mintDelIntrColIndx = CShort(.GetColumnIndex("Intra/CNC"))
                mintBFAVGPrcColIndex = CShort(.GetColumnIndex("B/F Av Pr"))
                mintBFQtyColIndex = CShort(.GetColumnIndex("B/F Qty"))
                mintBFValueColIndex = CShort(.GetColumnIndex("B/F Val"))
                mintAVGBuyPrcColIndex = CShort(.GetColumnIndex("Av B. Pr"))
                mintBuyQtyColIndex = CShort(.GetColumnIndex("B. Qty"))
                mintBuyValueColIndex = CShort(.GetColumnIndex("Buy Value"))
                mintAVGSellPrcColIndex = CShort(.GetColumnIndex("Av S. Pr"))
                mintSellQtyColIndex = CShort(.GetColumnIndex("S. Qty."))
                mintSellValueColIndex = CShort(.GetColumnIndex("Sell Value"))
                mintDayNetAvPrcColIndex = CShort(.GetColumnIndex("Day Net Av Pr"))
                mintDayNetQtyColIndex = CShort(.GetColumnIndex("Day Net Qty"))
                mintDayNetValueColIndex = CShort(.GetColumnIndex("Day Net Value"))
                mintCFAvgPrcColIndex = CShort(.GetColumnIndex("C/F Av Pr"))
                mintCFQtyColIndex = CShort(.GetColumnIndex("C/F Qty"))
                mintCFValueColIndex = CShort(.GetColumnIndex("C/F Val"))
                mintCMPColIndx = CShort(.GetColumnIndex(LIST_NET_POSTION.CMP.ToString))
                mintDayM2MColIndex = CShort(.GetColumnIndex("Day M2M"))
                mintM2MColIndex = CShort(.GetColumnIndex("M2M"))
                mintUserIdColIndex = CShort(.GetColumnIndex(LIST_NET_POSTION.UserId.ToString))
                mintDealerIdColIndex = CShort(.GetColumnIndex("Dealer Id"))
                mintMarketIdColIndex = CShort(.GetColumnIndex("Selranex"))
                mintCMBPColIndex = CShort(.GetColumnIndex("CMP Identifier"))
                mintUniqueColIndex = CShort(.GetColumnIndex("Unique Identifier"))
                mintDividentYeildColIndex = CShort(.GetColumnIndex("DividentYeild"))
                mintDeltaColIndex = CShort(.GetColumnIndex("Delta"))
                mintGammaColIndex = CShort(.GetColumnIndex("Gamma"))
                mintThetaColIndex = CShort(.GetColumnIndex("Theta"))
                mintVegaColIndex = CShort(.GetColumnIndex("Vega"))
                mintRHOColIndex = CShort(.GetColumnIndex("RHO"))
            End With
            mblnIsColResized = False

        End If
    End Sub

#End Region

    ''' <summary>
    ''' Merges one built row record into the list while holding a lock on the list. It needs the
    ''' success flag and at least five records, and takes the row from record 5. An empty list gets
    ''' the record as its whole content. A list holding only a blank first row is rebuilt with a
    ''' totals row. Otherwise the row is updated in place when plngItemFoundAt is a row index, or
    ''' inserted when it is -1, and the totals are adjusted to match.
    ''' </summary>
    Private Sub addUpdEntry(ByVal pstrMessage As String, ByVal pstrusId As String, ByVal pstrExch As String, ByVal pstrToken As String, Optional ByVal plngItemFoundAt As Long = -1)
        Dim lblnItemKnown As Boolean
        SyncLock ctlInheritedList
            Try
                Dim lrecServerData As New RecordHelper(pstrMessage)

                If lrecServerData.getField(0, 0) = General.SUCCESS_FLAG AndAlso lrecServerData.numberOfRecords >= 5 Then

                    If ctlInheritedList.GetItemCount = 0 Then
                        ' When exactly six records arrive for an empty list, the message is
                        ' applied only if the list has no columns yet.
                        If lrecServerData.numberOfRecords = 6 Then
                            If ctlInheritedList.Columns.Count = 0 Then
                                ctlInheritedList.SetMessage(lrecServerData)
                            End If
                        Else
                            ctlInheritedList.SetMessage(lrecServerData)
                            InitializeColumnIndexes()
                        End If
                        FetchStatusData()
                        ctlInheritedList.RefreshRow(0)
                    ElseIf ctlInheritedList.GetItemCount = 1 AndAlso ctlInheritedList.GetItemAt(0, 0).Length = 0 Then
                        ' For a single data row, a blank record is appended as record 6 to become
                        ' the totals row, and header fields 2 and 4 are set to 2 and 1. The row's
                        ' quantities, values and M2M figures are copied into it under the label
                        ' "Total", so the totals equal the only row.
                        If lrecServerData.numberOfRecords = 6 Then
                            If ctlInheritedList.Columns.Count = 0 Then
                                lrecServerData = New RecordHelper(pstrMessage)
                                ctlInheritedList.SetMessage(lrecServerData)
                            End If
                            lrecServerData = New RecordHelper(pstrMessage & "~" & ConstructBlankRecord(lrecServerData))
                            lrecServerData.setField(0, 2, CStr(2))
                            lrecServerData.setField(0, 4, CStr(1))

                            lrecServerData.setField(6, CInt(mintClientColIndex), "Total")

                            lrecServerData.setField(6, CInt(mintSellQtyColIndex), lrecServerData.getField(5, CInt(mintSellQtyColIndex)))
                            lrecServerData.setField(6, CInt(mintBuyQtyColIndex), lrecServerData.getField(5, CInt(mintBuyQtyColIndex)))
                            lrecServerData.setField(6, CInt(mintDayNetQtyColIndex), lrecServerData.getField(5, CInt(mintDayNetQtyColIndex)))

                            lrecServerData.setField(6, CInt(mintBuyValueColIndex), lrecServerData.getField(5, CInt(mintBuyValueColIndex)))
                            lrecServerData.setField(6, CInt(mintSellValueColIndex), lrecServerData.getField(5, CInt(mintSellValueColIndex)))
                            lrecServerData.setField(6, CInt(mintDayNetValueColIndex), lrecServerData.getField(5, CInt(mintDayNetValueColIndex)))
                            lrecServerData.setField(6, CInt(mintCFValueColIndex), lrecServerData.getField(5, CInt(mintCFValueColIndex)))
                            lrecServerData.setField(6, CInt(mintCFQtyColIndex), lrecServerData.getField(5, CInt(mintCFQtyColIndex)))
                            lrecServerData.setField(6, CInt(mintM2MColIndex), lrecServerData.getField(5, CInt(mintM2MColIndex)))
                            lrecServerData.setField(6, CInt(mintDayM2MColIndex), lrecServerData.getField(5, CInt(mintDayM2MColIndex)))
                            lrecServerData.setField(6, CInt(mintBFQtyColIndex), lrecServerData.getField(5, CInt(mintBFQtyColIndex)))
                            lrecServerData.setField(6, CInt(mintBFValueColIndex), lrecServerData.getField(5, CInt(mintBFValueColIndex)))

                            ctlInheritedList.SetMessage(lrecServerData)
                            InitializeColumnIndexes()
                        Else
                            ctlInheritedList.SetMessage(lrecServerData)
                            InitializeColumnIndexes()
                        End If
                        FetchStatusData()
                        ctlInheritedList.RefreshRow(0)
                    Else
                        Try
                            ' A blank first cell in the row record stops the merge without
                            ' changing anything.
                            lstrFirstItem = lrecServerData.getField(5, 0)
                            If lstrFirstItem.Length > 0 Then
                                Try
                                    Dim lintKeyPos As Integer = 0

                                    lintKeyPos = ctlInheritedList.GetItemCount - 1
                                    lintActualRecCnt = CShort(lrecServerData.numberOfRecords)

                                    If plngItemFoundAt > -1 Then
                                        lblnItemKnown = True
                                    End If

                                    ' For a known row, the totals are moved by the difference
                                    ' between the old and new row before the row is overwritten,
                                    ' because CalculateTotals reads the old cells.
                                    If lblnItemKnown Then

                                        ctlInheritedList.stopFlicker = True
                                        ctlInheritedList.SuspendLayout()

                                        ctlInheritedList.BeginUpdate()

                                        Try

                                            CalculateTotals(lrecServerData, plngItemFoundAt)
                                            ctlInheritedList.SetModifiedValueToRecord(lrecServerData, CInt(plngItemFoundAt))
                                            ctlInheritedList.RefreshRow(CInt(plngItemFoundAt))
                                            If ctlInheritedList.GetItemCount > 0 Then
                                                ctlInheritedList.CheckSetNRemoveFocusNSelection(CInt(plngItemFoundAt), ctlInheritedList.SelectedIndices)
                                            End If
                                        Catch ex As Exception

                                        End Try

                                        ctlInheritedList.EndUpdate()
                                        ctlInheritedList.ResumeLayout(True)

                                    Else

                                        ' A new row is inserted from record 5, and then its full
                                        ' values are added to the totals.
                                        ctlInheritedList.SuspendLayout()
                                        ctlInheritedList.BeginUpdate()
                                        ctlInheritedList.insertItem(lrecServerData, 5, Nothing)

                                        If ctlInheritedList.SelectedIndices.Count > 0 Then
                                            ctlInheritedList.RowIndexOfTotals = CInt(ctlInheritedList.GetItemCount) - 1
                                            ctlInheritedList.CheckSetNRemoveFocusNSelection(CInt(plngItemFoundAt), ctlInheritedList.SelectedIndices)
                                        End If


                                        CalculateTotals(lrecServerData)
                                        ctlInheritedList.EndUpdate()

                                        ctlInheritedList.ResumeLayout(True)

                                    End If
                                Catch EX As Exception
                                    Logger.WriteLog("Error in addupdentry " & EX.Message.ToString())
                                Finally
                                    ctlInheritedList.stopFlicker = False
                                End Try
                                ctlInheritedList.EndUpdate()
                            End If
                        Catch EX As Exception
                            Logger.WriteLog("Error in addupdentry " & EX.Message.ToString())
                        End Try
                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in addupdentry " & ex.Message.ToString)
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Returns one empty value followed by "|" for each column, taking the column count from header
    ''' field 3, so 3 gives "|||".
    ''' </summary>
    Private Function ConstructBlankRecord(ByVal pobjRecordHelper As RecordHelper) As String
        Dim lintNumOfCols As Integer
        Dim lstrEndResult As New System.Text.StringBuilder

        lintNumOfCols = CInt(pobjRecordHelper.getField(0, 3))
        For i As Integer = 0 To lintNumOfCols - 1
            lstrEndResult.Append("")
            lstrEndResult.Append("|")
        Next
        Return lstrEndResult.ToString
    End Function

    ''' <summary>
    ''' In local-database modes the price comes from the local database. When that is 0, or outside
    ''' those modes, the row's current CMP cell is used instead. An error is logged and whatever was
    ''' found so far is returned.
    ''' </summary>
    Private Function FetchLTP(ByVal pstrToken As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pintItemIndex As Short) As Double
        Dim ldblLTP As Double = 0
        Dim ldblOldLTP As Double = 0
        Try
            If gblnLDBSelf = True OrElse gblnLDBAll Then
                ldblLTP = Convert.ToDouble(CurrentMarketByPrice.GetLTP(gobjNetTransactionConn, gobjUtilityLoginDetails.UserId, CInt(pstrExchangeId), CInt(pstrMarketId), CInt(pstrToken), gblnLDBSelf).LTP)
            End If
            If ldblLTP = 0 Then
                ldblOldLTP = CDbl(ctlInheritedList.GetItemAt(CInt(pintItemIndex), mintCMPColIndx))
                ldblLTP = ldblOldLTP
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in FetchLTP in frmListNetPosition_TradeWise" & ex.Message)
        End Try
        Return ldblLTP
    End Function

    ''' <summary>
    ''' M2M = (LTP - price) x |quantity|, e.g. (105 - 100) x 10 = 50, and a zero quantity gives 0.
    ''' A short reverses it: (price - LTP) x |quantity|. Outside the currency and derivative
    ''' markets the market lot is also applied.
    ''' </summary>
    Private Function GetM2M(ByVal pstrExchangeID As Integer, ByVal pstrMarketID As String, ByVal pdblLTP As Double, ByVal pintQTY As Integer, ByVal pdblPrice As Double, ByVal plngMarketLot As Long) As Double
        Dim ldblM2M As Double = 0
        Try

            If pstrMarketID = Constants.General.SELRANEX_CURRENCY_VALUE OrElse pstrMarketID = Constants.General.SELRANEX_DERIVATIVE_VALUE Then
                If pintQTY <> 0 Then
                    If pintQTY > 0 Then
                        ldblM2M = ((pdblLTP - pdblPrice) * Math.Abs(pintQTY))
                    ElseIf pintQTY < 0 Then
                        ldblM2M = ((pdblPrice - pdblLTP) * Math.Abs(pintQTY))
                    End If
                Else
                    ldblM2M = 0
                End If
            Else
                If pintQTY > 0 Then
                    ldblM2M = ((pdblLTP - pdblPrice) * Math.Abs(pintQTY) * plngMarketLot)
                ElseIf pintQTY < 0 Then
                    ldblM2M = ((pdblPrice - pdblLTP) * Math.Abs(pintQTY) * plngMarketLot)
                Else
                    ldblM2M = 0
                End If

            End If
        Catch ex As Exception
            Logger.WriteLog("Error in GetM2M Function." & ex.Message)
        End Try

        Return ldblM2M
    End Function

#End Region

#Region "Calculate totals of Netpostion book  "


    ''' <summary>
    ''' Moves the totals row by one row's change. The new figures come from record 5 of the built
    ''' row; when plngItemFoundAT is a row index, that row's current cells are subtracted first. A
    ''' buy quantity total of 100, old row 20 and new row 30 gives 110. All cells are read before
    ''' any is written, so a failed conversion leaves the totals untouched.
    ''' </summary>
    Private Sub CalculateTotals(ByVal lobjRecordHelper As RecordHelper, Optional ByVal plngItemFoundAT As Long = -1)
        Try
            Dim llngItemCount As Integer
            Dim ldblOldBFValue As Double
            Dim lintOldBFQty As Long
            Dim lintOldBuyQty As Long
            Dim ldblOldBuyValue As Double
            Dim lintOldSellQty As Long
            Dim ldblOldSellValue As Double
            Dim lintOldDayNetQty As Long
            Dim ldblOldDayNetValue As Double
            Dim lintOldCFQty As Long
            Dim ldblOldCFValue As Double

            Dim llngNewBFQty As Long
            Dim ldblNewBFValue As Double
            Dim lintNewBuyQty As Long
            Dim ldblNewBuyValue As Double
            Dim lintNewSellQty As Long
            Dim ldblNewSellValue As Double
            Dim lintNewDayNetQty As Long
            Dim ldblNewDayNetValue As Double
            Dim lintNewCFQty As Long
            Dim ldblNewCFValue As Double
            Dim ldblNewDayM2M As Double
            Dim ldblNewM2M As Double

            Dim ldblOldDayM2M As Double
            Dim ldblOldM2M As Double


            Dim lintFinalBfQty As Long
            Dim ldblFinalBfValue As Double
            Dim lintFinalBuyQty As Long
            Dim ldblFinalBuyValue As Double
            Dim lintFinalSellQty As Long
            Dim ldblFinalSellValue As Double
            Dim lintFinalDayNetQty As Long
            Dim ldblFinalDayNetValue As Double
            Dim lintFinalCFQty As Long
            Dim ldblFinalCFValue As Double

            Dim ldblFinalDayM2M As Double
            Dim ldblFinalM2M As Double

            llngItemCount = ctlInheritedList.GetItemCount - 1


            llngNewBFQty = CLng(lobjRecordHelper.getField(5, mintBFQtyColIndex))
            ldblNewBFValue = CDbl(lobjRecordHelper.getField(5, mintBFValueColIndex))

            lintNewBuyQty = CLng(lobjRecordHelper.getField(5, mintBuyQtyColIndex))
            ldblNewBuyValue = CDbl(lobjRecordHelper.getField(5, mintBuyValueColIndex))

            lintNewSellQty = CLng(lobjRecordHelper.getField(5, mintSellQtyColIndex))
            ldblNewSellValue = CDbl(lobjRecordHelper.getField(5, mintSellValueColIndex))

            lintNewDayNetQty = CLng(lobjRecordHelper.getField(5, mintDayNetQtyColIndex))
            ldblNewDayNetValue = CDbl(lobjRecordHelper.getField(5, mintDayNetValueColIndex))

            lintNewCFQty = CLng(lobjRecordHelper.getField(5, mintCFQtyColIndex))
            ldblNewCFValue = CDbl(lobjRecordHelper.getField(5, mintCFValueColIndex))

            ldblNewDayM2M = CDbl(lobjRecordHelper.getField(5, mintDayM2MColIndex))
            ldblNewM2M = CDbl(lobjRecordHelper.getField(5, mintM2MColIndex))

            If plngItemFoundAT > -1 Then
                lintOldBFQty = CLng(ctlInheritedList.GetItemAt(CInt(plngItemFoundAT), mintBFQtyColIndex))
                ldblOldBFValue = CDbl(ctlInheritedList.GetItemAt(CInt(plngItemFoundAT), mintBFValueColIndex))

                lintOldBuyQty = CLng(ctlInheritedList.GetItemAt(CInt(plngItemFoundAT), mintBuyQtyColIndex))
                ldblOldBuyValue = CDbl(ctlInheritedList.GetItemAt(CInt(plngItemFoundAT), mintBuyValueColIndex))

                lintOldSellQty = CLng(ctlInheritedList.GetItemAt(CInt(plngItemFoundAT), mintSellQtyColIndex))
                ldblOldSellValue = CDbl(ctlInheritedList.GetItemAt(CInt(plngItemFoundAT), mintSellValueColIndex))

                lintOldDayNetQty = CLng(ctlInheritedList.GetItemAt(CInt(plngItemFoundAT), mintDayNetQtyColIndex))
                ldblOldDayNetValue = CDbl(ctlInheritedList.GetItemAt(CInt(plngItemFoundAT), mintDayNetValueColIndex))

                lintOldCFQty = CLng(ctlInheritedList.GetItemAt(CInt(plngItemFoundAT), mintCFQtyColIndex))
                ldblOldCFValue = CDbl(ctlInheritedList.GetItemAt(CInt(plngItemFoundAT), mintCFValueColIndex))

                ldblOldDayM2M = CDbl(ctlInheritedList.GetItemAt(CInt(plngItemFoundAT), mintDayM2MColIndex))
                ldblOldM2M = CDbl(ctlInheritedList.GetItemAt(CInt(plngItemFoundAT), mintM2MColIndex))
            End If

            lintFinalBfQty = CLng(ctlInheritedList.GetItemAt(llngItemCount, mintBFQtyColIndex))
            ldblFinalBfValue = CDbl(ctlInheritedList.GetItemAt(llngItemCount, mintBFValueColIndex))

            lintFinalBuyQty = CLng(ctlInheritedList.GetItemAt(llngItemCount, mintBuyQtyColIndex))
            ldblFinalBuyValue = CDbl(ctlInheritedList.GetItemAt(llngItemCount, mintBuyValueColIndex))

            lintFinalSellQty = CLng(ctlInheritedList.GetItemAt(llngItemCount, mintSellQtyColIndex))
            ldblFinalSellValue = CDbl(ctlInheritedList.GetItemAt(llngItemCount, mintSellValueColIndex))

            lintFinalDayNetQty = CLng(ctlInheritedList.GetItemAt(llngItemCount, mintDayNetQtyColIndex))
            ldblFinalDayNetValue = CDbl(ctlInheritedList.GetItemAt(llngItemCount, mintDayNetValueColIndex))

            lintFinalCFQty = CLng(ctlInheritedList.GetItemAt(llngItemCount, mintCFQtyColIndex))
            ldblFinalCFValue = CDbl(ctlInheritedList.GetItemAt(llngItemCount, mintCFValueColIndex))

            ldblFinalDayM2M = CDbl(ctlInheritedList.GetItemAt(llngItemCount, mintDayM2MColIndex))
            ldblFinalM2M = CDbl(ctlInheritedList.GetItemAt(llngItemCount, mintM2MColIndex))

            If plngItemFoundAT > -1 Then
                lintFinalBfQty = lintFinalBfQty - lintOldBFQty
                ldblFinalBfValue = ldblFinalBfValue - ldblOldBFValue

                lintFinalBuyQty = lintFinalBuyQty - lintOldBuyQty
                ldblFinalBuyValue = ldblFinalBuyValue - ldblOldBuyValue

                lintFinalSellQty = lintFinalSellQty - lintOldSellQty
                ldblFinalSellValue = ldblFinalSellValue - ldblOldSellValue

                lintFinalDayNetQty = lintFinalDayNetQty - lintOldDayNetQty
                ldblFinalDayNetValue = ldblFinalDayNetValue - ldblOldDayNetValue

                lintFinalCFQty = lintFinalCFQty - lintOldCFQty
                ldblFinalCFValue = ldblFinalCFValue - ldblOldCFValue

                ldblFinalDayM2M = ldblFinalDayM2M - ldblOldDayM2M
                ldblFinalM2M = ldblFinalM2M - ldblOldM2M
            End If

            lintFinalBfQty = lintFinalBfQty + llngNewBFQty
            ldblFinalBfValue = ldblFinalBfValue + ldblNewBFValue

            lintFinalBuyQty = lintFinalBuyQty + lintNewBuyQty
            ldblFinalBuyValue = ldblFinalBuyValue + ldblNewBuyValue

            lintFinalSellQty = lintFinalSellQty + lintNewSellQty
            ldblFinalSellValue = ldblFinalSellValue + ldblNewSellValue

            lintFinalDayNetQty = lintFinalDayNetQty + lintNewDayNetQty
            ldblFinalDayNetValue = ldblFinalDayNetValue + ldblNewDayNetValue

            lintFinalCFQty = lintFinalCFQty + lintNewCFQty
            ldblFinalCFValue = ldblFinalCFValue + ldblNewCFValue

            ldblFinalDayM2M = ldblFinalDayM2M + ldblNewDayM2M
            ldblFinalM2M = ldblFinalM2M + ldblNewM2M

            ctlInheritedList.SuspendLayout()
            ctlInheritedList.BeginUpdate()
            ctlInheritedList.SetModifiedValueToRecord(lintFinalBfQty, llngItemCount, mintBFQtyColIndex, True)
            ctlInheritedList.SetModifiedValueToRecord(ldblFinalBfValue, llngItemCount, mintBFValueColIndex, True)

            ctlInheritedList.SetModifiedValueToRecord(lintFinalBuyQty, llngItemCount, mintBuyQtyColIndex, True)
            ctlInheritedList.SetModifiedValueToRecord(ldblFinalBuyValue, llngItemCount, mintBuyValueColIndex, True)

            ctlInheritedList.SetModifiedValueToRecord(lintFinalSellQty, llngItemCount, mintSellQtyColIndex, True)
            ctlInheritedList.SetModifiedValueToRecord(ldblFinalSellValue, llngItemCount, mintSellValueColIndex, True)

            ctlInheritedList.SetModifiedValueToRecord(lintFinalDayNetQty, llngItemCount, mintDayNetQtyColIndex, True)
            ctlInheritedList.SetModifiedValueToRecord(ldblFinalDayNetValue, llngItemCount, mintDayNetValueColIndex, True)

            ctlInheritedList.SetModifiedValueToRecord(lintFinalCFQty, llngItemCount, mintCFQtyColIndex, True)
            ctlInheritedList.SetModifiedValueToRecord(ldblFinalCFValue, llngItemCount, mintCFValueColIndex, True)

            ctlInheritedList.SetModifiedValueToRecord(ldblFinalDayM2M, llngItemCount, mintDayM2MColIndex, True)
            ctlInheritedList.SetModifiedValueToRecord(ldblFinalM2M, llngItemCount, mintM2MColIndex, True)

            ctlInheritedList.RefreshRow(llngItemCount)
            ' llngItemCount is the totals row's index, which equals the number of data rows.
            sbarTotal.Text = "Tot.Recs. = " & CStr(llngItemCount)
        Catch ex As Exception

        End Try
        ctlInheritedList.EndUpdate()
        ctlInheritedList.ResumeLayout(True)

    End Sub

#End Region

#Region " Private Methods "
    ''' <summary>
    ''' Puts the designer-built sbpNetMTM item on the status strip; Load then hides it.
    ''' </summary>
    Private Sub Initialize_customComponent()
        Me.sbarStatusStrip.Items.Add(sbpNetMTM)
    End Sub

    ''' <summary>
    ''' Visibility changes raised from frmMasters.pnlNet_Resize are ignored, found by searching the
    ''' call-stack text. Otherwise the worker starts when the form is visible and no thread is
    ''' alive, a pending stop is withdrawn when it is still alive, and a hidden form raises the
    ''' stop flag so the worker ends on its next pass.
    ''' </summary>
    Private Sub frmListNetPosition_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Dim lobjStackTrace As New System.Diagnostics.StackTrace
        If lobjStackTrace.ToString.IndexOf("frmMasters.pnlNet_Resize(Object sender, EventArgs e)") < 0 Then
            If Me.Visible = True AndAlso (mobjCMPThread Is Nothing OrElse Not mobjCMPThread.IsAlive) Then
                InitializeCMP_AsynchOperation()
            ElseIf Me.Visible = True Then
                mblnStopThread = False
            Else
                mblnStopThread = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Relists when the setting asks for it, then rebuilds the hide list from the box. The column
    ''' widths change only the next time RefreshForm runs.
    ''' </summary>
    Private Sub chkdayposition_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkdayposition.CheckedChanged
        If Me.mblnRefreshNetPosOnCheckBoxClick Then
            ListNetPositions()
        End If
        'Code added to hide and show the columns.
        RefreshColumnWidths()
    End Sub

    ''' <summary>
    ''' A checked day-position box hides the six B/F and C/F columns: the list is cleared and
    ''' ShowHideDaysPosition(False) adds them.
    ''' </summary>
    Private Sub RefreshColumnWidths()
        mobjHideColList.Clear()
        ShowHideDaysPosition(Not chkdayposition.Checked)
    End Sub

    Private Sub ShowHideDaysPosition(ByVal pblnShow As Boolean)
        Try
            If pblnShow = False Then
                mobjHideColList.Add("B/F Qty")
                mobjHideColList.Add("B/F Av Pr")
                mobjHideColList.Add("B/F Val")

                mobjHideColList.Add("C/F Qty")
                mobjHideColList.Add("C/F Av Pr")
                mobjHideColList.Add("C/F Val")
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in ShowHideDaysPosition : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sets width 0 for each column whose header text exactly matches an entry in the hide list.
    ''' Columns are never widened back here; GenerateColumnProperties restores widths only in its
    ''' copies.
    ''' </summary>
    Private Sub HideColumnsForCFBFSD()
        If Not mobjHideColList Is Nothing AndAlso mobjHideColList.Count > 0 Then
            Dim lobjColumn As ColumnHeader
            For Each lobjColumn In ctlInheritedList.Columns
                If mobjHideColList.Contains(lobjColumn.Text) Then
                    lobjColumn.Width = 0
                End If
            Next
        End If
    End Sub
#End Region

End Class
