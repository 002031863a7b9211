' Lets a user pick a saved basket, price its lines for an amount, and send every line to the
' server as one basket order; it also lists basket trades and opens a detail dialog for one of
' them. Each server call goes through GetDataFromServer with a callback that moves back to the
' form's thread before touching controls: ListBasket fills cboBaskets, ListBasketOrderDetail fills
' lsvDefault, AddBasketOrder reports through OrderResponseArrived, and ListBasketTrades fills
' lsvTrades. Placing an order runs confirm, collect rows, ValidateOrder, then GetNamesContract and
' GetValuesContract, which build two parallel arrays indexed by FNOBuySellParameters. The basket
' name sent with the order is the one captured when GO was last clicked, so GO must come before
' Place Order.
Imports GUI
Imports Constants
Imports HTTPRequestHelper
Imports Utilities
Imports Infrastructure

Public Class frmAddBasketOrders

#Region "Enum"

    ''' <summary>
    ''' Slot positions in the parallel name and value arrays sent with AddBasketOrder.
    ''' GetNamesContract and GetValuesContract both index by these numbers, so a field's name and
    ''' its value share a slot, and renumbering a member moves that field on the wire.
    ''' </summary>
    Public Enum FNOBuySellParameters
        Destination = 0
        Market = 1
        Token = 2
        NseToken = 3
        Symbol = 4
        Name = 5
        InstrumentType = 6
        ExpiryDate = 7
        StrikePrice = 8
        OptionType = 9
        Volume = 10
        Price = 11
        TriggerPrice = 12
        VolumeRemaining = 13
        BuySellIndicator = 14
        DisclosedVolume = 15
        SolicitorPeriod = 16
        BackOfficeId = 17
        Reason = 18
        GoodTillCancel = 19
        IOC = 20
        UserId = 21
        LoginId = 22
        ProClientIndicator = 23
        ParticipantCode = 24
        TransactionCode = 25
        ''' <summary>
        ''' Receives the script's Id, while ZalvitroToken below receives the script's Token.
        ''' </summary>
        OrderId = 26
        OrderNumber = 27
        Source = 28
        RowState = 29
        OrderType = 30
        ClientType = 31
        Settlor = 32
        UserRemarks = 33
        Series = 34
        ExcelFlag = 35
        GoodTillDate = 36
        AON = 37
        TotalBasketOrders = 38
        ZalvitroToken = 39
        Delivery = 40
        ''' <summary>
        ''' The last fixed slot (41). The second and later scripts of a basket are written to the
        ''' slots that follow it, from 42 upward.
        ''' </summary>
        BasketName = 41
    End Enum


    ''' <summary>
    ''' Sent as the flag of ListBasketTrades (AllTrade) and handed to the detail form as its Flag
    ''' (DetailTrade or CancelOrder).
    ''' </summary>
    Public Enum TradeType
        AllTrade = 1
        DetailTrade = 2
        CancelOrder = 3
    End Enum

    ''' <summary>
    ''' Member order matches the column order of mdtBasketName: BskID, BskName, IsDefault.
    ''' </summary>
    Public Enum ListBasket
        BasketID = 0
        BasketName = 1
        IsDefault = 2
    End Enum

#End Region

#Region " Pricate member variable "

    ''' <summary>
    ''' Basket list from the server, bound to cboBaskets. It is created once by InitializeDataTable,
    ''' and FillBasketNameFromServer appends rows to it.
    ''' </summary>
    Private mdtBasketName As DataTable

    ''' <summary>
    ''' Read by FillClientTypes during Load to choose the client types offered. Because it is
    ''' public, the opener can set it before the form is shown.
    ''' </summary>
    Public PRO_CLIENT_INDICATOR As Boolean

    ''' <summary>
    ''' Together with PRO_CLIENT_INDICATOR, decides whether INSTITUTION is offered in cboClientType.
    ''' </summary>
    Private mblnInstitutionalClient As Boolean
    ''' <summary>
    ''' Set to "1" during Load. It is compared with EX_ZALVITRO_VALUE for the blank client type
    ''' entry and with EX_DGCX_VALUE when the pro client box is cleared.
    ''' </summary>
    Private mstrExchangeId As String

    ''' <summary>
    ''' Holds the previous order's back office id while the pro client box is checked, so it can be
    ''' put back when the box is cleared.
    ''' </summary>
    Public mstrTempBackOfficeId As String = ""

    ''' <summary>
    ''' The sub-user detail to restore after pro mode. It is updated when the back office id changes
    ''' with RETAIN_CLIENT on, and after an order is sent.
    ''' </summary>
    Public BACKOFFICE_ID_OF_PREVIOUS_ORDER As String = ""
    ''' <summary>
    ''' Copied from BuySellControl.RETAIN_CLIENT when the form is created.
    ''' </summary>
    Public RETAIN_CLIENT As Boolean = OrderEntry.BuySellControl.RETAIN_CLIENT
    ''' <summary>
    ''' Set by SetRetainClient to the client type text used for the last order sent.
    ''' </summary>
    Public CLIENT_TYPE_OF_PREVIOUS_ORDER As String = ""

    ''' <summary>
    ''' Captured by btnGO_Click and sent in the BasketName slot, so the order carries the basket
    ''' whose details were last requested, even if the combo changed afterwards. It is empty until
    ''' GO has been clicked.
    ''' </summary>
    Private mstrBasketName As String = ""

    ''' <summary>
    ''' Built once in Load, so every AddBasketOrder reply is handled by OrderResponseArrived.
    ''' </summary>
    Private mobjMessageArrivedDelegate As HTTPHelper.ResponseReturned

    ''' <summary>
    ''' Equals the number of fixed FNOBuySellParameters slots, 0 through 41.
    ''' </summary>
    Public Const NO_OF_PARAMETERS As Integer = 42

#End Region

    ''' <summary>
    ''' The basket table must exist before FillBasketNames, because the reply adds rows to it. The
    ''' basket request is asynchronous, so cboBaskets is filled later by the callback and not by the
    ''' time Load ends. The exchange id is set before FillClientTypes.
    ''' </summary>
    Private Sub frmAddBasketOrders_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        mobjMessageArrivedDelegate = AddressOf OrderResponseArrived

        InitializeDataTable()

        ctlbackofficeid.LoginDetails = gobjBusinessLogic.LoginDetails

        FillBasketNames()

        ' Set before FillClientTypes, which compares it against EX_ZALVITRO_VALUE to decide on the
        ' blank entry.
        mstrExchangeId = "1"

        FillClientTypes()

        ' With check boxes on, OpenTradeDetail counts checked rows rather than selected rows.
        lsvTrades.CheckBoxes = True
        lsvTrades.MultiSelect = False

    End Sub

    ''' <summary>
    ''' Reads PRO_CLIENT_INDICATOR and mblnInstitutionalClient, so they must be set before Load. A
    ''' blank first entry exists only for non-ZALVITRO exchanges.
    ''' </summary>
    Private Sub FillClientTypes()
        'Clearing all the items from the combo box and Adding the necessary items

        If PRO_CLIENT_INDICATOR = True AndAlso mblnInstitutionalClient = True Then
            cboClientType.Items.Clear()
            If mstrExchangeId <> EX_ZALVITRO_VALUE Then
                cboClientType.Items.Add("")
            End If
            cboClientType.Items.Add(Constants.General.INSTITUTION)
            cboClientType.Items.Add(Constants.General.CLIENT)
            cboClientType.Items.Add(Constants.General.SPLCLI)
        ElseIf PRO_CLIENT_INDICATOR = True AndAlso mblnInstitutionalClient = False Then
            cboClientType.Items.Clear()
            If mstrExchangeId <> EX_ZALVITRO_VALUE Then
                cboClientType.Items.Add("")
            End If
            cboClientType.Items.Add(Constants.General.CLIENT)
            cboClientType.Items.Add(Constants.General.SPLCLI)
            ' These three branches preselect CLIENT directly; the pro and institutional branch
            ' leaves it to the fallback below.
            cboClientType.Text = Constants.General.CLIENT
        ElseIf PRO_CLIENT_INDICATOR = False AndAlso mblnInstitutionalClient = True Then
            cboClientType.Items.Clear()
            If mstrExchangeId <> EX_ZALVITRO_VALUE Then
                cboClientType.Items.Add("")
            End If
            cboClientType.Items.Add(Constants.General.INSTITUTION)
            cboClientType.Items.Add(Constants.General.CLIENT)
            cboClientType.Items.Add(Constants.General.SPLCLI)
            cboClientType.Text = Constants.General.CLIENT

        ElseIf PRO_CLIENT_INDICATOR = False AndAlso mblnInstitutionalClient = False Then
            cboClientType.Items.Clear()
            If mstrExchangeId <> EX_ZALVITRO_VALUE Then
                cboClientType.Items.Add("")
            End If
            cboClientType.Items.Add(Constants.General.CLIENT)
            cboClientType.Items.Add(Constants.General.SPLCLI)
            cboClientType.Text = Constants.General.CLIENT
        End If
        ' Catches the pro and institutional case. For example, with a non-ZALVITRO exchange its
        ' items are "", INSTITUTION, CLIENT and SPLCLI with nothing selected, so CLIENT is chosen
        ' here.
        If cboClientType.SelectedIndex = -1 Then
            If cboClientType.Items.Count > 0 Then
                cboClientType.Text = Constants.General.CLIENT
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the three untyped columns in the same order as the three fields
    ''' FillBasketNameFromServer copies from each record. The Nothing check keeps an existing table
    ''' and its rows on later calls.
    ''' </summary>
    Private Sub InitializeDataTable()
        Try
            If mdtBasketName Is Nothing Then
                mdtBasketName = New DataTable
                mdtBasketName.Columns.Add("BskID")
                mdtBasketName.Columns.Add("BskName")
                mdtBasketName.Columns.Add("IsDefault")
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in InitializeDataTable : " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Unbinds the combo before the request goes out. Only USID is filled in the four-element
    ''' arrays; the other slots stay Nothing. The reply arrives at FillBasketNameFromServer, not
    ''' through the return value.
    ''' </summary>
    Private Sub FillBasketNames()
        Try
            cboBaskets.DataSource = Nothing
            Dim lstrFields(3) As String
            Dim lstrValues(3) As String
            Dim lstrReturnValue As String = Nothing
            lstrFields(0) = "USID"
            lstrValues(0) = gobjUtilityLoginDetails.UserId
            Dim lobjReturnDelegate As New HTTPHelper.ResponseReturned(AddressOf FillBasketNameFromServer)
            lstrReturnValue = GetDataFromServer("ListBasket", lstrFields, lstrValues, False, lobjReturnDelegate, False, "")
        Catch ex As Exception
            Logger.WriteLog("Error in FillBasketName : " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Used by FillBasketNameFromServer to post itself back onto the form's thread.
    ''' </summary>
    Public Delegate Sub del_FillBasketNameFromServer(ByVal pstrResponse As String)
    Private Sub FillBasketNameFromServer(ByVal pstrResponse As String)
        Try
            ' BeginInvoke queues the same call on the form's thread and returns at once; on that
            ' second run InvokeRequired is False and the list is filled.
            If Me.InvokeRequired Then
                Me.BeginInvoke(New del_FillBasketNameFromServer(AddressOf FillBasketNameFromServer), New Object() {pstrResponse})
            Else
                Dim lobjRecordHelper = New RecordSplitter.RecordHelper(pstrResponse)
                ' Record 0 is a status header, and "0" means success. Rows are taken only when the
                ' reply also has more than five records; the loop starts at 1 to skip the header
                ' and drops rows whose first field is empty.
                If lobjRecordHelper.getField(0, 0) = "0" AndAlso lobjRecordHelper.numberOfRecords > 5 Then
                    For i As Integer = 1 To lobjRecordHelper.records.Length - 1
                        If Not String.IsNullOrEmpty(lobjRecordHelper.records(i)(0).ToString) Then
                            mdtBasketName.Rows.Add(lobjRecordHelper.getField(i, 0).ToString, lobjRecordHelper.getField(i, 1).ToString, lobjRecordHelper.getField(i, 2).ToString)
                        End If
                    Next
                End If
                ' Binds only when rows exist. With none, cboBaskets stays unbound, SelectedItem
                ' stays Nothing, and GO does nothing.
                If mdtBasketName.Rows.Count > 0 Then
                    cboBaskets.DisplayMember = "BskName"
                    cboBaskets.ValueMember = "BskID"
                    cboBaskets.DataSource = mdtBasketName.DefaultView
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while FillBasketNameFromServer : " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Checking the box switches to a pro order: client type is blanked and locked, the previous
    ''' back office id is stashed, and BROKER_ID is shown and locked. Clearing it restores the stash
    ''' once, removes BROKER_ID if it is still shown, and unlocks the back office control. Client
    ''' type stays locked when the exchange id matches EX_DGCX_VALUE.
    ''' </summary>
    Private Sub chkProClient_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProClient.CheckedChanged
        If chkProClient.Checked Then
            cboClientType.Text = ""
            cboClientType.Enabled = False
            mstrTempBackOfficeId = BACKOFFICE_ID_OF_PREVIOUS_ORDER
            ctlbackofficeid.SetTxtBackOfficeId = BROKER_ID
            ctlbackofficeid.Enabled = False
        Else
            ' Only a non-blank stash is restored, and it is emptied afterwards, so a second clear
            ' of the box restores nothing.
            If mstrTempBackOfficeId IsNot Nothing AndAlso mstrTempBackOfficeId.Trim.Length > 0 Then
                ctlbackofficeid.SetTxtBackOfficeId = mstrTempBackOfficeId
                mstrTempBackOfficeId = ""
            End If

            ' Both texts are trimmed and upper-cased before the comparison with BROKER_ID, so the
            ' broker id is not carried over as a client's back office id.
            If ctlbackofficeid.SubUserBackOfficeId.Trim.ToUpper = BROKER_ID OrElse ctlbackofficeid.Text.Trim.ToUpper = BROKER_ID Then
                ctlbackofficeid.SetTxtBackOfficeId = ""

            End If

            ctlbackofficeid.Enabled = True
            ctlbackofficeid.ResetControlDisplay = True
            If mstrExchangeId = EX_DGCX_VALUE Then
                cboClientType.Enabled = False
            Else
                cboClientType.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Blank sub-user details are ignored, so the last non-blank one stays remembered.
    ''' </summary>
    Private Sub ctlBackOfficeId_BackOfficeIdChanged() Handles ctlbackofficeid.BackOfficeIdChanged
        If RETAIN_CLIENT = True AndAlso Not String.IsNullOrWhiteSpace(ctlbackofficeid.SubUserDetail) Then
            BACKOFFICE_ID_OF_PREVIOUS_ORDER = ctlbackofficeid.SubUserDetail
        End If
    End Sub

    ''' <summary>
    ''' Called right after an order is sent. The sub-user detail is recorded only when RETAIN_CLIENT
    ''' is on and the login has sub-users; the client type text is recorded every time.
    ''' </summary>
    Public Sub SetRetainClient()
        If RETAIN_CLIENT = True AndAlso gobjUtilityLoginDetails.HasSubUsers = True Then
            If RETAIN_CLIENT = True Then
                BACKOFFICE_ID_OF_PREVIOUS_ORDER = ctlbackofficeid.SubUserDetail
            Else
                BACKOFFICE_ID_OF_PREVIOUS_ORDER = ""
            End If
        End If
        CLIENT_TYPE_OF_PREVIOUS_ORDER = cboClientType.Text
    End Sub

    ''' <summary>
    ''' An amount of zero shows a prompt. With no basket selected, nothing is sent and no message is
    ''' shown.
    ''' </summary>
    Private Sub btnGO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGO.Click
        Try
            If nudAmount.Value > 0 Then
                If Not cboBaskets.SelectedItem Is Nothing Then
                    Dim lstrFields(6) As String
                    Dim lstrValues(6) As String
                    Dim lstrReturnValue As String = Nothing
                    lstrFields(0) = "BasketId"
                    lstrValues(0) = cboBaskets.SelectedValue
                    lstrFields(1) = "BasketName"
                    lstrValues(1) = cboBaskets.Text
                    lstrFields(2) = "USID"
                    ' Item(2) is the IsDefault column. For example, IsDefault "1" sends the
                    ' logged-in user id as USID, while "0" sends an empty USID.
                    lstrValues(2) = IIf((CType(cboBaskets.SelectedItem, DataRowView)).Item(2).ToString = "1", gobjUtilityLoginDetails.UserId, "")
                    lstrFields(3) = "IsDefault"
                    lstrValues(3) = (CType(cboBaskets.SelectedItem, DataRowView)).Item(2).ToString
                    lstrFields(4) = "BasketAmount"
                    lstrValues(4) = nudAmount.Value.ToString
                    Dim lobjReturnDelegate As New HTTPHelper.ResponseReturned(AddressOf FillBasketOrderDetail)
                    lstrReturnValue = GetDataFromServer("ListBasketOrderDetail", lstrFields, lstrValues, False, lobjReturnDelegate, False, "")
                    mstrBasketName = cboBaskets.Text
                End If
            Else
                MessageBox_Show(Me, "Please enter amount", gstrMyTitle, Text, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while btnGO_Click : " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills lsvDefault with the basket lines priced for the amount, then shows their total in
    ''' lblActualAmountValue.
    ''' </summary>
    Public Sub FillBasketOrderDetail(ByVal pstrResult As String)
        ' The reply comes on the request's thread; the list is filled on the form's own.
        If InvokeRequired Then
            BeginInvoke(New HTTPHelper.ResponseReturned(AddressOf FillBasketOrderDetail), pstrResult)
            Exit Sub
        End If
        Try
            Dim lobjRecordHelper = New RecordSplitter.RecordHelper(pstrResult)
            ' A status other than "0" shows the server's message from field 1 of the header and
            ' leaves the list as it is.
            If lobjRecordHelper.getField(0, 0) = "0" Then
                lsvDefault.SetMessage(lobjRecordHelper)
                ' The actual amount is what the rows' quantities cost: the sum of their values.
                Dim ldblActualAmount As Double = 0
                For i As Integer = 0 To lsvDefault.GetItemCount - 1
                    ' Each row's Value cell is converted with CDbl. A non-numeric cell throws, the
                    ' catch logs it, and the label keeps its previous text. For example, values
                    ' 1500.5 and 2499.5 show 4000.00.
                    ldblActualAmount += CDbl(lsvDefault.GetItemAt(i, lsvDefault.GetColumnIndex("Value")))
                Next
                lblActualAmountValue.Text = ldblActualAmount.ToString("0.00")
            Else
                MessageBox_Show(Me, lobjRecordHelper.getField(0, 1), gstrMyTitle, Text, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while FillBasketOrderDetail :" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, every row of lsvDefault becomes one dictionary entry keyed by token plus
    ''' "^1^1". The first empty token, unknown script, repeated token or quantity of zero or less
    ''' shows a message and abandons the whole basket, so a partial basket is never sent.
    ''' </summary>
    Private Sub btnPlaceOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlaceOrder.Click
        If MessageBox_Show(Me, "Are you Sure you want to place selected basket order?", gstrMyTitle, Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
            Try
                Dim lobjBasketOrderInfo As New Dictionary(Of String, BasketOrderInfo)
                'For loop for add script in Dictionary.
                For i As Integer = 0 To lsvDefault.GetItemCount - 1
                    Dim lstrELID As String = lsvDefault.GetItemAt(i, 0)
                    If Not String.IsNullOrEmpty(lstrELID) Then
                        Dim lobjBasketOrder As New BasketOrderInfo
                        ' The script is looked up by the row's first column, the token.
                        lobjBasketOrder.lobjIScript = gobjUtilityScript.GetScriptByToken(1, lstrELID, 1, True)
                        'Checking script is not null and not exist in Dictionary then add in Dictionay

                        If lobjBasketOrder.lobjIScript IsNot Nothing AndAlso Not lobjBasketOrderInfo.ContainsKey(lstrELID + "^1" + "^1") Then
                            'Addind the Quantity of each script to BasketOrderInfo Object
                            lobjBasketOrder.lintQty = CInt(lsvDefault.GetItemAt(i, lsvDefault.GetColumnIndex("Qty")))
                            'Checking Quantity is ZERO OR not
                            If lobjBasketOrder.lintQty <= 0 Then
                                MessageBox_Show(Me, "You can not placeOrder!Some of the script Quantity is ZERO", gstrMyTitle, Text, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                            'Adding BasketOrderInfo object in Dictionary
                            lobjBasketOrderInfo.Add(lstrELID + "^1" + "^1", lobjBasketOrder)
                        Else
                            'Calling this method when Script is not found
                            PlaceOrderFailMessage()
                            Exit Sub
                        End If
                    Else
                        'Calling this method when Script is not found or Exchange is not Connected
                        PlaceOrderFailMessage()
                        Exit Sub
                    End If
                Next

                'Validating the Frm and passing the Variable Err to identify the reason of Error(i.e.For which textBox Error occures)
                Dim lstrError As String = ""
                'Checking Scripts is available in Collection for ordering 
                If lobjBasketOrderInfo.Count > 0 AndAlso ValidateOrder(lstrError) Then
                    PlaceBasketOrder(lobjBasketOrderInfo)
                ElseIf Not String.IsNullOrEmpty(lstrError) Then
                    MessageBox_Show(Me, lstrError, gstrMyTitle, Text, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                MessageBox_Show(Me, "Error while place order" + ex.Message, gstrMyTitle, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Shared by the empty token branch and the failed lookup or repeated token branch.
    ''' </summary>
    Private Sub PlaceOrderFailMessage()
        MessageBox_Show(Me, "Place order fail due to Sctipt not found", gstrMyTitle, Text, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Unlike the other callbacks, which test for "0", this one compares the status with
    ''' SUCCESS_FLAG. On failure it shows field 1 of the header.
    ''' </summary>
    Private Sub OrderResponseArrived(ByVal pstrResponse As String)
        If InvokeRequired Then
            BeginInvoke(New HTTPHelper.ResponseReturned(AddressOf OrderResponseArrived), pstrResponse)
            Exit Sub
        End If
        Dim lobjRecordHelper = New RecordSplitter.RecordHelper(pstrResponse)
        If lobjRecordHelper.getField(0, 0) <> SUCCESS_FLAG Then
            MessageBox_Show(Me, lobjRecordHelper.getField(0, 1), gstrMyTitle, Text, MessageBoxIcon.Information)
        Else
            MessageBox_Show(Me, "Order Sent", gstrMyTitle, Text, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Both builders receive exchange id 1 and produce arrays of equal length (47 plus the script
    ''' count). SetRetainClient runs as soon as the request is sent, before any reply, so the
    ''' retained values change even if the server rejects the order.
    ''' </summary>
    Private Sub PlaceBasketOrder(ByVal pobjScriptColl As Dictionary(Of String, BasketOrderInfo))
        Try
            GetDataFromServer("AddBasketOrder", GetNamesContract(pobjScriptColl.Count, 1), GetValuesContract(pobjScriptColl, 1), False, mobjMessageArrivedDelegate, False, "")
            SetRetainClient()

        Catch ex As Exception
            Logger.WriteLog("Error while PlaceBasketOrder :" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Checks run in this order: buy or sell, back office id, self order, client type. The first
    ''' failure sets pstrError, focuses its control and returns False. An exception returns False
    ''' with pstrError untouched, so the caller shows nothing.
    ''' </summary>
    Private Function ValidateOrder(ByRef pstrError As String) As Boolean
        Try
            Dim errorCode As String
            If cboBuySell.Text.Trim.Length = 0 Then
                errorCode = "Please Select Buy Sell"
                pstrError = errorCode
                cboBuySell.Focus()
                Return False
            End If

            If ctlbackofficeid.MyTextData.Trim.Length = 0 Then
                errorCode = "Please enter a BackOfficeId"
                pstrError = errorCode
                ctlbackofficeid.Focus()
                Return False
            Else
                Dim lstrBackofficeID As String
                ' When the text equals the sub-user detail, the real id is SubUserBackOfficeId.
                ' GetValuesContract resolves the id the same way.
                If ctlbackofficeid.SubUserDetail = ctlbackofficeid.MyTextData Then
                    lstrBackofficeID = ctlbackofficeid.SubUserBackOfficeId
                Else
                    lstrBackofficeID = ctlbackofficeid.MyTextData
                End If

                If gblnDisallowOrderEntryForSelfFOR_C_OR_T Then
                    ' The comparison is trimmed and case-insensitive, and it is skipped for pro
                    ' orders.
                    If gobjUtilityLoginDetails.UserLoginId.Trim.ToUpper = lstrBackofficeID.Trim.ToUpper AndAlso chkProClient.Checked = False Then
                        errorCode = "Order entry for self not allowed."
                        pstrError = errorCode
                        ctlbackofficeid.Focus()
                        Return False
                    End If
                End If
            End If

            If chkProClient.Checked = False AndAlso cboClientType.Text = "" Then
                errorCode = "Please Select Client Type."
                pstrError = errorCode
                cboClientType.Focus()
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The array declared with upper bound 46 + pintCount has 47 + pintCount elements. The first
    ''' script uses the single-order slots, and each later one gets a "ScriptInfoN" name after
    ''' BasketName. For example, a count of 3 names slots 42 and 43 ScriptInfo2 and ScriptInfo3, and
    ''' slots 44 to 49 stay Nothing.
    ''' </summary>
    Public Function GetNamesContract(ByVal pintCount As Integer, ByVal pintExcId As Integer) As String()
        Dim pstrNames(46 + pintCount) As String

        pstrNames(FNOBuySellParameters.Destination) = OrderBean.f_Destination
        pstrNames(FNOBuySellParameters.Market) = OrderBean.f_Market
        pstrNames(FNOBuySellParameters.Token) = OrderBean.f_Token
        pstrNames(FNOBuySellParameters.NseToken) = OrderBean.f_NseToken
        pstrNames(FNOBuySellParameters.ZalvitroToken) = OrderBean.f_ZalvitroToken
        pstrNames(FNOBuySellParameters.Symbol) = OrderBean.f_Symbol
        pstrNames(FNOBuySellParameters.Name) = OrderBean.f_Name
        pstrNames(FNOBuySellParameters.InstrumentType) = OrderBean.f_InstrumentType
        pstrNames(FNOBuySellParameters.ExpiryDate) = OrderBean.f_ExpiryDate
        pstrNames(FNOBuySellParameters.StrikePrice) = OrderBean.f_StrikePrice
        pstrNames(FNOBuySellParameters.OptionType) = OrderBean.f_OptionType
        pstrNames(FNOBuySellParameters.Volume) = OrderBean.f_Volume
        pstrNames(FNOBuySellParameters.Price) = OrderBean.f_Price
        pstrNames(FNOBuySellParameters.TriggerPrice) = OrderBean.f_TriggerPrice
        pstrNames(FNOBuySellParameters.VolumeRemaining) = OrderBean.f_VolumeRemaining
        pstrNames(FNOBuySellParameters.BuySellIndicator) = OrderBean.f_BuySellIndicator
        pstrNames(FNOBuySellParameters.DisclosedVolume) = OrderBean.f_DisclosedVolume
        pstrNames(FNOBuySellParameters.SolicitorPeriod) = OrderBean.f_SolicitorPeriod
        pstrNames(FNOBuySellParameters.BackOfficeId) = UserBean.f_BackOfficeId
        pstrNames(FNOBuySellParameters.Reason) = OrderBean.f_Reason


        pstrNames(FNOBuySellParameters.Delivery) = OrderBean.f_Field3

        ' Which names are set depends on pintExcId. Slots no branch fills, such as GoodTillCancel,
        ' ClientType, OrderType or UserRemarks, stay Nothing.
        If pintExcId = EX_NSE_VALUE Then
            pstrNames(FNOBuySellParameters.GoodTillDate) = OrderBean.f_GoodTillDate
            pstrNames(FNOBuySellParameters.IOC) = OrderConstants.PARAMORDERIOC
        ElseIf pintExcId = EX_NCDEX_VALUE OrElse pintExcId = EX_NMCE_VALUE OrElse pintExcId = EX_DGCX_VALUE OrElse pintExcId = EX_MCX_VALUE OrElse pintExcId = EX_ZALVITRO_VALUE OrElse pintExcId = EX_USE_VALUE Then
            pstrNames(FNOBuySellParameters.GoodTillDate) = OrderBean.f_GoodTillDate
            pstrNames(FNOBuySellParameters.GoodTillCancel) = OrderConstants.PARAMORDERGTC
            pstrNames(FNOBuySellParameters.IOC) = OrderConstants.PARAMORDERIOC
        End If
        pstrNames(FNOBuySellParameters.ProClientIndicator) = OrderBean.f_ProClientIndicator
        pstrNames(FNOBuySellParameters.ParticipantCode) = OrderBean.f_Settlor

        If pintExcId = EX_NMCE_VALUE OrElse pintExcId = EX_ZALVITRO_VALUE OrElse pintExcId = EX_USE_VALUE Then
            pstrNames(FNOBuySellParameters.ClientType) = OrderBean.f_IntuitionalClient
            pstrNames(FNOBuySellParameters.OrderType) = OrderBean.f_Field1
        ElseIf pintExcId = EX_MCX_VALUE OrElse pintExcId = EX_DGCX_VALUE Then
            pstrNames(FNOBuySellParameters.ClientType) = OrderBean.f_IntuitionalClient
            pstrNames(FNOBuySellParameters.OrderType) = OrderBean.f_Field1
            pstrNames(FNOBuySellParameters.UserRemarks) = OrderBean.f_Remarks
        End If

        ' These slots get empty names while their values are still sent.
        pstrNames(FNOBuySellParameters.TransactionCode) = ""
        pstrNames(FNOBuySellParameters.OrderId) = ""
        pstrNames(FNOBuySellParameters.OrderNumber) = OrderBean.f_OrderNumber
        pstrNames(FNOBuySellParameters.RowState) = ""
        pstrNames(FNOBuySellParameters.Source) = ""
        pstrNames(FNOBuySellParameters.Settlor) = ""
        pstrNames(FNOBuySellParameters.UserId) = UserBean.f_Id
        pstrNames(FNOBuySellParameters.LoginId) = UserBean.f_LoginId
        pstrNames(FNOBuySellParameters.ExcelFlag) = OrderBean.f_ApproverRemarks
        pstrNames(FNOBuySellParameters.SolicitorPeriod) = OrderBean.f_SolicitorPeriod
        pstrNames(FNOBuySellParameters.Series) = OrderBean.f_Series
        pstrNames(FNOBuySellParameters.AON) = "AON"
        pstrNames(FNOBuySellParameters.TotalBasketOrders) = "TotalBasketOrders"
        pstrNames(FNOBuySellParameters.BasketName) = "BasketName"

        ' Starts at 1 because the first script travels in the single-order slots; i + 1 numbers
        ' the names from 2.
        For i As Integer = 1 To pintCount - 1
            pstrNames(FNOBuySellParameters.BasketName + i) = "ScriptInfo" + (i + 1).ToString
        Next

        Return pstrNames
    End Function

    ''' <summary>
    ''' The first entry the dictionary yields fills the single-order slots. Each later entry is
    ''' packed as "Symbol|Series|Qty| |0|Name|" into slot BasketName plus its position. For example,
    ''' the second entry with symbol ABC, series EQ, quantity 10 and name X puts "ABC|EQ|10| |0|X|"
    ''' in slot 42.
    ''' </summary>
    Public Function GetValuesContract(ByVal pobjScriptColl As Dictionary(Of String, BasketOrderInfo), ByVal pintExcId As Integer) As String()
        Dim lstrValues(46 + pobjScriptColl.Count) As String
        Dim lintRecord As Integer = 0

        Try

            lstrValues(FNOBuySellParameters.Destination) = CStr(pintExcId)
            For Each lobjBasketOrder As KeyValuePair(Of String, BasketOrderInfo) In pobjScriptColl
                If lintRecord = 0 Then
                    lstrValues(FNOBuySellParameters.Token) = lobjBasketOrder.Value.lobjIScript.Id
                    lstrValues(FNOBuySellParameters.ZalvitroToken) = lobjBasketOrder.Value.lobjIScript.Token
                    lstrValues(FNOBuySellParameters.NseToken) = CStr(-1)
                    lstrValues(FNOBuySellParameters.InstrumentType) = ""
                    lstrValues(FNOBuySellParameters.ExpiryDate) = ""
                    lstrValues(FNOBuySellParameters.Source) = lobjBasketOrder.Value.lobjIScript.ExchangeId
                    lstrValues(FNOBuySellParameters.Market) = lobjBasketOrder.Value.lobjIScript.MarketId
                    lstrValues(FNOBuySellParameters.Symbol) = lobjBasketOrder.Value.lobjIScript.Symbol
                    ' The cast throws if the script is not a SecurityBase. The catch below logs it
                    ' and the partly filled array is still returned.
                    lstrValues(FNOBuySellParameters.Series) = CType(lobjBasketOrder.Value.lobjIScript, Utilities.SecurityBase).Series
                    lstrValues(FNOBuySellParameters.Volume) = CStr(lobjBasketOrder.Value.lintQty)
                    lstrValues(FNOBuySellParameters.DisclosedVolume) = ""
                    lstrValues(FNOBuySellParameters.Price) = "0"
                    lstrValues(FNOBuySellParameters.Name) = lobjBasketOrder.Value.lobjIScript.Name
                    lstrValues(FNOBuySellParameters.TriggerPrice) = ""
                    lstrValues(FNOBuySellParameters.Delivery) = "Y"
                    ' Any text other than General.BUY gives SELL_VALUE; ValidateOrder has already
                    ' rejected a blank choice.
                    If cboBuySell.Text = General.BUY Then
                        lstrValues(FNOBuySellParameters.BuySellIndicator) = BUY_VALUE
                    Else
                        lstrValues(FNOBuySellParameters.BuySellIndicator) = SELL_VALUE
                    End If
                Else
                    lstrValues(FNOBuySellParameters.BasketName + lintRecord) = lobjBasketOrder.Value.lobjIScript.Symbol + "|" + CType(lobjBasketOrder.Value.lobjIScript, Utilities.SecurityBase).Series + "|" + CStr(lobjBasketOrder.Value.lintQty) + "| |0|" + lobjBasketOrder.Value.lobjIScript.Name + "|"
                End If
                lintRecord += 1
            Next

            lstrValues(FNOBuySellParameters.GoodTillDate) = ""
            lstrValues(FNOBuySellParameters.VolumeRemaining) = ""

            ' A pro order sends "2", "BROKER" and "PRO". A client order sends "1", the combo text
            ' and the back office id resolved as in ValidateOrder.
            If chkProClient.Checked Then
                lstrValues(FNOBuySellParameters.ProClientIndicator) = "2"
                lstrValues(FNOBuySellParameters.BackOfficeId) = "BROKER"
                lstrValues(FNOBuySellParameters.ClientType) = "PRO"
            Else
                lstrValues(FNOBuySellParameters.ProClientIndicator) = "1"
                lstrValues(FNOBuySellParameters.ClientType) = cboClientType.Text.Trim

                If ctlbackofficeid.SubUserDetail = ctlbackofficeid.MyTextData Then
                    lstrValues(FNOBuySellParameters.BackOfficeId) = ctlbackofficeid.SubUserBackOfficeId
                Else
                    lstrValues(FNOBuySellParameters.BackOfficeId) = ctlbackofficeid.MyTextData
                End If
            End If

            lstrValues(FNOBuySellParameters.UserId) = ctlbackofficeid.SubSelectedUserID
            lstrValues(FNOBuySellParameters.LoginId) = gobjUtilityLoginDetails.UserId
            lstrValues(FNOBuySellParameters.IOC) = CStr(1)

            '''''''''Adding the Constant as 0(ZERO i.e.string code for ZERO) beacuse in server side if this source is not ZERO then new order is started from column "Empty Column".
            lstrValues(FNOBuySellParameters.OrderType) = "0"

            '''''''''Adding "Empty Column" - Start"''''''''''
            lstrValues(FNOBuySellParameters.GoodTillCancel) = ""
            lstrValues(FNOBuySellParameters.Settlor) = ""
            lstrValues(FNOBuySellParameters.OrderNumber) = ""
            lstrValues(FNOBuySellParameters.Reason) = ""
            lstrValues(FNOBuySellParameters.UserRemarks) = ""
            '''''''''Adding "Empty Column" - End'''''''''''''

            lstrValues(FNOBuySellParameters.TotalBasketOrders) = CStr(pobjScriptColl.Count)
            lstrValues(FNOBuySellParameters.AON) = General.YESNO_N

            ' Set by btnGO_Click, so it is empty if GO was never clicked.
            lstrValues(FNOBuySellParameters.BasketName) = mstrBasketName


        Catch ex As Exception
            Logger.WriteLog("Multileg OrderEntry GetValuesDerivative" + ex.Message)

        End Try
        Return lstrValues
    End Function

#Region "Trade Settings"

    ''' <summary>
    ''' Requests every basket trade of the logged-in user (flag 1, no reference number), and
    ''' FillBasketTrade receives the reply.
    ''' </summary>
    Private Sub btnGetSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSummary.Click
        Try
            Dim lstrFields(4) As String
            Dim lstrValues(4) As String
            Dim lstrReturnValue As String = Nothing
            lstrFields(0) = "flag"
            lstrValues(0) = CInt(TradeType.AllTrade)
            lstrFields(1) = "BasketRefNo"
            lstrValues(1) = ""
            lstrFields(2) = "usid"
            lstrValues(2) = gobjUtilityLoginDetails.UserId
            Dim lobjReturnDelegate As New HTTPHelper.ResponseReturned(AddressOf FillBasketTrade)
            lstrReturnValue = GetDataFromServer("ListBasketTrades", lstrFields, lstrValues, False, lobjReturnDelegate, False, "")
        Catch ex As Exception
            Logger.WriteLog("Error while btnGetTrades_Click : " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' On success the old rows are cleared first, so the list shows only this reply. On failure the
    ''' previous rows stay and the server's message is shown.
    ''' </summary>
    Public Sub FillBasketTrade(ByVal pstrResult As String)
        ' The reply comes on the request's thread; the list is filled on the form's own.
        If InvokeRequired Then
            BeginInvoke(New HTTPHelper.ResponseReturned(AddressOf FillBasketTrade), pstrResult)
            Exit Sub
        End If
        Try
            Dim lobjRecordHelper = New RecordSplitter.RecordHelper(pstrResult)
            If lobjRecordHelper.getField(0, 0) = "0" Then
                lsvTrades.ClearObjects()
                lsvTrades.SetMessage(lobjRecordHelper)

            Else
                MessageBox_Show(Me, lobjRecordHelper.getField(0, 1), gstrMyTitle, Text, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while FillBasketTrade :" + ex.Message)
        End Try
    End Sub

    Private Sub lsvTrades_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvTrades.DoubleClick
        Try
            If (lsvTrades.GetItemCount > 0) Then
                Dim lstrUserId As String = ""
                Dim lstrBasketRefNo As String = ""
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the detail dialog for the checked basket in detail mode.
    ''' </summary>
    Private Sub btnSquareOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquareOff.Click
        OpenTradeDetail(TradeType.DetailTrade)
    End Sub

    ''' <summary>
    ''' This function will Open Trade Detail Form
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub OpenTradeDetail(ByVal pType As TradeType)
        ' Requires exactly one checked row, since Load turned check boxes on. For example, two
        ' checked rows give a count of 2 and show the prompt. Columns are found by header name,
        ' and errors are swallowed without a message.
        Try
            Dim lintCount As Integer
            Dim lIListViewItems As System.Collections.IList
            If lsvTrades.CheckBoxes Then
                lintCount = lsvTrades.CheckedItems.Count
                lIListViewItems = lsvTrades.CheckedItems
            Else
                lintCount = lsvTrades.SelectedItems.Count
                lIListViewItems = lsvTrades.SelectedItems

            End If
            If (lintCount = 1) Then
                Dim lintBasketRefNoIndex, lintUSIDRefNoIndex, lintAdminUSIDRefNoIndex As Integer
                Dim lstrActualBasketRefNo As String = ""
                Dim lstrUserId As String = ""
                Dim lstrAdminUSID As String = ""
                lintBasketRefNoIndex = lsvTrades.GetColumnIndex("ActBasketReferenceNo")
                lintUSIDRefNoIndex = lsvTrades.GetColumnIndex("UserId")
                lintAdminUSIDRefNoIndex = lsvTrades.GetColumnIndex("AdminUsId")
                lstrActualBasketRefNo = lIListViewItems(0).SubItems(lintBasketRefNoIndex).Text.Trim
                lstrUserId = lIListViewItems(0).SubItems(lintUSIDRefNoIndex).Text.Trim
                lstrAdminUSID = lIListViewItems(0).SubItems(lintAdminUSIDRefNoIndex).Text.Trim
                Dim lfrmTradeDetail As New frmBasketTradeDetail
                lfrmTradeDetail.Flag = pType
                ' A blank UserId cell falls back to the logged-in user's id.
                lfrmTradeDetail.USID = CStr(IIf(Not String.IsNullOrEmpty(lstrUserId), lstrUserId, gobjUtilityLoginDetails.UserId))
                lfrmTradeDetail.AdminUSID = lstrAdminUSID
                lfrmTradeDetail.BasketRefNo = lstrActualBasketRefNo
                ' Shown modally, so this form waits until the dialog closes.
                lfrmTradeDetail.ShowDialog()
            Else
                MessageBox_Show(Me, "Please Select Basket from Summary", gstrMyTitle, Text, MessageBoxIcon.Information)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the same dialog for the checked basket, flagged as CancelOrder.
    ''' </summary>
    Private Sub btnResidualBasket_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResidualBasket.Click
        OpenTradeDetail(TradeType.CancelOrder)
    End Sub

#End Region

End Class
