' Implements a contract picker made of five inputs: an instrument name combo, a symbol search box,
' an expiry date control, a strike price (a free text box or a list) and an option type combo.
' Each list is filled from the shared UtilityScript helper for the current exchange and market.
' Choosing an instrument enables or disables the other fields and reloads the symbol choices.
' Leaving or picking a symbol loads the expiry dates, then the strike prices and option types, and
' each later choice recomputes the contract and its token in PopulateCurrentToken. Handlers check
' mblnDoNotFireAnyEvent, which code raises around its own list changes so they don't set off more
' lookups or public events. Call SetExchangeMarket before use, because the default market "-1"
' makes symbol loading and token lookup skip.
Imports GUI
Imports Constants
Imports Infrastructure

Public Class ContractSelector
    Inherits cmpUserControl
    ''' <summary>
    ''' Only PopulateVELRORENSymbol locks on this object, so it serializes concurrent calls to that
    ''' method alone.
    ''' </summary>
    Private messagesLock As New Object()
    ''' <summary>
    ''' Both helpers are Shared, so every ContractSelector uses the same instances, and
    ''' InitializeUtilitiesEMSnScrip replaces them for all of them at once.
    ''' </summary>
    Private Shared mobjUtilityEms As Utilities.UtilitiesHelper.UtilityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance
    Public Shared mobjUtilityScip As Utilities.UtilitiesHelper.UtilityScript = Utilities.UtilitiesHelper.UtilityScript.GetInstance

    Private mstrStrikePrices() As String
    Private mblnHideLabels As Boolean
    Private mintMargin As Integer = 5
    Private mblnContractSelectorResize As Boolean = False

    Public Event InstrumentNameValueChanged As InstNameValueChanged
    Public Event SymbolValueChanged As SymValueChanged
    Public Event ExpiryDateValueChanged As ExpDateValueChanged
    Public Event StrikePriceValueChanged As StrkPrcValueChanged
    Public Event OptionTypeValueChanged As OptTypeValueChanged

    ''' <summary>
    ''' True only while the StrikePrices setter adds items, so cboStrikePrices_SelectedValueChanged
    ''' ignores those additions.
    ''' </summary>
    Private mblnAddingValues As Boolean
    Private mblnShowMultipleStrikePrice As Boolean
    Private mblnBoldLabels As Boolean
    ''' <summary>
    ''' The defaults matter: the market "-1" fails the positive-number checks in
    ''' FillSmartSearchControl and CheckParameters, so symbols and tokens stay empty until
    ''' SetExchangeMarket supplies real ids.
    ''' </summary>
    Private mstrExchangeId As String = Constants.General.EX_NSE_VALUE
    Private mstrMarketId As String = "-1"
    Private mblnShowSymbol As Boolean = True
    Private mblnShowInstrumentName As Boolean = True
    Private mblnShowStrikePrice As Boolean = True
    Private mblnShowExpiryDate As Boolean = True
    Private mblnShowOptionType As Boolean = True
    Private mblnShowMCF_MNF_RollOver As Boolean = False
    ''' <summary>
    ''' When True, the symbol, expiry, strike and option lookups ask the helper for the name
    ''' variant. For symbols and strikes that applies only to the ZALVITRO derivative market, and
    ''' for expiry dates also to VELROREN.
    ''' </summary>
    Public Property ShowNameInSymbol As Boolean
    Private mstrInstrumentNames() As String
    ''' <summary>
    ''' The symbol for which the expiry list was last loaded, kept trimmed and upper-cased by
    ''' txtSymbol_LostFocus. When the symbol is unchanged and an expiry list exists, that reload is
    ''' skipped.
    ''' </summary>
    Private mstrOldSymbol As String = ""
    Private mintToken As Integer
    Private mobjCurrentContract As Utilities.ContractBase
    ''' <summary>
    ''' Stays False until Load has finished, and PopulateCurrentToken does nothing while it is
    ''' False, so events fired during setup don't look up a contract.
    ''' </summary>
    Private mblnLoadingComplete As Boolean
    Private mblnSelectFirstExpiryDate As Boolean
    Private mblnChangeControlsOnLostFocus As Boolean = True
    ''' <summary>
    ''' The gate shared by the handlers. Several methods set it to True around their own changes and
    ''' then back to False, not to its earlier value, so a True set through DoNotFireAnyEvents can
    ''' be cleared by those methods.
    ''' </summary>
    Private mblnDoNotFireAnyEvent As Boolean
    ''' <summary>
    ''' When True, changing the instrument keeps the current expiry list instead of clearing it.
    ''' </summary>
    Private mblnCallFromSetControl As Boolean
    ''' <summary>
    ''' When True, SetValues passes True as its fourth argument to the option type fill, and
    ''' SetOptionTypes puts a blank entry first.
    ''' </summary>
    Private mblnCallFromTradingRightsControl As Boolean
    Private mblnshowCBOSP As Boolean = False

    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

    Public Property ContractSymbol() As String()
        Get
            ' The symbol list the search box offers, replaced whenever the instrument, exchange or
            ' market changes.
            Return txtSymbol.Choices
        End Get
        Set(ByVal Value As String())
            txtSymbol.Choices = Value
        End Set
    End Property

    Public Property IsBlankExpiryAllow() As Boolean
        Get
            Return ctlExpiryDate.IsBlankExpiryAllow
        End Get
        Set(ByVal Value As Boolean)
            ctlExpiryDate.IsBlankExpiryAllow = Value
        End Set
    End Property

    Public Property ContractSelectorResize() As Boolean
        Get
            Return mblnContractSelectorResize
        End Get
        Set(ByVal Value As Boolean)
            mblnContractSelectorResize = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns an error message, or "" when the fields are consistent. Option type checks run only
    ''' for exchanges other than NMCE, MCX and DGCX.
    ''' </summary>
    Public Function IsValidContract() As String
        If cmbInstrumentName.SelectedIndex >= 0 Then
            If txtSymbol.Text.Trim.Length <= 0 Then
                Return "Please enter Symbol"
            End If
            If ctlExpiryDate.ExpiryDate.Trim.Length = 0 Then
                Return "Please select expiry date"
            End If
            If mstrExchangeId IsNot Nothing AndAlso mstrExchangeId <> Constants.General.EX_NMCE_VALUE AndAlso mstrExchangeId <> Constants.General.EX_MCX_VALUE AndAlso mstrExchangeId <> Constants.General.EX_DGCX_VALUE Then
                If cmbOptionType.SelectedItem Is Nothing Then
                    Return "Please select option"
                End If
                ' A FUT instrument may only carry option type "XX" or blank, so choosing "FUT..."
                ' with another option type gives "Invalid Contract".
                If cmbInstrumentName.SelectedItem.StartsWith("FUT") Then
                    If cmbOptionType.SelectedItem <> "XX" And cmbOptionType.SelectedItem <> "" Then
                        Return "Invalid Contract"
                    End If
                End If
            End If
        Else
            ' With no instrument chosen, any expiry, any non-zero numeric strike or any chosen
            ' option type is reported as a missing instrument. A strike of "0" or non-numeric text
            ' passes.
            If Not (ctlExpiryDate.ExpiryDate.Trim.Length = 0) Then
                Return "Please select instrument"
            End If
            If txtStrikePrice.Text.Trim.Length > 0 Then
                If IsNumeric(txtStrikePrice.Text) Then
                    If Not (CDbl(txtStrikePrice.Text) = 0) Then
                        Return "Please select instrument"
                    End If
                End If
            End If
            If mstrExchangeId IsNot Nothing AndAlso mstrExchangeId <> Constants.General.EX_NMCE_VALUE AndAlso mstrExchangeId <> Constants.General.EX_MCX_VALUE AndAlso mstrExchangeId <> Constants.General.EX_DGCX_VALUE Then
                If cmbOptionType.SelectedIndex >= 0 Then
                    Return "Please select instrument"
                End If
            End If
        End If
        Return ""
    End Function

    Public WriteOnly Property CallFromSetControl() As Boolean
        Set(ByVal value As Boolean)
            mblnCallFromSetControl = value
        End Set
    End Property

    Public WriteOnly Property CallFromTradingRightsControl() As Boolean
        Set(ByVal value As Boolean)
            mblnCallFromTradingRightsControl = value
        End Set
    End Property

    Public WriteOnly Property ShowCboSP() As Boolean
        Set(ByVal value As Boolean)
            mblnshowCBOSP = value
            ' Applies the new mode at once. In list mode the text box is hidden and disabled, and
            ' the combo's Enabled state is left as it was.
            ShowHideStrikePriceControl()
        End Set
    End Property

    Private Sub ShowHideStrikePriceControl()
        If mblnshowCBOSP = False Then
            txtStrikePrice.Enabled = True
            cboStrikePrices.Enabled = True
            txtStrikePrice.Visible = True
            cboStrikePrices.Visible = False
        Else
            txtStrikePrice.Enabled = False
            txtStrikePrice.Visible = False
            cboStrikePrices.Visible = True
        End If
    End Sub

    Public WriteOnly Property DoNotFireAnyEvents() As Boolean
        Set(ByVal value As Boolean)
            mblnDoNotFireAnyEvent = value
        End Set
    End Property

    ''' <summary>
    ''' The setter first clears the selection, so a value not found in the list leaves nothing
    ''' selected. A non-blank value then refills the option types through SetValues even when no
    ''' item matched.
    ''' </summary>
    Public Property InstrumentName() As String
        Get
            Return cmbInstrumentName.Text
        End Get
        Set(ByVal Value As String)
            Dim i As Integer

            cmbInstrumentName.SelectedIndex = -1
            If Value.Trim.Length > 0 Then
                For i = 0 To cmbInstrumentName.Items.Count - 1
                    If cmbInstrumentName.Items(i) = Value.ToString.Trim Then
                        cmbInstrumentName.SelectedIndex = i
                        Exit For
                    End If
                Next i
                If Value IsNot Nothing Then
                    SetValues()
                End If
            End If

        End Set
    End Property

    Public Property InstrumentNames() As String()
        Get
            Return mstrInstrumentNames
        End Get
        Set(ByVal Value As String())
            ' Nothing is ignored and keeps the current items. Otherwise the combo is refilled from
            ' this array.
            If Value IsNot Nothing Then
                mstrInstrumentNames = Value
                cmbInstrumentName.Items.Clear()
                cmbInstrumentName.Items.AddRange(mstrInstrumentNames)
            End If
        End Set
    End Property

    Public ReadOnly Property ContractDetail() As Utilities.ContractBase
        Get
            Return mobjCurrentContract
        End Get
    End Property

    ''' <summary>
    ''' The setter also records the value as the old symbol, so a later LostFocus on that same
    ''' symbol won't reload the expiry list while one is loaded.
    ''' </summary>
    Public Property Symbol() As String
        Get
            Return txtSymbol.Text
        End Get
        Set(ByVal Value As String)
            txtSymbol.Text = Value
            mstrOldSymbol = Value
        End Set
    End Property

    Public Property ExpiryDate() As String
        Get
            Return ctlExpiryDate.ExpiryDate
        End Get
        Set(ByVal Value As String)
            ' Reloads the expiry list for the current symbol and instrument first, so the value is
            ' set against the list for the current selection.
            SetExpiryDates()
            ctlExpiryDate.ExpiryDate = Value
        End Set
    End Property

    Public Property ExpiryDates() As String()
        Get
            Return ctlExpiryDate.ExpiryDates
        End Get
        Set(ByVal Value As String())
            ' Events are suppressed while the list is replaced, so
            ' ctlExpiryDate_ExpiryDateValueChanged doesn't refresh strikes and option types for
            ' the interim value.
            mblnDoNotFireAnyEvent = True
            ctlExpiryDate.ExpiryDates = Value
            mblnDoNotFireAnyEvent = False
        End Set
    End Property

    ''' <summary>
    ''' Converts the displayed strike into the number passed to GetScript. It reads whichever
    ''' control is visible, gives -1 for blank or "-1", multiplies by Currency_Divisor in the
    ''' currency market and by 100 elsewhere. For example, "12.5" outside the currency market gives
    ''' 1250.
    ''' </summary>
    Public ReadOnly Property ActualStrikePrice() As String
        Get
            If (cboStrikePrices.Visible = True) Then
                If (cboStrikePrices.Text.Trim.Length = 0 OrElse cboStrikePrices.Text = "-1") Then
                    Return -1
                Else
                    If MarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                        Return (CDbl(cboStrikePrices.Text) * Constants.General.Currency_Divisor)
                    Else
                        Return (CDbl(cboStrikePrices.Text) * 100)
                    End If
                End If
            Else
                If (txtStrikePrice.Text.Trim.Length = 0 OrElse txtStrikePrice.Text = "-1") Then
                    Return -1
                Else
                    If MarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                        Return (CDbl(txtStrikePrice.Text) * Constants.General.Currency_Divisor)
                    Else
                        Return (CDbl(txtStrikePrice.Text) * 100)
                    End If
                End If
            End If
        End Get
    End Property


    ''' <summary>
    ''' The getter gives -1 for a blank field. The setter turns a negative value into blank and
    ''' writes both controls when the text box is showing, but only the combo when the combo is
    ''' showing.
    ''' </summary>
    Public Property DisplayStrikePrice() As String
        Get
            If (cboStrikePrices.Visible = True) Then
                If (cboStrikePrices.Text.Trim.Length = 0) Then
                    Return -1
                Else
                    Return cboStrikePrices.Text
                End If
            Else
                If (txtStrikePrice.Text.Trim.Length = 0) Then
                    Return -1
                Else
                    Return txtStrikePrice.Text
                End If
            End If
        End Get
        Set(ByVal Value As String)
            If Value.Trim.Length > 0 AndAlso CDbl(Value) < 0 Then
                Value = ""
            End If
            If cboStrikePrices.Visible Then
                cboStrikePrices.Text = Value
            Else
                txtStrikePrice.Text = Value
                cboStrikePrices.Text = Value
            End If
        End Set
    End Property

    Public Property OptionType() As String
        Get
            Return cmbOptionType.Text
        End Get
        Set(ByVal Value As String)
            cmbOptionType.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter switches to the combo when given an array and back to the text box when given
    ''' Nothing or when nothing gets added. It then selects the first item, which runs
    ''' cboStrikePrices_SelectedValueChanged.
    ''' </summary>
    Public Property StrikePrices() As String()
        Get
            Return mstrStrikePrices
        End Get
        Set(ByVal Value As String())
            Dim intStartIndex, intEndIndex As Integer
            ' The field and Value refer to the same array, so the blanking below also changes the
            ' caller's array.
            mstrStrikePrices = Value

            cboStrikePrices.Items.Clear()

            If (Not Value Is Nothing) Then
                txtStrikePrice.Visible = False
                cboStrikePrices.Visible = True

                'add strike prices in  cbo
                mblnAddingValues = True

                For intStartIndex = 0 To Value.Length - 1
                    If Not Value(intStartIndex) Is Nothing Then
                        ' Blank or negative entries become "" instead of being dropped. For
                        ' example, {"", "100", "-5"} adds "", "100", "" and index 0 is selected.
                        ' Nothing entries are skipped, so combo indexes can then differ from array
                        ' indexes.
                        If Value(intStartIndex).Trim.Length = 0 OrElse CDbl(Value(intStartIndex).Trim) < 0 Then
                            mstrStrikePrices(intStartIndex) = ""
                            Value(intStartIndex) = ""
                        End If
                        cboStrikePrices.Items.Add(Value(intStartIndex))
                    End If
                Next

                mblnAddingValues = False
            Else
                txtStrikePrice.Visible = True
                cboStrikePrices.Visible = False
                cboStrikePrices.Select()

            End If

            If cboStrikePrices.Items.Count = 0 Then
                cboStrikePrices.Visible = False
                txtStrikePrice.Visible = True
            Else
                cboStrikePrices.SelectedIndex = 0
            End If
        End Set
    End Property

    ''' <summary>
    ''' Resets the instrument list, option types and symbol text for the new ids, then reloads
    ''' symbol choices. The symbol choices load only if both ids are positive numbers.
    ''' </summary>
    Public Sub SetExchangeMarket(ByVal pstrExchangeId As String, ByVal pstrMarketId As String)
        mstrExchangeId = pstrExchangeId
        mstrMarketId = pstrMarketId
        InitializeComponentCustom()
        FillSmartSearchControl()
    End Sub

    ''' <summary>
    ''' A blank id is stored back as "-1" and returned as -1. A non-numeric id makes Integer.Parse
    ''' throw FormatException. ExchangeId below works the same way.
    ''' </summary>
    Public ReadOnly Property MarketId() As Integer
        Get
            If mstrMarketId Is Nothing OrElse mstrMarketId.Trim.Length = 0 Then
                mstrMarketId = "-1"
            End If
            Return Integer.Parse(mstrMarketId)
        End Get
    End Property

    Public ReadOnly Property ExchangeId() As Integer
        Get
            If mstrExchangeId Is Nothing OrElse mstrExchangeId.Trim.Length = 0 Then
                mstrExchangeId = "-1"
            End If
            Return Integer.Parse(mstrExchangeId)
        End Get
    End Property

    ''' <summary>
    ''' A String wrapper over a Boolean. The getter returns "True" or "False", and the setter needs
    ''' text that CBool accepts.
    ''' </summary>
    Public Property ChangeStrikeNOptionOnExpiryDate() As String
        Get
            Return mblnChangeControlsOnLostFocus
        End Get
        Set(ByVal Value As String)
            mblnChangeControlsOnLostFocus = CBool(Value)
        End Set
    End Property

    Public Property PanelStrikePrice() As cmpPanel
        Get
            Return pnlStrikePrice
        End Get
        Set(ByVal Value As cmpPanel)
            pnlStrikePrice = Value
        End Set
    End Property

    Public Property PanelExpiryDate() As cmpPanel
        Get
            Return pnlExpiryDate
        End Get
        Set(ByVal Value As cmpPanel)
            pnlExpiryDate = Value
        End Set
    End Property

    Public Property PanelOptionType() As cmpPanel
        Get
            Return pnlOptionType
        End Get
        Set(ByVal Value As cmpPanel)
            pnlOptionType = Value
        End Set
    End Property

    Public Property CurrentToken() As Integer
        Get
            Return mintToken
        End Get
        Set(ByVal Value As Integer)
            mintToken = Value
        End Set
    End Property

    Public ReadOnly Property CurrentContract() As Utilities.ContractBase
        Get
            Return mobjCurrentContract
        End Get
    End Property

    Public Property SelectFirstExpiryDate() As Boolean
        Get
            Return mblnSelectFirstExpiryDate
        End Get
        Set(ByVal Value As Boolean)
            mblnSelectFirstExpiryDate = Value
            ' Passed on to the expiry control, though txtSymbol_LostFocus later sets that
            ' control's flag to True whatever this value is.
            ctlExpiryDate.SelectFirstExpiryDate = mblnSelectFirstExpiryDate
        End Set
    End Property

    Public Property ShowMultipleStrikePrice() As Boolean
        Get
            Return mblnShowMultipleStrikePrice
        End Get
        Set(ByVal Value As Boolean)
            mblnShowMultipleStrikePrice = Value
            ' Text box and combo are shown one at a time. The panel width doesn't change, so
            ' AdjustWidth gives the same total.
            txtStrikePrice.Visible = Not mblnShowMultipleStrikePrice
            cboStrikePrices.Visible = mblnShowMultipleStrikePrice
            AdjustWidth()
        End Set
    End Property


    Public Property ShowSymbol() As Boolean
        Get
            Return mblnShowSymbol
        End Get
        Set(ByVal Value As Boolean)
            mblnShowSymbol = Value
            pnlSymbol.Visible = mblnShowSymbol
            AdjustWidth()
        End Set
    End Property

    Public Property ShowInstrumentName() As Boolean
        Get
            Return mblnShowInstrumentName
        End Get
        Set(ByVal Value As Boolean)
            mblnShowInstrumentName = Value
            pnlInstrumentName.Visible = mblnShowInstrumentName
            AdjustWidth()
        End Set
    End Property

    Public Property ShowStrikePrice() As Boolean
        Get
            Return mblnShowStrikePrice
        End Get
        Set(ByVal Value As Boolean)
            mblnShowStrikePrice = Value
            pnlStrikePrice.Visible = mblnShowStrikePrice
            AdjustWidth()
        End Set
    End Property

    Public Property ShowExpiryDate() As Boolean
        Get
            Return mblnShowExpiryDate
        End Get
        Set(ByVal Value As Boolean)
            mblnShowExpiryDate = Value
            pnlExpiryDate.Visible = mblnShowExpiryDate
            AdjustWidth()
        End Set
    End Property

    Public Property ShowOptionType() As Boolean
        Get
            Return mblnShowOptionType
        End Get
        Set(ByVal Value As Boolean)
            mblnShowOptionType = Value
            pnlOptionType.Visible = mblnShowOptionType
            AdjustWidth()
        End Set
    End Property

    ''' <summary>
    ''' Selects the last item equal to Value. With no match, the current selection stays.
    ''' </summary>
    Public WriteOnly Property SetOptionType() As String
        Set(ByVal Value As String)
            Dim i As Integer

            For i = 0 To Me.cmbOptionType.Items.Count - 1
                If (Me.cmbOptionType.Items.Item(i) = Value) Then
                    cmbOptionType.SelectedIndex = i
                End If
            Next
        End Set
    End Property

    Public Property MakeLablesBold() As Boolean
        Get
            Return mblnBoldLabels
        End Get
        Set(ByVal Value As Boolean)
            Dim objFont As Font
            mblnBoldLabels = Value

            ' Builds the font from the expiry label's current font with only the style changed,
            ' then applies it to every label.
            objFont = New Font(Me.lblExpiryDate.Font, If(mblnBoldLabels, FontStyle.Bold, FontStyle.Regular))


            SetFontToLables(Me, objFont)
        End Set
    End Property

    ''' <summary>
    ''' Recurses only into controls whose exact type is cmpPanel; labels elsewhere, or inside
    ''' containers of other types, keep their font. SkipFontOverride follows the bold flag.
    ''' </summary>
    Private Sub SetFontToLables(ByRef pobjControl As Control, ByVal pobjFont As Font)
        For Each objControl As Control In pobjControl.Controls
            If (objControl.GetType() Is GetType(cmpLabel)) Then
                CType(objControl, cmpLabel).SkipFontOverride = mblnBoldLabels
                objControl.Font = pobjFont
            ElseIf (objControl.GetType() Is GetType(cmpPanel)) Then
                SetFontToLables(objControl, pobjFont)
            End If
        Next
    End Sub

    Public Sub SetFocusToSymbol()
        txtSymbol.SelectAll()
        txtSymbol.Focus()
    End Sub

    Public Sub SetFocusToExpiryDate()
        ctlExpiryDate.Focus()
    End Sub

    ''' <summary>
    ''' Refills the option type combo for the exchange and the selected instrument, passing the
    ''' trading-rights flag as the fourth argument.
    ''' </summary>
    Private Sub SetValues()
        If Me.mblnCallFromTradingRightsControl Then
            mobjUtilityEms.FillOptionTypesBasedOnExchange(Me.cmbOptionType, mstrExchangeId, Me.cmbInstrumentName.Text, True, True)
        Else
            mobjUtilityEms.FillOptionTypesBasedOnExchange(Me.cmbOptionType, mstrExchangeId, Me.cmbInstrumentName.Text, False, True)
        End If
    End Sub

    Public Sub SelectFirstInstrumentName()
        If cmbInstrumentName.Items.Count > 0 Then
            cmbInstrumentName.SelectedIndex = 0
        End If
    End Sub

    Private Sub cmbInstrumentName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInstrumentName.LostFocus
        If Not mblnDoNotFireAnyEvent Then

        End If
    End Sub

    ''' <summary>
    ''' Replaces the shared helpers for every instance. Call it before constructing a selector for
    ''' the constructor's instrument fetch to use them.
    ''' </summary>
    Public Shared Sub InitializeUtilitiesEMSnScrip(ByVal pobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS, ByVal pobjUtilityScip As Utilities.UtilitiesHelper.UtilityScript)
        mobjUtilityEms = pobjUtilityEMS
        mobjUtilityScip = pobjUtilityScip
    End Sub

    Private Sub InitializeComponentCustom()
        Try
            If (mstrExchangeId.Trim.Length > 0 AndAlso mstrMarketId.Trim.Length > 0) Then
                Me.cmbInstrumentName.Items.Clear()
                cmbInstrumentName.Items.AddRange(mobjUtilityScip.FetchInstrumentNames(mstrExchangeId, mstrMarketId, 0))
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in ContractSelector.InitializeComponentCustom : " & ex.Message)
        End Try

        Me.cmbOptionType.Items.Clear()
        Me.txtSymbol.Text = ""
        cmbInstrumentName.Enabled = True
        ctlExpiryDate.Enabled = True
        txtSymbol.Enabled = True
        cmbOptionType.Enabled = True

        mblnHideLabels = False

        ShowHideStrikePriceControl()

    End Sub

    ''' <summary>
    ''' Clears the symbol, then loads choices for all instruments only when both ids are positive
    ''' numbers. MCFMNF and RollOver are passed through as they stand.
    ''' </summary>
    Private Sub FillSmartSearchControl()
        Me.txtSymbol.Text = ""

        If (mstrExchangeId.Trim.Length > 0 AndAlso IsNumeric(mstrExchangeId) AndAlso CDbl(mstrExchangeId) > 0 AndAlso mstrMarketId.Trim.Length > 0 AndAlso IsNumeric(mstrMarketId) AndAlso CDbl(mstrMarketId) > 0) Then
            txtSymbol.Choices = mobjUtilityScip.GetScriptSymbols(mstrExchangeId, mstrMarketId, "", "", ShowNameInSymbol, False, MCFMNF, RollOver)
        End If
    End Sub

    ' This one is lean and mean -- just the code to be implemented 
    ' when the Smart Search feature is called from BSLB Req PopulateVELRORENSymbol()
    ' when Exchange is ZALVITRO and Market is VELROREN and InstrumentName is "SLBINS"
    Public Sub PopulateVELRORENSymbol()
        SyncLock messagesLock
            txtSymbol.Choices = mobjUtilityScip.GetScriptSymbols(Constants.General.EX_ZALVITRO_VALUE, Constants.General.SELRANEX_VELROREN_VALUE, "SLBINS", "", False, False, "", "")
        End SyncLock
    End Sub

    Private Sub cmbInstrumentName_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInstrumentName.SelectedValueChanged

        If Not mblnDoNotFireAnyEvent Then

            ' The option type combo is enabled first, so an empty instrument text leaves it
            ' usable.
            cmbOptionType.Enabled = True

            If (cmbInstrumentName.Text.Trim.Length > 0) Then
                ' FUT, VELROREN, WDM and ITP instruments take no strike price. COM takes no expiry,
                ' strike price or option type. Anything else enables every field.
                If (cmbInstrumentName.Text.StartsWith("FUT") OrElse cmbInstrumentName.Text.StartsWith("VELROREN") OrElse cmbInstrumentName.Text.StartsWith("WDM") OrElse cmbInstrumentName.Text.StartsWith("ITP")) Then
                    ctlExpiryDate.Enabled = True
                    cmbOptionType.Enabled = True
                    txtStrikePrice.Enabled = False
                    cboStrikePrices.Enabled = False
                    ' Reloads the strike list before the text box is cleared, so the combo may
                    ' still show strikes even though both strike controls are disabled.
                    SetStrikePrices()
                    txtStrikePrice.Text = ""
                    cmbOptionType.Text = ""
                Else
                    If (cmbInstrumentName.Text.StartsWith("COM")) Then

                        ctlExpiryDate.ExpiryDate = ""
                        txtStrikePrice.Text = ""
                        ctlExpiryDate.Enabled = False
                        txtStrikePrice.Enabled = False
                        cmbOptionType.Enabled = False

                    Else
                        ctlExpiryDate.Enabled = True
                        txtStrikePrice.Enabled = True
                        cboStrikePrices.Enabled = True
                        cmbOptionType.Enabled = True
                    End If
                End If
                ' Clears the expiry list so an old instrument's dates aren't shown. Events are
                ' suppressed so the clear doesn't trigger strike or option refreshes.
                If Not mblnCallFromSetControl Then
                    mblnDoNotFireAnyEvent = True
                    ExpiryDates = Nothing
                    mblnDoNotFireAnyEvent = False
                End If

            End If
            ' Option types are refilled and the public event raised before the symbol list
            ' changes, so subscribers see the new instrument with the old symbol choices.
            SetValues()
            RaiseEvent InstrumentNameValueChanged(sender, e)

            Try
                ' Clearing the symbol here means PopulateCurrentToken below fails CheckParameters
                ' and sets the token to 0 until a symbol and expiry are chosen again.
                txtSymbol.Text = ""

                If Convert.ToString(cmbInstrumentName.SelectedItem).Trim.Length > 0 Then
                    ' For ZALVITRO derivatives, ShowNameInSymbol loads symbols with names. The VELROREN
                    ' market keeps its current list, which PopulateVELRORENSymbol fills.
                    If ShowNameInSymbol = True AndAlso mstrExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso mstrMarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE Then
                        txtSymbol.Choices = mobjUtilityScip.GetScriptSymbols(mstrExchangeId, mstrMarketId, Convert.ToString(cmbInstrumentName.SelectedItem), "", ShowNameInSymbol, False, "", "")
                    ElseIf mstrMarketId <> Constants.General.SELRANEX_VELROREN_VALUE Then
                        txtSymbol.Choices = mobjUtilityScip.GetScriptSymbols(mstrExchangeId, mstrMarketId, Convert.ToString(cmbInstrumentName.SelectedItem), "", False, False, MCFMNF, RollOver)
                    End If
                End If

                ' Runs the symbol handler by hand. With the symbol just cleared, it usually stops
                ' at its blank-text check.
                txtSymbol_LostFocus(Nothing, Nothing)

                PopulateCurrentToken()
            Catch ex As Exception
                Logger.WriteLog("Error in ContractSelector.cmbInstrumentName_SelectedValueChanged() : " + ex.Message)
            End Try

        End If

    End Sub

    Private Sub txtSymbol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.TextChanged
        RaiseEvent SymbolValueChanged(sender, e)
    End Sub

    ''' <summary>
    ''' For instruments starting with "OPT", a new expiry refreshes strikes and option types when
    ''' ChangeStrikeNOptionOnExpiryDate is True, and the public ExpiryDateValueChanged event isn't
    ''' raised. Every other instrument raises it.
    ''' </summary>
    Private Sub ctlExpiryDate_ExpiryDateValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlExpiryDate.ExpiryDateValueChanged
        If Not mblnDoNotFireAnyEvent Then
            If cmbInstrumentName.Text.Trim.ToUpper.StartsWith("OPT") Then
                If mblnChangeControlsOnLostFocus Then
                    SetStrikePrices()
                    SetOptionTypes()
                End If
            Else
                RaiseEvent ExpiryDateValueChanged(sender, e)
            End If
        End If
    End Sub

    Private Sub cboStrikePrices_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStrikePrices.SelectedValueChanged
        If Not mblnDoNotFireAnyEvent Then
            If (Not mblnAddingValues) Then
                ' Copies the chosen strike into the hidden text box, so txtStrikePrice.Text holds
                ' the current strike in both modes.
                txtStrikePrice.Text = cboStrikePrices.Text
                RaiseEvent StrikePriceValueChanged(sender, e)
                PopulateCurrentToken()
            End If
        End If
    End Sub

    Private Sub txtStrikePrice_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStrikePrice.TextChanged
        If Not mblnDoNotFireAnyEvent Then
            RaiseEvent StrikePriceValueChanged(sender, e)
        End If
    End Sub

    Private Sub cmbOptionType_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOptionType.SelectedValueChanged
        If Not mblnDoNotFireAnyEvent Then
            RaiseEvent OptionTypeValueChanged(sender, e)
            PopulateCurrentToken()
        End If
    End Sub

    Public Sub AutoResize()
        ' Left is measured within the option combo's parent, so the result depends on where that
        ' combo sits.
        Me.Width = cmbOptionType.Left + cmbOptionType.Width + mintMargin
    End Sub

    ''' <summary>
    ''' Sets the width to the sum of the visible panels' widths. With the Load layout and all panels
    ''' shown, that is 136 + 141 + 136 + 128 + 110 = 651. Panel positions aren't changed.
    ''' </summary>
    Private Sub AdjustWidth()
        Dim i As Integer

        If mblnShowInstrumentName Then i += pnlInstrumentName.Width
        If mblnShowSymbol Then i += pnlSymbol.Width
        If mblnShowExpiryDate Then i += pnlExpiryDate.Width
        If mblnShowStrikePrice Then i += pnlStrikePrice.Width
        If mblnShowOptionType Then i += pnlOptionType.Width

        Me.Width = i
    End Sub

    Private Sub ContractSelector_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        mblnLoadingComplete = False
        ' Unless ContractSelectorResize was set before Load, a fixed layout is applied. Panels sit
        ' side by side at x = 0, 136, 277, 413 and 541 in the order instrument, symbol, expiry,
        ' strike and option type.
        If Not mblnContractSelectorResize Then
            Me.Width = 720
            Me.Height = 40

            pnlContractSelector.SetBounds(0, 0, 696, 32)
            pnlInstrumentName.SetBounds(0, 0, 136, 32)
            lblInstrumentName.SetBounds(2, 8, 62, 21)
            cmbInstrumentName.SetBounds(64, 8, 70, 21)

            pnlSymbol.SetBounds(136, 0, 141, 32)
            lblSymbol.SetBounds(1, 8, 45, 20)
            txtSymbol.SetBounds(48, 9, 88, 20)

            pnlStrikePrice.SetBounds(413, 0, 128, 32)
            lblStrikePrice.SetBounds(2, 8, 65, 21)
            cboStrikePrices.SetBounds(67, 8, 58, 21)
            txtStrikePrice.SetBounds(67, 8, 58, 20)

            lblOptionType.SetBounds(2, 8, 56, 21)
            pnlOptionType.SetBounds(541, 0, 110, 32)
            cmbOptionType.SetBounds(53, 8, 45, 21)

            pnlExpiryDate.SetBounds(277, 0, 136, 32)
            lblExpiryDate.SetBounds(2, 8, 38, 24)
            ctlExpiryDate.SetBounds(40, 8, 96, 24)

        End If

        ' Loads symbols here only if a caller hasn't already supplied choices, so lists set
        ' through ContractSymbol before Load are kept.
        If txtSymbol.Choices Is Nothing OrElse txtSymbol.Choices.Length = 0 Then

            FillSmartSearchControl()
        End If

        ' The flag is set before the first token lookup, because PopulateCurrentToken does nothing
        ' while it is False.
        mblnLoadingComplete = True
        PopulateCurrentToken()
    End Sub

    Private Sub pnlContractSelector_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlContractSelector.SizeChanged
        ' Keeps the control as wide as its inner panel whenever that panel resizes.
        Me.Width = pnlContractSelector.Width
    End Sub

    Public Sub SetStrikePrices()
        Dim lngExpiryDate As Long
        Dim strStrikePrices() As String

        ' Needs both a symbol and an expiry. The expiry text is converted to the helper's long
        ' form before strikes are fetched.
        If txtSymbol.Text.Trim.Length > 0 AndAlso ctlExpiryDate.ExpiryDate.Length > 0 Then
            lngExpiryDate = mobjUtilityScip.GetLongExpiryDateForScript(mstrExchangeId, ctlExpiryDate.ExpiryDate, mstrMarketId)
            ' The name variant is used only for the ZALVITRO derivative market, unlike the expiry
            ' lookups, which also include VELROREN.
            If ShowNameInSymbol = True AndAlso mstrExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso mstrMarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE Then
                strStrikePrices = mobjUtilityScip.GetStrikePrices(mstrExchangeId, txtSymbol.Text.Trim, cmbInstrumentName.Text.ToUpper, lngExpiryDate, mstrMarketId, True)
                StrikePrices = strStrikePrices
            Else
                strStrikePrices = mobjUtilityScip.GetStrikePrices(mstrExchangeId, txtSymbol.Text.Trim, cmbInstrumentName.Text.ToUpper, lngExpiryDate, mstrMarketId, False)
                StrikePrices = strStrikePrices
            End If

            ' The setter has already selected index 0; with more than one strike the second entry
            ' is chosen. For {"", "100"} that is "100". An entry blanked by the setter can also
            ' land here.
            If StrikePrices.Length > 1 Then
                cboStrikePrices.SelectedIndex = 1
            End If

        End If
    End Sub

    Private Sub SetOptionTypes()
        Dim lngExpiryDate As Long
        Dim strOptionTypes() As String

        If txtSymbol.Text.Trim.Length > 0 AndAlso ctlExpiryDate.ExpiryDate.Length > 0 Then
            lngExpiryDate = mobjUtilityScip.GetLongExpiryDateForScript(mstrExchangeId, ctlExpiryDate.ExpiryDate, mstrMarketId)
            ' Fetches option types for the current symbol, instrument and expiry, clears the old
            ' list and selects the first entry, which raises cmbOptionType_SelectedValueChanged
            ' and recomputes the token.
            strOptionTypes = mobjUtilityScip.GetOptionTypes(mstrExchangeId, txtSymbol.Text.Trim, cmbInstrumentName.Text.ToUpper, lngExpiryDate, mstrMarketId, ShowNameInSymbol)
            cmbOptionType.Items.Clear()
            cmbOptionType.Text = ""
            If Me.mblnCallFromTradingRightsControl = True Then
                ' With the leading blank, index 0 selects that blank. For example, fetched types
                ' {"A", "B"} become "", "A", "B" with "" selected.
                cmbOptionType.Items.Add("")
            End If
            cmbOptionType.Items.AddRange(strOptionTypes)
            If strOptionTypes.Length > 0 Then
                cmbOptionType.SelectedIndex = 0
            End If
        End If
    End Sub

    Private Sub ctlExpiryDate_ExpiryDateLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlExpiryDate.ExpiryDateLostFocus
    End Sub
    Private mstrMCFMNF As String = ""
    ''' <summary>
    ''' Passed to GetScriptSymbols when symbols load. Setting it doesn't reload the current list.
    ''' </summary>
    Public Property MCFMNF() As String
        Get
            Return mstrMCFMNF
        End Get
        Set(ByVal Value As String)
            mstrMCFMNF = Value
        End Set
    End Property

    Private mstrRollOver As String = ""
    ''' <summary>
    ''' Same as MCFMNF: read only at the next symbol load.
    ''' </summary>
    Public Property RollOver() As String
        Get
            Return mstrRollOver
        End Get
        Set(ByVal Value As String)
            mstrRollOver = Value
        End Set
    End Property
    ''' <summary>
    ''' Also handles SelectedIndexChanged, so picking from the list and leaving the box both reload
    ''' the expiry dates.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus, txtSymbol.SelectedIndexChanged

        Try
            If String.IsNullOrWhiteSpace(txtSymbol.Text.ToUpper) Then
                Exit Sub
            End If

            ' Case and surrounding spaces are ignored. "abc " after "ABC", with an expiry list
            ' loaded, changes nothing.
            If mstrOldSymbol.Trim.ToUpper = txtSymbol.Text.Trim.ToUpper AndAlso ctlExpiryDate.ExpiryDates IsNot Nothing Then
            Else
                If Not mblnDoNotFireAnyEvent Then
                    mblnDoNotFireAnyEvent = True
                    ' Forcing the first expiry to be selected means a new symbol always starts on
                    ' its earliest listed expiry, whatever SelectFirstExpiryDate was set to.
                    ctlExpiryDate.SelectFirstExpiryDate = True
                    If ShowNameInSymbol = True AndAlso mstrExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso (mstrMarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE OrElse mstrMarketId = Constants.General.SELRANEX_VELROREN_VALUE) Then
                        'Show Name in Symbol
                        ctlExpiryDate.ExpiryDates = mobjUtilityScip.GetExpiryDates(mstrExchangeId, mstrMarketId, txtSymbol.Text, cmbInstrumentName.Text, False, True)

                    Else
                        ctlExpiryDate.ExpiryDates = mobjUtilityScip.GetExpiryDates(mstrExchangeId, mstrMarketId, txtSymbol.Text, cmbInstrumentName.Text, False, False)

                    End If
                    ' Events go back on before strikes and option types load, so the selections
                    ' made there raise their public events and recompute the token.
                    mblnDoNotFireAnyEvent = False
                    SetStrikePrices()
                    SetOptionTypes()
                End If
                ' Updated even when events were suppressed and no reload happened, so a later
                ' visit with the same symbol won't reload unless the expiry list is Nothing.
                mstrOldSymbol = txtSymbol.Text.Trim.ToUpper
            End If

            If Not mblnDoNotFireAnyEvent Then
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in ContractSelector.txtSymbol_LostFocus() : " + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Nothing happens before Load completes. On an exception the error is logged, the token is
    ''' reset to zero and the contract keeps its previous value.
    ''' </summary>
    Public Sub PopulateCurrentToken()
        If mblnLoadingComplete Then
            Try
                ' Only exchange, market, symbol, instrument and expiry decide whether a lookup
                ' runs. When they fail the check, the token is 0 but mobjCurrentContract keeps its
                ' earlier value.
                If CheckParameters(mstrExchangeId, mstrMarketId, txtSymbol.Text, cmbInstrumentName.Text, ctlExpiryDate.ExpiryDate, txtStrikePrice.Text, cmbOptionType.Text) Then
                    ' The expiry goes through the same long conversion as the strike lookups, and
                    ' the strike goes through ActualStrikePrice, so the scaled value is the one
                    ' matched.
                    mobjCurrentContract = mobjUtilityScip.GetScript(CInt(mstrExchangeId), CInt(mstrMarketId), txtSymbol.Text, cmbInstrumentName.Text, mobjUtilityScip.GetLongExpiryDateForScript(mstrExchangeId, ctlExpiryDate.ExpiryDate, mstrMarketId), ActualStrikePrice, cmbOptionType.Text, ShowNameInSymbol)
                    If Not mobjCurrentContract Is Nothing Then
                        mintToken = mobjCurrentContract.Id
                    Else
                        mintToken = 0
                    End If
                Else
                    mintToken = 0
                End If
            Catch ex As Exception
                mintToken = 0
                Logger.WriteLog("Error in Current Token" + ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The string ids are converted to Integer on the call. Non-numeric ids throw there, and
    ''' PopulateCurrentToken catches that and sets the token to 0. The default market "-1" fails the
    ''' first test.
    ''' </summary>
    Private Function CheckParameters(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, ByVal pstrInstrumentName As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String) As Boolean

        If pintExchangeId <= 0 OrElse pintMarketId <= 0 Then
            Return False
        ElseIf pstrSymbol.Trim.Length = 0 OrElse pstrInstrumentName.Trim.Length = 0 OrElse pstrExpiryDate.Trim.Length = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Errors are swallowed and the list is left unchanged. The name-in-symbol variant applies to
    ''' ZALVITRO derivatives and ZALVITRO VELROREN.
    ''' </summary>
    Public Sub SetExpiryDates()
        Try
            If ShowNameInSymbol = True AndAlso mstrExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso (mstrMarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE OrElse mstrMarketId = Constants.General.SELRANEX_VELROREN_VALUE) Then
                ctlExpiryDate.ExpiryDates = mobjUtilityScip.GetExpiryDates(mstrExchangeId, mstrMarketId, txtSymbol.Text, cmbInstrumentName.Text, False, True)

            Else
                ctlExpiryDate.ExpiryDates = mobjUtilityScip.GetExpiryDates(mstrExchangeId, mstrMarketId, txtSymbol.Text, cmbInstrumentName.Text, False, False)


            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' All five public events use these sender/EventArgs signatures and forward the sender and
    ''' arguments of the control that changed.
    ''' </summary>
    Public Delegate Sub SymValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub InstNameValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub ExpDateValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub StrkPrcValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub OptTypeValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)



End Class
