' Sets up and loads the form for adding or editing one user price alert, which watches either a
' security or contract or an index. Setup fills the comparison and interval combos, tags the
' amount and percentage inputs and the price-type checkboxes, and filters keystrokes in the change
' and arbitrage boxes. On load, UserAlertId decides the mode. A value equal to ADD_MODE means a
' new alert, which can be pre-filled from the caret-delimited Key. Any other value means the
' stored alert is read through a RecordHelper and copied into the controls. The security and index
' radio buttons choose which panels are visible, and EnableDisableControlOnEdit then locks the
' controls that identify what the alert watches, while search results come back through
' ReceiveSelectedScript.
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports CommonDialog
Imports Search

Partial Public Class frmUserAlerts
    Inherits GUI.cmpForm

    '*** Used to write all the record level fields of a user alert

    '*** Reference of form frmListUserAlerts

    '*** Id of the source record

    '*** Local variables needed to get the user details

#Region "Overridden Methods"
    Private Sub InitializeComponentCustom()
        gobjUtilityEMS.FillExchangeCombo(cboUAEXID, False)
        gobjUtilityEMS.SetExchangeId(cboUAEXID, gobjUtilityEMS.GetExchangeId(modMDI.gstrDefaultExchange))
        gobjUtilityEMS.FillMarketCombo(cboUASegmentId, False)
        FillAlertComboboxes()
        SetAmountTag()
        SetPriceTypeTagsForCheckBoxes()
        cboUAIndexName.DisplayMember = "Text"
        SetEventHandler(pnlIndexAlert)
        SetEventHandler(pnlSecurityAlert)
        DisablePriceTypeOptions(pnlIndexAlert)
        DisablePriceTypeOptions(pnlSecurityAlert)
        UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
        AddHandler txtUALTPChange.KeyPress, AddressOf NumericKeyPress
        AddHandler txtArbitrage.KeyPress, AddressOf NumericKeyPress
        AddHandler txtUAIndexChange.KeyPress, AddressOf NumericKeyPress
    End Sub

#End Region

#Region "Populate Comboboxes of Alert Details"

    ''' <summary>
    ''' Adds the same three comparison constants, in the same order, to each of the nine condition
    ''' combos, so a given SelectedIndex stands for the same comparison in every one. Items are
    ''' appended without clearing first, so this must run only once per form.
    ''' </summary>
    Private Sub FillAlertComboboxes()
        With cboLTP
            .Items.Add(Constants.UserAlertDetailBean.TYPE_GREATER_EQUAL)
            .Items.Add(Constants.UserAlertDetailBean.TYPE_LESS_EQUAL)
            .Items.Add(Constants.UserAlertDetailBean.TYPE_EQUAL)
        End With

        With cboUALTPChange
            .Items.Add(Constants.UserAlertDetailBean.TYPE_GREATER_EQUAL)
            .Items.Add(Constants.UserAlertDetailBean.TYPE_LESS_EQUAL)
            .Items.Add(Constants.UserAlertDetailBean.TYPE_EQUAL)
        End With


        With cboMBPBuy
            .Items.Add(Constants.UserAlertDetailBean.TYPE_GREATER_EQUAL)
            .Items.Add(Constants.UserAlertDetailBean.TYPE_LESS_EQUAL)
            .Items.Add(Constants.UserAlertDetailBean.TYPE_EQUAL)
        End With

        With cboMBPSell
            .Items.Add(Constants.UserAlertDetailBean.TYPE_GREATER_EQUAL)
            .Items.Add(Constants.UserAlertDetailBean.TYPE_LESS_EQUAL)
            .Items.Add(Constants.UserAlertDetailBean.TYPE_EQUAL)
        End With

        With cboArbitrage
            .Items.Add(Constants.UserAlertDetailBean.TYPE_GREATER_EQUAL)
            .Items.Add(Constants.UserAlertDetailBean.TYPE_LESS_EQUAL)
            .Items.Add(Constants.UserAlertDetailBean.TYPE_EQUAL)
        End With

        With cboTradeVolume
            .Items.Add(Constants.UserAlertDetailBean.TYPE_GREATER_EQUAL)
            .Items.Add(Constants.UserAlertDetailBean.TYPE_LESS_EQUAL)
            .Items.Add(Constants.UserAlertDetailBean.TYPE_EQUAL)
        End With

        With cboIndex
            .Items.Add(Constants.UserAlertDetailBean.TYPE_GREATER_EQUAL)
            .Items.Add(Constants.UserAlertDetailBean.TYPE_LESS_EQUAL)
            .Items.Add(Constants.UserAlertDetailBean.TYPE_EQUAL)
        End With

        With cboUAIndexChange
            .Items.Add(Constants.UserAlertDetailBean.TYPE_GREATER_EQUAL)
            .Items.Add(Constants.UserAlertDetailBean.TYPE_LESS_EQUAL)
            .Items.Add(Constants.UserAlertDetailBean.TYPE_EQUAL)
        End With

        With cboTradeValue
            .Items.Add(Constants.UserAlertDetailBean.TYPE_GREATER_EQUAL)
            .Items.Add(Constants.UserAlertDetailBean.TYPE_LESS_EQUAL)
            .Items.Add(Constants.UserAlertDetailBean.TYPE_EQUAL)
        End With
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Write-only: the caller supplies the user id, which is kept in mstrUserId, and there is no
    ''' getter.
    ''' </summary>
    Public WriteOnly Property UserID() As String
        Set(ByVal Value As String)
            mstrUserId = Value
        End Set
    End Property


    Public WriteOnly Property UserLogin() As String
        Set(ByVal Value As String)
            mstrUSLoginId = Value
        End Set
    End Property

    ''' <summary>
    ''' Doubles as the mode switch: frmUserAlerts_Load treats a value equal to
    ''' Constants.General.ADD_MODE as a new alert and any other value as the id of an alert to load
    ''' for editing; it is typed String but backed by mlngId.
    ''' </summary>
    Public Property UserAlertId() As String
        Get
            Return mlngId
        End Get
        Set(ByVal Value As String)
            mlngId = Value
        End Set
    End Property


    ''' <summary>
    ''' The list form that opened this one; it is only stored and returned here.
    ''' </summary>
    Public Property ListUserAlertsForm() As frmListUserAlerts
        Get
            Return mobjFrmListUserAlerts
        End Get
        Set(ByVal Value As frmListUserAlerts)
            mobjFrmListUserAlerts = Value
        End Set
    End Property

#End Region

#Region "Public Functions"

    ''' <summary>
    ''' KeyPress filter for the LTP-change, arbitrage and index-change boxes. It starts by rejecting
    ''' the key and allows it again only for a digit, backspace, tab or a first decimal point; any
    ''' other key jumps to CheckValue still rejected.
    ''' </summary>
    Private Sub NumericKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        e.Handled = True
        If Not IsNumeric(e.KeyChar) Then

            If Not e.KeyChar = ControlChars.Back Then

                If Not e.KeyChar = "." Then
                    If Not e.KeyChar = ControlChars.Tab Then
                        GoTo CheckValue
                    End If
                End If
            End If
        End If

        e.Handled = False

        ' A second decimal point is refused: with text "12.5", typing "." finds one already there
        ' and sets Handled back to True.
        If e.KeyChar = "." Then
            If InStr(DirectCast(sender, TextBox).Text, ".") > 0 Then
                e.Handled = True
            End If

        End If
CheckValue:
        ' Percentage cap, applied only when the sender's Tag equals PERCENTAGE_TAG ignoring case
        ' and a digit is typed into non-empty text. The key is appended to the current text, so
        ' "10" plus "5" gives 105, which is over 100 and dropped, while "10" plus "0" gives 100
        ' and passes.
        If Not sender.Tag Is Nothing Then
            If Not sender.text = "" AndAlso IsNumeric(e.KeyChar) AndAlso sender.Tag.ToUpper = Constants.General.PERCENTAGE_TAG.ToUpper AndAlso CLng(sender.text & e.KeyChar) > 100 Then
                e.Handled = True
            End If
        End If

        ' A minus sign arrives here still rejected, since it failed the first filter, and is let
        ' through only into an empty box, so it can only be the first character.
        If sender.text = "" Then
            If e.KeyChar = "-" Then
                e.Handled = False
            End If
        End If

    End Sub


#End Region

    ''' <summary>
    ''' Marks each value box and each amount or percent radio button with AMOUNT_TAG or
    ''' PERCENTAGE_TAG. Trade volume gets the shared numeric filter from UtilityKeyEvents instead of
    ''' NumericKeyPress.
    ''' </summary>
    Private Sub SetAmountTag()
        Me.txtLTP.Tag = Constants.General.AMOUNT_TAG
        Me.txtUALTPChange.Tag = Constants.General.AMOUNT_TAG
        Me.txtMBPBuy.Tag = Constants.General.AMOUNT_TAG
        Me.txtMBPSell.Tag = Constants.General.AMOUNT_TAG
        Me.txtArbitrage.Tag = Constants.General.AMOUNT_TAG
        Me.txtIndex.Tag = Constants.General.AMOUNT_TAG
        Me.txtUAIndexChange.Tag = Constants.General.AMOUNT_TAG
        Me.txtTradeValue.Tag = Constants.General.AMOUNT_TAG
        Me.rbnArbitrageAmount.Tag = Constants.General.AMOUNT_TAG
        Me.rbnArbitragePercent.Tag = Constants.General.PERCENTAGE_TAG
        Me.rbnUAIndexChangeAmount.Tag = Constants.General.AMOUNT_TAG
        Me.rbnUAIndexChangePercent.Tag = Constants.General.PERCENTAGE_TAG
        Me.rbnUALTPChangeAmount.Tag = Constants.General.AMOUNT_TAG
        Me.rbnUALTPChangePercent.Tag = Constants.General.PERCENTAGE_TAG
        AddHandler Me.txtTradeVolume.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
    End Sub


    ''' <summary>
    ''' Caret-delimited key used in add mode to pre-select what the alert watches; its layout is
    ''' read in PopulateContolsForKey, and a blank or whitespace value means no pre-selection.
    ''' </summary>
    Public Property Key() As String
        Get
            Return _Key
        End Get
        Set(ByVal value As String)
            _Key = value
        End Set
    End Property

    ''' <summary>
    ''' Gives each alert-condition checkbox its price-type constant as Tag, pairing the box with the
    ''' kind of condition it turns on.
    ''' </summary>
    Public Sub SetPriceTypeTagsForCheckBoxes()
        Me.chkLTP.Tag = Constants.UserAlertDetailBean.PRICETYPE_LTP
        Me.chkUALTPChange.Tag = Constants.UserAlertDetailBean.PRICETYPE_LTPCHANGE
        Me.chkMBPBuy.Tag = Constants.UserAlertDetailBean.PRICETYPE_MBPBUY
        Me.chkMBPSell.Tag = Constants.UserAlertDetailBean.PRICETYPE_MBPSELL
        Me.chkTradeVolume.Tag = Constants.UserAlertDetailBean.PRICETYPE_TRADEVOLUME
        Me.chkTradeValue.Tag = Constants.UserAlertDetailBean.PRICETYPE_TRADEVOLUMEVALUE
        Me.chkArbitrage.Tag = Constants.UserAlertDetailBean.PRICETYPE_ARBITRAG
        Me.chkLowerCircuit.Tag = Constants.UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT
        Me.chkUpperCircuit.Tag = Constants.UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT
        Me.chkIndex.Tag = Constants.UserAlertDetailBean.PRICETYPE_INDEX
        Me.chkUAIndexChange.Tag = Constants.UserAlertDetailBean.PRICETYPE_INDEXCHANGE
    End Sub

    ''' <summary>
    ''' Handles a search result. The first Try acts only when the caller is a Form whose handle hash
    ''' code matches this form's, and it uses only the first script in the collection, so an empty
    ''' collection fills nothing.
    ''' </summary>
    Private Sub ReceiveSelectedScript(ByVal sender As Object, ByVal e As ISearchEventArgs)
        Try
            If Not e Is Nothing AndAlso Not e.Caller Is Nothing AndAlso CType(e.Caller, Form).Handle.GetHashCode().Equals(Me.Handle.GetHashCode()) Then
                Dim objScriptCollection As ScriptCollection
                Dim objScript As IScript
                Dim strExchangeID As String
                Dim strMarketID As String

                objScriptCollection = e.Script

                If objScriptCollection.Count > 0 Then

                    objScript = objScriptCollection.Item(0)

                    strExchangeID = CStr(objScript.ExchangeId)
                    strMarketID = CStr(objScript.MarketId)

                    Dim objContract As ContractBase

                    ' Market ids at or above SELRANEX_DERIVATIVE_VALUE are filled into the contract
                    ' selector. Lower ids are treated as a security and fill symbol and series.
                    If strMarketID >= Constants.General.SELRANEX_DERIVATIVE_VALUE Then

                        ' Scripts at derivative market ids are used as ContractBase, and their
                        ' exchange and market are set on the selector before its contract fields.
                        objContract = objScript

                        ctlContractSelector.SetExchangeMarket(strExchangeID, strMarketID)

                        ctlContractSelector.InstrumentName = objContract.InstrumentName
                        ctlContractSelector.Symbol = objContract.Symbol
                        ctlContractSelector.ExpiryDate = objContract.DisplayExpiryDate
                        ctlContractSelector.DisplayStrikePrice = CStr(objContract.StrikePrice)
                        ctlContractSelector.OptionType = objContract.OptionType
                    Else
                        Me.txtUASymbol.Text = objScript.Symbol
                        ' Below the derivative threshold the script is cast to SecurityBase to
                        ' read its series.
                        Me.txtUASeries.Text = CType(objScript, SecurityBase).Series
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any failure while filling, including a caller that is not a Form, only resets the
            ' cursor, and the second Try still runs.
            Me.Cursor = Cursors.Default
        End Try
        ' This runs even when the block above failed, so the search window is hidden and this form
        ' brought back, unless the result was raised for a different caller form.
        Try
            ' If e or e.Caller is Nothing this does not exit, so the search window is still hidden
            ' and this form shown.
            If Not e Is Nothing AndAlso Not e.Caller Is Nothing AndAlso Not e.Caller Is Me Then
                Exit Sub
            End If
            If Not sender Is Nothing Then
                sender.Hide()
            End If
            Me.Visible = True
            Me.Activate()
            Me.Cursor = Cursors.Default

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Handles both radio buttons and reads their current Checked state rather than the sender, so
    ''' it gives the same layout whichever one raised the event; if neither is checked, nothing
    ''' changes.
    ''' </summary>
    Private Sub rbnUASecurity_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbnUASecurity.CheckedChanged, rbnUAIndex.CheckedChanged

        If rbnUASecurity.Checked = True Then
            pnlSecurityAlert.Visible = True
            pnlSymbolSeries.Visible = True
            ctlContractSelector.Visible = True
            pnlIndexAlert.Visible = False
            pnlIndices.Visible = False
            lblIndices.Visible = False
            cboUAIndexName.Visible = False
            ' Re-runs the segment combo's handler so segment-dependent state is applied again for
            ' the security view.
            cboUASegmentId_SelectedIndexChanged(sender, e)
            cboUAEXID.Enabled = True
            cboUASegmentId.Enabled = True
        ElseIf rbnUAIndex.Checked = True Then
            pnlSymbolSeries.Visible = False
            ctlContractSelector.Visible = False
            pnlSecurityAlert.Visible = False
            pnlIndices.Visible = True
            pnlIndexAlert.Visible = True
            lblIndices.Visible = True
            cboUAIndexName.Visible = True
            ' Switching to index disables and clears symbol, series and contract, so no security
            ' chosen before the switch stays on the form.
            pnlSymbolSeries.Enabled = False
            ctlContractSelector.Enabled = False
            txtUASymbol.Text = ""
            txtUASeries.Text = ""
            ' initialise to empty contract
            ClearContract(ctlContractSelector)
        End If
    End Sub

    ''' <summary>
    ''' Defaults and the interval list are set before either branch fills controls. In add mode the
    ''' symbol inputs stay disabled and a non-blank Key pre-fills them. In edit mode the stored
    ''' alert decides which radio button is checked, and that choice picks the panel that receives
    ''' the price-type details.
    ''' </summary>
    Private Sub frmUserAlerts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Cursor = Cursors.WaitCursor
        SetDefaultValues()
        LoadInterval()
        If mlngId = Constants.General.ADD_MODE Then
            pnlSymbolSeries.Enabled = False
            ctlContractSelector.Enabled = False
            If Not String.IsNullOrWhiteSpace(Key) Then
                'populate the values for the key
                PopulateContolsForKey()
            End If
        Else
            ' Reset early so that the error exit below does not leave the wait cursor showing.
            Me.Cursor = Cursors.Default

            '*** Initialise the record helper
            mobjRecordHelper = New RecordSplitter.RecordHelper(GetAlertDetails())
            mobjRH = mobjRecordHelper
            '*** Check the first record to see if an error has occured

            If mobjRecordHelper.getField(0, 0) <> 0 Then
                ' Row 0 is a status row: a non-zero field 0 means the fetch failed, and field 1
                ' holds the message shown before leaving with the controls unfilled.
                MyMessage.Show(mobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.iError)
                Exit Sub
            End If

            ' Data rows start at ROW_DATA_START; the index name is read before the controls are
            ' filled because it is one of the two signs of an index alert.
            mstrIndexName = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_IndexName)
            FillControlsWithValues(Me.Controls)

            '*** If the user alert is an index alert, then we need to check the IndexId combo else we need to check the security optoin
            If cboUAIndexName.Text <> "" OrElse mstrIndexName <> "" Then
                ' Setting the radio raises CheckedChanged, which swaps the panels before the
                ' price-type details are filled into the visible one.
                Me.rbnUAIndex.Checked = True
            Else
                Me.rbnUASecurity.Checked = True
            End If

            If Me.rbnUASecurity.Checked = True Then
                FillControlsWithPriceTypeDetails(pnlSecurityAlert)
            ElseIf Me.rbnUAIndex.Checked = True Then
                FillControlsWithPriceTypeDetails(pnlIndexAlert)
            End If
            ' Locks the controls that identify what the alert watches, so an edit changes only its
            ' conditions.
            EnableDisableControlOnEdit()
        End If
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Clears first so repeated loads do not duplicate entries, then offers eleven intervals from
    ''' 10 to 600 and selects the first, 10, as the default.
    ''' </summary>
    Private Sub LoadInterval()
        Me.cboUAInterval.Items.Clear()

        Me.cboUAInterval.Items.Add(New IntervalItems(10))
        Me.cboUAInterval.Items.Add(New IntervalItems(20))
        Me.cboUAInterval.Items.Add(New IntervalItems(30))
        Me.cboUAInterval.Items.Add(New IntervalItems(40))
        Me.cboUAInterval.Items.Add(New IntervalItems(50))
        Me.cboUAInterval.Items.Add(New IntervalItems(60))
        Me.cboUAInterval.Items.Add(New IntervalItems(120))
        Me.cboUAInterval.Items.Add(New IntervalItems(180))
        Me.cboUAInterval.Items.Add(New IntervalItems(240))
        Me.cboUAInterval.Items.Add(New IntervalItems(300))
        Me.cboUAInterval.Items.Add(New IntervalItems(600))

        Me.cboUAInterval.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Part 0 of the key is compared with Security_Index.Security. For a security, parts 1 to 3 are
    ''' exchange id, market id and token, as in
    ''' "&lt;Security&gt;^&lt;exchange&gt;^&lt;market&gt;^&lt;token&gt;", and any other part 0 means
    ''' an index whose id is part 1. Part 0 must be numeric, because CDbl throws otherwise, and a
    ''' security key needs four parts.
    ''' </summary>
    Private Sub PopulateContolsForKey()
        Dim strKeyParts() As String = Key.Split("^"c)
        If CDbl(strKeyParts(0)) = UserAlertsController.Security_Index.Security Then
            Dim strExchangeId, strMarketId, strToken As String
            strExchangeId = strKeyParts(1)
            strMarketId = strKeyParts(2)
            strToken = strKeyParts(3)
            ' GetScript takes the token before the market, unlike the key's order. If no script is
            ' found, nothing is filled, but the controls are still locked below.
            Dim objBaseScript As IScript = gobjUtilityScript.GetScript(strExchangeId, strToken, strMarketId)

            If Not objBaseScript Is Nothing Then
                rbnUASecurity.Checked = True
                cboUAEXID.Text = gobjUtilityEMS.GetExchangeString(strExchangeId)
                cboUASegmentId.Text = gobjUtilityEMS.GetMarketString(strMarketId)
                ' Equity-market scripts fill symbol and series; every other market goes into the
                ' contract selector, which then looks up its current token.
                If objBaseScript.MarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
                    txtUASymbol.Text = objBaseScript.Symbol
                    txtUASeries.Text = CType(objBaseScript, SecurityBase).Series
                Else
                    ctlContractSelector.SetExchangeMarket(objBaseScript.ExchangeId, objBaseScript.MarketId)
                    ctlContractSelector.InstrumentName = CType(objBaseScript, ContractBase).InstrumentName
                    ctlContractSelector.Symbol = CType(objBaseScript, ContractBase).Symbol
                    ctlContractSelector.ExpiryDate = CType(objBaseScript, ContractBase).DisplayExpiryDate
                    ctlContractSelector.DisplayStrikePrice = CType(objBaseScript, ContractBase).DisplayStrikePrice
                    ctlContractSelector.OptionType = CType(objBaseScript, ContractBase).OptionType
                    ctlContractSelector.PopulateCurrentToken()
                End If
            End If
        Else
            ' On the index path the name combo is emptied and given only the one index, so it
            ' cannot point at another; an unknown id leaves it empty.
            Me.rbnUAIndex.Checked = True
            cboUAIndexName.Enabled = True
            cboUAIndexName.Items.Clear()
            Dim objIndex As Indices = gobjUtilityScript.gobjIndicesById(strKeyParts(1))
            If Not objIndex Is Nothing Then
                Me.cboUAEXID.Text = gobjUtilityEMS.GetExchangeString(objIndex.Source)
                Me.cboUASegmentId.Text = gobjUtilityEMS.GetMarketString(objIndex.Segment)
                Me.cboUAEXID.Enabled = False
                Me.cboUASegmentId.Enabled = False
                cboUAIndexName.Items.Clear()
                cboUAIndexName.Items.Add(New IndexItem(objIndex.Id, objIndex.Name))
                cboUAIndexName.SelectedIndex = 0
            End If

        End If
        ' Runs for both paths and disables cboUAIndexName again after the index path enabled it.
        EnableDisableControlOnEdit()
    End Sub

    ''' <summary>
    ''' Disables exchange, segment, the levels group, the contract selector, symbol, series and
    ''' index name, so the subject of the alert cannot be changed.
    ''' </summary>
    Private Sub EnableDisableControlOnEdit()
        Me.cboUAEXID.Enabled = False
        Me.cboUASegmentId.Enabled = False
        gbxLevels.Enabled = False
        ctlContractSelector.Enabled = False
        Me.txtUASymbol.Enabled = False
        Me.txtUASeries.Enabled = False
        Me.cboUAIndexName.Enabled = False
    End Sub
End Class
