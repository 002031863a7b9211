' Collects and submits an option exercise request for one NSE derivatives contract, either as a
' new entry or as an edit of an existing one. Setting Token loads the contract and fills the
' contract selector, quantity and account. That setter reads Modify and RecordHelper, so those
' must be set first when editing. The submit handler validates the input and fills a value array
' that runs slot by slot with a field-name array built in the constructor. It posts both arrays to
' the add or edit URL and closes the form only when the server's first field is zero.
Imports CommonDialog.MyMessage
Imports GUI.KeysOptions
Imports KeysOTI.KeysOTI
Imports Utilities.UtilitiesHelper
Imports Constants.OrderConstants
Imports Constants.General
Imports RecordSplitter.RecordHelper
Imports Constants

Public Class frmExercise

    ''' <summary>
    ''' Indexes the parallel name and value arrays, so each member's number is the slot for one
    ''' request field. USBackOfficeId takes its name from UserBean rather than ExerciseBean.
    ''' </summary>
    Public Enum EXERCISE As Integer
        EXToken = 0
        EXNSEToken = 1
        EXBSEToken = 2
        EXInstrumentName = 3
        EXSymbol = 4
        EXExpiryDate = 5
        EXStrikePrice = 6
        EXOptionType = 7
        EXFlag = 8
        EXQuantity = 9
        EXExerciseType = 10
        USBackOfficeId = 11
        EXDirection = 12
        EXSource = 13
        EXDestination = 14
        EXMarket = 15
        EXAlphaChar = 16
        EXTransactionCode = 17
        EXActualApproverId = 18
        EXExpectedApproverID = 19
        EXApproverRemarks = 20
        EXStatus = 21
        EXRemarks = 22
        EXExplNumber = 23
        EXTimestamp1 = 24
        EXTimestamp2 = 25
        EXLogTime = 26
        EXEntryDateTime = 27
    End Enum

    ''' <summary>
    ''' Field names sent to the server. VB array bounds are inclusive, so each array holds
    ''' PARAMETER_SIZE + 1 slots, and the EXERCISE members use slots 0 to 27.
    ''' </summary>
    Private mstrParameterNames(PARAMETER_SIZE) As String
    ''' <summary>
    ''' Values that match mstrParameterNames slot by slot. They are reset on each Token assignment
    ''' and filled by the submit handler.
    ''' </summary>
    Private mstrParameterValues(PARAMETER_SIZE) As String

    Private Const PARAMETER_SIZE As Integer = 34
    Private mobjRecords As RecordSplitter.RecordHelper

    ''' <summary>
    ''' Names are filled once here, so they stay fixed while the values change with each submission.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

#Region "Property"
    Public Property Token() As Long
        Get
            Return mlngToken
        End Get
        Set(ByVal Value As Long)
            mlngToken = Value
            ' Assigning Token reloads the whole form, so Modify and RecordHelper must already hold
            ' their edit-mode values.
            InitializeExercise()
        End Set
    End Property

    Public Property Modify() As Boolean
        Get
            Return mblnModify
        End Get
        Set(ByVal Value As Boolean)
            mblnModify = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds the existing exercise record when editing. Row ROW_DATA_START supplies the quantity,
    ''' account, remarks and timestamps.
    ''' </summary>
    Public Property RecordHelper() As RecordSplitter.RecordHelper
        Get
            Return mobjRecords
        End Get
        Set(ByVal Value As RecordSplitter.RecordHelper)
            mobjRecords = Value
        End Set
    End Property

    Private mlngToken As Long
    Private mblnModify As Boolean

#End Region

    Private Sub InitializeComponentCustom()
        mstrParameterNames(EXERCISE.EXToken) = ExerciseBean.f_Token
        mstrParameterNames(EXERCISE.EXNSEToken) = ExerciseBean.f_NseToken
        mstrParameterNames(EXERCISE.EXBSEToken) = ExerciseBean.f_ZalvitroToken
        mstrParameterNames(EXERCISE.EXInstrumentName) = ExerciseBean.f_InstrumentName
        mstrParameterNames(EXERCISE.EXSymbol) = ExerciseBean.f_Symbol
        mstrParameterNames(EXERCISE.EXExpiryDate) = ExerciseBean.f_ExpiryDate
        mstrParameterNames(EXERCISE.EXStrikePrice) = ExerciseBean.f_StrikePrice
        mstrParameterNames(EXERCISE.EXOptionType) = ExerciseBean.f_OptionType
        mstrParameterNames(EXERCISE.EXFlag) = ExerciseBean.f_Flag
        mstrParameterNames(EXERCISE.EXQuantity) = ExerciseBean.f_Quantity
        mstrParameterNames(EXERCISE.EXExerciseType) = ExerciseBean.f_ExerciseType
        mstrParameterNames(EXERCISE.USBackOfficeId) = UserBean.f_BackOfficeId
        mstrParameterNames(EXERCISE.EXDirection) = ExerciseBean.f_Direction
        mstrParameterNames(EXERCISE.EXSource) = ExerciseBean.f_Source
        mstrParameterNames(EXERCISE.EXDestination) = ExerciseBean.f_Destination
        mstrParameterNames(EXERCISE.EXMarket) = ExerciseBean.f_Market
        mstrParameterNames(EXERCISE.EXAlphaChar) = ExerciseBean.f_AlphaChar
        mstrParameterNames(EXERCISE.EXTransactionCode) = ExerciseBean.f_TransactionCode
        mstrParameterNames(EXERCISE.EXActualApproverId) = ExerciseBean.f_ActualApproverId
        mstrParameterNames(EXERCISE.EXExpectedApproverID) = ExerciseBean.f_ExpectedApproverId
        mstrParameterNames(EXERCISE.EXApproverRemarks) = ExerciseBean.f_ApproverRemarks
        mstrParameterNames(EXERCISE.EXStatus) = ExerciseBean.f_Status
        mstrParameterNames(EXERCISE.EXRemarks) = ExerciseBean.f_Remarks
        mstrParameterNames(EXERCISE.EXExplNumber) = ExerciseBean.f_ExpInumber
        mstrParameterNames(EXERCISE.EXTimestamp1) = ExerciseBean.f_Timestamp1
        mstrParameterNames(EXERCISE.EXTimestamp2) = ExerciseBean.f_Timestamp2
        mstrParameterNames(EXERCISE.EXLogTime) = ExerciseBean.f_LogTime
        mstrParameterNames(EXERCISE.EXEntryDateTime) = ExerciseBean.f_EntryDatetime
    End Sub

    Private Sub frmExercise_Load(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles MyBase.Load
        ' The account control needs the shared login details before the user can pick a
        ' back-office ID.
        ctlBackofficeId.LoginDetails = gobjUtilityLoginDetails
    End Sub

    Private Sub InitializeExercise()

        'Initializing.
        ReDim mstrParameterValues(PARAMETER_SIZE)

        Dim objContract As Utilities.ContractBase
        Dim strStrikePrice As String = ""

        ctlContractSelector.BackColor = Me.BackColor

        ' Each fill clears its combo and adds one item, so index 0 is the only possible selection.
        FillExercise(cboEXFlag)
        FillExerciseType(cboEXExerciseType)
        cboEXFlag.SelectedIndex = 0
        cboEXExerciseType.SelectedIndex = 0

        ' A token of zero or less means no contract was chosen. That path, like a non-option
        ' instrument, leaves submit disabled.
        If (mlngToken > 0) Then
            objContract = gobjUtilityScript.GetScript(Integer.Parse(EX_NSE_VALUE), mlngToken, Integer.Parse(SELRANEX_DERIVATIVE_VALUE))

            If (objContract.InstrumentName.StartsWith("OPT")) Then

                ctlContractSelector.SetExchangeMarket(objContract.ExchangeId, objContract.MarketId)
                ctlContractSelector.InstrumentName = objContract.InstrumentName
                ctlContractSelector.Symbol = objContract.Symbol
                ctlContractSelector.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(EX_NSE_VALUE, "")
                ctlContractSelector.ExpiryDate = gobjUtilityScript.GetStringExpiryDate(EX_NSE_VALUE, objContract.ExpiryDate, objContract.MarketId)
                strStrikePrice = objContract.StrikePrice
                ' The stored strike is scaled by 100, so "1050000" is shown as 10500. An empty or
                ' "-1" strike is shown unchanged.
                If (Not (strStrikePrice = "") And Not (strStrikePrice = "-1")) Then
                    strStrikePrice = CStr(CDbl(strStrikePrice) / 100)
                End If
                ctlContractSelector.DisplayStrikePrice = strStrikePrice

                ctlContractSelector.OptionType = objContract.OptionType
                ' A new exercise defaults to one board lot. An edit restores the saved quantity
                ' and account and locks the contract selector so the contract cannot change.
                If (mblnModify = False) Then
                    txtEXQuantity.Text = objContract.BoardLotQuantity
                Else
                    txtEXQuantity.Text = mobjRecords.getFieldByName(ROW_DATA_START, ExerciseBean.f_Quantity)
                    ctlBackofficeId.SetTxtBackOfficeId = mobjRecords.getFieldByName(ROW_DATA_START, UserBean.f_BackOfficeId)
                    ctlContractSelector.Enabled = False
                End If
            Else
                CommonDialog.MyMessage.Show("Please select a valid Options Contract to Exercise Option.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.MsgStopSign)
                btnSubmit.Enabled = False
            End If
        Else
            CommonDialog.MyMessage.Show("Please select a valid Options Contract to Exercise Option.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.MsgStopSign)
            btnSubmit.Enabled = False
        End If

    End Sub

    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        Dim objExercise As Utilities.ContractBase
        Dim strError As String
        Dim strRecords As String
        Dim objRecords As RecordSplitter.RecordHelper
        Dim strExerciseURL As String

        objExercise = GetContractBasedOnExchange(ctlContractSelector, CInt(EX_NSE_VALUE))
        If (Not objExercise Is Nothing) Then
            If (objExercise.InstrumentName.StartsWith("OPT")) Then
                ' Accepts quantities from 1 to 999999999. Any result other than "Success" is the
                ' error text.
                strError = Utilities.UtilityValidateChar.ValidateVolume(txtEXQuantity.Text, 999999999L, 1L, 0, False)
                If (strError <> "Success") Then
                    CommonDialog.MyMessage.Show("Quantity " & strError, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.MsgStopSign)
                    txtEXQuantity.Focus()
                    Exit Sub
                End If

                ' With a board lot of 50, a quantity of 150 passes, while 120 leaves 20 and is
                ' rejected.
                If txtEXQuantity.Text Mod objExercise.BoardLotQuantity <> 0 Then
                    CommonDialog.MyMessage.Show("Please enter a volume which is multiple of " & CStr(objExercise.BoardLotQuantity), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.MsgStopSign)
                    txtEXQuantity.Focus()
                    Exit Sub
                End If

                If ctlBackofficeId.SubUserBackOfficeId.Trim.Length = 0 Then
                    CommonDialog.MyMessage.Show("Please select a valid account for the order", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.MsgStopSign)
                    ctlBackofficeId.Focus()
                    Exit Sub
                End If

                mstrParameterValues(EXERCISE.EXToken) = CStr(objExercise.Id)
                mstrParameterValues(EXERCISE.EXNSEToken) = CStr(objExercise.Token)
                ' The contract is always an NSE one, so the ZALVITRO token is sent as "-1".
                mstrParameterValues(EXERCISE.EXBSEToken) = "-1"
                mstrParameterValues(EXERCISE.EXInstrumentName) = objExercise.InstrumentName
                mstrParameterValues(EXERCISE.EXSymbol) = objExercise.Symbol
                mstrParameterValues(EXERCISE.EXExpiryDate) = CStr(objExercise.ExpiryDate)
                ' Converts the strike for the contract's market before it is sent.
                mstrParameterValues(EXERCISE.EXStrikePrice) = UtilityScript.GetActualStrikePrice(CStr(objExercise.StrikePrice), objExercise.MarketId)
                mstrParameterValues(EXERCISE.EXOptionType) = objExercise.OptionType
                ' The flag combo has a single item, so this value is "1".
                mstrParameterValues(EXERCISE.EXFlag) = CStr(cboEXFlag.SelectedIndex + 1)
                mstrParameterValues(EXERCISE.EXQuantity) = txtEXQuantity.Text

                ' The only listed type is "Do", which upper-cases to "DO" and yields "1".
                If (cboEXExerciseType.SelectedItem.ToUpper.Equals("DO")) Then
                    mstrParameterValues(EXERCISE.EXExerciseType) = "1"
                Else
                    mstrParameterValues(EXERCISE.EXExerciseType) = "0"
                End If
                mstrParameterValues(EXERCISE.USBackOfficeId) = ctlBackofficeId.SubUserBackOfficeId
                ' Direction, source and destination are the same fixed codes for every request.
                mstrParameterValues(EXERCISE.EXDirection) = "1"
                mstrParameterValues(EXERCISE.EXSource) = "4"
                mstrParameterValues(EXERCISE.EXDestination) = "2"
                mstrParameterValues(EXERCISE.EXMarket) = CStr(SELRANEX_DERIVATIVE_VALUE)
                ' Requires a symbol of at least two characters, because Substring throws
                ' otherwise.
                mstrParameterValues(EXERCISE.EXAlphaChar) = ctlContractSelector.Symbol.Substring(0, 2)

                ' An edit sends code 4005 and replays the saved remarks, number and timestamps
                ' from the loaded record. A new entry sends 4000 and leaves those slots unset.
                If mblnModify Then
                    mstrParameterValues(EXERCISE.EXTransactionCode) = CStr(4005)
                    mstrParameterValues(EXERCISE.EXRemarks) = mobjRecords.getFieldByName(ROW_DATA_START, ExerciseBean.f_Remarks)
                    mstrParameterValues(EXERCISE.EXExplNumber) = mobjRecords.getFieldByName(ROW_DATA_START, ExerciseBean.f_ExpInumber)

                    mstrParameterValues(EXERCISE.EXTimestamp1) = mobjRecords.getFieldByName(ROW_DATA_START, ExerciseBean.f_Timestamp1)
                    mstrParameterValues(EXERCISE.EXTimestamp2) = mobjRecords.getFieldByName(ROW_DATA_START, ExerciseBean.f_Timestamp2)
                    mstrParameterValues(EXERCISE.EXLogTime) = mobjRecords.getFieldByName(ROW_DATA_START, ExerciseBean.f_LogTime)
                    mstrParameterValues(EXERCISE.EXEntryDateTime) = mobjRecords.getFieldByName(ROW_DATA_START, ExerciseBean.f_EntryDatetime)
                    strExerciseURL = URL_EDIT_EXERCISE
                Else
                    mstrParameterValues(EXERCISE.EXTransactionCode) = CStr(4000)
                    strExerciseURL = URL_ADD_EXERCISE
                End If

                ' The approval fields take the same fixed values for both add and edit.
                mstrParameterValues(EXERCISE.EXActualApproverId) = CStr(1)
                mstrParameterValues(EXERCISE.EXExpectedApproverID) = CStr(1)
                mstrParameterValues(EXERCISE.EXApproverRemarks) = "Rem"
                mstrParameterValues(EXERCISE.EXStatus) = CStr(1)

                Me.Cursor = Cursors.WaitCursor
                Try
                    ' Names and values travel as two parallel arrays, so their slot order must
                    ' match.
                    strRecords = GetDataFromServer(strExerciseURL, mstrParameterNames, mstrParameterValues, False, Nothing, False, "")
                    objRecords = New RecordSplitter.RecordHelper(strRecords)
                    ' A first field other than zero is a server rejection whose text is in field
                    ' 1. The form stays open so the user can correct the input and resubmit.
                    If Not CInt(objRecords.getField(0, 0)) = 0 Then
                        Me.Cursor = Cursors.Default
                        CommonDialog.MyMessage.Show(objRecords.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.MsgErrorNew)
                        Exit Try
                    End If
                    Me.Cursor = Cursors.Default
                    Me.Close()

                Catch objException As Exception
                    Me.Cursor = Cursors.Default
                    CommonDialog.MyMessage.Show(objException.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.MsgStopSign)
                    Exit Try
                End Try
            Else
                CommonDialog.MyMessage.Show("Please select a valid Contract to Exercise Option.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.MsgStopSign)
                Exit Sub
            End If
        Else
            CommonDialog.MyMessage.Show("Please select a valid Contract to Exercise Option.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.MsgStopSign)
            Exit Sub
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Shared Sub FillExercise(ByRef pcboExerciseFlag As GUI.cmpCombobox)
        ' Clearing first keeps repeated Token assignments from adding duplicate items.
        pcboExerciseFlag.Items.Clear()
        pcboExerciseFlag.Items.Add("Excercise")
    End Sub

    Private Shared Sub FillExerciseType(ByRef pcboExerciseType As GUI.cmpCombobox)
        ' As with the flag combo, a single entry makes index 0 the only selectable type.
        pcboExerciseType.Items.Clear()
        pcboExerciseType.Items.Add("Do")
    End Sub


End Class
