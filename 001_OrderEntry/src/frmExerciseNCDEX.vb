' Lets a user enter or edit an NCDEX commodity exercise or delivery request for one contract and
' send it to the server. Modify and RecordHelper, and for a new request Status, must be set before
' Token, because the Token setter runs InitializeExercise and then GetWareHouseDetails, and both
' read those fields. Those two calls fill the controls from the contract (or from the existing
' record) and load the warehouse list for the chosen symbol. The status text, exercise or
' delivery, decides which controls show and which request fields are named in the shared name and
' value arrays. On submit the form checks the entries, fills the value array by EXERCISE position,
' posts both arrays to the add or edit URL, and closes when the server's first field is zero.
Imports CommonDialog
Imports Utilities.UtilitiesHelper
Imports Utilities.UtilityValidateChar

Public Class frmExerciseNCDEX
    Inherits GUI.cmpForm

    'Declare local varibles which are passed by calling form as properties
    Private mstrParameterNames() As String
    ''' <summary>
    ''' Request field names and their matching values, both indexed by the EXERCISE enum.
    ''' InitializeExercise resizes both to 41 slots and fills the names; btnSubmit_Click fills the
    ''' values. Any slot that is not named or not given a value stays Nothing.
    ''' </summary>
    Private mstrParameterValues() As String
    ''' <summary>
    ''' Row of the record being edited. It is read through getFieldByName on row ROW_DATA_START, and
    ''' only when mblnModify is True.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Contract token. A value of zero or less makes InitializeExercise refuse the request and
    ''' disable Submit.
    ''' </summary>
    Private mlngToken As Long
    ''' <summary>
    ''' Request kind, compared trimmed and ignoring case against ORDER_TYPE_EXERCISE and
    ''' ORDER_TYPE_DELIVERY. In modify mode it is replaced by the status derived from the record's
    ''' flag.
    ''' </summary>
    Private mstrStatus As String
    ''' <summary>
    ''' True while editing an existing record. The Closing handler clears it.
    ''' </summary>
    Private mblnModify As Boolean

    'Position of details in record
    Enum EXERCISE
        ''' <summary>
        ''' Members take consecutive values from 0, so EXToken is slot 0 and
        ''' EXCounterPartyParticipant is slot 37. Inserting or reordering a member shifts every
        ''' later slot in both parameter arrays.
        ''' </summary>
        EXToken
        EXNSEToken
        EXBSEToken
        EXInstrumentName
        EXSymbol
        EXExpiryDate
        EXStrikePrice
        EXOptionType
        EXFlag
        EXQuantity
        ''' <summary>
        ''' EXExerciseType is named only for requests that are not delivery. The six members from
        ''' EXBuySellIndicator onward are named only for delivery requests.
        ''' </summary>
        EXExerciseType
        USBackOfficeId
        USLOGINID
        EXUSID
        EXDirection
        EXSource
        EXDestination
        EXMarket
        EXSegment
        EXAlphaChar
        EXTransactionCode
        EXActualApproverId
        EXExpectedApproverID
        EXApproverRemarks
        EXStatus
        EXRemarks
        EXExplNumber
        EXTimestamp1
        EXTimestamp2
        EXLogTime
        EXEntryDateTime
        ''' <summary>
        ''' Sent as "2" when the pro-client box is checked and "1" otherwise.
        ''' </summary>
        EXProClient
        EXBuySellIndicator
        EXWarehouse
        EXDematerialized
        EXCounterPartyTMId
        EXCounterPartyClientCode
        EXCounterPartyParticipant
    End Enum

    ''' <summary>
    ''' Builds the designer controls first, then runs InitializeComponentCustom, which fills the
    ''' drop-downs and attaches key handlers to those controls and so needs them to exist.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

#Region " Public "
    ''' <summary>
    ''' Modify value
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Modify() As Boolean
        Get
            Modify = mblnModify
        End Get
        Set(ByVal Value As Boolean)
            ' Set this before Token, because the Token setter's call to InitializeExercise
            ' branches on it.
            mblnModify = Value
        End Set
    End Property

    ''' <summary>
    ''' Exercise Token value
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property Token() As Long
        Get
            Token = mlngToken
        End Get
        Set(ByVal Value As Long)
            mlngToken = Value
            ' Setting the token reruns InitializeExercise and then GetWareHouseDetails. The
            ' warehouse query uses the symbol that InitializeExercise puts in the contract
            ' selector, so this order is needed.
            InitializeExercise()
            GetWareHouseDetails()
        End Set
    End Property

    ''' <summary>
    ''' Exercise Status Value
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property Status() As String
        Get
            Status = mstrStatus
        End Get
        Set(ByVal Value As String)
            mstrStatus = Value
            ' The layout switches as soon as the status is set, before any token is given.
            VisibleInvisibleControl()
        End Set
    End Property

    ''' <summary>
    ''' Exercise record Helper object containing data of record to be modified
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property RecordHelper() As RecordSplitter.RecordHelper
        Get
            RecordHelper = mobjRecordHelper
        End Get
        Set(ByVal Value As RecordSplitter.RecordHelper)
            ' Must be set before Token in modify mode, because InitializeExercise and
            ' GetWareHouseDetails read the existing record through it.
            mobjRecordHelper = Value
        End Set
    End Property

#End Region 'Properties

#Region " Private "
    ''' <summary>
    ''' Visibility of controls based on the status value
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub VisibleInvisibleControl()
        ' A status of Nothing, or one matching neither request type, leaves visibility and the
        ' caption unchanged.
        If mstrStatus IsNot Nothing Then
            ' Exercise hides the delivery group and the buy/sell selector and shows the
            ' exercise-type selector; delivery does the reverse.
            If mstrStatus.Trim.ToUpper = Constants.General.ORDER_TYPE_EXERCISE.ToUpper Then
                grpDelivery.Visible = False
                lblBuySell.Visible = False
                cboEXBuySellIndicator.Visible = False
                lblExcerciseType.Visible = True
                cboEXExerciseType.Visible = True
                Me.MyText = "Excercise"
            ElseIf mstrStatus.Trim.ToUpper = Constants.General.ORDER_TYPE_DELIVERY.ToUpper Then
                grpDelivery.Visible = True
                lblBuySell.Visible = True
                cboEXBuySellIndicator.Visible = True
                lblExcerciseType.Visible = False
                cboEXExerciseType.Visible = False
                Me.MyText = "Delivery"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Initilaization of controls and variables
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeComponentCustom()

        FillCombo(cboEXDematerialized)
        FillCombo(cboEXDirect)
        FillBuySell(cboEXBuySellIndicator)
        FillExerciseType()
        If gobjUtilityLoginDetails IsNot Nothing Then
            ctlBackOffice.LoginDetails = gobjUtilityLoginDetails
        End If
        chkEXProClient.Enabled = gblnProOrders
        chkEXProClient.Checked = False

        AddHandler txtEXQuantity.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtEXCounterPartyTradingMemberId.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

    End Sub

    ''' <summary>
    ''' fill Delivery and direct drop downs
    ''' </summary>
    ''' <param name="pcboStatus"></param>
    ''' <remarks></remarks>
    Private Shared Sub FillCombo(ByRef pcboStatus As GUI.cmpCombobox)

        ' Both Yes/No drop-downs get the same two items with Y first, so index 0 is Y.
        pcboStatus.Items.Clear()
        pcboStatus.Items.Add(Constants.General.YESNO_Y)
        pcboStatus.Items.Add(Constants.General.YESNO_N)

    End Sub

    ''' <summary>
    ''' fill Buy Sell
    ''' </summary>
    ''' <param name="pcboEXBuySellIndicator"></param>
    ''' <remarks></remarks>
    Private Shared Sub FillBuySell(ByRef pcboEXBuySellIndicator As GUI.cmpCombobox)

        ' Buy is placed at index 0 and Sell at index 1. GetBuySellIndicatorValue maps the chosen
        ' text back to the value that is sent.
        pcboEXBuySellIndicator.Items.Clear()
        pcboEXBuySellIndicator.Items.Add(Constants.General.BUY)
        pcboEXBuySellIndicator.Items.Add(Constants.General.SELL)

    End Sub

    ''' <summary>
    ''' fill exercise types
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillExerciseType()

        ' On submit, GetExerciseTypeId compares the selected text with the exercise-type
        ' constants, trimmed and ignoring case.
        cboEXExerciseType.Items.Clear()
        cboEXExerciseType.Items.Add("Do")
        cboEXExerciseType.Items.Add("Don't")

    End Sub

    ''' <summary>
    ''' Set values to controls based on Option Chain
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InitializeExercise()

        Dim lobjContract As Utilities.ContractBase

        ' The 41 slots (indices 0 to 40) hold the 38 EXERCISE positions. Redimming discards names
        ' and values from any earlier token, so each call starts with every slot at Nothing.
        ReDim mstrParameterNames(40)
        ReDim mstrParameterValues(40)
        ctlContractSelector.BackColor = Me.BackColor

        ' In modify mode the controls are filled from the record before the contract lookup. The
        ' status is then taken from the record's flag, overriding any Status the caller set.
        If mblnModify = True Then
            FillControlsWithValues(Me.Controls)
            FillUserControlsWithValues()
            ' Direct shows N when all three counterparty boxes loaded from the record are empty,
            ' and Y when any one of them holds text.
            If txtEXCounterPartyTradingMemberId.Text.Trim = "" _
            AndAlso txtEXCounterPartyClientCode.Text.Trim = "" _
            AndAlso txtEXCounterPartyParticipant.Text.Trim = "" Then
                cboEXDirect.Text = Constants.General.YESNO_N
            Else
                cboEXDirect.Text = Constants.General.YESNO_Y
            End If
            ' Flag "1" maps to exercise and "3" to delivery. Any other flag gives an empty status,
            ' which leaves the layout unchanged and causes the exercise-type field to be named
            ' below.
            mstrStatus = GetFlag(mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_Flag))
            VisibleInvisibleControl()
        End If

        ' Only a positive token leads to a contract lookup. Zero or a negative value shows a
        ' message, disables Submit and leaves the name array empty.
        If mlngToken > 0 Then

            ' Looks up this token's contract on the NCDEX exchange in the commodities market. Its
            ' fields fill the selector below.
            lobjContract = gobjUtilityScript.GetScript(Integer.Parse(Constants.General.EX_NCDEX_VALUE), mlngToken, Integer.Parse(Constants.General.SELRANEX_COMMODITIES_VALUE))

            ' A new request's exercise type defaults to the first entry, "Do".
            If Not mblnModify Then cboEXExerciseType.SelectedIndex = 0
            ' The common field names are set for both request kinds; btnSubmit_Click writes the
            ' values into the same slots.
            mstrParameterNames(EXERCISE.EXToken) = Constants.ExerciseBean.f_Token
            mstrParameterNames(EXERCISE.EXNSEToken) = Constants.ExerciseBean.f_NseToken
            mstrParameterNames(EXERCISE.EXBSEToken) = Constants.ExerciseBean.f_ZalvitroToken
            mstrParameterNames(EXERCISE.EXInstrumentName) = Constants.ExerciseBean.f_InstrumentName
            mstrParameterNames(EXERCISE.EXSymbol) = Constants.ExerciseBean.f_Symbol
            mstrParameterNames(EXERCISE.EXExpiryDate) = Constants.ExerciseBean.f_ExpiryDate
            mstrParameterNames(EXERCISE.EXStrikePrice) = Constants.ExerciseBean.f_StrikePrice
            mstrParameterNames(EXERCISE.EXOptionType) = Constants.ExerciseBean.f_OptionType
            mstrParameterNames(EXERCISE.EXFlag) = Constants.ExerciseBean.f_Flag
            mstrParameterNames(EXERCISE.EXQuantity) = Constants.ExerciseBean.f_Quantity
            mstrParameterNames(EXERCISE.USBackOfficeId) = Constants.UserBean.f_BackOfficeId
            mstrParameterNames(EXERCISE.USLOGINID) = Constants.UserBean.f_LoginId
            mstrParameterNames(EXERCISE.EXUSID) = Constants.ExerciseBean.f_UsId
            mstrParameterNames(EXERCISE.EXDirection) = Constants.ExerciseBean.f_Direction
            mstrParameterNames(EXERCISE.EXSource) = Constants.ExerciseBean.f_Source
            mstrParameterNames(EXERCISE.EXDestination) = Constants.ExerciseBean.f_Destination
            mstrParameterNames(EXERCISE.EXMarket) = Constants.ExerciseBean.f_Market
            mstrParameterNames(EXERCISE.EXSegment) = Constants.ExerciseBean.f_Segment
            mstrParameterNames(EXERCISE.EXAlphaChar) = Constants.ExerciseBean.f_AlphaChar
            mstrParameterNames(EXERCISE.EXTransactionCode) = Constants.ExerciseBean.f_TransactionCode
            mstrParameterNames(EXERCISE.EXActualApproverId) = Constants.ExerciseBean.f_ActualApproverId
            mstrParameterNames(EXERCISE.EXExpectedApproverID) = Constants.ExerciseBean.f_ExpectedApproverId
            mstrParameterNames(EXERCISE.EXApproverRemarks) = Constants.ExerciseBean.f_ApproverRemarks
            mstrParameterNames(EXERCISE.EXStatus) = Constants.ExerciseBean.f_Status
            mstrParameterNames(EXERCISE.EXRemarks) = Constants.ExerciseBean.f_Remarks
            mstrParameterNames(EXERCISE.EXExplNumber) = Constants.ExerciseBean.f_ExpInumber
            mstrParameterNames(EXERCISE.EXTimestamp1) = Constants.ExerciseBean.f_Timestamp1
            mstrParameterNames(EXERCISE.EXTimestamp2) = Constants.ExerciseBean.f_Timestamp2
            mstrParameterNames(EXERCISE.EXLogTime) = Constants.ExerciseBean.f_LogTime
            mstrParameterNames(EXERCISE.EXEntryDateTime) = Constants.ExerciseBean.f_EntryDatetime
            mstrParameterNames(EXERCISE.EXProClient) = Constants.ExerciseBean.f_ProClient

            ' Delivery requests name the buy/sell, warehouse, dematerialized and counterparty
            ' fields. Every other status names only the exercise-type field, so the other kind's
            ' slots stay Nothing.
            If mstrStatus IsNot Nothing AndAlso mstrStatus.Trim.ToUpper = Constants.General.ORDER_TYPE_DELIVERY.ToUpper Then
                mstrParameterNames(EXERCISE.EXBuySellIndicator) = Constants.ExerciseBean.f_BuySell
                mstrParameterNames(EXERCISE.EXWarehouse) = Constants.ExerciseBean.f_WarehouseLocation
                mstrParameterNames(EXERCISE.EXDematerialized) = Constants.ExerciseBean.f_Dematerialized
                mstrParameterNames(EXERCISE.EXCounterPartyTMId) = Constants.ExerciseBean.f_CounterPartyTraderId
                mstrParameterNames(EXERCISE.EXCounterPartyClientCode) = Constants.ExerciseBean.f_CounterPartyClientCode
                mstrParameterNames(EXERCISE.EXCounterPartyParticipant) = Constants.ExerciseBean.f_CounterPartyParticipant
            Else
                mstrParameterNames(EXERCISE.EXExerciseType) = Constants.ExerciseBean.f_ExerciseType
            End If

            ctlContractSelector.SetExchangeMarket(Constants.General.EX_NCDEX_VALUE, Constants.General.SELRANEX_COMMODITIES_VALUE)
            ctlContractSelector.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(Constants.General.EX_NCDEX_VALUE, "")
            ' The contract's numeric expiry is converted to the text form used in the selector's
            ' expiry list.
            ctlContractSelector.ExpiryDate = gobjUtilityScript.GetStringExpiryDate(Constants.General.EX_NCDEX_VALUE, lobjContract.ExpiryDate, Constants.General.SELRANEX_COMMODITIES_VALUE)
            ctlContractSelector.InstrumentName = lobjContract.InstrumentName
            ctlContractSelector.Symbol = lobjContract.Symbol
            ctlContractSelector.OptionType = lobjContract.OptionType
            Dim lstrPrice As String

            lstrPrice = lobjContract.StrikePrice
            ' A strike of "" or "-1" is shown as it is. Any other value is divided by 100 for
            ' display, so a stored 125000 shows as 1250.
            If Not (lstrPrice = "" Or lstrPrice = "-1") Then
                lstrPrice = lstrPrice / 100
            End If
            ctlContractSelector.DisplayStrikePrice = lstrPrice
            ctlContractSelector.OptionType = lobjContract.OptionType
            ' A new request starts with one board lot as its quantity and Direct set to N. An edit
            ' keeps the record's values and disables the selector so the contract cannot be
            ' changed.
            If mblnModify = False Then
                txtEXQuantity.Text = lobjContract.BoardLotQuantity
                cboEXDirect.Text = Constants.General.YESNO_N
            Else
                ctlContractSelector.Enabled = False
            End If
        Else
            ' Without a valid token the form stays open but cannot submit.
            MyMessage.Show("Please select a valid Options Contract to Exercise Option.", gstrMyTitle, Me.Text, CustomDialogIcons.cdi_Information)
            btnSubmit.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Call servlet to submitt the record
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click

        Dim lstrResponse As String
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lstrURL As String
        Dim lobjContract As Utilities.ContractBase
        Dim lstrValidateString As String
        ' The contract comes from the selector's current choice, so it reflects what the selector
        ' shows rather than mlngToken.
        lobjContract = GetContractBasedOnExchange(ctlContractSelector, Constants.General.EX_NCDEX_VALUE)
        ' Form-level checks run before the contract checks; each failing check has already shown
        ' its own message.
        If Not ValidateDetails() Then Exit Sub
        If Not lobjContract Is Nothing Then

            ' Only instruments whose names start with OPT or FUT (case-sensitive) are sent. Any
            ' other contract gets the invalid-contract message further down.
            If lobjContract.InstrumentName.StartsWith("OPT") OrElse lobjContract.InstrumentName.StartsWith("FUT") Then
                ' ValidateVolume returns "Success" when the quantity passes. Any other return is
                ' an error phrase, shown after the word Quantity.
                lstrValidateString = ValidateVolume(txtEXQuantity.Text, 999999999, 1, 0, False)
                If lstrValidateString <> "Success" Then
                    MyMessage.Show("Quantity " + lstrValidateString, gstrMyTitle, Me.Text, CustomDialogIcons.cdi_Exclamation)
                    txtEXQuantity.Focus()
                    Exit Sub
                End If
                ' The quantity must be a whole number of board lots: with a lot of 10, a quantity
                ' of 30 passes and 25 is refused.
                If txtEXQuantity.Text Mod lobjContract.BoardLotQuantity <> 0 Then
                    MyMessage.Show("Please enter a volume which is multiple of " & lobjContract.BoardLotQuantity, gstrMyTitle, Me.Text, CustomDialogIcons.cdi_Exclamation)
                    txtEXQuantity.Focus()
                    Exit Sub
                End If
                'Setting parameters values
                mstrParameterValues(EXERCISE.EXToken) = lobjContract.Id
                ' Each value goes into the slot that InitializeExercise named, matched by EXERCISE
                ' position.
                mstrParameterValues(EXERCISE.EXNSEToken) = lobjContract.Token
                mstrParameterValues(EXERCISE.EXBSEToken) = "-1"
                mstrParameterValues(EXERCISE.EXInstrumentName) = lobjContract.InstrumentName
                mstrParameterValues(EXERCISE.EXSymbol) = lobjContract.Symbol
                mstrParameterValues(EXERCISE.EXExpiryDate) = lobjContract.ExpiryDate
                ' The strike sent is converted by GetActualStrikePrice from the contract's stored
                ' strike and market id, not taken from the selector's displayed value.
                mstrParameterValues(EXERCISE.EXStrikePrice) = UtilityScript.GetActualStrikePrice(lobjContract.StrikePrice, lobjContract.MarketId)
                mstrParameterValues(EXERCISE.EXOptionType) = lobjContract.OptionType
                ' Exercise sends flag "1" and delivery sends "3", the same codes GetFlag reads
                ' back in modify mode.
                mstrParameterValues(EXERCISE.EXFlag) = GetFlagId(mstrStatus)
                mstrParameterValues(EXERCISE.EXQuantity) = txtEXQuantity.Text()
                ' ValidateDetails requires this id to be non-blank unless pro-client is checked.
                mstrParameterValues(EXERCISE.USBackOfficeId) = ctlBackOffice.SubUserBackOfficeId
                mstrParameterValues(EXERCISE.USLOGINID) = ""
                mstrParameterValues(EXERCISE.EXDirection) = "1"
                mstrParameterValues(EXERCISE.EXSource) = Constants.General.EX_NCDEX_VALUE
                mstrParameterValues(EXERCISE.EXDestination) = Constants.General.EX_NCDEX_VALUE
                mstrParameterValues(EXERCISE.EXMarket) = Constants.General.SELRANEX_COMMODITIES_VALUE
                mstrParameterValues(EXERCISE.EXSegment) = UtilityEMS.GetSegmentIDBasedonInstrument(lobjContract.InstrumentName, "N")
                ' Takes the first two characters of the selector's symbol.
                mstrParameterValues(EXERCISE.EXAlphaChar) = ctlContractSelector.Symbol.Substring(0, 2)
                ' Edits send transaction code 4005 to the edit URL and carry over the record's
                ' remarks, number, timestamps, log time and entry time. New requests send 4000 to
                ' the add URL and leave those values as Nothing.
                If mblnModify Then
                    mstrParameterValues(EXERCISE.EXTransactionCode) = 4005
                    mstrParameterValues(EXERCISE.EXRemarks) = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_Remarks)
                    mstrParameterValues(EXERCISE.EXExplNumber) = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_ExpInumber)
                    mstrParameterValues(EXERCISE.EXTimestamp1) = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_Timestamp1)
                    mstrParameterValues(EXERCISE.EXTimestamp2) = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_Timestamp2)
                    mstrParameterValues(EXERCISE.EXLogTime) = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_LogTime)
                    mstrParameterValues(EXERCISE.EXEntryDateTime) = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_EntryDatetime)
                    lstrURL = Constants.OrderConstants.URL_EDIT_EXERCISE
                Else
                    mstrParameterValues(EXERCISE.EXTransactionCode) = 4000
                    lstrURL = Constants.OrderConstants.URL_ADD_EXERCISE
                End If
                mstrParameterValues(EXERCISE.EXActualApproverId) = 1
                mstrParameterValues(EXERCISE.EXExpectedApproverID) = 1
                mstrParameterValues(EXERCISE.EXApproverRemarks) = "Rem"
                mstrParameterValues(EXERCISE.EXStatus) = 1

                ' Pro-client is sent as "2" when checked and "1" otherwise. FillControlsWithValues
                ' checks the box again only for "2".
                If chkEXProClient.Checked Then
                    mstrParameterValues(EXERCISE.EXProClient) = "2"
                Else
                    mstrParameterValues(EXERCISE.EXProClient) = "1"
                End If

                ' Delivery values come from the delivery controls. The counterparty boxes are
                ' empty when Direct is N, because RefreshControls cleared them.
                If mstrStatus IsNot Nothing AndAlso mstrStatus.Trim.ToUpper = Constants.General.ORDER_TYPE_DELIVERY.ToUpper Then
                    mstrParameterValues(EXERCISE.EXBuySellIndicator) = GetBuySellIndicatorValue(cboEXBuySellIndicator.Text.Trim)
                    mstrParameterValues(EXERCISE.EXWarehouse) = cboEXWarehouse.Text.Trim
                    mstrParameterValues(EXERCISE.EXDematerialized) = cboEXDematerialized.Text.Trim
                    mstrParameterValues(EXERCISE.EXCounterPartyTMId) = txtEXCounterPartyTradingMemberId.Text.Trim
                    mstrParameterValues(EXERCISE.EXCounterPartyClientCode) = txtEXCounterPartyClientCode.Text.Trim
                    mstrParameterValues(EXERCISE.EXCounterPartyParticipant) = txtEXCounterPartyParticipant.Text.Trim
                Else
                    ' The exercise-type text is converted to its id; text that matches neither
                    ' constant sends an empty id.
                    mstrParameterValues(EXERCISE.EXExerciseType) = GetExerciseTypeId(cboEXExerciseType.Text)
                End If

                Me.Cursor = Cursors.WaitCursor
                ' The wait cursor is reset on each path: on an error status, on success before
                ' closing, on an exception, and once more after the Try.
                Try
                    'Record Server
                    lstrResponse = GetDataFromServer(lstrURL, mstrParameterNames, mstrParameterValues, False, Nothing, False, "")

                    'Initialize record helper
                    lobjRecordHelper = New RecordSplitter.RecordHelper(lstrResponse)

                    ' A non-zero first field in the response marks a failure, with the message in
                    ' the second field; the form then stays open so the entry can be corrected and
                    ' resubmitted. A zero closes the form.
                    If CInt(lobjRecordHelper.getField(0, 0)) <> 0 Then
                        Me.Cursor = Cursors.Default
                        MyMessage.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.MyText, CustomDialogIcons.cdi_Exclamation)
                        Exit Try
                    End If
                    Me.Cursor = Cursors.Default
                    Me.Close()
                Catch ex As Exception
                    Me.Cursor = Cursors.Default
                    MyMessage.Show(ex.Message, gstrMyTitle, Me.MyText, CustomDialogIcons.cdi_Information)
                End Try
                Me.Cursor = Cursors.Default
            Else
                ' Reached when the contract's instrument name starts with neither OPT nor FUT.
                MyMessage.Show("Please select a valid Contract to Exercise Option.", gstrMyTitle, Me.MyText, CustomDialogIcons.cdi_Information)
            End If
        Else
            ' Reached when the selector yields no contract.
            MyMessage.Show("Please select a valid Contract to Exercise Option.", gstrMyTitle, Me.MyText, CustomDialogIcons.cdi_Information)
        End If

    End Sub

    ''' <summary>
    ''' Reset control
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmExercise_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Clearing the flag means a later Token set on this instance starts a new request, unless
        ' Modify is set again first.
        mblnModify = False
    End Sub

    ''' <summary>
    ''' Show counter party group box based on index changed
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cboEXDirect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboEXDirect.SelectedIndexChanged
        ' Y enables the counterparty group. Any other value clears its text boxes first and then
        ' disables it, so earlier counterparty entries are not submitted.
        If cboEXDirect.Text.Trim.ToUpper = Constants.General.YESNO_Y.ToUpper Then
            grpCounterPartyDetails.Enabled = True
        Else
            RefreshControls(grpCounterPartyDetails)
            grpCounterPartyDetails.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Back office id saved while pro-client is checked, so that unchecking can restore it.
    ''' </summary>
    Private mstrTempBackOfficeId As String = ""
    ''' <summary>
    ''' Submit with broker id
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkEXProClient_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEXProClient.CheckedChanged
        If chkEXProClient.Checked Then
            ' Checking pro-client saves the current id, replaces it with BROKER_ID and locks the
            ' control.
            mstrTempBackOfficeId = ctlBackOffice.SubUserBackOfficeId.Trim()
            ctlBackOffice.SetTxtBackOfficeId = BROKER_ID
            ctlBackOffice.Enabled = False
        Else
            ' Unchecking restores the saved id if there is one, then clears the field if it still
            ' reads BROKER_ID before unlocking the control.
            If Not mstrTempBackOfficeId Is Nothing AndAlso mstrTempBackOfficeId.Trim.Length > 0 Then
                ctlBackOffice.SetTxtBackOfficeId = mstrTempBackOfficeId
                mstrTempBackOfficeId = ""
            End If
            If ctlBackOffice.SubUserBackOfficeId.Trim.ToUpper = BROKER_ID Then
                ctlBackOffice.SetTxtBackOfficeId = ""
            End If
            ctlBackOffice.ResetControlDisplay = True
            ctlBackOffice.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Show dropdown 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cboEXBuySellIndicator_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboEXBuySellIndicator.SelectedIndexChanged
        ' Only Sell enables Dematerialized. Buy or blank clears its selection and disables it,
        ' which matches ValidateDetails demanding Dematerialized only for Sell.
        If cboEXBuySellIndicator.Text.Trim.ToUpper = Constants.General.SELL.ToUpper Then
            cboEXDematerialized.Enabled = True
        Else
            cboEXDematerialized.SelectedIndex = -1
            cboEXDematerialized.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Refresh controls
    ''' </summary>
    ''' <param name="pobjControl"></param>
    ''' <remarks></remarks>
    Private Shared Sub RefreshControls(ByRef pobjControl As GUI.cmpGroupBox)
        Dim lobjControl As Control

        ' Only direct children whose type is exactly cmpTextbox are cleared; other controls in the
        ' group keep their values.
        For Each lobjControl In pobjControl.Controls
            If lobjControl.GetType Is GetType(GUI.cmpTextbox) Then lobjControl.Text = ""
        Next
    End Sub

    Private Function ValidateDetails() As Boolean
        ' Starts as True and returns False at the first failing check, after that check has shown
        ' its message.
        ValidateDetails = True
        ' With pro-client checked the back office id check is skipped, because the checkbox
        ' handler fills the id.
        If Not chkEXProClient.Checked Then
            If ctlBackOffice.SubUserBackOfficeId Is Nothing OrElse ctlBackOffice.SubUserBackOfficeId.Trim = "" Then
                MyMessage.Show("Please Enter BackOffice Id", gstrMyTitle, Me.MyText, CustomDialogIcons.cdi_Information)
                Return False
            End If
        End If
        ' The negated condition means these checks run only when the status is delivery.
        If Not (mstrStatus Is Nothing OrElse mstrStatus.Trim.ToUpper() <> Constants.General.ORDER_TYPE_DELIVERY.ToUpper()) Then
            If cboEXBuySellIndicator.Text Is Nothing OrElse cboEXBuySellIndicator.Text.Trim = "" Then
                MyMessage.Show("Please select Buy/Sell indicator", gstrMyTitle, Me.MyText, CustomDialogIcons.cdi_Information)
                Return False
            End If
            ' A Sell entry needs a Dematerialized choice.
            If cboEXBuySellIndicator.Text.Trim = Constants.General.SELL AndAlso (cboEXDematerialized.Text.Trim = "") Then
                MyMessage.Show("Please Select Dematerialized", gstrMyTitle, Me.MyText, CustomDialogIcons.cdi_Information)
                Return False
            End If
            ' An empty warehouse list means GetWareHouseDetails loaded none for this symbol, which
            ' blocks a delivery request.
            If cboEXWarehouse.Items.Count = 0 Then
                MyMessage.Show("No WareHouse Locations for " & ctlContractSelector.Symbol, gstrMyTitle, MyText, CustomDialogIcons.cdi_Information)
                Return False
            End If
            If cboEXWarehouse.Text Is Nothing OrElse cboEXWarehouse.Text.Trim = "" Then
                MyMessage.Show("Please Select a WareHouse Location", gstrMyTitle, MyText, CustomDialogIcons.cdi_Information)
                Return False
            End If
            ' With Direct set to Y, two counterparty combinations pass: trading member id plus
            ' client code with no participant, or participant alone. The six branches below reject
            ' every other mix, for example trading member id alone or all three filled.
            If cboEXDirect.Text.Trim.ToUpper = Constants.General.YESNO_Y.ToUpper Then
                If txtEXCounterPartyTradingMemberId.Text.Trim = "" AndAlso txtEXCounterPartyClientCode.Text.Trim = "" AndAlso txtEXCounterPartyParticipant.Text.Trim = "" Then
                    MyMessage.Show("Enter either Counter Party TMID-ClientCode or Participant Id", gstrMyTitle, MyText, CustomDialogIcons.cdi_Information)
                    Return False
                ElseIf txtEXCounterPartyTradingMemberId.Text.Trim <> "" AndAlso txtEXCounterPartyClientCode.Text.Trim = "" AndAlso txtEXCounterPartyParticipant.Text.Trim = "" Then
                    MyMessage.Show("Enter either Counter Party TMID-ClientCode or Participant Id", gstrMyTitle, MyText, CustomDialogIcons.cdi_Information)
                    Return False
                ElseIf txtEXCounterPartyTradingMemberId.Text.Trim = "" AndAlso txtEXCounterPartyClientCode.Text.Trim <> "" AndAlso txtEXCounterPartyParticipant.Text.Trim = "" Then
                    MyMessage.Show("Enter either Counter Party TMID-ClientCode or Participant Id", gstrMyTitle, MyText, CustomDialogIcons.cdi_Information)
                    Return False
                ElseIf txtEXCounterPartyTradingMemberId.Text.Trim <> "" AndAlso txtEXCounterPartyClientCode.Text.Trim = "" AndAlso txtEXCounterPartyParticipant.Text.Trim <> "" Then
                    MyMessage.Show("Enter either Counter Party TMID-ClientCode or Participant Id", gstrMyTitle, MyText, CustomDialogIcons.cdi_Information)
                    Return False
                ElseIf txtEXCounterPartyTradingMemberId.Text.Trim = "" AndAlso txtEXCounterPartyClientCode.Text.Trim <> "" AndAlso txtEXCounterPartyParticipant.Text.Trim <> "" Then
                    MyMessage.Show("Enter either Counter Party TMID-ClientCode or Participant Id", gstrMyTitle, MyText, CustomDialogIcons.cdi_Information)
                    Return False
                ElseIf txtEXCounterPartyTradingMemberId.Text.Trim <> "" AndAlso txtEXCounterPartyClientCode.Text.Trim <> "" AndAlso txtEXCounterPartyParticipant.Text.Trim <> "" Then
                    MyMessage.Show("Enter either Counter Party TMID-ClientCode or Participant Id", gstrMyTitle, MyText, CustomDialogIcons.cdi_Information)
                    Return False
                End If
            End If
        End If
    End Function
#End Region ' Helper Functions

#Region " Shared Functions "
    ''' <summary>
    ''' get buy/sell
    ''' </summary>
    ''' <param name="pstrBuySellIndicatorId">string value of Buy/sell indicator</param>
    ''' <returns>string value of Buy/sell indicator from constants, if pstrBuySellIndicatorId is not empty</returns>
    ''' <remarks></remarks>
    Private Shared Function GetBuySellIndicator(ByVal pstrBuySellIndicatorId As String) As String
        ' Maps a stored buy/sell value to the display text used in the drop-down. The comparison
        ' is exact, and Nothing or an unmatched value gives an empty string.
        GetBuySellIndicator = ""
        If pstrBuySellIndicatorId Is Nothing Then Return ""
        If pstrBuySellIndicatorId = Constants.General.BUY_VALUE Then
            GetBuySellIndicator = Constants.General.BUY
        ElseIf pstrBuySellIndicatorId = Constants.General.SELL_VALUE Then
            GetBuySellIndicator = Constants.General.SELL
        End If

    End Function

    ''' <summary>
    ''' get the BuySell Indicator Value
    ''' </summary>
    ''' <param name="pstrBuySellIndicator">string value of Buy/sell indicator</param>
    ''' <returns>string value of Buy/sell indicator Value from constants, if pstrBuySellIndicator is not empty</returns>
    ''' <remarks></remarks>
    Private Shared Function GetBuySellIndicatorValue(ByVal pstrBuySellIndicator As String) As String

        ' The reverse of GetBuySellIndicator. The text is trimmed and compared ignoring case, so "
        ' sell " maps to SELL_VALUE.
        GetBuySellIndicatorValue = ""
        If pstrBuySellIndicator Is Nothing Then Return ""
        If pstrBuySellIndicator.Trim.ToUpper = Constants.General.BUY.ToUpper Then
            GetBuySellIndicatorValue = Constants.General.BUY_VALUE
        ElseIf pstrBuySellIndicator.Trim.ToUpper = Constants.General.SELL.ToUpper Then
            GetBuySellIndicatorValue = Constants.General.SELL_VALUE
        End If

    End Function

    ''' <summary>
    ''' get exercise type
    ''' </summary>
    ''' <param name="pstrExerciseTypeId">string value of exercise type id</param>
    ''' <returns>string value of exercise type from constants, if pstrExerciseTypeId is not empty</returns>
    ''' <remarks></remarks>
    Private Shared Function GetExerciseType(ByVal pstrExerciseTypeId As String) As String

        ' Maps a stored exercise-type id to display text by exact comparison; Nothing or no match
        ' gives an empty string.
        GetExerciseType = ""
        If pstrExerciseTypeId Is Nothing Then Return ""
        If pstrExerciseTypeId = Constants.General.EXERCISE_TYPE_DO_VALUE Then
            GetExerciseType = Constants.General.EXERCISE_TYPE_DO
        ElseIf pstrExerciseTypeId = Constants.General.EXERCISE_TYPE_DONT_VALUE Then
            GetExerciseType = Constants.General.EXERCISE_TYPE_DONT
        End If

    End Function

    ''' <summary>
    ''' get exercise type id 
    ''' </summary>
    ''' <param name="pstrExerciseType">string value of exercise type</param>
    ''' <returns>string value of exercise type id from constants, if pstrExerciseType is not empty</returns>
    ''' <remarks></remarks>
    Private Shared Function GetExerciseTypeId(ByVal pstrExerciseType As String) As String

        ' Maps display text to an exercise-type id, trimmed and ignoring case; Nothing or no match
        ' gives an empty string.
        GetExerciseTypeId = ""
        If pstrExerciseType Is Nothing Then Return ""
        If pstrExerciseType.Trim.ToUpper = Constants.General.EXERCISE_TYPE_DO.ToUpper Then
            GetExerciseTypeId = Constants.General.EXERCISE_TYPE_DO_VALUE
        ElseIf pstrExerciseType.Trim.ToUpper = Constants.General.EXERCISE_TYPE_DONT.ToUpper Then
            GetExerciseTypeId = Constants.General.EXERCISE_TYPE_DONT_VALUE
        End If

    End Function

    ''' <summary>
    ''' get Flag
    ''' </summary>
    ''' <param name="pstrFlagId">string value of Flag Id</param>
    ''' <returns>string value of status from constants, 
    ''' based on event type</returns>
    ''' <remarks></remarks>
    Private Shared Function GetFlag(ByVal pstrFlagId As String) As String
        GetFlag = ""
        If pstrFlagId Is Nothing Then Return ""
        ' The string is compared with the numbers 1 and 3, so "1" gives the exercise type, "3"
        ' gives delivery, and any other flag gives an empty string.
        If pstrFlagId = 1 Then
            GetFlag = Constants.General.ORDER_TYPE_EXERCISE
        ElseIf pstrFlagId = 3 Then
            GetFlag = Constants.General.ORDER_TYPE_DELIVERY
        Else
            GetFlag = ""
        End If

    End Function

    ''' <summary>
    ''' get flag id value 
    ''' </summary>
    ''' <param name="pstrStatus">string value of status</param>
    ''' <returns>string value of flag Id</returns>
    ''' <remarks></remarks>
    Private Shared Function GetFlagId(ByVal pstrStatus As String) As String

        ' Exercise gives "1" and delivery gives "3", with the integers stored as strings. GetFlag
        ' performs the reverse mapping.
        GetFlagId = ""
        If pstrStatus Is Nothing Then Return ""
        If pstrStatus.Trim.ToUpper = Constants.General.ORDER_TYPE_EXERCISE.ToUpper Then
            GetFlagId = 1
        ElseIf pstrStatus.Trim.ToUpper = Constants.General.ORDER_TYPE_DELIVERY.ToUpper Then
            GetFlagId = 3
        Else
            GetFlagId = ""
        End If

    End Function

    ''' <summary>
    ''' Get Warehouse Details
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetWareHouseDetails()
        Dim lstrResponse As String
        ' Five slots (0 to 4) are declared, but only slots 1 and 2 are filled: the symbol and a
        ' delete flag of "N".
        Dim lstrServletParameterNames(4) As String
        Dim lstrServletParameterValues(4) As String
        Dim lobjRecordHelper As RecordSplitter.RecordHelper = Nothing
        Dim lintCount As Integer
        Dim lintWareHouseCount As Integer

        Try
            ' The list is cleared before the request, so a failed request leaves it empty rather
            ' than showing the previous symbol's warehouses.
            cboEXWarehouse.Items.Clear()
            lstrServletParameterNames(1) = Constants.WarehouseBean.f_Symbol
            lstrServletParameterValues(1) = ctlContractSelector.Symbol
            lstrServletParameterNames(2) = Constants.WarehouseBean.f_DeleteFlag
            lstrServletParameterValues(2) = "N"
            ' The query uses the symbol that InitializeExercise put in the selector, so this must
            ' run after that method.
            lstrResponse = GetDataFromServer(Constants.WarehouseBean.SERVLET_LIST_WAREHOUSE_DETAILS, lstrServletParameterNames, lstrServletParameterValues, False, Nothing, False, "")
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.MyText, CustomDialogIcons.cdi_Exclamation)
            Exit Sub
        End Try
        lobjRecordHelper = New RecordSplitter.RecordHelper(lstrResponse)
        ' A non-zero status shows the server's message and stops. A blank count in field 2 means
        ' there are no warehouses to add.
        If lobjRecordHelper.getField(0, 0) <> 0 Then
            MyMessage.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.cdi_Exclamation)
            Exit Sub
        End If
        If lobjRecordHelper.getField(0, 2) = "" Then Exit Sub
        Try
            lintWareHouseCount = CInt(lobjRecordHelper.getField(0, 2))
            ' Warehouse rows start at row 5 and the name is in column 3, so a count of 3 reads
            ' rows 5, 6 and 7.
            For lintCount = 5 To lintWareHouseCount + 4
                cboEXWarehouse.Items.Add(lobjRecordHelper.getField(lintCount, 3))
            Next
            ' In modify mode the record's warehouse is selected after the list is filled, so the
            ' text can match an item.
            If mblnModify Then
                cboEXWarehouse.Text = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_WarehouseLocation)
            End If
        Catch ex As Exception
            'Do nothing
        End Try
    End Sub

    Private Sub frmExerciseNCDEX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Closing this way also raises Closing, which clears the modify flag.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmExerciseNCDEX_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The selector starts disabled each time the form loads, for new requests as well as
        ' edits.
        ctlContractSelector.Enabled = False
        ' The height is fitted to the bottom of the button panel plus 30 pixels.
        Me.Height = (pnlButton.Location.Y + pnlButton.Height) + 30
    End Sub

    ''' <summary>
    ''' Walks a control collection and fills each text box, combo box and checkbox from the record
    ''' field named by the control's name without its first three characters; for example,
    ''' txtEXQuantity reads the field EXQuantity.
    ''' </summary>
    Private Sub FillControlsWithValues(ByVal pobjCollection As Windows.Forms.Control.ControlCollection)
        Dim lobjControl As Windows.Forms.Control
        For Each lobjControl In pobjCollection
            ' Each control has its own Try, so a control with no matching field is skipped without
            ' stopping the others.
            Try
                ' Types are matched exactly, so subclasses of these control types are not filled.
                If lobjControl.GetType Is GetType(GUI.cmpTextbox) OrElse lobjControl.GetType Is GetType(TextBox) Then
                    lobjControl.Text = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.Substring(3))
                ElseIf lobjControl.GetType Is GetType(GUI.cmpCombobox) Then
                    ' Buy/sell and exercise-type values are converted from stored ids to display
                    ' text. Dematerialized is trimmed, and other combo boxes take the raw value.
                    If lobjControl.Name = cboEXBuySellIndicator.Name Then
                        lobjControl.Text = GetBuySellIndicator(mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.Substring(3)))
                    ElseIf lobjControl.Name = cboEXExerciseType.Name Then
                        lobjControl.Text = GetExerciseType(mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.Substring(3)))
                    ElseIf lobjControl.Name = cboEXDematerialized.Name Then
                        lobjControl.Text = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.Substring(3)).Trim
                    Else
                        lobjControl.Text = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.Substring(3))
                    End If
                ElseIf lobjControl.GetType Is GetType(GUI.cmpCheckbox) Then
                    Dim lstrText As String
                    lstrText = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.Substring(3))
                    ' Only "2" checks the box, mirroring how submit sends pro-client as "2" or
                    ' "1". For the pro-client box, checking it also runs
                    ' chkEXProClient_CheckedChanged.
                    If lstrText = "2" Then
                        CType(lobjControl, CheckBox).Checked = True
                    Else
                        CType(lobjControl, CheckBox).Checked = False
                    End If

                ElseIf lobjControl.GetType Is GetType(GUI.cmpGroupBox) OrElse lobjControl.GetType Is GetType(GUI.cmpPanel) Then
                    ' Group boxes and panels are walked recursively, so nested controls are filled
                    ' too.
                    FillControlsWithValues(lobjControl.Controls)
                End If
            Catch ex As Exception
                'do nothing
            End Try
        Next
    End Sub

    Private Sub FillUserControlsWithValues()
        Try
            ' This runs after FillControlsWithValues, so the record's back office id replaces any
            ' BROKER_ID that the pro-client handler set.
            ctlBackOffice.SetTxtBackOfficeId = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserBean.f_BackOfficeId)
            ' When the token is positive, InitializeExercise later overwrites these selector
            ' fields with the contract looked up by that token.
            ctlContractSelector.InstrumentName = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_InstrumentName)
            ctlContractSelector.Symbol = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_Symbol)
            ' The stored expiry must convert to Long. If any lookup here throws, the remaining
            ' selector fields are left unset.
            ctlContractSelector.ExpiryDate = gobjUtilityScript.GetStringExpiryDate(Constants.General.EX_NCDEX_VALUE, CLng(mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_ExpiryDate)), Constants.General.SELRANEX_COMMODITIES_VALUE)
            ctlContractSelector.DisplayStrikePrice = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_StrikePrice)
            ctlContractSelector.OptionType = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_OptionType)
        Catch ex As Exception
            'Do Nothing
        End Try
    End Sub

#End Region ' Shared Functions

End Class
