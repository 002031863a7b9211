Option Explicit On

''' <summary>
''' One equity or contract row of the security group screen. It sits in the search list (a hidden
''' Id column, then the visible columns) and, as a copy, in the assigned list, which shows its Text.
''' </summary>
Public Class SecurityContractItem
    Inherits System.Windows.Forms.ListViewItem

    Private mstrId As String
    Private mstrSymbol As String
    Private mstrSeries As String
    Private mstrInstrument As String
    Private mstrExpiryDate As String
    Private mstrStrikePrice As String
    Private mstrOptionType As String
    Private mstrMarketId As String

    ''' <summary>
    ''' An equity: columns Id (hidden), Symbol, Series.
    ''' </summary>
    Public Sub New(ByVal pstrId As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrMarketId As String)
        mstrId = pstrId
        mstrSymbol = pstrSymbol
        mstrSeries = pstrSeries
        mstrMarketId = pstrMarketId
        Me.Text = (pstrSymbol & " " & pstrSeries).Trim
        Me.SubItems.Add(pstrSymbol)
        Me.SubItems.Add(pstrSeries)
    End Sub

    ''' <summary>
    ''' A derivative or commodity contract: columns Id (hidden), Symbol, Instrument, Expiry Date,
    ''' Strike Price, Option Type.
    ''' </summary>
    Public Sub New(ByVal pstrId As String, ByVal pstrInstrument As String, ByVal pstrSymbol As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrMarketId As String)
        mstrId = pstrId
        mstrInstrument = pstrInstrument
        mstrSymbol = pstrSymbol
        mstrExpiryDate = pstrExpiryDate
        mstrStrikePrice = pstrStrikePrice
        mstrOptionType = pstrOptionType
        mstrMarketId = pstrMarketId
        Me.Text = (pstrInstrument & " " & pstrSymbol & " " & pstrExpiryDate & " " & pstrStrikePrice & " " & pstrOptionType).Trim
        Me.SubItems.Add(pstrSymbol)
        Me.SubItems.Add(pstrInstrument)
        Me.SubItems.Add(pstrExpiryDate)
        Me.SubItems.Add(pstrStrikePrice)
        Me.SubItems.Add(pstrOptionType)
    End Sub

    Public ReadOnly Property Id() As String
        Get
            Return mstrId
        End Get
    End Property

    Public ReadOnly Property Symbol() As String
        Get
            Return mstrSymbol
        End Get
    End Property

    Public ReadOnly Property Series() As String
        Get
            Return mstrSeries
        End Get
    End Property

    Public ReadOnly Property Instrument() As String
        Get
            Return mstrInstrument
        End Get
    End Property

    Public ReadOnly Property ExpiryDate() As String
        Get
            Return mstrExpiryDate
        End Get
    End Property

    Public ReadOnly Property StrikePrice() As String
        Get
            Return mstrStrikePrice
        End Get
    End Property

    Public ReadOnly Property OptionType() As String
        Get
            Return mstrOptionType
        End Get
    End Property

    Public ReadOnly Property MarketId() As String
        Get
            Return mstrMarketId
        End Get
    End Property

End Class
