' Sends one derivatives order to the server and logs rejected orders to a text file. PlaceOrder
' builds two parallel string arrays, field names from GetNames and field values from GetValues,
' and passes them to the shared GetDataForStocks instance. Both arrays are indexed by the
' FNOBuySellParameters enum, so each name lines up with its value. The reply is parsed with
' RecordHelper, and on a failure code the caller's pstrAllValues text plus the server's error text
' is appended to a log file whose name is kept in mstrFileName. Pressing Enter in the quantity box
' runs the form's calculation.
Imports CommonDialog
Imports Constants
Imports DataForStocks
Imports InheritedList
Imports GUI

Imports System.IO

Imports RecordSplitter


Partial Public Class frmPortfolioMapping
    Inherits cmpForm

    ''' <summary>
    ''' Most arguments go unchanged to GetValues. Only pstrBuySell is also read here, to pick the
    ''' log file prefix, and pstrAllValues is used only as the start of a logged line.
    ''' </summary>
    Private Sub PlaceOrder(ByVal pstrBuySell As String, ByVal pstrInstrumentName As String, ByVal pstrSymbol As String, ByVal pstrExpiryDate As String, ByVal pstrPrice As String, ByVal pstrBoardlot As String, ByVal pintProclient As Integer, ByVal pstrClientCode As String, ByVal pstrstkprc As String, ByVal pstrOptType As String, ByVal pstrAllValues As String)
        Try
            Dim lstrResponse As String
            Dim lobjOrderResponse As RecordHelper
            ' The data access object is fetched on first use and kept in the form field, so later
            ' orders reuse it.
            If mobjGetDataForStocks Is Nothing Then
                mobjGetDataForStocks = GetDataForStocks.GetInstance
            End If
            ' The names and values arrays are matched by position, so both must have the same
            ' length and the same index layout.
            lstrResponse = mobjGetDataForStocks.GetDataFromServer(OrderConstants.URL_ADD_ORDER, GetNames(), GetValues(pstrBuySell, pstrInstrumentName, pstrSymbol, pstrExpiryDate, pstrPrice, pstrBoardlot, pintProclient, pstrClientCode, pstrstkprc, pstrOptType), False, Nothing)
            lobjOrderResponse = New RecordHelper(lstrResponse)
            ' A positive number in the first field of the reply marks a failure, and field (1,0)
            ' carries its error text. A non-numeric first field makes CInt throw, which the Catch
            ' reports to the user.
            If CInt(lobjOrderResponse.getField(0, 0)) > 0 Then
                ' The file name is built only while mstrFileName is blank. Once it is set, every
                ' later failure appends to that same file, even when its Buy or Sell prefix no
                ' longer matches the order.
                If mstrFileName.Trim = "" Then
                    Dim lstrLocation As String
                    lstrLocation = AppDomain.CurrentDomain.SetupInformation.ApplicationBase
                    Dim lstrSplittedDate() As String
                    ' Builds the file-name stamp from space-separated pieces of the current
                    ' culture's long date and short time. Indexes 1 to 3 must exist, and piece 3
                    ' needs at least four characters for Remove. Otherwise the exception ends up
                    ' in the Catch, which reports it, and no log is written.
                    lstrSplittedDate = (((Date.Now.ToLongDateString & "," & Date.Now.ToShortTimeString()).Split(" "c))) 'splitted
                    Dim lstrBuySell As String

                    Dim lstrFileDateTime As String
                    ' Pieces are joined in the order 2, 1, 3, with the first four characters of
                    ' piece 3 dropped. Commas and colons are then stripped so the stamp can sit in
                    ' a file name, and spaces are already gone because of the Split.
                    lstrFileDateTime = (lstrSplittedDate(2) & lstrSplittedDate(1) & lstrSplittedDate(3).Remove(0, 4)).Replace(",", "").Replace(":", "")
                    lstrBuySell = "SellOrders"
                    ' Only "1" after trimming marks a buy. For example, " 1 " gives BuyOrders,
                    ' while "2" or an empty string gives SellOrders.
                    If pstrBuySell.Trim = "1" Then
                        lstrBuySell = "BuyOrders"
                    End If


                    ' The parts are joined by plain concatenation with no separator added. The
                    ' file lands inside the application base folder only when that path ends with
                    ' a separator.
                    mstrFileName = lstrLocation + lstrBuySell + lstrFileDateTime + "_Err.txt"
                End If


                Dim lobjFileStream As StreamWriter
                ' This StreamWriter constructor appends to any existing file with the same
                ' name.
                lobjFileStream = New StreamWriter(mstrFileName, True)
                ' Each failure adds one line: pstrAllValues, then "Error -" and the text from
                ' field (1,0). Any separator between them must already be at the end of
                ' pstrAllValues.
                lobjFileStream.WriteLine(pstrAllValues + "Error -" & lobjOrderResponse.getField(1, 0))
                lobjFileStream.Close()
                lobjFileStream = Nothing
            End If
            lobjOrderResponse = Nothing
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CommonDialog.CustomDialogIcons.Error_Renamed)
        End Try
    End Sub

    ''' <summary>
    ''' The array has 36 slots (indexes 0 to 35), but the enum's last parameter is index 32, so
    ''' slots 33 to 35 stay Nothing. The server pairs these names with GetValues by position.
    ''' </summary>
    Public Function GetNames() As String()
        Dim lstrNames(35) As String

        lstrNames(FNOBuySellParameters.Token) = OrderBean.f_Token
        lstrNames(FNOBuySellParameters.NseToken) = OrderBean.f_NseToken
        lstrNames(FNOBuySellParameters.Destination) = OrderBean.f_Destination

        lstrNames(FNOBuySellParameters.Market) = OrderBean.f_Market

        lstrNames(FNOBuySellParameters.Symbol) = OrderBean.f_Symbol
        lstrNames(FNOBuySellParameters.Name) = OrderBean.f_Name

        lstrNames(FNOBuySellParameters.InstrumentType) = OrderBean.f_InstrumentType
        lstrNames(FNOBuySellParameters.ExpiryDate) = OrderBean.f_ExpiryDate
        lstrNames(FNOBuySellParameters.StrikePrice) = OrderBean.f_StrikePrice

        lstrNames(FNOBuySellParameters.OptionType) = OrderBean.f_OptionType

        lstrNames(FNOBuySellParameters.Volume) = OrderBean.f_Volume
        lstrNames(FNOBuySellParameters.Price) = OrderBean.f_Price
        lstrNames(FNOBuySellParameters.TriggerPrice) = OrderBean.f_TriggerPrice

        lstrNames(FNOBuySellParameters.VolumeRemaining) = OrderBean.f_VolumeRemaining
        lstrNames(FNOBuySellParameters.BuySellIndicator) = OrderBean.f_BuySellIndicator

        lstrNames(FNOBuySellParameters.BackOfficeId) = UserBean.f_BackOfficeId

        lstrNames(FNOBuySellParameters.GoodTillDate) = OrderBean.f_GoodTillDate

        lstrNames(FNOBuySellParameters.GoodTillCancel) = OrderConstants.PARAMORDERGTC
        lstrNames(FNOBuySellParameters.IOC) = OrderConstants.PARAMORDERIOC
        lstrNames(FNOBuySellParameters.ProClientIndicator) = OrderBean.f_ProClientIndicator

        lstrNames(FNOBuySellParameters.ParticipantCode) = OrderBean.f_Settlor
        lstrNames(FNOBuySellParameters.ClientType) = OrderBean.f_IntuitionalClient

        lstrNames(FNOBuySellParameters.OrderType) = OrderBean.f_Field1

        lstrNames(FNOBuySellParameters.DisclosedVolume) = OrderBean.f_DisclosedVolume

        lstrNames(FNOBuySellParameters.UserRemarks) = OrderBean.f_Remarks

        ' These parameters are sent with an empty name.
        lstrNames(FNOBuySellParameters.TransactionCode) = ""
        lstrNames(FNOBuySellParameters.OrderId) = ""
        lstrNames(FNOBuySellParameters.OrderNumber) = ""
        lstrNames(FNOBuySellParameters.RowState) = ""
        lstrNames(FNOBuySellParameters.Source) = ""
        lstrNames(FNOBuySellParameters.Settlor) = ""
        lstrNames(FNOBuySellParameters.UserId) = "" 'User ID is not valid in Canvas.
        lstrNames(FNOBuySellParameters.LoginId) = "" 'User ID is not valid in Canvas.
        Return lstrNames
    End Function

    Public Function GetValues(ByVal pstrBuySell As String, ByVal pstrInstrumentName As String, ByVal pstrSymbol As String, ByVal pstrExpiryDate As String, ByVal pstrPrice As String, ByVal pstrBoardlot As String, ByVal pintProclient As Integer, ByVal pstrClientCode As String, ByVal pstrstkprc As String, ByVal pstrOptType As String) As String()
        ' The array is the same size as in GetNames so positions match. Only twelve slots are set;
        ' the rest, including Token and NseToken, stay Nothing. Volume receives the board lot, and
        ' Destination and Market are fixed constants.
        Dim lstrValues(35) As String
        lstrValues(FNOBuySellParameters.Destination) = General.EX_NSE_VALUE
        lstrValues(FNOBuySellParameters.Market) = General.SELRANEX_DERIVATIVE_VALUE
        lstrValues(FNOBuySellParameters.Symbol) = pstrSymbol
        lstrValues(FNOBuySellParameters.InstrumentType) = pstrInstrumentName
        lstrValues(FNOBuySellParameters.ExpiryDate) = pstrExpiryDate
        lstrValues(FNOBuySellParameters.OptionType) = pstrOptType
        lstrValues(FNOBuySellParameters.StrikePrice) = pstrstkprc
        lstrValues(FNOBuySellParameters.Volume) = pstrBoardlot
        lstrValues(FNOBuySellParameters.Price) = pstrPrice
        lstrValues(FNOBuySellParameters.BuySellIndicator) = pstrBuySell
        lstrValues(FNOBuySellParameters.BackOfficeId) = pstrClientCode
        lstrValues(FNOBuySellParameters.ProClientIndicator) = CStr(pintProclient)

        Return lstrValues
    End Function

#Region " Enum Definition "
    Private Enum Price
        SELRANEX
        LTP
        MBPBUY
        MBPSELL
    End Enum

    ''' <summary>
    ''' The members' ordinal values are used as array indexes in GetNames and GetValues. Reordering
    ''' or inserting a member changes which name pairs with which value. NO_OF_PARAMETERS is 33, the
    ''' count of members before it.
    ''' </summary>
    Public Enum FNOBuySellParameters
        Token
        NseToken
        Destination
        Market
        InstrumentType
        Symbol
        ExpiryDate
        StrikePrice
        OptionType
        Volume
        Price
        TriggerPrice
        GoodTillDate
        VolumeRemaining
        BuySellIndicator
        UserId
        LoginId
        BackOfficeId
        GoodTillCancel
        IOC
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
        DisclosedVolume
        UserRemarks
        Name
        NO_OF_PARAMETERS
    End Enum
#End Region
    ''' <summary>
    ''' Enter calls the calculate handler directly with Nothing for both sender and event args, so
    ''' that handler must not read either argument.
    ''' </summary>
    Private Sub txtQuantity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQuantity.KeyDown

        If e.KeyCode = Keys.Enter Then
            btnCalculate_Click(Nothing, Nothing)
        End If

    End Sub
End Class
