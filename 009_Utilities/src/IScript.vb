' Declares the members a script exposes: symbol, name and numeric ids, exchange and market ids,
' default order values typed as strings, board lot quantity and price decimal places.
#If LogSCR = 0 Then
Option Explicit On
Option Strict On
#End If

Public Interface IScript
    Property Symbol() As String
    Property Name() As String
    Property Id() As Long
    Property Token() As Long
    Property ExchangeId() As Integer
    Property MarketId() As Integer

    Property defaultDQ() As String
    Property defaultQTY() As String
    Property defaultPrice() As String
    Property defaultProtPer() As String
    Property IsDefaultOrdSettings() As Boolean
    Property BoardLotQuantity() As Long
    ''' <summary>Digits after the decimal point in the script's prices.</summary>
    Property DecimalLocator() As Integer
End Interface
