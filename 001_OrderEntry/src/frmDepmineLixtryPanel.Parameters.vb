' Declares, inside the partial form, the index positions of order parameters and the signatures of
' two event handlers for sending orders.
Option Strict Off
Option Explicit On

Partial Public Class frmDepmineLixtryPanel
    Inherits GUI.cmpForm

    Public Enum DEPTParameters
        Token = 0
        Destination = 1
        Market = 2
        Symbol = 3
        Volume = 4
        Price = 5
        DisclosedVolume = 6
        BackOfficeId = 7
        BuySellIndicator = 8
        AlphaChar = 9
        ActualApproverId = 10
        VolumeRemaining = 11
        DisclosedVolumeRemaining = 12
        AdminUsId = 13
        UserId = 14
        LoginId = 15
        BatchOrder = 16
        ProClientIndicator = 17
        ''' <summary>
        ''' No member has value 18, so the numbering skips from 17 to 19.
        ''' </summary>
        GoodTillDate = 19
        GoodTillTime = 20
        IOC = 21
        TransactionCode = 22
        OrderId = 23
        OrderNumber = 24
        Source = 25
        Segment = 26
        Value = 27
        DisclosedValue = 28
        AON = 29
        SettlementType = 30
        EstAccruedInterest = 31
        EstConsideration = 32
        EstYieldToMaturity = 33
        ClientType = 34
        NegotiatingClients = 35
        RowState = 36
        ''' <summary>
        ''' Equals one more than the highest index, RowState at 36, rather than the number of named
        ''' members.
        ''' </summary>
        NO_OF_PARAMETERS = 37
    End Enum

    Public Delegate Sub ForceFullOrderSentEventHandler(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
    ''' <summary>
    ''' Carries a single flag telling whether the order was sent.
    ''' </summary>
    Public Delegate Sub OrderSentEventHandler(ByVal pblnOrderSent As Boolean)

End Class
