''' <summary>
''' Maps exchange ids to MBPMarketList objects through typed wrappers over the inherited Hashtable.
''' Add throws on an exchange id already present, while the Item setter adds or replaces. The Item
''' getter returns Nothing for an unknown id, and Remove of an unknown id does nothing. Values is
''' the table's own live collection of market lists.
''' </summary>
Public Class MBPExchangeList
    Inherits Hashtable
  
    Public Sub New()
    End Sub

    Public Overloads Sub Add(ByVal pintExchangeId As Integer, ByVal pobjMBPMarketList As MBPMarketList)
        MyBase.add(pintExchangeId, pobjMBPMarketList)
    End Sub

    Public Overloads Property Item(ByVal pintExchangeId As Integer) As MBPMarketList
        Get
            Return CType(MyBase.Item(pintExchangeId), MBPMarketList)
        End Get
        Set(ByVal Value As MBPMarketList)
            MyBase.Item(pintExchangeId) = Value
        End Set
    End Property

    Public Overloads Function Contains(ByVal pintExchangeId As Integer) As Boolean
        Return MyBase.Contains(pintExchangeId)
    End Function

    Public Overloads ReadOnly Property Values() As ICollection
        Get
            Return MyBase.Values
        End Get
    End Property

    Public Overloads Sub Remove(ByVal pintExchangeId As Integer)
        MyBase.Remove(pintExchangeId)
    End Sub
End Class
