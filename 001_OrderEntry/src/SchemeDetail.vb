''' <summary>
''' Holds one scheme's installment limits and schedule as plain settable properties, with no checks,
''' so minimums are not kept below maximums.
''' </summary>
Public Class SchemeDetail

    Public Property SIP_SCHEMECODE As String

    Public Property SIP_FREQUENCY As String

    ''' <summary>
    ''' All dates are held in one unparsed string.
    ''' </summary>
    Public Property SIP_DATES As String

    Public Property SIP_MINIMUM_INSTALLMENT_AMOUNT As Long

    Public Property SIP_MAXIMUM_INSTALLMENT_AMOUNT As Long

    Public Property SIP_MINIMUM_INSTALLMENT_NUMBERS As Long

    Public Property SIP_MAXIMUM_INSTALLMENT_NUMBERS As Long

    Public Property SIP_MULTIPLIER_AMOUNT As Long

End Class
