' The form looks up contracts for one exchange and market, lists the matches, and shows a chosen
' contract's fields as label and value rows. Load fills the expiry and symbol choices.
' FillListView passes the search fields to GetScrips, filters by token here, and tags each row
' with its contract. GetSelectedContractDetails reads that tag back and records the contract's Id.
' ShowContracts runs the same path from outside, and the subclass changes only the market, which
' every lookup reads through the overridable properties.
Imports CommonDialog
Imports Infrastructure
Imports Utilities
Imports Utilities.UtilitiesHelper

''' <summary>
''' The MCX contract screen: finds MCX commodity contracts in the masters by symbol, instrument,
''' expiry and option type (each value starts the column; a token picks one contract) and shows
''' the picked contract's fields. The MCX currency screen is this screen on the currency market.
''' </summary>
Public Class frmContractMCX
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Set at Load. FillListView fetches it again if it is still Nothing, so a search works even
    ''' when Load has not run.
    ''' </summary>
    Private mobjUtilityScrip As UtilityScript
    ''' <summary>
    ''' Only GetSelectedContractDetails or the Id setter makes this nonzero. Each search and Clear
    ''' All reset it to 0.
    ''' </summary>
    Private mlngMCXContractId As Long

    Public Sub New()
        InitializeComponent()
        ' This runs after InitializeComponent, so every control it maps already exists.
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    ''' <summary>The exchange whose contracts the screen finds.</summary>
    Protected Overridable ReadOnly Property ExchangeId() As Integer
        Get
            Return CInt(Constants.General.EX_MCX_VALUE)
        End Get
    End Property

    ''' <summary>The market whose contracts the screen finds.</summary>
    Protected Overridable ReadOnly Property MarketId() As Integer
        Get
            ' frmContractMCXCurrency overrides this. Load already reads it, so the override
            ' applies from the first expiry and symbol lists.
            Return CInt(Constants.General.SELRANEX_COMMODITIES_VALUE)
        End Get
    End Property

    ''' <summary>The id of the contract shown, 0 while none is.</summary>
    Public Property Id() As Long
        Get
            Return mlngMCXContractId
        End Get
        Set(ByVal Value As Long)
            mlngMCXContractId = Value
        End Set
    End Property

    Private Sub frmContractMCX_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjUtilityScrip = UtilityScript.GetInstance
        ' This is the full expiry list for the exchange and market. txtSymbol_LostFocus later
        ' replaces it with one symbol's expiries.
        ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(ExchangeId, MarketId)
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(ExchangeId, MarketId)
        ' It stays disabled until a search lists at least one row.
        btnGetSelectedContract.Enabled = False
    End Sub

    ''' <summary>
    ''' Lists the contracts the search fields give. With every field blank nothing is searched.
    ''' </summary>
    Public Sub FillListView()
        ' Clearing comes before validation, so a rejected or failed search leaves an empty list,
        ' no details and Id 0, never stale results.
        lstContract.Items.Clear()
        lvwDetails.Items.Clear()
        mlngMCXContractId = 0
        btnGetSelectedContract.Enabled = False
        ' Each field is trimmed, so whitespace counts as blank. A token alone is enough to run a
        ' search.
        If txtSymbol.Text.Trim = "" AndAlso txtInstrumentName.Text.Trim = "" AndAlso ctlExpiryDate.ExpiryDate.Trim = "" _
                AndAlso txtOptionType.Text.Trim = "" AndAlso txtToken.Text.Trim = "" Then
            MyMessage.Show("Please enter a Symbol, Instrument, Expiry Date, Option Type or Token", , Me.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If
        If mobjUtilityScrip Is Nothing Then mobjUtilityScrip = UtilityScript.GetInstance
        Me.Cursor = Cursors.WaitCursor
        Try
            ' The token is not sent to GetScrips. It is matched row by row below.
            Dim lobjContracts As ScriptCollection = mobjUtilityScrip.GetScrips(ExchangeId, MarketId, txtSymbol.Text.Trim, "", txtInstrumentName.Text.Trim, _
                                        ctlExpiryDate.ExpiryDate.Trim, txtOptionType.Text.Trim, "", "", "", "", "", "", "")
            For lintIndex As Integer = 0 To lobjContracts.Count - 1
                Dim lobjContract As ContractBase = CType(lobjContracts.Item(lintIndex), ContractBase)
                ' The token is matched as text. A contract with token 1234 matches "1234" but not
                ' "01234", because CStr gives "1234".
                If txtToken.Text.Trim <> "" AndAlso CStr(lobjContract.Token) <> txtToken.Text.Trim Then Continue For
                Dim lobjItem As New ListViewItem(CStr(lobjContract.Token))
                lobjItem.SubItems.Add(lobjContract.InstrumentName)
                lobjItem.SubItems.Add(lobjContract.Symbol)
                lobjItem.SubItems.Add(lobjContract.DisplayExpiryDate)
                lobjItem.SubItems.Add(lobjContract.DisplayStrikePrice)
                lobjItem.SubItems.Add(lobjContract.OptionType)
                ' The contract kept in Tag lets the details step read it without a second lookup.
                lobjItem.Tag = lobjContract
                lstContract.Items.Add(lobjItem)
            Next
        Catch ex As Exception
            ' On failure, rows added before the exception stay, and the button below is still
            ' enabled if any were added.
            Logger.WriteLog("Error in " & Me.Name & " inside FillListView " & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
        btnGetSelectedContract.Enabled = lstContract.Items.Count > 0
    End Sub

    ''' <summary>Shows the fields of the contract selected in the list.</summary>
    Public Sub GetSelectedContractDetails()
        lvwDetails.Items.Clear()
        ' With no selection, the details stay empty and the contract id keeps its earlier value.
        If lstContract.SelectedItems.Count = 0 Then Exit Sub
        Dim lobjContract As ContractBase = CType(lstContract.SelectedItems(0).Tag, ContractBase)
        mlngMCXContractId = lobjContract.Id
        ' Each pair becomes one row, with the first string as the item text and the second as its
        ' subitem.
        For Each lobjField As String() In New String()() { _
                New String() {"Id", CStr(lobjContract.Id)}, _
                New String() {"Token", CStr(lobjContract.Token)}, _
                New String() {"Instrument", lobjContract.InstrumentName}, _
                New String() {"Symbol", lobjContract.Symbol}, _
                New String() {"Name", lobjContract.Name}, _
                New String() {"Expiry Date", lobjContract.DisplayExpiryDate}, _
                New String() {"Strike Price", lobjContract.DisplayStrikePrice}, _
                New String() {"Option Type", lobjContract.OptionType}, _
                New String() {"Board Lot Quantity", CStr(lobjContract.BoardLotQuantity)}, _
                New String() {"Tick Size", CStr(lobjContract.TickSize)}, _
                New String() {"Trading Unit", lobjContract.TradingUnit}, _
                New String() {"Price Quotation", lobjContract.PQFactor}}
            lvwDetails.Items.Add(New ListViewItem(lobjField))
        Next
    End Sub

    ''' <summary>
    ''' Opened from a market watch row: searches that contract and shows the first match. A token
    ''' of 0 is no filter.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        Try
            txtSymbol.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType
            ' A blank token skips the token filter in FillListView.
            txtToken.Text = If(plngToken = 0, "", CStr(plngToken))
            ' If every argument is blank, FillListView shows its prompt and lists nothing, so no
            ' row is selected.
            FillListView()
            If lstContract.Items.Count > 0 Then
                ' Selecting the row does not load details by itself here. The explicit call below
                ' does.
                lstContract.Items(0).Selected = True
                GetSelectedContractDetails()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in " & Me.Name & " inside ShowContracts " & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    ''' <summary>
    ''' The button and a double-click on the list take the same path.
    ''' </summary>
    Private Sub btnGetSelectedContract_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click, lstContract.DoubleClick
        GetSelectedContractDetails()
    End Sub

    ''' <summary>
    ''' This resets the same state FillListView resets, and also clears the search fields.
    ''' </summary>
    Private Sub btnClearAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        txtSymbol.Text = ""
        txtInstrumentName.Text = ""
        ctlExpiryDate.ExpiryDate = ""
        txtOptionType.Text = ""
        txtToken.Text = ""
        lstContract.Items.Clear()
        lvwDetails.Items.Clear()
        mlngMCXContractId = 0
        btnGetSelectedContract.Enabled = False
    End Sub

    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        ' The expiry list narrows to the typed symbol's expiries.
        If mobjUtilityScrip Is Nothing OrElse txtSymbol.Text.Trim = "" Then Exit Sub
        ' A blank symbol keeps the current list. Only Load sets the list for all symbols again.
        ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(ExchangeId, MarketId, txtSymbol.Text.Trim, txtInstrumentName.Text.Trim, False, False)
    End Sub

End Class

''' <summary>
''' The MCX currency contract screen: the MCX contract screen on the currency market.
''' </summary>
Public Class frmContractMCXCurrency
    Inherits frmContractMCX

    Public Sub New()
        ' The base constructor runs InitializeComponent first, so tapMCXContract exists before its
        ' title is changed.
        MyBase.New()
        Me.Name = "frmContractMCXCurrency"
        Me.Text = "MCX Currency Contract"
        Me.MyText = Me.Text
        Me.tapMCXContract.Text = Me.Text
    End Sub

    ''' <summary>
    ''' Overriding only this is enough, because every lookup in the base form reads MarketId.
    ''' </summary>
    Protected Overrides ReadOnly Property MarketId() As Integer
        Get
            Return CInt(Constants.General.SELRANEX_CURRENCY_VALUE)
        End Get
    End Property

End Class
