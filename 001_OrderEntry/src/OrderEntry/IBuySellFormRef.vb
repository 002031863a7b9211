' Lets a form register buy/sell controls and return the primary or secondary control for a given
' ControlType.
Namespace OrderEntry
Public Interface IBuySellFormRef
    Overloads Sub AddControl(ByVal pctlCurrentControl As BuySellControlBase)

    Function GetControl(ByVal pintControlType As IBuySellControl.ControlType) As BuySellControlBase

    Function GetSecondaryControl(ByVal pintControlType As IBuySellControl.ControlType) As BuySellControlBase

End Interface
End Namespace
