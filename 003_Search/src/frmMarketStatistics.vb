' Searches market statistics for a chosen exchange and market and hands the rows the user picks to
' whoever opened the form. FillListView packs the combo and text-box filters into eight name/value
' pairs and sends them as "ListNEW_MarketStatistics" through the GetDataForStocks instance. The
' reply comes back through DisplayMarketStatistics, which fills the list. On Add, each selected
' row's token is resolved into a script object, and the collection is raised through both
' selection events. Lookups go to BusinessLogic.ScriptDetails or to UtilityScritSql, depending on
' the ISLDB flag. The shared BusinessLogic and ISLDB must be set before the form is first shown,
' because Load already uses them. Closing only hides the form and raises an empty selection.
#Region " IMPORTS "

Imports GUI.Constants
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports GUI.FindStockChoices
Imports HTTPRequestHelper
Imports RecordSplitter
Imports Utilities.LockHelper
Imports Constants
Imports Utilities.TradingHelper
Imports System.Text
Imports DataForStocks

Imports System.ComponentModel

Imports Finisar.SQLite
Imports System.Data.SqlClient

Imports GUI.Enumerations

Imports ContractSelector.ExpirySelector
Imports Utilities.ConstantsEnumerations

Imports CommonDialog
Imports InheritedList.RenmeRio

#End Region

''' <summary>
''' Each notification raised by this form carries Caller and ReceiveFunctionName back unchanged, so
''' one instance can serve whichever caller set them last.
''' </summary>
Public Class frmMarketStatistics
    Inherits GUI.cmpForm

#Region "Enumerations"
    ''' <summary>
    ''' Zero-based field positions of a contract record, in declaration order: Id is 0, Token is 1,
    ''' and so on up to TradingUnit at 18.
    ''' </summary>
    Private Enum Contracts
        Id = 0
        Token
        Symbol
        SecurityId
        ExchangeId
        MarketId
        InstrumentName
        ExpiryDate
        DisplayExpiryDate
        Name
        ExcerciseStartDate
        ExcerciseEndDate
        StrikePrice
        OptionType
        BoardLotQuantity
        TickSize
        Position
        PQFactor
        TradingUnit

    End Enum
    ''' <summary>
    ''' Zero-based field positions of a security record, running from Id at 0 to ZALVITROGroupName
    ''' at 12.
    ''' </summary>
    Private Enum Securities
        Id = 0
        Symbol
        Series
        CompanyName
        ZALVITROToken
        NSEToken
        ZALVITROBoardLotQuantity
        NSEBoardLotQuantity
        ZALVITROTickSize
        NSETickSize
        ZALVITROScriptId
        ZALVITROScriptName
        ZALVITROGroupName
    End Enum
#End Region
#Region "Private Members"
    Public Delegate Sub SelectionDone(ByVal sender As Object, ByVal e As ISearchEventArgs)
    ''' <summary>
    ''' Raised with the resolved selection on Add and with a Nothing collection on Close, so a
    ''' handler tells a pick from a cancel by the payload.
    ''' </summary>
    Public Event SelectionFinished As SelectionDone
    ''' <summary>
    ''' Raised right after SelectionFinished with the same argument object, so both kinds of
    ''' listener see identical data.
    ''' </summary>
    Public Event SelectionFinishedOnInterface(ByVal sender As Object, ByVal e As ISearchEventArgs)
    ''' <summary>
    ''' Shared by every instance and never created here; Load, the combo handlers and the filter
    ''' packing all dereference it, so it must be assigned first.
    ''' </summary>
    Public Shared mobjBusinessLogic As BusinessLogic
    ''' <summary>
    ''' Shared, and assigned only in Load when ISLDB is set; once one instance has fetched it, later
    ''' instances see it already filled.
    ''' </summary>
    Private Shared mobjUtilityScripSQL As UtilitiesHelper.UtilityScritSql
    Private mintUserId As Integer
    Private mintExchangeID As Integer
    Private mintMarketID As Integer
    ''' <summary>
    ''' Gathers resolved contracts for one Add; AddToSelectedContracts replaces it each time, and it
    ''' is cleared after the events are raised.
    ''' </summary>
    Private mobjContracts As New ScriptCollection
    ''' <summary>
    ''' Gathers resolved securities; unlike the contracts collection it is appended to, and is
    ''' emptied only after a successful raise.
    ''' </summary>
    Private mobjSecurities As New ScriptCollection

    Private mobjRecordHelper As RecordHelper
    Private mobjGetDataFromServer As GetDataForStocks

    Public mstrExpiryDates() As String
    Public mstrLongExpiryDates() As String
    Private mobjCaller As Object


    ''' <summary>
    ''' Connection to SQLite DB
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared mobjSQLLiteCon As SQLiteConnection
    Private mobjSQLConnection As SqlConnection
    Private mblnIsLDB As Boolean

    ''' <summary>
    ''' Equity symbol and company arrays are shared and are refreshed from frmSearchContracts on
    ''' each Load; equity symbol choices come only from these.
    ''' </summary>
    Public Shared mobjZALVITRO_EQ_Symbols() As String
    Public Shared mobjNSE_EQ_Symbols() As String
    Public Shared mobjZALVITRO_EQ_CompanyNames() As String
    Public Shared mobjNSE_EQ_CompanyNames() As String

    Private lstrStringBuilder As StringBuilder
    ''' <summary>
    ''' Both arrays hold 11 slots (indices 0 to 10), but only indices 0 to 7 are ever filled; names
    ''' and values pair by index.
    ''' </summary>
    Private marrParaName(10) As String
    Private marrParavalue(10) As String
    Private mstrReceiveFunctionName As String

    Public Declare Function GetInputState Lib "user32" () As Long

    ''' <summary>
    ''' Write-only setters that replace the shared arrays. Because they are shared, the assignment
    ''' affects all instances.
    ''' </summary>
    Public Shared WriteOnly Property ZALVITRO_EQ_Symbols() As String()
        Set(ByVal Value As String())
            mobjZALVITRO_EQ_Symbols = Value
        End Set
    End Property
    Public Shared WriteOnly Property ZALVITRO_EQ_CompanyNames() As String()
        Set(ByVal Value As String())
            mobjZALVITRO_EQ_CompanyNames = Value
        End Set
    End Property
    Public Shared WriteOnly Property NSE_EQ_Symbols() As String()
        Set(ByVal Value As String())
            mobjNSE_EQ_Symbols = Value
        End Set
    End Property
    Public Shared WriteOnly Property NSE_EQ_CompanyNames() As String()
        Set(ByVal Value As String())
            mobjNSE_EQ_CompanyNames = Value
        End Set
    End Property
#End Region

#Region "Public Properties"
    Public Shared Property BusinessLogic() As BusinessLogic
        Get
            Return mobjBusinessLogic
        End Get
        Set(ByVal value As BusinessLogic)
            mobjBusinessLogic = value
        End Set
    End Property

#End Region

#Region "Private Functions"

#Region "Form Events"

    ''' <summary>
    ''' Fills the exchange and market combos from EMS and wires the numeric key filter. WinForms
    ''' raises Load only once per instance, and this form is hidden rather than disposed, so the
    ''' handlers are attached once.
    ''' </summary>
    Private Sub frmMarketStatistics_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjBusinessLogic.EMS.FillExchangeCombo(cboExchange, False)
        mobjBusinessLogic.EMS.FillMarketCombo(cboMarket, False)

        lvwMarketStatistics.ScreenId = ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVOLUME

        AddHandler txtPerChange.KeyPress, AddressOf TextBox_Numeric_KeyPress
        AddHandler txtTradedVolume.KeyPress, AddressOf TextBox_Numeric_KeyPress
        AddHandler txtOpenIntrest.KeyPress, AddressOf TextBox_Numeric_KeyPress
        Me.sbarStatusStrip.Visible = True
        ' The stock-data helper is a singleton fetched once and kept for later refreshes.
        If mobjGetDataFromServer Is Nothing Then
            mobjGetDataFromServer = GetDataForStocks.GetInstance
        End If
        ' Enter triggers Refresh until a result list is shown; after that, DisplayMarketStatistics
        ' switches the default button to Add.
        Me.AcceptButton = btnRefresh
        ' clear Symbol text
        txtSymbol.Text = ""
        cboExchange.Focus()

        ' ISLDB has to be set before the first Show; otherwise the SQL helper is never fetched by
        ' this instance.
        If mblnIsLDB Then
            mobjUtilityScripSQL = UtilityScritSql.GetInstance
            mobjSQLConnection = UtilitiesHelper.UtilityScritSql.MastersConnection
        End If

        ZALVITRO_EQ_Symbols = frmSearchContracts.mobjZALVITRO_EQ_Symbols
        ZALVITRO_EQ_CompanyNames = frmSearchContracts.mobjZALVITRO_EQ_CompanyNames
        NSE_EQ_Symbols = frmSearchContracts.mobjNSE_EQ_Symbols
        NSE_EQ_CompanyNames = frmSearchContracts.mobjNSE_EQ_CompanyNames
    End Sub

    ''' <summary>
    ''' Closing is routed through the Close button. A user close is cancelled, so the form is only
    ''' hidden and this instance is reused. Me.Close elsewhere therefore also raises the empty close
    ''' notification and hides the form.
    ''' </summary>
    Private Sub frmMarketStatistics_Closing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' The Close button's handler raises the empty notification and hides the form before the
        ' close is cancelled.
        btnClose.PerformClick()
        If e.CloseReason = System.Windows.Forms.CloseReason.UserClosing Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Sets the symbol choices for the given exchange and market. For non-equity markets, it also
    ''' reloads the expiry list and instrument names from whichever source ISLDB selects. For
    ''' example, market SELRANEX_EQUITY_VALUE on exchange EX_ZALVITRO_VALUE takes the ZALVITRO
    ''' equity array.
    ''' </summary>
    Private Sub FillControlsOnMarketChange(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        ' For equity, any exchange other than ZALVITRO gets the NSE symbol list.
        If pintMarketId = SELRANEX_EQUITY_VALUE Then
            If pintExchangeId = EX_ZALVITRO_VALUE Then
                txtSymbol.ChoiceswithBlank = mobjZALVITRO_EQ_Symbols
            Else
                txtSymbol.ChoiceswithBlank = mobjNSE_EQ_Symbols
            End If
        Else
            If mblnIsLDB = False Then
                txtSymbol.ChoiceswithBlank = mobjBusinessLogic.ScriptDetails.GetScriptSymbols(pintExchangeId, pintMarketId)
            Else
                txtSymbol.ChoiceswithBlank = mobjUtilityScripSQL.GetScriptSymbols(pintExchangeId, pintMarketId)
            End If
        End If

        ' Equity leaves the instrument combo and expiry control as
        ' EnableDisableControlsBasedOnMarket left them (cleared and disabled), so that call must
        ' run first.
        If pintMarketId <> SELRANEX_EQUITY_VALUE Then
            ' Items are cleared before AddRange so instrument names from the previous market do
            ' not linger.
            cboInstType.Items.Clear()
            If mblnIsLDB = False Then
                Me.ctlExpiryDate.ExpiryDates = mobjBusinessLogic.Scriptdetails.FetchScriptExpiryDates(pintExchangeId, pintMarketId)
                cboInstType.Items.AddRange(mobjBusinessLogic.ScriptDetails.FetchInstrumentNames(pintExchangeId, pintMarketId))
            Else
                Me.ctlExpiryDate.ExpiryDates = mobjUtilityScripSQL.FetchScriptExpiryDates(pintExchangeId, pintMarketId)
                cboInstType.Items.AddRange(mobjUtilityScripSQL.FetchInstrumentNames(pintExchangeId, pintMarketId))
            End If
        End If


    End Sub

    ''' <summary>
    ''' Equity has no instrument or expiry filter, so both are emptied and disabled; the request
    ''' then sends an empty instrument and an expiry of 0. Other markets re-enable both controls.
    ''' </summary>
    Private Sub EnableDisableControlsBasedOnMarket(ByVal pstrExchangeId As String, ByVal pstrMarketId As String)
        If pstrMarketId = SELRANEX_EQUITY_VALUE Then
            cboInstType.Items.Clear()
            cboInstType.Enabled = False
            ctlExpiryDate.ExpiryDate = ""
            ctlExpiryDate.Enabled = False
        Else
            cboInstType.Enabled = True
            ctlExpiryDate.Enabled = True
        End If

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        FillListView()
    End Sub

    ''' <summary>
    ''' Handles both the Add button and a double-click on the list. Market text equal to SELRANEX_EQUITY,
    ''' ignoring case, returns securities; any other market returns contracts.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click, lvwMarketStatistics.DoubleClick
        ' Both branches need a row selected; otherwise only the prompt at the end is shown and
        ' nothing is raised.
        If lvwMarketStatistics.SelectedItems.Count > 0 Then
            If cboMarket.Text.Trim.ToUpper = SELRANEX_EQUITY.Trim.ToUpper Then
                AddToSelectedSecurities()
                If mobjSecurities.Count > 0 Then
                    Dim objArgument As New SearchEventArgs(mobjSecurities, mobjCaller, mstrReceiveFunctionName)
                    RaiseEvent SelectionFinished(Me, objArgument)
                    RaiseEvent SelectionFinishedOnInterface(Me, objArgument)
                    ' Clearing happens after both events have returned, so handlers see the filled
                    ' collection during the call.
                    mobjSecurities.Clear()
                    Me.Close()
                Else
                    MyMessage.Show("Select a Security", "", GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
                End If
            Else
                ' When no selected token resolves to a contract, no message is shown and the form
                ' stays open.
                AddToSelectedContracts()
                If mobjContracts.Count > 0 Then
                    Dim objArgument As New SearchEventArgs(mobjContracts, mobjCaller, mstrReceiveFunctionName)
                    RaiseEvent SelectionFinished(Me, objArgument)
                    RaiseEvent SelectionFinishedOnInterface(Me, objArgument)
                    mobjContracts.Clear()
                    Me.Close()
                End If
            End If

            ' clear Symbol text
            txtSymbol.Text = ""

        Else
            MyMessage.Show("Please Select a Contract Or Security To Add", "", GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
        End If
    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Me.Clear()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click


        ' A Nothing collection signals that nothing was chosen, while still returning the caller
        ' and receive-function name.
        Dim obj As New SearchEventArgs(Nothing, mobjCaller, mstrReceiveFunctionName)
        RaiseEvent SelectionFinished(Me, obj)
        RaiseEvent SelectionFinishedOnInterface(Me, obj)
        ' Only the percent-change filter is reset; the other filters survive until the form is
        ' shown again.
        txtPerChange.Text = ""
        Me.Hide()

    End Sub


    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        'FIRE THE EVENT IN EMS FOR CHANGE IN EXCHANGES
        mobjBusinessLogic.EMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing, False)
    End Sub
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        ' Both ids are resolved from the combo text rather than from the ExchangeId and MarketId
        ' properties, so user edits take effect.
        Dim lintExchangeId As Integer = mobjBusinessLogic.EMS.GetExchangeId(Me.cboExchange.Text)
        Dim lintMarketId As Integer = mobjBusinessLogic.EMS.GetMarketId(Me.cboMarket.Text)

        ' Controls are enabled or disabled before being filled, so the equity clearing is not
        ' undone.
        EnableDisableControlsBasedOnMarket(lintExchangeId, lintMarketId)

        FillControlsOnMarketChange(lintExchangeId, lintMarketId)
        txtPerChange.Text = ""


    End Sub

#End Region

    ''' <summary>
    ''' Exits with a prompt unless both an exchange and a market are selected. Names are filled
    ''' before values, and the two arrays must stay aligned by index.
    ''' </summary>
    Public Sub FillListView()
        If cboExchange.SelectedIndex < 0 Then
            MyMessage.Show("Please Select An Exchange", "", GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
            Exit Sub
        End If
        If cboMarket.SelectedIndex < 0 Then
            MyMessage.Show("Please Select A Market", "", GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
            Exit Sub
        End If

        FillPerameter()
        FillPerameterValueFromControl()


        ' The reply is delivered to this delegate; exceptions raised inside it are not caught by
        ' the Try below.
        Dim objOut As HTTPHelper.ResponseReturned = AddressOf Me.DisplayMarketStatistics

        Try
            ' Only a failure in starting the request reaches this Catch and is shown as an error.
            mobjGetDataFromServer.GetDataFromServer("ListNEW_MarketStatistics", marrParaName, marrParavalue, False, objOut)
        Catch Ex As Exception
            MyMessage.Show(Ex.Message, "", Me.Text, CustomDialogIcons.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Takes the raw reply. If the first field of the first record parses to 0, the whole reply is
    ''' handed to the list and the record count is shown. Otherwise the list stays empty.
    ''' </summary>
    Private Sub DisplayMarketStatistics(ByVal pstrResult As String)
        ' The reply comes on the request's thread; the list is filled on the form's own.
        If InvokeRequired Then
            ' Re-posts the same call onto the form's thread and returns, so everything below runs
            ' only on the UI thread.
            BeginInvoke(New HTTPHelper.ResponseReturned(AddressOf DisplayMarketStatistics), pstrResult)
            Exit Sub
        End If
        CheckForIllegalCrossThreadCalls = False
        ' The old rows are dropped before the status is checked, so a failed reply leaves an empty
        ' list.
        lvwMarketStatistics.ClearObjects()

        Dim lobjRecordHelper As New RecordHelper(pstrResult)
        If Convert.ToInt16(lobjRecordHelper.getField(0, 0)) = 0 Then
            lvwMarketStatistics.SetMessage(pstrResult)
            Me.sbarTotal.Text = "Total Records : " & lvwMarketStatistics.GetItemCount
        End If

        ' Selecting the first row and making Add the default button lets a second Enter add that
        ' row at once.
        If lvwMarketStatistics.Items.Count > 0 Then
            lvwMarketStatistics.Items(0).Selected = True
            Me.AcceptButton = btnAdd
        End If
    End Sub

    ''' <summary>
    ''' Parameter names; their order must match FillPerameterValueFromControl index for index.
    ''' </summary>
    Private Sub FillPerameter()
        marrParaName(0) = "Exchange"
        marrParaName(1) = "Market"
        marrParaName(2) = "Symbol"
        marrParaName(3) = "InstrumentName"
        marrParaName(4) = "ExpiryDate"
        marrParaName(5) = "PerChange"
        marrParaName(6) = "TradedVolume"
        marrParaName(7) = "OpenIntrest"
    End Sub

    ''' <summary>
    ''' Reads each filter into the matching value slot. Blank optional filters become "0" instead of
    ''' empty; for example, an empty traded-volume box sends "0" for TradedVolume.
    ''' </summary>
    Private Sub FillPerameterValueFromControl()
        ' Integer ids are stored in a String array, so they are sent as their text form.
        marrParavalue(0) = mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
        marrParavalue(1) = mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)
        marrParavalue(2) = txtSymbol.Text.Trim.ToString

        marrParavalue(3) = cboInstType.Text

        ' A blank expiry sends 0; otherwise the displayed expiry is turned into its long form
        ' through ScriptDetails, using the exchange and market ids just stored.
        If String.IsNullOrWhiteSpace(ctlExpiryDate.ExpiryDate) = True Then
            marrParavalue(4) = 0
        Else
            marrParavalue(4) = mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(marrParavalue(0), ctlExpiryDate.ExpiryDate, marrParavalue(1))
        End If

        If String.IsNullOrWhiteSpace(txtPerChange.Text.Trim()) = True Then
            marrParavalue(5) = 0
        Else
            marrParavalue(5) = txtPerChange.Text.Trim()
        End If

        If String.IsNullOrWhiteSpace(txtTradedVolume.Text.Trim()) = True Then
            marrParavalue(6) = 0
        Else
            marrParavalue(6) = txtTradedVolume.Text.Trim()
        End If

        If String.IsNullOrWhiteSpace(txtOpenIntrest.Text.Trim()) = True Then
            marrParavalue(7) = 0
        Else
            marrParavalue(7) = txtOpenIntrest.Text.Trim()
        End If


    End Sub
    ''' <summary>
    ''' Treats each selected row's first-column text as a token and looks it up for the current
    ''' exchange and market. Tokens that resolve to Nothing are skipped without notice.
    ''' </summary>
    Private Sub AddToSelectedSecurities()
        Dim lintExchangeId As Integer = mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
        Dim lintMarketId As Integer = mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)
        Dim lobjSecurity As SecurityBase
        Dim lstrToken As String
        For Each objLst As ListViewItem In lvwMarketStatistics.SelectedItems
            lstrToken = objLst.Text.Trim

            If mblnIsLDB = False Then
                lobjSecurity = mobjBusinessLogic.ScriptDetails.GetScript(lintExchangeId, lstrToken, lintMarketId)
            Else
                lobjSecurity = mobjUtilityScripSQL.GetScript(lintExchangeId, lstrToken, lintMarketId)
            End If

            If (Not lobjSecurity Is Nothing) Then
                ' The exchange and market are stamped from the combos, so the raised objects carry
                ' the ids the user searched under.
                lobjSecurity.ExchangeId = lintExchangeId
                lobjSecurity.MarketId = lintMarketId
                mobjSecurities.Add(lobjSecurity)
            End If
        Next


    End Sub
    ''' <summary>
    ''' Same token lookup as for securities, but it starts from a fresh collection each call, so
    ''' earlier contract picks are discarded.
    ''' </summary>
    Private Sub AddToSelectedContracts()
        Dim lintExchangeId As Integer = mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
        Dim lintMarketId As Integer = mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)
        Dim lobjContract As ContractBase
        Dim lstrToken As String
        mobjContracts = New ScriptCollection

        For Each objLst As ListViewItem In lvwMarketStatistics.SelectedItems
            lstrToken = objLst.Text.Trim

            If mblnIsLDB = False Then
                lobjContract = mobjBusinessLogic.ScriptDetails.GetScript(lintExchangeId, lstrToken, lintMarketId)
            Else
                lobjContract = mobjUtilityScripSQL.GetScript(lintExchangeId, lstrToken, lintMarketId)
            End If

            If (Not lobjContract Is Nothing) Then
                lobjContract.ExchangeId = lintExchangeId
                lobjContract.MarketId = lintMarketId
                mobjContracts.Add(lobjContract)
            End If
        Next
    End Sub

#End Region

#Region "Public Properties"


    ''' <summary>
    ''' Selects the script source for every lookup; it needs to be set before Load so that the SQL
    ''' helper and connection are fetched.
    ''' </summary>
    Public WriteOnly Property ISLDB() As Boolean
        Set(ByVal value As Boolean)
            mblnIsLDB = value
        End Set
    End Property

    ''' <summary>
    ''' The setter shows the matching exchange name in the combo, but only when BusinessLogic is
    ''' already set. The getter returns the stored id, not whatever the user later picked.
    ''' </summary>
    Public Property ExchangeId() As Integer
        Get
            Return mintExchangeID
        End Get
        Set(ByVal value As Integer)
            mintExchangeID = value
            If Not mobjBusinessLogic Is Nothing Then
                cboExchange.Text = mobjBusinessLogic.EMS.GetExchangeString(mintExchangeID.ToString)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as ExchangeId: the stored id and the combo text diverge once the user picks
    ''' another market.
    ''' </summary>
    Public Property MarketId() As Integer
        Get
            Return mintMarketID
        End Get
        Set(ByVal value As Integer)
            mintMarketID = value
            If Not mobjBusinessLogic Is Nothing Then
                cboMarket.Text = mobjBusinessLogic.EMS.GetMarketString(mintMarketID)
            End If
        End Set
    End Property

    Public WriteOnly Property LongExpiryDates() As String()
        Set(ByVal lstrExpiryDates() As String)
            mstrLongExpiryDates = lstrExpiryDates
        End Set
    End Property

    ''' <summary>
    ''' Pushes the dates into the expiry control immediately; a later market or symbol change
    ''' replaces that list.
    ''' </summary>
    Public WriteOnly Property ExpiryDates() As String()
        Set(ByVal lstrExpiryDates() As String)
            mstrExpiryDates = lstrExpiryDates
            Me.ctlExpiryDate.ExpiryDates = lstrExpiryDates
        End Set
    End Property

    Public WriteOnly Property MultiSelect() As Boolean
        Set(ByVal lblnMultiSelect As Boolean)
            Me.lvwMarketStatistics.MultiSelect = lblnMultiSelect
        End Set
    End Property

    Overloads Property MdiParent() As System.Windows.Forms.Form
        Get
            Return MyBase.MdiParent
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            MyBase.MdiParent = Value
        End Set
    End Property

    Public Property Caller() As Object
        Get
            Return mobjCaller
        End Get
        Set(ByVal Value As Object)
            mobjCaller = Value
        End Set
    End Property

#End Region

#Region "Public Functions"

    ''' <summary>
    ''' Restores the default cursor before closing; the close then runs through FormClosing, which
    ''' hides the form instead.
    ''' </summary>
    Overloads Sub Close()
        Cursor = Cursors.Default
        MyBase.Close()
    End Sub

    Overloads Sub Show()
        MyBase.Show()

    End Sub

    Overloads Function Focus() As Boolean
        Return MyBase.Focus()
    End Function

    ''' <summary>
    ''' Resets instrument, exchange, symbol, expiry and rows. The market combo, the numeric filters
    ''' and the status total are left as they are.
    ''' </summary>
    Sub Clear()

        cboInstType.SelectedIndex = -1
        cboInstType.Text = ""
        cboExchange.SelectedIndex = -1
        cboExchange.Text = ""
        txtSymbol.Text = ""
        Me.ctlExpiryDate.ExpiryDate = ""
        Me.ctlExpiryDate.Text = ""
        lvwMarketStatistics.Items.Clear()
    End Sub

    ''' <summary>
    ''' Opens the shared SQLite masters database from the application folder on first use, and
    ''' reopens it if it was closed. On any failure the shared connection becomes Nothing, so
    ''' callers must check for Nothing rather than catch errors.
    ''' </summary>
    Private Sub ConnectToSQLLite()
        Try
            If mobjSQLLiteCon Is Nothing Then
                mobjSQLLiteCon = New SQLiteConnection
                mobjSQLLiteCon.ConnectionString = "Data Source=" & Application.StartupPath & "\" & Constants.General.DATABASE_MASTERS & ".db;New=False;Synchronous=False"
                mobjSQLLiteCon.Open()
            Else
                If mobjSQLLiteCon.State = ConnectionState.Closed Then
                    mobjSQLLiteCon.Open()
                End If
                ' Covers a reopen that returned without reaching Open; dropping the reference
                ' makes the next call build a fresh connection.
                If mobjSQLLiteCon.State <> ConnectionState.Open Then
                    mobjSQLLiteCon = Nothing
                End If
            End If

        Catch ex As Exception
            mobjSQLLiteCon = Nothing
        End Try
    End Sub

    'Function to disconnect from the SQLite
    Public Function DisConnectSQLLite() As Boolean
        ' Returns True when there was nothing to close as well; it returns False only if closing
        ' throws. The shared reference is released either way.
        Try
            'close the Database connection
            If Not (mobjSQLLiteCon Is Nothing) Then
                If Not mobjSQLLiteCon.State = ConnectionState.Closed Then
                    mobjSQLLiteCon.Close()
                End If
                mobjSQLLiteCon = Nothing
            End If


            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Property ReceiveFunctionName() As String
        Get
            Return mstrReceiveFunctionName
        End Get
        Set(ByVal Value As String)
            mstrReceiveFunctionName = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Narrows the symbol choices to the chosen instrument type within the current exchange and
    ''' market.
    ''' </summary>
    Private Sub cboInstType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInstType.SelectedIndexChanged
        If mblnIsLDB = False Then
            txtSymbol.ChoiceswithBlank = mobjBusinessLogic.ScriptDetails.GetScriptSymbols(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text), cboInstType.Text.Trim)
        Else
            txtSymbol.ChoiceswithBlank = mobjUtilityScripSQL.GetScriptSymbols(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text), cboInstType.Text.Trim)
        End If
    End Sub

    ''' <summary>
    ''' A symbol typed by hand, without a pick from the list, still triggers the expiry reload.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        If txtSymbol.Text.Trim.Length > 0 Then
            txtSymbol_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub


    ''' <summary>
    ''' Reloads the expiry choices for the symbol and instrument type, so the expiry list matches
    ''' the current symbol.
    ''' </summary>
    Private Sub txtSymbol_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSymbol.SelectedIndexChanged
        Dim lintExchangeId As Integer = mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
        Dim lintMarketId As Integer = mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)
        Dim aobjInstruments() As String
        If mblnIsLDB = False Then
            ctlExpiryDate.ExpiryDates = mobjBusinessLogic.ScriptDetails.GetExpiryDates(lintExchangeId, lintMarketId, txtSymbol.Text, cboInstType.Text)
            aobjInstruments = mobjBusinessLogic.ScriptDetails.GetScriptCompanyName(lintExchangeId, lintMarketId, txtSymbol.Text)
        Else
            ctlExpiryDate.ExpiryDates = mobjUtilityScripSQL.GetExpiryDates(lintExchangeId, lintMarketId, txtSymbol.Text, cboInstType.Text)
            aobjInstruments = mobjUtilityScripSQL.GetScriptCompanyName(lintExchangeId, lintMarketId, txtSymbol.Text)
        End If
    End Sub


#Region "Text Box Controls"
    ''' <summary>
    ''' Shared so any text box can use it. It starts by rejecting the key, then lets through digits,
    ''' backspace, '.', tab and '/'. For example, typing '.' into "12.5" is rejected because a point
    ''' is already present.
    ''' </summary>
    Public Shared Sub TextBox_Numeric_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Not e.Handled Then
            e.Handled = True

            ' If not numeric or allowable editing key
            If Not IsNumeric(CChar(e.KeyChar)) Then
                If Not e.KeyChar = Microsoft.VisualBasic.vbBack Then
                    If Not e.KeyChar = "." Then
                        If Not e.KeyChar = Microsoft.VisualBasic.vbTab Then
                            If Not e.KeyChar = "/" Then
                                Return
                            End If
                        End If
                    End If
                End If
            End If

            e.Handled = False

            ' see if there is already a decimal point.  Can only have one of these
            If (e.KeyChar = ".") Then
                ' InStr is 1-based and returns 0 when the text has no point.
                If (InStr((CType(sender, TextBox).Text), ".") > 0) Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Locks the exchange combo so a value preset through ExchangeId cannot be changed by the user.
    ''' </summary>
    Public Sub FixExchange()
        cboExchange.Enabled = False
    End Sub

    Public Sub FixMarket()
        cboMarket.Enabled = False
    End Sub

    'For auto-size of Columns
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' After each paint, a width of -2 makes the last details column size itself to the
        ' remaining width or its header.
        MyBase.WndProc(m)

        Select Case m.Msg
            Case &HF ' WM_PAINT = &HF
                If lvwMarketStatistics.View = View.Details Then
                    If lvwMarketStatistics.Columns.Count > 0 Then
                        lvwMarketStatistics.Columns(lvwMarketStatistics.Columns.Count - 1).Width = -2
                    End If
                End If
        End Select
    End Sub

    Private Sub lvwMarketStatistics_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwMarketStatistics.KeyDown
        ' Enter on the list adds the selected rows; with nothing selected, the key does nothing
        ' here.
        If e.KeyValue = Keys.Enter OrElse e.KeyData = Keys.Return Then
            If lvwMarketStatistics.SelectedItems.Count > 0 Then
                btnAdd.PerformClick()
            End If
        End If
    End Sub

    Private Sub lvwMarketStatistics_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMarketStatistics.LostFocus
        ' Once the list loses focus, Enter goes back to running Refresh.
        Me.AcceptButton = btnRefresh
    End Sub
End Class
