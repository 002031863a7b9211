''' <summary>
''' For Trade Modification
''' </summary>
Public Class TradeModification

    ''' <summary>
    ''' Each field is read and written only through its matching property below, and the setters
    ''' check nothing, so zero, negative or out-of-range values are stored exactly as given.
    ''' </summary>
    Private _ModifiedQty As Integer
    Private _BuySellIndicator As Short
    ''' <summary>
    ''' An unassigned Char holds Chr(0), so an unset value reads the same as an explicit null
    ''' character.
    ''' </summary>
    Private _IntrdayDeliver As Char
    Private _SegmentID As Short
    ''' <summary>
    ''' This stays Nothing until SDID is assigned, so readers must allow for a null string.
    ''' </summary>
    Private _SDID As String

    Public Property ModifiedQty() As Integer
        Get
            Return _ModifiedQty
        End Get
        Set(ByVal Value As Integer)
            _ModifiedQty = Value
        End Set
    End Property

    Public Property BuySellIndicator() As Short
        Get
            Return _BuySellIndicator
        End Get
        Set(ByVal Value As Short)
            _BuySellIndicator = Value
        End Set
    End Property

    Public Property IntrdayDeliver() As Char
        Get
            Return _IntrdayDeliver
        End Get
        Set(ByVal Value As Char)
            _IntrdayDeliver = Value
        End Set
    End Property

    Public Property SegmentID() As Short
        Get
            Return _SegmentID
        End Get
        Set(ByVal Value As Short)
            _SegmentID = Value
        End Set
    End Property

    Public Property SDID() As String
        Get
            Return _SDID
        End Get
        Set(ByVal Value As String)
            _SDID = Value
        End Set
    End Property

End Class
