''' <summary>
''' Reads arbitrage transaction data through the shared Portfolio request path. Each shared function
''' builds its own one-entry parameter lists and passes them to getRecordHelperShared, so no
''' instance or earlier call is needed, and a server error comes back as an exception. List filters
''' by portfolio using the APDAPID key from ArbitragePortfolioDetails. GetListOfCashAndFuturePrice
''' sends the given token string unchanged under Tokens.
''' </summary>
Public Class ArbitrageTransaction
    Inherits Portfolio

    Private mintATID As Integer
    Private mintATPrimaryPortfolioID As Integer
    Private mintATSecondaryPortfolioID As Integer
    Private mintATAmount As Double
    Private mintATLotSize As Integer

    Private Const f_Tokens As String = "Tokens"

    Private Const URL_List_ArbitrageTransaction As String = "ListArbitrageTransaction"
    Private Const URL_List_Cash_And_FuturePrice As String = "ListCashAndFuturePrice"

    Sub New()
    End Sub


    Sub New(ByVal pintATID As Integer, ByVal pintATPrimaryPortfolioID As Integer, ByVal pintATSecondaryPortfolioID As Integer, ByVal pintATAmount As Double, ByVal pintATLotSize As Integer)

        mintATID = pintATID
        mintATPrimaryPortfolioID = pintATPrimaryPortfolioID
        mintATSecondaryPortfolioID = pintATSecondaryPortfolioID
        mintATAmount = pintATAmount
        mintATLotSize = pintATLotSize
    End Sub

    ''' <summary>
    ''' Reuses the parent-portfolio key from ArbitragePortfolioDetails, so transactions are filtered
    ''' the same way detail rows are.
    ''' </summary>
    Shared Function List(ByVal pstrId As String) As RecordSplitter.RecordHelper

        Try
            Dim lobjParamNames As New ArrayList
            Dim lobjParamValues As New ArrayList
            lobjParamNames.Add(ArbitragePortfolioDetails.f_ApId)
            lobjParamValues.Add(pstrId)
            Return getRecordHelperShared(URL_List_ArbitrageTransaction, lobjParamNames, lobjParamValues)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the raw reply; reading the price rows out of it is left to the caller.
    ''' </summary>
    Shared Function GetListOfCashAndFuturePrice(ByVal pstrCSVTokens As String) As RecordSplitter.RecordHelper

        Try
            Dim lobjParamNames As New ArrayList
            Dim lobjParamValues As New ArrayList
            lobjParamNames.Add(f_Tokens)
            lobjParamValues.Add(pstrCSVTokens)
            Return getRecordHelperShared(URL_List_Cash_And_FuturePrice, lobjParamNames, lobjParamValues)
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
