' Builds, checks and sends repo orders. Field values are gathered on the object, checked by
' ValidateOrder, and sent either as a single fixed-width and pipe-separated record over the
' interactive socket or as a name/value parameter set over HTTP. SaveOrder drives the work through
' mintOrderEntryState: 1 means not yet validated, 2 means ready to send, and 3 means already sent.
' GetNames and GetValues return parallel arrays joined by index. HTTP replies come back through
' OrderResponseArrived. Both that method and SaveOrder report to callers through the OrderSent
' event.
Option Explicit On
Imports Constants.UserBean
Imports RecordSplitter
Imports Constants.OrderBean
Imports System.Text
Imports Constants.OrderConstants
Imports Utilities
Imports Infrastructure


Namespace OrderEntry
''' <summary>
''' Class to transmit Orders
''' </summary>
''' <remarks></remarks>
Public Class RepoOrderEntry
    Inherits OrderInfo

    ''' <summary>
    ''' Holds the contract chosen for this order. GetValues takes its Id and Token from it, and
    ''' SetValuesForOrderDtls takes its Id as both the token and the lead id of the socket record.
    ''' </summary>
    Private mobjRepoContract As BSEREPOContract

    Private _ClientType As String
    Private _ProClientIndicator As Boolean
    Private _Value As Decimal

    Private _CustodianCode As String

    Private _DisplayMaturityDate As String
    Private _Symbol As String
    Private _MaturityDate As String
    Private _SecurityType As String
    Private _SettlementType As String
    Private _RepoType As String
    Private _RepoTenure As String

    ''' <summary>
    ''' Both parameter arrays are declared with upper bound NO_OF_PARAMETERS + 2 = 40, so each has
    ''' 41 slots numbered 0 to 40. Slots 1, 11-13, 19, 30-32 and 38-40 are never assigned and stay
    ''' Nothing.
    ''' </summary>
    Public Const NO_OF_PARAMETERS As Integer = 38

    ''' <summary>
    ''' The value "OWN" makes GetValues send the order as a pro order. INSTITUTION and SPLCLI pick
    ''' the client category code in the socket record.
    ''' </summary>
    Public Property ClientType() As String
        Get
            Return _ClientType
        End Get
        Set(ByVal Value As String)
            _ClientType = Value
        End Set
    End Property

    ''' <summary>
    ''' ValidateOrder uses this flag for the self-order check, and SetValuesForOrderDtls uses it for
    ''' the socket record. GetValues does not read it; it uses ClientType instead.
    ''' </summary>
    Public Property ProClientIndicator() As Boolean
        Get
            Return _ProClientIndicator
        End Get
        Set(ByVal Value As Boolean)
            _ProClientIndicator = Value
        End Set
    End Property

    Public Property Value() As Decimal
        Get
            Return _Value
        End Get
        Set(ByVal Value As Decimal)
            _Value = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter copies Symbol and MaturityDate from the contract, so values set on those
    ''' properties earlier are overwritten. Setting Nothing keeps their current values.
    ''' </summary>
    Public Property RepoContract() As BSEREPOContract
        Get
            Return mobjRepoContract
        End Get
        Set(ByVal value As BSEREPOContract)
            mobjRepoContract = value
            If Not mobjRepoContract Is Nothing Then
                Me.Symbol = mobjRepoContract.Symbol
                Me.MaturityDate = mobjRepoContract.ExpiryDate
            End If
        End Set
    End Property

    Public Property CustodianCode() As String
        Get
            Return _CustodianCode
        End Get
        Set(ByVal value As String)
            _CustodianCode = value
        End Set
    End Property
    Public Property DisplayMaturityDate() As String
        Get
            Return _DisplayMaturityDate
        End Get
        Set(ByVal Value As String)
            _DisplayMaturityDate = Value
        End Set
    End Property

    Public Property Symbol() As String
        Get
            Return _Symbol
        End Get
        Set(ByVal Value As String)
            _Symbol = Value
        End Set
    End Property


    ''' <summary>
    ''' MaturityDate is one of the keys GetRepoScript uses to find the contract. It is sent in the
    ''' expiry-date slot over HTTP and padded to 10 characters in the socket record.
    ''' </summary>
    Public Property MaturityDate() As String
        Get
            Return _MaturityDate
        End Get
        Set(ByVal value As String)
            _MaturityDate = value
        End Set
    End Property

    Public Property SecurityType() As String
        Get
            Return _SecurityType
        End Get
        Set(ByVal value As String)
            _SecurityType = value
        End Set
    End Property

    Public Property SettlementType() As String
        Get
            Return _SettlementType
        End Get
        Set(ByVal value As String)
            _SettlementType = value
        End Set
    End Property

    Public Property RepoType() As String
        Get
            Return _RepoType
        End Get
        Set(ByVal value As String)
            _RepoType = value
        End Set
    End Property

    Public Property RepoTenure() As String
        Get
            Return _RepoTenure
        End Get
        Set(ByVal value As String)
            _RepoTenure = value
        End Set
    End Property

    ''' <summary>
    ''' The second argument is declared as String, but callers pass the numbers 1 (buy) or 2 (any
    ''' other side). These reach handlers as "1" or "2".
    ''' </summary>
    Public Event OrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)

    ''' <summary>
    ''' The default is 1, so the first SaveOrder call validates. That call can return True after
    ''' moving to state 2 without sending anything, which lets the caller ask for a PIN and call
    ''' SaveOrder again to transmit.
    ''' </summary>
    Private mintOrderEntryState As Integer = 1
    Public ReadOnly Property OrderEntryState() As Integer
        Get
            Return mintOrderEntryState
        End Get
    End Property

    ''' <summary>
    ''' The delegate is created once in the constructor. Every HTTP add or edit request then reports
    ''' back through the same OrderResponseArrived callback.
    ''' </summary>
    Private mobjMessageArrivedDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned = Nothing
    ''' <summary>
    ''' These fixed-width literals make up the socket record header. Each one has the exact width
    ''' the layout expects, so changing the length of one shifts every field after it.
    ''' </summary>
    Dim mstrMsgCode As String = "          "
    Dim mstrTblName As String = "Orders                        "
    Dim mstrAddOrdercd As String = "2000      "
    ''' <summary>
    ''' 2000 and 2040 are the add and edit codes. The same values are written again in the
    ''' pipe-separated part of the record.
    ''' </summary>
    Dim mstrEditOrdercd As String = "2040      "
    Dim mstrDirection As String = "1"
    Dim mstrIntToken As String = "0         "
    Dim mstrISINNo As String = "                              "
    Dim mstrSeries As String = "  "
    Dim mstrMsgType As String = " "
    Dim mstrFiller As String = "  "
    Dim mstrToken2 As String = "0         "
    Dim mstrMsgOrgTime As String = "0         "
    Dim mstrPurpose As String = "P"

    Public Sub New()
        MyBase.New()

        mobjMessageArrivedDelegate = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf OrderResponseArrived)

    End Sub

    ''' <summary>
    ''' Saves the order using the gstrMode variable in OrderEntryInfo
    ''' </summary>
    ''' <param name="pstrReturnMessage">Out. Contains the message that is returned by the server.</param>
    ''' <param name="pintPropertyId">Out. Indicates the property associated with an error</param>
    ''' <returns></returns>
    ''' <remarks>Returns false if any error occurs while transmitting the data</remarks>
    Public Function SaveOrder(Optional ByRef pstrReturnMessage As String = "", Optional ByRef pintPropertyId As Integer = 0, Optional ByVal pblnAllowQtyAboveMaxQty As Boolean = False, Optional ByVal pblnAllowValueAboveMaxValue As Boolean = False, Optional ByVal pblnCheckProtPer As Boolean = True, Optional ByVal pblnAutoQuoteOrder As Boolean = False) As Boolean
        Dim blnReturnValue As Boolean

        Dim strError As String = Nothing
        Dim blnReturn As Boolean = False

        ' An auto-quote order skips ValidateOrder and goes straight to the password check and
        ' send. The later steps leave it in state 2 rather than 3 (the Mode 2 socket branch
        ' excepted), so it can be sent again.
        If pblnAutoQuoteOrder Then mintOrderEntryState = 2

        If mintOrderEntryState = 1 Then

            ' A validation failure returns False and leaves the state at 1, so the next call
            ' validates again.
            blnReturnValue = ValidateOrder(strError, pintPropertyId, pblnAllowQtyAboveMaxQty, pblnAllowValueAboveMaxValue, pblnCheckProtPer)
            If Not blnReturnValue Then
                pstrReturnMessage = strError
                Return False
            End If

            ' Worked cases after successful validation. If gstrOrderKey2 is not empty, the call
            ' returns True in state 2 and sends nothing. If it is empty and either
            ' CONTROL_ON_ORDER_ENTRY or UsedForBulkOrders is set, the result is the same. If it is
            ' empty and both are off, the call goes on to the password check and sends in the same
            ' call.
            If Not pblnAutoQuoteOrder Then
                mintOrderEntryState = 2
                ' If order Key is Null Prompt for Pin
                If gstrOrderKey2 = "" Then
                    If DerivativesOrderEntry.CONTROL_ON_ORDER_ENTRY _
                                 OrElse Me.UsedForBulkOrders Then
                        Return True
                    End If
                Else
                    Return True
                End If
            End If

        End If

        ' The transaction password is checked before any transmission. A failure returns False and
        ' leaves the state unchanged.
        If Not Me.ValidateTransactionPwd() Then Return False

        ' In state 3, without auto-quote, nothing is sent. Both flags are still False, so the call
        ' returns False at the end.
        If mintOrderEntryState = 2 Then
            If mode = 1 OrElse Mode = 2 Then
                If mode = 1 Then

                    ' The socket route is tried only when the socket exists, TCP ordering is on,
                    ' the socket is connected and the exchange is ZALVITRO. If SetValuesForOrderDtls
                    ' returns False, including when it throws, blnReturn stays False and the order
                    ' goes over HTTP instead.
                    If Not gobjInteractiveSocket Is Nothing AndAlso gblnOrdOverTCP AndAlso gobjInteractiveSocket.ConnectedToServer AndAlso ExchangeID = Constants.General.EX_ZALVITRO_VALUE Then
                        blnReturn = SetValuesForOrderDtls()
                        If Not pblnAutoQuoteOrder Then
                            mintOrderEntryState = 3
                        End If
                    End If

                    If Not blnReturn Then
                        If gblnSendOrderOverInteractiveIP Then
                            GetDataFromInteractiveServer(Constants.OrderConstants.URL_ADD_ORDER, Me.GetNames, Me.GetValues, False, mobjMessageArrivedDelegate, False, "")
                        Else
                            GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, Me.GetNames, Me.GetValues, False, mobjMessageArrivedDelegate, False, "")
                        End If
                    End If
                ElseIf Mode = 2 Then
                    If Not gobjInteractiveSocket Is Nothing AndAlso gblnOrdOverTCP AndAlso gobjInteractiveSocket.ConnectedToServer AndAlso ExchangeID = Constants.General.EX_ZALVITRO_VALUE Then
                        blnReturn = SetValuesForOrderDtls()
                        mintOrderEntryState = 3
                    End If

                    If Not blnReturn Then
                        If gblnSendOrderOverInteractiveIP Then
                            GetDataFromInteractiveServer(Constants.OrderConstants.URL_EDIT_ORDER, Me.GetNames, Me.GetValues, False, mobjMessageArrivedDelegate, False, "")
                        Else
                            GetDataFromServer(Constants.OrderConstants.URL_EDIT_ORDER, Me.GetNames, Me.GetValues, False, mobjMessageArrivedDelegate, False, "")
                        End If
                    End If
                ElseIf Mode = 3 Then
                    ' Mode 3 sends nothing and reports success.
                    Return True
                End If

                ' Only the HTTP route gets here, because blnReturn is True only after a socket
                ' send. It returns True as soon as the request is issued; the server's answer
                ' arrives later in OrderResponseArrived. A socket send skips this block, so the
                ' local OrderSent message is not raised for it.
                If blnReturn = False Then
                    If mode = 1 OrElse Mode = 3 OrElse Mode = 2 Then

                        If gblnShowOrderSent Then
                            ' Only "BUY" (ignoring case and surrounding spaces) is reported as
                            ' side 1. Every other value, including an empty one, is reported as 2.
                            If Me.BuySellIndicator.Trim.ToUpper = "BUY" Then
                                RaiseEvent OrderSent(Me.GetFakeMessage, 1)
                            Else
                                RaiseEvent OrderSent(Me.GetFakeMessage, 2)
                            End If
                        End If

                        If Not pblnAutoQuoteOrder Then
                            mintOrderEntryState = 3
                        End If

                        Return True
                    End If
                End If
            End If
        End If

        ' This line is reached after a socket send (True via blnReturn), after validation with a
        ' Mode other than 1 to 3 (True via blnReturnValue), or in state 3 (False).
        Return blnReturnValue OrElse blnReturn
    End Function


    ''' <summary>
    ''' Checks whether the values on the form are valid
    ''' </summary>
    ''' <param name="pstrError">Out error message in case the values are wrong</param>
    ''' <returns>
    ''' True If values validated successfully, False if there are errors
    ''' </returns>
    ''' <remarks></remarks>
    Public Function ValidateOrder(ByRef pstrError As String, Optional ByRef pintPropertyId As Integer = 0, Optional ByVal pblnAllowQtyAboveMaxQty As Boolean = False, Optional ByVal pblnAllowValueAboveMaxValue As Boolean = False, Optional ByVal pblncheckProtPercn As Boolean = True) As Boolean
        Dim objContract As ContractBase = Nothing

        Dim dblMaxAllowedPercentVariation As Double = 10

        ' These lookups run before the Try, so an exception thrown by GetExchangeId or GetMarketId
        ' goes back to the caller instead of returning False.
        Dim intExchangeId As Integer = gobjUtilityEMS.GetExchangeId(Me.Exchange)
        Dim intMarketId As Integer = gobjUtilityEMS.GetMarketId(Me.Market)
        Dim strMessage As String

        Try
            ' pintPropertyId tells the caller which input failed: 2 for exchange, 5 for contract,
            ' 9 for amount, 10 for rate and 17 for back office id.
            If Me.Exchange = "" Then
                strMessage = "Please select a valid Exchange"
                pstrError = strMessage
                pintPropertyId = 2
                Return False
            End If

            ' Only orders in the repo market look up a contract. In any other market the contract
            ' check is skipped.
            If intMarketId = Constants.General.SELRANEX_REPO_VALUE Then
                objContract = gobjUtilityScript.GetRepoScript(intExchangeId, intMarketId, Me.SecurityType, Me.Symbol, Me.SettlementType, Me.RepoType, Me.RepoTenure, Me.MaturityDate)
                If objContract Is Nothing Then
                    strMessage = "Contract not found"
                    pstrError = strMessage
                    pintPropertyId = 5
                    ' The lookup keys are logged to help trace why no contract matched.
                    Logger.WriteLog("Error :" & strMessage)
                    Logger.WriteLog("Exchange : -" & intExchangeId)
                    Logger.WriteLog("Market : -" & Me.MarketID)
                    Logger.WriteLog("Symbol : -" & Me.Symbol)
                    Logger.WriteLog("SecurityType : -" & Me.SecurityType)
                    Logger.WriteLog("MaturityDate : -" & Me.MaturityDate)
                    Logger.WriteLog("SettlementType : -" & Me.SettlementType)
                    Logger.WriteLog("RepoType  : -" & Me.RepoType)
                    Return False
                End If
            End If

            ' Volume must be a whole number from 1 to 9999999999 and cannot be blank. For example,
            ' "1500.00" is rejected for its decimal point even though its value is whole.
            strMessage = ValidateAmount(Me.Volume, 9999999999, 1, 0)
            If strMessage.Trim.ToUpper <> "Success".ToUpper Then
                pstrError = "Amount : " & strMessage
                pintPropertyId = 9
                Return False
            End If

            ' Price must be above 0 and at most 100, with no more than 2 decimals once trailing
            ' zeros are dropped. "99.500" passes, while "0" and "100.01" fail.
            strMessage = ValidateRate(Me.Price, 100, 0, 2, True)
            If strMessage.Trim.ToUpper <> "Success".ToUpper Then
                pstrError = strMessage
                pintPropertyId = 10
                Return False
            End If
            If Me.BackOfficeId.Trim.Length = 0 Then
                strMessage = "Please enter a BackOfficeId"
                pstrError = strMessage
                pintPropertyId = 17
                Return False
            End If
            ' When the setting is on, this blocks orders whose back office id equals the logged-in
            ' user's login id. The match ignores case and surrounding spaces, so "abc " matches
            ' "ABC". Pro orders are exempt.
            If gblnDisallowOrderEntryForSelfFOR_C_OR_T AndAlso gobjUtilityLoginDetails.UserLoginId.Trim.ToUpper = Me.BackOfficeId.Trim.ToUpper AndAlso Not Me.ProClientIndicator Then
                strMessage = "Order entry for self not allowed."
                pstrError = strMessage
                pintPropertyId = 17
                Return False
            End If

        Catch oExcep As Exception
            ' Any exception inside the Try returns False without setting pstrError, so the caller
            ' gets whatever message it passed in.
            Logger.WriteLog("Error in Repo Validate Order." & oExcep.Message.ToString)
            Logger.WriteLog("Error in Repo Validate Order." & oExcep.StackTrace.ToString)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Returns "Success" or an error text, and callers compare the result with "Success" ignoring
    ''' case. The range check includes both limits.
    ''' </summary>
    Public Shared Function ValidateAmount(ByVal pstrValue As String, ByVal plngMaxValue As Long, ByVal plngMinValue As Long, ByVal pintNumberOfDecimals As Integer, Optional ByVal pblnNullable As Boolean = False) As String
        Dim strReturn As String = "Success"
        Dim lngValue As Long

        pstrValue = pstrValue.Trim

        ' A blank value passes when pblnNullable is True, because every later check needs a
        ' non-empty string.
        If pstrValue.Length = 0 AndAlso Not pblnNullable Then
            strReturn = "Amount Cannot be blank."
        End If
        If (strReturn.Trim.ToUpper = "Success".Trim.ToUpper) AndAlso pstrValue.Trim.Length > 0 Then
            ' IsNumeric accepts forms such as "1e3" or "1,000". Long.TryParse below rejects them
            ' with its default integer style, so both return "Please enter a valid numeric value."
            If Not IsNumeric(pstrValue) Then
                strReturn = "Please enter a valid numeric value."
            ElseIf pstrValue.IndexOf(".") >= 0 Then
                strReturn = "Cannot have Decimal Digits."
            End If
        End If
        If (strReturn.Trim.ToUpper = "Success".Trim.ToUpper) And pstrValue.Trim.Length > 0 Then
            ' This check also catches values too large for Long, since TryParse returns False for
            ' them.
            If Not Long.TryParse(pstrValue, lngValue) Then
                strReturn = "Please enter a valid numeric value."
            ElseIf lngValue < plngMinValue OrElse lngValue > plngMaxValue Then
                strReturn = "Maximum Amount Should be greater than or equal " & plngMinValue
            End If
        End If

        Return strReturn
    End Function

    ''' <summary>
    ''' Returns "Success" or an error text. The lower limit is excluded and the upper limit
    ''' included.
    ''' </summary>
    Public Shared Function ValidateRate(ByVal pstrValue As String, ByVal pdblMaxValue As Double, ByVal pdblMinValue As Double, ByVal pintNumberOfDecimals As Integer, Optional ByVal pblnNullable As Boolean = False) As String
        Dim strReturn As String = "Success"
        Dim strRight As String
        Dim i As Integer
        Dim dblValue As String

        pstrValue = pstrValue.Trim

        If pstrValue.Length = 0 AndAlso Not pblnNullable Then
            strReturn = "Rate cannot be blank."
        End If
        If (strReturn.Trim.ToUpper = "Success".Trim.ToUpper) AndAlso pstrValue.Trim.Length > 0 Then
            If Not IsNumeric(pstrValue) Then
                strReturn = "Please enter a valid numeric value."
            ElseIf pstrValue.IndexOf(".") >= 0 Then
                ' Trailing zeros are stripped from the decimal part before counting digits. For
                ' "12.500", the part "500" becomes "50", then "5", and the loop stops at '5'. One
                ' decimal is within a limit of 2, while "1.234" has 3 and fails.
                strRight = pstrValue.Substring(pstrValue.IndexOf(".") + 1)
                Dim strRightModified As String = strRight
                For i = strRight.Trim.Length - 1 To 0 Step -1
                    If strRight.Substring(i, 1) <> "0" Then
                        Exit For
                    End If
                    strRightModified = strRightModified.Substring(0, i)
                Next
                If strRightModified.Length > pintNumberOfDecimals Then
                    strReturn = "Number of maximum decimal digits cannot exceed " & pintNumberOfDecimals
                End If
            End If
        End If
        If (strReturn.Trim.ToUpper = "Success".Trim.ToUpper) AndAlso pstrValue.Trim.Length > 0 Then
            dblValue = Convert.ToDouble(pstrValue)
            If dblValue <= pdblMinValue OrElse dblValue > pdblMaxValue Then
                strReturn = "Rate Must be less than " & pdblMaxValue & " and greater than " & pdblMinValue
            End If
        End If

        Return strReturn
    End Function


    ''' <summary>
    ''' Gives the parameter name for each slot. GetValues fills the same indices, so a field added
    ''' or moved here must be changed at the same index there.
    ''' </summary>
    Public Function GetNames() As String()
        Dim arrstrNames(NO_OF_PARAMETERS + 2) As String
        arrstrNames(0) = Constants.OrderBean.f_Token
        arrstrNames(37) = Constants.OrderBean.f_ZalvitroToken
        arrstrNames(2) = Constants.OrderBean.f_Destination
        arrstrNames(3) = Constants.OrderBean.f_Market
        arrstrNames(5) = Constants.OrderBean.f_Symbol
        arrstrNames(34) = Constants.OrderBean.f_Series
        arrstrNames(4) = Constants.OrderBean.f_InstrumentType
        arrstrNames(6) = Constants.OrderBean.f_ExpiryDate
        arrstrNames(7) = Constants.OrderBean.f_StrikePrice
        arrstrNames(8) = Constants.OrderBean.f_OptionType
        arrstrNames(9) = Constants.OrderBean.f_Volume
        arrstrNames(10) = Constants.OrderBean.f_Price
        arrstrNames(14) = Constants.OrderBean.f_BuySellIndicator
        arrstrNames(17) = Constants.UserBean.f_BackOfficeId
        arrstrNames(33) = Constants.OrderBean.f_Reason
        arrstrNames(18) = Constants.OrderConstants.PARAMORDERGTC
        arrstrNames(20) = Constants.OrderBean.f_ProClientIndicator
        arrstrNames(21) = Constants.OrderBean.f_Settlor
        arrstrNames(28) = Constants.OrderBean.f_IntuitionalClient
        arrstrNames(27) = Constants.OrderBean.f_Field1
        ' Edit mode sends the identity of the existing order (transaction code, ids, source, row
        ' state and user). Add mode leaves those names empty and keeps only the order number slot.
        If Mode = 2 Then
            arrstrNames(22) = Constants.OrderBean.f_TransactionCode
            arrstrNames(23) = Constants.OrderBean.f_Id
            arrstrNames(24) = Constants.OrderBean.f_OrderNumber
            arrstrNames(26) = Constants.OrderBean.f_RowState
            arrstrNames(25) = Constants.OrderBean.f_Source
            ' In edit mode, slot 29 carries f_Settlor a second time with an empty value, while
            ' slot 21 carries CustodianCode.
            arrstrNames(29) = Constants.OrderBean.f_Settlor
            arrstrNames(15) = Constants.UserBean.f_Id
            arrstrNames(16) = Constants.UserBean.f_LoginId
        Else
            arrstrNames(22) = ""
            arrstrNames(23) = ""
            arrstrNames(24) = Constants.OrderBean.f_OrderNumber
            arrstrNames(26) = ""
            arrstrNames(25) = ""
            arrstrNames(29) = ""
            arrstrNames(15) = ""
            arrstrNames(16) = ""
        End If
        arrstrNames(35) = Constants.OrderBean.f_ApproverRemarks
        arrstrNames(36) = Constants.OrderBean.f_SolicitorPeriod

        Return arrstrNames
    End Function


    ''' <summary>
    ''' Fills each slot named by GetNames at the same index. Slots 18 and 27 have names there but
    ''' are not assigned here.
    ''' </summary>
    Public Function GetValues() As String()
        Dim arrstrValues(NO_OF_PARAMETERS + 2) As String

        ' With no contract, slots 0 and 37 stay Nothing.
        If Not Me.RepoContract Is Nothing Then
            arrstrValues(0) = Me.RepoContract.Id
            arrstrValues(37) = Me.RepoContract.Token
        End If
        arrstrValues(2) = Me.ExchangeID
        arrstrValues(3) = Me.MarketID
        arrstrValues(5) = Me.Symbol
        ' Repo fields reuse generic order slots. SecurityType goes to series, RepoType to
        ' instrument type, MaturityDate to expiry, RepoTenure to strike price and SettlementType
        ' to option type.
        arrstrValues(34) = Me.SecurityType
        arrstrValues(4) = Me.RepoType
        arrstrValues(6) = Me.MaturityDate
        arrstrValues(7) = Me.RepoTenure
        arrstrValues(8) = Me.SettlementType
        arrstrValues(9) = Me.Volume
        arrstrValues(10) = Me.Price
        ' BUY is matched ignoring case, but SELL needs an exact match. A value that matches
        ' neither leaves slot 14 unset.
        If Me.BuySellIndicator.ToUpper = Constants.General.BUY.ToUpper Then
            arrstrValues(14) = Constants.General.BUY_VALUE
        ElseIf Me.BuySellIndicator = Constants.General.SELL Then
            arrstrValues(14) = Constants.General.SELL_VALUE
        End If
        arrstrValues(17) = Me.BackOfficeId
        ' An "OWN" client is sent as a pro order: slot 20 becomes "2", the back office id is
        ' replaced by "BROKER", and slot 28 becomes "PRO". Any other client type is sent as is
        ' with slot 20 set to "1".
        If Me.ClientType = "OWN" Then
            arrstrValues(20) = "2"
            arrstrValues(17) = "BROKER"
            arrstrValues(28) = "PRO"
        Else
            arrstrValues(20) = "1"
            arrstrValues(28) = Me.ClientType
        End If

        arrstrValues(21) = Me.CustodianCode
        If mode = 2 Then
            arrstrValues(33) = ""
            arrstrValues(22) = Me.TransactionCode
            arrstrValues(23) = Me.OrderId
            arrstrValues(24) = Me.OrderNumber
            arrstrValues(25) = Me.Source
            arrstrValues(26) = Me.RowState
            arrstrValues(29) = ""
            arrstrValues(15) = Me.UserId
            arrstrValues(16) = Me.LoginId
        Else
            arrstrValues(22) = ""
            arrstrValues(23) = ""
            ' In add mode, an empty or Nothing order number is sent as "". Any other order number
            ' is passed through.
            If Me.OrderNumber <> "" AndAlso Not String.IsNullOrEmpty(Me.OrderNumber) Then
                arrstrValues(24) = Me.OrderNumber
            Else
                arrstrValues(24) = ""
            End If
            arrstrValues(25) = ""
            arrstrValues(26) = ""
            arrstrValues(15) = ""
            arrstrValues(16) = ""
        End If
        ' ExcelFlag travels in the approver-remarks slot.
        arrstrValues(35) = Me.ExcelFlag
        arrstrValues(36) = ""

        Return arrstrValues
    End Function

    ''' <summary>
    ''' Returns the message that will be displayed when the Order is Sent if the 'Show Order Transmission' option is unchecked
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetFakeMessage() As String
        ' In Mode 3 only the exchange and " : " are returned. For Mode 1 the text looks like "X :
        ' Order Submitted ".
        Dim objStringBuilder As New StringBuilder

        objStringBuilder.Append(Me.Exchange)
        objStringBuilder.Append(" : ")

        If Mode = 1 Then
            objStringBuilder.Append(" Order Submitted ")
        ElseIf Mode = 2 Then
            objStringBuilder.Append(" Order Submitted For Modification ")
        End If

        Return objStringBuilder.ToString
    End Function

    ''' <summary>
    ''' Handles the HTTP reply. It parses the reply with RecordHelper and compares row 0, field 0
    ''' with SUCCESS_FLAG. A success reply raises nothing; any other reply raises OrderSent with the
    ''' text from field 1.
    ''' </summary>
    Private Sub OrderResponseArrived(ByVal pstrResponse As String)
        Dim objRecord As RecordSplitter.RecordHelper
        objRecord = New RecordHelper(pstrResponse)
        If objRecord.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
            ' The side is guessed from the message text: any occurrence of "BUY", in any case,
            ' reports side 1.
            If objRecord.getField(0, 1).Trim.ToUpper.IndexOf("BUY") >= 0 Then
                RaiseEvent OrderSent(objRecord.getField(0, 1), 1)
            Else
                RaiseEvent OrderSent(objRecord.getField(0, 1), 2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' SetValuesForOrderDtls - to add values in string for sending order
    ''' </summary>
    ''' <remarks></remarks>
    Private Function SetValuesForOrderDtls() As Boolean
        ' Builds the socket record as fixed-width header fields followed by pipe-separated fields,
        ' ending with the login key. The order of the Append calls is the wire layout, and the
        ' trailing numeric comments mark field positions. Adding or removing a pipe shifts every
        ' later field. Returns True only after a send.
        Try

            Dim strDestnxchId As String
            Dim strExchangeId As String
            Dim strSelranexID As String
            Dim strOrdStatus As String
            Dim objStringBuilder As New StringBuilder

            ' Destination, exchange and market names are turned into their ids here and appended
            ' as text.
            strDestnxchId = gobjUtilityEMS.GetExchangeId(Me.Destination).Trim
            strExchangeId = gobjUtilityEMS.GetExchangeId(Me.Exchange).Trim
            strSelranexID = gobjUtilityEMS.GetMarketId(Me.Market).Trim

            strOrdStatus = "0" ' RowState. Only for EBM

            objStringBuilder.Append(mstrMsgCode)  'Append Message code.
            objStringBuilder.Append(mstrTblName)  'Append Tablename
            If Me.Mode = 2 Then
                objStringBuilder.Append(mstrEditOrdercd)
            Else
                objStringBuilder.Append(mstrAddOrdercd)
            End If
            objStringBuilder.Append(mstrDirection)
            ' RepoContract must be set. If it is Nothing this line throws, and the Catch turns
            ' that into False.
            objStringBuilder.Append(appendBlankSpaces(Me.RepoContract.Id, 10))
            objStringBuilder.Append(mstrISINNo)
            objStringBuilder.Append(appendBlankSpaces(Me.RepoType.Trim, 10))
            objStringBuilder.Append(appendBlankSpaces(Me.Symbol.Trim, 20)) 'symbol

            ' SecurityType is appended without trimming or padding, so its own length sets the
            ' width of this field.
            objStringBuilder.Append(Me.SecurityType) 'CFI Code

            If gblnLDBAll OrElse gblnLDBSelf Then
                Dim strMaturityDate As String
                strMaturityDate = Me.MaturityDate
                objStringBuilder.Append(appendBlankSpaces(strMaturityDate, 10))
            Else
                Dim strMaturityDate As String
                strMaturityDate = Me.MaturityDate
                objStringBuilder.Append(appendBlankSpaces(strMaturityDate, 10))
            End If

            objStringBuilder.Append(appendBlankSpaces(Me.RepoTenure, 20))
            objStringBuilder.Append(appendBlankSpaces(Me.SettlementType.Trim, 10))
            objStringBuilder.Append(mstrMsgType)  ' Msg Type - 6  
            ' The market id is appended at its natural length, not padded.
            objStringBuilder.Append(strSelranexID)  ' MarketID/Segment -  
            objStringBuilder.Append(strOrdStatus)
            objStringBuilder.Append(mstrFiller)  ' Filler - 2  
            ' A new order sends the destination exchange id here. An edit sends the Source of the
            ' existing order.
            If Me.Mode = 1 Then
                objStringBuilder.Append(strDestnxchId)
            Else
                objStringBuilder.Append(Me.Source.Trim)
            End If
            objStringBuilder.Append(strDestnxchId)
            objStringBuilder.Append(appendBlankSpaces(Me.RepoContract.Id, 10)) 'leadID
            objStringBuilder.Append(mstrToken2)  ' Token2  
            objStringBuilder.Append(mstrMsgOrgTime)  ' Orig Time - 10  
            objStringBuilder.Append(mstrPurpose)  ' Purpose - 1 

            ''' For Order Alert
            If Me.Mode = 2 Then
                ' An edit puts the existing OrderId before the first pipe; a new order leaves that
                ' field empty.
                objStringBuilder.Append(Me.OrderId & "|")
            Else
                objStringBuilder.Append("|")
            End If

            objStringBuilder.Append("0|")  ' for Order Confirmation
            objStringBuilder.Append("0|")
            objStringBuilder.Append("|")

            If Me.Mode = 1 Then
                objStringBuilder.Append("2000|") 'Add
            Else
                objStringBuilder.Append("2040|")  'Edit
            End If

            objStringBuilder.Append("0|0|0|")

            ''''''''' For Order Alert Ends  '''''''''''
            If Me.ProClientIndicator AndAlso Me.Mode = 1 Then
                objStringBuilder.Append("0|")
            Else
                objStringBuilder.Append(Me.UserId & "|")
            End If

            objStringBuilder.Append("S|")
            objStringBuilder.Append("1|")
            If Me.Mode = 1 Then
                objStringBuilder.Append("0|") '' OrderNumber
            Else
                objStringBuilder.Append(Me.OrderNumber & "|")
            End If
            objStringBuilder.Append(Me.OrderType & "|")
            If Me.BuySellIndicator.ToUpper = Constants.General.BUY.ToUpper Then
                objStringBuilder.Append(Constants.General.BUY_VALUE & "|")
            Else
                objStringBuilder.Append(Constants.General.SELL_VALUE & "|")
            End If
            objStringBuilder.Append(Me.Volume & "|")
            objStringBuilder.Append(Me.VolumeRemaining & "|")
            objStringBuilder.Append(Me.DisclosedVolume & "|0|")
            objStringBuilder.Append("0|0|")

            objStringBuilder.Append(Me.Price & "|")
            ' An empty TriggerPrice is sent as "0".
            If Me.TriggerPrice.Length = 0 Then
                objStringBuilder.Append("0|")
            Else
                objStringBuilder.Append(Me.TriggerPrice & "|")
            End If
            objStringBuilder.Append("0|") 'Complete Instruction not Req for TWS emulation
            objStringBuilder.Append("0|0|0|")
            If Mode = 2 Then
                objStringBuilder.Append(Me.OrderRemarks & "|")
            Else
                objStringBuilder.Append("0|")
            End If

            objStringBuilder.Append("0|0|")
            ' This uses ProClientIndicator, while GetValues uses ClientType = "OWN" to decide
            ' whether to send "BROKER".
            If Me.ProClientIndicator Then
                objStringBuilder.Append("BROKER")
            Else
                objStringBuilder.Append(Me.BackOfficeId)
            End If
            objStringBuilder.Append("|0|") ' 59
            objStringBuilder.Append("") 'Validity Till Date 60
            objStringBuilder.Append("|T|") ' 61
            objStringBuilder.Append("0|0|||")
            ' The good-till field is filled from getGTD.
            objStringBuilder.Append(getGTD() & "|")

            objStringBuilder.Append(Me.CustodianCode & "|")
            If Me.ProClientIndicator Then
                objStringBuilder.Append("2|")
            Else
                objStringBuilder.Append("1|")
            End If

            objStringBuilder.Append("0|") 'HitCatch 70

            ' The client category code is 90 for INSTITUTION, 40 for SPLCLI and 30 for any other
            ' ClientType.
            If Me.ClientType = Constants.General.INSTITUTION Then
                objStringBuilder.Append("90|") 'Added 90 for instituion
            ElseIf Me.ClientType = Constants.General.SPLCLI Then
                objStringBuilder.Append("40|") 'Added 40 for special client
            Else
                objStringBuilder.Append("30|")
            End If

            objStringBuilder.Append("|||0|")

            'Admin Client id
            objStringBuilder.Append(AdminUsId & "|")
            objStringBuilder.Append("|") '76
            objStringBuilder.Append("0|0|||0|0|") '84
            ' The logged-in user id is followed by the current time, formatted with the current
            ' culture's default date and time format.
            objStringBuilder.Append(gobjUtilityLoginDetails.UserId & "|" & Date.Now() & "|||")
            objStringBuilder.Append(Me.OrderType & "|")
            objStringBuilder.Append("|")
            objStringBuilder.Append("|")
            objStringBuilder.Append("|")

            ' An edit sends the RowState of the existing order; a new order sends 0.
            If Me.Mode = 2 Then ' row State
                objStringBuilder.Append(Me.RowState & "|")
            Else
                objStringBuilder.Append("0|")
            End If

            ' The default is "0" (GFD) and IOC gives "1". DGCX reverses these values. For ZALVITRO
            ' outside the currency market, the ImmediateOrCancel flag decides and BookType is
            ' ignored; since only ZALVITRO orders reach this method, that branch is the one that
            ' applies to repo orders.
            Dim strBookTypeToBeSent As String
            strBookTypeToBeSent = "0" ' for GFD in six
            If Me.BookType.Trim.ToUpper = PARAMORDERIOC Then
                strBookTypeToBeSent = "1"  ' for IOC
            End If
            If strExchangeId = Constants.General.EX_DGCX_VALUE Then
                If Me.BookType.Trim.ToUpper = PARAMORDERIOC Then
                    strBookTypeToBeSent = "0"
                Else
                    strBookTypeToBeSent = "1" 'GFD
                End If

            ElseIf strExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso strSelranexID <> Constants.General.SELRANEX_CURRENCY_VALUE Then
                If (Me.ImmediateOrCancel) Then
                    strBookTypeToBeSent = "1"
                Else
                    strBookTypeToBeSent = "0"
                End If

            End If
            objStringBuilder.Append(strBookTypeToBeSent & "|")  'Validity 87

            objStringBuilder.Append("|") 'QtyType 88
            objStringBuilder.Append("N|") 'minqtyindicator 89
            objStringBuilder.Append("|") ' button flag (blank for normal order)
            objStringBuilder.Append(Me.LTP & "|")

            ' The login key is the last field and has no pipe after it.
            objStringBuilder.Append(gobjUtilityLoginDetails.LoginKeyValue)

            ' The socket is checked again just before sending. If it is unavailable, False makes
            ' SaveOrder send the order over HTTP.
            If Not gobjInteractiveSocket Is Nothing AndAlso gblnOrdOverTCP AndAlso gobjInteractiveSocket.ConnectedToServer Then
                gobjInteractiveSocket.send(objStringBuilder.ToString(), True)
                Logger.WriteLog("Order Sent Frm EXE : " & System.DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))
                objStringBuilder.Length = 0
                Return True
            Else
                Return False
            End If


        Catch oExcept As Exception
            ' Any exception gives False without logging, so the order falls back to HTTP.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Every path returns an empty string, so the field SetValuesForOrderDtls appends from this
    ''' result is blank.
    ''' </summary>
    Private Function getGTD() As String
        Dim strGoodTill As String
        Dim strGoodTillDays As String

        If ExchangeID <> Constants.General.EX_NSE_VALUE Then
            strGoodTillDays = Me.OrderRetentionStatus
        End If

        If ExchangeID = Constants.General.EX_ZALVITRO_VALUE Then

            strGoodTillDays = 0
            strGoodTill = 0
            If BookType.Trim.ToUpper = Constants.General.GOOD_TILL_DAYS.ToUpper Then
                strGoodTillDays = Me.BookType.Trim
                strGoodTill = 0
            ElseIf BookType.Trim.ToUpper = Constants.General.GOOD_FOR_A_DAY.ToUpper Then
                strGoodTillDays = Me.BookType.Trim
                strGoodTill = "0"
            ElseIf BookType.Trim.ToUpper = Constants.General.EOSESS.ToUpper Then
                strGoodTillDays = "1"
                strGoodTill = "0"
            End If
        End If
        Return ""
    End Function


End Class
End Namespace
