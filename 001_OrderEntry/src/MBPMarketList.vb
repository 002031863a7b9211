''' <summary>
''' Maps market ids to the MBPFieldDataCollection for each market of one exchange, forming the
''' middle level between MBPExchangeList and the per-market field data. ExchangeId can be changed
''' after construction, and nothing checks it against the exchange ids held by the stored
''' collections. Add throws on a market id already present, while the Item setter adds or replaces.
''' The Item getter returns Nothing for an unknown id, and Remove of an unknown id does nothing.
''' </summary>
Public Class MBPMarketList
    Inherits Hashtable

#Region " Data Members "
    Private mintExchangeId As Integer
#End Region

#Region "Constructor"
    Public Sub New(ByVal pintExchangeId As Integer)
        Me.mintExchangeId = pintExchangeId
    End Sub
#End Region

#Region " Properties "
    Public Property ExchangeId() As Integer
        Get
            Return mintExchangeId
        End Get
        Set(ByVal Value As Integer)
            mintExchangeId = Value
        End Set
    End Property
#End Region

#Region " Methods "
    Public Overloads Sub Add(ByVal pintMarketId As Integer, ByVal pobjMBPFieldDataColl As MBPFieldDataCollection)
        MyBase.add(pintMarketId, pobjMBPFieldDataColl)
    End Sub

    Public Overloads Property Item(ByVal pintMarkeId As Integer) As MBPFieldDataCollection
        Get
            Return CType(MyBase.Item(pintMarkeId), MBPFieldDataCollection)
        End Get
        Set(ByVal Value As MBPFieldDataCollection)
            MyBase.Item(pintMarkeId) = Value
        End Set
    End Property

    Public Overloads Function Contains(ByVal pintMarketId As Integer) As Boolean
        Return MyBase.Contains(pintMarketId)
    End Function

    Public Overloads ReadOnly Property Values() As ICollection
        Get
            Return MyBase.Values
        End Get
    End Property

    Public Overloads Sub Remove(ByVal pintMarketId As Integer)
        MyBase.Remove(pintMarketId)
    End Sub
#End Region

End Class
