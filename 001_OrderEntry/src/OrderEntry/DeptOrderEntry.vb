' Holds the fields of an order built on a Utilities.BOND contract on top of the shared OrderInfo
' base, as plain get/set properties. Unlike CashOrderInfo, the setters store values unchanged, and
' the string fields start as Nothing rather than empty. Assigning DeptContract copies the
' contract's Symbol, ExpiryDate and Segment into this object. Those three properties therefore
' reflect the last contract set, unless they are assigned again afterwards.
Namespace OrderEntry
Public Class DeptOrderEntry
    Inherits OrderEntry.OrderInfo

    Private mobjDeptContract As Utilities.BOND
    Private _ClientType As String
    Private _SettlementType As Integer
    ''' <summary>
    ''' Kept as a raw 64-bit number that starts at zero; this class does no date conversion or range
    ''' check.
    ''' </summary>
    Private _GoodTillDate As Int64
    ''' <summary>
    ''' Value and DisclosedValue are set independently; nothing here keeps the disclosed amount
    ''' within Value.
    ''' </summary>
    Private _Value As Decimal
    Private _DisclosedValue As Decimal
    Private _AON As Boolean
    Private _EstConsideration As Decimal
    Private _EstYieldToMaturity As Decimal
    Private _AdminUSID As Int64
    Private _Symbol As String
    Private _ExpiryDate As String
    Private _Segment As String
    Private _NegotitatingClients As String

    Public Property ClientType As String
        Get
            Return _ClientType
        End Get
        Set(value As String)
            _ClientType = value
        End Set
    End Property

    Public Property SettlementType() As Integer
        Get
            Return _SettlementType
        End Get
        Set(ByVal value As Integer)
            _SettlementType = value
        End Set
    End Property

    Public Property GoodTillDate() As Int64
        Get
            Return _GoodTillDate
        End Get
        Set(ByVal value As Int64)
            _GoodTillDate = value
        End Set
    End Property

    Public Property Value() As Decimal
        Get
            Return _Value
        End Get
        Set(ByVal value As Decimal)
            _Value = value
        End Set
    End Property

    Public Property DisclosedValue() As Decimal
        Get
            Return _DisclosedValue
        End Get
        Set(ByVal value As Decimal)
            _DisclosedValue = value
        End Set
    End Property

    Public Property AON() As Boolean
        Get
            Return _AON
        End Get
        Set(ByVal value As Boolean)
            _AON = value
        End Set
    End Property

    Public Property EstConsideration() As Decimal
        Get
            Return _EstConsideration
        End Get
        Set(ByVal value As Decimal)
            _EstConsideration = value
        End Set
    End Property

    Public Property EstYieldToMaturity() As Decimal
        Get
            Return _EstYieldToMaturity
        End Get
        Set(ByVal value As Decimal)
            _EstYieldToMaturity = value
        End Set
    End Property

    Public Property DeptContract() As Utilities.BOND
        Get
            Return mobjDeptContract
        End Get
        Set(ByVal value As Utilities.BOND)
            ' The reference is stored even when it is Nothing, but the guard below then skips the
            ' copy. Symbol, ExpiryDate and Segment keep whatever they held before.
            mobjDeptContract = value

            If (Not mobjDeptContract Is Nothing) Then
                ' The values are copied at assignment time, so later changes on the contract
                ' object do not show here. Later writes to these three properties also make them
                ' differ from the contract.
                Me.Symbol = mobjDeptContract.Symbol
                Me.ExpiryDate = mobjDeptContract.ExpiryDate

                Me.Segment = mobjDeptContract.Segment
            End If
        End Set
    End Property

    Public Property AdminUSID() As Int64
        Get
            Return _AdminUSID
        End Get
        Set(ByVal value As Int64)
            _AdminUSID = value
        End Set
    End Property

    ''' <summary>
    ''' Can be set directly or filled in by assigning DeptContract; whichever assignment runs last
    ''' wins.
    ''' </summary>
    Public Property Symbol() As String
        Get
            Return _Symbol
        End Get
        Set(ByVal value As String)
            _Symbol = value
        End Set
    End Property

    Public Property ExpiryDate() As String
        Get
            Return _ExpiryDate
        End Get
        Set(ByVal value As String)
            _ExpiryDate = value
        End Set
    End Property

    Public Property Segment() As String
        Get
            Return _Segment
        End Get
        Set(ByVal value As String)
            _Segment = value
        End Set
    End Property

    Public Property NegotitatingClients() As String
        Get
            Return _NegotitatingClients
        End Get
        Set(ByVal value As String)
            _NegotitatingClients = value
        End Set
    End Property
End Class
End Namespace
