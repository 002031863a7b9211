'=========================================================================================================================================================
'Constants class is the list of all the constants required in the Screens.
'=========================================================================================================================================================

Public Class ScreensConstants
    Class DisplayColumnNamesConstants
        'These constants are for the servlets
        Public Shared loginName As String = "sa"
        Public Shared password As String = ""
        ''' <summary>
        ''' "|" and "~" are the same separators that GetUserScreenFieldsByCallingServlet writes, but
        ''' that encoder uses its own literals, so changing them here does not change its output.
        ''' </summary>
        Public Shared recordDelimiter As String = "|"
        Public Shared rowDelimiter As String = "~"
        Public Shared dateFormat As String = "4"
        Public Shared numberFormat As String = "2"
        Public Shared hiddenBit As String = "1"
        Public Shared rightBit As String = "1"
        Public Shared appendDate As String = "D"
        Public Shared appendNumber As String = "N"
        Public Shared appendAlphaNumeric As String = "A"
        Public Shared hiddenField As String = "H"
        Public Shared showField As String = "S"
        Public Shared rightAlignment As String = "R"
        Public Shared leftAlignment As String = "L"
        Public Shared NSEConstants As String = "N"
        Public Shared ZALVITROConstants As String = "B"
        Public Shared ANY_EXCHANGE As String = "0"
        Public Shared successConstants As String = "0"
        Public Shared failConstants As String = "1"
        Public Shared DataTypeCode As Integer = 6

    End Class

    ''' <summary>
    ''' Numeric type codes from 1 to 11; 0 is not used.
    ''' </summary>
    Class DataType
        Public Shared DATA_TYPE_STRING As Integer = 1
        Public Shared DATA_TYPE_INTEGER As Integer = 2
        Public Shared DATA_TYPE_DOUBLE As Integer = 3
        Public Shared DATA_TYPE_DATE As Integer = 4
        Public Shared DATA_TYPE_DATE_TIME As Integer = 5
        Public Shared DATA_TYPE_TIME As Integer = 6
        Public Shared DATA_TYPE_PURE_DATE As Integer = 7
        Public Shared DATA_TYPE_PURE_DATE_TIME As Integer = 8
        Public Shared DATA_TYPE_PURE_TIME As Integer = 9
        Public Shared DATA_TYPE_EXPIRY_DATE As Integer = 10
        Public Shared DATA_TYPE_BOOLEAN As Integer = 11
    End Class

    ''' <summary>
    ''' Each name is wrapped in dollar signs.
    ''' </summary>
    Class SFName
        Public Shared USER_NAME As String = "$User$"
        Public Shared BROKER_NAME As String = "$Broker$"
        Public Shared SYMBOL_NAME As String = "$Symbol$"
        Public Shared SERIES_NAME As String = "$Series$"
        Public Shared INSTRUMENT_NAME As String = "$Instrument$"
        Public Shared DERIVATIVE_SYMBOL_NAME As String = "$DerivativeSymbol$"
        Public Shared EXPIRY_DATE As String = "$ExpiryDate$"
        Public Shared STRIKE_PRICE As String = "$StrikePrice$"
        Public Shared OPTION_TYPE As String = "$OptionType$"
        Public Shared LOGIN_ID As String = "$LoginId$"
        Public Shared BACKOFFICE_ID As String = "$BackOfficeId$"
        Public Shared EXCHANGE As String = "$Exchange$"
        Public Shared MARKET As String = "$Market$"
        Public Shared SEGMENT As String = "$Segment$"
        Public Shared IDENTIFIER As String = "$Identifier$"
        Public Shared YEARLYHIGH As String = "$YearlyHigh$"
        Public Shared YEARLYLOW As String = "$YearlyLow$"
    End Class

    ''' <summary>
    ''' Positions derived from the format length. With "00000" the length is 5, which gives default
    ''' 4, removable 3, hidden 2, alignment 1 and exchange 0. The integers are stored in String
    ''' fields through implicit conversion.
    ''' </summary>
    Class SFTypePosition
        Public Shared FORMAT_FOR_TYPE_STRING As String = "00000" 'IF NEW FIELD IS ADDED JUST CHANGE THIS FORMAT AND IT AUTOMATICALLY CHANGES.
        ''' <summary>
        ''' Shared initializers run in the order written, so FORMAT_FOR_TYPE_STRING must stay above
        ''' the fields that read its length.
        ''' </summary>
        Public Shared TYPE_STRING_LENGTH As String = FORMAT_FOR_TYPE_STRING.Length
        Public Shared DEFAULT_POSITION As String = TYPE_STRING_LENGTH - 1
        Public Shared REMOVABLE_POSITION As String = TYPE_STRING_LENGTH - 2
        Public Shared HIDDEN_POSITION As String = TYPE_STRING_LENGTH - 3
        Public Shared ALIGNMENT_POSITION As String = TYPE_STRING_LENGTH - 4
        Public Shared EXCHANGE_POSITION As String = TYPE_STRING_LENGTH - 5
    End Class

    ''' <summary>
    ''' A screen field's alignment, from the alignment digit of its type: 0 left, 1 centre and 2
    ''' right; the values are those of HorizontalAlignment.
    ''' </summary>
    Enum Alignment
        ''' <summary>
        ''' The numbers equal those of System.Windows.Forms.HorizontalAlignment (Left 0, Right 1,
        ''' Center 2), so a value can be cast directly between the two.
        ''' </summary>
        Left = 0
        Right = 1
        Center = 2
    End Enum

End Class
