' Holds one order leg's instrument choice: an exchange and market pair plus either an equity
' symbol and series, a contract picked in ctlContractSelector, or a repo contract picked in
' ctlRepoContractSelector. Choosing a market runs cboMarket_SelectedIndexChanged, which sizes the
' host containers, decides which panels show and loads symbol lists or expiry dates. That data
' comes from gobjUtilitySQLScript when gblnLDBAll or gblnLDBSelf is set, and from
' BusinessLogic.ScriptDetails otherwise. SetValuesFromControl copies the screen into the
' m-prefixed fields and SetValuesToControl writes those fields back, so the public properties
' match the screen only after one of them or ValidateValues has run. ValidateValues turns the
' chosen instrument into the Token, and in the VELROREN market a BackgroundWorker hands symbol
' loading back to the UI thread.
Imports GUI
Imports Utilities
Imports Constants
Imports KeyMaps
Imports Infrastructure
Imports Search

Namespace OrderEntry
Public Class ScriptAddControl
    Inherits GUI.cmpUserControl

    ''' <summary>
    ''' Load writes this series into both txtSeries and mstrSeries, so an equity leg starts with it
    ''' even when the caller never sets Series.
    ''' </summary>
    Private Const mstrDefaultSeries As String = "EQ"

    ''' <summary>
    ''' Normally holds an exchange name rather than an id, because the Exchange setter converts
    ''' numeric input through EMS. SetValuesFromControl and the Enter key handler overwrite it with
    ''' the raw combo text.
    ''' </summary>
    Private mstrExchange As String = ""
    Private mstrMarket As String = ""
    Private mstrSymbol As String = ""
    Private mstrSeries As String = ""
    Private mstrInstrumentName As String = ""
    Private mstrExpiryDate As String = ""
    ''' <summary>
    ''' Numeric form of the expiry. SetValuesFromControl fills it only for contract markets with a
    ''' non-blank expiry text, and zeroes it for equity, debt and repo.
    ''' </summary>
    Private mlngExpiryDate As Long
    Private mstrStrikePrice As String = ""
    Private mstrOptionType As String = ""
    ''' <summary>
    ''' These five repo fields are read from ctlRepoContractSelector only in the repo branch of
    ''' SetValuesFromControl. SetValuesToControl pushes them back when the stored market id is the
    ''' repo id.
    ''' </summary>
    Private mstrSecurityType As String = ""
    Private mstrSettlementType As String = ""
    Private mstrRepoType As String = ""
    Private mstrRepoTenure As String = ""
    Private mstrMeturityDate As String = ""
    Private mlngMeturityDate As Long
    Private mobjBusinessLogic As Utilities.BusinessLogic
    ''' <summary>
    ''' When this is set, ReceiveSelectedInterfaceScript detaches its handler, closes the form and
    ''' clears the field once a selection has been handled without an early return.
    ''' </summary>
    Private mobjScriptSearchForm As Search.frmSearchContracts
    ''' <summary>
    ''' ValidateValues resets this to 0 on every call and then sets it to the Id of the matched
    ''' script or contract, so 0 means nothing was resolved.
    ''' </summary>
    Private mlngToken As Long = 0
    Private mintLegId As Integer
    Private mstrLegName As String
    ''' <summary>
    ''' Raised from the symbol boxes' LostFocus handlers, only in the equity market and only with
    ''' non-blank trimmed text. Other legs can pass the text to ReceiveEquitySymbolChangedEvent.
    ''' </summary>
    Public Event EquitySymbolChanged(ByVal pstrSymbol As String)
    ''' <summary>
    ''' When set, non-equity markets use the wide VELROREN host layout.
    ''' </summary>
    Public mblnIsOnlyVELROREN As Boolean = False 'To check whether the flag for VELRORENMarket is On or Off R2.4
    ''' <summary>
    ''' Lets PopulateVELRORENSymbol_ThreadSafe call itself again through Invoke, so the second call
    ''' runs on the UI thread.
    ''' </summary>
    Public Delegate Sub PopulateVELRORENSymbol_Delegate(ByVal Label As ContractSelector.ContractSelector)

    Public Property LegID() As Integer
        Get
            Return mintLegId
        End Get
        Set(ByVal Value As Integer)
            mintLegId = Value
        End Set
    End Property

    Public Property LegName() As String
        Get
            Return mstrLegName
        End Get
        Set(ByVal Value As String)
            mstrLegName = Value
        End Set
    End Property

    ''' <summary>
    ''' Any assigned value disables the exchange combo, because the value is never read. Load,
    ''' ReleaseVELRORENMarket and SetValuesToControl turn it back on.
    ''' </summary>
    Public WriteOnly Property SetExchangeReadOnly() As Boolean
        Set(ByVal Value As Boolean)
            cboExchange.Enabled = False
        End Set
    End Property

    ''' <summary>
    ''' Any assigned value disables the market combo, because the value is never read. mstrMarket
    ''' must already hold the market (for example through the Market property), since the exchange
    ''' list is rebuilt from that market's id.
    ''' </summary>
    Public WriteOnly Property SetMarketReadOnly() As Boolean
        Set(ByVal Value As Boolean)
            cboMarket.Enabled = False

            If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.EMS Is Nothing Then
                Dim strExchangesForMarket As String()

                strExchangesForMarket = mobjBusinessLogic.EMS.GetValidExchanges( _
                                                    Integer.Parse(mobjBusinessLogic.EMS.GetMarketId(mstrMarket)))

                ' The handler is detached before the items are cleared and refilled. Otherwise the
                ' selection change would run cboExchange_SelectedIndexChanged, which calls
                ' OnExchangesChanged and repopulates the market combo.
                RemoveHandler cboExchange.SelectedIndexChanged, AddressOf cboExchange_SelectedIndexChanged

                cboExchange.Items.Clear()
                cboExchange.Items.AddRange(strExchangesForMarket)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns an empty string whenever BusinessLogic or its EMS is missing, even if a value is
    ''' stored. A numeric stored value such as "1" comes back as GetExchangeString("1"), and any
    ''' other text comes back unchanged.
    ''' </summary>
    Public Property Exchange() As String
        Get
            If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.EMS Is Nothing Then

                Dim strExchange As String = ""
                If Not mstrExchange Is Nothing AndAlso IsNumeric(mstrExchange) Then
                    strExchange = mobjBusinessLogic.EMS.GetExchangeString(mstrExchange)
                Else
                    strExchange = mstrExchange
                End If
                Return strExchange
            End If

            Return ""
        End Get
        Set(ByVal Value As String)
            ' The value is dropped silently while BusinessLogic or EMS is missing, so
            ' BusinessLogic has to be assigned before Exchange.
            If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.EMS Is Nothing Then

                If Not Value Is Nothing AndAlso IsNumeric(Value) Then
                    mstrExchange = mobjBusinessLogic.EMS.GetExchangeString(Value)
                Else
                    mstrExchange = Value
                End If

            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same rules as Exchange: an empty string without EMS, numeric ids turned into names
    ''' through GetMarketString, and a setter that ignores the value until BusinessLogic is set.
    ''' </summary>
    Public Property Market() As String
        Get
            If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.EMS Is Nothing Then
                Dim strMarket As String = ""
                If Not mstrMarket Is Nothing AndAlso IsNumeric(mstrMarket) Then
                    strMarket = mobjBusinessLogic.EMS.GetMarketString(mstrMarket)
                Else
                    strMarket = mstrMarket
                End If
                Return strMarket
            End If
            Return ""
        End Get
        Set(ByVal Value As String)
            If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.EMS Is Nothing Then
                If Not Value Is Nothing AndAlso IsNumeric(Value) Then
                    mstrMarket = mobjBusinessLogic.EMS.GetMarketString(Value)
                Else
                    mstrMarket = Value
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Locks the bar to ZALVITRO and the given market and shows the VELROREN inputs. A Nothing value is
    ''' ignored.
    ''' </summary>
    Public Property SetnFixVELRORENMarket() As String
        Get
            Return cboMarket.Text
        End Get
        Set(ByVal pstrMarket As String)

            ' The exchange text is set before the market text. When the text matches a list item,
            ' the exchange change handling can refill the market list before the market is
            ' applied.
            If Not pstrMarket Is Nothing Then
                cboExchange.Text = "ZALVITRO"
                cboMarket.Text = pstrMarket
                cboMarket.Enabled = False
                cboExchange.Enabled = False
                pnlVELROREN.Visible = True
                pnlSymbol.Visible = True
                cboMCFMNF.Focus()

                ' Clearing both filters means the contract selector starts with no MCF/MNF or
                ' rollover restriction until the user picks one in cboMCFMNF or cboRollOver.
                ctlContractSelector.MCFMNF = ""
                ctlContractSelector.RollOver = ""
            End If

        End Set
    End Property

    ''' <summary>
    ''' Undoes SetnFixVELRORENMarket. The exchange text is left as it was.
    ''' </summary>
    Public Sub ReleaseVELRORENMarket()
        ' The market combo is re-enabled and emptied and both VELROREN panels are hidden. The
        ' selector filters are reset in the same way as when the market was fixed.
        cboMarket.Enabled = True
        cboMarket.Text = Nothing
        cboExchange.Enabled = True

        pnlVELROREN.Visible = False
        pnlSymbol.Visible = False
        ctlContractSelector.MCFMNF = ""
        ctlContractSelector.RollOver = ""

    End Sub

    ''' <summary>
    ''' The symbol goes into whichever symbol box is currently visible, ZALVITRO or NSE.
    ''' </summary>
    Public Property Symbol() As String
        Get
            Return mstrSymbol
        End Get
        Set(ByVal Value As String)
            ' The getter returns the field and not the text box, so text typed by the user is not
            ' visible here until SetValuesFromControl has run.
            mstrSymbol = Value
            If txtSymbol.Visible = True Then
                txtSymbol.Text = Value
            Else
                txtSymbolNSE.Text = Value
            End If
        End Set
    End Property

    Public Property Series() As String
        Get
            Return mstrSeries
        End Get
        Set(ByVal Value As String)
            mstrSeries = Value
        End Set
    End Property

    Public Property InstrumentName() As String
        Get
            Return mstrInstrumentName
        End Get
        Set(ByVal Value As String)
            mstrInstrumentName = Value
        End Set
    End Property


    Public Property ExipiryDate() As String
        Get
            Return mstrExpiryDate
        End Get
        Set(ByVal Value As String)
            mstrExpiryDate = Value
        End Set
    End Property

    Public Property ExipiryDateLong() As Long
        Get
            Return mlngExpiryDate
        End Get
        Set(ByVal Value As Long)
            mlngExpiryDate = Value
        End Set
    End Property

    Public Property StrikePrice() As String
        Get
            Return mstrStrikePrice
        End Get
        Set(ByVal Value As String)
            mstrStrikePrice = Value
        End Set
    End Property

    Public Property OptionType() As String
        Get
            Return mstrOptionType
        End Get
        Set(ByVal Value As String)
            mstrOptionType = Value
        End Set
    End Property

    ''' <summary>
    ''' Meaningful only after ValidateValues. It is 0 when validation failed or no matching script
    ''' or contract was found.
    ''' </summary>
    Public ReadOnly Property Token() As Long
        Get
            Return mlngToken
        End Get
    End Property

    Public Property BusinessLogic() As Utilities.BusinessLogic
        Get
            Return mobjBusinessLogic
        End Get
        Set(ByVal Value As Utilities.BusinessLogic)
            mobjBusinessLogic = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter reads only the symbol panel, while the setter shows or hides both the symbol
    ''' panel and the company name panel.
    ''' </summary>
    Public Property SymbolVisible() As Boolean
        Get
            Return Me.pnlSymbol.Visible
        End Get
        Set(ByVal Value As Boolean)
            Me.pnlSymbol.Visible = Value
            Me.pnlCompanyName.Visible = Value
        End Set
    End Property

    Private Sub ScriptAddControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' All four panels are hidden before the combos are filled. Writing the combo texts can run
        ' the market change handler, which decides which panels to show, and the checks below then
        ' see its result.
        pnlSeries.Visible = False
        pnlContract.Visible = False
        pnlContractSearch.Visible = False
        pnlRepoContract.Visible = False

        PopulateControls()

        ' For example, when the restored market is a derivative market, the contract search panel
        ' is visible at this point, and selecting the first instrument name cascades into the
        ' selector's other lists.
        If pnlContractSearch.Visible Then
            ' Select the first instrument name so 
            ' rest of the combo are filled
            ctlContractSelector.SelectFirstInstrumentName()
        End If

        If pnlRepoContract.Visible Then
            ' Select the first contract of the first Security type so 
            ' rest of the combo are filled
            ctlRepoContractSelector.SelectFirstSecurityType()
        End If

        ' Series is equal to EQ
        txtSeries.Text = mstrDefaultSeries
        ' The field is set together with the text box so that Series returns the default even
        ' before SetValuesFromControl runs.
        mstrSeries = mstrDefaultSeries

        ' The default exchange is applied only on a single-leg frmScripAdd with an enabled
        ' exchange combo, so multi-leg windows and fixed exchanges keep what they already show.
        If Not CType(Me.ParentForm, frmScripAdd) Is Nothing Then

            ' Added check for clearing the Exchnage Combo only if its enabled
            If Me.cboExchange.Enabled Then
                If CType(Me.ParentForm, frmScripAdd).mintNumberOfLegs = 1 Then
                    ' Select the default Exchange
                    cboExchange.Text = gstrDefaultExchange
                End If
            End If

        End If
        ' Both combos end up enabled after Load, whatever read-only setters ran before it.
        Me.cboMarket.Enabled = True
        Me.cboExchange.Enabled = True
    End Sub

    Private Sub ctlContractSelector_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlContractSelector.SizeChanged
        ' The panel takes the selector's width and keeps its own height, so a wider contract
        ' selector is not clipped.
        Me.pnlContract.Size = New Size(Me.ctlContractSelector.Size.Width, Me.pnlContract.Size.Height)
    End Sub

    ''' <summary>
    ''' Needs a parent and a grandparent container and, for equity, a frmScripAdd as ParentForm,
    ''' because it resizes those hosts directly. Minimum, maximum and actual size are all set to one
    ''' value, which locks the host at that size.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        Dim blnResult As Boolean = False
        Dim intExchangeId As Integer
        Dim intMarketId As Integer

        ' Always hide the VELROREN panel
        pnlVELROREN.Visible = False

        ' Both ids stay 0 when a combo is blank or EMS is missing, and the id comparisons further
        ' down then use that 0.
        If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.EMS Is Nothing Then

            ' Some operations can be procedded only when Exchange is selected
            If cboExchange.Text.Trim <> "" Then
                intExchangeId = mobjBusinessLogic.EMS.GetExchangeId(cboExchange)

            End If
            If cboMarket.Text.Trim <> "" Then
                intMarketId = mobjBusinessLogic.EMS.GetMarketId(cboMarket)
            End If

        End If

        ' For equity with several legs the height is 35 per leg plus 40. For example, three legs
        ' give 35 * 3 + 40 = 145 at a width of 1000, while a single leg uses 900 by 70.
        If cboMarket.Text.Trim.ToUpper = Constants.General.SELRANEX_EQUITY.ToUpper Then

            '   Hide the the Company name and Symbol panel 
            'when Equity is selected
            If CType(Me.ParentForm, frmScripAdd).mintNumberOfLegs > 1 Then

                '   Size the ScriptAddControl as buysellcontrol
                'will grow due to resize of ScriptAddControl
                Me.Parent.Parent.SuspendLayout()
                Me.Parent.Parent.MinimumSize = New Size(1000, 35 * CType(Me.ParentForm, frmScripAdd).mintNumberOfLegs + 40)
                Me.Parent.Parent.MaximumSize = New Size(1000, 35 * CType(Me.ParentForm, frmScripAdd).mintNumberOfLegs + 40)
                Me.Parent.Parent.Size = New Size(1000, 35 * CType(Me.ParentForm, frmScripAdd).mintNumberOfLegs + 40)
                Me.Parent.Size = New Size(1000, 35 * CType(Me.ParentForm, frmScripAdd).mintNumberOfLegs + 40)
            Else
                '   Size the ScriptAddControl as buysellcontrol
                'will grow due to resize of ScriptAddControl
                Me.Parent.Parent.SuspendLayout()
                Me.Parent.Parent.MinimumSize = New Size(900, 70)
                Me.Parent.Parent.MaximumSize = New Size(900, 70)
                Me.Parent.Parent.Size = New Size(900, 70)
                Me.Parent.Size = New Size(900, 70)
            End If

        Else
            ' Non-equity markets use a width of 1000 with the same height rule (one leg gives 1000
            ' by 70). The VELROREN-only flag overrides both cases.
            If Not Me.mblnIsOnlyVELROREN Then
                '   Size the ScriptAddControl as buysellcontrol
                'will grow due to resize of ScriptAddControl
                If Not Me.ParentForm Is Nothing Then
                    If CType(Me.ParentForm, frmScripAdd).mintNumberOfLegs > 1 Then
                        Me.Parent.Parent.SuspendLayout()
                        Me.Parent.Parent.MinimumSize = New Size(1000, 35 * CType(Me.ParentForm, frmScripAdd).mintNumberOfLegs + 40)
                        Me.Parent.Parent.MaximumSize = New Size(1000, 35 * CType(Me.ParentForm, frmScripAdd).mintNumberOfLegs + 40)
                        Me.Parent.Parent.Size = New Size(1000, 35 * CType(Me.ParentForm, frmScripAdd).mintNumberOfLegs + 40)
                        Me.Parent.Size = New Size(1000, 35 * CType(Me.ParentForm, frmScripAdd).mintNumberOfLegs + 40)
                    Else
                        Me.Parent.Parent.SuspendLayout()
                        Me.Parent.Parent.MinimumSize = New Size(1000, 70)
                        Me.Parent.Parent.MaximumSize = New Size(1000, 70)
                        Me.Parent.Parent.Size = New Size(1000, 70)
                        Me.Parent.Size = New Size(1000, 70)
                    End If
                End If

            Else
                Me.Parent.Parent.SuspendLayout()
                ' VELROREN-only mode uses a wider fixed host (1250) for every non-equity market.
                Me.Parent.Parent.MinimumSize = New Size(1250, 70)
                Me.Parent.Parent.MaximumSize = New Size(1250, 70)
                Me.Parent.Parent.Size = New Size(1250, 70)
                Me.Parent.Size = New Size(1250, 70)
            End If
        End If

        ' blnResult is True only for the equity market. Derivative, currency and commodities set
        ' it to False explicitly, and any other market, such as repo or debt, keeps its initial
        ' False.
        If cboMarket.Text.Trim.ToUpper = Constants.General.SELRANEX_EQUITY.ToUpper Then
            blnResult = True
            pnlSeries.Enabled = True
        Else
            Select Case cboMarket.Text.Trim.ToUpper
                Case Constants.General.SELRANEX_DERIVATIVE.ToUpper, _
                     Constants.General.SELRANEX_CURRENCY.ToUpper, _
                     Constants.General.SELRANEX_COMMODITIES.ToUpper
                    blnResult = False
            End Select
        End If

        ' One stack trace is taken here and searched by method name below to find out which caller
        ' started this handler.
        Dim mystack As StackTrace = New StackTrace()

        If mystack.ToString().Trim().IndexOf("frmMultiLegMW.frmMultiLegMW_KeyDown(Object, KeyEventArgs)") = -1 Then
            Me.pnlCompanyName.Visible = blnResult
            Me.pnlSymbol.Visible = blnResult

        Else

            Me.pnlCompanyName.Visible = blnResult
            Me.pnlSymbol.Visible = blnResult
        End If


        ' When the handler runs inside the SetMarketReadOnly setter (its setter method name
        ' appears on the stack), panel visibility and data loading are skipped and only the sizing
        ' above applies.
        If mystack.ToString().Trim().IndexOf("set_SetMarketReadOnly") = -1 Then

            ' Layout is suspended only on the selector that is about to be shown, and resumed once
            ' its panel visibility has been set.
            If intMarketId = Constants.General.SELRANEX_REPO_VALUE Then
                Me.ctlRepoContractSelector.SuspendLayout()
            Else
                Me.ctlContractSelector.SuspendLayout()
            End If
            Me.pnlSeries.Visible = blnResult
            Me.pnlSecuritySearch.Visible = blnResult
            ' Repo shows only the repo panel and hides both contract panels. Other non-equity
            ' markets show the contract panels and hide the repo panel. Equity hides both
            ' selectors and shows the series and security search panels.
            If intMarketId = Constants.General.SELRANEX_REPO_VALUE Then
                Me.pnlRepoContract.Visible = Not blnResult
                Me.pnlContractSearch.Visible = blnResult
                Me.ctlRepoContractSelector.ResumeLayout()
                Me.pnlContract.Visible = False
                Me.pnlContractSearch.Visible = False
            Else
                Me.pnlContract.Visible = Not blnResult
                Me.pnlContractSearch.Visible = Not blnResult
                Me.ctlContractSelector.ResumeLayout()
                Me.pnlRepoContract.Visible = False
            End If

            ' Handle the interface changes required

            If gblnLDBAll OrElse gblnLDBSelf Then
                ' Local database mode for a non-equity market other than repo: the selector gets
                ' the exchange and market and the expiry dates from gobjUtilitySQLScript, then
                ' selects its first instrument. Repo loads nothing on this path.
                If Not blnResult Then
                    If intMarketId <> Constants.General.SELRANEX_REPO_VALUE Then
                        ctlContractSelector.SetExchangeMarket( _
                            mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), _
                            mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))

                        ctlContractSelector.ExpiryDates = gobjUtilitySQLScript.FetchScriptExpiryDates(intExchangeId, mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))
                        ctlContractSelector.SelectFirstInstrumentName()
                    End If

                Else
                    ' Inside the equity branch, the VELROREN panel and its two combos are filled
                    ' only when the exchange id is ZALVITRO and the market id also equals
                    ' SELRANEX_VELROREN_VALUE.
                    If intExchangeId = Constants.General.EX_ZALVITRO_VALUE _
                        AndAlso intMarketId = Constants.General.SELRANEX_VELROREN_VALUE Then
                        pnlVELROREN.Visible = True

                        Fill_MCFMNF()
                        Fill_RollOver()
                        ' For VELRORENMarket Two textboxes are to be displayed
                    Else
                        pnlVELROREN.Visible = False
                    End If

                    ' If the current Exchange is ZALVITRO
                    ' then, use the ZALVITRO (If not, then use NSE)
                    If intExchangeId = Constants.General.EX_ZALVITRO_VALUE Then

                        ' Equity Choices
                        ' If equity choices for ZALVITRO is not set then, set it
                        If txtSymbol.Choices.Length <= 0 Then
                            txtSymbol.Choices = gobjZALVITRO_EQ_Symbols
                        End If

                        If txtCompanyName.Choices.Length <= 0 Then
                            txtCompanyName.Choices = gobjZALVITRO_EQ_CompanyNames
                        End If

                        txtSymbol.Visible = True
                        txtCompanyName.Visible = True

                        txtSymbolNSE.Visible = False
                        txtCompanyNSE.Visible = False

                    Else

                        ' Equity Choices
                        ' If equity choices for NSE is not set then, set it
                        If txtSymbolNSE.Choices.Length <= 0 Then
                            txtSymbolNSE.Choices = gobjNSE_EQ_Symbols
                        End If

                        If txtCompanyNSE.Choices.Length <= 0 Then
                            txtCompanyNSE.Choices = gobjNSE_EQ_CompanyNames
                        End If

                        txtSymbol.Visible = False
                        txtCompanyName.Visible = False

                        txtSymbolNSE.Visible = True
                        txtCompanyNSE.Visible = True

                    End If

                End If

            ElseIf Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.ScriptDetails Is Nothing Then

                ' Runs only when neither local database flag is set and ScriptDetails exists.
                ' Otherwise nothing below is loaded.
                If Not blnResult Then
                    If intMarketId = Constants.General.SELRANEX_REPO_VALUE Then
                        ' Repo sets up the repo selector and selects its first security type so
                        ' that its dependent lists fill.
                        ctlRepoContractSelector.SetExchangeMarket( _
                            mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), _
                            mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))
                        ctlRepoContractSelector.SelectFirstSecurityType()
                    Else
                        ctlContractSelector.SetExchangeMarket( _
                            mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), _
                            mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))
                        ctlContractSelector.ExpiryDates = mobjBusinessLogic.ScriptDetails.FetchScriptExpiryDates(intExchangeId, mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))
                        ctlContractSelector.SelectFirstInstrumentName()

                        ' Compares the market text and not the id, so only the exact
                        ' SELRANEX_VELROREN text reaches the VELROREN branch.
                        If intExchangeId = Constants.General.EX_ZALVITRO_VALUE _
                                AndAlso cboMarket.Text.Trim = Constants.General.SELRANEX_VELROREN Then
                            '       This is a bug in the UI.
                            'The problem occures when
                            'one is trying to search VELRORENMarket for ZALVITRO using F4-Detail Search.
                            'Because, the below piece of code
                            'is setting the visibility property of the
                            'cboMarket Control , when the cboMarket
                            'is invisible (it is intentionally being made invisible-
                            'because of the Exchange setting)
                            'which, in turn sets the Visibility
                            'property of the Panels to "True" whereas,
                            'as per the Exchange settings (LDB Settings) the visibility 
                            'of these panels should be set to "False".
                            'For e.g: if Exchange is ZALVITRO and segment is equity
                            'then, ALL the panels except
                            'the Symbol panel and the Company NAme Panel should not be visible.
                            'so, therefore, the panels are being set as invisible
                            'on the setting of the Exchange.From Logfiles,it is clear
                            'that on the final setting of the Visibility property of the Panels
                            'the Visibility properties of Company nad Symbol Panels are being set to "True".
                            'which makes the other panels too visible
                            'Therefore, the below If condition ensures
                            'that  the "symbol" and the "Company" Panels are visible only
                            'when the user shifts from the cboEchange to the cboMarket
                            'and makes a selection (i.e when the cboMarket is Visible)

                            If Not Me.cboMarket.Enabled Then
                                Me.pnlVELROREN.Visible = True
                                Me.pnlSymbol.Visible = True
                            Else

                                Me.pnlVELROREN.Visible = False
                                Me.pnlSymbol.Visible = False
                            End If

                            ' RunWorkerAsync throws InvalidOperationException while the worker is
                            ' still busy, so a second market change during loading simply skips
                            ' the restart.
                            If Not F4_WkThread_Symbol.IsBusy Then
                                F4_WkThread_Symbol.RunWorkerAsync()
                            End If

                            ' In VELROREN the symbol comes from the contract selector that the worker
                            ' fills, so the equity symbol boxes and their label stay hidden.
                            Me.txtSymbolNSE.Visible = False
                            Me.txtSymbol.Visible = False
                            Me.lblSymbol.Visible = False
                            Fill_MCFMNF()
                            Fill_RollOver()
                        Else

                            Me.pnlVELROREN.Visible = False
                        End If

                    End If

                Else

                    ' The equity path in ScriptDetails mode follows the local database rules for
                    ' the two box pairs, and also shows lblSymbol again, which the VELROREN branch
                    ' hides.
                    If intExchangeId = Constants.General.EX_ZALVITRO_VALUE Then

                        ' Equity Choices
                        ' If equity choices for ZALVITRO is not set then, set it
                        If txtSymbol.Choices.Length <= 0 Then
                            txtSymbol.Choices = gobjZALVITRO_EQ_Symbols
                        End If

                        If txtCompanyName.Choices.Length <= 0 Then
                            txtCompanyName.Choices = gobjZALVITRO_EQ_CompanyNames
                        End If

                        txtSymbol.Visible = True
                        txtCompanyName.Visible = True

                        txtSymbolNSE.Visible = False
                        txtCompanyNSE.Visible = False

                        lblSymbol.Visible = True
                    Else

                        ' Equity Choices
                        ' If equity choices for NSE is not set then, set it
                        If txtSymbolNSE.Choices.Length <= 0 Then
                            txtSymbolNSE.Choices = gobjNSE_EQ_Symbols
                        End If

                        If txtCompanyNSE.Choices.Length <= 0 Then
                            txtCompanyNSE.Choices = gobjNSE_EQ_CompanyNames
                        End If

                        txtSymbol.Visible = False
                        txtCompanyName.Visible = False

                        txtSymbolNSE.Visible = True
                        txtCompanyNSE.Visible = True

                        lblSymbol.Visible = True
                    End If

                End If

            End If
        End If
        ' Focus goes back to the market combo after every change, including changes driven by
        ' code.
        cboMarket.Focus()

    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        ' Requires EMS. Without it, changing the exchange neither refills the markets nor reruns
        ' the market logic.
        If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.EMS Is Nothing Then

            Dim intExchangeId As Integer

            ' Some operations can be procedded only when Exchange is selected
            If cboExchange.Text.Trim <> "" Then
                intExchangeId = mobjBusinessLogic.EMS.GetExchangeId(cboExchange)
            End If

            ' OnExchangesChanged refills cboMarket for the new exchange. SELRANEX_OFS is then
            ' removed, so that market cannot be picked in this control.
            mobjBusinessLogic.EMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing, False)

            cboMarket.Items.Remove(Constants.General.SELRANEX_OFS)

            ' Patch for FID 14.0 Market for all Buy Sell ScriptControls should be same
            'The condition that the cboMarket should not be enabled means that it has just come on the UI
            'this check is to enable the below event when the control enters from the F4 Script Selection Window of the Multileg MW 

            If cboMarket.Text.Trim <> "" AndAlso Not Me.cboMarket.Enabled Then
                ' Passing Nothing for the sender and the arguments is enough, because the market
                ' handler reads neither of them.
                cboMarket_SelectedIndexChanged(Nothing, Nothing)
            End If

        End If

    End Sub


#Region "Security Search"

    ''' <summary>
    ''' Both search buttons share this handler. The ids stay 0 without EMS, and the fields are
    ''' refreshed from the screen before the active market watch's ScriptSearch is called with the
    ''' ids.
    ''' </summary>
    Private Sub SeachScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContractSearch.Click, btnSecuritySearch.Click
        Dim intExchangeId As Integer
        Dim intMarketId As Integer

        If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.EMS Is Nothing Then
            intExchangeId = mobjBusinessLogic.EMS.GetExchangeId(cboExchange)
            intMarketId = mobjBusinessLogic.EMS.GetMarketId(cboMarket)
        End If

        SetValuesFromControl()

        CType(Me.ParentForm, Global.frmScripAdd).setActiveMW.ScriptSearch(intExchangeId, intMarketId)
    End Sub

    ''' <summary>
    ''' Handles a search result. Results whose caller window handle hash differs from this control's
    ''' are ignored. Only the first script is ever used: either it fills the contract selector or it
    ''' fills the equity boxes.
    ''' </summary>
    Private Sub ReceiveSelectedInterfaceScript(ByVal sender As Object, ByVal e As Search.ISearchEventArgs)
        Dim objScripts As Utilities.ScriptCollection
        Dim objScript As Utilities.IScript

        Try
            objScripts = e.Script

            ' If there is a Caller form
            ' then, check whether the searhced script belongs
            ' to the same caller form

            If Not e.Caller Is Nothing Then
                ' A Nothing caller is not filtered, so a result without a caller is applied to
                ' this control.
                If Me.Handle.GetHashCode <> e.Caller.Handle.GetHashCode Then

                    ' The Script was not searched from
                    ' this form
                    Return
                End If
            End If

            If Not objScripts Is Nothing Then
                If objScripts.Count > 0 Then

                    'Same symbols of ZALVITRO between equity and FO are handled
                    Dim intScript As Integer

                    For intScript = 0 To objScripts.Count - 1

                        objScript = objScripts.Item(intScript)

                        ' If the selected script is 
                        ' Derivatives
                        ' then, the ParinetForm of this control (to be exact
                        ' Buy Sell Control) should be 
                        ' asked to display the Derivatives Tab
                        If objScript.MarketId >= Constants.General.SELRANEX_DERIVATIVE_VALUE Then
                            ClearContract(ctlContractSelector)
                            SetContractInterface(objScript)

                            ' For the time being, process all the objScripts
                            ' but only the 1st object of derivatives
                            objScript = Nothing

                            Exit For
                        Else


                            ' The symbol and company name go into whichever pair of boxes is
                            ' visible, and the series comes from the same script. Returning here
                            ' leaves mobjScriptSearchForm untouched.
                            If Me.txtSymbol.Visible Then
                                txtSymbol.Text = objScript.Symbol
                                txtCompanyName.Text = CType(objScript, Utilities.SecurityBase).CompanyName
                            Else
                                txtSymbolNSE.Text = objScript.Symbol
                                txtCompanyNSE.Text = CType(objScript, Utilities.SecurityBase).CompanyName

                            End If

                            txtSeries.Text = CType(objScripts.Item(intScript), Utilities.SecurityBase).Series
                            mstrSymbol = objScript.Symbol
                            If Me.txtSymbol.Visible Then
                                txtSymbol.Focus()
                            Else

                                txtSymbolNSE.Focus()
                            End If
                            Return

                        End If
                    Next
                End If
            End If

            ' finally, release all unwanted object
            If Not mobjScriptSearchForm Is Nothing Then
                RemoveHandler mobjScriptSearchForm.SelectionFinished, AddressOf ReceiveSelectedInterfaceScript
                mobjScriptSearchForm.Close()
                mobjScriptSearchForm = Nothing
            End If
        Catch ex As Exception
            ' Any exception, for example a script that cannot be cast to SecurityBase, is logged
            ' and the cursor is reset, and the error does not reach the caller.
            Me.Cursor = Cursors.Default
            Logger.WriteLog("Error in ReceiveSelectedInterfaceScript: " & ex.Message)
        End Try
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Copies the contract's display values into the contract selector. The option type is written
    ''' twice, through OptionType and through SetOptionType. A Nothing contract changes nothing.
    ''' </summary>
    Private Sub SetContractInterface(ByVal pobjContract As Utilities.ContractBase)
        If Not pobjContract Is Nothing Then

            ctlContractSelector.InstrumentName = pobjContract.InstrumentName
            ctlContractSelector.Symbol = pobjContract.Symbol
            ctlContractSelector.ExpiryDate = pobjContract.DisplayExpiryDate

            ctlContractSelector.DisplayStrikePrice = pobjContract.DisplayStrikePrice
            ctlContractSelector.OptionType = pobjContract.OptionType
            ctlContractSelector.SetOptionType = pobjContract.OptionType

        End If
    End Sub

#End Region

#Region "Validate Script"

    ''' <summary>
    ''' Without EMS the combo stays as it is, so no exchanges can be chosen.
    ''' </summary>
    Private Sub PopulateExchange()
        If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.EMS Is Nothing Then
            mobjBusinessLogic.EMS.FillExchangeCombo(cboExchange, False)
        End If
    End Sub

    Private Sub PopulateMarket()
        If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.EMS Is Nothing Then
            mobjBusinessLogic.EMS.FillMarketCombo(cboMarket, False)
        End If
    End Sub

    ''' <summary>
    ''' The lists are filled before SetValuesToControl writes the stored exchange and market, so
    ''' that those texts can match list items.
    ''' </summary>
    Private Sub PopulateControls()
        PopulateExchange()
        PopulateMarket()

        SetValuesToControl()
    End Sub

    ''' <summary>
    ''' The market text decides where values come from. Equity and debt read the symbol boxes and
    ''' series, repo reads the repo selector, and every other market reads the contract selector.
    ''' Fields that do not apply to the chosen market are cleared.
    ''' </summary>
    Private Sub SetValuesFromControl()
        ' Set Exchange and Market  
        mstrExchange = cboExchange.Text
        mstrMarket = cboMarket.Text

        ' Set other controls
        If mstrMarket.Trim.ToUpper = Constants.General.SELRANEX_EQUITY.ToUpper OrElse mstrMarket.Trim.ToUpper = Constants.General.SELRANEX_DEBT.ToUpper Then
            ' The symbol is read from whichever box is visible. The ZALVITRO and NSE boxes are never
            ' shown together.
            mstrSymbol = IIf(txtSymbol.Visible, txtSymbol.Text, txtSymbolNSE.Text)
            mstrSeries = txtSeries.Text
            mstrInstrumentName = ""
            mstrExpiryDate = ""
            mlngExpiryDate = 0
            mstrStrikePrice = ""
            mstrOptionType = ""

        ElseIf mstrMarket.Trim.ToUpper = Constants.General.SELRANEX_REPO.ToUpper Then
            ' REPO

            mstrSymbol = ctlRepoContractSelector.Symbol
            mstrSeries = ""
            mstrInstrumentName = ""
            mstrExpiryDate = ""
            mlngExpiryDate = 0
            mstrStrikePrice = ""
            mstrOptionType = ""

            'REFERENCE: REPO implementation as pr FID 27.0 in ITP dated 12 Aug 2009
            mstrSecurityType = ctlRepoContractSelector.SecurityType
            mstrSettlementType = ctlRepoContractSelector.SettlementType
            mstrRepoType = ctlRepoContractSelector.RepoType
            mstrRepoTenure = ctlRepoContractSelector.RepoTenure
            mstrMeturityDate = ctlRepoContractSelector.MaturityDate

        Else

            mstrSymbol = ctlContractSelector.Symbol
            mstrSeries = ""
            mstrInstrumentName = ctlContractSelector.InstrumentName
            mstrExpiryDate = ctlContractSelector.ExpiryDate

            ' The long expiry comes from gobjUtilitySQLScript in local database mode and from
            ' ScriptDetails otherwise. Both take the exchange id, the selector's expiry text and
            ' the market id.
            If mstrExpiryDate.Trim <> "" Then
                If gblnLDBAll OrElse gblnLDBSelf Then
                    mlngExpiryDate = gobjUtilitySQLScript.GetLongExpiryDateForScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(mstrExchange)), ctlContractSelector.ExpiryDate, mobjBusinessLogic.EMS.GetMarketId(mstrMarket))
                Else
                    mlngExpiryDate = mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript( _
                        CInt(mobjBusinessLogic.EMS.GetExchangeId(mstrExchange)), _
                        ctlContractSelector.ExpiryDate, _
                        mobjBusinessLogic.EMS.GetMarketId(mstrMarket))
                End If
            End If

            mstrStrikePrice = ctlContractSelector.DisplayStrikePrice
            mstrOptionType = ctlContractSelector.OptionType

        End If
    End Sub

    ''' <summary>
    ''' Takes the market id from gobjUtilityEMS and not from BusinessLogic, so this part works
    ''' before BusinessLogic is assigned. Markets other than equity, repo, derivative, currency and
    ''' commodities get only their combo texts restored.
    ''' </summary>
    Private Sub SetValuesToControl()
        Dim intMarketId As Integer

        ' Set Exchange and Market  
        cboExchange.Text = mstrExchange
        cboMarket.Text = mstrMarket
        cboExchange.Enabled = True
        cboMarket.Enabled = True

        intMarketId = gobjUtilityEMS.GetMarketId(mstrMarket)

        ' Set other controls
        If (intMarketId = Constants.General.SELRANEX_EQUITY_VALUE) Then
            If txtSymbol.Visible Then
                txtSymbol.Text = mstrSymbol
            Else
                txtSymbolNSE.Text = mstrSymbol
            End If
            txtSeries.Text = mstrSeries

            ' Clear the Contracts 
            ClearContract(ctlContractSelector)

            mstrInstrumentName = ""
            mstrExpiryDate = ""
            mstrStrikePrice = ""
            mstrOptionType = ""

        ElseIf (intMarketId = Constants.General.SELRANEX_REPO_VALUE) Then
            ' REPO

            If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.EMS Is Nothing Then
                ctlRepoContractSelector.SetExchangeMarket( _
                        mobjBusinessLogic.EMS.GetExchangeId(mstrExchange), _
                        mobjBusinessLogic.EMS.GetMarketId(mstrMarket))
            End If

            ctlRepoContractSelector.Symbol = mstrSymbol
            mstrSeries = ""

            'REFERENCE: REPO implementation as pr FID 27.0 in ITP dated 12 Aug 2009
            ctlRepoContractSelector.SecurityType = mstrSecurityType
            ctlRepoContractSelector.SettlementType = mstrSettlementType
            ctlRepoContractSelector.RepoType = mstrRepoType
            ctlRepoContractSelector.RepoTenure = mstrRepoTenure
            ctlRepoContractSelector.MaturityDate = mstrMeturityDate

        ElseIf (intMarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE) _
                OrElse (intMarketId = Constants.General.SELRANEX_CURRENCY_VALUE) _
                OrElse (intMarketId = Constants.General.SELRANEX_COMMODITIES_VALUE) Then

            ' Set up for the proper exchange
            ' This is written to check if the user had last selected
            ' a specific contract so to show that contracts chart
            ' in chart tab but the user later changes the market
            ' to some other market
            If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.EMS Is Nothing Then
                ' The selector needs the exchange and market before the symbol and contract fields
                ' are written, so that it resolves them against the right exchange.
                ctlContractSelector.SetExchangeMarket( _
                        mobjBusinessLogic.EMS.GetExchangeId(mstrExchange), _
                        mobjBusinessLogic.EMS.GetMarketId(mstrMarket))
            End If

            ctlContractSelector.Symbol = mstrSymbol
            mstrSeries = ""

            ctlContractSelector.InstrumentName = mstrInstrumentName
            ctlContractSelector.ExpiryDate = mstrExpiryDate
            ctlContractSelector.DisplayStrikePrice = mstrStrikePrice
            ctlContractSelector.OptionType = mstrOptionType

        End If

    End Sub

    ''' <summary>
    ''' Focuses the first empty input in this order: exchange, market, then for equity or debt the
    ''' visible symbol box and the series. Repo and contract markets focus their selector without
    ''' checking its contents.
    ''' </summary>
    Private Sub SetFocusToBlankControl()
        If cboExchange.Text = "" Then
            cboExchange.Focus()
        ElseIf cboMarket.Text = "" Then
            cboMarket.Focus()
        ElseIf (cboMarket.Text.Trim.ToUpper = Constants.General.SELRANEX_EQUITY.ToUpper OrElse cboMarket.Text.Trim.ToUpper = Constants.General.SELRANEX_DEBT.ToUpper) Then

            If txtSymbol.Visible Then
                If txtSymbol.Text.Trim.Length = 0 Then
                    txtSymbol.Focus()
                    Return
                End If
            Else
                If txtSymbolNSE.Text.Trim.Length = 0 Then
                    txtSymbolNSE.Focus()
                    Return
                End If
            End If
            If txtSeries.Text.Trim.Length = 0 Then
                txtSeries.Focus()
            End If
        ElseIf cboMarket.Text.Trim.ToUpper = Constants.General.SELRANEX_REPO.ToUpper Then
            ctlRepoContractSelector.Focus()
        Else
            Select Case cboMarket.Text.Trim.ToUpper
                Case Constants.General.SELRANEX_DERIVATIVE.ToUpper, _
                     Constants.General.SELRANEX_CURRENCY.ToUpper, _
                     Constants.General.SELRANEX_COMMODITIES.ToUpper
                    ctlContractSelector.Focus()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The combos, symbol boxes and selectors are cleared only when
    ''' BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE is set, while the MCF/MNF and rollover combos are
    ''' cleared every time. The stored fields are not touched.
    ''' </summary>
    Public Sub ClearControls()

        ' Set Exchange and Market  
        If OrderEntry.BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE Then
            cboExchange.Text = ""
            cboMarket.Text = ""

            ' Set other controls
            txtSymbol.Text = ""
            txtSymbolNSE.Text = ""
            txtCompanyName.Text = ""
            txtCompanyNSE.Text = ""
            ClearContract(ctlContractSelector)
            ClearRepoContract(ctlRepoContractSelector)
        End If
        cboMCFMNF.Text = ""
        cboRollOver.Text = ""

    End Sub

    ''' <summary>
    ''' Reads the screen first and resets the token. BusinessLogic must be set, because EMS is used
    ''' before any null check. Returns False without a message when the market is none of the listed
    ''' ones.
    ''' </summary>
    Public Function ValidateValues(ByRef pstrError As String) As Boolean
        Dim blnResult As Boolean = False
        Dim strMarketId As String

        SetValuesFromControl()

        mlngToken = 0

        strMarketId = mobjBusinessLogic.EMS.GetMarketId(mstrMarket)

        If strMarketId = Constants.General.SELRANEX_EQUITY_VALUE Then

            If gblnLDBAll OrElse gblnLDBSelf Then

                blnResult = gobjUtilitySQLScript.ValidateScript( _
                    CInt(mobjBusinessLogic.EMS.GetExchangeId(mstrExchange)), _
                    Constants.General.SELRANEX_EQUITY_VALUE, Nothing, Nothing, _
                    Nothing, Nothing, mstrSymbol, mstrSeries)

                ' A blank symbol is rejected with "Invalid Symbol." even if ValidateScript accepts
                ' it. When the script check passes but GetScript finds nothing, the result stays
                ' True while pstrError still carries a message.
                If blnResult AndAlso mstrSymbol.Trim.Length > 0 Then
                    Dim symbol As Utilities.SecurityBase
                    symbol = CType(gobjUtilitySQLScript.GetScript( _
                                CInt(mobjBusinessLogic.EMS.GetExchangeId(mstrExchange)), _
                                Constants.General.SELRANEX_EQUITY_VALUE, mstrSymbol, mstrSeries), Utilities.SecurityBase)
                    If Not symbol Is Nothing Then
                        mlngToken = symbol.Id()
                    Else
                        pstrError = "Symbol does not exist in database,Please update local database."
                    End If
                Else
                    pstrError = "Invalid Symbol."
                    blnResult = False
                End If
            ElseIf Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.ScriptDetails Is Nothing Then

                blnResult = mobjBusinessLogic.ScriptDetails.ValidateScript( _
                    CInt(mobjBusinessLogic.EMS.GetExchangeId(mstrExchange)), _
                    Constants.General.SELRANEX_EQUITY_VALUE, Nothing, Nothing, _
                    Nothing, Nothing, mstrSymbol, mstrSeries)

                If blnResult AndAlso mstrSymbol.Trim.Length > 0 Then
                    Dim symbol As Utilities.SecurityBase
                    symbol = CType(mobjBusinessLogic.ScriptDetails.GetScript( _
                                CInt(mobjBusinessLogic.EMS.GetExchangeId(mstrExchange)), _
                                Constants.General.SELRANEX_EQUITY_VALUE, mstrSymbol, mstrSeries), Utilities.SecurityBase)
                    If Not symbol Is Nothing Then
                        mlngToken = symbol.Id()
                    Else
                        pstrError = "Symbol does not exist in database,Please update database."
                    End If
                Else
                    pstrError = "Invalid Symbol."
                    blnResult = False
                End If
            End If

        ElseIf strMarketId = Constants.General.SELRANEX_REPO_VALUE Then

            If Not mobjBusinessLogic Is Nothing Then

                ' Repo is checked against the repo selector. As with equity, a passing check with
                ' no contract found returns True together with an error message.
                blnResult = ValidateRepoContractBasedOnExchangeNMarket(ctlRepoContractSelector, _
                    mobjBusinessLogic.EMS.GetExchangeId(mstrExchange), strMarketId)

                If blnResult Then
                    Dim contract As Utilities.ContractBase

                    contract = GetRepoContractBasedOnExchange(ctlRepoContractSelector, _
                                                              mobjBusinessLogic.EMS.GetExchangeId(mstrExchange))

                    If Not contract Is Nothing Then
                        mlngToken = contract.Id()
                    Else
                        pstrError = "Contract does not exist in database,Please update database."
                    End If
                Else
                    pstrError = "Invalid Contract."
                End If
            End If

        ElseIf strMarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE _
                OrElse strMarketId = Constants.General.SELRANEX_CURRENCY_VALUE _
                OrElse strMarketId = Constants.General.SELRANEX_COMMODITIES_VALUE _
                OrElse strMarketId = Constants.General.SELRANEX_VELROREN_VALUE _
                OrElse strMarketId = Constants.General.SELRANEX_DEBT_VALUE _
                OrElse strMarketId = Constants.General.SELRANEX_ITP_VALUE Then

            ' Debt, VELROREN and ITP are validated here as contracts from ctlContractSelector,
            ' even though SetValuesFromControl reads debt from the symbol boxes.
            If Not mobjBusinessLogic Is Nothing Then

                blnResult = ValidateContractBasedOnExchangeNMarket(ctlContractSelector, _
                    mobjBusinessLogic.EMS.GetExchangeId(mstrExchange), strMarketId)

                If blnResult Then
                    Dim contract As Utilities.ContractBase

                    contract = GetContractBasedOnExchange(ctlContractSelector, _
                                                          mobjBusinessLogic.EMS.GetExchangeId(mstrExchange))

                    If Not contract Is Nothing Then
                        mlngToken = contract.Id()
                    Else
                        pstrError = "Contract does not exist in database,Please update database."
                    End If
                Else
                    pstrError = "Invalid Contract."
                End If
            End If
        End If

        Return blnResult
    End Function

    ''' <summary>
    ''' SetValuesToControl writes the stored fields back after the clear, so the combos show the
    ''' last captured exchange and market again.
    ''' </summary>
    Public Sub InitializeControl()
        ClearControls()

        SetValuesToControl()
    End Sub

    Private Sub ScriptAddControl_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' MyKeyDown is raised before the combo texts are copied, so a handler that reads Exchange
        ' or Market still sees the previous capture.
        If e.KeyCode = Keys.Enter Then

            RaiseEvent MyKeyDown(e)

            mstrExchange = cboExchange.Text
            mstrMarket = cboMarket.Text

        End If

    End Sub

    ''' <summary>
    ''' Lets through only ASCII digits (48 to 57), upper and lower case letters (65 to 90 and 97 to
    ''' 122) and backspace (8). For example, typing "A-B 1" leaves "AB1".
    ''' </summary>
    Private Sub txtSymbol_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSymbol.KeyPress, txtCompanyName.KeyPress
        Dim intAsc As Integer = 0

        intAsc = Asc(e.KeyChar)
        Select Case intAsc
            Case 48 To 57, 65 To 90, 97 To 122, 8
                e.Handled = False
            Case Else
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Applies the same filter to the NSE symbol and company boxes, because they replace the
    ''' ZALVITRO pair when another exchange is chosen.
    ''' </summary>
    Private Sub txtSymbolNSE_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSymbolNSE.KeyPress, txtCompanyNSE.KeyPress
        Dim intAsc As Integer = 0

        intAsc = Asc(e.KeyChar)
        Select Case intAsc
            Case 48 To 57, 65 To 90, 97 To 122, 8
                e.Handled = False
            Case Else
                e.Handled = True
        End Select
    End Sub

    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        ' BusinessLogic must be set. Blank text or a non-equity market raises nothing.
        If mobjBusinessLogic.EMS.GetMarketId(cboMarket) = Constants.General.SELRANEX_EQUITY_VALUE Then
            If txtSymbol.Text.Trim.Length > 0 Then
                RaiseEvent EquitySymbolChanged(txtSymbol.Text.Trim)
            End If
        End If
    End Sub

    Private Sub txtSymbolNSE_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbolNSE.LostFocus
        If mobjBusinessLogic.EMS.GetMarketId(cboMarket) = Constants.General.SELRANEX_EQUITY_VALUE Then
            If txtSymbolNSE.Text.Trim.Length > 0 Then
                RaiseEvent EquitySymbolChanged(txtSymbolNSE.Text.Trim)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies a symbol announced by another leg. The comparison ignores case and surrounding
    ''' spaces, so "abc" against "ABC" writes nothing and fires no further selection handlers.
    ''' </summary>
    Sub ReceiveEquitySymbolChangedEvent(ByVal pstrSymbol As String)
        If mobjBusinessLogic.EMS.GetMarketId(cboMarket) = Constants.General.SELRANEX_EQUITY_VALUE _
            AndAlso Not pstrSymbol Is Nothing AndAlso pstrSymbol.Trim.Length > 0 Then

            If Me.txtSymbol.Visible Then
                If pstrSymbol.Trim.ToUpper <> txtSymbol.Text.Trim.ToUpper Then
                    txtSymbol.Text = pstrSymbol.Trim
                End If
            Else

                If pstrSymbol.Trim.ToUpper <> txtSymbolNSE.Text.Trim.ToUpper Then
                    txtSymbolNSE.Text = pstrSymbol.Trim
                End If
            End If
        End If
    End Sub

#End Region

#Region "KeyPressEvents"

    ''' <summary>
    ''' Raised on Enter from this control's KeyDown handler before the exchange and market texts are
    ''' captured.
    ''' </summary>
    Event MyKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)

#End Region


    ''' <summary>
    ''' ITP Requirement
    ''' </summary>
    ''' <remarks>
    ''' Sets the focus to Symbol text control only when the complete SearchForm is displayed.
    ''' </remarks>
    Sub ScripSearchControlMadeVisible()

        ' Non-equity markets send focus to the contract selector's symbol. Equity sends it to the
        ' symbol box of the visible pair.
        If mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text.Trim) <> Constants.General.SELRANEX_EQUITY_VALUE Then

            ctlContractSelector.SetFocusToSymbol()
        Else
            IIf(txtSymbol.Visible, txtSymbol.Focus(), txtSymbolNSE.Focus())
        End If

    End Sub

    ''' <summary>
    ''' Looks up symbols for the typed company name with the local database or ScriptDetails and
    ''' puts the first match into the visible symbol box. An empty result leaves the box unchanged.
    ''' </summary>
    Private Sub txtCompanyName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCompanyName.SelectedIndexChanged, txtCompanyNSE.SelectedIndexChanged

        Dim intExchangeId As Integer = mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
        Dim intMarketId As Integer = mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)
        Dim strSymbols() As String

        If gblnLDBAll OrElse gblnLDBSelf Then
            strSymbols = gobjUtilitySQLScript.GetScriptSymbols( _
                    CInt(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)), _
                    CInt(mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)), _
                    "", IIf(txtCompanyName.Visible, txtCompanyName.Text, txtCompanyNSE.Text), False, False)
        Else
            strSymbols = mobjBusinessLogic.ScriptDetails.GetScriptSymbols( _
                    CInt(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)), _
                    CInt(mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)), _
                    "", IIf(txtCompanyName.Visible, txtCompanyName.Text, txtCompanyNSE.Text), False, False, "", "")
        End If

        If Not strSymbols Is Nothing AndAlso strSymbols.Length > 0 Then
            ' Size equals to 1
            ' Assign the Symbol to the Symbol Combo
            If Me.txtSymbol.Visible Then
                txtSymbol.Text = strSymbols(0)
            Else
                txtSymbolNSE.Text = strSymbols(0)
            End If

        End If

    End Sub

    'This event will fire only when neccessory        
    Private Sub txtSymbol_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSymbol.SelectedIndexChanged, txtSymbolNSE.SelectedIndexChanged
        ' Equity only: fills the visible company box from the first company name found for the
        ' symbol.
        Dim MarketId As Integer = Me.mobjBusinessLogic.EMS.GetMarketId(Me.cboMarket.Text)
        If MarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
            Dim ExchangeId As Integer = Me.mobjBusinessLogic.EMS.GetExchangeId(Me.cboExchange.Text)
            Dim strCompany() As String
            If gblnLDBSelf OrElse gblnLDBAll Then
                strCompany = gobjUtilitySQLScript.GetScriptCompanyName(ExchangeId, MarketId, IIf(txtSymbol.Visible, txtSymbol.Text, txtSymbolNSE.Text))
            Else
                strCompany = Me.mobjBusinessLogic.ScriptDetails.GetScriptCompanyName(ExchangeId, MarketId, IIf(txtSymbol.Visible, txtSymbol.Text, txtSymbolNSE.Text))
            End If

            Dim mystack As StackTrace = New StackTrace()

            ' When this change was caused by the company name handler writing the symbol, the
            ' company box is left alone. This stops the two handlers from updating each other in a
            ' loop.
            If mystack.ToString().Trim().IndexOf("txtCompanyName_SelectedIndexChanged") = -1 Then

                If Not strCompany Is Nothing AndAlso strCompany.Length > 0 Then
                    ' Size equals to 1
                    ' Assign the Symbol to the Symbol Combo

                    If Me.txtCompanyName.Visible Then
                        Me.txtCompanyName.Text = strCompany(0)
                    Else
                        Me.txtCompanyNSE.Text = strCompany(0)

                    End If
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Uses the shared UtilityEMS and UtilityScript instances rather than BusinessLogic, and
    ''' replaces the combo's items with the distinct MCF/MNF values for the current exchange and
    ''' market.
    ''' </summary>
    Private Sub Fill_MCFMNF()
        Dim intExchangeId As Integer = Utilities.UtilitiesHelper.UtilityEMS.GetInstance().GetExchangeId(cboExchange.Text)
        Dim intMarketId As Integer = Utilities.UtilitiesHelper.UtilityEMS.GetInstance().GetMarketId(cboMarket.Text)

        cboMCFMNF.Items.Clear()
        cboMCFMNF.Items.AddRange(Utilities.UtilitiesHelper.UtilityScript.GetInstance().GetDistinctVELROREN_MCF_MNF(intExchangeId, intMarketId, False))

    End Sub

    ''' <summary>
    ''' The handler for cboRollOver compares its selection with "With RollOver" exactly, so these
    ''' texts must match what that handler expects.
    ''' </summary>
    Private Sub Fill_RollOver()

        Dim arrRollOver() As String

        ReDim arrRollOver(1)
        arrRollOver(0) = "With RollOver"
        arrRollOver(1) = "Without RollOver"

        cboRollOver.Items.Clear()
        cboRollOver.Items.AddRange(arrRollOver)

    End Sub

    Private Sub cboMCFMNF_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMCFMNF.SelectedIndexChanged
        If cboMCFMNF.Text <> "" Then
            ' The filter is applied before the expiry dates are reloaded, so
            ' SelectFirstInstrumentName works with the new filter.
            ctlContractSelector.MCFMNF = cboMCFMNF.Text.Trim
            ' Expiry dates are refreshed only in the VELROREN market, since other markets fill them
            ' when the market is chosen.
            If Utilities.UtilitiesHelper.UtilityEMS.GetInstance().GetMarketId(cboMarket.Text) = Constants.General.SELRANEX_VELROREN_VALUE Then
                ctlContractSelector.SetExchangeMarket(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))

                ctlContractSelector.ExpiryDates = mobjBusinessLogic.ScriptDetails.FetchScriptExpiryDates(Utilities.UtilitiesHelper.UtilityEMS.GetInstance().GetExchangeId(cboExchange.Text), mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))
                ctlContractSelector.SelectFirstInstrumentName()
            End If
        End If
    End Sub

    Private Sub cboRollOver_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                Handles cboRollOver.SelectedIndexChanged
        ' "With RollOver" becomes "R," and any other item becomes ",". In the VELROREN market the
        ' selector is then reloaded the same way as after an MCF/MNF change.
        If cboRollOver.Text <> "" Then
            If cboRollOver.SelectedItem.ToString = "With RollOver" Then
                ctlContractSelector.RollOver = "R,"
            Else
                ctlContractSelector.RollOver = ","
            End If
            If Utilities.UtilitiesHelper.UtilityEMS.GetInstance().GetMarketId(cboMarket.Text) = Constants.General.SELRANEX_VELROREN_VALUE Then
                ctlContractSelector.SetExchangeMarket(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))

                ctlContractSelector.ExpiryDates = mobjBusinessLogic.ScriptDetails.FetchScriptExpiryDates(Utilities.UtilitiesHelper.UtilityEMS.GetInstance().GetExchangeId(cboExchange.Text), mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))
                ctlContractSelector.SelectFirstInstrumentName()
            End If
        End If
    End Sub

    ' On the selection of MCF or MNF, VELRORENSymbol should come
    Private Sub PopulateVELRORENSymbol_ThreadSafe(ByVal Label As ContractSelector.ContractSelector)
        ' Invoke is synchronous. The worker thread waits here until the UI thread has finished
        ' PopulateVELRORENSymbol.
        If Label.InvokeRequired Then
            ' Invoke goes through this control. It shares the selector's UI thread, so the call
            ' repeated through the delegate takes the Else branch.
            Dim d As New PopulateVELRORENSymbol_Delegate(AddressOf PopulateVELRORENSymbol_ThreadSafe)
            Me.Invoke(d, New Object() {Label})
        Else
            Label.PopulateVELRORENSymbol()
        End If
    End Sub

    Private Sub F4_WkThread_Symbol_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles F4_WkThread_Symbol.DoWork

        ' The worker only hands the call back to the UI thread, so symbol population runs on the
        ' UI thread while the worker thread waits for Invoke.
        PopulateVELRORENSymbol_ThreadSafe(ctlContractSelector)

    End Sub

#Region "WorkerProgressChanged"

    ''' <summary>
    ''' Left empty because the worker never calls ReportProgress.
    ''' </summary>
    Private Sub F4_WkThread_Symbol_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) _
        Handles F4_WkThread_Symbol.ProgressChanged

    End Sub

#End Region

#Region "WorkerRunWorkerCompleted"

    ''' <summary>
    ''' No follow-up is needed after the symbols are populated, so completion does nothing.
    ''' </summary>
    Private Sub F4_WkThread_Symbol_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) _
        Handles F4_WkThread_Symbol.RunWorkerCompleted
    End Sub

#End Region

End Class
End Namespace
