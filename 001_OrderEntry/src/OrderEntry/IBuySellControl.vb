' Pairs each change event with a receive method, so buy/sell controls can announce back-office id
' and quantity changes and accept them from others; ControlType separates cash controls from
' futures controls.
Namespace OrderEntry

Public Interface IBuySellControl
    Event BackOfficeIdChanged(ByRef pobjBuySellControl As BuySellControlBase, ByVal pstrBackOfficeId As String)
    Sub ReceiveBackOfficeIdChange(ByVal pstrBackOfficeId As String)

    Event QuantityChanged(ByRef pobjBuySellControl As BuySellControlBase, ByVal pstrQuantity As String)
    Sub ReceiveQuantityChange(ByVal pstrQuantity As String)

    Enum ControlType
        CashControl = 1
        FuturesControl = 2
    End Enum
End Interface
End Namespace
