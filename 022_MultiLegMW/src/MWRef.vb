''' <summary>
''' One contract's broadcast (61) record as cells, shared by every grid row and leg that shows the
''' contract. Rows and LegIDs are parallel lists: entry i of LegIDs is the leg the contract holds in
''' the row at entry i of Rows. MWDataArray(i) holds field i of the record.
''' </summary>
Public Class MWRef
    ''' <summary>
    ''' Field names of the market-watch (61) record, by position, as formulas name them after the
    ''' leg number ("0.LastTradePrice").
    ''' </summary>
    Public Shared ReadOnly FieldNames() As String = {"MessageIdentifier", "Time", "Exchange", "Market", "Token",
        "NseToken", "ZalvitroToken", "VolumeTradedToday", "LastTradePrice", "NetChangeIndicator", "NetChange",
        "NetChangePercentage", "LastTradeQuantity", "LastTradeTime", "AverageTradePrice", "BuyQuantity", "BuyPrice",
        "TotalBuyQuantity", "SellQuantity", "SellPrice", "TotalSellQuantity", "ClosePrice", "OpenPrice", "HighPrice",
        "LowPrice", "YearlyLow", "YearlyHigh", "ValueTradedToday", "NumberOfTradesToday"}

    Private Const FIELD_BUY_QUANTITY As Integer = 15
    Private Const FIELD_BUY_PRICE As Integer = 16
    Private Const FIELD_SELL_QUANTITY As Integer = 18
    Private Const FIELD_SELL_PRICE As Integer = 19

    Private Shared mblnShowSymbolColor As Boolean

    Private marrMWData() As MWData
    Private mobjRows As New ArrayList
    Private mobjLegIDs As New ArrayList

    Public Sub New(ByVal parrBroadCast() As String)
        ReDim marrMWData(parrBroadCast.Length - 1)
        For lintIndex As Integer = 0 To parrBroadCast.Length - 1
            marrMWData(lintIndex) = New MWData(parrBroadCast(lintIndex), Constant.GridConstants.DataType.Initialized)
            marrMWData(lintIndex).State = Constant.GridConstants.CellState.CELL_NO_CHANGE
        Next
    End Sub

    ''' <summary>Index of a field name in the 61 record (case and spaces ignored), or -1.</summary>
    Public Shared Function FieldIndex(ByVal pstrName As String) As Integer
        If pstrName Is Nothing Then Return -1
        Dim lstrName As String = pstrName.Replace(" ", "").Trim
        For lintIndex As Integer = 0 To FieldNames.Length - 1
            If String.Compare(FieldNames(lintIndex), lstrName, True) = 0 Then Return lintIndex
        Next
        If IsNumeric(lstrName) Then Return CInt(lstrName)
        Return -1
    End Function

    ''' <summary>
    ''' Applies a newer record of the same contract: a changed numeric field goes up or down, a
    ''' changed text field and every unchanged field go to no change. Returns True when any field
    ''' changed value or left an up/down state, so that the caller repaints.
    ''' </summary>
    Public Function setAttributes(ByVal parrBroadCast() As String, ByVal pstrMessage As String) As Boolean
        Dim lblnChanged As Boolean = False
        If parrBroadCast Is Nothing Then Return False
        If marrMWData Is Nothing Then ReDim marrMWData(parrBroadCast.Length - 1)
        If parrBroadCast.Length > marrMWData.Length Then ReDim Preserve marrMWData(parrBroadCast.Length - 1)
        For lintIndex As Integer = 0 To parrBroadCast.Length - 1
            Dim lobjData As MWData = marrMWData(lintIndex)
            Dim lstrNew As String = parrBroadCast(lintIndex)
            If lstrNew Is Nothing Then lstrNew = ""
            If lobjData Is Nothing Then
                lobjData = New MWData(lstrNew, Constant.GridConstants.DataType.Initialized)
                lobjData.State = Constant.GridConstants.CellState.CELL_NO_CHANGE
                marrMWData(lintIndex) = lobjData
                lblnChanged = True
            ElseIf lobjData.Value <> lstrNew Then
                Dim ldblOld, ldblNew As Double
                If Double.TryParse(lobjData.Value, ldblOld) AndAlso Double.TryParse(lstrNew, ldblNew) AndAlso ldblOld <> ldblNew Then
                    lobjData.State = If(ldblNew > ldblOld, Constant.GridConstants.CellState.CELL_UP, Constant.GridConstants.CellState.CELL_DOWN)
                Else
                    lobjData.State = Constant.GridConstants.CellState.CELL_NO_CHANGE
                End If
                lobjData.Value = lstrNew
                lblnChanged = True
            Else
                If lobjData.State = Constant.GridConstants.CellState.CELL_UP OrElse lobjData.State = Constant.GridConstants.CellState.CELL_DOWN Then lblnChanged = True
                lobjData.State = Constant.GridConstants.CellState.CELL_NO_CHANGE
            End If
        Next
        Return lblnChanged
    End Function

    ''' <summary>Best buy price for pblnIsBuy, else best sell price; 0 when absent.</summary>
    Public Function getPrice(ByVal pblnIsBuy As Boolean) As Double
        Return FieldValue(If(pblnIsBuy, FIELD_BUY_PRICE, FIELD_SELL_PRICE))
    End Function

    Public Function getQuantity(ByVal pblnIsBuy As Boolean) As Integer
        Return CInt(FieldValue(If(pblnIsBuy, FIELD_BUY_QUANTITY, FIELD_SELL_QUANTITY)))
    End Function

    Private Function FieldValue(ByVal pintIndex As Integer) As Double
        Dim ldblValue As Double
        If marrMWData Is Nothing OrElse pintIndex >= marrMWData.Length OrElse marrMWData(pintIndex) Is Nothing Then Return 0
        If Double.TryParse(marrMWData(pintIndex).Value, ldblValue) Then Return ldblValue
        Return 0
    End Function

    ''' <summary>Marks every cell of the contract for the scrip-alert colour.</summary>
    Public Sub StartAlert()
        If marrMWData Is Nothing Then Return
        For Each lobjData As MWData In marrMWData
            If lobjData IsNot Nothing Then lobjData.PromptAlert = True
        Next
    End Sub

    Public Property MWDataArray() As MWData()
        Get
            Return marrMWData
        End Get
        Set(ByVal Value As MWData())
            marrMWData = Value
        End Set
    End Property

    Public ReadOnly Property Rows() As ArrayList
        Get
            Return mobjRows
        End Get
    End Property

    Public ReadOnly Property LegIDs() As ArrayList
        Get
            Return mobjLegIDs
        End Get
    End Property

    ''' <summary>Whether symbol cells take the tick colours too; one setting for every grid.</summary>
    Public Shared Property ShowSymbolColor() As Boolean
        Get
            Return mblnShowSymbolColor
        End Get
        Set(ByVal Value As Boolean)
            mblnShowSymbolColor = Value
        End Set
    End Property
End Class
