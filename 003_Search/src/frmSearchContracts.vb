' Lets the user search scrips by exchange and market and hands the chosen ones back to a caller
' through two events. Picking a market reshapes the filter controls and refills their choice
' lists. Refresh or FindScrip packs the filters into a SearchScrips object, writes the list-view
' header spec into the shared StringBuilder and starts a BackgroundWorker. The worker queries
' UtilityScript and appends one row per result to that same builder; its completion handler parses
' the text into the list view. A busy flag blocks a second search until the completion handler
' clears it, and Add turns the selected rows back into scrips.
Imports System.ComponentModel
Imports System.Text
Imports System.Windows.Forms.Control
Imports Finisar.SQLite

Imports CommonDialog
Imports CommonDialog.MyMessage
Imports GUI.Constants
Imports GUI.cmpControls
Imports GUI.Form
Imports GUI.StringConstants
Imports GUI.Constants.General
Imports System.Data.SqlClient
Imports Utilities
Imports Utilities.UtilitiesHelper

Partial Public Class frmSearchContracts : Inherits GUI.cmpForm


#Region "Private Declaration "
    ''' <summary>
    ''' Both events are raised together, one after the other, on every Add that resolves at least
    ''' one scrip and on every press of the Close button; the Close path builds its SearchEventArgs
    ''' with Nothing where Add puts the found collection.
    ''' </summary>
    Public Event SelectionFinished As SelectionDone
    Public Event SelectionFinishedOnInterface(ByVal sender As Object, ByVal e As Search.ISearchEventArgs)

    ''' <summary>
    ''' Same signature as SelectionFinishedOnInterface, so one handler method can be attached to
    ''' either event.
    ''' </summary>
    Public Delegate Sub SelectionDone(ByVal sender As Object, ByVal e As Search.ISearchEventArgs)

#End Region
#Region "Availability For Derived Class"
    ''' <summary>
    ''' Public as well as exposed through the BusinessLogic property, so assigning either one sets
    ''' the same Shared value for every form.
    ''' </summary>
    Public Shared mobjBusinessLogic As BusinessLogic
    ''' <summary>
    ''' Fetched only in Load, and only when mblnIsLDB is True. Every branch that reads it is guarded
    ''' by that same flag, so it is never read in the other mode.
    ''' </summary>
    Private Shared mobjUtilityScripSQL As UtilityScritSql
    Private Shared mobjUtilityScrip As UtilityScript
    Private mintUserId As Integer
    ''' <summary>
    ''' Exchange and market ids for the current search. RefreshForm copies them from the combos;
    ''' FindScrip and the ExchangeId/MarketId properties use whatever is stored. DoWork and the row
    ''' builders read these fields rather than the combos.
    ''' </summary>
    Private mintExchangeID As Integer
    Private mintMarketID As Integer
    ''' <summary>
    ''' Rebuilt on each Add by AddToSelectedScrips, put into the SearchEventArgs for both events,
    ''' then cleared before the form closes.
    ''' </summary>
    Private mobjSearchedScrips As ScriptCollection
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Public mstrExpiryDates() As String
    Public mstrLongExpiryDates() As String
    ''' <summary>
    ''' Returned unchanged, with mstrReceiveFunctionName, in every SearchEventArgs the form raises;
    ''' nothing else here reads it.
    ''' </summary>
    Private mobjCaller As Object
    Public mblnShowctlRepocontract As Boolean
    Public Shared mobjSQLLiteCon As SQLiteConnection
    Private mobjSQLConnection As SqlConnection
    ''' <summary>
    ''' Chooses the source of the choice lists. False uses BusinessLogic.ScriptDetails; True uses
    ''' the UtilityScritSql instance fetched in Load. Only the choice-list code consults it. The
    ''' worker always queries UtilityScript, and the equity company lookup always uses
    ''' ScriptDetails.
    ''' </summary>
    Private mblnIsLDB As Boolean

#End Region
#Region "Dropdown population"
    ''' <summary>
    ''' Shared, so one assignment serves every instance. These are the ZALVITRO equity symbol choices.
    ''' </summary>
    Public Shared WriteOnly Property ZALVITRO_EQ_Symbols As String()
        Set(ByVal Value As String())
            mobjZALVITRO_EQ_Symbols = Value
        End Set
    End Property
    ''' <summary>
    ''' Public fields as well, so code can assign the array directly instead of going through the
    ''' write-only property.
    ''' </summary>
    Public Shared mobjZALVITRO_EQ_Symbols() As String

    Public Shared WriteOnly Property ZALVITRO_EQ_CompanyNames As String()
        Set(ByVal Value As String())
            mobjZALVITRO_EQ_CompanyNames = Value
        End Set
    End Property

    ''' <summary>
    ''' Used for equity on any exchange other than ZALVITRO.
    ''' </summary>
    Public Shared WriteOnly Property NSE_EQ_Symbols As String()
        Set(ByVal Value As String())
            mobjNSE_EQ_Symbols = Value
        End Set
    End Property
    Public Shared mobjNSE_EQ_Symbols() As String
    Public Shared mobjZALVITRO_EQ_CompanyNames As String()
    Public Shared WriteOnly Property NSE_EQ_CompanyNames As String()
        Set(ByVal Value As String())
            mobjNSE_EQ_CompanyNames = Value
        End Set
    End Property
    Public Shared mobjNSE_EQ_CompanyNames As String()
#End Region

    ''' <summary>
    ''' Must be set before the first form loads, because Load calls EMS on it straight away. The
    ''' combo handlers, FindScrip and the ExchangeId/MarketId setters also go through it.
    ''' </summary>
    Public Shared Property BusinessLogic() As BusinessLogic
        Get
            Return mobjBusinessLogic
        End Get
        Set(ByVal value As BusinessLogic)
            mobjBusinessLogic = value
        End Set
    End Property
    Private mobjScriptMasterBW As New BackgroundWorker
    ''' <summary>
    ''' Shared by the UI thread and the worker. FillListViewHeaders creates it with the header spec,
    ''' the worker's Assign method appends rows, and RunWorkerCompleted trims it and parses it. Each
    ''' search replaces it, so the header must always be written before RunWorkerAsync starts the
    ''' rows.
    ''' </summary>
    Private mstrStringBuilder As StringBuilder

    Declare Function GetInputState Lib "user32" () As Long

    ''' <summary>
    ''' Fills the exchange and market combos and drops the OFS entry, which
    ''' cboExchange_SelectedIndexChanged removes again after each exchange change. It then loads the
    ''' ZALVITRO equity group names and prepares the worker for searches.
    ''' </summary>
    Private Sub frmSearchContracts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjBusinessLogic.EMS.FillExchangeCombo(cboExchange, False)
        mobjBusinessLogic.EMS.FillMarketCombo(cboMarket, False)
        cboMarket.Items.Remove(Constants.General.SELRANEX_OFS)
        ' Enter runs Refresh until a search returns rows. RunWorkerCompleted then makes Add the
        ' default, and lvwSearchedContracts_LostFocus switches back to Refresh.
        Me.AcceptButton = btnRefresh

        txtSymbol.Text = ""
        PopulateGroupNames()

        ' Replaces the worker created at the field. Handlers go only to this instance, attached by
        ' AddHandler because the field is not WithEvents. A search started before Load ran on the
        ' old worker, whose completion never reaches this form, so the busy flag is cleared here.
        mobjScriptMasterBW = New BackgroundWorker
        mblnsearchincomplete = False
        mobjScriptMasterBW.WorkerReportsProgress = True
        AddHandler mobjScriptMasterBW.DoWork, AddressOf mobjScriptMasterBW_dowork
        AddHandler mobjScriptMasterBW.ProgressChanged, AddressOf mobjScriptMasterBW_ProgressChanged
        AddHandler mobjScriptMasterBW.RunWorkerCompleted, AddressOf mobjScriptMasterBW_RunWorkerCompleted

        lvwSearchedContracts.ScreenId = CStr(Enum_GreekScreenType.CONTRACT_SEARCH)
        cboExchange.Focus()
        ' The SQL helper singletons are fetched only in this mode; mobjUtilityScripSQL must exist
        ' before any guarded branch below reads it.
        If mblnIsLDB = True Then
            mobjUtilityScripSQL = UtilityScritSql.GetInstance
            mobjUtilityScrip = UtilityScript.GetInstance
            mobjSQLConnection = UtilityScritSql.MastersConnection
        End If

        ctlRepoContractSelector.blnIsSearchContracts = True
    End Sub

    ''' <summary>
    ''' Refreshes the choice lists after a market change. It is called from
    ''' cboMarket_SelectedIndexChanged after EnableDisableControlsBasedOnMarket has set visibility.
    ''' Equity gets symbol, company and series lists. Other markets get symbols, expiry dates,
    ''' instrument names and option types, plus capacity groups and the VELROREN lists where they
    ''' apply.
    ''' </summary>
    Private Sub FillControlsOnMarketChange(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        ' Equity symbol and company choices come from the Shared arrays set through the ZALVITRO_ and
        ' NSE_ properties. Any exchange other than ZALVITRO gets the NSE arrays, and an array that was
        ' never set gives the box Nothing.
        If pintMarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
            If pintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                txtSymbol.ChoiceswithBlank = mobjZALVITRO_EQ_Symbols
                txtCompany.ChoiceswithBlank = mobjZALVITRO_EQ_CompanyNames
            Else
                txtSymbol.ChoiceswithBlank = mobjNSE_EQ_Symbols
                txtCompany.ChoiceswithBlank = mobjNSE_EQ_CompanyNames
            End If
        Else
            If mblnIsLDB = False Then
                ' Called with blank instrument and company arguments.
                ' cboInstType_SelectedIndexChanged and txtCompany_SelectedIndexChanged call the
                ' same method with one of those filled in.
                txtSymbol.ChoiceswithBlank = mobjBusinessLogic.ScriptDetails.GetScriptSymbols(pintExchangeId, pintMarketId, "", "", False, False)
            Else
                txtSymbol.ChoiceswithBlank = mobjUtilityScripSQL.GetScriptSymbols(pintExchangeId, pintMarketId, "", "", False, False)
            End If
        End If

        ' Cleared for every market, and refilled below only for ZALVITRO derivative and currency.
        cbocapacityGroup.Items.Clear()

        If pintMarketId <> Constants.General.SELRANEX_EQUITY_VALUE Then
            ' Cleared before AddRange so the instrument list does not pile up across market
            ' changes.
            cboInstType.Items.Clear()
            If mblnIsLDB = False Then
                ctlExpiryDate.ExpiryDates = mobjBusinessLogic.ScriptDetails.FetchScriptExpiryDates(pintExchangeId, pintMarketId)
                cboInstType.Items.AddRange(mobjBusinessLogic.ScriptDetails.FetchInstrumentNames(pintExchangeId, pintMarketId))
            Else
                ctlExpiryDate.ExpiryDates = mobjUtilityScripSQL.FetchScriptExpiryDates(pintExchangeId, pintMarketId)
                cboInstType.Items.AddRange(mobjUtilityScripSQL.FetchInstrumentNames(pintExchangeId, pintMarketId))
            End If

            ' Loaded with cboInstType.Text as it stands at this point. Picking an instrument
            ' reloads the option types through cboInstType_SelectedIndexChanged.
            mobjBusinessLogic.EMS.FillOptionTypesBasedOnExchange(cboOptionType, pintExchangeId, cboInstType.Text)
            If pintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                If pintMarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE _
                OrElse pintMarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                    FillCapacityGroup()
                End If
            End If
            ' MCF/MNF and roll-over lists are filled for VELROREN on any exchange, but
            ' EnableDisableControlsBasedOnMarket shows them only for ZALVITRO VELROREN.
            If pintMarketId = Constants.General.SELRANEX_VELROREN_VALUE Then
                Fill_MCFMNF()
                Fill_RollOver()
            End If
        Else
            ' ZALVITRO equity offers only EQ; other exchanges offer EQ and BE.
            If pintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                cboSeries.Items.Clear()
                cboSeries.Items.Add("EQ")
            Else
                cboSeries.Items.Clear()
                cboSeries.Items.Add("EQ")
                cboSeries.Items.Add("BE")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads every repo filter list of the selector from the UtilityScript singleton, whatever
    ''' mblnIsLDB holds. It is called only from the repo branch of cboMarket_SelectedIndexChanged,
    ''' after SetExchangeMarket has given the selector the same ids.
    ''' </summary>
    Private Sub FillRepoControlsOnMarketChange(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        mobjUtilityScrip = UtilityScript.GetInstance
        ctlRepoContractSelector.SymbolChoice = mobjUtilityScrip.GetScriptRepoSymbols(pintExchangeId, pintMarketId)
        ctlRepoContractSelector.SetSettlementType = mobjUtilityScrip.GetScriptRepoSettlementTypes(pintExchangeId, pintMarketId)
        ctlRepoContractSelector.SetRepoType = mobjUtilityScrip.GetScriptRepoTypes(pintExchangeId, pintMarketId)
        ctlRepoContractSelector.SetRepoTenure = mobjUtilityScrip.GetScriptRepoTenures(pintExchangeId, pintMarketId)
        ctlRepoContractSelector.SetExpiryDates = mobjUtilityScrip.GetScriptRepoExpiryDates(pintExchangeId, pintMarketId)
    End Sub

    ''' <summary>
    ''' Sets visibility and enablement only, never list contents. The ids arrive as String although
    ''' cboMarket_SelectedIndexChanged passes Integers, so every comparison below depends on VB's
    ''' implicit conversions. Equity shows series and company, plus the group name for ZALVITRO, and
    ''' disables the instrument, expiry and option filters. Other markets do the reverse.
    ''' </summary>
    Private Sub EnableDisableControlsBasedOnMarket(ByVal pstrExchangeId As String, ByVal pstrMarketId As String)
        If pstrMarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
            ' The instrument list and expiry are cleared as well as disabled, so no derivative
            ' value stays in the hidden filters while equity is selected.
            cboInstType.Items.Clear()
            cboInstType.Enabled = False
            ctlExpiryDate.ExpiryDate = ""
            ctlExpiryDate.Enabled = False
            cboOptionType.Enabled = False
            cboSeries.Enabled = True
            cboSeries.Visible = True
            lblSeries.Visible = True
            lblCompany.Visible = True
            txtCompany.Visible = True
            lblcapacityGroup.Visible = False
            cbocapacityGroup.Visible = False

            ' The group-name filter shows only for ZALVITRO equity.
            If pstrExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                lblGroupName.Visible = True
                cboGroupName.Enabled = True
                cboGroupName.Visible = True
            Else
                lblGroupName.Visible = False
                cboGroupName.Visible = False
                cboGroupName.Enabled = False
            End If
            txtSymbol.Size = New Point(115, 21)
            lblMCFMNF.Visible = False
            cboMCFMNF.Visible = False
            lblRollover.Visible = False
            cboRollOver.Visible = False
        Else
            ' Uses the same condition under which FillControlsOnMarketChange refills
            ' cbocapacityGroup, so the box is shown only when it has just been filled.
            If pstrExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                If pstrMarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE _
                    OrElse pstrMarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                    lblcapacityGroup.Visible = True
                    cbocapacityGroup.Visible = True
                Else
                    lblcapacityGroup.Visible = False
                    cbocapacityGroup.Visible = False
                End If
            Else
                lblcapacityGroup.Visible = False
                cbocapacityGroup.Visible = False
            End If

            cboInstType.Enabled = True
            ctlExpiryDate.Enabled = True
            cboOptionType.Enabled = True
            ' cboSeries keeps its items when hidden; only the equity search reads its text.
            cboSeries.Enabled = False
            cboSeries.Visible = False
            lblSeries.Visible = False
            lblGroupName.Visible = False
            cboGroupName.Visible = False
            cboGroupName.Enabled = False

            lblCompany.Visible = False
            txtCompany.Visible = False

            ' The symbol box is 175 wide only for ZALVITRO VELROREN, where MCF/MNF and roll-over also show;
            ' otherwise it is 115.
            If pstrExchangeId = Constants.General.EX_ZALVITRO_VALUE _
                AndAlso pstrMarketId = Constants.General.SELRANEX_VELROREN_VALUE Then
                txtSymbol.Size = New Point(175, 21)
                lblMCFMNF.Visible = True
                cboMCFMNF.Visible = True
                lblRollover.Visible = True
                cboRollOver.Visible = True
            Else
                txtSymbol.Size = New Point(115, 21)
                lblMCFMNF.Visible = False
                cboMCFMNF.Visible = False
                lblRollover.Visible = False
                cboRollOver.Visible = False
            End If

        End If
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Me.RefreshForm()
    End Sub

    ''' <summary>
    ''' Handles both the Add button and a double-click on the results; pressing Enter in the list
    ''' also reaches it through lvwSearchedContracts_KeyDown. If the selected rows resolve to
    ''' scrips, both events fire with them and the form closes. Otherwise the form stays open with a
    ''' message.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click, lvwSearchedContracts.DoubleClick
        If lvwSearchedContracts.SelectedItems.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor
            AddToSelectedScrips()

            ' AddToSelectedScrips skips rows whose id finds no scrip, so a non-empty selection can
            ' still leave Count at 0 and reach the message below.
            If mobjSearchedScrips.Count > 0 Then
                Dim lobjRows As New SearchEventArgs(mobjSearchedScrips, mobjCaller, mstrReceiveFunctionName)

                RaiseEvent SelectionFinished(Me, lobjRows)
                RaiseEvent SelectionFinishedOnInterface(Me, lobjRows)

                mobjSearchedScrips.Clear()
                Me.Close()
            Else
                MyMessage.Show("Select a Scrip", "", MY_TITLE, CustomDialogIcons.User_Information)
            End If
            ' Runs on both paths, including after Close on the success path; Close has already
            ' reset the cursor by then.
            txtSymbol.Text = ""
            Me.Cursor = Cursors.Default
        Else
            MyMessage.Show("Please Select a Contract Or Security To Add", "", MY_TITLE, CustomDialogIcons.User_Information)
        End If
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Clear()
    End Sub

    ''' <summary>
    ''' Cancelling still raises both events, with no scrip collection, so listeners hear back
    ''' whenever the form is closed through this button. Closing the window by other means raises
    ''' neither event.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Dim lobjRows As New SearchEventArgs(Nothing, mobjCaller, mstrReceiveFunctionName)

        RaiseEvent SelectionFinished(Me, lobjRows)
        RaiseEvent SelectionFinishedOnInterface(Me, lobjRows)

        txtname.Text = ""
        Me.Close()
    End Sub


    ''' <summary>
    ''' OnExchangesChanged is given the market combo. The OFS entry is removed after each call, as
    ''' in Load, so this form does not offer it.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        mobjBusinessLogic.EMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing, False)
        cboMarket.Items.Remove(Constants.General.SELRANEX_OFS)
    End Sub

    ''' <summary>
    ''' Central switch on a market change. The ids come from the combos' current text, then
    ''' visibility is set and the choice lists are refilled. The repo market swaps the standard
    ''' filter panel for ctlRepoContractSelector; every other market hides the selector. This
    ''' overrides any visibility set earlier through ShowctlRepocontract.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        Dim lintExchangeId As Integer = mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
        Dim lintMarketId As Integer = mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)

        ' Runs first. The lines below then override its company-box visibility: the box shows for
        ' every non-repo market except VELROREN.
        EnableDisableControlsBasedOnMarket(lintExchangeId, lintMarketId)
        If lintMarketId <> Constants.General.SELRANEX_REPO_VALUE Then
            Panel2.Visible = True
            lblInstType.Visible = True
            cboInstType.Visible = True
            If lintMarketId <> Constants.General.SELRANEX_VELROREN_VALUE Then
                lblCompany.Visible = True
                txtCompany.Visible = True
            Else
                lblCompany.Visible = False
                txtCompany.Visible = False
            End If
            lblSymbol.Visible = True
            txtSymbol.Visible = True
            ctlRepoContractSelector.Visible = False
            FillControlsOnMarketChange(lintExchangeId, lintMarketId)
        Else

            Panel2.Visible = False
            lblInstType.Visible = False
            cboInstType.Visible = False
            lblCompany.Visible = False
            txtCompany.Visible = False
            lblSymbol.Visible = False
            txtSymbol.Visible = False

            ctlRepoContractSelector.Visible = True
            ' ResumeLayout() performs any pending layout requests on the selector, now that it has
            ' been made visible.
            ctlRepoContractSelector.SuspendLayout()
            ctlRepoContractSelector.ResumeLayout()
            ctlRepoContractSelector.SetExchangeMarket(lintExchangeId, lintMarketId)
            FillRepoControlsOnMarketChange(lintExchangeId, lintMarketId)
        End If
        ' Name and symbol text are cleared so values typed for the previous market are not carried
        ' into the next search.
        txtname.Text = ""
        txtSymbol.Text = ""
    End Sub
    ''' <summary>
    ''' Equity search: packs the filters into a SearchScrips, writes the equity headers and starts
    ''' the worker. The name filter comes from txtname rather than from a parameter. It has no id
    ''' check, wait cursor or Try of its own, so an exception from RunWorkerAsync goes to the
    ''' caller: RefreshForm's Catch, or FindScrip's caller.
    ''' </summary>
    Private Sub SearchSecurities(ByVal pintExchangeID As Integer, ByVal pintMarketID As Integer, _
                                 ByVal pstrSymbol As String, ByVal pstrSeries As String, _
                                 Optional ByVal pstrZALVITROGroupName As String = "", _
                                 Optional ByVal pstrCompanyName As String = "")
        Dim lobjParamObj As SearchScrips
        lobjParamObj = New SearchScrips

        lobjParamObj.ExchangeID = pintExchangeID
        lobjParamObj.MarketID = pintMarketID
        lobjParamObj.Symbol = pstrSymbol
        lobjParamObj.Series = pstrSeries
        lobjParamObj.Group = pstrZALVITROGroupName
        lobjParamObj.CompanyName = pstrCompanyName
        lobjParamObj.Name = txtname.Text
        ' Headers must come first because FillListViewHeaders creates the StringBuilder that
        ' DoWork appends to. Invalidate triggers the repaint that WndProc uses to resize the last
        ' column.
        FillListViewHeaders(pintExchangeID, pintMarketID)
        Me.Invalidate()
        If Not lobjParamObj Is Nothing Then
            mobjScriptMasterBW.RunWorkerAsync(lobjParamObj)
        End If
    End Sub

    ''' <summary>
    ''' Search used for every market that is neither equity nor repo, which includes debt and
    ''' VELROREN; DoWork later picks the row format from mintMarketID. The optional filters default
    ''' to Nothing. The worker starts only when both ids are positive, so an id of 0 or below starts
    ''' no search.
    ''' </summary>
    Private Sub SearchContract(ByVal pintExchangeID As Integer, ByVal pintMarketId As Integer, _
        ByVal pstrInstrumentType As String, ByVal pstrOptionType As String, ByVal pstrExpiryDate As String,
         ByVal pstrSymbol As String, Optional ByVal pstrName As String = Nothing, _
         Optional ByVal pstrCapacityGroup As String = Nothing, Optional ByVal pstrMCFMNF As String = Nothing, _
         Optional ByVal pstrRollOver As String = Nothing)
        Dim lobjParamObj As SearchScrips

        lobjParamObj = New SearchScrips
        lobjParamObj.ExchangeID = pintExchangeID
        lobjParamObj.MarketID = pintMarketId
        lobjParamObj.Symbol = pstrSymbol
        lobjParamObj.Name = pstrName
        lobjParamObj.InstrumentName = pstrInstrumentType
        lobjParamObj.DisplayExpiryDate = pstrExpiryDate
        lobjParamObj.OptionType = pstrOptionType
        ' Group carries the capacity-group text here, while SearchSecurities puts the ZALVITRO
        ' group name in the same field; DoWork passes Group on in both cases.
        lobjParamObj.Group = pstrCapacityGroup
        lobjParamObj.MCFMNF = pstrMCFMNF
        lobjParamObj.RollOver = pstrRollOver

        Try
            ' Set back to the default cursor in RunWorkerCompleted, in the Catch below, or by the
            ' Close overload.
            Me.Cursor = Cursors.WaitCursor

            If pintExchangeID > 0 And pintMarketId > 0 Then
                FillListViewHeaders(pintExchangeID, pintMarketId)
                Me.Invalidate()
                If Not lobjParamObj Is Nothing Then
                    mobjScriptMasterBW.RunWorkerAsync(lobjParamObj)
                Else
                    Me.Cursor = Cursors.Default
                End If
            End If
        Catch lobjException As Exception
            Me.Cursor = Cursors.Default
            mblnsearchincomplete = mobjScriptMasterBW.IsBusy
            MyMessage.Show(lobjException.Message, "", MY_TITLE, CustomDialogIcons.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Repo search. Apart from the ids, every filter comes from the selector control passed in, and
    ''' this parameter shadows the form field of the same name. The expiry sent to the query is the
    ''' selector's MaturityDate.
    ''' </summary>
    Private Sub SearchRepoContract(ByVal pintExchangeID As Integer, ByVal pintMarketId As Integer,
                                   ByVal pstrExpiryDate As String,
                                   ByVal ctlRepoContractSelector As ContractSelector.REPOContractSelector)
        Dim lobjParamObj As SearchScrips

        lobjParamObj = New SearchScrips
        With ctlRepoContractSelector
            lobjParamObj.ExchangeID = pintExchangeID
            lobjParamObj.MarketID = pintMarketId
            lobjParamObj.Symbol = .Symbol
            lobjParamObj.DisplayExpiryDate = .MaturityDate
            lobjParamObj.SecurityType = .SecurityType
            lobjParamObj.SettlementType = .SettlementType
            lobjParamObj.RepoType = .RepoType
            lobjParamObj.RepoTenure = .RepoTenure
        End With
        Try
            Me.Cursor = Cursors.WaitCursor

            If pintExchangeID > 0 And pintMarketId > 0 Then
                FillListViewHeaders(pintExchangeID, pintMarketId)
                Me.Invalidate()
                If Not lobjParamObj Is Nothing Then
                    mobjScriptMasterBW.RunWorkerAsync(lobjParamObj)
                Else
                    Me.Cursor = Cursors.Default
                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            mblnsearchincomplete = mobjScriptMasterBW.IsBusy
            MyMessage.Show(ex.Message, "", MY_TITLE, CustomDialogIcons.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the worker thread from DoWork. It appends one row per scrip to mstrStringBuilder,
    ''' which FillListViewHeaders must already have created. Each item is cast to ContractBase, so
    ''' any other type throws and surfaces as e.Error. A Nothing or empty collection appends
    ''' nothing, leaving only the header text.
    ''' </summary>
    Private Sub AssignContractToListView(ByVal pintExchangeID As Integer, ByVal pobjScripCollection As ScriptCollection, ByVal pintMarketId As Integer)
        Dim lintcount As Integer
        Dim lobjFutOption As ContractBase
        If Not pobjScripCollection Is Nothing AndAlso pobjScripCollection.Count > 0 Then
            For lintcount = 0 To pobjScripCollection.Count - 1
                lobjFutOption = CType(pobjScripCollection.Item(lintcount), ContractBase)
                ' Fields follow the header order: Id, Token, Instrument Type, Symbol, Name,
                ' Expiry, Strike, Option Type, Group, then MCF/MNF for VELROREN only. Blank or whitespace values become
                ' empty fields, so the count per row stays fixed.
                With lobjFutOption
                    ' Id must stay the first field: AddToSelectedScrips reads the row's first
                    ' field back as the lookup key.
                    mstrStringBuilder.Append(.Id) 'Id 0
                    mstrStringBuilder.Append("|")
                    If Not String.IsNullOrWhiteSpace(.Token) Then 'Token 1
                        mstrStringBuilder.Append(.Token)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("|")
                    If Not String.IsNullOrWhiteSpace(.InstrumentName) Then  'Instrument Type
                        mstrStringBuilder.Append(.InstrumentName)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("|")
                    If Not String.IsNullOrWhiteSpace(.Symbol) Then  'Symbol
                        mstrStringBuilder.Append(.Symbol)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("|")
                    If Not String.IsNullOrWhiteSpace(.Name) Then  'Name
                        mstrStringBuilder.Append(.Name)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("|")
                    If Not String.IsNullOrWhiteSpace(.DisplayExpiryDate) Then  'Display Expiry Date
                        mstrStringBuilder.Append(.DisplayExpiryDate)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("|")
                    If Not String.IsNullOrWhiteSpace(.DisplayStrikePrice) Then  'Display Strike Price
                        mstrStringBuilder.Append(.DisplayStrikePrice)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("|")
                    If Not String.IsNullOrWhiteSpace(.OptionType) Then  'Option Type
                        mstrStringBuilder.Append(.OptionType)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("|")
                    If Not String.IsNullOrWhiteSpace(.Group) Then  'Group
                        mstrStringBuilder.Append(.Group)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    ' Only VELROREN rows get a tenth field, to match the 10-column header
                    ' FillListViewHeaders writes for that market. Any other market keeps the
                    ' 9-field layout.
                    If pintMarketId = Constants.General.SELRANEX_VELROREN_VALUE Then
                        mstrStringBuilder.Append("|")
                        If Not String.IsNullOrWhiteSpace(.SCFIELD3) Then  'MCFMNF
                            mstrStringBuilder.Append(.SCFIELD3)
                        Else
                            mstrStringBuilder.Append("")
                        End If
                    End If
                    ' Each row ends with '~'. For example, a row with Id 7, symbol ABC and every
                    ' other field blank becomes "7|||ABC|||||~": nine fields and eight separators.
                    mstrStringBuilder.Append("~")

                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' Worker-thread row builder for repo results. It writes 9 fields in the repo header order: Id,
    ''' Symbol, Token, SecurityType, SettlementType, RepoType, RepoTenure, Expiry and TickSize.
    ''' Items are cast to BSEREPOContract, so any other type raises an error inside DoWork.
    ''' </summary>
    Private Sub AssignRepoContractToListView(ByVal pintExchangeID As Integer, ByVal pobjScripCollection As ScriptCollection, ByVal pintMarketId As Integer)
        Dim lintcount As Integer
        Dim lobjZALVITRORepoContract As BSEREPOContract
        If Not pobjScripCollection Is Nothing AndAlso pobjScripCollection.Count > 0 Then
            For lintcount = 0 To pobjScripCollection.Count - 1
                lobjZALVITRORepoContract = CType(pobjScripCollection.Item(lintcount), BSEREPOContract)
                With lobjZALVITRORepoContract
                    mstrStringBuilder.Append(.Id) 'Id 0
                    mstrStringBuilder.Append("|")

                    'Symbol
                    If Not String.IsNullOrWhiteSpace(.Symbol) Then
                        mstrStringBuilder.Append(.Symbol)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("|")

                    'Token
                    If Not String.IsNullOrWhiteSpace(.Token) Then
                        mstrStringBuilder.Append(.Token)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("|")

                    'Security Type
                    If Not String.IsNullOrWhiteSpace(.SecurityType) Then
                        mstrStringBuilder.Append(.SecurityType)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("|")

                    'Settlement type
                    If Not String.IsNullOrWhiteSpace(.SettlementType) Then
                        mstrStringBuilder.Append(.SettlementType)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("|")

                    'Repo Type
                    If Not String.IsNullOrWhiteSpace(.Transferable) Then
                        mstrStringBuilder.Append(.Transferable)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("|")

                    'Repo Tenure
                    If Not String.IsNullOrWhiteSpace(.RepoTenure) Then
                        mstrStringBuilder.Append(.RepoTenure)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("|")

                    'Expiry
                    If Not String.IsNullOrWhiteSpace(.DisplayExpiryDate) Then
                        mstrStringBuilder.Append(.DisplayExpiryDate)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("|")

                    'Tick Size
                    If Not String.IsNullOrWhiteSpace(.TickSize) Then
                        mstrStringBuilder.Append(.TickSize)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("~")

                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' Debt rows: 9 fields matching the debt header. It takes no exchange or market argument
    ''' because nothing in a bond row depends on them. Items are cast to BOND.
    ''' </summary>
    Private Sub AssignBondsToListView(ByVal pobjScripCollection As ScriptCollection)
        Dim lintcount As Integer
        Dim lobjBOND As BOND

        If Not pobjScripCollection Is Nothing AndAlso pobjScripCollection.Count > 0 Then
            For lintcount = 0 To pobjScripCollection.Count - 1
                lobjBOND = CType(pobjScripCollection.Item(lintcount), BOND)
                With lobjBOND
                    mstrStringBuilder.Append(.Id) 'Id 0
                    mstrStringBuilder.Append("|")

                    'Symbol
                    If Not String.IsNullOrWhiteSpace(.Symbol) Then
                        mstrStringBuilder.Append(.Symbol)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("|")

                    'ISIN
                    If Not String.IsNullOrWhiteSpace(.ISIN) Then
                        mstrStringBuilder.Append(.ISIN)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("|")

                    'Token
                    If Not String.IsNullOrWhiteSpace(.Token) Then
                        mstrStringBuilder.Append(.Token)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("|")

                    'TickSize
                    If Not String.IsNullOrWhiteSpace(.ActualTickSize) Then
                        mstrStringBuilder.Append(.ActualTickSize)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("|")

                    'FaceValue
                    If Not String.IsNullOrWhiteSpace(.FaceValue) Then
                        mstrStringBuilder.Append(.FaceValue)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("|")

                    'Coupon
                    If Not String.IsNullOrWhiteSpace(.Coupon) Then
                        mstrStringBuilder.Append(.Coupon)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("|")

                    'Segment
                    If Not String.IsNullOrWhiteSpace(.Segment) Then
                        mstrStringBuilder.Append(.Segment)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("|")

                    'Settlement
                    If Not String.IsNullOrWhiteSpace(.SettlementType) Then
                        If .SettlementType = "0" Then
                            mstrStringBuilder.Append("T+0")
                        ElseIf .SettlementType = "1" Then
                            mstrStringBuilder.Append("T+1")
                        ElseIf .SettlementType = "2" Then
                            mstrStringBuilder.Append("T+2")
                        End If
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("~")

                End With
            Next
        End If


    End Sub

    ''' <summary>
    ''' Equity rows: 8 fields in the equity header order. The company name fills the column headed
    ''' Name. Items are cast to SecurityBase.
    ''' </summary>
    Private Sub AssignSecuritiesToListView(ByVal pintExchangeId As Integer, ByVal pobjScripCollection As ScriptCollection, ByVal pintMarketId As Integer)
        Dim lintcount As Integer
        Dim lobjEquity As SecurityBase

        If Not pobjScripCollection Is Nothing AndAlso pobjScripCollection.Count > 0 Then
            For lintcount = 0 To pobjScripCollection.Count - 1
                lobjEquity = CType(pobjScripCollection.Item(lintcount), SecurityBase)
                With lobjEquity
                    mstrStringBuilder.Append(.Id)  'Id 0
                    mstrStringBuilder.Append("|")

                    'Symbol
                    If Not String.IsNullOrWhiteSpace(.Symbol) Then
                        mstrStringBuilder.Append(.Symbol)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("|")

                    'Series
                    If Not String.IsNullOrWhiteSpace(.Series) Then
                        mstrStringBuilder.Append(.Series)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("|")

                    'CompanyName
                    If Not String.IsNullOrWhiteSpace(.CompanyName) Then
                        mstrStringBuilder.Append(.CompanyName)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("|")

                    'Token
                    If Not String.IsNullOrWhiteSpace(.Token) Then
                        mstrStringBuilder.Append(.Token)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("|")

                    'BoardLot
                    If Not String.IsNullOrWhiteSpace(.BoardLotQuantity) Then
                        mstrStringBuilder.Append(.BoardLotQuantity)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("|")

                    'Tick Size
                    If Not String.IsNullOrWhiteSpace(.TickSize) Then
                        mstrStringBuilder.Append(.TickSize)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                    mstrStringBuilder.Append("|")

                    'ZALVITROGroupName
                    If .ExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                        If Not String.IsNullOrWhiteSpace(CType(lobjEquity, ZALVITROSecurity).Group) Then
                            mstrStringBuilder.Append(CType(lobjEquity, ZALVITROSecurity).Group)
                        Else
                            mstrStringBuilder.Append("")
                        End If
                    Else
                        mstrStringBuilder.Append("")
                    End If

                    mstrStringBuilder.Append("~")
                End With
            Next
        End If
    End Sub

    Private Enum Contracts
        Id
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

    Private Enum Securities
        Id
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

    ''' <summary>
    ''' Parameter object passed to the worker as RunWorkerAsync's argument. Each search method fills
    ''' only its own fields; the rest stay Nothing and are forwarded as Nothing wherever DoWork
    ''' passes them on.
    ''' </summary>
    Private Class SearchScrips
        Friend ExchangeID As Integer
        Friend MarketID As Integer
        Friend Symbol As String
        Friend Series As String
        Friend CompanyName As String
        Friend Group As String
        Friend Name As String
        Friend InstrumentName As String
        Friend DisplayExpiryDate As String
        Friend OptionType As String
        Friend MCFMNF As String
        Friend RollOver As String
        Friend SecurityType As String
        Friend SettlementType As String
        Friend RepoType As String
        Friend RepoTenure As String
    End Class

    ''' <summary>
    ''' Clears the list and starts a new mstrStringBuilder holding the header spec for the market: 8
    ''' columns for equity, 9 for debt, 10 for VELROREN, 9 for repo and 9 for any other market.
    ''' DoWork chooses its Assign method with the same market tests, and each Assign method must
    ''' write exactly the column count given here.
    ''' </summary>
    Private Sub FillListViewHeaders(ByVal lintExchangeID As Integer, ByVal pintMarketID As Integer)
        lvwSearchedContracts.Clear()

        If pintMarketID = Constants.General.SELRANEX_EQUITY_VALUE Then
            With lvwSearchedContracts
                .Clear()

                .View = View.Details
                .GridLines = True
                .FullRowSelect = True
                .Visible = True
                .Enabled = True

                mstrStringBuilder = New StringBuilder
                ' The first block ends with the column count (8 here). Each of the next four
                ' blocks must carry exactly that many "|"-separated fields: the names, then three
                ' per-column settings. Rows from AssignSecuritiesToListView must follow this
                ' order: Id, Symbol, Series, Name, Token, BoardLot, TickSize, ZALVITROGroupName.
                mstrStringBuilder.Append("0||1|8~")
                mstrStringBuilder.Append("Id")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Symbol")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Series")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Name")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("TOKEN")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("BoardLot")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("TickSize(Paise)")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("ZALVITROGroupName")
                mstrStringBuilder.Append("~")
                mstrStringBuilder.Append("SRN|SLAO|SLNO|SCAO|SRAO|SRNO|SRNO|SLNO")
                mstrStringBuilder.Append("~")
                mstrStringBuilder.Append("0|100|100|100|0|100|100|100")
                mstrStringBuilder.Append("~")
                mstrStringBuilder.Append("1|2|3|4|5|6|7|8")
                mstrStringBuilder.Append("~")
            End With
        ElseIf pintMarketID = Constants.General.SELRANEX_DEBT_VALUE Then
            With lvwSearchedContracts
                .Clear()

                .View = View.Details
                .GridLines = True
                .FullRowSelect = True
                .Visible = True
                .Enabled = True

                mstrStringBuilder = New StringBuilder
                mstrStringBuilder.Append("0||1|9~")
                mstrStringBuilder.Append("Id")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Symbol")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("ISIN")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("TOKEN")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("TickSize(Paise)")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("FaceValue")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Coupon")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Segment")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("SettlementType")
                mstrStringBuilder.Append("~")
                mstrStringBuilder.Append("SRN|SLAO|SLNO|SCAO|SRAO|SRO|SRNO|SRNO|SRNO")
                mstrStringBuilder.Append("~")
                mstrStringBuilder.Append("0|100|100|50|100|100|100|100|100")
                mstrStringBuilder.Append("~")
                mstrStringBuilder.Append("1|2|3|4|5|6|7|8|9")
                mstrStringBuilder.Append("~")
            End With
        ElseIf pintMarketID = Constants.General.SELRANEX_VELROREN_VALUE Then
            With lvwSearchedContracts
                .Clear()

                .View = View.Details
                .GridLines = True
                .FullRowSelect = True
                .Visible = True
                .Enabled = True

                mstrStringBuilder = New StringBuilder
                mstrStringBuilder.Append("0||1|10~")
                mstrStringBuilder.Append("Id")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Token")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Instrument Type")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Symbol")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Name")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Expiry Date")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Strike Price")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Option Type")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Group")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("MCF/MNF")
                mstrStringBuilder.Append("~")
                mstrStringBuilder.Append("SRN|SRAO|SLNO|SLAO|SLAO|SLO|SRNO|SLNO|SLNO|SLNO")
                mstrStringBuilder.Append("~")
                mstrStringBuilder.Append("0|0|100|100|280|100|100|100|100|100")
                mstrStringBuilder.Append("~")
                mstrStringBuilder.Append("1|2|3|4|5|6|7|8|9|10")
                mstrStringBuilder.Append("~")
            End With
        ElseIf pintMarketID = Constants.General.SELRANEX_REPO_VALUE Then
            With lvwSearchedContracts
                .Clear()
                .View = View.Details
                .GridLines = True
                .FullRowSelect = True
                .Visible = True
                .Enabled = True

                mstrStringBuilder = New StringBuilder
                mstrStringBuilder.Append("0||1|9~")
                mstrStringBuilder.Append("Id")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Symbol")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Token")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("SecurityType")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("SettlementType")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("RepoType")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("RepoTenure")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Expiry Date")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("TickSize(Paise)")
                mstrStringBuilder.Append("~")
                mstrStringBuilder.Append("SRN|SLAO|SLNO|SCAO|SRAO|SRO|SRNO|SRNO|SRNO")
                mstrStringBuilder.Append("~")
                mstrStringBuilder.Append("0|200|100|100|150|100|100|100|75")
                mstrStringBuilder.Append("~")
                mstrStringBuilder.Append("1|2|3|4|5|6|7|8|9")
                mstrStringBuilder.Append("~")
            End With
        Else
            With lvwSearchedContracts
                .Clear()
                .View = View.Details
                .GridLines = True
                .FullRowSelect = True
                .Visible = True
                .Enabled = True

                mstrStringBuilder = New StringBuilder
                mstrStringBuilder.Append("0||1|9~")
                mstrStringBuilder.Append("Id")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Token")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Instrument Type")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Symbol")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Name")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Expiry Date")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Strike Price")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Option Type")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Group")
                mstrStringBuilder.Append("~")
                mstrStringBuilder.Append("SRN|SRAO|SLNO|SLAO|SLAO|SLO|SRNO|SLNO|SLNO")
                mstrStringBuilder.Append("~")
                mstrStringBuilder.Append("0|0|100|100|280|100|100|100|100")
                mstrStringBuilder.Append("~")
                mstrStringBuilder.Append("1|2|3|4|5|6|7|8|9")
                mstrStringBuilder.Append("~")
            End With

        End If
    End Sub

    ''' <summary>
    ''' Group names are always the ZALVITRO equity ones, loaded once at Load.
    ''' </summary>
    Private Sub PopulateGroupNames()
        cboGroupName.Items.Clear()
        cboGroupName.Items.AddRange(UtilityScript.GetInstance.GetDistinctGroup(CInt(Constants.General.EX_ZALVITRO_VALUE), _
      CInt(Constants.General.SELRANEX_EQUITY_VALUE), True))
    End Sub

    ''' <summary>
    ''' Turns each selected row back into a scrip. The row text, which is the Id field, is trimmed,
    ''' converted to Long and looked up through UtilityScript; a non-numeric text makes CType throw.
    ''' Rows with no match are skipped. A found scrip has its ExchangeId and MarketId overwritten
    ''' with the search ids before it is collected.
    ''' </summary>
    Private Sub AddToSelectedScrips()
        Dim lobjScrip As IScript
        Dim lintExchangeID As Integer
        Dim lstrToken As String
        Dim lintMarketID As Integer
        Dim lobjLVI As ListViewItem

        ' Exchange and market are those used for the last search, not the combos as they stand
        ' when Add is pressed.
        lintExchangeID = mintExchangeID
        lintMarketID = mintMarketID
        mobjSearchedScrips = New ScriptCollection

        For Each lobjLVI In lvwSearchedContracts.SelectedItems
            lstrToken = lobjLVI.Text.Trim()
            lobjScrip = UtilityScript.GetInstance.GetScript(lintExchangeID, CType(lstrToken, Long), lintMarketID)

            If Not lobjScrip Is Nothing Then
                lobjScrip.ExchangeId = lintExchangeID
                lobjScrip.MarketId = lintMarketID
                mobjSearchedScrips.Add(lobjScrip)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Checks that both combos have a selection and returns early while a search is running. It
    ''' then stores the ids that DoWork, the row builders and Add will read, and dispatches by
    ''' market: equity to SearchSecurities, repo to SearchRepoContract, everything else to
    ''' SearchContract.
    ''' </summary>
    Private Sub RefreshForm()
        Dim lstrTemp As String = ""
        If cboExchange.SelectedIndex < 0 Then
            MyMessage.Show("Please Select An Exchange", "", MY_TITLE, CustomDialogIcons.User_Information)
            Exit Sub
        End If
        If cboMarket.SelectedIndex < 0 Then
            MyMessage.Show("Please Select A Market", "", MY_TITLE, CustomDialogIcons.User_Information)
            Exit Sub
        End If

        If mblnsearchincomplete Then
            Exit Sub
        End If
        ' Set before the search starts, so a second Refresh during the query returns at the check
        ' above. RunWorkerCompleted clears it once the worker finishes.
        mblnsearchincomplete = True
        mintExchangeID = mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
        mintMarketID = mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)
        Try
            If mintMarketID = Constants.General.SELRANEX_EQUITY_VALUE Then
                SearchSecurities(mintExchangeID, mintMarketID, txtSymbol.Text, cboSeries.Text, cboGroupName.Text, txtCompany.Text)
            ElseIf mintMarketID = Constants.General.SELRANEX_REPO_VALUE Then
                SearchRepoContract(mintExchangeID, mintMarketID, ctlExpiryDate.ExpiryDate, ctlRepoContractSelector)
            Else
                ' "With RollOver" sends "R,", "Without RollOver" sends ",", and an empty roll-over
                ' box sends the empty string. For example, choosing Without RollOver passes "," as
                ' pstrRollOver. The MCF/MNF and roll-over handlers use the same mapping.
                If mintMarketID = Constants.General.SELRANEX_VELROREN_VALUE AndAlso cboRollOver.Text <> "" Then
                    If cboRollOver.SelectedItem.ToString = "With RollOver" Then
                        lstrTemp = "R,"
                    Else
                        lstrTemp = ","
                    End If

                End If
                SearchContract(mintExchangeID, mintMarketID, _
                                       cboInstType.Text, _
                                      cboOptionType.Text, _
                                       ctlExpiryDate.ExpiryDate, _
                                       txtSymbol.Text, _
                                       txtname.Text, _
                                       cbocapacityGroup.Text, cboMCFMNF.Text, lstrTemp)
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, "", MY_TITLE, CustomDialogIcons.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Programmatic search for callers. Set ExchangeId and MarketId first, because it shows and
    ''' searches with mintExchangeID and mintMarketID rather than the combo selections. It writes
    ''' the arguments into the filter controls. When pblnAutoRefresh is True it searches with the
    ''' arguments directly, without reading the controls back.
    ''' </summary>
    Public Sub FindScrip(Optional ByVal pstrSymbol As String = "", Optional ByVal pstrInstrumentName As String = "", _
    Optional ByVal pstrOptionType As String = "", Optional ByVal pstrExpiryDate As String = "", _
    Optional ByVal pstrSeries As String = "", Optional ByVal pblnAutoRefresh As Boolean = True)
        Dim lstrExchangeName As String
        Dim lstrMarketName As String

        lstrExchangeName = mobjBusinessLogic.EMS.GetExchangeString(mintExchangeID.ToString)
        lstrMarketName = mobjBusinessLogic.EMS.GetMarketString(CStr(mintMarketID)).ToString.Trim

        txtSymbol.Text = pstrSymbol.Trim.ToUpper
        cboExchange.Text = lstrExchangeName
        cboMarket.Text = lstrMarketName

        If mintMarketID = Constants.General.SELRANEX_EQUITY_VALUE Then
            ' For ZALVITRO equity, the series argument goes to the group-name box and to the group
            ' filter of the search.
            If mintExchangeID = Constants.General.EX_ZALVITRO_VALUE Then
                cboGroupName.Text = pstrSeries
            Else
                cboSeries.Text = pstrSeries
            End If
        Else
            cboInstType.Text = pstrInstrumentName
            ' For these three exchanges the option type is blanked both in the box and in the
            ' argument later passed to SearchContract.
            If mintExchangeID = Constants.General.EX_MCX_VALUE OrElse _
                mintExchangeID = Constants.General.EX_NMCE_VALUE OrElse _
                mintExchangeID = Constants.General.EX_DGCX_VALUE Then
                pstrOptionType = ""
            End If
            cboOptionType.Text = pstrOptionType
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
        End If
        If pblnAutoRefresh Then
            If mblnsearchincomplete Then
                Exit Sub
            End If
            mblnsearchincomplete = True
            If mintMarketID = Constants.General.SELRANEX_EQUITY_VALUE Then
                If mintExchangeID = Constants.General.EX_ZALVITRO_VALUE Then
                    SearchSecurities(mintExchangeID, mintMarketID, pstrSymbol, "", pstrSeries, "")
                Else
                    SearchSecurities(mintExchangeID, mintMarketID, pstrSymbol, pstrSeries, "", "")
                End If
            Else
                SearchContract(mintExchangeID, mintMarketID, pstrInstrumentName, pstrOptionType, pstrExpiryDate, pstrSymbol, Nothing, Nothing, Nothing, Nothing)
            End If
            ' If no search started, for example because SearchContract skipped it for an id of 0,
            ' IsBusy is False and the flag is released. Otherwise it stays True until
            ' RunWorkerCompleted.
            mblnsearchincomplete = mobjScriptMasterBW.IsBusy
        End If
    End Sub

    ''' <summary>
    ''' Setting it stores the id and shows the matching exchange name in cboExchange; FindScrip and
    ''' Add rely on the stored id, not on the combo.
    ''' </summary>
    Public Property ExchangeId() As Integer
        Get
            Return mintExchangeID
        End Get
        Set(ByVal Value As Integer)
            mintExchangeID = Value

            cboExchange.Text = mobjBusinessLogic.EMS.GetExchangeString(mintExchangeID.ToString)
        End Set
    End Property
    ''' <summary>
    ''' The setter fills the list first if it is empty, so a value can be preset before any market
    ''' change. FillCapacityGroup reads the ids from the combo text, so the exchange and market
    ''' combos must already show the intended values.
    ''' </summary>
    Public Property CapacityGroup() As String
        Get
            Return cbocapacityGroup.Text
        End Get
        Set(ByVal pstrcapacityGroup As String)
            If cbocapacityGroup.Items.Count = 0 Then
                FillCapacityGroup()
            End If
            Me.cbocapacityGroup.Text = pstrcapacityGroup
        End Set

    End Property
    ''' <summary>
    ''' Stores the id used by FindScrip and Add and shows its name in cboMarket; the next
    ''' RefreshForm overwrites it from the combo text.
    ''' </summary>
    Public Property MarketId() As Integer
        Get
            Return mintMarketID
        End Get
        Set(ByVal Value As Integer)
            mintMarketID = Value
            cboMarket.Text = mobjBusinessLogic.EMS.GetMarketString(CStr(mintMarketID))
        End Set
    End Property

    Public WriteOnly Property LongExpiryDates() As String()
        Set(ByVal Value As String())
            mstrLongExpiryDates = Value
        End Set
    End Property

    ''' <summary>
    ''' Sets both the stored array and the control's list. Later market or symbol changes replace
    ''' only the control's list, leaving mstrExpiryDates as set here.
    ''' </summary>
    Public WriteOnly Property ExpiryDates() As String()
        Set(ByVal Value As String())
            mstrExpiryDates = Value
            ctlExpiryDate.ExpiryDates = Value
        End Set
    End Property

    ''' <summary>
    ''' With MultiSelect on, AddToSelectedScrips collects every selected row into one result
    ''' collection.
    ''' </summary>
    Public WriteOnly Property MultiSelect() As Boolean
        Set(ByVal Value As Boolean)
            lvwSearchedContracts.MultiSelect = Value
        End Set
    End Property
    Public Overloads Property MdiParent() As Form
        Get
            Return MyBase.MdiParent
        End Get
        Set(ByVal value As Form)
            MyBase.MdiParent = value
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

    ''' <summary>
    ''' The visibility set here lasts only until the next market change, because
    ''' cboMarket_SelectedIndexChanged sets the selector's visibility from the market.
    ''' </summary>
    Public Property ShowctlRepocontract() As Boolean
        Get
            Return mblnShowctlRepocontract
        End Get
        Set(ByVal Value As Boolean)
            mblnShowctlRepocontract = Value
            ctlRepoContractSelector.Visible = mblnShowctlRepocontract
        End Set
    End Property

    ''' <summary>
    ''' Resets the wait cursor left by a search or by btnAdd_Click before closing; both btnAdd_Click
    ''' and btnClose_Click call this overload.
    ''' </summary>
    Public Overloads Sub Close()
        Me.Cursor = Cursors.Default
        MyBase.Close()
    End Sub

    Public Overloads Sub Show()
        MyBase.Show()
    End Sub

    Public Overloads Function Focus() As Boolean
        Return MyBase.Focus()
    End Function

    ''' <summary>
    ''' Resets the filters, the results and the repo selector fields, but keeps the market selection
    ''' and all choice lists. The exchange is cleared only while cboExchange is enabled, so
    ''' FixExchange also keeps it through a Clear.
    ''' </summary>
    Public Sub Clear()
        cboInstType.SelectedIndex = -1
        cboInstType.Text = ""
        If cboExchange.Enabled Then
            cboExchange.SelectedIndex = -1
            cboExchange.Text = ""
        End If
        txtCompany.Text = ""
        cboOptionType.SelectedIndex = -1
        cboOptionType.Text = ""
        txtSymbol.Text = ""
        ctlExpiryDate.ExpiryDate = ""
        ctlExpiryDate.Text = ""
        lvwSearchedContracts.Items.Clear()
        lvwSearchedContracts.ClearObjects()
        ctlRepoContractSelector.RepoTenure = ""
        ctlRepoContractSelector.RepoType = ""
        ctlRepoContractSelector.SecurityType = ""
        ctlRepoContractSelector.MaturityDate = ""
        ctlRepoContractSelector.Symbol = ""
        ctlRepoContractSelector.SettlementType = ""
    End Sub
    ''' <summary>
    ''' Passed back in every SearchEventArgs next to Caller; the form itself reads it nowhere else.
    ''' </summary>
    Private mstrReceiveFunctionName As String
    Public Property ReceiveFunctionName() As String
        Get
            Return mstrReceiveFunctionName
        End Get
        Set(ByVal value As String)
            mstrReceiveFunctionName = value
        End Set
    End Property

    ''' <summary>
    ''' Narrows the symbol choices to the chosen instrument and reloads the option types for it. The
    ''' symbol text is cleared because it may not exist under the new instrument.
    ''' </summary>
    Private Sub cboInstType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboInstType.SelectedIndexChanged
        If mblnIsLDB = False Then
            txtSymbol.ChoiceswithBlank = mobjBusinessLogic.ScriptDetails.GetScriptSymbols(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text), cboInstType.Text, "", False, False)
        Else
            txtSymbol.ChoiceswithBlank = mobjUtilityScripSQL.GetScriptSymbols(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text), cboInstType.Text, "", False, False)
        End If
        mobjBusinessLogic.EMS.FillOptionTypesBasedOnExchange(cboOptionType, mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), cboInstType.Text)
        txtSymbol.Text = ""
    End Sub

    ''' <summary>
    ''' Fills the symbol from the chosen company; when the lookup returns several symbols only the
    ''' first is used, and a blank company clears the symbol instead. If setting txtSymbol.Text
    ''' fires txtSymbol_SelectedIndexChanged, the stack check there stops it from rewriting the
    ''' company.
    ''' </summary>
    Private Sub txtCompany_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCompany.SelectedIndexChanged
        If txtCompany.Text.Trim.Length = 0 Then
            txtSymbol.Text = ""
            Exit Sub
        End If
        Dim lintExchangeId As Integer
        Dim lintMarketId As Integer
        Dim lstrSymbols() As String
        lintExchangeId = mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
        lintMarketId = mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)
        If mblnIsLDB = False Then
            lstrSymbols = mobjBusinessLogic.ScriptDetails.GetScriptSymbols(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text), "", txtCompany.Text, False, False)
        Else
            lstrSymbols = mobjUtilityScripSQL.GetScriptSymbols(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text), "", txtCompany.Text, False, False)
        End If
        If Not lstrSymbols Is Nothing AndAlso lstrSymbols.Length > 0 Then
            txtSymbol.Text = lstrSymbols(0)
        End If
    End Sub

    ''' <summary>
    ''' Deleting the company text by typing changes no selection, so the handler is called directly
    ''' to clear the symbol too. It receives Nothing for e, which it does not read.
    ''' </summary>
    Private Sub txtCompany_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCompany.KeyUp
        If txtCompany.Text.Trim = "" Then
            txtCompany_SelectedIndexChanged(sender, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' A typed symbol gets the same follow-up as a picked one once focus leaves a non-blank box.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        If txtSymbol.Text.Trim.Length > 0 Then
            txtSymbol_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' For non-equity markets it reloads the expiry dates for the symbol and the current
    ''' instrument. For equity it looks up the company name through ScriptDetails, whatever
    ''' mblnIsLDB holds. A blank symbol clears the company first.
    ''' </summary>
    Private Sub txtSymbol_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSymbol.SelectedIndexChanged
        If txtSymbol.Text.Trim.Length = 0 Then
            txtCompany.Text = ""
        End If
        Dim lintExchangeId As Integer
        Dim lintMarketId As Integer
        lintExchangeId = mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
        lintMarketId = mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)

        If lintMarketId <> Constants.General.SELRANEX_EQUITY_VALUE Then
            If mblnIsLDB = False Then
                ctlExpiryDate.ExpiryDates = mobjBusinessLogic.ScriptDetails.GetExpiryDates(lintExchangeId, lintMarketId, txtSymbol.Text, cboInstType.Text, False, False)
            Else
                ctlExpiryDate.ExpiryDates = mobjUtilityScripSQL.GetExpiryDates(lintExchangeId, lintMarketId, txtSymbol.Text, cboInstType.Text, False, False)
            End If
        Else
            Dim lstrCompanyName() As String = mobjBusinessLogic.ScriptDetails.GetScriptCompanyName(lintExchangeId, lintMarketId, txtSymbol.Text)
            ' A fresh StackTrace is searched for the company handler's name; if that handler is on
            ' the stack, the company box is left alone so the two handlers do not overwrite each
            ' other.
            Dim lobjStackTrace As System.Diagnostics.StackTrace = New System.Diagnostics.StackTrace
            If lobjStackTrace.ToString.Trim.IndexOf("txtCompany_SelectedIndexChanged") = -1 Then
                If Not lstrCompanyName Is Nothing AndAlso lstrCompanyName.Length > 0 Then
                    ' One company fills the box, more than one blanks it, and none leaves it
                    ' unchanged.
                    If lstrCompanyName.Length > 1 Then
                        txtCompany.Text = ""
                    Else
                        txtCompany.Text = lstrCompanyName(0)
                    End If
                End If
            End If
        End If
        ' Symbol changes clear the name box and txtname_KeyPress clears symbol and company, so the
        ' name filter and the symbol/company filters are not combined from typing.
        txtname.Text = ""
    End Sub
    ''' <summary>
    ''' Disabling the combo also makes Clear keep the exchange selection.
    ''' </summary>
    Public Sub FixExchange()
        cboExchange.Enabled = False
    End Sub
    Public Sub FixCapacityGroup()
        cbocapacityGroup.Enabled = False
    End Sub
    Public Sub FixMarket()
        cboMarket.Enabled = False
    End Sub
    ''' <summary>
    ''' After each paint message the last results column gets width -2, the WinForms value that
    ''' autosizes a column; on the last column it stretches to the remaining width. The Invalidate
    ''' calls in the search methods request this repaint after FillListViewHeaders has rebuilt the
    ''' list.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Const WM_PAINT As Integer = &HF
        MyBase.WndProc(m)

        Select Case m.Msg
            Case WM_PAINT
                If lvwSearchedContracts.View = View.Details Then
                    If lvwSearchedContracts.Columns.Count > 0 Then
                        lvwSearchedContracts.Columns(lvwSearchedContracts.Columns.Count - 1).Width = -2
                    End If
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Enter on a selected row acts like Add. KeyValue 13 also matches Enter pressed with modifier
    ''' keys, which the KeyData test alone would not.
    ''' </summary>
    Private Sub lvwSearchedContracts_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwSearchedContracts.KeyDown
        If e.KeyValue = 13 OrElse e.KeyData = Keys.Enter Then
            If lvwSearchedContracts.SelectedItems.Count > 0 Then
                btnAdd.PerformClick()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restores Refresh as the Enter default once focus leaves the results, undoing the switch
    ''' RunWorkerCompleted makes to Add.
    ''' </summary>
    Private Sub lvwSearchedContracts_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSearchedContracts.LostFocus
        Me.AcceptButton = btnRefresh
    End Sub
    ''' <summary>
    ''' True while a search is running; RefreshForm and FindScrip check it before starting one. It
    ''' is cleared in Load and RunWorkerCompleted, and the search methods' Catch sets it from
    ''' IsBusy.
    ''' </summary>
    Private mblnsearchincomplete As Boolean
    ''' <summary>
    ''' Runs on a pool thread: it queries UtilityScript and appends rows to mstrStringBuilder but
    ''' touches no control. The branch is chosen by mintMarketID rather than the argument's
    ''' MarketID. Every shown caller sets that field before writing the headers, so headers and rows
    ''' match. Any exception here arrives in RunWorkerCompleted as e.Error.
    ''' </summary>
    Private Sub mobjScriptMasterBW_dowork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim lobjSearchListData As SearchScrips
        Dim lobjCollection As ScriptCollection
        lobjSearchListData = TryCast(e.Argument, SearchScrips)

        lobjCollection = Nothing

        If mintMarketID = Constants.General.SELRANEX_EQUITY_VALUE Then
            lobjCollection = UtilityScript.GetInstance.GetSecurities(lobjSearchListData.ExchangeID, lobjSearchListData.MarketID, lobjSearchListData.Symbol, _
                                                        lobjSearchListData.Name, lobjSearchListData.CompanyName, lobjSearchListData.Group, lobjSearchListData.Series)

            AssignSecuritiesToListView(mintExchangeID, lobjCollection, mintMarketID)
        ElseIf mintMarketID = Constants.General.SELRANEX_DEBT_VALUE Then
            ' Debt uses GetScrips with the contract filters. The six trailing blanks are the slots
            ' that the repo call fills with repo filters and the final call fills with MCF/MNF and
            ' roll-over.
            lobjCollection = UtilityScript.GetInstance.GetScrips(lobjSearchListData.ExchangeID, lobjSearchListData.MarketID, lobjSearchListData.Symbol, _
                                                        lobjSearchListData.Name, lobjSearchListData.InstrumentName, lobjSearchListData.DisplayExpiryDate, _
                                                        lobjSearchListData.OptionType, lobjSearchListData.Group, "", "", "", "", "", "")

            AssignBondsToListView(lobjCollection)
        ElseIf mintMarketID = Constants.General.SELRANEX_REPO_VALUE Then
            ' Repo passes CompanyName where the other GetScrips calls pass InstrumentName.
            ' SearchRepoContract never sets CompanyName, so it is Nothing here.
            lobjCollection = UtilityScript.GetInstance.GetScrips(lobjSearchListData.ExchangeID, lobjSearchListData.MarketID, lobjSearchListData.Symbol, _
                                                        lobjSearchListData.Name, lobjSearchListData.CompanyName, lobjSearchListData.DisplayExpiryDate, _
                                                        "", "", lobjSearchListData.SecurityType, lobjSearchListData.SettlementType,
                                                        lobjSearchListData.RepoType, lobjSearchListData.RepoTenure, "", "")
            AssignRepoContractToListView(mintExchangeID, lobjCollection, mintMarketID)
        Else
            lobjCollection = UtilityScript.GetInstance.GetScrips(lobjSearchListData.ExchangeID, lobjSearchListData.MarketID, lobjSearchListData.Symbol, _
                                                       lobjSearchListData.Name, lobjSearchListData.InstrumentName, lobjSearchListData.DisplayExpiryDate, _
                                                       lobjSearchListData.OptionType, lobjSearchListData.Group, "", "", "", "", lobjSearchListData.MCFMNF, lobjSearchListData.RollOver)

            AssignContractToListView(mintExchangeID, lobjCollection, mintMarketID)
        End If
    End Sub

    Private Sub mobjScriptMasterBW_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. On error it resets the cursor and the busy flag and shows the
    ''' message, leaving the list empty as FillListViewHeaders left it.
    ''' </summary>
    Private Sub mobjScriptMasterBW_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        If e.Error IsNot Nothing Then
            Me.Cursor = Cursors.Default
            mblnsearchincomplete = False
            MyMessage.Show(e.Error.Message, "", MY_TITLE, CustomDialogIcons.Error)
            Exit Sub
        End If
        lvwSearchedContracts.BeginUpdate()
        lvwSearchedContracts.ColumnsChanged = True
        ' Drops the final '~', which ends the last row or, with no results, the header block, so
        ' RecordHelper sees no empty trailing record. For example, text ending "A|B~" is passed on
        ' ending "A|B".
        mstrStringBuilder.Remove(mstrStringBuilder.Length - 1, 1)
        Dim lobjHelper As New RecordSplitter.RecordHelper(mstrStringBuilder.ToString)

        lvwSearchedContracts.SetMessage(lobjHelper)
        lvwSearchedContracts.EndUpdate()
        ' The first row is preselected and Add becomes the Enter default, so a second Enter adds
        ' the top result.
        If lvwSearchedContracts.Items.Count > 0 Then
            lvwSearchedContracts.Items.Item(0).Selected = True
            Me.AcceptButton = btnAdd
        End If
        Me.Cursor = Cursors.Default
        lvwSearchedContracts.Select()
        mobjScriptMasterBW.Dispose()
        ' Cleared here once the worker has finished. RefreshForm and FindScrip will not start
        ' a search while this is True, so RunWorkerAsync is not called on a busy worker from those
        ' paths; on a busy worker that call throws InvalidOperationException.
        mblnsearchincomplete = False
    End Sub

    ''' <summary>
    ''' Any key pressed in the name box, even one that changes nothing, clears symbol and company.
    ''' </summary>
    Private Sub txtname_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtname.KeyPress
        txtSymbol.Text = ""
        txtCompany.Text = ""
    End Sub


    ''' <summary>
    ''' Takes the ids from the combos' text through UtilityEMS, not from the caller, so the combos
    ''' must already show the target exchange and market.
    ''' </summary>
    Private Sub FillCapacityGroup()
        Dim lintExchangeID As Integer
        Dim lintMarketID As Integer

        lintExchangeID = UtilityEMS.GetInstance.GetExchangeId(cboExchange.Text)
        lintMarketID = UtilityEMS.GetInstance.GetMarketId(cboMarket.Text)
        cbocapacityGroup.Items.Clear()
        cbocapacityGroup.Items.AddRange(UtilityScript.GetInstance.GetDistinctGroup(lintExchangeID, lintMarketID, False))
    End Sub

    ''' <summary>
    ''' Takes its ids from the combos' text as well; it is called only when the VELROREN market is
    ''' selected.
    ''' </summary>
    Private Sub Fill_MCFMNF()
        Dim lintExchangeID As Integer
        Dim lintMarketID As Integer

        lintExchangeID = UtilityEMS.GetInstance.GetExchangeId(cboExchange.Text)
        lintMarketID = UtilityEMS.GetInstance.GetMarketId(cboMarket.Text)
        cboMCFMNF.Items.Clear()
        cboMCFMNF.Items.AddRange(UtilityScript.GetInstance.GetDistinctVELROREN_MCF_MNF(lintExchangeID, lintMarketID, False))
    End Sub
    ''' <summary>
    ''' RefreshForm and both roll-over-related handlers compare against these exact strings to
    ''' choose "R," or ",". Changing the text here means changing those comparisons too.
    ''' </summary>
    Private Sub Fill_RollOver()
        Dim llstRollOver As String()
        Dim lstrRollovers(1) As String
        lstrRollovers(0) = "With RollOver"
        lstrRollovers(1) = "Without RollOver"
        llstRollOver = CType(lstrRollovers, String())
        cboRollOver.Items.Clear()
        cboRollOver.Items.AddRange(llstRollOver)

    End Sub


    ''' <summary>
    ''' Reloads the symbol choices for the chosen MCF/MNF value, with the roll-over code worked out
    ''' as in RefreshForm. It always uses UtilityScript and does nothing while the MCF/MNF box is
    ''' blank.
    ''' </summary>
    Private Sub cboMCFMNF_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboMCFMNF.SelectedIndexChanged
        Dim lstrTemp As String = ""
        If cboRollOver.Text <> "" Then
            If cboRollOver.SelectedItem.ToString = "With RollOver" Then
                lstrTemp = "R,"
            Else
                lstrTemp = ","
            End If
        End If
        If cboMCFMNF.Text <> "" Then

            mobjUtilityScrip = UtilityScript.GetInstance
            txtSymbol.ChoiceswithBlank = mobjUtilityScrip.GetScriptSymbols(
                mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text),
                  mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text),
                  "", "", False, False, cboMCFMNF.Text, lstrTemp)
            txtSymbol.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' The same reload driven from the roll-over side. It runs only once a roll-over choice exists
    ''' and passes cboMCFMNF.Text even when that box is blank.
    ''' </summary>
    Private Sub cboRollOver_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboRollOver.SelectedIndexChanged
        Dim lstrTemp As String = ""

        If cboRollOver.Text <> "" Then
            If cboRollOver.SelectedItem.ToString = "With RollOver" Then
                lstrTemp = "R,"
            Else
                lstrTemp = ","
            End If
            mobjUtilityScrip = UtilityScript.GetInstance
            txtSymbol.ChoiceswithBlank = mobjUtilityScrip.GetScriptSymbols(
                mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text),
                  mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text),
                  "", "", False, False, cboMCFMNF.Text, lstrTemp)
            txtSymbol.Text = ""
        End If

    End Sub
End Class
