''' <summary>
''' The prices of one price type that order slicing keeps per contract key
''' (frmOrderSlicing.DynamicMBPDataCollection). No caller reads a member of it yet.
''' </summary>
Public Class PriceTypePrices

End Class
