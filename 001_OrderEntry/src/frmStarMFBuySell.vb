' Windows form for entering or modifying a mutual fund purchase or redemption order and sending it
' to the server. The constructor and SetValuesTotheControl load the scheme's contract details into
' mobjStraMFContractDetailArray. The details come from gobjUtilityScript as a string separated by
' '|'. EnableDisableControl then switches the form between purchase and redeem, taking the title
' and limits from that array. On the place-order button, ValidateParameter checks the inputs, then
' GetNames and GetValues build two matching 48-slot arrays of field names and values for the add
' or edit URL, and OrderResponseArrived handles the reply. In edit mode the loaded order record
' supplies the starting values and identity fields; in add mode the form is hidden instead of
' closed so it can be reused.
Imports System.Text
Imports GUI
Imports CommonDialog
Imports Utilities
Imports Constants
Imports RecordSplitter
Imports LoginBackOfficeIdControl

Public Class frmStarMFBuySell
    Inherits GUI.cmpForm

#Region "Variable Declaration"

    Private Property mblnIsPurchase As Boolean     ' buy or sell(redeem)
    Private Property mstrNav As String           'Nav Value for Mf contract
    ''' <summary>
    ''' True when modifying an existing order. It selects the edit URL, closes the form instead of
    ''' hiding it, locks most inputs and makes GetNames and GetValues carry the order's identity
    ''' fields.
    ''' </summary>
    Private Property mblnIsEdit As Boolean
    Private Property mstrUniqueNo As String      'Order Unique no
    ''' <summary>
    ''' Built once in the constructor and passed to every GetDataFromServer call, so server replies
    ''' are handed to OrderResponseArrived.
    ''' </summary>
    Private mobjMessageArrivedDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned

    ''' <summary>
    ''' Raised only for failed replies, with the server message and "1" when that message contains
    ''' BUY, otherwise "2".
    ''' </summary>
    Public Event OrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)

    ''' <summary>
    ''' Holds the record of the order being modified. It is assigned only in edit mode, and
    ''' GetValues reads the order id, number, source, row state and user id from it.
    ''' </summary>
    Private lobjRecordHelper As RecordHelper

    ''' <summary>
    ''' Shared by all instances, so a client id entered for one new order prefills the back office
    ''' id on the next switch of side when RETAIN_CLIENT is on.
    ''' </summary>
    Public Shared mstrRetainClient As String  'for Remember Client.

    ''' <summary>
    ''' Fields of the selected scheme's contract, split on '|'. Index 0 becomes the unique number on
    ''' scheme change, 8 is the minimum purchase amount, 12 the purchase cut-off, 14 the minimum
    ''' redeem quantity and 18 the redeem cut-off. The array therefore needs at least 19 entries
    ''' before EnableDisableControl runs.
    ''' </summary>
    Private mobjStraMFContractDetailArray() As String

#End Region

    Public Sub New(ByVal pstrSchemeCode As String, ByVal pstrNav As String, ByVal pstrUniqueNo As String, ByVal pblnIsPurchase As Boolean, ByVal pblnIsEdit As Boolean, Optional ByVal pstrAmountOrQty As String = "", Optional ByVal pobjRecordHelper As RecordHelper = Nothing)

        ' This call is required by the designer.
        InitializeComponent()

        Me.mobjMessageArrivedDelegate = AddressOf Me.OrderResponseArrived

        ' The folio and amount boxes share the numeric key filter; remarks have their own filter
        ' further down.
        AddHandler Me.txtFolio.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler Me.txtAmountorQty.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress

        ' Lists are filled only when empty, so items already present are not added twice.
        If Me.cmbSchemeCode.Choices.Length = 0 Then
            Me.cmbSchemeCode.Choices = gobjUtilityScript.GetStarMFSchemeCode()
        End If

        If Me.cmbTransactionType.Items.Count = 0 Then
            ' Items are the enum values themselves. Each combo's Text is therefore the enum name
            ' ("Fresh", "CDSLDemat", "Yes") that GetValues compares against, and each item's
            ' position equals its enum value, which SetValuesWhileEditOrder uses as SelectedIndex.
            Me.cmbTransactionType.Items.Add(frmStarMFBuySell.TransactionType.Fresh)
            Me.cmbTransactionType.Items.Add(frmStarMFBuySell.TransactionType.Additional)
        End If

        ' Fill Data to Transaction Mode
        If Me.cmbTransactionMode.Items.Count = 0 Then
            Me.cmbTransactionMode.Items.Add(frmStarMFBuySell.TransactionModeIndex.CDSLDemat)
            Me.cmbTransactionMode.Items.Add(frmStarMFBuySell.TransactionModeIndex.NSDLDemat)
            Me.cmbTransactionMode.Items.Add(frmStarMFBuySell.TransactionModeIndex.Physical)
        End If

        ' Fill KYC Mode
        If Me.cmbKyc.Items.Count = 0 Then
            Me.cmbKyc.Items.Add(frmStarMFBuySell.KYCIndex.Yes)
            Me.cmbKyc.Items.Add(frmStarMFBuySell.KYCIndex.No)
        End If

        Me.cmbTransactionType.SelectedIndex = 0
        ' Selecting this mode raises cmbTransactionMode_SelectedIndexChanged, which disables and
        ' clears the folio box because CDSLDemat is not Physical.
        Me.cmbTransactionMode.SelectedIndex = 0
        Me.cmbKyc.SelectedIndex = 0
        Me.mstrUniqueNo = pstrUniqueNo
        Me.mblnIsEdit = pblnIsEdit
        ' mstrNav is set to "0" here and in SetValuesTotheControl, and GetValues sends it as the
        ' redemption price.
        Me.mstrNav = CStr(0)

        Me.cmbSchemeCode.Text = pstrSchemeCode

        Me.BackOffice1.LoginDetails = gobjUtilityLoginDetails
        Me.cboEUINDecl.SelectedIndex = 0 'For YES


        ' Fill value for Modify purpose 
        If pblnIsEdit Then

            ' In edit mode the caller must pass the order's record, because GetValues later reads
            ' identity fields from it.
            lobjRecordHelper = pobjRecordHelper
            Dim strFolio As String
            Dim strKYC As String
            Dim strTranMode As String
            Dim strTransType As String
            Dim strBackOfficeId As String
            Dim strRemarks As String
            Dim strSubBrokerCode As String
            Dim strEUINs As String
            Dim blnMinRedemtion As Boolean

            ' The order record reuses general order fields for fund data, matching what GetValues
            ' writes: ExpectedApproverId holds KYC, ApproverRemarks the folio, ParticipantType the
            ' mode, ActualApproverId the transaction type, Reason the remarks, CounterPartyBroker
            ' the sub-broker code and Field4 the EUINs.
            strKYC = Me.lobjRecordHelper.getFieldByName(General.ROW_DATA_START, OrderBean.f_ExpectedApproverId)
            strFolio = Me.lobjRecordHelper.getFieldByName(General.ROW_DATA_START, OrderBean.f_ApproverRemarks)
            strTranMode = Me.lobjRecordHelper.getFieldByName(General.ROW_DATA_START, OrderBean.f_ParticipantType)
            strTransType = Me.lobjRecordHelper.getFieldByName(General.ROW_DATA_START, OrderBean.f_ActualApproverId)
            strBackOfficeId = Me.lobjRecordHelper.getFieldByName(General.ROW_DATA_START, OrderBean.f_USBackOfficeId)
            strRemarks = Me.lobjRecordHelper.getFieldByName(General.ROW_DATA_START, OrderBean.f_Reason)
            strSubBrokerCode = Me.lobjRecordHelper.getFieldByName(General.ROW_DATA_START, OrderBean.f_CounterPartyBroker)
            strEUINs = Me.lobjRecordHelper.getFieldByName(General.ROW_DATA_START, OrderBean.f_Field4)
            blnMinRedemtion = False
            If Me.lobjRecordHelper.getFieldByName(General.ROW_DATA_START, Constants.OrderBean.f_GiveUpFlag).Trim.ToString = "Y" Then
                blnMinRedemtion = True
            End If

            ' The stored amount or quantity is scaled by 10000, so it is divided back for display;
            ' for example "125000" shows as 12.5. pstrAmountOrQty must be numeric in edit mode,
            ' because an empty value fails Decimal.Parse.
            Me.txtAmountorQty.Text = CStr(Decimal.Parse(pstrAmountOrQty) / 10000)
            Me.btnPlaceOrder.Text = "Modify"
            ' This only fills controls; EnableDisableControl below then locks most of them for
            ' edit.
            SetValuesWhileEditOrder(strFolio, strKYC, strTranMode, strTransType, strBackOfficeId, strRemarks, strSubBrokerCode, strEUINs, blnMinRedemtion)
            ' CoverUnCover is where GetValues stores the EUIN declaration as "Y" or "N".
            Dim strEUINDecl As String = Me.lobjRecordHelper.getFieldByName(General.ROW_DATA_START, OrderBean.f_CoverUnCover).Trim.ToUpper
            If strEUINDecl = "Y" Then
                Me.cboEUINDecl.SelectedIndex = 0
            ElseIf strEUINDecl = "N" Then
                Me.cboEUINDecl.SelectedIndex = 1
            End If
        End If

        ' The contract details must be loaded before EnableDisableControl, which reads cut-off
        ' times and minimums from this array.
        Me.mobjStraMFContractDetailArray = gobjUtilityScript.GetStraMFContracts(New StringBuilder, Me.cmbSchemeCode.Text, String.Empty, String.Empty, String.Empty).ToString.Split("|"c)

        ' The starting side is applied with pblnCalledFromOutside False, so it also runs in edit
        ' mode.
        Me.EnableDisableControl(pblnIsPurchase, False)

    End Sub

    ''' <summary>
    ''' Reloads the contract details for the newly chosen scheme and takes field 0 as the order's
    ''' unique number. A reply with no '|' is treated as error text and shown as is, leaving the
    ''' side and title unchanged.
    ''' </summary>
    Private Sub cmbSchemeCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSchemeCode.SelectedIndexChanged
        Dim strContracts As String = gobjUtilityScript.GetStraMFContracts(New StringBuilder, Me.cmbSchemeCode.Text, String.Empty, String.Empty, String.Empty).ToString
        Me.mobjStraMFContractDetailArray = strContracts.Split("|"c)

        If Me.mobjStraMFContractDetailArray.Length > 1 Then
            Me.mstrUniqueNo = Me.mobjStraMFContractDetailArray(0)
        Else
            MyMessage.Show(strContracts, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Return
        End If

        Me.EnableDisableControl(Me.mblnIsPurchase, False)
    End Sub

    Private Sub cmbTransactionType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTransactionType.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Nothing is sent unless every check in ValidateParameter passes. The add path hides the form
    ''' so SetValuesTotheControl can reuse the same instance; the edit path closes it.
    ''' </summary>
    Private Sub btnPlaceOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlaceOrder.Click
        If Me.ValidateParameter Then
            If Me.mblnIsEdit = False Then
                ' The client is remembered only for new orders and only when retaining clients is
                ' switched on.
                If OrderEntry.BuySellControl.RETAIN_CLIENT Then
                    mstrRetainClient = Me.BackOffice1.MyTextData
                End If
                ' Names and values are built at send time from the current controls, and the
                ' stored delegate routes the reply to OrderResponseArrived.
                GetDataFromServer(OrderConstants.URL_ADD_ORDER, GetNames(), GetValues(), False, Me.mobjMessageArrivedDelegate, False, "")
                Me.Hide()
            Else
                GetDataFromServer(OrderConstants.URL_EDIT_ORDER, GetNames(), GetValues(), False, Me.mobjMessageArrivedDelegate, False, "")
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches the form between purchase and redeem and sets the title, button and label from the
    ''' contract details. When pblnCalledFromOutside is True during an edit it returns at once, so
    ''' buy/sell toggles from other code cannot flip the side of an order under modification.
    ''' </summary>
    Public Sub EnableDisableControl(ByVal pIsPurchase As Boolean, ByVal pblnCalledFromOutside As Boolean)
        If pblnCalledFromOutside = True Then
            If Me.mblnIsEdit Then
                Exit Sub
            End If
        End If

        Me.mblnIsPurchase = pIsPurchase
        If pIsPurchase = False Then
            Me.btnPlaceOrder.Text = "Redeem"
            Me.lblAmountQty.Text = "Unit :"
            ' For example, with field 18 "15:00" and field 14 "0.5" the title reads "Redeem
            ' CuttOff Time :15:00Min Redeem Qty : 0.5".
            Me.Text = "Redeem CuttOff Time :" & Me.mobjStraMFContractDetailArray(18) & "Min Redeem Qty : " & Me.mobjStraMFContractDetailArray(14)
            Me.TableLayoutPanel3.BackColor = Color.Red
            ' A redemption always uses index 0, Fresh, and in add mode the type combo is disabled
            ' for it below.
            Me.cmbTransactionType.SelectedIndex = 0
        Else
            Me.TableLayoutPanel3.BackColor = Color.DarkBlue
            Me.Text = "Purchase CuttOff Time :" & Me.mobjStraMFContractDetailArray(12) & " Min Amount : " & Me.mobjStraMFContractDetailArray(8)

            Me.btnPlaceOrder.Text = "Purchase"
            Me.lblAmountQty.Text = "Amount :"
        End If
        ' In add mode every side switch clears amount and folio and resets the back office id,
        ' refilling it from the remembered client when that is on.
        If (Me.mblnIsEdit = False) Then
            Me.BackOffice1.SetTxtBackOfficeId = String.Empty
            If OrderEntry.BuySellControl.RETAIN_CLIENT Then
                Me.BackOffice1.SetTxtBackOfficeId = mstrRetainClient
            End If

            Me.cmbTransactionType.Enabled = pIsPurchase
            Me.txtAmountorQty.Focus()
            Me.txtAmountorQty.Text = ""
            Me.txtFolio.Text = ""
        Else
            ' Of the inputs handled here, only the amount box stays enabled in edit mode; scheme,
            ' client, folio, type, mode, KYC and remarks are locked.
            Me.btnPlaceOrder.Text = "Modify"
            Me.cmbSchemeCode.Enabled = False
            Me.txtAmountorQty.Enabled = True
            Me.BackOffice1.Enabled = False
            Me.txtFolio.Enabled = False

            Me.cmbTransactionType.Enabled = False
            Me.cmbTransactionMode.Enabled = False
            Me.cmbKyc.Enabled = False
            Me.txtRemarks.Enabled = False
        End If

        Me.Focus()

        Me.txtAmountorQty.Focus()
    End Sub

    ''' <summary>
    ''' Reuses a hidden add-mode form for another scheme and side. It reloads contract details,
    ''' reapplies the side through EnableDisableControl and clears remarks and folio.
    ''' </summary>
    Public Sub SetValuesTotheControl(ByVal pstrSchemeCode As String, ByVal pstrNav As String, ByVal pstrUniqueNo As String, ByVal pblnIsPurchase As Boolean, ByVal pblnIsEdit As Boolean)
        Me.mstrNav = CStr(0)
        Me.mstrUniqueNo = pstrUniqueNo
        Me.cmbSchemeCode.Text = pstrSchemeCode
        Me.mobjStraMFContractDetailArray = gobjUtilityScript.GetStraMFContracts(New StringBuilder, Me.cmbSchemeCode.Text, String.Empty, String.Empty, String.Empty).ToString.Split("|"c)
        Me.EnableDisableControl(pblnIsPurchase, False)

        Me.txtRemarks.Text = ""
        Me.txtFolio.Text = ""
        Me.txtAmountorQty.Focus()
    End Sub

    ''' <summary>
    ''' Escape hides an add-mode form so it can be reused, but closes an edit-mode form. In add mode
    ''' F1 or keypad plus (KeyValue 107) switches to purchase, and F2 or keypad minus (109) switches
    ''' to redeem; edit mode ignores these keys.
    ''' </summary>
    Public Sub frmStarMFBuySell_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            If Me.mblnIsEdit Then
                Me.Close()
                e.Handled = True
            Else
                Me.Hide()
                e.Handled = True
            End If
        End If
        If Me.mblnIsEdit = False Then
            'Activate Shortcut keys for ShowBuy and ShowSell form when Add Mode
            If e.KeyCode = Keys.F1 OrElse e.KeyValue = 107 Then
                Me.EnableDisableControl(True, False)
                e.Handled = True
            ElseIf e.KeyCode = Keys.F2 OrElse e.KeyValue = 109 Then
                Me.EnableDisableControl(False, False)
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the field-name half of the request, where each slot names the field whose value
    ''' GetValues puts at the same index, so the two methods must change together. The array has 48
    ''' slots, 0 to 47. Slots 0 to 39 follow CMBuySellParameters, 41 to 44 carry sub-broker code,
    ''' EUINs, EUIN declaration and the minimum-redemption flag, and unassigned slots stay Nothing.
    ''' </summary>
    Public Function GetNames() As String()
        Dim arr(47) As String

        arr(CMBuySellParameters.Token) = OrderBean.f_Token
        arr(CMBuySellParameters.NseToken) = OrderBean.f_NseToken
        arr(CMBuySellParameters.ZalvitroToken) = OrderBean.f_ZalvitroToken
        arr(CMBuySellParameters.Destination) = OrderBean.f_Destination
        arr(CMBuySellParameters.Market) = OrderBean.f_Market
        arr(CMBuySellParameters.Symbol) = OrderBean.f_Symbol
        arr(CMBuySellParameters.Series) = OrderBean.f_Series
        arr(CMBuySellParameters.Volume) = OrderBean.f_Volume
        arr(CMBuySellParameters.Price) = OrderBean.f_Price
        arr(CMBuySellParameters.TriggerPrice) = OrderBean.f_TriggerPrice
        arr(CMBuySellParameters.DisclosedVolume) = OrderBean.f_DisclosedVolume
        ' The back office id name comes from the user bean, not the order bean.
        arr(CMBuySellParameters.BackOfficeId) = UserBean.f_BackOfficeId
        arr(CMBuySellParameters.Delivery) = OrderBean.f_Field3
        arr(CMBuySellParameters.BuySellIndicator) = OrderBean.f_BuySellIndicator
        arr(CMBuySellParameters.AlphaChar) = OrderBean.f_AlphaChar
        arr(CMBuySellParameters.ActualApproverId) = OrderBean.f_ActualApproverId
        arr(CMBuySellParameters.VolumeRemaining) = OrderBean.f_VolumeRemaining
        arr(CMBuySellParameters.DisclosedVolumeRemaining) = OrderBean.f_DisclosedVolumeRemaining
        arr(CMBuySellParameters.AdminUsId) = OrderBean.f_AdminUsId
        arr(CMBuySellParameters.BatchOrder) = OrderBean.f_Status
        arr(CMBuySellParameters.ProClientIndicator) = OrderBean.f_ProClientIndicator
        arr(CMBuySellParameters.ParticipantCode) = String.Empty
        arr(CMBuySellParameters.IntuitionalClient) = OrderBean.f_IntuitionalClient
        arr(CMBuySellParameters.GoodTillDate) = OrderBean.f_GoodTillDate
        arr(CMBuySellParameters.BookType) = OrderBean.f_BookType
        arr(CMBuySellParameters.BlockDeal) = OrderBean.f_BlockDeal

        ' The IOC slot gets a fixed parameter name from OrderConstants instead of an order bean
        ' field.
        arr(CMBuySellParameters.IOC) = OrderConstants.PARAMORDERIOC

        ' Order identity names are sent only when editing. A new order leaves these slots empty,
        ' matching the empty values in GetValues.
        If Me.mblnIsEdit Then
            arr(CMBuySellParameters.TransactionCode) = OrderBean.f_TransactionCode
            arr(CMBuySellParameters.OrderId) = OrderBean.f_Id
            arr(CMBuySellParameters.OrderNumber) = OrderBean.f_OrderNumber
            arr(CMBuySellParameters.RowState) = OrderBean.f_RowState
            arr(CMBuySellParameters.Source) = OrderBean.f_Source
            arr(CMBuySellParameters.UserId) = UserBean.f_Id
            arr(CMBuySellParameters.LoginId) = UserBean.f_LoginId
        Else
            arr(CMBuySellParameters.TransactionCode) = String.Empty
            arr(CMBuySellParameters.OrderId) = String.Empty
            arr(CMBuySellParameters.OrderNumber) = String.Empty
            arr(CMBuySellParameters.RowState) = String.Empty
            arr(CMBuySellParameters.Source) = String.Empty
            arr(CMBuySellParameters.UserId) = String.Empty
            arr(CMBuySellParameters.LoginId) = String.Empty
        End If

        arr(CMBuySellParameters.Segment) = OrderBean.f_Segment
        arr(CMBuySellParameters.Group) = OrderBean.f_Group

        arr(CMBuySellParameters.ParticipantType) = OrderBean.f_ParticipantType

        arr(CMBuySellParameters.Reason) = OrderBean.f_Reason
        arr(CMBuySellParameters.ExpectedApproverId) = OrderBean.f_ExpectedApproverId

        arr(CMBuySellParameters.ApproverRemarks) = OrderBean.f_ApproverRemarks

        ' These positions lie past NO_OF_PARAMETERS and are addressed by number; GetValues fills
        ' the same numbers.
        arr(41) = OrderBean.f_CounterPartyBroker
        arr(42) = OrderBean.f_Field4
        arr(43) = OrderBean.f_CoverUnCover
        arr(44) = OrderBean.f_GiveUpFlag

        Return arr
    End Function

    ''' <summary>
    ''' Builds the values for the names from GetNames, index for index, from the current controls
    ''' and, in edit mode, from the stored order record. It assumes ValidateParameter has passed,
    ''' since the amount is converted with CDec.
    ''' </summary>
    Public Function GetValues() As String()
        Dim lstrValues(47) As String

        ' The scheme's unique number fills all three token slots.
        lstrValues(CMBuySellParameters.Token) = Me.mstrUniqueNo
        lstrValues(CMBuySellParameters.NseToken) = Me.mstrUniqueNo
        lstrValues(CMBuySellParameters.ZalvitroToken) = Me.mstrUniqueNo

        lstrValues(CMBuySellParameters.Destination) = General.EX_ZALVITRO_VALUE
        lstrValues(CMBuySellParameters.Market) = General.SELRANEX_MF_VALUE


        ' A purchase is sent as one unit at a price equal to the amount; a redemption is sent as
        ' the unit count at the NAV price. Both are scaled by 10000 to a whole number, so 1500.25
        ' becomes "15002500" and 12.5 units become "125000". CLng rounds any digits past the
        ' fourth decimal.
        If Me.mblnIsPurchase Then
            lstrValues(CMBuySellParameters.Volume) = "1"
            lstrValues(CMBuySellParameters.Price) = CStr(CLng(CDec(Me.txtAmountorQty.Text.Trim) * 10000))

            lstrValues(CMBuySellParameters.BuySellIndicator) = General.BUY_VALUE
        Else
            lstrValues(CMBuySellParameters.Price) = Me.mstrNav
            lstrValues(CMBuySellParameters.Volume) = CStr(CLng(CDec(Me.txtAmountorQty.Text.Trim) * 10000))
            lstrValues(CMBuySellParameters.BuySellIndicator) = General.SELL_VALUE
        End If

        lstrValues(CMBuySellParameters.Symbol) = Me.cmbSchemeCode.Text()
        lstrValues(CMBuySellParameters.Series) = "*M"
        lstrValues(CMBuySellParameters.VolumeRemaining) = String.Empty
        lstrValues(CMBuySellParameters.DisclosedVolume) = String.Empty
        lstrValues(CMBuySellParameters.DisclosedVolumeRemaining) = String.Empty

        lstrValues(CMBuySellParameters.TriggerPrice) = String.Empty
        lstrValues(CMBuySellParameters.BackOfficeId) = Me.BackOffice1.SubUserLoginId
        lstrValues(CMBuySellParameters.BlockDeal) = General.YESNO_N
        lstrValues(CMBuySellParameters.ProClientIndicator) = "1"
        lstrValues(CMBuySellParameters.IntuitionalClient) = String.Empty

        lstrValues(CMBuySellParameters.ParticipantCode) = String.Empty
        lstrValues(CMBuySellParameters.Delivery) = General.YESNO_Y
        lstrValues(CMBuySellParameters.AlphaChar) = String.Empty

        ' Fresh is encoded as 1 and anything else as 2; SetValuesWhileEditOrder decodes "1" back
        ' to Fresh.
        If Me.cmbTransactionType.Text = "Fresh" Then
            lstrValues(CMBuySellParameters.ActualApproverId) = CStr(1)
        Else
            lstrValues(CMBuySellParameters.ActualApproverId) = CStr(2)
        End If

        ' The transaction mode becomes C, N or P, the letters SetValuesWhileEditOrder maps back to
        ' the combo.
        If Me.cmbTransactionMode.Text() = "CDSLDemat" Then
            lstrValues(CMBuySellParameters.ParticipantType) = "C"
        ElseIf Me.cmbTransactionMode.Text() = "NSDLDemat" Then
            lstrValues(CMBuySellParameters.ParticipantType) = "N"
        Else
            lstrValues(CMBuySellParameters.ParticipantType) = "P"
        End If

        lstrValues(CMBuySellParameters.ApproverRemarks) = Me.txtFolio.Text()   ' Unique Folio No Assigned to the order

        ' KYC Yes is sent as 1, anything else as 0.
        If Me.cmbKyc.Text() = "Yes" Then
            lstrValues(CMBuySellParameters.ExpectedApproverId) = CStr(1)
        Else
            lstrValues(CMBuySellParameters.ExpectedApproverId) = CStr(0)
        End If

        lstrValues(CMBuySellParameters.AdminUsId) = CStr(gobjUtilityLoginDetails.UserId)
        lstrValues(CMBuySellParameters.BatchOrder) = String.Empty
        lstrValues(CMBuySellParameters.GoodTillDate) = CStr(0)

        ' An edit uses transaction code 2040 and copies the order id, number, source, row state
        ' and user id from the loaded record, sending empty remarks. A new order sends the remarks
        ' with " ^" appended and IOC 0.
        If Me.mblnIsEdit Then
            lstrValues(CMBuySellParameters.Reason) = String.Empty
            lstrValues(CMBuySellParameters.IOC) = String.Empty
            lstrValues(CMBuySellParameters.TransactionCode) = "2040"
            lstrValues(CMBuySellParameters.OrderId) = Me.lobjRecordHelper.getFieldByName(General.ROW_DATA_START, OrderBean.f_Id)
            lstrValues(CMBuySellParameters.OrderNumber) = Me.lobjRecordHelper.getFieldByName(General.ROW_DATA_START, OrderBean.f_OrderNumber)
            lstrValues(CMBuySellParameters.Source) = Me.lobjRecordHelper.getFieldByName(General.ROW_DATA_START, OrderBean.f_Source)
            lstrValues(CMBuySellParameters.RowState) = Me.lobjRecordHelper.getFieldByName(General.ROW_DATA_START, OrderBean.f_RowState)
            lstrValues(CMBuySellParameters.UserId) = Me.lobjRecordHelper.getFieldByName(General.ROW_DATA_START, OrderBean.f_UsId)
            lstrValues(CMBuySellParameters.LoginId) = Me.BackOffice1.SubUserLoginId
        Else
            lstrValues(CMBuySellParameters.Reason) = Me.txtRemarks.Text() & " ^"
            lstrValues(CMBuySellParameters.IOC) = CStr(0)

            lstrValues(CMBuySellParameters.TransactionCode) = String.Empty
            lstrValues(CMBuySellParameters.OrderId) = String.Empty
            lstrValues(CMBuySellParameters.OrderNumber) = String.Empty
            lstrValues(CMBuySellParameters.Source) = String.Empty
            lstrValues(CMBuySellParameters.RowState) = String.Empty
            lstrValues(CMBuySellParameters.UserId) = String.Empty
            lstrValues(CMBuySellParameters.LoginId) = String.Empty
        End If
        lstrValues(CMBuySellParameters.BookType) = String.Empty
        lstrValues(CMBuySellParameters.Segment) = "1"
        lstrValues(CMBuySellParameters.Group) = String.Empty

        ' Slots 41 to 44 are read back on edit from CounterPartyBroker, Field4, CoverUnCover and
        ' GiveUpFlag.
        lstrValues(41) = Me.txtSubBrCode.Text.Trim
        lstrValues(42) = Me.txtEUINs.Text.Trim()

        ' The declaration is "Y" only when the combo text contains the uppercase word YES.
        If Not Me.cboEUINDecl Is Nothing AndAlso Me.cboEUINDecl.Text.Trim().Contains("YES") Then
            lstrValues(43) = "Y"
        Else
            lstrValues(43) = "N"
        End If

        If Me.chkMinRedemption.Checked Then
            lstrValues(44) = "Y"
        Else
            lstrValues(44) = "N"
        End If

        Return lstrValues
    End Function

    Private Sub OrderResponseArrived(ByVal pstrResponse As String)
        ' The reply is parsed with RecordHelper. Field 0 of record 0 is compared with the success
        ' flag, and field 1 carries the message passed in the event.
        Dim objRecordShortListener As New RecordHelper(pstrResponse)

        ' Success replies raise no event. A failure whose text has "BUY"
        ' is passed on with "1" and no dialog. Any other failure
        ' shows a dialog and is passed on with "2".
        If objRecordShortListener.getField(0, 0) <> General.SUCCESS_FLAG Then
            If objRecordShortListener.getField(0, 1).Trim.ToUpper().IndexOf("BUY") >= 0 Then
                RaiseEvent OrderSent(objRecordShortListener.getField(0, 1), CStr(1))
            Else
                MyMessage.Show(pstrResponse, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                RaiseEvent OrderSent(objRecordShortListener.getField(0, 1), CStr(2))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the inputs in a fixed order and stops at the first failure: it shows a message,
    ''' focuses the control at fault and returns False.
    ''' </summary>
    Private Function ValidateParameter() As Boolean
        ' Scheme Code
        If Me.cmbSchemeCode.Text.Trim.Length = 0 Then
            MyMessage.Show("Select the SchemeCode", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Me.cmbSchemeCode.Focus()
            Return False
        End If

        ' A scheme lookup whose reply has no '|' counts as not found.
        If (gobjUtilityScript.GetSchemeDetails(Me.cmbSchemeCode.Text).Split("|"c).Length <= 1) Then
            MyMessage.Show("Selected SchemeCode not found", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Me.cmbSchemeCode.Focus()
            Return False
        End If

        ' Buy Qty
        If Me.txtAmountorQty.Text.Trim.Length = 0 Then
            If Me.mblnIsPurchase Then
                MyMessage.Show("Enter Amount for Scheme.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Else
                MyMessage.Show("Enter Qty for Scheme.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            End If
            Me.txtAmountorQty.Focus()
            Return False
        End If

        If Me.mblnIsPurchase Then
            ' The amount must reach the contract minimum in field 8. For example, with a minimum
            ' of 500 an amount of 499.99 is rejected.
            If CDbl(Me.txtAmountorQty.Text) < CDbl(Me.mobjStraMFContractDetailArray(8)) Then
                MyMessage.Show("Purchase Amount must be >= " & (Me.mobjStraMFContractDetailArray(8)), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                Me.txtAmountorQty.Focus()
                Return False
            End If

            ' The folio box is enabled only in Physical mode, so folio checks apply only there. A
            ' purchase needs a folio of at least 1 only for Additional transactions.
            If Me.txtFolio.Enabled = True Then
                If Me.cmbTransactionType.Text = frmStarMFBuySell.TransactionType.Additional.ToString AndAlso (Me.txtFolio.Text.Trim.Length = 0 OrElse CDec(Me.txtFolio.Text) < 1) Then
                    MyMessage.Show("Enter valid value of folio No.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                    Me.txtFolio.Focus()
                    Return False
                End If
            End If
        Else
            ' The units and the minimum are compared as decimals, so fractions are kept in the
            ' comparison.
            If CDec(Me.txtAmountorQty.Text) < CDec((Me.mobjStraMFContractDetailArray(14))) Then
                MyMessage.Show("Redeemption Qty must be >=" & (Me.mobjStraMFContractDetailArray(14)), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                Me.txtAmountorQty.Focus()
                Return False
            End If
            ' A redemption in Physical mode always needs a folio of at least 1.
            If Me.txtFolio.Enabled = True Then
                If Me.txtFolio.Text.Trim.Length = 0 OrElse CDec(Me.txtFolio.Text) < 1 Then
                    MyMessage.Show("Enter valid value of folio No.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                    Me.txtFolio.Focus()
                    Return False
                End If
            End If
        End If

        ' BackOfficeId
        If Me.BackOffice1.MyTextData.Trim.Length = 0 Then
            MyMessage.Show("Select BackOfficeID for Scheme.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Me.BackOffice1.Focus()
            Return False
        End If

        ' EUINs are required only for purchases; a redemption may be sent without them.
        If Me.mblnIsPurchase = True Then
            If Me.txtEUINs.Text.Trim.Length <= 0 Then
                MyMessage.Show("Enter valid value of EUINs.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                Me.txtEUINs.Focus()
                Return False
            End If

        End If

        Return True

    End Function

    ''' <summary>
    ''' Loads a stored order into the controls for editing by decoding the codes GetValues writes.
    ''' KYC "1" becomes Yes; mode C or N becomes CDSL or NSDL, anything else Physical; type "1"
    ''' becomes Fresh, anything else Additional.
    ''' </summary>
    Public Sub SetValuesWhileEditOrder(ByVal pstrFolio As String, ByVal pstrKYC As String, ByVal pstrTranMode As String, ByVal pstrTransType As String, ByVal pstrBackOfficeId As String, ByVal pstrRemarks As String, ByVal pstrSubBrokerCode As String, ByVal pstrEUINs As String, ByVal pblnMinRedemtion As Boolean)
        If pstrKYC = "1" Then
            Me.cmbKyc.SelectedIndex = KYCIndex.Yes
        Else
            Me.cmbKyc.SelectedIndex = KYCIndex.No
        End If

        If pstrTranMode.Trim.ToUpper = "C" Then
            Me.cmbTransactionMode.SelectedIndex = TransactionModeIndex.CDSLDemat
        ElseIf pstrTranMode.Trim.ToUpper = "N" Then
            Me.cmbTransactionMode.SelectedIndex = TransactionModeIndex.NSDLDemat
        Else
            Me.cmbTransactionMode.SelectedIndex = TransactionModeIndex.Physical
        End If

        If pstrTransType = "1" Then
            Me.cmbTransactionType.SelectedIndex = TransactionType.Fresh
        Else
            Me.cmbTransactionType.SelectedIndex = TransactionType.Additional
        End If

        ' The folio is written after the mode is selected, because a mode change clears the folio
        ' box.
        Me.BackOffice1.SetTxtBackOfficeId = pstrBackOfficeId
        Me.txtRemarks.Text = pstrRemarks
        Me.txtFolio.Text = pstrFolio
        Me.txtSubBrCode.Text = pstrSubBrokerCode
        Me.txtEUINs.Text = pstrEUINs

        ' The declaration is guessed from whether EUINs were stored; the edit path then sets it
        ' from the flag GetValues writes at position 43 when the order holds one.
        If pstrEUINs.Length > 0 Then
            Me.cboEUINDecl.SelectedIndex = 0
        Else
            Me.cboEUINDecl.SelectedIndex = 1
        End If

        Me.chkMinRedemption.Checked = pblnMinRedemtion

    End Sub

    ''' <summary>
    ''' Blocks typing '|', '~' and '^' in remarks. '|' is the separator replies are split on in this
    ''' form, and GetValues itself appends " ^" to the remarks.
    ''' </summary>
    Private Sub txtRemarks_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRemarks.KeyPress
        If CStr(e.KeyChar) = "|" OrElse CStr(e.KeyChar) = "~" OrElse CStr(e.KeyChar) = "^" Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Folio entry is enabled only in Physical mode, and the box is cleared on every mode change,
    ''' including changes made by code.
    ''' </summary>
    Private Sub cmbTransactionMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTransactionMode.SelectedIndexChanged
        If Me.cmbTransactionMode.Text = frmStarMFBuySell.TransactionModeIndex.Physical.ToString Then
            Me.txtFolio.Enabled = True
        Else
            Me.txtFolio.Enabled = False
        End If
        Me.txtFolio.Text = ""
    End Sub

#Region "Enum"
    ''' <summary>
    ''' Member order matters: each value equals the combo position its item is added at and is used
    ''' directly as SelectedIndex.
    ''' </summary>
    Public Enum TransactionType
        Fresh
        Additional
    End Enum

    Public Enum TransactionModeIndex
        CDSLDemat
        NSDLDemat
        Physical
    End Enum

    Public Enum KYCIndex
        Yes
        No
    End Enum

    ''' <summary>
    ''' Slot positions shared by GetNames and GetValues. Neither method assigns InstrumentType, and
    ''' positions 41 to 44 are used by number beyond NO_OF_PARAMETERS.
    ''' </summary>
    Public Enum CMBuySellParameters
        Token = 0
        NseToken = 1
        ZalvitroToken = 2
        Destination = 3
        Market = 4
        Symbol = 5
        Series = 6
        Volume = 7
        Price = 8
        TriggerPrice = 9
        DisclosedVolume = 10
        BackOfficeId = 11
        Delivery = 12
        BuySellIndicator = 13
        AlphaChar = 14
        ActualApproverId = 15
        VolumeRemaining = 16
        DisclosedVolumeRemaining = 17
        AdminUsId = 18
        UserId = 19
        LoginId = 20
        BatchOrder = 21
        ProClientIndicator = 22
        ParticipantCode = 23
        IntuitionalClient = 24
        GoodTillDate = 25
        IOC = 26
        TransactionCode = 27
        OrderId = 28
        OrderNumber = 29
        Source = 30
        BookType = 31
        RowState = 32
        Segment = 33
        Group = 34
        BlockDeal = 35
        ParticipantType = 36
        ExpectedApproverId = 37
        Reason = 38
        ApproverRemarks = 39
        InstrumentType = 40
        NO_OF_PARAMETERS = 41
    End Enum

#End Region
End Class
