' Holds the details of a derivatives or commodity order and cleans most text inputs by turning
' Nothing into an empty string and trimming. Setting InstrumentName also derives Segment from the
' instrument type, while Segment can be set directly, with numeric input translated through
' gobjUtilityEMS.GetSegmentId. Both setters write the same field, so whichever runs last decides
' the segment. An instrument name matching no known type leaves the segment as it was.
' GetFakeMessage builds a short status line from Exchange and Mode.
Option Strict Off
Option Explicit On 

Imports System.Text

Namespace OrderEntry
Public Class DerivativesOrderInfo
    Inherits OrderInfo
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Stays Nothing until ContractInfo is assigned; no other member here reads it.
    ''' </summary>
    Private mobjContract As Utilities.ContractBase
    ''' <summary>
    ''' String fields start as empty strings, so their getters return "" rather than Nothing before
    ''' any assignment.
    ''' </summary>
    Private mstrSymbol As String = ""
    Private mstrName As String = ""
    Private mblnDelivery As Boolean
    Private mstrInstrumentName As String = ""
    Private mstrExpiryDate As String = ""
    Private mstrStrikePrice As String = ""
    Private mstrOptionType As String = ""
    Private mstrGoodTillDate As String = ""
    Private mstrGoodTillCancel As String = ""
    ''' <summary>
    ''' Written by both the InstrumentName setter and the Segment setter, so their call order
    ''' changes the stored value.
    ''' </summary>
    Private mstrSegment As String = ""
    Private mblnProClientIndicator As Boolean
    Private mstrParticipantCode As String = ""
    Private mstrClientType As String = ""
    Private mstrSettlor As String = ""
    Private mstrUserRemarks As String = ""
    ''' <summary>
    ''' Unlike the other text fields, the RollOver setter stores its input unchanged, so this can
    ''' become Nothing or keep surrounding spaces.
    ''' </summary>
    Private mstrRollOver As String = ""

    Public Property ContractInfo() As Utilities.ContractBase
        Get
            Return mobjContract
        End Get
        Set(ByVal Value As Utilities.ContractBase)
            mobjContract = Value
        End Set
    End Property
    Public Property Symbol() As String
        Get
            Return mstrSymbol
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                Value = ""
            End If
            ' Example: " NIFTY " is stored as "NIFTY".
            mstrSymbol = Value.Trim
        End Set
    End Property
    Public Property Delivery() As Boolean
        Get
            Return mblnDelivery
        End Get
        Set(ByVal Value As Boolean)
            mblnDelivery = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return mstrName
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                Value = ""
            End If
            mstrName = Value.Trim
        End Set
    End Property

    Public Property InstrumentName() As String
        Get
            Return mstrInstrumentName
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                Value = ""
            End If
            mstrInstrumentName = Value.Trim

            ' Derives the segment from the instrument type. The branches are checked in order and
            ' the first match wins. If nothing matches, mstrSegment keeps whatever an earlier
            ' Segment or InstrumentName assignment left there. The comparisons use Value, which
            ' has not been trimmed, not the trimmed copy stored above.
            If Value = Constants.General.INSTRUMENT_TYPE_FUTURE_INDEX Or Value = Constants.General.INSTRUMENT_TYPE_FUTURE_STOCK Or Value = Constants.General.INSTRUMENT_TYPE_FUTURE_INT Then
                ' Index, stock and INT futures all share the futures segment.
                mstrSegment = Constants.General.SGT_FUTURES
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_OPTION_INDEX Or Value = Constants.General.INSTRUMENT_TYPE_OPTION_STOCK Then
                mstrSegment = Constants.General.SGT_OPTIONS
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_COMMODITY_CASH Then
                mstrSegment = Constants.General.SGT_COMM_CASH
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_COMMODITY_FUTURE Then
                mstrSegment = Constants.General.SGT_COMM_FUTURES
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_COMMODITY_OPTION Then
                mstrSegment = Constants.General.SGT_COMM_OPTIONS
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_COMM_FUT_BLN Then
                mstrSegment = Constants.General.SGT_COMM_FUTURES
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_COMM_FUT_MET Then
                mstrSegment = Constants.General.SGT_COMM_FUTURES
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_COMM_FUT_ENR Then
                mstrSegment = Constants.General.SGT_COMM_FUTURES
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_COMM_OPT_BLN Then
                mstrSegment = Constants.General.SGT_COMM_OPTIONS
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_COMM_OPT_MET Then
                mstrSegment = Constants.General.SGT_COMM_OPTIONS
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_COMM_OPT_ENR Then
                mstrSegment = Constants.General.SGT_COMM_OPTIONS
            End If
        End Set
    End Property

    Public Property ExpiryDate() As String
        Get
            Return mstrExpiryDate
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                Value = ""
            End If
            mstrExpiryDate = Value.Trim
        End Set
    End Property

    Public Property StrikePrice() As String
        Get
            Return mstrStrikePrice
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                Value = ""
            End If

            ' An empty or blank value is stored as "". Any negative number is replaced with "-1",
            ' so "-25.5" becomes "-1", while "120.5" stays "120.5". Non-numeric text makes CDbl
            ' throw, and the field is then left unchanged.
            If Value.Trim.Length > 0 AndAlso CDbl(Value) < 0 Then Value = "-1"
            mstrStrikePrice = Value.Trim
        End Set
    End Property

    Public Property OptionType() As String
        Get
            Return mstrOptionType
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                Value = ""
            End If
            mstrOptionType = Value.Trim
        End Set
    End Property

    Public Property GoodTillDate() As String
        Get
            Return mstrGoodTillDate
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                Value = ""
            End If
            mstrGoodTillDate = Value.Trim
        End Set
    End Property

    Public Property GoodTillCancel() As String
        Get
            Return mstrGoodTillCancel
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                Value = ""
            End If
            mstrGoodTillCancel = Value.Trim
        End Set
    End Property

    Public Property Segment() As String
        Get
            Return mstrSegment
        End Get
        Set(ByVal Value As String)
            ' Numeric input such as "2" is treated as an identifier and replaced with whatever
            ' GetSegmentId returns. Any other text is stored as given, without trimming.
            If Value IsNot Nothing AndAlso IsNumeric(Value) Then
                mstrSegment = gobjUtilityEMS.GetSegmentId(Value)
            Else
                ' Nothing is never passed on to GetSegmentId, because the IsNumeric check above is
                ' guarded by the null test.
                If Value Is Nothing Then
                    Value = ""
                End If
                mstrSegment = Value
            End If
        End Set
    End Property

    Public Property ProClientIndicator() As Boolean
        Get
            Return mblnProClientIndicator
        End Get
        Set(ByVal Value As Boolean)
            mblnProClientIndicator = Value
        End Set
    End Property

    Public Property ParticipantCode() As String
        Get
            Return mstrParticipantCode
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                Value = ""
            End If
            mstrParticipantCode = Value.Trim
        End Set
    End Property

    Public Property ClientType() As String
        Get
            Return mstrClientType
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                Value = ""
            End If
            mstrClientType = Value.Trim
        End Set
    End Property

    Public Property Settlor() As String
        Get
            Return mstrSettlor
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                Value = ""
            End If
            mstrSettlor = Value.Trim
        End Set
    End Property

    Public Property UserRemarks() As String
        Get
            Return mstrUserRemarks
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                Value = ""
            End If
            mstrUserRemarks = Value.Trim
        End Set
    End Property

    Public Property RollOver() As String
        Get
            Return mstrRollOver
        End Get
        Set(ByVal Value As String)
            ' No null-to-empty conversion or trimming happens here, so callers reading RollOver
            ' must allow for Nothing.
            mstrRollOver = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds the acknowledgement text shown before the exchange replies. Example: Exchange "NSE"
    ''' with Mode 2 gives "NSE :  Order Submitted For Modification ", with a double space because
    ''' both the separator and the phrase add one. Any Mode other than 1, 2 or 3 returns only "NSE :
    ''' ".
    ''' </summary>
    Public Function GetFakeMessage() As String
        Dim strBuilder As New StringBuilder
        strBuilder.Append(Exchange)
        strBuilder.Append(" : ")
        If Mode = 1 OrElse Mode = 3 Then  ''Mode 1 or 3 : New ,Mode 2 : Modification(Delete Order is not having dummy message)
            strBuilder.Append(" Order Submitted ")
        ElseIf Mode = 2 Then
            strBuilder.Append(" Order Submitted For Modification ")
        End If

        Return strBuilder.ToString
    End Function

End Class
End Namespace
