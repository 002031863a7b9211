' Holds the order's instrument, client, approval and flag fields on top of the shared OrderInfo
' base, and builds a short status text from the inherited Mode. Most string setters turn Nothing
' into an empty string and trim, so their getters never return Nothing. SegmentValue and Reason
' follow their own rules. Nothing here is validated beyond that, and the setters store values
' independently of one another.
Imports System.Text
Imports Utilities

Namespace OrderEntry
Public Class CashOrderInfo
    Inherits OrderEntry.OrderInfo

    ''' <summary>
    ''' Stored as given, including Nothing; no other property here is derived from it.
    ''' </summary>
    Private mobjSecurities As SecurityBase
    Private mstrSymbol As String = ""
    Private mstrSeries As String = ""
    Private mstrDisclosedVolumeRemaining As String = ""
    Private mblnDelivery As Boolean
    Private mstrAlphaChar As String = ""
    Private mblnBlockDeal As Boolean
    Private mstrActualApproverId As String = ""
    Private mblnBatchOrder As Boolean
    Private mblnProClientIndicator As Boolean
    Private mstrInstitutionalClient As String = ""
    Private mstrParticipantCode As String = ""
    ''' <summary>
    ''' Starts as "1" rather than empty, and the setter puts "1" back when given Nothing, so this
    ''' property never returns Nothing.
    ''' </summary>
    Private mstrSegmentValue As String = "1"
    Private mstrAdminUsId As String = ""
    ''' <summary>
    ''' Unlike the other string fields, this one has no initializer and its setter does no
    ''' normalising, so Reason can return Nothing or untrimmed text.
    ''' </summary>
    Private _Reason As String

    Public Property SecurityInfo() As SecurityBase
        Get
            Return mobjSecurities
        End Get
        Set(ByVal value As SecurityBase)
            mobjSecurities = value
        End Set
    End Property

    Public Property Symbol() As String
        Get
            Return mstrSymbol
        End Get
        Set(ByVal Value As String)
            ' Nothing is mapped to "" before Trim so the call cannot fail on a null reference. For
            ' example, "  ABC " is stored as "ABC". Every other string setter except SegmentValue
            ' and Reason uses this pattern.
            If Value Is Nothing Then Value = ""
            mstrSymbol = Value.Trim()
        End Set
    End Property
    Public Property Series() As String
        Get
            Return mstrSeries
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrSeries = Value.Trim()
        End Set
    End Property
    Public Property DisclosedVolumeRemaining() As String
        Get
            Return mstrDisclosedVolumeRemaining
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            ' Kept as text, so any numeric meaning is left to callers; whitespace-only input ends
            ' up as "".
            mstrDisclosedVolumeRemaining = Value.Trim()
        End Set
    End Property
    Public Property Delivery() As Boolean
        Get
            Return mblnDelivery
        End Get
        Set(ByVal value As Boolean)
            mblnDelivery = value
        End Set
    End Property
    Public Property BlockDeal() As Boolean
        Get
            Return mblnBlockDeal
        End Get
        Set(ByVal Value As Boolean)
            mblnBlockDeal = Value
        End Set
    End Property
    Public Property AlphaChar() As String
        Get
            Return mstrAlphaChar
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrAlphaChar = Value.Trim()
        End Set
    End Property
    Public Property ActualApproverId() As String
        Get
            Return mstrActualApproverId
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrActualApproverId = Value.Trim()
        End Set
    End Property
    Public Property BatchOrder() As Boolean
        Get
            Return mblnBatchOrder
        End Get
        Set(ByVal Value As Boolean)
            mblnBatchOrder = Value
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

    Public Property InstitutionalClient() As String
        Get
            Return mstrInstitutionalClient
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrInstitutionalClient = Value.Trim
        End Set
    End Property

    Public Property ParticipantCode() As String
        Get
            Return mstrParticipantCode
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrParticipantCode = Value.Trim
        End Set
    End Property

    Public Property SegmentValue() As String
        Get
            Return mstrSegmentValue
        End Get
        Set(ByVal value As String)
            ' Only Nothing is replaced; any other string is stored without trimming, so " 2" stays
            ' " 2".
            If value Is Nothing Then value = "1"
            mstrSegmentValue = value
        End Set
    End Property

    Public Property Reason() As String
        Get
            Return _Reason
        End Get
        Set(ByVal value As String)
            _Reason = value
        End Set
    End Property

    ''' <summary>
    ''' Add and Arbitrage both give " Order Submitted", and Edit gives " Order Submitted For
    ''' Modification ". Any other Mode value matches no Case and returns an empty string. The
    ''' returned text keeps its leading space, and the Edit text also keeps its trailing space.
    ''' </summary>
    Public Function GetFakeMessage() As String
        Dim lobjStringBuilder As New System.Text.StringBuilder

        Select Case Mode
            Case CashOrderEntry.MODES.Add, CashOrderEntry.MODES.Arbitrage
                lobjStringBuilder.Append(" Order Submitted")
            Case CashOrderEntry.MODES.Edit
                lobjStringBuilder.Append(" Order Submitted For Modification ")
        End Select

        Return lobjStringBuilder.ToString
    End Function

End Class
End Namespace
