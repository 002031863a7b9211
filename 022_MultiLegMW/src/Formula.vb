''' <summary>
''' Computes the standard normal cumulative distribution by summing the erf power series until a
''' term falls below GlobalsModule.ITERATION_LIMIT. A recursive factorial supplies each term's
''' denominator. A density function and a rounding helper sit alongside.
''' </summary>
Public Class Formula
    Public Function StandardNormalCumulativeDistribution(ByVal pDistribution As Double) As Double

        Dim d As Double, N1 As Double, FN As Double, NDIST As Double
        ' The nonzero start only lets the first loop test pass.
        Dim T As Double = 0.0002
        Dim NCDF As Double, NFACT, R As Double
        Dim limit As Double = 0

        ' Beyond plus or minus 4 the result is clamped to 1 or 0 instead of summing the series.
        If pDistribution >= 4 Then
            Return 1
        End If
        If pDistribution <= -4 Then
            Return 0
        End If

        ' Phi(x) = 0.5(1 + erf(x/√2)), so R is x/√2 and d is erf's 2/√π factor.
        R = pDistribution / Math.Sqrt(2)
        d = 2 / Math.Sqrt(Math.PI)

        Do While (Math.Abs(T) >= GlobalsModule.ITERATION_LIMIT)
            ' Term k is (-1)^k R^(2k+1) / ((2k+1) k!); k=0 gives R and k=1 gives -R³/3.
            N1 = Math.Pow(-1, limit) * Math.Pow(R, 2 * limit + 1)
            NFACT = (2 * limit + 1) * Factorial(limit)
            T = N1 / NFACT
            FN = FN + T
            NDIST = d * FN
            limit = limit + 1
        Loop
        ' For x=0, R is 0, the first term is 0 and the loop stops, giving 0.5.
        NCDF = 0.5 * (1 + NDIST)       ' Area from minus infinity to pDistribution
        Return NCDF

    End Function
    '=========================================================================='
    'Recursive calculation of factorial (n!) 
    'N! = N * (N-1)!
    '=========================================================================='
    Public Function Factorial(ByVal n As Double) As Double

        ' Recursion stops only on exactly 0, so n must be a whole number of at least 0.
        If (n = 0) Then Return 1

        Return n * Factorial(n - 1)

    End Function

    Public Shared Function StandardNormalProbabilityDensity(ByVal pdblValue As Double) As Double

        Return Math.Exp(-0.5 * pdblValue * pdblValue) / Math.Sqrt(2 * Math.PI)

    End Function
    Public Shared Function RoundOff(ByVal pdblValue As Double, ByVal pintNumberOfDecimals As Integer) As String

        ' Math.Round rounds midpoints to even by default, and the Double is converted to String on
        ' return.
        Return Math.Round(pdblValue, pintNumberOfDecimals)

    End Function
End Class
