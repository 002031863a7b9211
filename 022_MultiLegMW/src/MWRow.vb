''' <summary>
''' One grid row of a multi-leg watch. A row record holds five fields per leg,
''' Id|Exchange|Segment|Token|RowState, as GetTokenInfo writes them; a leg's key is
''' Token^Exchange^Segment. FormulaContext gives the row's formulas the records of its legs.
''' </summary>
Public Class MWRow
    Private Const FIELDS_PER_LEG As Integer = 5

    Private marrKeys() As String
    Private marrIds() As Integer
    Private marrRowStates() As Integer
    Private marrTokens() As String
    Private marrExchanges() As Integer
    Private marrMarkets() As Integer
    Private mintPositionOnScreen As Integer
    Private mintYPosition As Integer
    Private mobjFormulaContext As New EvaluationContext

    ''' <summary>Decimals shown for commodity prices that carry no point of their own.</summary>
    Public mintPrecision As Integer = 2

    ''' <summary>An empty row (no legs), used as a swap slot.</summary>
    Public Sub New()
        Me.New(New String() {})
    End Sub

    Public Sub New(ByVal parrRow() As String)
        Dim lintLegs As Integer = parrRow.Length \ FIELDS_PER_LEG
        ReDim marrKeys(lintLegs - 1)
        ReDim marrIds(lintLegs - 1)
        ReDim marrRowStates(lintLegs - 1)
        ReDim marrTokens(lintLegs - 1)
        ReDim marrExchanges(lintLegs - 1)
        ReDim marrMarkets(lintLegs - 1)
        For lintLeg As Integer = 0 To lintLegs - 1
            Dim lintStart As Integer = lintLeg * FIELDS_PER_LEG
            marrIds(lintLeg) = ToInt(parrRow(lintStart))
            marrExchanges(lintLeg) = ToInt(parrRow(lintStart + 1))
            marrMarkets(lintLeg) = ToInt(parrRow(lintStart + 2))
            marrTokens(lintLeg) = parrRow(lintStart + 3).Trim
            marrRowStates(lintLeg) = ToInt(parrRow(lintStart + 4))
            marrKeys(lintLeg) = marrTokens(lintLeg) & "^" & marrExchanges(lintLeg) & "^" & marrMarkets(lintLeg)
        Next
    End Sub

    Private Shared Function ToInt(ByVal pstrValue As String) As Integer
        Dim llngValue As Long
        If pstrValue IsNot Nothing AndAlso Long.TryParse(pstrValue.Trim, llngValue) Then Return CInt(llngValue)
        Return 0
    End Function

    ''' <summary>Links leg pintLeg of the row to its contract, for formulas and cells.</summary>
    Public Sub FillRowData(ByVal pintLeg As Integer, ByVal pobjMWRef As MWRef)
        mobjFormulaContext.SetLeg(pintLeg, pobjMWRef)
    End Sub

    Public Function GetExchangeId(ByVal pintLeg As Integer) As Integer
        If pintLeg < 0 OrElse pintLeg >= marrExchanges.Length Then Return -1
        Return marrExchanges(pintLeg)
    End Function

    Public Function GetMarketId(ByVal pintLeg As Integer) As Integer
        If pintLeg < 0 OrElse pintLeg >= marrMarkets.Length Then Return -1
        Return marrMarkets(pintLeg)
    End Function

    Public ReadOnly Property KeysTEM() As String()
        Get
            Return marrKeys
        End Get
    End Property

    Public ReadOnly Property IDs() As Integer()
        Get
            Return marrIds
        End Get
    End Property

    Public ReadOnly Property RowStates() As Integer()
        Get
            Return marrRowStates
        End Get
    End Property

    Public ReadOnly Property Tokens() As String()
        Get
            Return marrTokens
        End Get
    End Property

    Public Property PositionOnScreen() As Integer
        Get
            Return mintPositionOnScreen
        End Get
        Set(ByVal Value As Integer)
            mintPositionOnScreen = Value
        End Set
    End Property

    Public Property YPosition() As Integer
        Get
            Return mintYPosition
        End Get
        Set(ByVal Value As Integer)
            mintYPosition = Value
        End Set
    End Property

    Public ReadOnly Property FormulaContext() As EvaluationContext
        Get
            Return mobjFormulaContext
        End Get
    End Property
End Class
