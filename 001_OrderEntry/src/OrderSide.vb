''' <summary>
''' Side of an order as the number the server uses: Constants.General.BUY_VALUE ("1") and
''' SELL_VALUE ("2"). frmMDI.GetCurrentlySelectedScriptPrice takes 1 for the buy price, 2 for sell.
''' </summary>
Public Enum OrderSide As Integer
    Buy = 1
    Sell = 2
End Enum
