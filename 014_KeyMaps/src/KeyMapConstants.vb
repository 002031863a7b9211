''' <summary>
''' Holds fixed text keys as Shared ReadOnly String fields, so callers read them through the class
''' name without an instance, and each value is set once when the type initializes.
''' </summary>
Public Class KeyMapConstants
    Public Shared ReadOnly TOKEN As String = "TOKEN"
    Public Shared ReadOnly EXCHANGE As String = "EXCHANGE"
    Public Shared ReadOnly MARKET As String = "MARKET"
    Public Shared ReadOnly SEGMENT As String = "SEGMENT"
    Public Shared ReadOnly INSTRUMENT As String = "INSTRUMENT"
    Public Shared ReadOnly ORDERNUMBER As String = "ORDERNUMBER"
    Public Shared ReadOnly TRADENUMBER As String = "TRADENUMBER"
    Public Shared ReadOnly ID As String = "ID"
    Public Shared ReadOnly KEY As String = "KEY"
    Public Shared ReadOnly DELINTRA As String = "DELINTRA"
    Public Shared ReadOnly USERID As String = "USERID"
    Public Shared ReadOnly MPID As String = "MPID"
    Public Shared ReadOnly BQTY As String = "BQTY"
    Public Shared ReadOnly BVAL As String = "BVAL"
    Public Shared ReadOnly SQTY As String = "SQTY"
    Public Shared ReadOnly SVAL As String = "SVAL"
    Public Shared ReadOnly CFQTY As String = "CFQTY"
    Public Shared ReadOnly CFVAL As String = "CFVAL"
    Public Shared ReadOnly CFAVPR As String = "CFAVPR"
    Public Shared ReadOnly BFVAL As String = "BFVAL"
    Public Shared ReadOnly BFQTY As String = "BFQTY"
    Public Shared ReadOnly BFAVPR As String = "BFAVPR"
    Public Shared ReadOnly CMP As String = "CMP"
    Public Shared ReadOnly M2M As String = "M2M"
    ''' <summary>
    ''' The stored text here and in MTMPL differs from the field name ("P/L", "M2M+PL"), so text
    ''' built from the field name will not match the value.
    ''' </summary>
    Public Shared ReadOnly PROFITLOSS As String = "P/L"
    Public Shared ReadOnly MTMPL As String = "M2M+PL"
    Public Shared ReadOnly DEALER As String = "DEALER"
    ''' <summary>
    ''' From here on several values contain spaces or mixed case, unlike the upper-case single words
    ''' above, so an exact comparison must match them as written, e.g. "Total Price" or "MarketLot".
    ''' </summary>
    Public Shared ReadOnly TOTALQTY As String = "TOTAL QUANTITY"
    Public Shared ReadOnly TOTALPENDINGQTY As String = "TOTAL PENDING QTY"
    Public Shared ReadOnly TOTALVALUE As String = "TOTAL VALUE"
    Public Shared ReadOnly TOTALPRICE As String = "Total Price"
    Public Shared ReadOnly MARKETLOT As String = "MarketLot"
    Public Shared ReadOnly DealerID As String = "DEALER ID"
    Public Shared ReadOnly UniqueIdentifier As String = "UNIQUE IDENTIFIER"
    Public Shared ReadOnly CMPIndentifier As String = "CMP Identifier"
    Public Shared ReadOnly LTREPORATE As String = "LT Repo Rate"
    ''' <summary>
    ''' The constructor sets nothing; every member is Shared, so an instance carries no state of its
    ''' own.
    ''' </summary>
    Public Sub New()
    End Sub
End Class
