''' <summary>
''' The inputs of one option valuation, in the units BlackScholes takes: prices in rupees, interest
''' rate, dividend yield and volatility in percent, time to expiry in days. ActualValue is the
''' option's market price, from which the implied volatility is searched.
''' </summary>
Public Class OptionCalculator
    Public Property SpotPrice As Double
    Public Property StrikePrice As Double
    Public Property Volatility As Double
    Public Property IntrestRate As Double
    Public Property DividentYield As Double
    Public Property TimeToExpiry As Double
    Public Property ActualValue As Double
End Class

''' <summary>
''' Option values and Greeks of an OptionCalculator through the Black-Scholes model (European), and
''' the day count to an expiry date. Being a module of MultiLegMW, its functions are called by name
''' wherever MultiLegMW is imported.
''' </summary>
Public Module CalculatorUtils
    Private Const CALL_OPTION As String = "Call"
    Private Const PUT_OPTION As String = "Put"
    Private Const EUROPEAN As Integer = 0
    ''' <summary>Largest price gap, in rupees, accepted as a match by the implied volatility search.</summary>
    Private Const IMPLIED_VOLATILITY_TOLERANCE As Double = 0.01
    Private Const IMPLIED_VOLATILITY_ITERATIONS As Long = 100

    ''' <summary>Whole days from today to the expiry date; 0 on or after expiry.</summary>
    Public Function CalculateDay(ByVal pdtExpiry As Date) As Double
        Return Math.Max(0, (pdtExpiry.Date - Date.Today).Days)
    End Function

    Public Function CallPrice(ByVal pobjCalculator As OptionCalculator) As Double
        Return Price(CALL_OPTION, pobjCalculator)
    End Function

    Public Function PutPrice(ByVal pobjCalculator As OptionCalculator) As Double
        Return Price(PUT_OPTION, pobjCalculator)
    End Function

    Public Function CallDelta(ByVal pobjCalculator As OptionCalculator) As Double
        Return Greeks(CALL_OPTION, pobjCalculator).GetDelta
    End Function

    Public Function PutDelta(ByVal pobjCalculator As OptionCalculator) As Double
        Return Greeks(PUT_OPTION, pobjCalculator).GetDelta
    End Function

    Public Function CallGamma(ByVal pobjCalculator As OptionCalculator) As Double
        Return Greeks(CALL_OPTION, pobjCalculator).GetGamma
    End Function

    Public Function PutGamma(ByVal pobjCalculator As OptionCalculator) As Double
        Return Greeks(PUT_OPTION, pobjCalculator).GetGamma
    End Function

    Public Function CallVega(ByVal pobjCalculator As OptionCalculator) As Double
        Return Greeks(CALL_OPTION, pobjCalculator).GetVega
    End Function

    Public Function PutVega(ByVal pobjCalculator As OptionCalculator) As Double
        Return Greeks(PUT_OPTION, pobjCalculator).GetVega
    End Function

    Public Function CallTheta(ByVal pobjCalculator As OptionCalculator) As Double
        Return Greeks(CALL_OPTION, pobjCalculator).GetTheta
    End Function

    Public Function PutTheta(ByVal pobjCalculator As OptionCalculator) As Double
        Return Greeks(PUT_OPTION, pobjCalculator).GetTheta
    End Function

    Public Function CallRho(ByVal pobjCalculator As OptionCalculator) As Double
        Return Greeks(CALL_OPTION, pobjCalculator).GetRho
    End Function

    Public Function PutRho(ByVal pobjCalculator As OptionCalculator) As Double
        Return Greeks(PUT_OPTION, pobjCalculator).GetRho
    End Function

    ''' <summary>Volatility, in percent, at which the call is worth ActualValue.</summary>
    Public Function CallVolatility(ByVal pobjCalculator As OptionCalculator) As Double
        Return ImpliedVolatility(CALL_OPTION, pobjCalculator)
    End Function

    Public Function PutVolatility(ByVal pobjCalculator As OptionCalculator) As Double
        Return ImpliedVolatility(PUT_OPTION, pobjCalculator)
    End Function

    Private Function Price(ByVal pstrType As String, ByVal pobjCalculator As OptionCalculator) As Double
        With pobjCalculator
            Return New BlackScholes().CalculateOptionPrice(pstrType, EUROPEAN, .SpotPrice, .StrikePrice, .TimeToExpiry, .IntrestRate, .DividentYield, .Volatility)
        End With
    End Function

    Private Function Greeks(ByVal pstrType As String, ByVal pobjCalculator As OptionCalculator) As BlackScholes
        Dim lobjModel As New BlackScholes()
        With pobjCalculator
            lobjModel.CalculateGreeks(pstrType, EUROPEAN.ToString, .SpotPrice, .StrikePrice, .TimeToExpiry, .IntrestRate, .DividentYield, .Volatility, -1, -1)
        End With
        Return lobjModel
    End Function

    Private Function ImpliedVolatility(ByVal pstrType As String, ByVal pobjCalculator As OptionCalculator) As Double
        With pobjCalculator
            Return New BlackScholes().CalculateImpliedVolatality1(pstrType, EUROPEAN, .SpotPrice, .StrikePrice, .TimeToExpiry, .IntrestRate, .DividentYield, .ActualValue, IMPLIED_VOLATILITY_TOLERANCE, IMPLIED_VOLATILITY_ITERATIONS)
        End With
    End Function
End Module
