' Holds the settings and progress counters of one trading strategy and copies them to and from a
' WinForms ListView row with a fixed column layout. PopulateListView writes the fields as a new
' row at the top of a list, and PopulateObject reads the first checked row back into the fields at
' the same column positions. The shared helpers turn display text into the numeric or letter codes
' stored in the fields. Both copy methods catch any exception and pass its message to
' Logger.WriteLog instead of rethrowing it. OrderSlicingDetails adds slicing settings that the
' list view copy does not carry.
Imports System.Drawing
Imports System.Windows.Forms
Imports Infrastructure

''' <summary>
''' One strategy row. Values are set either one by one through the properties or all at once from a
''' list view row, and the two key properties combine the ids into lookup strings.
''' </summary>
Public Class StrategyDetails

#Region "Private Members"
    ''' <summary>
    ''' Row id, kept in column 32 of the list view, which is separate from the strategy id shown in
    ''' the item text.
    ''' </summary>
    Private mlngId As Long
    Private mlngStrategy_Id As Long
    Private mstrStrategy_Name As String = ""
    Private mstrUser_For_Strategy As String = ""
    Private mlngUserId As Long
    ''' <summary>
    ''' Client indicator code. The helper below produces 2 for a checked value and 1 otherwise.
    ''' </summary>
    Private mintPro_Cli As Int16

    Private mstrExchangeString As String = ""
    Private mintExchangeId As Int16

    Private mstrMarketString As String = ""
    Private mintMarketId As Int16


    Private mlngToken As Long
    Private mstrSymbol As String = ""
    Private mstrSeries As String = ""

    Private mstrInstrument As String = ""
    Private mstrExpiry_Dt As String = ""
    Private mstrStrike_prc As String = ""
    Private mstrOption_type As String = ""

    Private mlngQty As Long
    Private mstrBuy_Price_lmt As Double
    Private mstrPrice_diff As Double
    Private mstrSell_Price_lmt As Double

    ''' <summary>
    ''' Frequency code: 1, 2 or 3 for the known labels, 0 for unrecognised text.
    ''' </summary>
    Private mlngFrequency As Int16
    Private mlngNo_of_Rounds As Long
    Private mdblDuration_In_Min As Double
    Private mstrStatus As String = ""

    ''' <summary>
    ''' Progress counters that PopulateObject updates only when their column holds text, so a blank
    ''' column keeps the previous value.
    ''' </summary>
    Private mintExecuted_Buy_Rounds As Integer
    Private mintExecuted_Sell_Rounds As Integer
    Private mintPending_Buy_Rounds As Integer
    Private mintPending_Sell_Rounds As Integer

    Private mintExecuted_Buy_Qty As Integer
    Private mintExecuted_Sell_Qty As Integer
    Private mintPending_Buy_Qty As Integer
    Private mintPending_Sell_Qty As Integer
    ''' <summary>
    ''' Read from column 33, where "Y" means True and any other text means False.
    ''' </summary>
    Private mblnIsAutoUpdate As Boolean
#End Region

    ''' <summary>
    ''' Shared by every instance and by the subclass, and public and writable, so a change made
    ''' anywhere applies to all of them. The shown code never reads it.
    ''' </summary>
    Public Shared MultiplyingFactor As Integer = 10000

#Region "Public Enumeration"
    'Update this enum when ever we are modifying the List View
    Enum QuoteStrategyColumns
        SchemeId
        StrategyName
        Status
        BackOfficeId
        UserId
        ProClient
        ExhangeString
        ExhangeId
        MarketString
        MarketId
        Token
        Symbol
        Series
        InstrumentName
        ExpiryDate
        StrikePrice
        OptionType
        Qty
        BuyPrice
        PriceDiff
        SellPrice
        Frequency
        NoOfRounds
        Duration
        Executed_Buy_Rounds
        Executed_Sell_Rounds
        Pending_Buy_Rounds
        Pending_Sell_Rounds
        Executed_Buy_Qty
        Executed_Sell_Qty
        Pending_Buy_Qty
        Pending_Sell_Qty

        Id

        IsAutoUpdate
    End Enum
#End Region


#Region "Properties"
    ''' <summary>
    ''' Joins user, exchange, market and token with carets. For example, user 7, exchange 1, market
    ''' 2 and token 1234 give "7^1^2^1234", so the same instrument under two users gives two
    ''' different keys.
    ''' </summary>
    Public ReadOnly Property Strategy_Key() As String
        Get
            Return mlngUserId & "^" & mintExchangeId & "^" & mintMarketId & "^" & mlngToken
        End Get
    End Property
    ''' <summary>
    ''' Same as Strategy_Key without the user part. With the values above it gives "1^2^1234", which
    ''' is shared by every user trading that token.
    ''' </summary>
    Public ReadOnly Property Token_Key() As String
        Get
            Return mintExchangeId & "^" & mintMarketId & "^" & mlngToken
        End Get
    End Property
    Public Property Id() As Long
        Get
            Return mlngId
        End Get
        Set(ByVal value As Long)
            mlngId = value
        End Set
    End Property

    Public Property Strategy_Id() As Long
        Get
            Return mlngStrategy_Id
        End Get
        Set(ByVal value As Long)
            mlngStrategy_Id = value
        End Set
    End Property


    Public Property Strategy_Name() As String
        Get
            Return mstrStrategy_Name
        End Get
        Set(ByVal value As String)
            mstrStrategy_Name = value
        End Set
    End Property

    Public Property User_For_Strategy() As String
        Get
            Return mstrUser_For_Strategy
        End Get
        Set(ByVal value As String)
            mstrUser_For_Strategy = value
        End Set
    End Property

    Public Property UserId() As Long
        Get
            Return mlngUserId
        End Get
        Set(ByVal value As Long)
            mlngUserId = value
        End Set
    End Property

    Public Property Pro_Cli() As Short
        Get
            Return mintPro_Cli
        End Get
        Set(ByVal value As Short)
            mintPro_Cli = value
        End Set
    End Property

    Public Property ExchangeString() As String
        Get
            Return mstrExchangeString
        End Get
        Set(ByVal value As String)
            mstrExchangeString = value
        End Set
    End Property

    Public Property ExchangeId() As Short
        Get
            Return mintExchangeId
        End Get
        Set(ByVal value As Short)
            mintExchangeId = value
        End Set
    End Property

    Public Property MarketString() As String
        Get
            Return mstrMarketString
        End Get
        Set(ByVal value As String)
            mstrMarketString = value
        End Set
    End Property

    ''' <summary>
    ''' The property is typed String but the backing field is Int16. Reading converts the number to
    ''' text, and setting converts the text to a Short, which throws for text that is not a whole
    ''' number in range.
    ''' </summary>
    Public Property MarketId() As String
        Get
            Return mintMarketId
        End Get
        Set(ByVal value As String)
            mintMarketId = value
        End Set
    End Property

    Public Property Token() As Long
        Get
            Return mlngToken
        End Get
        Set(ByVal value As Long)
            mlngToken = value
        End Set
    End Property


    Public Property Symbol() As String
        Get
            Return mstrSymbol
        End Get
        Set(ByVal value As String)
            mstrSymbol = value
        End Set
    End Property

    Public Property Series() As String
        Get
            Return mstrSeries
        End Get
        Set(ByVal value As String)
            mstrSeries = value
        End Set
    End Property

    Public Property Instrument() As String
        Get
            Return mstrInstrument
        End Get
        Set(ByVal value As String)
            mstrInstrument = value
        End Set
    End Property

    Public Property Expiry_Dt() As String
        Get
            Return mstrExpiry_Dt
        End Get
        Set(ByVal value As String)
            mstrExpiry_Dt = value
        End Set
    End Property


    Public Property Strike_prc() As String
        Get
            Return mstrStrike_prc
        End Get
        Set(ByVal value As String)
            mstrStrike_prc = value
        End Set
    End Property

    Public Property Option_type() As String
        Get
            Return mstrOption_type
        End Get
        Set(ByVal value As String)
            mstrOption_type = value
        End Set
    End Property

    Public Property Qty() As Long
        Get
            Return mlngQty
        End Get
        Set(ByVal value As Long)
            mlngQty = value
        End Set
    End Property

    ''' <summary>
    ''' Limit prices and the price difference are held as Double even though the backing field names
    ''' start with mstr.
    ''' </summary>
    Public Property Buy_Price_lmt() As Double
        Get
            Return mstrBuy_Price_lmt
        End Get
        Set(ByVal value As Double)
            mstrBuy_Price_lmt = value
        End Set
    End Property

    Public Property Price_diff() As Double
        Get
            Return mstrPrice_diff
        End Get
        Set(ByVal value As Double)
            mstrPrice_diff = value
        End Set
    End Property


    Public Property Sell_Price_lmt() As Double
        Get
            Return mstrSell_Price_lmt
        End Get
        Set(ByVal value As Double)
            mstrSell_Price_lmt = value
        End Set
    End Property

    Public Property Frequency() As Int16
        Get
            Return mlngFrequency
        End Get
        Set(ByVal value As Int16)
            mlngFrequency = value
        End Set
    End Property

    Public Property No_of_Rounds() As Long
        Get
            Return mlngNo_of_Rounds
        End Get
        Set(ByVal value As Long)
            mlngNo_of_Rounds = value
        End Set
    End Property

    Public Property Duration_In_Min() As Double
        Get
            Return mdblDuration_In_Min
        End Get
        Set(ByVal value As Double)
            mdblDuration_In_Min = value
        End Set
    End Property

    Public Property Status() As String
        Get
            Return mstrStatus
        End Get
        Set(ByVal value As String)
            mstrStatus = value
        End Set
    End Property

    Public Property IsAutoUpdateQuote() As Boolean
        Get
            Return mblnIsAutoUpdate
        End Get
        Set(ByVal value As Boolean)
            mblnIsAutoUpdate = value
        End Set
    End Property
    ''' <summary>
    ''' The Lv_ properties expose the counters that travel in columns 24 to 31. They are stored
    ''' separately from the ExecutedRounds and similar properties of OrderSlicingDetails.
    ''' </summary>
    Public Property Lv_Executed_Buy_Rounds() As Integer
        Get
            Return mintExecuted_Buy_Rounds
        End Get
        Set(ByVal value As Integer)
            mintExecuted_Buy_Rounds = value
        End Set
    End Property
    Public Property Lv_Executed_Sell_Rounds() As Integer
        Get
            Return mintExecuted_Sell_Rounds
        End Get
        Set(ByVal value As Integer)
            mintExecuted_Sell_Rounds = value
        End Set
    End Property

    Public Property Lv_Pending_Buy_Rounds() As Integer
        Get
            Return mintPending_Buy_Rounds
        End Get
        Set(ByVal value As Integer)
            mintPending_Buy_Rounds = value
        End Set
    End Property


    Public Property Lv_Pending_Sell_Rounds() As Integer
        Get
            Return mintPending_Sell_Rounds
        End Get
        Set(ByVal value As Integer)
            mintPending_Sell_Rounds = value
        End Set
    End Property
    Public Property Lv_Executed_Buy_Qty() As Integer
        Get
            Return mintExecuted_Buy_Qty
        End Get
        Set(ByVal value As Integer)
            mintExecuted_Buy_Qty = value
        End Set
    End Property
    Public Property Lv_Executed_Sell_Qty() As Integer
        Get
            Return mintExecuted_Sell_Qty
        End Get
        Set(ByVal value As Integer)
            mintExecuted_Sell_Qty = value
        End Set
    End Property
    Public Property Lv_Pending_Buy_Qty() As Integer
        Get
            Return mintPending_Buy_Qty
        End Get
        Set(ByVal value As Integer)
            mintPending_Buy_Qty = value
        End Set
    End Property
    Public Property Lv_Pending_Sell_Qty() As Integer
        Get
            Return mintPending_Sell_Qty
        End Get
        Set(ByVal value As Integer)
            mintPending_Sell_Qty = value
        End Set
    End Property

#End Region

#Region "Public Methods"
    ''' <summary>
    ''' First version of Scheme .Trigger Price and Order Type is nos considered 
    ''' </summary>
    Public Sub PopulateObject(ByRef pobjctlInheritedListView As ListView)
        ' Reads only CheckedItems(0). When nothing is checked, that access throws, the exception
        ' is logged, and no field changes. A conversion failure part way through leaves the
        ' earlier fields updated and the later ones unchanged.
        Try
            ' Modify the column indexed if List View is changed
            mlngStrategy_Id = pobjctlInheritedListView.CheckedItems(0).Text
            ' The item text is the strategy id, and subitems 1 to 33 follow the order that
            ' PopulateListView adds them. Reading status before name has no effect because each
            ' line writes only its own field.
            mstrStatus = pobjctlInheritedListView.CheckedItems(0).SubItems(2).Text
            mstrStrategy_Name = pobjctlInheritedListView.CheckedItems(0).SubItems(1).Text
            mstrUser_For_Strategy = pobjctlInheritedListView.CheckedItems(0).SubItems(3).Text
            ' These plain assignments rely on implicit conversion from text. Blank or non-numeric
            ' text throws and ends the copy at this point.
            mlngUserId = pobjctlInheritedListView.CheckedItems(0).SubItems(4).Text
            ' The stored codes 1 and 2 are taken as they are. Other text is converted to Boolean
            ' before the call. "True" or "False" work, and numeric text counts as True unless it
            ' is zero. Any other text throws. The result is 2 for True and 1 for False.
            Dim strProCli As String = pobjctlInheritedListView.CheckedItems(0).SubItems(5).Text.Trim
            ' PopulateListView writes the stored code, so a row written by this class comes back
            ' through this branch unchanged. For example, 2 becomes "2" and then 2 again.
            If strProCli = "1" OrElse strProCli = "2" Then
                mintPro_Cli = CShort(strProCli)
            Else
                mintPro_Cli = GetProClientIndicator(pobjctlInheritedListView.CheckedItems(0).SubItems(5).Text)
            End If


            mstrExchangeString = pobjctlInheritedListView.CheckedItems(0).SubItems(6).Text
            ' Exchange and market ids are converted with CInt and then narrowed into Int16 fields,
            ' so a value above 32767 throws here.
            mintExchangeId = CInt(pobjctlInheritedListView.CheckedItems(0).SubItems(7).Text)

            mstrMarketString = pobjctlInheritedListView.CheckedItems(0).SubItems(8).Text
            mintMarketId = CInt(pobjctlInheritedListView.CheckedItems(0).SubItems(9).Text)
            mlngToken = pobjctlInheritedListView.CheckedItems(0).SubItems(10).Text

            mstrSymbol = pobjctlInheritedListView.CheckedItems(0).SubItems(11).Text
            mstrSeries = pobjctlInheritedListView.CheckedItems(0).SubItems(12).Text
            mstrInstrument = pobjctlInheritedListView.CheckedItems(0).SubItems(13).Text
            mstrExpiry_Dt = pobjctlInheritedListView.CheckedItems(0).SubItems(14).Text
            mstrStrike_prc = pobjctlInheritedListView.CheckedItems(0).SubItems(15).Text
            mstrOption_type = pobjctlInheritedListView.CheckedItems(0).SubItems(16).Text
            mlngQty = pobjctlInheritedListView.CheckedItems(0).SubItems(17).Text
            mstrBuy_Price_lmt = pobjctlInheritedListView.CheckedItems(0).SubItems(18).Text
            mstrPrice_diff = pobjctlInheritedListView.CheckedItems(0).SubItems(19).Text
            mstrSell_Price_lmt = pobjctlInheritedListView.CheckedItems(0).SubItems(20).Text
            ' Columns 21 to 31 are optional. Each is converted only when its trimmed text is not
            ' empty, so a blank cell keeps whatever value the field already had from an earlier
            ' call.
            If pobjctlInheritedListView.CheckedItems(0).SubItems(21).Text.Trim.Length > 0 Then
                ' Numeric text is taken as the frequency code. Other text that is not one of the
                ' known frequency labels becomes 0.
                Dim shtFrequency As Short
                ' A row written by PopulateListView holds the numeric code, so it takes this
                ' branch. A label such as " limited rounds " fails TryParse, and the helper trims
                ' and upper-cases it to give 3.
                If Short.TryParse(pobjctlInheritedListView.CheckedItems(0).SubItems(21).Text.Trim, shtFrequency) Then
                    mlngFrequency = shtFrequency
                Else
                    mlngFrequency = GetFrequecyId(pobjctlInheritedListView.CheckedItems(0).SubItems(21).Text)
                End If
            End If
            If pobjctlInheritedListView.CheckedItems(0).SubItems(22).Text.Trim.Length > 0 Then
                mlngNo_of_Rounds = pobjctlInheritedListView.CheckedItems(0).SubItems(22).Text
            End If
            If pobjctlInheritedListView.CheckedItems(0).SubItems(23).Text.Trim.Length > 0 Then
                mdblDuration_In_Min = pobjctlInheritedListView.CheckedItems(0).SubItems(23).Text
            End If
            If pobjctlInheritedListView.CheckedItems(0).SubItems(24).Text.Trim.Length > 0 Then
                ' The trimmed text is converted implicitly to Integer. For example, "12" becomes
                ' 12, and "1.5" is rounded to 2 by the usual Visual Basic conversion.
                mintExecuted_Buy_Rounds = pobjctlInheritedListView.CheckedItems(0).SubItems(24).Text.Trim
            End If
            If pobjctlInheritedListView.CheckedItems(0).SubItems(25).Text.Trim.Length > 0 Then
                mintExecuted_Sell_Rounds = pobjctlInheritedListView.CheckedItems(0).SubItems(25).Text.Trim
            End If
            If pobjctlInheritedListView.CheckedItems(0).SubItems(26).Text.Trim.Length > 0 Then
                mintPending_Buy_Rounds = pobjctlInheritedListView.CheckedItems(0).SubItems(26).Text.Trim
            End If
            If pobjctlInheritedListView.CheckedItems(0).SubItems(27).Text.Trim.Length > 0 Then
                mintPending_Sell_Rounds = pobjctlInheritedListView.CheckedItems(0).SubItems(27).Text.Trim

            End If
            If pobjctlInheritedListView.CheckedItems(0).SubItems(28).Text.Trim.Length > 0 Then
                mintExecuted_Buy_Qty = pobjctlInheritedListView.CheckedItems(0).SubItems(28).Text.Trim
            End If
            If pobjctlInheritedListView.CheckedItems(0).SubItems(29).Text.Trim.Length > 0 Then
                mintExecuted_Sell_Qty = pobjctlInheritedListView.CheckedItems(0).SubItems(29).Text.Trim
            End If
            If pobjctlInheritedListView.CheckedItems(0).SubItems(30).Text.Trim.Length > 0 Then
                mintPending_Buy_Qty = pobjctlInheritedListView.CheckedItems(0).SubItems(30).Text.Trim
            End If
            If pobjctlInheritedListView.CheckedItems(0).SubItems(31).Text.Trim.Length > 0 Then
                mintPending_Sell_Qty = pobjctlInheritedListView.CheckedItems(0).SubItems(31).Text.Trim
            End If

            ' Unlike the optional columns, the id is not checked for blank text. An empty cell
            ' throws here, which skips the auto update flag below.
            mlngId = pobjctlInheritedListView.CheckedItems(0).SubItems(32).Text.Trim

            ' Trimmed and upper-cased, so "y" and " Y " both give True, while blank or "N" give
            ' False.
            If pobjctlInheritedListView.CheckedItems(0).SubItems(33).Text.Trim.ToUpper = "Y" Then
                mblnIsAutoUpdate = True
            Else
                mblnIsAutoUpdate = False
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in Populate Object" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a full row from the current fields in the column order that PopulateObject expects,
    ''' and inserts it at index 0 so the newest strategy appears first. Existing rows are kept, so
    ''' calling it twice for the same strategy shows two rows.
    ''' </summary>
    Public Sub PopulateListView(ByRef pobjctlInheritedListView As ListView)

        Try
            ' Insert with text creates the item whose Text holds the strategy id, which is column
            ' 0 of the layout.
            Dim lvUserDetail As ListViewItem = pobjctlInheritedListView.Items.Insert(0, mlngStrategy_Id)
            lvUserDetail.SubItems.Add(mstrStrategy_Name)
            lvUserDetail.SubItems.Add(mstrStatus)
            lvUserDetail.SubItems.Add(mstrUser_For_Strategy)
            lvUserDetail.SubItems.Add(mlngUserId)
            ' Writes the numeric client code rather than a label, which PopulateObject takes
            ' directly through its "1" or "2" branch.
            lvUserDetail.SubItems.Add(mintPro_Cli)

            lvUserDetail.SubItems.Add(mstrExchangeString)
            lvUserDetail.SubItems.Add(mintExchangeId)

            lvUserDetail.SubItems.Add(mstrMarketString)
            lvUserDetail.SubItems.Add(mintMarketId)
            lvUserDetail.SubItems.Add(mlngToken)

            lvUserDetail.SubItems.Add(mstrSymbol)
            lvUserDetail.SubItems.Add(mstrSeries)
            lvUserDetail.SubItems.Add(mstrInstrument)
            lvUserDetail.SubItems.Add(mstrExpiry_Dt)
            lvUserDetail.SubItems.Add(mstrStrike_prc)
            lvUserDetail.SubItems.Add(mstrOption_type)
            lvUserDetail.SubItems.Add(mlngQty)
            ' Doubles are turned into text by the default conversion and read back by
            ' PopulateObject's implicit conversion. For example, 101.5 is written as "101.5" and
            ' parsed back to the same value.
            lvUserDetail.SubItems.Add(mstrBuy_Price_lmt)
            lvUserDetail.SubItems.Add(mstrPrice_diff)
            lvUserDetail.SubItems.Add(mstrSell_Price_lmt)
            ' Writes the numeric frequency code, which PopulateObject reads back through
            ' Short.TryParse rather than the label lookup.
            lvUserDetail.SubItems.Add(mlngFrequency)
            lvUserDetail.SubItems.Add(mlngNo_of_Rounds)
            lvUserDetail.SubItems.Add(mdblDuration_In_Min)
            lvUserDetail.SubItems.Add(mintExecuted_Buy_Rounds)
            lvUserDetail.SubItems.Add(mintExecuted_Sell_Rounds)
            lvUserDetail.SubItems.Add(mintPending_Buy_Rounds)
            lvUserDetail.SubItems.Add(mintPending_Sell_Rounds)
            lvUserDetail.SubItems.Add(mintExecuted_Buy_Qty)
            lvUserDetail.SubItems.Add(mintExecuted_Sell_Qty)
            lvUserDetail.SubItems.Add(mintPending_Buy_Qty)
            lvUserDetail.SubItems.Add(mintPending_Sell_Qty)
            lvUserDetail.SubItems.Add(mlngId)
            ' Stored as "Y" or "N" to match the test in PopulateObject.
            If mblnIsAutoUpdate Then
                lvUserDetail.SubItems.Add("Y")
            Else
                lvUserDetail.SubItems.Add("N")
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in Populate List View ." & ex.Message)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Maps a checked state to the client code: True gives 2 and False gives 1. When called with
    ''' text, that text is first converted to Boolean, as the comment in PopulateObject describes.
    ''' </summary>
    Public Shared Function GetProClientIndicator(ByVal pblnIsChecked As Boolean) As Short
        If pblnIsChecked Then
            Return 2
        End If
        Return 1
    End Function
    ''' <summary>
    ''' Compares trimmed, upper-cased text with the three labels, so matching ignores case and
    ''' surrounding spaces. For example, "unlimited" gives 1, "Limited Time" gives 2 and "Limited
    ''' Rounds" gives 3. Any other text, including an empty string, gives 0, and a Nothing argument
    ''' throws on Trim.
    ''' </summary>
    Public Shared Function GetFrequecyId(ByVal pstrFrequencyText As String) As Short
        If pstrFrequencyText.Trim.ToUpper = "Unlimited".ToUpper Then
            Return 1
        End If
        If pstrFrequencyText.Trim.ToUpper = "Limited Time".Trim.ToUpper Then
            Return 2
        End If
        If pstrFrequencyText.Trim.ToUpper = "Limited Rounds".Trim.ToUpper Then
            Return 3
        End If

        Return 0

    End Function
    ''' <summary>
    ''' Turns a status label into its letter code. "InActive", "Paused" and "Running" give "I", "P"
    ''' and "R". Matching is exact and case sensitive, so "running" or an existing code such as "R"
    ''' is returned unchanged.
    ''' </summary>
    Public Shared Function GetStatusID(ByVal pstrStatusIndicator As String) As String
        If pstrStatusIndicator = "InActive" Then
            Return "I"
        End If
        If pstrStatusIndicator = "Paused" Then
            Return "P"
        End If
        If pstrStatusIndicator = "Running" Then
            Return "R"
        End If
        Return pstrStatusIndicator

    End Function

End Class
''' <summary>
''' Adds order slicing settings to a strategy. It inherits every base field and both copy methods,
''' but those methods neither read nor write the fields declared here, so these values do not pass
''' through the list view.
''' </summary>
Public Class OrderSlicingDetails
    Inherits StrategyDetails
#Region "Private Members"
    Private _OrderType As Int16       '1 for market,2 for limit
    Private _TriggerPrice As Double
    Private _Price As Double 'splice order price
    ''' <summary>
    ''' Round and quantity progress held here is independent of the base class's Lv_ counters, and
    ''' setting one does not change the other.
    ''' </summary>
    Private _ExecutedRounds As Integer
    Private _PendingRounds As Integer
    Private _ExecutedQty As Integer
    Private _PendingQty As Integer
    ''' <summary>
    ''' Unlike the base string fields, which start as empty strings, this one starts as Nothing
    ''' until it is set.
    ''' </summary>
    Private _PriceType As String
    ''' <summary>
    ''' Start and end times default to Date.MinValue when never set, and nothing here checks that
    ''' the end comes after the start.
    ''' </summary>
    Private _StartTime As Date
    Private _EndTime As Date
    ''' <summary>
    ''' Stored as given, with no check here against Qty or against zero or negative values.
    ''' </summary>
    Private _Max_Qty_To_Slice As Integer
#End Region

    Public Property OrderType() As Int16
        Get
            Return _OrderType
        End Get
        Set(ByVal value As Int16)
            _OrderType = value
        End Set
    End Property


    Public Property TriggerPrice() As Double
        Get
            Return _TriggerPrice
        End Get
        Set(ByVal value As Double)
            _TriggerPrice = value
        End Set
    End Property

    Public Property Price() As Double
        Get
            Return _Price
        End Get
        Set(ByVal value As Double)
            _Price = value
        End Set
    End Property
    Public Property ExecutedRounds() As Integer
        Get
            Return _ExecutedRounds
        End Get
        Set(ByVal value As Integer)
            _ExecutedRounds = value
        End Set
    End Property

    Public Property PendingRounds() As Integer
        Get
            Return _PendingRounds
        End Get
        Set(ByVal value As Integer)
            _PendingRounds = value
        End Set
    End Property

    Public Property ExecutedQty() As Integer
        Get
            Return _ExecutedQty
        End Get
        Set(ByVal value As Integer)
            _ExecutedQty = value
        End Set
    End Property

    Public Property PendingQty() As Integer
        Get
            Return _PendingQty
        End Get
        Set(ByVal value As Integer)
            _PendingQty = value
        End Set
    End Property
    Public Property PriceType() As String
        Get
            Return _PriceType
        End Get
        Set(ByVal value As String)
            _PriceType = value
        End Set
    End Property

    Public Property StartTime() As Date
        Get
            Return _StartTime
        End Get
        Set(ByVal value As Date)
            _StartTime = value
        End Set
    End Property

    Public Property EndTime() As Date
        Get
            Return _EndTime
        End Get
        Set(ByVal value As Date)
            _EndTime = value
        End Set
    End Property

    Public Property Max_Qty_To_Slice() As Integer
        Get
            Return _Max_Qty_To_Slice
        End Get
        Set(ByVal value As Integer)
            _Max_Qty_To_Slice = value
        End Set
    End Property
End Class
