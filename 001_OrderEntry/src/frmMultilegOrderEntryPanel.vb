' Builds and submits a multi-leg order from a form that holds up to four leg controls under
' pnlBase, next to a back-office ID control, a client-type combo, and pro-client, AON and
' ChkIntraDel checkboxes. Legs come either from the contract search form through
' ReceiveSelectedScript or from passed-in orders through SetDefaultScript. Each leg gets a key in
' mobjTokenList, a market-by-price open message and a starting rate. Submitting runs
' ValidateOrderContract over every leg and sends the parallel arrays from GetNamesContract and
' GetValuesContract as AddMultiLegOrder. It then closes every key's feed before ResetControl
' clears the legs. Closing only hides the form, so legs survive a close when chkRetainControl is
' checked.
Imports Utilities.UtilitiesHelper
Imports System.Reflection
Imports Portfolio
Imports ExportData
Imports Utilities
Imports Utilities.UtilityValidateChar
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Drawing
Imports CommonDialog
Imports Infrastructure

Public Class frmMultilegOrderEntryPanel
    Inherits GUI.cmpForm
    ''' <summary>
    ''' Slot numbers for the first leg's fields in the name and value arrays. Destination is 0 and
    ''' TotalMultiLegOrders is 39, so GoodTillDate is 36 and SolicitorPeriod is 16. GetNamesContract
    ''' and GetValuesContract index by these ordinals, so inserting or reordering members shifts
    ''' every slot the server reads. Legs after the first reuse offsets 1 to 16 of this order, from
    ''' index 42 upward.
    ''' </summary>
    Enum FNOBuySellParameters
        Destination
        Market
        Token
        NseToken
        Symbol
        Name
        InstrumentType
        ExpiryDate
        StrikePrice
        OptionType
        Volume
        Price
        TriggerPrice
        VolumeRemaining
        BuySellIndicator
        DisclosedVolume
        SolicitorPeriod
        BackOfficeId
        Reason
        GoodTillCancel
        IOC
        UserId
        LoginId
        ProClientIndicator
        ParticipantCode
        TransactionCode
        OrderId
        OrderNumber
        Source
        RowState
        OrderType
        ClientType
        Settlor
        UserRemarks
        Series
        ExcelFlag
        GoodTillDate
        AON
        OEFIELD3
        TotalMultiLegOrders
    End Enum
    ''' <summary>
    ''' This is assigned only in Load, to the ZALVITRO value, so every exchange test in this class
    ''' compares against ZALVITRO.
    ''' </summary>
    Private mintExchangeId As String

    'Flags
    Public PRO_CLIENT_INDICATOR As Boolean
    ''' <summary>
    ''' Copied from OrderEntry.BuySellControl.RETAIN_CLIENT when the form is constructed. Later
    ''' changes there are not seen by this instance.
    ''' </summary>
    Public RETAIN_CLIENT As Boolean = OrderEntry.BuySellControl.RETAIN_CLIENT
    Private mblnInstitutionalClient As Boolean
    ''' <summary>
    ''' Holds the previous order's back-office ID while pro client is checked, so that unchecking
    ''' can put it back. It is emptied once restored.
    ''' </summary>
    Public mstrTempBackOfficeId As String = ""
    ''' <summary>
    ''' Last client back-office detail. BackOfficeIdChanged and SetRetainClient keep it while
    ''' RETAIN_CLIENT is set. Checking pro client copies it into mstrTempBackOfficeId.
    ''' </summary>
    Public BACKOFFICE_ID_OF_PREVIOUS_ORDER As String = ""
    Public CLIENT_TYPE_OF_PREVIOUS_ORDER As String = ""
    ''' <summary>
    ''' Capacity group of the first derivative or currency leg. It is empty until such a leg is
    ''' added, and is reset when the last leg goes or ResetControl clears the form. The search form
    ''' is locked to it, and SetDefaultScript refuses legs of any other group.
    ''' </summary>
    Public CapacityGroup As String = ""
    ''' <summary>
    ''' Market of the first leg added, or 0 when there are no legs. It is set once, then used to
    ''' refuse cross-market legs and to fix the search form's market.
    ''' </summary>
    Public MarketID As Integer = 0

    'Number Of Legs
    Private _TotalNoLeg As Integer = 0
    ''' <summary>
    ''' Upper bound on legs. Both add paths compare TotalNoLeg against it and skip selections beyond
    ''' the fourth without a message.
    ''' </summary>
    Private _MaxLeg As Integer = 4

    Private mobjSearchedScriptSearchForm As Search.frmSearchContracts
    ''' <summary>
    ''' Keys of the form Id^ExchangeId^MarketId, one for every leg shown. The list is used to drop
    ''' duplicate contracts, and SendCloseMessage walks it to end each leg's market-by-price feed. A
    ''' key leaves the list when its leg control is removed from pnlBase.
    ''' </summary>
    Public mobjTokenList As New ArrayList
    Private Const RECORD_POSITION_SERVLETCALL As Integer = 5
    Private Const DISPLACEMENT_SERVLETCALL As Integer = 0
    ''' <summary>
    ''' Callback for the AddMultiLegOrder request. It points at OrderResponseArrived and is created
    ''' in Load.
    ''' </summary>
    Private mobjMessageArrivedDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned
    Public Const NO_OF_PARAMETERS As Integer = 40
    Private Shared mobjTokenColl_For_OPENMBP As New ArrayList

    Private Sub frmMultilegOrderEntryPanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Created first so that btnSubmit_Click can pass it. The server's reply to a submitted
        ' order reaches OrderResponseArrived through this delegate.
        mobjMessageArrivedDelegate = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf OrderResponseArrived)

        Dim intCounter As Integer
        'BACKOFFICEID CONTROL
        ctlbackofficeid.LoginDetails = gobjBusinessLogic.LoginDetails

        'INITIALISING VALUES OF EXCHANGE COMBO
        gobjUtilityEMS.FillExchangeCombo(cboExchange, False)

        ' The exchange is fixed to ZALVITRO and the combo is disabled; the combo is hidden, and
        ' CmpLabel16 shows the exchange.
        cboExchange.Text = Constants.General.EX_ZALVITRO
        mintExchangeId = Constants.General.EX_ZALVITRO_VALUE
        cboExchange.Enabled = False

        ' Sets every control in pnlLable to 8-point bold in the panel's own font family.
        For intCounter = 0 To Me.pnlLable.Controls.Count - 1
            Me.pnlLable.Controls(intCounter).Font = New Font(Me.pnlLable.Font.FontFamily.Name, 8, FontStyle.Bold)
        Next

        ' Must follow the assignment of mintExchangeId, because FillClientTypes decides on the
        ' leading blank entry by comparing against it.
        FillClientTypes()
    End Sub
    ''' <summary>
    ''' Rebuilds the client type list from the pro and institutional flags. The blank entry is added
    ''' only off ZALVITRO. When no item ends up selected, CLIENT is chosen.
    ''' </summary>
    Private Sub FillClientTypes()
        ' The item list depends only on mblnInstitutionalClient. INSTITUTION is listed first when
        ' it is set; otherwise only CLIENT and SPLCLI appear, and the pro flag never picks a
        ' different list. Only this first branch leaves the text unset, which the check at the end
        ' of the method covers.
        If PRO_CLIENT_INDICATOR AndAlso mblnInstitutionalClient Then
            cboClientType.Items.Clear()
            If mintExchangeId <> Constants.General.EX_ZALVITRO_VALUE Then cboClientType.Items.Add("")
            cboClientType.Items.Add(Constants.General.INSTITUTION)
            cboClientType.Items.Add(Constants.General.CLIENT)
            cboClientType.Items.Add(Constants.General.SPLCLI)

        ElseIf PRO_CLIENT_INDICATOR AndAlso Not mblnInstitutionalClient Then

            cboClientType.Items.Clear()
            If mintExchangeId <> Constants.General.EX_ZALVITRO_VALUE Then cboClientType.Items.Add("")
            cboClientType.Items.Add(Constants.General.CLIENT)
            cboClientType.Items.Add(Constants.General.SPLCLI)
            cboClientType.Text = Constants.General.CLIENT
        ElseIf Not PRO_CLIENT_INDICATOR AndAlso mblnInstitutionalClient Then
            cboClientType.Items.Clear()
            If mintExchangeId <> Constants.General.EX_ZALVITRO_VALUE Then cboClientType.Items.Add("")
            cboClientType.Items.Add(Constants.General.INSTITUTION)
            cboClientType.Items.Add(Constants.General.CLIENT)
            cboClientType.Items.Add(Constants.General.SPLCLI)
            cboClientType.Text = Constants.General.CLIENT
        ElseIf Not PRO_CLIENT_INDICATOR AndAlso Not mblnInstitutionalClient Then
            cboClientType.Items.Clear()
            If mintExchangeId <> Constants.General.EX_ZALVITRO_VALUE Then cboClientType.Items.Add("")
            cboClientType.Items.Add(Constants.General.CLIENT)
            cboClientType.Items.Add(Constants.General.SPLCLI)
            cboClientType.Text = Constants.General.CLIENT
        End If

        If cboClientType.SelectedIndex = -1 AndAlso cboClientType.Items.Count > 0 Then
            cboClientType.Text = Constants.General.CLIENT
        End If
    End Sub
    Private Sub chkProClient_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkProClient.CheckedChanged
        ' Pro-client orders go out under BROKER_ID. The client type is blanked and locked, the
        ' previous order's ID is stashed for restoring, and the back-office control is filled with
        ' BROKER_ID and disabled.
        If chkProClient.Checked Then
            cboClientType.Text = ""

            cboClientType.Enabled = False

            mstrTempBackOfficeId = BACKOFFICE_ID_OF_PREVIOUS_ORDER

            ctlbackofficeid.SetTxtBackOfficeId = BROKER_ID
            ctlbackofficeid.Enabled = False

            Exit Sub
        Else
            ' Restores the ID stashed when pro client was checked, once only. The stash is then
            ' cleared, so a second uncheck does not restore it again.
            If mstrTempBackOfficeId IsNot Nothing AndAlso mstrTempBackOfficeId.Trim.Length > 0 Then
                ctlbackofficeid.SetTxtBackOfficeId = mstrTempBackOfficeId
                mstrTempBackOfficeId = ""
            End If
            ' If the control still holds BROKER_ID, in either the sub-user ID or the text
            ' (compared ignoring case), it is blanked, leaving the user to enter a client.
            If ctlbackofficeid.SubUserBackOfficeId.Trim.ToUpper = BROKER_ID OrElse ctlbackofficeid.Text.Trim.ToUpper = BROKER_ID Then
                ctlbackofficeid.SetTxtBackOfficeId = ""
            End If

            ctlbackofficeid.Enabled = True
            ctlbackofficeid.ResetControlDisplay() = True 'Reset sub user list,in case[usrb proclient changed, it should show only the stored user(cliendid)]
            ' Client type stays locked on DGCX even for client orders.
            If mintExchangeId = Constants.General.EX_DGCX_VALUE Then
                cboClientType.Enabled = False
            Else
                cboClientType.Enabled = True
            End If
        End If
    End Sub
    Private Sub ctlBackOfficeId_BackOfficeIdChanged() Handles ctlbackofficeid.BackOfficeIdChanged
        ' A blank detail is ignored, so clearing the control does not erase the remembered ID.
        If RETAIN_CLIENT AndAlso Not String.IsNullOrWhiteSpace(ctlbackofficeid.SubUserDetail) Then
            BACKOFFICE_ID_OF_PREVIOUS_ORDER = ctlbackofficeid.SubUserDetail
        End If
    End Sub
    Private Sub btnAddLeg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddLeg.Click
        ' A new search form is created on each click. ReceiveSelectedScript closes it, drops the
        ' handler and clears this reference when the selection comes back.
        mobjSearchedScriptSearchForm = New Search.frmSearchContracts
        mobjSearchedScriptSearchForm.Caller = Me
        mobjSearchedScriptSearchForm.ReceiveFunctionName = "ReceiveSelectedScript"
        mobjSearchedScriptSearchForm.MultiSelect = True
        mobjSearchedScriptSearchForm.Show()
        mobjSearchedScriptSearchForm.Focus()
        ' Exchange 1 is set after Show and then locked with FixExchange.
        mobjSearchedScriptSearchForm.ExchangeId = 1

        mobjSearchedScriptSearchForm.FixExchange()
        ' Once a leg has set MarketID, the search opens on that market. For equity and derivative
        ' the market stays changeable, so both kinds can be picked. Any other market is locked.
        If MarketID > 0 Then
            mobjSearchedScriptSearchForm.MarketId = MarketID

            Select Case MarketID
                Case Constants.General.SELRANEX_EQUITY_VALUE
                Case Constants.General.SELRANEX_DERIVATIVE_VALUE
                Case Else
                    mobjSearchedScriptSearchForm.FixMarket()
            End Select
        End If
        ' With at least one leg present (index 0 is not a leg), the search is locked to
        ' CapacityGroup and pre-searched with the last leg's symbol.
        If pnlBase.Controls.Count > 1 Then
            Dim lobjMultiLegOrderEntryControl As MultiLegOrderEntryControl = pnlBase.Controls.Item(pnlBase.Controls.Count - 1)
            mobjSearchedScriptSearchForm.CapacityGroup = CapacityGroup
            mobjSearchedScriptSearchForm.FixCapacityGroup()
            mobjSearchedScriptSearchForm.FindScrip(lobjMultiLegOrderEntryControl.ScriptDetail.Symbol, "", "", "", "", True)
        End If
        mobjSearchedScriptSearchForm.Activate()

        ' Attached last. ReceiveSelectedScript removes it in its Finally block.
        AddHandler mobjSearchedScriptSearchForm.SelectionFinished, AddressOf ReceiveSelectedScript
    End Sub
    ''' <summary>
    ''' Called after a submit so the next order can start from this one's client. The client type is
    ''' always recorded; the back-office detail only while RETAIN_CLIENT is set and the login has
    ''' sub users.
    ''' </summary>
    Public Sub SetRetainClient()
        If RETAIN_CLIENT AndAlso gobjUtilityLoginDetails.HasSubUsers Then
            If RETAIN_CLIENT Then
                BACKOFFICE_ID_OF_PREVIOUS_ORDER = ctlbackofficeid.SubUserDetail
            Else
                BACKOFFICE_ID_OF_PREVIOUS_ORDER = ""
            End If
        End If
        CLIENT_TYPE_OF_PREVIOUS_ORDER = cboClientType.Text
    End Sub
    ''' <summary>
    ''' Count of legs shown, kept by hand. The add paths increment it and pnlBase_ControlRemoved
    ''' decrements it. Its parity picks BUY or SELL for the next leg.
    ''' </summary>
    Public Property TotalNoLeg() As Integer
        Get
            Return _TotalNoLeg
        End Get
        Set(ByVal value As Integer)
            _TotalNoLeg = value
        End Set
    End Property
    Private Property MaxLeg() As Integer
        Get
            Return _MaxLeg
        End Get
        Set(ByVal value As Integer)
            _MaxLeg = value
        End Set
    End Property
#Region "Event Declaration"
    ''' <summary>
    ''' Raised from OrderResponseArrived only when the server reply is not a success. The second
    ''' argument is 1 when the reply text mentions BUY and 2 otherwise.
    ''' </summary>
    Public Event OrderSent(ByVal pstrReason As String, ByVal pintBuySellIndicator As String)
#End Region

#Region "Order Entry"

#Region "Arrange Scrip Info And Send New Msg"
    ''' <summary>
    ''' Callback from the search form's SelectionFinished with the chosen contracts, which may be
    ''' several because MultiSelect is on. Each contract becomes a leg control in pnlBase, in
    ''' selection order, until MaxLeg is reached.
    ''' </summary>
    Private Sub ReceiveSelectedScript(ByVal sender As Object, ByVal e As Search.ISearchEventArgs)
        Try
            Dim lintMarket As Integer
            Dim lobjContractInfo As Utilities.ContractBase
            Dim lobjScriptCollection As Utilities.ScriptCollection
            Dim lobjIScriptInfo As Utilities.IScript
            Dim lobjSecurityInfo As Utilities.SecurityBase
            Dim lstrKey As String
            ' A null event or script collection adds nothing but still runs the Finally cleanup,
            ' closing the sender and detaching the handler.
            If e IsNot Nothing AndAlso e.Script IsNot Nothing Then
                lobjScriptCollection = e.Script

                If lobjScriptCollection.Count > 0 Then
                    For intCount As Integer = 0 To lobjScriptCollection.Count - 1
                        ' Selections past MaxLeg are skipped silently. The loop keeps running, so
                        ' Finally still closes the search form.
                        If TotalNoLeg < MaxLeg Then
                            lobjIScriptInfo = lobjScriptCollection.Item(intCount)
                            ' Any contract outside equity, derivative and currency aborts the rest
                            ' of the batch. Legs already added from this selection stay on the
                            ' form.
                            If Not lobjIScriptInfo.MarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE AndAlso Not lobjIScriptInfo.MarketId = Constants.General.SELRANEX_EQUITY_VALUE AndAlso Not lobjIScriptInfo.MarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                MyMessage.Show("Only Equity/Derivative And Currency Segment Allowed.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                                Exit Sub
                            End If
                            If lobjIScriptInfo.MarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE OrElse lobjIScriptInfo.MarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                ' Derivative and currency share this path. The contract's Group,
                                ' converted through Integer, becomes the capacity group if none is
                                ' set yet, and MarketID takes the first leg's market.
                                lobjContractInfo = lobjIScriptInfo

                                lintMarket = CType(lobjContractInfo.Group, Integer)
                                If String.IsNullOrWhiteSpace(CapacityGroup) Then CapacityGroup = lintMarket
                                If MarketID = 0 Then MarketID = lobjContractInfo.MarketId
                                ' Key example: Id 5012, exchange 1 and market 3 give 5012^1^3. If
                                ' that key is already in mobjTokenList, the contract is on the
                                ' form and is skipped without a message.
                                lstrKey = lobjContractInfo.Id.ToString & "^" & lobjContractInfo.ExchangeId.ToString & "^" & lobjContractInfo.MarketId.ToString

                                If lobjIScriptInfo.MarketId >= Constants.General.SELRANEX_DERIVATIVE_VALUE AndAlso Not mobjTokenList.Contains(lstrKey) Then
                                    ' A currency contract is refused when the first leg set a
                                    ' different market; a derivative contract passes this test.
                                    If MarketID <> lobjIScriptInfo.MarketId AndAlso lobjIScriptInfo.MarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                        MyMessage.Show("Only Equity/Derivative Cross Market Contracts are allowed !!!", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                                        Exit Sub
                                    End If

                                    ' Layout is suspended while the leg is built and added. The
                                    ' form grows 30 pixels per leg, and pnlBase_ControlRemoved
                                    ' shrinks it by the same amount.
                                    Me.SuspendLayout()
                                    Dim lobjMultiLegOrderEntryControl As New MultiLegOrderEntryControl
                                    lobjMultiLegOrderEntryControl.ScriptDetail = lobjIScriptInfo
                                    lobjMultiLegOrderEntryControl.Market = gobjUtilityEMS.GetMarketString(lobjContractInfo.MarketId)
                                    lobjMultiLegOrderEntryControl.ScripCode = lobjContractInfo.Token
                                    lobjMultiLegOrderEntryControl.ScripId = lobjIScriptInfo.Name
                                    lobjMultiLegOrderEntryControl.Token = lobjContractInfo.Id
                                    lobjMultiLegOrderEntryControl.UniqueIdentifier = lstrKey
                                    lobjMultiLegOrderEntryControl.Dock = DockStyle.Bottom

                                    lobjMultiLegOrderEntryControl.ExpiryDate = lobjContractInfo.DisplayExpiryDate
                                    lobjMultiLegOrderEntryControl.Qty = lobjContractInfo.BoardLotQuantity
                                    lobjMultiLegOrderEntryControl.Rate = 0

                                    pnlBase.Controls.Add(lobjMultiLegOrderEntryControl)
                                    Me.Height += 30
                                    TotalNoLeg += 1
                                    ' Odd leg numbers buy and even ones sell. After the increment,
                                    ' the 1st and 3rd legs are BUY and the 2nd and 4th are SELL.
                                    ' BuySell must be set before the rate lookup, because the
                                    ' lookup reads a side from it.
                                    If TotalNoLeg Mod 2 = 0 Then
                                        lobjMultiLegOrderEntryControl.BuySell = Constants.General.SELL

                                    Else
                                        lobjMultiLegOrderEntryControl.BuySell = Constants.General.BUY
                                    End If

                                    ' Starting rate from the market-by-price servlet on exchange
                                    ' 1. On any failure it is 0.00.
                                    lobjMultiLegOrderEntryControl.Rate = GetRatebyCallingServlet(lobjContractInfo.MarketId, 1, lobjIScriptInfo.Id, lobjMultiLegOrderEntryControl.BuySell)

                                    ' The open message goes out before the key is stored. If the
                                    ' send throws, the error is logged and the leg is still
                                    ' recorded.
                                    SendOpenMsgForNewRecord(lobjMultiLegOrderEntryControl.UniqueIdentifier)

                                    mobjTokenList.Add(lobjMultiLegOrderEntryControl.UniqueIdentifier)

                                    Me.ResumeLayout()
                                End If
                            ElseIf lobjIScriptInfo.MarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
                                ' The equity path mirrors the derivative one, but with no
                                ' capacity-group step and a blank expiry.
                                lobjSecurityInfo = lobjIScriptInfo
                                If MarketID = 0 Then MarketID = lobjSecurityInfo.MarketId
                                lstrKey = lobjSecurityInfo.Id.ToString & "^" & lobjSecurityInfo.ExchangeId.ToString & "^" & lobjSecurityInfo.MarketId.ToString

                                If Not mobjTokenList.Contains(lstrKey) Then
                                    If MarketID <> lobjSecurityInfo.MarketId AndAlso lobjIScriptInfo.MarketId <> Constants.General.SELRANEX_DERIVATIVE_VALUE AndAlso lobjIScriptInfo.MarketId <> Constants.General.SELRANEX_EQUITY_VALUE Then
                                        MyMessage.Show("Cross Market Contracts are not allowed.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                                        Exit Sub
                                    End If

                                    Me.SuspendLayout()
                                    Dim lobjMultiLegOrderEntryControl As New MultiLegOrderEntryControl
                                    lobjMultiLegOrderEntryControl.ScriptDetail = lobjIScriptInfo
                                    lobjMultiLegOrderEntryControl.Market = gobjUtilityEMS.GetMarketString(lobjSecurityInfo.MarketId)
                                    lobjMultiLegOrderEntryControl.ScripCode = lobjSecurityInfo.Token
                                    lobjMultiLegOrderEntryControl.ScripId = lobjSecurityInfo.Name
                                    lobjMultiLegOrderEntryControl.Token = lobjSecurityInfo.Id
                                    lobjMultiLegOrderEntryControl.UniqueIdentifier = lstrKey
                                    lobjMultiLegOrderEntryControl.Dock = DockStyle.Bottom

                                    lobjMultiLegOrderEntryControl.ExpiryDate = ""
                                    lobjMultiLegOrderEntryControl.Qty = lobjSecurityInfo.BoardLotQuantity
                                    lobjMultiLegOrderEntryControl.Rate = 0

                                    pnlBase.Controls.Add(lobjMultiLegOrderEntryControl)
                                    Me.Height += 30
                                    TotalNoLeg += 1
                                    If TotalNoLeg Mod 2 = 0 Then
                                        lobjMultiLegOrderEntryControl.BuySell = Constants.General.SELL
                                    Else
                                        lobjMultiLegOrderEntryControl.BuySell = Constants.General.BUY
                                    End If

                                    lobjMultiLegOrderEntryControl.Rate = GetRatebyCallingServlet(lobjSecurityInfo.MarketId, 1, lobjIScriptInfo.Id, lobjMultiLegOrderEntryControl.BuySell)

                                    SendOpenMsgForNewRecord(lobjMultiLegOrderEntryControl.UniqueIdentifier)

                                    mobjTokenList.Add(lobjMultiLegOrderEntryControl.UniqueIdentifier)

                                    Me.ResumeLayout()
                                End If
                            End If
                        End If
                    Next
                    ' Focus goes to the last leg control added, or back to Add Leg when there are
                    ' no legs.
                    If pnlBase.Controls.Count > 1 Then
                        pnlBase.Controls(pnlBase.Controls.Count - 1).Focus()
                    Else
                        btnAddLeg.Focus()
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors are shown rather than thrown, and the Finally block still closes the search
            ' form.
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
        Finally
            If sender IsNot Nothing Then sender.Close()
            RemoveHandler mobjSearchedScriptSearchForm.SelectionFinished, AddressOf ReceiveSelectedScript
            mobjSearchedScriptSearchForm = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Builds the GetMarketByPrice request. The name and value arrays have seven slots: four are
    ''' filled, a fifth when gblnConnectOnHTTP adds MODE=PROXY, and the rest stay Nothing. Any
    ''' exception from the call becomes an empty reply, which GetRatebyCallingServlet treats as no
    ''' price.
    ''' </summary>
    Private Shared Function GetDataByCallingServlet(ByVal pstrSegment As String, ByVal pstrExchange As String, ByVal pstrToken As String, ByVal pstrOldMBPToken As String) As String
        Dim lstrReply As String
        Dim lastrName(6) As String
        Dim lastrValue(6) As String

        lastrName(0) = "marketbypricesegment"
        lastrValue(0) = pstrSegment

        lastrName(1) = "marketbypricesource"
        lastrValue(1) = pstrExchange

        lastrName(2) = "marketbypricetoken"
        lastrValue(2) = pstrToken

        ' Carries a token whose feed should be closed; the only caller here passes String.Empty.
        lastrName(3) = "CloseMBP"
        lastrValue(3) = pstrOldMBPToken

        If gblnConnectOnHTTP Then
            lastrName(4) = "MODE"
            lastrValue(4) = "PROXY"
        End If

        Try
            lstrReply = GetDataFromServer("GetMarketByPrice", lastrName, lastrValue, False, Nothing, False, "")
        Catch ex As Exception
            lstrReply = ""
        End Try
        GetDataByCallingServlet = lstrReply
    End Function

    Private Sub pnlBase_ControlRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles pnlBase.ControlRemoved
        ' Index 0 of pnlBase is a cmpPanel that is not a leg, so only leg removals touch the
        ' counter, the height and the key list. Removing the key lets the same contract be added
        ' again and leaves it out of SendCloseMessage.
        If e.Control.GetType.Name.ToUpper <> "CMPPANEL" Then
            TotalNoLeg -= 1
            Me.Height -= 30
            mobjTokenList.Remove(CType(e.Control, MultiLegOrderEntryControl).UniqueIdentifier)
        End If
    End Sub
#End Region

#Region "Validate Order Control"
    ''' <summary>
    ''' Wrapper used by Submit. It runs the full check with quantity and value limits enforced and
    ''' protection checks on, then shows any returned error. Blank side, quantity or rate show their
    ''' own message inside the overload and leave the error empty, so nothing is shown twice.
    ''' </summary>
    Public Function ValidateOrderContract() As Boolean
        Dim lstrError As String = ""
        Dim lintPropertyId As Integer = 0
        ValidateOrderContract = ValidateOrderContract(lstrError, lintPropertyId, False, False, True)
        If lstrError IsNot Nothing AndAlso lstrError.Length > 0 AndAlso lintPropertyId = 0 Then
            MessageBox_Show(Me, lstrError, gstrMyTitle, "", MessageBoxIcon.Exclamation)
        ElseIf lstrError IsNot Nothing AndAlso lstrError.Length > 0 AndAlso lintPropertyId <> 0 Then
            MessageBox_Show(Me, lstrError, gstrMyTitle, "", MessageBoxIcon.Information)
        End If
    End Function

    ''' <summary>
    ''' Checks each leg in panel order and stops at the first failure, returning False with focus on
    ''' the offending box. It returns True only when every leg passes. pblnAllowQtyAboveMaxQty lifts
    ''' the maximum and minimum quantity checks and the disclosed maximum;
    ''' pblnAllowValueAboveMaxValue lifts only the order value limit.
    ''' </summary>
    Public Function ValidateOrderContract(ByRef pstrError As String, Optional ByRef pintPropertyId As Integer = 0, Optional ByVal pblnAllowQtyAboveMaxQty As Boolean = False, Optional ByVal pblnAllowValueAboveMaxValue As Boolean = False, Optional ByVal pblncheckProtPercn As Boolean = True) As Boolean
        Dim lobjContractInfo As Utilities.ContractBase, lintCount As Integer
        For lintCount = 0 To pnlBase.Controls.Count - 1
            ' Reset for every leg. The percentage chosen below applies only to this leg's
            ' disclosed-quantity minimum.
            Dim lsngProtPercnForSpot As Double = 10
            lobjContractInfo = Nothing
            Dim lobjSecurityInfo As Utilities.SecurityBase = Nothing
            If pnlBase.Controls(lintCount).GetType.Name.ToUpper <> "CMPPANEL" Then
                Dim lmnuSelectedItem As MultiLegOrderEntryControl = pnlBase.Controls(lintCount)
                'Buy Sell should be selected
                If lmnuSelectedItem.cbobuysell.Text.Trim.Length = 0 Then
                    MyMessage.Show("Select Buy Or Sell.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                    lmnuSelectedItem.cbobuysell.Focus()
                    Return False
                End If


                'Quantity should be entered
                If lmnuSelectedItem.txtqty.Text.Trim.Length = 0 Then
                    MyMessage.Show("Please Enter Qty.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                    lmnuSelectedItem.txtqty.Focus()
                    Return False
                End If


                'Rate Should Be Entered
                If lmnuSelectedItem.txtrate.Text.Trim.Length = 0 Then
                    MyMessage.Show("Please Enter Rate.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                    lmnuSelectedItem.txtrate.Focus()
                    Return False
                End If

                ' Derivative and currency legs fill lobjContractInfo and equity legs fill
                ' lobjSecurityInfo. Later checks choose between the two by the same market test.
                If lmnuSelectedItem.ScriptDetail.MarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE OrElse lmnuSelectedItem.ScriptDetail.MarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                    lobjContractInfo = lmnuSelectedItem.ScriptDetail
                ElseIf lmnuSelectedItem.ScriptDetail.MarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
                    lobjSecurityInfo = lmnuSelectedItem.ScriptDetail
                End If

                If lmnuSelectedItem.ScriptDetail.MarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE OrElse lmnuSelectedItem.ScriptDetail.MarketId = Constants.General.SELRANEX_CURRENCY_VALUE OrElse lmnuSelectedItem.ScriptDetail.MarketId = Constants.General.SELRANEX_COMMODITIES_VALUE OrElse lmnuSelectedItem.ScriptDetail.MarketId = Constants.General.SELRANEX_VELROREN_VALUE Then
                    If lmnuSelectedItem.ScriptDetail.MarketId <> Constants.General.SELRANEX_CURRENCY_VALUE Then
                        If mintExchangeId = Constants.General.EX_USE_VALUE OrElse mintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                            ' On ZALVITRO and USE, non-currency derivative, commodity and VELROREN contracts
                            ' with a token of 10000000 or more are refused.
                            If lmnuSelectedItem.ScriptDetail.Token >= 10000000 Then
                                Dim rplystr As String
                                rplystr = "Order Entry Not Allowed For The Scrip"
                                pstrError = rplystr
                                Return False
                            End If
                        End If
                    End If
                End If

                Dim lstrReply As String

                'Validate Qty
                lstrReply = Utilities.UtilityValidateChar.ValidateVolume(lmnuSelectedItem.txtqty.Text(), 9999999999, 1, 0, False)
                ' Any reply other than Success, compared trimmed and ignoring case, is itself the
                ' error text.
                If lstrReply.Trim.ToUpper <> "Success".ToUpper Then
                    pstrError = "Quantity : " & lstrReply
                    lmnuSelectedItem.txtqty.Focus()
                    Return False
                End If

                ' Limits apply only when the global setting is numeric. Example: a maximum of 5000
                ' refuses quantity 6000, and a minimum of 10 refuses 5.
                If IsNumeric(gstrMaxOrderQuantity) AndAlso Not pblnAllowQtyAboveMaxQty Then
                    If CLng(gstrMaxOrderQuantity) < Long.Parse(lmnuSelectedItem.txtqty.Text) Then
                        lstrReply = "The quantity entered is more than the Maximum Quantity " & gstrMaxOrderQuantity & " set."
                        pstrError = lstrReply
                        lmnuSelectedItem.txtqty.Focus()
                        Return False
                    End If
                End If
                If IsNumeric(gstrMinOrderQuantity) AndAlso Not pblnAllowQtyAboveMaxQty Then
                    If CLng(gstrMinOrderQuantity) > Long.Parse(lmnuSelectedItem.txtqty.Text) Then
                        lstrReply = "The quantity entered is less than the Minimum Quantity " & gstrMinOrderQuantity & " set."
                        lmnuSelectedItem.txtqty.Focus()
                        pstrError = lstrReply
                        Return False
                    End If
                End If
                'Validate Disclosed qty
                If IsNumeric(gstrMaxOrderQuantity) AndAlso Not pblnAllowQtyAboveMaxQty Then
                    If lmnuSelectedItem.txtRQty.Text.Trim.Length = 0 Then
                        lmnuSelectedItem.txtRQty.Text = CStr(0)
                    End If
                    If CLng(gstrMaxOrderQuantity) < Long.Parse(lmnuSelectedItem.txtRQty.Text) Then
                        lstrReply = "The Disclosed quantity entered is more than the Maximum Quantity " & gstrMaxOrderQuantity & " set."
                        pstrError = lstrReply
                        lmnuSelectedItem.txtRQty.Focus()
                        Return False
                    End If
                End If
                ' Example: quantity 100 with disclosed quantity 150 is refused.
                If lmnuSelectedItem.txtRQty.Text.Trim.Length > 0 AndAlso lmnuSelectedItem.txtqty.Text.Trim.Length > 0 AndAlso Long.Parse(lmnuSelectedItem.txtRQty.Text) > Long.Parse(lmnuSelectedItem.txtqty.Text) Then
                    lstrReply = "The Disclosed quantity cannot be greater than the actual quantity."
                    pstrError = lstrReply
                    lmnuSelectedItem.txtRQty.Focus()
                    Return False
                End If

                ' Disclosed quantity must be a whole number of board lots, except on MCX, DGCX and
                ' USE, for currency, or when it is 0. Example: lot 50 with disclosed 120 leaves 20
                ' and is refused; 100 passes.
                If mintExchangeId <> Constants.General.EX_MCX_VALUE AndAlso mintExchangeId <> Constants.General.EX_DGCX_VALUE AndAlso mintExchangeId <> Constants.General.EX_USE_VALUE AndAlso lmnuSelectedItem.ScriptDetail.MarketId <> Constants.General.SELRANEX_CURRENCY_VALUE AndAlso lmnuSelectedItem.txtRQty.Text.Trim.Length > 0 AndAlso Long.Parse(lmnuSelectedItem.txtRQty.Text) > 0 Then
                    If lmnuSelectedItem.ScriptDetail.MarketId <> Constants.General.SELRANEX_EQUITY_VALUE Then
                        If Long.Parse(lmnuSelectedItem.txtRQty.Text) Mod lobjContractInfo.BoardLotQuantity <> 0 Then
                            lstrReply = "Please enter a valid Disclosed Qty which is multiple of " & lobjContractInfo.BoardLotQuantity
                            pstrError = lstrReply
                            lmnuSelectedItem.txtRQty.Focus()
                            Return False
                        End If
                    Else
                        If Long.Parse(lmnuSelectedItem.txtRQty.Text) Mod lobjSecurityInfo.BoardLotQuantity <> 0 Then
                            lstrReply = "Please enter a valid Disclosed Qty which is multiple of " & lobjSecurityInfo.BoardLotQuantity
                            pstrError = lstrReply
                            lmnuSelectedItem.txtRQty.Focus()
                            Return False
                        End If
                    End If
                End If
                'Validate Rate
                If lmnuSelectedItem.ScriptDetail.MarketId = Constants.General.SELRANEX_COMMODITIES_VALUE AndAlso (mintExchangeId = Constants.General.EX_MCX_VALUE OrElse mintExchangeId = Constants.General.EX_DGCX_VALUE) Then    'If commodity then change the default to 25
                    lsngProtPercnForSpot = 25
                Else
                    If lmnuSelectedItem.ScriptDetail.MarketId = Constants.General.SELRANEX_CURRENCY_VALUE AndAlso mintExchangeId = Constants.General.EX_MCX_VALUE Then
                        lsngProtPercnForSpot = 20
                    Else
                        lsngProtPercnForSpot = 10
                    End If
                End If
                If mintExchangeId <> Constants.General.EX_ZALVITRO_VALUE Then
                    ' This is not applied on ZALVITRO. At 10%, a quantity of 1000 needs a disclosed
                    ' quantity of at least 100 whenever one is given.
                    If lmnuSelectedItem.txtRQty.Text.Trim.Length > 0 AndAlso Long.Parse(lmnuSelectedItem.txtRQty.Text) > 0 AndAlso Double.Parse(lmnuSelectedItem.txtRQty.Text) < (Double.Parse(lmnuSelectedItem.txtqty.Text) * (lsngProtPercnForSpot / 100)) Then
                        lstrReply = "Please enter a valid Disclosed Qty which more than " & lsngProtPercnForSpot & "% of Qty " & lmnuSelectedItem.txtqty.Text & ". "
                        pstrError = lstrReply
                        lmnuSelectedItem.txtRQty.Focus()
                        Return False
                    End If
                End If
                ' Currency rates pass 4 where other markets pass 2, matching the 4- and 2-place
                ' shifts used in the value and tick checks below.
                If lmnuSelectedItem.ScriptDetail.MarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                    lstrReply = UtilityValidateChar.ValidatePrice(lmnuSelectedItem.txtrate.Text(), 9999999999.0#, -9999999999.0#, 4, True)
                Else
                    lstrReply = UtilityValidateChar.ValidatePrice(lmnuSelectedItem.txtrate.Text(), 9999999999.0#, -9999999999.0#, 2, True)
                End If

                If lstrReply.Trim.ToUpper <> "Success".ToUpper Then
                    lmnuSelectedItem.txtrate.Focus()
                    pstrError = lstrReply
                    Return False
                End If

                'ProtectionPercentage Amount Check
                If pblncheckProtPercn Then
                    If mintExchangeId <> Constants.General.EX_ZALVITRO_VALUE Then
                        If lmnuSelectedItem.ScriptDetail.MarketId <> Constants.General.SELRANEX_DERIVATIVE_VALUE AndAlso lmnuSelectedItem.ScriptDetail.MarketId <> Constants.General.SELRANEX_CURRENCY_VALUE AndAlso IsNumeric(lmnuSelectedItem.txtrate.Text) AndAlso CDbl(lmnuSelectedItem.txtrate.Text) > 0 Then
                            If lobjContractInfo.IsDefaultOrdSettings = True Then
                                If IsNumeric(lobjContractInfo.defaultProtPer) Then
                                End If
                            Else
                                If gblnUseDefaultProtectionPercentage = True Then
                                End If
                            End If
                        End If
                    End If
                End If

                'Validating maxVaue
                If IsNumeric(gstrMaxOrderValue) Then
                    Dim llngValue As Long
                    ' Order value is the rate in hundredths times the quantity, in the same units
                    ' as gstrMaxOrderValue, which the message divides by 100. For example, rate
                    ' 250.50 and quantity 40 give 25050 × 40 = 1002000, which is over a limit of
                    ' 1000000. Currency uses the rate to 4 decimal places divided by 100. On USE
                    ' it is also multiplied by the board lot.
                    If lmnuSelectedItem.ScriptDetail.MarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                        If mintExchangeId = Constants.General.EX_USE_VALUE Then
                            llngValue = CLng((Long.Parse(Utilities.UtilityValidateChar.ShiftDecimalInText(lmnuSelectedItem.txtrate.Text, 4)) * Long.Parse(lmnuSelectedItem.txtqty.Text) * lobjContractInfo.BoardLotQuantity) / 100)
                        Else

                            ' VB's / gives a Double here, which is rounded to Long on assignment.
                            ' Example: rate 82.1234 and quantity 3 give 821234 × 3 / 100 =
                            ' 24637.02, stored as 24637.
                            llngValue = (Long.Parse(Utilities.UtilityValidateChar.ShiftDecimalInText(lmnuSelectedItem.txtrate.Text, 4)) * Long.Parse(lmnuSelectedItem.txtqty.Text)) / 100
                        End If

                    Else
                        llngValue = (Long.Parse(Utilities.UtilityValidateChar.ShiftDecimalInText(lmnuSelectedItem.txtrate.Text, 2)) * Long.Parse(lmnuSelectedItem.txtqty.Text))

                    End If
                    If CLng(gstrMaxOrderValue) < llngValue AndAlso Not pblnAllowValueAboveMaxValue Then
                        lstrReply = "The value entered is more than the Maximum Value " & Format("###0.00", CLng(gstrMaxOrderValue) / 100) & " set."
                        pstrError = lstrReply
                        lmnuSelectedItem.txtrate.Focus()
                        Return False
                    End If
                End If

                'Checking tick size and lot size. This is so because the applets do not detect BoardLotQuantity and tick size if the scrip is not initialized.
                'This leads to a GRD message return fails.
                '== Multiple of Lot Size, Tick Size Check == 
                If mintExchangeId <> Constants.General.EX_NSE_VALUE AndAlso mintExchangeId <> Constants.General.EX_NCDEX_VALUE AndAlso mintExchangeId <> Constants.General.EX_NMCE_VALUE AndAlso mintExchangeId <> Constants.General.EX_ZALVITRO_VALUE AndAlso mintExchangeId <> Constants.General.EX_USE_VALUE Then GoTo L1
                ' Exchanges other than NSE, NCDEX, NMCE, ZALVITRO and USE jump past the tick checks to
                ' L1. A zero or blank rate skips them too.
                If lmnuSelectedItem.txtrate.Text.Length > 0 AndAlso CType(lmnuSelectedItem.txtrate.Text.Trim, Double) > 0 Then
                    ' Currency ticks are checked with the rate moved 7 places, and the message
                    ' divides TickSize by 10,000,000 to show rupees. Example: TickSize 25000 is
                    ' 0.0025. Rate 74.1225 becomes 741225000, which divides evenly; 74.1230 leaves
                    ' 5000 and is refused.
                    If lmnuSelectedItem.ScriptDetail.MarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                        If CLng(UtilityValidateChar.ShiftDecimalInText(lmnuSelectedItem.txtrate.Text, 7)) Mod lobjContractInfo.TickSize <> 0 Then
                            lstrReply = "Please enter a valid Price which is a multiple of " & lobjContractInfo.TickSize / 10000000 & " Rupees "
                            pstrError = lstrReply
                            lmnuSelectedItem.txtrate.Focus()
                            Return False
                        End If
                    ElseIf lmnuSelectedItem.Market.ToUpper = Constants.General.SELRANEX_EQUITY.ToUpper Then
                        If CLng(UtilityValidateChar.ShiftDecimalInText(lmnuSelectedItem.txtrate.Text, 2)) Mod lobjSecurityInfo.TickSize <> 0 Then
                            lstrReply = "Please enter a valid Price which is a multiple of " & lobjSecurityInfo.TickSize & " paise"
                            pstrError = lstrReply
                            lmnuSelectedItem.txtrate.Focus()
                            Return False
                        End If
                    Else
                        If CLng(UtilityValidateChar.ShiftDecimalInText(lmnuSelectedItem.txtrate.Text, 2)) Mod lobjContractInfo.TickSize <> 0 Then
                            lstrReply = "Please enter a valid Price which is a multiple of " & lobjContractInfo.TickSize & " paise"
                            pstrError = lstrReply
                            lmnuSelectedItem.txtrate.Focus()
                            Return False
                        End If
                    End If
                End If
L1:
                'Purpose:No Need Of Qty Validations For MCX and DGCX As No Qty Validation Is Required at MCX and DGCX
                If mintExchangeId <> Constants.General.EX_MCX_VALUE AndAlso mintExchangeId <> Constants.General.EX_DGCX_VALUE AndAlso mintExchangeId <> Constants.General.EX_USE_VALUE AndAlso lmnuSelectedItem.ScriptDetail.MarketId <> Constants.General.SELRANEX_CURRENCY_VALUE Then
                    Dim decQuantity As Decimal = CType(lmnuSelectedItem.txtqty.Text, Decimal)
                    Dim decBoardLot As Decimal

                    If lmnuSelectedItem.ScriptDetail.MarketId <> Constants.General.SELRANEX_EQUITY_VALUE Then
                        decBoardLot = CType(lobjContractInfo.BoardLotQuantity, Decimal)
                    Else
                        decBoardLot = CType(lobjSecurityInfo.BoardLotQuantity, Decimal)
                    End If
                    If Decimal.Remainder(decQuantity, decBoardLot) <> 0 Then
                        lstrReply = "Please enter a valid Qty which is multiple of " & decBoardLot
                        lmnuSelectedItem.txtqty.Focus()
                        pstrError = lstrReply
                        Return False
                    End If
                End If

                ' When MyTextData equals SubUserDetail, the SubUserBackOfficeId is the ID checked;
                ' otherwise MyTextData itself is. GetValuesContract picks the sent ID the same
                ' way, so both must change together.
                If ctlbackofficeid.MyTextData.Trim.Length = 0 Then
                    lstrReply = "Please enter a BackOfficeId"
                    pstrError = lstrReply
                    ctlbackofficeid.Focus()
                    Return False
                Else
                    'Instr. 4647
                    If (ctlbackofficeid.SubUserDetail = ctlbackofficeid.MyTextData) Then
                        ' With gblnDisallowOrderEntryForSelfFOR_C_OR_T set, an ID equal to the
                        ' login ID (ignoring case and outer spaces) is refused unless pro client
                        ' is checked.
                        Dim lstrBackOfficeId As String = ctlbackofficeid.SubUserBackOfficeId
                        'Check if Backoffice self order, for FNO it should be not allowed
                        If gblnDisallowOrderEntryForSelfFOR_C_OR_T AndAlso gobjUtilityLoginDetails.UserLoginId.Trim.ToUpper = lstrBackOfficeId.Trim.ToUpper Then
                            If Not chkProClient.Checked Then
                                lstrReply = "Order entry for self not allowed."
                                pstrError = lstrReply
                                ctlbackofficeid.Focus()
                                Return False
                            End If
                        End If
                    Else
                        Dim lstrBackOfficeId As String = ctlbackofficeid.MyTextData

                        'Check if Backoffice self order, for FNO it should be not allowed
                        If gblnDisallowOrderEntryForSelfFOR_C_OR_T AndAlso gobjUtilityLoginDetails.UserLoginId.Trim.ToUpper = lstrBackOfficeId.Trim.ToUpper Then
                            If Not chkProClient.Checked Then
                                lstrReply = "Order entry for self not allowed."
                                pstrError = lstrReply
                                ctlbackofficeid.Focus()
                                Return False
                            End If
                        End If
                    End If
                End If
                ' A client type is required only for non-pro orders, because pro orders send PRO.
                If chkProClient.Checked = False Then
                    If cboClientType.Text = "" Then
                        lstrReply = "Please Select Client Type."
                        pstrError = lstrReply
                        cboClientType.Focus()
                        Return False
                    End If
                End If
            End If
        Next
        ' Reached only when every leg passed. With no legs it also returns True; the two-leg check
        ' in btnSubmit_Click runs first.
        Return True
    End Function
    Public Function validateForProtPercentage(ByVal ContractInfo As Utilities.ContractBase, ByVal plngProtper As Double, ByRef pstrError As String) As Boolean
        validateForProtPercentage = True
    End Function
#End Region

#Region "Submit Button Click"
    ''' <summary>
    ''' A count of 2 or less means fewer than two legs, because index 0 is not a leg.
    ''' </summary>
    Private Sub btnSubmit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        If pnlBase.Controls.Count <= 2 Then
            MyMessage.Show("Minimum Two Leg Required.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            btnAddLeg.Focus()
            Exit Sub
        End If
        If ValidateOrderContract() Then
            ' Its reply is handed to mobjMessageArrivedDelegate. Both arrays are built here,
            ' before SetRetainClient and ResetControl change the form.
            GetDataFromServer("AddMultiLegOrder", GetNamesContract(), GetValuesContract(), False, mobjMessageArrivedDelegate, False, "")
            SetRetainClient()
            ' Close messages must go out before ResetControl. Clearing removes the leg controls,
            ' and each removal takes its key out of mobjTokenList, so after a reset there would be
            ' no keys left to close.
            SendCloseMessage()
            ResetControl()
            Me.Close()
        End If
    End Sub
#End Region

#Region "Contract"
#Region "Names For Add"
    ''' <summary>
    ''' Returns the field names in parallel with GetValuesContract: same size and same index for
    ''' each field. The upper bound is 44 plus 16 per leg after the first. With three legs (pnlBase
    ''' count 4) it is 76, giving 77 slots. Slots that no branch fills stay Nothing.
    ''' </summary>
    Public Function GetNamesContract() As String()
        Dim lstrParameters(44 + 16 * (pnlBase.Controls.Count - 2)) As String
        lstrParameters(CInt(FNOBuySellParameters.Destination)) = Constants.OrderBean.f_Destination
        lstrParameters(CInt(FNOBuySellParameters.Market)) = Constants.OrderBean.f_Market
        lstrParameters(CInt(FNOBuySellParameters.Token)) = Constants.OrderBean.f_Token
        lstrParameters(CInt(FNOBuySellParameters.NseToken)) = Constants.OrderBean.f_NseToken
        lstrParameters(CInt(FNOBuySellParameters.Symbol)) = Constants.OrderBean.f_Symbol
        lstrParameters(CInt(FNOBuySellParameters.Name)) = Constants.OrderBean.f_Name
        lstrParameters(CInt(FNOBuySellParameters.InstrumentType)) = Constants.OrderBean.f_InstrumentType
        lstrParameters(CInt(FNOBuySellParameters.ExpiryDate)) = Constants.OrderBean.f_ExpiryDate
        lstrParameters(CInt(FNOBuySellParameters.StrikePrice)) = Constants.OrderBean.f_StrikePrice
        lstrParameters(CInt(FNOBuySellParameters.OptionType)) = Constants.OrderBean.f_OptionType
        lstrParameters(CInt(FNOBuySellParameters.Volume)) = Constants.OrderBean.f_Volume
        lstrParameters(CInt(FNOBuySellParameters.Price)) = Constants.OrderBean.f_Price
        lstrParameters(CInt(FNOBuySellParameters.TriggerPrice)) = Constants.OrderBean.f_TriggerPrice
        lstrParameters(CInt(FNOBuySellParameters.VolumeRemaining)) = Constants.OrderBean.f_VolumeRemaining
        lstrParameters(CInt(FNOBuySellParameters.BuySellIndicator)) = Constants.OrderBean.f_BuySellIndicator
        lstrParameters(CInt(FNOBuySellParameters.DisclosedVolume)) = Constants.OrderBean.f_DisclosedVolume
        lstrParameters(CInt(FNOBuySellParameters.SolicitorPeriod)) = Constants.OrderBean.f_SolicitorPeriod
        lstrParameters(CInt(FNOBuySellParameters.BackOfficeId)) = Constants.UserBean.f_BackOfficeId
        lstrParameters(CInt(FNOBuySellParameters.Reason)) = Constants.OrderBean.f_Reason
        ' On ZALVITRO this fills the GoodTillDate, GoodTillCancel and IOC names. Slots left unset go
        ' out as Nothing.
        If mintExchangeId = Constants.General.EX_NSE_VALUE Then
            lstrParameters(CInt(FNOBuySellParameters.GoodTillDate)) = Constants.OrderBean.f_GoodTillDate
            lstrParameters(CInt(FNOBuySellParameters.IOC)) = Constants.OrderConstants.PARAMORDERIOC
        Else
            If mintExchangeId = Constants.General.EX_NCDEX_VALUE OrElse mintExchangeId = Constants.General.EX_NMCE_VALUE OrElse mintExchangeId = Constants.General.EX_DGCX_VALUE OrElse mintExchangeId = Constants.General.EX_MCX_VALUE OrElse mintExchangeId = Constants.General.EX_ZALVITRO_VALUE OrElse mintExchangeId = Constants.General.EX_USE_VALUE Then
                lstrParameters(CInt(FNOBuySellParameters.GoodTillDate)) = Constants.OrderBean.f_GoodTillDate
                lstrParameters(CInt(FNOBuySellParameters.GoodTillCancel)) = Constants.OrderConstants.PARAMORDERGTC
                lstrParameters(CInt(FNOBuySellParameters.IOC)) = Constants.OrderConstants.PARAMORDERIOC
            End If
        End If

        lstrParameters(CInt(FNOBuySellParameters.ProClientIndicator)) = Constants.OrderBean.f_ProClientIndicator
        lstrParameters(CInt(FNOBuySellParameters.ParticipantCode)) = Constants.OrderBean.f_Settlor

        ' On ZALVITRO the ClientType slot carries the institutional-client field name, and the
        ' OrderType slot carries Field1.
        If mintExchangeId = Constants.General.EX_NMCE_VALUE OrElse mintExchangeId = Constants.General.EX_ZALVITRO_VALUE OrElse mintExchangeId = Constants.General.EX_USE_VALUE Then
            lstrParameters(CInt(FNOBuySellParameters.ClientType)) = Constants.OrderBean.f_IntuitionalClient
            lstrParameters(CInt(FNOBuySellParameters.OrderType)) = Constants.OrderBean.f_Field1
        Else
            If mintExchangeId = Constants.General.EX_MCX_VALUE OrElse mintExchangeId = Constants.General.EX_DGCX_VALUE Then
                lstrParameters(CInt(FNOBuySellParameters.ClientType)) = Constants.OrderBean.f_IntuitionalClient
                lstrParameters(CInt(FNOBuySellParameters.OrderType)) = Constants.OrderBean.f_Field1
                lstrParameters(CInt(FNOBuySellParameters.UserRemarks)) = Constants.OrderBean.f_Remarks
            End If
        End If

        lstrParameters(CInt(FNOBuySellParameters.TransactionCode)) = ""
        lstrParameters(CInt(FNOBuySellParameters.OrderId)) = ""
        lstrParameters(CInt(FNOBuySellParameters.OrderNumber)) = Constants.OrderBean.f_OrderNumber
        lstrParameters(CInt(FNOBuySellParameters.RowState)) = ""
        lstrParameters(CInt(FNOBuySellParameters.Source)) = ""
        lstrParameters(CInt(FNOBuySellParameters.Settlor)) = ""

        lstrParameters(CInt(FNOBuySellParameters.UserId)) = Constants.UserBean.f_Id
        lstrParameters(CInt(FNOBuySellParameters.LoginId)) = Constants.UserBean.f_LoginId
        lstrParameters(CInt(FNOBuySellParameters.ExcelFlag)) = Constants.OrderBean.f_ApproverRemarks
        lstrParameters(CInt(FNOBuySellParameters.SolicitorPeriod)) = Constants.OrderBean.f_SolicitorPeriod
        lstrParameters(CInt(FNOBuySellParameters.Series)) = Constants.OrderBean.f_Series
        lstrParameters(CInt(FNOBuySellParameters.AON)) = "AON"
        lstrParameters(CInt(FNOBuySellParameters.OEFIELD3)) = Constants.OrderBean.f_Field3
        lstrParameters(CInt(FNOBuySellParameters.TotalMultiLegOrders)) = "TotalMultiLegOrders"

        ' Legs after the first get the same sixteen fields with the control index as a suffix. The
        ' leg at pnlBase index 2 uses f_Market & "2" and so on at 42 to 57; index 3 uses 58 to 73.
        ' Indices 40 and 41 are left unnamed.
        Dim lintCount As Integer = 0
        For j As Integer = 2 To pnlBase.Controls.Count - 1
            If lintCount = 0 Then
                lintCount = 41
            End If
            lstrParameters(1 + lintCount) = Constants.OrderBean.f_Market + j.ToString()
            lstrParameters(2 + lintCount) = Constants.OrderBean.f_Token + j.ToString()
            lstrParameters(3 + lintCount) = Constants.OrderBean.f_NseToken + j.ToString()
            lstrParameters(4 + lintCount) = Constants.OrderBean.f_Symbol + j.ToString()
            lstrParameters(5 + lintCount) = Constants.OrderBean.f_Name + j.ToString()
            lstrParameters(6 + lintCount) = Constants.OrderBean.f_InstrumentType + j.ToString()
            lstrParameters(7 + lintCount) = Constants.OrderBean.f_ExpiryDate + j.ToString()
            lstrParameters(8 + lintCount) = Constants.OrderBean.f_StrikePrice + j.ToString()
            lstrParameters(9 + lintCount) = Constants.OrderBean.f_OptionType + j.ToString()
            lstrParameters(10 + lintCount) = Constants.OrderBean.f_Volume + j.ToString()
            lstrParameters(11 + lintCount) = Constants.OrderBean.f_Price + j.ToString()
            lstrParameters(12 + lintCount) = Constants.OrderBean.f_TriggerPrice + j.ToString()
            lstrParameters(13 + lintCount) = Constants.OrderBean.f_VolumeRemaining + j.ToString()
            lstrParameters(14 + lintCount) = Constants.OrderBean.f_BuySellIndicator + j.ToString()
            lstrParameters(15 + lintCount) = Constants.OrderBean.f_DisclosedVolume + j.ToString()
            lstrParameters(16 + lintCount) = Constants.OrderBean.f_SolicitorPeriod + j.ToString()
            lintCount = 16 + lintCount
        Next
        Return lstrParameters
    End Function
#End Region
#Region "Values For Add Order"
    ''' <summary>
    ''' Fills values in the slot layout of GetNamesContract. The first leg (pnlBase index 1) goes
    ''' into the enum slots, and later legs into 16-field blocks starting at 42. Every control from
    ''' index 1 is cast to MultiLegOrderEntryControl without a type check. Any exception is logged,
    ''' and the array is returned as filled so far.
    ''' </summary>
    Public Function GetValuesContract() As String()

        Dim lstrParameters(44 + 16 * (pnlBase.Controls.Count - 2)) As String
        Try
            Dim lintCount As Integer = 0
            lstrParameters(CInt(frmMultilegOrderEntryPanel.FNOBuySellParameters.Destination)) = mintExchangeId
            Dim i As Integer = 1
            For i = 1 To pnlBase.Controls.Count - 1
                Dim lControlInfo As MultiLegOrderEntryControl = pnlBase.Controls(i)
                If lControlInfo.ScriptDetail.MarketId = Constants.General.SELRANEX_EQUITY_VALUE Then   ' Equity
                    Dim lobjSecurityInfo As Utilities.SecurityBase = lControlInfo.ScriptDetail
                    If i = 1 Then

                        lstrParameters(CInt(frmMultilegOrderEntryPanel.FNOBuySellParameters.Token)) = lobjSecurityInfo.Id
                        lstrParameters(CInt(frmMultilegOrderEntryPanel.FNOBuySellParameters.NseToken)) = lobjSecurityInfo.Token
                        lstrParameters(CInt(frmMultilegOrderEntryPanel.FNOBuySellParameters.Market)) = lobjSecurityInfo.MarketId
                        lstrParameters(CInt(frmMultilegOrderEntryPanel.FNOBuySellParameters.InstrumentType)) = ""
                        lstrParameters(CInt(frmMultilegOrderEntryPanel.FNOBuySellParameters.Symbol)) = lobjSecurityInfo.Symbol
                        lstrParameters(CInt(frmMultilegOrderEntryPanel.FNOBuySellParameters.ExpiryDate)) = ""
                        lstrParameters(CInt(frmMultilegOrderEntryPanel.FNOBuySellParameters.StrikePrice)) = ""
                        lstrParameters(CInt(frmMultilegOrderEntryPanel.FNOBuySellParameters.OptionType)) = ""
                        lstrParameters(CInt(frmMultilegOrderEntryPanel.FNOBuySellParameters.Volume)) = lControlInfo.txtqty.Text
                        lstrParameters(CInt(frmMultilegOrderEntryPanel.FNOBuySellParameters.DisclosedVolume)) = lControlInfo.txtRQty.Text
                        lstrParameters(CInt(frmMultilegOrderEntryPanel.FNOBuySellParameters.Price)) = lControlInfo.txtrate.Text
                        ' BuySell text that is exactly BUY maps to BUY_VALUE. Anything else,
                        ' including blank, sends SELL_VALUE.
                        If lControlInfo.BuySell = "BUY" Then
                            lstrParameters(CInt(frmMultilegOrderEntryPanel.FNOBuySellParameters.BuySellIndicator)) = General.BUY_VALUE
                        Else
                            lstrParameters(CInt(frmMultilegOrderEntryPanel.FNOBuySellParameters.BuySellIndicator)) = General.SELL_VALUE
                        End If
                        lstrParameters(CInt(frmMultilegOrderEntryPanel.FNOBuySellParameters.Name)) = lobjSecurityInfo.Name

                        lstrParameters(CInt(frmMultilegOrderEntryPanel.FNOBuySellParameters.TriggerPrice)) = ""
                        If mintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                            If lControlInfo.ScriptDetail.MarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE OrElse lControlInfo.ScriptDetail.MarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                If CType(lControlInfo.txtrate.Text, Decimal) > 0 Then
                                    If lobjSecurityInfo.IsDefaultOrdSettings AndAlso IsNumeric(lobjSecurityInfo.defaultProtPer) AndAlso CType(lobjSecurityInfo.defaultProtPer, Double) > 0 Then
                                        lstrParameters(36) = CType(lobjSecurityInfo.defaultProtPer, Double) * 100000000
                                        Continue For
                                    Else
                                        If glngDefaultProtectionPercentage > 0 Then
                                            lstrParameters(36) = glngDefaultProtectionPercentage * 100000000
                                            Continue For
                                        Else
                                            lstrParameters(16) = ""
                                            Continue For
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        ' The first leg's SolicitorPeriod slot is set to True, which the string
                        ' array stores as "True".
                        lstrParameters(16) = True
                    Else
                        ' The first later leg starts its block at 41, so its offsets 1 to 16 land
                        ' on 42 to 57, and each further leg advances by 16. Offset 13, the
                        ' remaining volume, is not set for these legs.
                        If lintCount = 0 Then
                            lintCount = 16 + 25
                        End If
                        lstrParameters(2 + lintCount) = lobjSecurityInfo.Id
                        lstrParameters(3 + lintCount) = lobjSecurityInfo.Token
                        lstrParameters(1 + lintCount) = lobjSecurityInfo.MarketId
                        lstrParameters(6 + lintCount) = ""
                        lstrParameters(4 + lintCount) = lobjSecurityInfo.Symbol
                        lstrParameters(7 + lintCount) = ""
                        lstrParameters(8 + lintCount) = ""
                        lstrParameters(9 + lintCount) = ""
                        lstrParameters(10 + lintCount) = lControlInfo.txtqty.Text
                        lstrParameters(15 + lintCount) = lControlInfo.txtRQty.Text
                        lstrParameters(11 + lintCount) = lControlInfo.txtrate.Text
                        If lControlInfo.BuySell = "BUY" Then
                            lstrParameters(14 + lintCount) = General.BUY_VALUE
                        Else
                            lstrParameters(14 + lintCount) = General.SELL_VALUE
                        End If
                        lstrParameters(5 + lintCount) = lobjSecurityInfo.Name
                        lstrParameters(12 + lintCount) = ""

                        lstrParameters(16 + lintCount) = ""
                        If mintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                            If lControlInfo.ScriptDetail.MarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE OrElse lControlInfo.ScriptDetail.MarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                If CType(lControlInfo.txtrate.Text, Decimal) > 0 Then
                                    If lobjSecurityInfo.IsDefaultOrdSettings AndAlso IsNumeric(lobjSecurityInfo.defaultProtPer) AndAlso CType(lobjSecurityInfo.defaultProtPer, Double) > 0 Then
                                        lstrParameters(16 + lintCount) = CType(lobjSecurityInfo.defaultProtPer, Double) * 100000000
                                    Else
                                        If glngDefaultProtectionPercentage > 0 Then
                                            lstrParameters(16 + lintCount) = glngDefaultProtectionPercentage * 100000000
                                        Else
                                            lstrParameters(16 + lintCount) = ""
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        lintCount = 16 + lintCount
                    End If
                Else
                    Dim lobjContractInfoInfo As Utilities.ContractBase = lControlInfo.ScriptDetail
                    If i = 1 Then

                        lstrParameters(2) = lobjContractInfoInfo.Id
                        lstrParameters(3) = lobjContractInfoInfo.Token
                        lstrParameters(1) = lobjContractInfoInfo.MarketId
                        lstrParameters(6) = lobjContractInfoInfo.InstrumentName
                        lstrParameters(4) = lobjContractInfoInfo.Symbol
                        lstrParameters(7) = lobjContractInfoInfo.ExpiryDate
                        lstrParameters(8) = lobjContractInfoInfo.StrikePrice
                        lstrParameters(9) = lobjContractInfoInfo.OptionType
                        lstrParameters(10) = lControlInfo.txtqty.Text
                        lstrParameters(15) = lControlInfo.txtRQty.Text
                        lstrParameters(11) = lControlInfo.txtrate.Text
                        If lControlInfo.BuySell = "BUY" Then
                            lstrParameters(14) = General.BUY_VALUE
                        Else
                            lstrParameters(14) = General.SELL_VALUE
                        End If
                        lstrParameters(5) = lobjContractInfoInfo.Name

                        lstrParameters(12) = ""

                        ' On ZALVITRO, a derivative or currency first leg with a positive rate
                        ' sends a protection value scaled by 100,000,000 in its SolicitorPeriod
                        ' slot. The value is the contract's default when IsDefaultOrdSettings is
                        ' set and it is a positive number, else the global default if positive,
                        ' else blank. Example: a default of 2.5 is sent as 250000000. A
                        ' non-numeric rate makes the CType throw, which ends the fill.
                        If mintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                            If lControlInfo.ScriptDetail.MarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE OrElse lControlInfo.ScriptDetail.MarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                If CType(lControlInfo.txtrate.Text, Decimal) > 0 Then
                                    If lobjContractInfoInfo.IsDefaultOrdSettings AndAlso IsNumeric(lobjContractInfoInfo.defaultProtPer) AndAlso CType(lobjContractInfoInfo.defaultProtPer, Double) > 0 Then
                                        lstrParameters(16) = CType(lobjContractInfoInfo.defaultProtPer, Double) * 100000000
                                        Continue For
                                    Else
                                        If glngDefaultProtectionPercentage > 0 Then
                                            lstrParameters(16) = glngDefaultProtectionPercentage * 100000000
                                            Continue For
                                        Else
                                            lstrParameters(16) = ""
                                            Continue For
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        lstrParameters(16) = True
                    Else
                        If lintCount = 0 Then
                            lintCount = 16 + 25
                        End If
                        lstrParameters(2 + lintCount) = lobjContractInfoInfo.Id
                        lstrParameters(3 + lintCount) = lobjContractInfoInfo.Token
                        lstrParameters(1 + lintCount) = lobjContractInfoInfo.MarketId
                        lstrParameters(6 + lintCount) = lobjContractInfoInfo.InstrumentName
                        lstrParameters(4 + lintCount) = lobjContractInfoInfo.Symbol
                        lstrParameters(7 + lintCount) = lobjContractInfoInfo.ExpiryDate
                        lstrParameters(8 + lintCount) = lobjContractInfoInfo.StrikePrice
                        lstrParameters(9 + lintCount) = lobjContractInfoInfo.OptionType
                        lstrParameters(10 + lintCount) = lControlInfo.txtqty.Text
                        lstrParameters(15 + lintCount) = lControlInfo.txtRQty.Text
                        lstrParameters(11 + lintCount) = lControlInfo.txtrate.Text
                        If lControlInfo.BuySell = "BUY" Then
                            lstrParameters(14 + lintCount) = General.BUY_VALUE
                        Else
                            lstrParameters(14 + lintCount) = General.SELL_VALUE
                        End If
                        lstrParameters(5 + lintCount) = lobjContractInfoInfo.Name
                        lstrParameters(12 + lintCount) = ""

                        ' Later legs start from blank and get the same scaled protection value
                        ' under the same rules.
                        lstrParameters(16 + lintCount) = ""
                        If mintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                            If lControlInfo.ScriptDetail.MarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE OrElse lControlInfo.ScriptDetail.MarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                If CType(lControlInfo.txtrate.Text, Decimal) > 0 Then
                                    If lobjContractInfoInfo.IsDefaultOrdSettings AndAlso IsNumeric(lobjContractInfoInfo.defaultProtPer) AndAlso CType(lobjContractInfoInfo.defaultProtPer, Double) > 0 Then
                                        lstrParameters(16 + lintCount) = CType(lobjContractInfoInfo.defaultProtPer, Double) * 100000000
                                    Else
                                        If glngDefaultProtectionPercentage > 0 Then
                                            lstrParameters(16 + lintCount) = glngDefaultProtectionPercentage * 100000000
                                        Else
                                            lstrParameters(16 + lintCount) = ""
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        lintCount = 16 + lintCount
                    End If
                End If
            Next
            ' Order-level values are written after the leg loop, so they take precedence over
            ' anything the loop put in these slots.
            lstrParameters(FNOBuySellParameters.GoodTillDate) = ""
            lstrParameters(FNOBuySellParameters.VolumeRemaining) = ""
            ' Pro orders send indicator 2, back-office BROKER and client type PRO. Other orders
            ' send 1, the combo text, and the back-office ID chosen as in ValidateOrderContract.
            If chkProClient.Checked Then
                lstrParameters(FNOBuySellParameters.ProClientIndicator) = "2"
                lstrParameters(FNOBuySellParameters.BackOfficeId) = "BROKER"
                lstrParameters(FNOBuySellParameters.ClientType) = "PRO"
            Else
                lstrParameters(FNOBuySellParameters.ProClientIndicator) = "1"
                lstrParameters(FNOBuySellParameters.ClientType) = cboClientType.Text.Trim()
                If (ctlbackofficeid.SubUserDetail = ctlbackofficeid.MyTextData) Then
                    Dim lstrBackOfficeId As String = ctlbackofficeid.SubUserBackOfficeId
                    lstrParameters(FNOBuySellParameters.BackOfficeId) = lstrBackOfficeId
                Else
                    Dim lstrBackOfficeId As String = ctlbackofficeid.MyTextData
                    lstrParameters(FNOBuySellParameters.BackOfficeId) = lstrBackOfficeId
                End If
            End If

            ' UserId is the selected sub user's ID and LoginId is the logged-in user's ID, both
            ' sent whatever the pro setting.
            lstrParameters(FNOBuySellParameters.UserId) = ctlbackofficeid.SubSelectedUserID
            lstrParameters(FNOBuySellParameters.LoginId) = gobjUtilityLoginDetails.UserId
            ' Every multi-leg order sends IOC as 1 and OrderType as "0". GoodTillCancel, Settlor,
            ' OrderNumber, Reason and UserRemarks go blank.
            lstrParameters(FNOBuySellParameters.IOC) = 1
            lstrParameters(FNOBuySellParameters.OrderType) = "0"
            lstrParameters(FNOBuySellParameters.GoodTillCancel) = ""
            lstrParameters(FNOBuySellParameters.Settlor) = ""
            lstrParameters(FNOBuySellParameters.OrderNumber) = ""
            lstrParameters(FNOBuySellParameters.Reason) = ""
            lstrParameters(FNOBuySellParameters.UserRemarks) = ""
            ' Number of legs: the pnlBase count minus the non-leg control at index 0.
            lstrParameters(FNOBuySellParameters.TotalMultiLegOrders) = pnlBase.Controls.Count - 1
            ' AON and ChkIntraDel go out as YESNO_Y or YESNO_N.
            If chkAON.Checked Then
                lstrParameters(FNOBuySellParameters.AON) = Constants.General.YESNO_Y
            Else
                lstrParameters(FNOBuySellParameters.AON) = Constants.General.YESNO_N
            End If
            If ChkIntraDel.Checked Then
                lstrParameters(FNOBuySellParameters.OEFIELD3) = Constants.General.YESNO_Y
            Else
                lstrParameters(FNOBuySellParameters.OEFIELD3) = Constants.General.YESNO_N
            End If
        Catch ex As Exception
            Logger.WriteLog("Multileg OrderEntry GetValuesDerivative" & ex.Message)

        End Try

        Return lstrParameters
    End Function
#End Region
#End Region

#Region "Set Data"
    ''' <summary>
    ''' Adds legs from orders passed in. Only ZALVITRO orders are accepted, and the first order from
    ''' another exchange stops the rest. Derivative and currency legs must share the first leg's
    ''' capacity group. Rates come from GetCurrentlySelectedScriptPrice in the main window, with 1
    ''' for BUY and 2 for SELL.
    ''' </summary>
    Public Sub SetDefaultScript(ByVal pobjScriptInfoHash As ArrayList)
        Try
            Dim lobjContractInfo As Utilities.ContractBase
            Dim lobjIScriptInfo As Utilities.IScript
            Dim lobjSecurityInfo As Utilities.SecurityBase
            Dim lobjSecurityIScriptInfo As Utilities.IScript
            Dim lstrKey As String
            ' Null or empty input adds nothing, but the pro-client default below is still applied.
            If pobjScriptInfoHash IsNot Nothing AndAlso pobjScriptInfoHash.Count > 0 Then
                For intCount As Integer = 0 To pobjScriptInfoHash.Count - 1
                    If CType(pobjScriptInfoHash.Item(intCount), OrderEntry.OrderInfo).ExchangeID <> Constants.General.EX_ZALVITRO_VALUE Then
                        MyMessage.Show("MultiLeg Order Only Allowed for ZALVITRO Exchange.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                        Exit Sub
                    Else
                        ' When the form already holds MaxLeg legs, the Else branch below runs
                        ' instead of adding.
                        If TotalNoLeg < MaxLeg Then
                            If CType(pobjScriptInfoHash.Item(intCount), OrderEntry.OrderInfo).ExchangeID <> Constants.General.EX_ZALVITRO_VALUE Then Exit Sub
                            If CType(pobjScriptInfoHash.Item(intCount), OrderEntry.OrderInfo).MarketID <> Constants.General.SELRANEX_DERIVATIVE_VALUE AndAlso CType(pobjScriptInfoHash.Item(intCount), OrderEntry.OrderInfo).MarketID <> Constants.General.SELRANEX_CURRENCY_VALUE AndAlso CType(pobjScriptInfoHash.Item(intCount), OrderEntry.OrderInfo).MarketID <> Constants.General.SELRANEX_EQUITY_VALUE Then
                                MyMessage.Show("Only Equity/Derivative And Currency Segment Allowed.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                                Exit Sub
                            End If
                            If CType(pobjScriptInfoHash.Item(intCount), OrderEntry.OrderInfo).MarketID = Constants.General.SELRANEX_DERIVATIVE_VALUE OrElse CType(pobjScriptInfoHash.Item(intCount), OrderEntry.OrderInfo).MarketID = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                ' Each item is cast to DerivativesOrderInfo or CashOrderInfo
                                ' according to its MarketID. An item of another type throws, and
                                ' the Catch below shows the message.
                                lobjIScriptInfo = CType(pobjScriptInfoHash.Item(intCount), OrderEntry.DerivativesOrderInfo).ContractInfo
                                lobjContractInfo = lobjIScriptInfo
                                lstrKey = lobjContractInfo.Id.ToString & "^" & lobjContractInfo.ExchangeId.ToString & "^" & lobjContractInfo.MarketId.ToString
                                If String.IsNullOrWhiteSpace(CapacityGroup) Then CapacityGroup = lobjContractInfo.Group
                                If MarketID = 0 Then MarketID = lobjContractInfo.MarketId


                                If lobjIScriptInfo.MarketId >= Constants.General.SELRANEX_DERIVATIVE_VALUE AndAlso Not mobjTokenList.Contains(lstrKey) Then
                                    ' Example: a first leg of group A sets CapacityGroup, so a
                                    ' later contract of group B is refused and the rest of the
                                    ' list is dropped. If the first leg was currency, a contract
                                    ' of any other market is refused.
                                    If Not CapacityGroup = lobjContractInfo.Group Then
                                        MyMessage.Show("Only Same Capacity Group Contracts are allowed.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                                        Exit Sub
                                    ElseIf MarketID = Constants.General.SELRANEX_CURRENCY_VALUE AndAlso MarketID <> lobjContractInfo.MarketId Then
                                        MyMessage.Show("Cross Market Contracts are not allowed.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                                        Exit Sub
                                    End If

                                    Me.SuspendLayout()
                                    Dim lobjMultiLegOrderEntryControl As New MultiLegOrderEntryControl
                                    lobjMultiLegOrderEntryControl.ScriptDetail = lobjIScriptInfo
                                    ' IsAddFromMW is set only on this path; ReceiveSelectedScript
                                    ' leaves it unset.
                                    lobjMultiLegOrderEntryControl.IsAddFromMW = True
                                    lobjMultiLegOrderEntryControl.Market = gobjUtilityEMS.GetMarketString(lobjContractInfo.MarketId)
                                    lobjMultiLegOrderEntryControl.ScripCode = lobjContractInfo.Token
                                    lobjMultiLegOrderEntryControl.ScripId = lobjIScriptInfo.Name

                                    lobjMultiLegOrderEntryControl.Token = lobjContractInfo.Id
                                    lobjMultiLegOrderEntryControl.UniqueIdentifier = lstrKey
                                    lobjMultiLegOrderEntryControl.Dock = DockStyle.Bottom

                                    lobjMultiLegOrderEntryControl.ExpiryDate = lobjContractInfo.DisplayExpiryDate
                                    lobjMultiLegOrderEntryControl.Qty = lobjContractInfo.BoardLotQuantity

                                    pnlBase.Controls.Add(lobjMultiLegOrderEntryControl)
                                    Me.Height += 30
                                    TotalNoLeg += 1
                                    ' Side alternates by leg count as in ReceiveSelectedScript. On
                                    ' an empty form the first order passed becomes BUY and the
                                    ' second SELL.
                                    If TotalNoLeg Mod 2 = 0 Then
                                        lobjMultiLegOrderEntryControl.BuySell = Constants.General.SELL
                                        lobjMultiLegOrderEntryControl.Rate = gfrmMDIMain.GetCurrentlySelectedScriptPrice(lstrKey, 2)
                                    Else
                                        lobjMultiLegOrderEntryControl.BuySell = Constants.General.BUY
                                        lobjMultiLegOrderEntryControl.Rate = gfrmMDIMain.GetCurrentlySelectedScriptPrice(lstrKey, 1)
                                    End If
                                    SendOpenMsgForNewRecord(lobjMultiLegOrderEntryControl.UniqueIdentifier)

                                    mobjTokenList.Add(lobjMultiLegOrderEntryControl.UniqueIdentifier)

                                    Me.ResumeLayout()
                                End If
                            ElseIf CType(pobjScriptInfoHash.Item(intCount), OrderEntry.OrderInfo).MarketID = Constants.General.SELRANEX_EQUITY_VALUE Then
                                ' Equity items supply their SecurityInfo, and no capacity group is
                                ' taken from them.
                                lobjSecurityIScriptInfo = CType(pobjScriptInfoHash.Item(intCount), OrderEntry.CashOrderInfo).SecurityInfo
                                lobjSecurityInfo = lobjSecurityIScriptInfo
                                lstrKey = lobjSecurityInfo.Id.ToString & "^" & lobjSecurityInfo.ExchangeId.ToString & "^" & lobjSecurityInfo.MarketId.ToString
                                If MarketID = 0 Then MarketID = lobjSecurityInfo.MarketId

                                If Not mobjTokenList.Contains(lstrKey) Then
                                    ' An equity leg is refused when the first leg's market
                                    ' differs, unless that first leg was derivative. So equity may
                                    ' follow derivative but not currency.
                                    If MarketID <> lobjSecurityInfo.MarketId AndAlso MarketID <> Constants.General.SELRANEX_DERIVATIVE_VALUE Then
                                        MyMessage.Show("Cross Market Contracts are not allowed.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                                        Exit Sub
                                    End If

                                    Me.SuspendLayout()
                                    Dim lobjMultiLegOrderEntryControl As New MultiLegOrderEntryControl
                                    lobjMultiLegOrderEntryControl.ScriptDetail = lobjSecurityIScriptInfo
                                    lobjMultiLegOrderEntryControl.IsAddFromMW = True
                                    lobjMultiLegOrderEntryControl.Market = gobjUtilityEMS.GetMarketString(lobjSecurityInfo.MarketId)
                                    lobjMultiLegOrderEntryControl.ScripCode = lobjSecurityInfo.Token
                                    lobjMultiLegOrderEntryControl.ScripId = lobjSecurityIScriptInfo.Name

                                    lobjMultiLegOrderEntryControl.Token = lobjSecurityInfo.Id
                                    lobjMultiLegOrderEntryControl.UniqueIdentifier = lstrKey
                                    lobjMultiLegOrderEntryControl.Dock = DockStyle.Bottom

                                    lobjMultiLegOrderEntryControl.ExpiryDate = ""
                                    lobjMultiLegOrderEntryControl.Qty = lobjSecurityInfo.BoardLotQuantity

                                    pnlBase.Controls.Add(lobjMultiLegOrderEntryControl)
                                    Me.Height += 30
                                    TotalNoLeg += 1
                                    If TotalNoLeg Mod 2 = 0 Then
                                        lobjMultiLegOrderEntryControl.BuySell = Constants.General.SELL
                                        lobjMultiLegOrderEntryControl.Rate = gfrmMDIMain.GetCurrentlySelectedScriptPrice(lstrKey, 2)
                                    Else
                                        lobjMultiLegOrderEntryControl.BuySell = Constants.General.BUY
                                        lobjMultiLegOrderEntryControl.Rate = gfrmMDIMain.GetCurrentlySelectedScriptPrice(lstrKey, 1)
                                    End If

                                    SendOpenMsgForNewRecord(lobjMultiLegOrderEntryControl.UniqueIdentifier)

                                    mobjTokenList.Add(lobjMultiLegOrderEntryControl.UniqueIdentifier)

                                    Me.ResumeLayout()
                                End If
                            End If
                        Else
                            ' With the form full, a checked chkRetainControl resends open messages
                            ' for every existing leg, once for each surplus order in the list. The
                            ' keys are already in mobjTokenList, so none are added.
                            If chkRetainControl.Checked Then
                                For intCounter As Integer = 1 To pnlBase.Controls.Count - 1
                                    If pnlBase.Controls.Count > intCounter Then

                                        Dim lobjMultiLegOrderEntryControl As MultiLegOrderEntryControl = pnlBase.Controls(intCounter)

                                        SendOpenMsgForNewRecord(lobjMultiLegOrderEntryControl.UniqueIdentifier)

                                    End If
                                Next
                            End If
                        End If
                    End If
                Next
                If pnlBase.Controls.Count > 1 Then
                    pnlBase.Controls(pnlBase.Controls.Count - 1).Focus()
                Else
                    btnAddLeg.Focus()
                End If
            End If
            ' The pro-client default is applied on every call. The handler is called directly
            ' because setting Checked to the value it already has raises no CheckedChanged.
            ' Without this, a form reopened with the box already checked would skip the BROKER_ID
            ' setup.
            chkProClient.Checked = gblnDefaultSettingOfProClientIfApplicable
            If chkProClient.Checked Then
                chkProClient_CheckedChanged(Nothing, Nothing)
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
        Finally
        End Try
    End Sub
#End Region

#Region "Send Open Message"
    ''' <summary>
    ''' Splits a key Id^ExchangeId^MarketId and builds the market-by-price ID MarketId||Id||exchange
    ''' name. Key 5012^1^3 gives 3||5012|| followed by GetExchangeString("1"). Passing True asks
    ''' GetMBPMessageString for the open form of the message; SendCloseMessage passes False. A blank
    ''' message is not sent, and errors are only logged, so adding a leg never fails here.
    ''' </summary>
    Private Sub SendOpenMsgForNewRecord(ByVal pstrKey As String)
        Dim larrPosition() As String
        Try
            larrPosition = pstrKey.Split("^")
            Dim lstrExchangeID As String = larrPosition(1)
            Dim lstrMarketID As String = larrPosition(2)
            Dim lstrToken As String = larrPosition(0)
            Dim lstrMbpID As String
            lstrMbpID = lstrMarketID & "||" & lstrToken & "||" & gobjUtilityEMS.GetExchangeString(lstrExchangeID)
            Dim lstrMessage As String = GetMBPMessageString(MBPMessageCalledFrom.MultiLegOrderEntry, True, lstrMbpID)

            If Not String.IsNullOrWhiteSpace(lstrMessage) Then
                SendMessagesOverSocket(lstrMessage)
            End If
        Catch ex As Exception
            Logger.WriteLog(" Error in SendOpenMsgForNewRecord. Key --> " & pstrKey)
            Logger.WriteLog(" Error in SendOpenMsgForNewRecord " & ex.Message)
        End Try
    End Sub
#End Region

#Region "Order Serve"

#Region "Order Response Arrived"
    Private Sub OrderResponseArrived(ByVal pstrResponse As String)
        Dim lresponse As New RecordSplitter.RecordHelper(pstrResponse)
        ' Only a failed reply raises OrderSent; a success at field (0,0) does nothing here. Field
        ' (0,1) is the reason text, and if it mentions BUY in any case, indicator 1 is sent.
        If Not lresponse.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            If lresponse.getField(0, 1).Trim.ToUpper.IndexOf("BUY") >= 0 Then
                RaiseEvent OrderSent(lresponse.getField(0, 1), 1)
            Else
                RaiseEvent OrderSent(lresponse.getField(0, 1), 2)
            End If
        End If
    End Sub
#End Region
#End Region

#Region "Order Entry Control"

#Region "UpdateTochLine"
    ''' <summary>
    ''' Updates the touch-line label of the leg whose key matches. The message holds two values
    ''' separated by |. BUY legs show the second value and other legs the first, so 101.50|101.55
    ''' shows 101.55 on a BUY leg and 101.50 on a SELL leg.
    ''' </summary>
    Public Sub UpdateTochLine(ByVal lstrMessage As String, ByVal UniqueIdentifier As String)
        Control.CheckForIllegalCrossThreadCalls = False
        For i As Integer = 1 To pnlBase.Controls.Count - 1
            Dim lControlInfo As MultiLegOrderEntryControl = pnlBase.Controls.Item(i)
            If lControlInfo.UniqueIdentifier = UniqueIdentifier Then
                If lControlInfo.BuySell.ToUpper = "BUY" Then
                    lControlInfo.lblTouchLine.Text = lstrMessage.Split("|")(1)

                Else
                    lControlInfo.lblTouchLine.Text = lstrMessage.Split("|")(0)
                End If
            End If
        Next

    End Sub
#End Region


    ''' <summary>
    ''' Sends a close market-by-price message for every key in mobjTokenList, the counterpart of
    ''' SendOpenMsgForNewRecord. Each key has its own Try, so a bad key is logged and the rest are
    ''' still closed. The list itself is not changed here; keys leave it only when leg controls are
    ''' removed.
    ''' </summary>
    Private Sub SendCloseMessage()
        Dim larrPosition() As String
        Dim lstrExchangeID As String
        Dim lstrMarketID As String
        Dim lstrToken As String
        Dim lstrMbpID As String
        Dim lstrCloseMessage As String

        For lintCount As Integer = 0 To mobjTokenList.Count - 1
            Try

                larrPosition = mobjTokenList(lintCount).Split("^")
                lstrToken = larrPosition(0)
                lstrExchangeID = larrPosition(1)
                lstrMarketID = larrPosition(2)
                lstrMbpID = lstrMarketID & "||" & lstrToken & "||" & gobjUtilityEMS.GetExchangeString(lstrExchangeID)
                lstrCloseMessage = GetMBPMessageString(MBPMessageCalledFrom.MultiLegOrderEntry, False, lstrMbpID)
                If Not String.IsNullOrWhiteSpace(lstrCloseMessage) Then
                    SendMessagesOverSocket(lstrCloseMessage)
                End If
            Catch ex As Exception
                Logger.WriteLog(" Error in SendOpenMsgForNewRecord. Key --> " & mobjTokenList(lintCount))
                Logger.WriteLog(" Error in SendOpenMsgForNewRecord " & ex.Message)
            End Try
        Next

    End Sub
#End Region
#End Region

    ''' <summary>
    ''' The close is cancelled and the form is hidden through BeginInvoke instead, so the same
    ''' instance is reused. Size and position are saved, and legs are cleared unless
    ''' chkRetainControl is checked. Focus then goes to the frmListOrders or frmMarketByPrice popup
    ''' when gstrActivePopupWin names it and it is visible with a handle, else to a visible active
    ''' MDI child, else to the main window. Any exception is swallowed.
    ''' </summary>
    Private Sub frmMultilegOrderEntryPanel_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            SaveWinSizenLoc()
            ResetControl()
            Me.BeginInvoke(DirectCast(Sub() Me.Visible = False, MethodInvoker))
            e.Cancel = True

            If Not gfrmPopupWinColl Is Nothing Then
                If gstrActivePopupWin = "frmListOrders" OrElse gstrActivePopupWin = "frmMarketByPrice" Then
                    Dim PopWin As GUI.cmpForm
                    PopWin = gfrmPopupWinColl(gstrActivePopupWin)
                    If PopWin IsNot Nothing AndAlso PopWin.Visible = True AndAlso PopWin.Handle <> IntPtr.Zero Then
                        Putfocus(PopWin.Handle.ToInt64)
                    Else
                        If gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible = True AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                            Putfocus(gfrmMDIMain.ActiveMdiChild.Handle.ToInt64)
                        Else
                            Putfocus(gfrmMDIMain.Handle.ToInt64)
                        End If
                    End If
                Else
                    'Putting the focus on the Active MDIChild Window
                    If gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible = True AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                        Putfocus(gfrmMDIMain.ActiveMdiChild.Handle.ToInt64)
                    Else
                        Putfocus(gfrmMDIMain.Handle.ToInt64)
                    End If
                End If
            Else
                'Putting the focus on the Active MDIChild Window
                If gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible = True AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                    Putfocus(gfrmMDIMain.ActiveMdiChild.Handle.ToInt64)
                Else
                    Putfocus(gfrmMDIMain.Handle.ToInt64)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

#Region "Win Save Location"

    ''' <summary>
    ''' This function is used for Saving FOEO windows State.
    ''' </summary>
    Public Sub SaveWinSizenLoc()
        Try

            Dim lHash As Hashtable
            Dim Win As GUI.WindowLocationAndSize
            lHash = New Hashtable
            ' Saves one entry keyed by the form name. With gblnLDBSelf or gblnLDBAll set it goes
            ' to the SQL store. Otherwise it goes to the SQLite store, and the in-memory
            ' GUI.FormDetails.WindowsLocationAndSize entry, keyed by the trimmed upper-case name,
            ' is refreshed only if it already exists. Failures are ignored.
            Win = New GUI.WindowLocationAndSize(Me.Name, Me.Location.X, Me.Location.Y, Me.Size.Width, Me.Size.Height)
            lHash.Add(Me.Name, Win)
            If gblnLDBSelf OrElse gblnLDBAll Then
                UserWindowSettingsSQL.SaveWindowsLocationAndSize(gobjUserScreenFieldsConn, lHash, False)
            Else
                UserWindowSettings.SaveWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, lHash, False)
                If GUI.FormDetails.WindowsLocationAndSize.ContainsKey(UCase(Me.Name.Trim)) Then
                    GUI.FormDetails.WindowsLocationAndSize(UCase(Me.Name.Trim)) = New GUI.WindowLocationAndSize(UCase(Me.Name.Trim), Me.Location.X, Me.Location.Y, Me.Width, Me.Height)
                End If
            End If


        Catch ex As Exception

        End Try
    End Sub
#End Region

    Private Sub frmMultilegOrderEntryPanel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape resets and then closes, which FormClosing turns into a hide.
        If e.KeyCode = Keys.Escape Then
            ResetControl()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Removes every leg by taking index 1 and calling itself again, so each pass restarts from
    ''' index 1 on the shortened collection. Example: with three legs the count goes 4, 3, 2, 1, and
    ''' the outer loop's remaining passes find Count not above i and do nothing. Each removal fires
    ''' both ControlRemoved handlers, which keep the counter, height, keys and first-leg state in
    ''' step. Index 0 is never removed.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        For i As Integer = 1 To pnlBase.Controls.Count - 1
            If pnlBase.Controls.Count > i Then
                pnlBase.Controls.RemoveAt(i)
                btnClear_Click(Nothing, Nothing)
            End If
        Next
    End Sub

#Region "Actions can be performed on controls added to pnlBase"


    ''' <summary>
    ''' Runs alongside pnlBase_ControlRemoved. The count already excludes the removed control, so a
    ''' count below 2 means no legs remain. The capacity group and market are then cleared so the
    ''' next leg sets them anew.
    ''' </summary>
    Private Sub pnlbse_OncontrolRemove(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlBase.ControlRemoved
        If pnlBase.Controls.Count < 2 Then
            CapacityGroup = ""
            MarketID = 0
        End If

    End Sub
#End Region

#Region "New And Basic Functions"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
#End Region

#Region "Window Utility Functions"
    ''' <summary>
    ''' Legs and first-leg state are cleared only when chkRetainControl is unchecked. Otherwise the
    ''' legs stay for the next time the form is shown.
    ''' </summary>
    Private Sub ResetControl()
        If chkRetainControl.Checked = False Then
            Me.btnClear_Click(Nothing, Nothing)
            CapacityGroup = ""
            MarketID = 0
        End If
    End Sub
#End Region

#Region "MarketById"
    ''' <summary>
    ''' Asks the servlet for market-by-price on this contract and reads record 5 of the reply: field
    ''' 37 for BUY, field 22 otherwise. A numeric field comes back as its Double value converted to
    ''' the String return type. An empty, non-numeric or failed reply, or one that threw, yields
    ''' "0.00". Only the reply's first character is checked against SUCCESS_FLAG.
    ''' </summary>
    Public Shared Function GetRatebyCallingServlet(ByVal MarketId As Integer, ByVal ExchangeID As Integer, ByVal Token As Long, ByVal BuySell As String) As String
        Dim lstrReply As String
        Dim lobjResponse As RecordSplitter.RecordHelper
        Dim llngPosition As Integer
        Dim llngDisplacement As Integer
        Dim lstrTemp As String

        lstrReply = GetDataByCallingServlet(CType(MarketId, String), CType(ExchangeID, String), CType(Token, String), String.Empty)
        If lstrReply.Length > 0 AndAlso lstrReply.Substring(0, 1) = Constants.General.SUCCESS_FLAG Then
            lobjResponse = New RecordSplitter.RecordHelper(lstrReply)

            llngPosition = 5
            llngDisplacement = 0
            If BuySell = Constants.General.BUY Then
                lstrTemp = lobjResponse.getField(llngPosition, 37 - llngDisplacement).Trim
            Else
                lstrTemp = lobjResponse.getField(llngPosition, 22 - llngDisplacement).Trim
            End If

            If lstrTemp <> "" Then
                If IsNumeric(lstrTemp) Then
                    Return CDbl(lstrTemp)
                Else
                    Return "0.00"
                End If
            End If
        End If
        Return "0.00"

    End Function
#End Region


End Class
