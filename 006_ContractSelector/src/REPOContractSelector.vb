' Implements a user control that narrows a repo contract step by step: security type, then symbol,
' settlement type, repo type, tenor and maturity date. Each list is filled from the shared
' UtilityScript instance using the exchange and market ids plus every selection made above it.
' Change events chain the Fill methods. In search mode (blnIsSearchContracts True) each Fill also
' fills the levels below it, so partial criteria still populate them. Outside search mode, a
' change at one level clears the lists below it. SetExchangeMarket switches the ids, and
' PopulateCurrentToken turns the full selection into the contract id exposed by CurrentToken.
Imports Infrastructure
Imports Utilities.UtilitiesHelper
Imports Constants
Imports GUI

Public Class REPOContractSelector


    Private Shared mobjUtilityEms As UtilityEMS = UtilityEMS.GetInstance
    ''' <summary>
    ''' Shared by all instances; every list lookup, the maturity conversion and the contract lookup
    ''' in this control go through it.
    ''' </summary>
    Public Shared mobjUtilityScip As UtilityScript = UtilityScript.GetInstance
    ''' <summary>
    ''' The ids are kept as strings and converted with CInt or Integer.Parse at each use, so text
    ''' that is not numeric makes those conversions throw.
    ''' </summary>
    Private mstrExchangeId As String = Constants.General.EX_ZALVITRO_VALUE
    Private mstrMarketId As String = Constants.General.SELRANEX_REPO_VALUE
    ''' <summary>
    ''' Read on every event and Fill call rather than once, so changing it switches between
    ''' cascading search behaviour and clearing behaviour from the next event on.
    ''' </summary>
    Public blnIsSearchContracts As Boolean = False
    ''' <summary>
    ''' Last symbol accepted; SymbolLostFocus compares against it so that leaving the symbol box
    ''' unchanged does not refill settlement or clear the lower lists.
    ''' </summary>
    Private mstrOldSymbol As String = ""
    ''' <summary>
    ''' Contract id found by PopulateCurrentToken; it is 0 whenever the selection is incomplete or
    ''' no contract matches.
    ''' </summary>
    Private mintToken As Integer
    Private mobjCurrentContract As Utilities.ContractBase


#Region "Properties"

    'Set Market ID
    Public ReadOnly Property MarketId() As Integer
        Get
            ' A blank id is written back into the field as "-1", so later CInt calls also see -1
            ' and the positive-id guards reject it; non-numeric text still makes Integer.Parse
            ' throw.
            If mstrMarketId Is Nothing OrElse mstrMarketId.Trim.Length = 0 Then
                mstrMarketId = "-1"
            End If
            Return Integer.Parse(mstrMarketId)
        End Get
    End Property


    'Set Exchange ID
    Public ReadOnly Property ExchangeId() As Integer
        Get
            ' Same rule as MarketId: blank becomes "-1" in the field itself, for example an
            ' exchange id of "  " makes this return -1.
            If mstrExchangeId Is Nothing OrElse mstrExchangeId.Trim.Length = 0 Then
                mstrExchangeId = "-1"
            End If
            Return Integer.Parse(mstrExchangeId)
        End Get
    End Property


    Public Property SecurityType() As String
        Get
            Return Me.cboSecurityType.Text
        End Get
        Set(ByVal pstrSecurityType As String)
            ' Clearing the index first means a value with no matching item leaves nothing selected
            ' rather than keeping the previous type.
            Me.cboSecurityType.SelectedIndex = -1
            If (pstrSecurityType.Trim.Length > 0) Then
                For intIndex As Integer = 0 To Me.cboSecurityType.Items.Count - 1
                    If (Me.cboSecurityType.Items(intIndex) = pstrSecurityType.ToString.Trim) Then
                        ' Changing the index raises SelectedIndexChanged, which (once Load has
                        ' wired it) runs LoadSymbolBasedOnSecurityType before the explicit symbol
                        ' refresh below.
                        Me.cboSecurityType.SelectedIndex = intIndex
                        Exit For
                    End If
                Next
                ' Symbol choices are fetched again for the new type, and the symbol text is
                ' cleared, so set SecurityType before Symbol.
                If pstrSecurityType IsNot Nothing Then FillSmartSearchControl()
            End If

        End Set
    End Property


    Public Property Symbol() As String
        Get
            Return Me.txtSymbol.Text
        End Get
        Set(ByVal pstrSymbol As String)
            Me.txtSymbol.Text = pstrSymbol
            ' Recording the value as the old symbol keeps the next lost focus from treating it as
            ' a user edit and clearing the lists a caller sets afterwards.
            mstrOldSymbol = pstrSymbol
        End Set
    End Property

    Public WriteOnly Property SymbolChoice() As String()
        Set(ByVal value As String())
            txtSymbol.ChoiceswithBlank = value
        End Set
    End Property


    Public Property SettlementType() As String
        Get
            Return Me.cboSettlementType.Text
        End Get
        Set(ByVal pstrSettlementType As String)
            ' The list is rebuilt from the current security type and symbol before the text is
            ' set, so those must be set first for the value to match an item.
            FillSettlementType()
            Me.cboSettlementType.Text = pstrSettlementType
        End Set
    End Property


    Public Property RepoType() As String
        Get
            Return Me.cboRepoType.Text
        End Get
        Set(ByVal pstrRepoType As String)
            ' Rebuilding needs security type, symbol and settlement already set; setting the text
            ' then fires cboRepoType_TextChanged, which refreshes the tenor list.
            FillRepoTypeBasedOnSymbol()
            Me.cboRepoType.Text = pstrRepoType
        End Set
    End Property


    Public Property RepoTenure() As String
        Get
            Return Me.cboRepoTenor.Text
        End Get
        Set(ByVal pstrRepoTenure As String)
            ' Rebuilding needs the four fields above it; setting the text fires
            ' cboRepoTenor_TextChanged, which refreshes the expiry dates.
            FillRepoTenure()
            Me.cboRepoTenor.Text = pstrRepoTenure
        End Set
    End Property


    Public Property MaturityDate() As String
        Get
            Return Me.ctlExpiryDate.ExpiryDate
        End Get
        Set(ByVal pstrMaturityDate As String)
            ' Dates are rebuilt from all five selections before the value is placed in the date
            ' control.
            FillExpiryDates()
            Me.ctlExpiryDate.ExpiryDate = pstrMaturityDate
        End Set
    End Property


    Public ReadOnly Property GetIntMaturityDate() As Long
        Get
            If Not String.IsNullOrEmpty(Me.ctlExpiryDate.ExpiryDate) Then
                ' Converts the displayed date to the numeric form passed to GetRepoScript; the
                ' exchange id goes in as an integer and the market id as its string, and an empty
                ' date gives 0.
                Return mobjUtilityScip.GetLongExpiryDateForScript(CInt(mstrExchangeId), Me.ctlExpiryDate.ExpiryDate, mstrMarketId)
            End If
            Return 0
        End Get
    End Property
    Public WriteOnly Property SetTransferable() As String()

        Set(ByVal value As String())
            ' Clearing the text fires cboRepoType_TextChanged, so the tenor list is refreshed even
            ' before the new items are added.
            Me.cboRepoType.Items.Clear()
            Me.cboRepoType.Text = ""

            ' Entries that are Nothing are skipped; the array itself must not be Nothing because
            ' its Length is read.
            For i As Integer = 0 To value.Length - 1
                If Not value(i) Is Nothing Then
                    Me.cboRepoType.Items.Add(value(i))
                End If
            Next i
        End Set
    End Property
    Public WriteOnly Property SetSettlementType() As String()

        Set(ByVal value As String())
            ' Replaces the settlement items; entries that are Nothing are skipped, and the array
            ' must not be Nothing.
            Me.cboSettlementType.Items.Clear()
            Me.cboSettlementType.Text = ""

            For i As Integer = 0 To value.Length - 1
                If Not value(i) Is Nothing Then
                    Me.cboSettlementType.Items.Add(value(i))
                End If
            Next i
        End Set
    End Property
    Public WriteOnly Property SetRepoType() As String()

        Set(ByVal value As String())
            ' Fills cboRepoType exactly as SetTransferable does; FillRepoTypeBasedOnSymbol uses
            ' SetTransferable.
            Me.cboRepoType.Items.Clear()
            Me.cboRepoType.Text = ""

            For i As Integer = 0 To value.Length - 1
                If Not value(i) Is Nothing Then
                    Me.cboRepoType.Items.Add(value(i))
                End If
            Next i
        End Set
    End Property
    Public WriteOnly Property SetRepoTenure() As String()

        Set(ByVal value As String())
            ' Clearing the text fires cboRepoTenor_TextChanged, which refreshes the expiry dates
            ' before the new tenors are added.
            Me.cboRepoTenor.Items.Clear()
            Me.cboRepoTenor.Text = ""

            For i As Integer = 0 To value.Length - 1
                If Not value(i) Is Nothing Then
                    Me.cboRepoTenor.Items.Add(value(i))
                End If
            Next i
        End Set
    End Property
    Public WriteOnly Property SetExpiryDates() As String()

        Set(ByVal value As String())
            ' The array goes straight to the date control; the handlers pass Nothing to empty it.
            Me.ctlExpiryDate.ExpiryDates = value
        End Set
    End Property

    'act made smart search control smaller as per mbp form
    Public WriteOnly Property AdjustSizeAsPerMBP() As Boolean
        Set(ByVal value As Boolean)
            ' Only the label texts change here: True gives the short captions and False restores
            ' the full ones.
            If value Then
                lblSecurityType.Text = "SecType"
                lblSettlementType.Text = "SetType"
                lblRepoType.Text = "RType"
                lblRepoTenor.Text = "RTenor"
            Else
                lblSecurityType.Text = "Security Type"
                lblSettlementType.Text = "Settlement Type"
                lblRepoType.Text = "Repo Type"
                lblRepoTenor.Text = "Repo Tenor"
            End If
        End Set
    End Property

    Public Property CurrentToken() As Integer
        Get
            ' Can be set directly, but the next PopulateCurrentToken overwrites it.
            Return mintToken
        End Get
        Set(ByVal value As Integer)
            mintToken = value
        End Set
    End Property


#End Region

    ''' <summary>
    ''' A non-numeric id makes CInt throw after Clear has run. The list stays empty and the error is
    ''' logged.
    ''' </summary>
    Private Sub InitializeCustomComponet()

        Try
            ' Blank ids skip the refresh and leave the previous security types in place.
            If mstrExchangeId.Trim.Length > 0 AndAlso mstrMarketId.Trim.Length > 0 Then
                Me.cboSecurityType.Items.Clear()
                Me.cboSecurityType.Items.AddRange(mobjUtilityScip.GetDistinctRepoSecurityType(CInt(mstrExchangeId), CInt(mstrMarketId)))
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in REPOContractSelector.InitializeCustomComponet : " & ex.Message)
        End Try


    End Sub

    Private Sub REPOContractSelector_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
#Region "Event Initialise"
        ' These handlers are attached only when the control loads, so property setters used before
        ' Load do not start the cascade; the TextChanged handlers declared with Handles are active
        ' from construction.
        AddHandler Me.cboSecurityType.SelectedIndexChanged, AddressOf LoadSymbolBasedOnSecurityType
        AddHandler Me.txtSymbol.TextChanged, AddressOf SymbolTextChanged
        AddHandler Me.txtSymbol.LostFocus, AddressOf SymbolLostFocus
        AddHandler Me.cboSettlementType.SelectedIndexChanged, AddressOf SettlementTypeChanged
        AddHandler Me.cboRepoType.SelectedIndexChanged, AddressOf RepoTypeIndexChanged
        AddHandler Me.cboRepoTenor.SelectedIndexChanged, AddressOf RepoTenureIndexChanged
#End Region

#Region "BFS bar creation"
        ' Symbol choices already supplied through SymbolChoice or SetExchangeMarket are kept; the
        ' lookup runs only when the list is empty.
        If txtSymbol.Choices Is Nothing OrElse txtSymbol.Choices.Length = 0 Then
            FillSmartSearchControl()
        End If

#End Region

    End Sub

    Public Sub SetExchangeMarket(ByVal pstrExchangeId As String, ByVal pstrMarketId As String)
        ' Both ids are stored before the refresh, because InitializeCustomComponet and
        ' FillSmartSearchControl read the fields, not the arguments.
        mstrExchangeId = pstrExchangeId
        mstrMarketId = pstrMarketId
        InitializeCustomComponet()
        FillSmartSearchControl()
    End Sub

    Public Sub SelectFirstSecurityType()
        ' An empty list leaves the selection untouched; otherwise the index change loads symbols
        ' for the first type.
        If Me.cboSecurityType.Items.Count > 0 Then
            Me.cboSecurityType.SelectedIndex = 0
        End If
    End Sub

    Public Sub SetFocusToSymbol()
        ' Selecting the text before focusing lets the next keystroke replace the whole symbol.
        Me.txtSymbol.SelectAll()
        Me.txtSymbol.Focus()
    End Sub

    ''' <summary>
    ''' Settlement, repo type and tenor are not checked and may be passed empty. On an exception the
    ''' token is reset to zero and the error is logged.
    ''' </summary>
    Public Sub PopulateCurrentToken()
        Try
            ' The ids are converted before CheckParameters runs, so a non-numeric id goes to the
            ' Catch; an id of "-1" instead fails the check and gives token 0.
            If CheckParameters(CInt(mstrExchangeId), CInt(mstrMarketId), Me.txtSymbol.Text, Me.cboSecurityType.Text, Me.ctlExpiryDate.ExpiryDate) Then
                ' Every field is trimmed, and the maturity goes in through GetIntMaturityDate in
                ' its numeric form.
                mobjCurrentContract = mobjUtilityScip.GetRepoScript(CInt(mstrExchangeId), CInt(mstrMarketId), Me.cboSecurityType.Text.Trim, Me.txtSymbol.Text.Trim, Me.cboSettlementType.Text.Trim, Me.cboRepoType.Text.Trim, Me.cboRepoTenor.Text.Trim, GetIntMaturityDate)
                If (Not mobjCurrentContract Is Nothing) Then
                    mintToken = mobjCurrentContract.Id
                Else
                    mintToken = 0

                End If
            Else
                mintToken = 0
            End If
        Catch ex As Exception
            mintToken = 0
            Logger.WriteLog("Error in Current RepoToken" & ex.Message)
        End Try
    End Sub

    Private Sub FillSmartSearchControl()
        ' Both modes clear the symbol and load choices filtered by the security type, or all
        ' symbols for the exchange and market when no type is chosen; only search mode goes on to
        ' refill settlement.
        Dim blnSmartSearch As Boolean

        If (Not blnIsSearchContracts) Then
            Me.txtSymbol.Text = ""
            ' Resetting the old symbol with the text means a later lost focus sees a change only
            ' if a new symbol is typed.
            mstrOldSymbol = ""


            'populates the symbol based on the selection of security type
            If Not String.IsNullOrEmpty(Me.cboSecurityType.Text.ToString()) AndAlso Me.cboSecurityType.Text.Trim.Length > 0 Then
                ' The ids must be non-blank, numeric and above zero; AndAlso stops before the
                ' string-to-number comparison when IsNumeric fails, and an id of "-1" leaves the
                ' choices unchanged.
                blnSmartSearch = mstrExchangeId.Trim.Length > 0 AndAlso IsNumeric(mstrExchangeId) AndAlso mstrExchangeId > 0 AndAlso mstrMarketId.Trim.Length > 0 AndAlso IsNumeric(mstrMarketId) AndAlso mstrMarketId > 0
                If blnSmartSearch Then txtSymbol.Choices = mobjUtilityScip.GetScriptRepoSymbols(CInt(mstrExchangeId), CInt(mstrMarketId), Me.cboSecurityType.Text.Trim)

            Else
                blnSmartSearch = mstrExchangeId.Trim.Length > 0 AndAlso IsNumeric(mstrExchangeId) AndAlso mstrExchangeId > 0 AndAlso mstrMarketId.Trim.Length > 0 AndAlso IsNumeric(mstrMarketId) AndAlso mstrMarketId > 0
                If blnSmartSearch Then txtSymbol.Choices = mobjUtilityScip.GetScriptRepoSymbols(CInt(mstrExchangeId), CInt(mstrMarketId), "")
            End If

        Else
            ' for search contract part
            If (blnIsSearchContracts) Then

                ' In search mode the old symbol is not reset, so SymbolLostFocus still compares
                ' against the earlier value.
                Me.txtSymbol.Text = ""

                'populates the symbol based on the selection of security type
                If Not String.IsNullOrEmpty(Me.cboSecurityType.Text.ToString()) AndAlso Me.cboSecurityType.Text.Trim.Length > 0 Then
                    blnSmartSearch = mstrExchangeId.Trim.Length > 0 AndAlso IsNumeric(mstrExchangeId) AndAlso mstrExchangeId > 0 AndAlso mstrMarketId.Trim.Length > 0 AndAlso IsNumeric(mstrMarketId) AndAlso mstrMarketId > 0
                    If blnSmartSearch Then txtSymbol.Choices = mobjUtilityScip.GetScriptRepoSymbols(CInt(mstrExchangeId), CInt(mstrMarketId), Me.cboSecurityType.Text.Trim)

                Else
                    ' population all contracts for the exch/selranex since no security type is selected
                    blnSmartSearch = mstrExchangeId.Trim.Length > 0 AndAlso IsNumeric(mstrExchangeId) AndAlso mstrExchangeId > 0 AndAlso mstrMarketId.Trim.Length > 0 AndAlso IsNumeric(mstrMarketId) AndAlso mstrMarketId > 0
                    If blnSmartSearch Then txtSymbol.Choices = mobjUtilityScip.GetScriptRepoSymbols(CInt(mstrExchangeId), CInt(mstrMarketId), "")

                End If

                ' Starts the search-mode cascade down to expiry dates; with the symbol now empty,
                ' settlement is queried only if a security type is set.
                FillSettlementType()


            End If

        End If

    End Sub


    ''fills the settlement based on the symbol and security selected
    Private Sub FillSettlementType()
        Dim arrSettlementType As String()
        Dim arrSearchSettle As String()
        'settlement populates as per the symbol selection if the symbol is selected or it populates all dstinct 
        'settlements based on the security type selection


        If ((Me.cboSecurityType.Text.Trim.Length > 0) AndAlso (Me.txtSymbol.Text.Trim.Length > 0)) Then
            arrSettlementType = mobjUtilityScip.GetRepoSettlementType(CInt(mstrExchangeId), CInt(mstrMarketId), Me.cboSecurityType.Text.Trim, Me.txtSymbol.Text.Trim)
            Me.SetSettlementType = arrSettlementType

            If (blnIsSearchContracts) Then
                FillRepoTypeBasedOnSymbol()
            End If


        ElseIf (blnIsSearchContracts) Then
            ' In search mode either criterion is enough, and the blank one is passed as an empty
            ' string so the lookup covers all of its values.
            If (Me.cboSecurityType.Text.Trim.Length > 0 Or Me.txtSymbol.Text.Trim.Length > 0) Then
                arrSearchSettle = mobjUtilityScip.GetRepoSettlementType(CInt(mstrExchangeId), CInt(mstrMarketId), Me.cboSecurityType.Text.Trim, Me.txtSymbol.Text.Trim)
                Me.SetSettlementType = arrSearchSettle
                FillRepoTypeBasedOnSymbol()

            End If

        End If
    End Sub

    ' repotype populates based on symbol selection if( symbol is selected) or all dstinct repotype by on security type
    'selection
    Private Sub FillRepoTypeBasedOnSymbol()
        Dim arrRepoType As String()
        Dim arrSearchRepoType As String()
        ' Needs security type, symbol and settlement; in search mode any one of them is enough,
        ' for example a symbol alone lists all repo types for that symbol.
        If ((Me.cboSecurityType.Text.Trim.Length > 0) AndAlso (Me.txtSymbol.Text.Trim.Length > 0) AndAlso (Me.cboSettlementType.Text.Trim.Length > 0)) Then
            arrRepoType = mobjUtilityScip.GetRepoTransferable(CInt(mstrExchangeId), CInt(mstrMarketId), Me.cboSecurityType.Text.Trim, Me.txtSymbol.Text.Trim, Me.cboSettlementType.Text.Trim)
            Me.SetTransferable = arrRepoType
            ' The repo type text was just cleared by SetTransferable, so the search-mode tenor and
            ' date lookups run with an empty repo type.
            If (blnIsSearchContracts) Then
                FillRepoTenure()
                FillExpiryDates()
            End If
        ElseIf (blnIsSearchContracts) Then
            If (Me.cboSecurityType.Text.Trim.Length > 0 Or Me.txtSymbol.Text.Trim.Length > 0 Or Me.cboSettlementType.Text.Trim.Length > 0) Then

                arrSearchRepoType = mobjUtilityScip.GetRepoTransferable(CInt(mstrExchangeId), CInt(mstrMarketId), Me.cboSecurityType.Text.Trim, Me.txtSymbol.Text.Trim, Me.cboSettlementType.Text.Trim)
                Me.SetTransferable = arrSearchRepoType


                FillRepoTenure()
            End If
        End If
    End Sub

    Private Sub FillRepoTenure()
        Dim arrRepoTenure As String()
        Dim arrSearchRepoTenure As String()
        ' Needs the four selections above tenor, or in search mode any one of them.
        If ((Me.cboSecurityType.Text.Trim.Length > 0) AndAlso _
        (Me.txtSymbol.Text.Trim.Length > 0) AndAlso _
        (Me.cboSettlementType.Text.Trim.Length > 0) AndAlso _
        (Me.cboRepoType.Text.Trim.Length > 0)) Then

            arrRepoTenure = mobjUtilityScip.GetRepoTenure(CInt(mstrExchangeId), CInt(mstrMarketId), Me.cboSecurityType.Text.Trim, Me.txtSymbol.Text.Trim, Me.cboSettlementType.Text.Trim, Me.cboRepoType.Text.Trim)
            ' SetRepoTenure clears the tenor text, which raises cboRepoTenor_TextChanged and
            ' refreshes the dates through FillExpiryDates.
            Me.SetRepoTenure = arrRepoTenure
            'Fills the Expiry Date for the Search Component
            If (blnIsSearchContracts) Then
                FillExpiryDates()

            End If

        ElseIf (blnIsSearchContracts) Then
            If (Me.cboSecurityType.Text.Trim.Length > 0 Or Me.txtSymbol.Text.Trim.Length > 0 Or Me.cboSettlementType.Text.Trim.Length > 0 Or Me.cboRepoType.Text.Trim.Length > 0) Then
                arrSearchRepoTenure = mobjUtilityScip.GetRepoTenure(CInt(mstrExchangeId), CInt(mstrMarketId), Me.cboSecurityType.Text.Trim, Me.txtSymbol.Text.Trim, Me.cboSettlementType.Text.Trim, Me.cboRepoType.Text.Trim)
                Me.SetRepoTenure = arrSearchRepoTenure


                FillExpiryDates()
            End If
        End If
    End Sub

    'fills expiry dates based on all the selections
    Private Sub FillExpiryDates()
        Dim arrExpiryDates As String()
        Dim arrSearchExpiryDate As String()
        ' The narrowest lookup: all five selections must be present, or in search mode at least
        ' one, with blanks passed as empty strings.
        If ((Me.cboSecurityType.Text.Trim.Length > 0) AndAlso _
        (Me.txtSymbol.Text.Trim.Length > 0) AndAlso _
        (Me.cboSettlementType.Text.Trim.Length > 0) AndAlso _
        (Me.cboRepoType.Text.Trim.Length > 0) AndAlso _
        (Me.cboRepoTenor.Text.Trim.Length > 0)) Then

            arrExpiryDates = mobjUtilityScip.GetRepoExpiryDates(CInt(mstrExchangeId), CInt(mstrMarketId), Me.cboSecurityType.Text.Trim, Me.txtSymbol.Text.Trim, Me.cboSettlementType.Text.Trim, Me.cboRepoType.Text.Trim, Me.cboRepoTenor.Text.Trim)
            Me.SetExpiryDates = arrExpiryDates

        ElseIf (blnIsSearchContracts) Then
            If (Me.cboSecurityType.Text.Trim.Length > 0 Or Me.txtSymbol.Text.Trim.Length > 0 Or Me.cboSettlementType.Text.Trim.Length > 0 Or Me.cboRepoType.Text.Trim.Length > 0 Or Me.cboRepoTenor.Text.Trim.Length > 0) Then

                arrSearchExpiryDate = mobjUtilityScip.GetRepoExpiryDates(CInt(mstrExchangeId), CInt(mstrMarketId), Me.cboSecurityType.Text.Trim, Me.txtSymbol.Text.Trim, Me.cboSettlementType.Text.Trim, Me.cboRepoType.Text.Trim, Me.cboRepoTenor.Text.Trim)
                Me.SetExpiryDates = arrSearchExpiryDate

            End If
        End If
    End Sub

    Private Function CheckParameters(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, ByVal pstrSecurityType As String, ByVal pstrMaturityDate As String) As Boolean
        ' Example: exchange 5 with market 0 returns False, so PopulateCurrentToken sets the token
        ' to 0 without a lookup.
        If pintExchangeId <= 0 OrElse pintMarketId <= 0 Then
            Return False
        End If
        ' Each string is trimmed before the check, so whitespace alone counts as missing.
        If (pstrSymbol.Trim.Length = 0 OrElse pstrSecurityType.Trim.Length = 0 _
        OrElse pstrMaturityDate.Trim.Length = 0) Then
            Return False
        End If
        Return True
    End Function


    'Loads Symbol of the Contracts based on the Security Type
    Private Sub LoadSymbolBasedOnSecurityType(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Outside search mode a new security type makes every lower selection stale, so symbols
        ' are reloaded and the settlement, repo type, tenor and date lists are emptied.
        If Not blnIsSearchContracts Then
            FillSmartSearchControl()
            If (Not blnIsSearchContracts) Then
                Me.cboSettlementType.Items.Clear()
                Me.cboSettlementType.Text = ""

                Me.cboRepoType.Items.Clear()
                Me.cboRepoType.Text = ""

                Me.cboRepoTenor.Items.Clear()
                Me.cboRepoTenor.Text = ""

                Me.ctlExpiryDate.ExpiryDates = Nothing
            End If
        Else

            ' A cleared selection compares equal to "" and skips the refill;
            ' cboSecurityType_TextChanged handles that case by loading all symbols.
            If blnIsSearchContracts And Me.cboSecurityType.SelectedItem <> "" Then
                FillSmartSearchControl()
            End If

        End If
    End Sub

    Private Sub SymbolTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' In search mode each symbol keystroke requeries settlement and everything below it, but
        ' only while a security type is selected.
        If blnIsSearchContracts And Me.cboSecurityType.SelectedItem <> "" Then
            FillSettlementType()
        End If

    End Sub

    Private Sub SymbolLostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The comparison ignores case and surrounding spaces, so "abc" after "ABC " does
            ' nothing.
            If Not mstrOldSymbol.Trim.ToUpper = Me.txtSymbol.Text.Trim.ToUpper Then
                FillSettlementType()
                ' Stored in upper case; the comparison above upper-cases both sides, so this
                ' matches a value stored through the Symbol setter.
                mstrOldSymbol = Me.txtSymbol.Text.Trim.ToUpper
                If Not blnIsSearchContracts Then
                    ' The settlement list was just rebuilt for the new symbol, so the lists below
                    ' it are emptied outside search mode.
                    Me.cboRepoType.Items.Clear()
                    Me.cboRepoType.Text = ""
                    Me.cboRepoTenor.Items.Clear()
                    Me.cboRepoTenor.Text = ""
                    Me.ctlExpiryDate.ExpiryDates = Nothing
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in REPOContractSelector.SymbolLostFocus : " & ex.Message)
        End Try
    End Sub

    Private Sub SettlementTypeChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Outside search mode the tenor and dates are cleared after the repo types are
            ' refilled, because they depended on the old settlement.
            FillRepoTypeBasedOnSymbol()
            If Not blnIsSearchContracts Then
                Me.cboRepoTenor.Items.Clear()
                Me.cboRepoTenor.Text = ""
                Me.ctlExpiryDate.ExpiryDates = Nothing
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in SettlementTypeChanged : " & ex.Message)
        End Try
    End Sub

    Private Sub RepoTypeIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' FillRepoTenure also runs from cboRepoType_TextChanged, so one selection change can
            ' query tenors twice.
            FillRepoTenure()
            If Not blnIsSearchContracts Then
                Me.ctlExpiryDate.ExpiryDates = Nothing
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in RepoTypeIndexChanged : " & ex.Message)
        End Try
    End Sub

    Private Sub RepoTenureIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' FillExpiryDates also runs from cboRepoTenor_TextChanged, so the dates can be fetched
            ' twice for one change.
            FillExpiryDates()
        Catch ex As Exception
            Logger.WriteLog("Error in RepoTenureIndexChanged : " & ex.Message)
        End Try
    End Sub

    Private Sub cboSecurityType_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSecurityType.TextChanged
        Dim blnSmartSearch As Boolean
        'In search mode, a cleared security type lists all symbols instead of a particular one

        If (blnIsSearchContracts) And Me.cboSecurityType.Text.Trim = "" Then

            Me.txtSymbol.Text = ""
            ' Uses the same positive-id guard as FillSmartSearchControl; when it fails, the
            ' previous symbol choices stay.
            blnSmartSearch = mstrExchangeId.Trim.Length > 0 AndAlso IsNumeric(mstrExchangeId) AndAlso mstrExchangeId > 0 AndAlso mstrMarketId.Trim.Length > 0 AndAlso IsNumeric(mstrMarketId) AndAlso mstrMarketId > 0
            If blnSmartSearch Then Me.txtSymbol.Choices = mobjUtilityScip.GetScriptRepoSymbols(CInt(mstrExchangeId), CInt(mstrMarketId), "")

            'Fill Expiry Date while Searching Contracts
            FillExpiryDates()

        End If
    End Sub

    Private Sub cboRepoType_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles cboRepoType.TextChanged

        'Keeps the selection compatible with search text

        FillRepoTenure()
        ' Outside search mode the dates are emptied because they depended on the previous repo
        ' type.
        If Not blnIsSearchContracts Then
            Me.ctlExpiryDate.ExpiryDates = Nothing
        End If
    End Sub


    ''' <summary>
    ''' Declared with Handles, so this runs even before Load wires RepoTenureIndexChanged, including
    ''' when SetRepoTenure clears the text.
    ''' </summary>
    Private Sub cboRepoTenor_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles cboRepoTenor.TextChanged
        'Keeps the selection compatible with search text

        FillExpiryDates()
    End Sub

End Class
