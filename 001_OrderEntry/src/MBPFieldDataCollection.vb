''' <summary>
''' Indexes MBPFieldData twice, once in the inherited table keyed by broadcast position and once in
''' a private table keyed by ActualPosition for GetItemByActualPosition. Add, the Item setter,
''' Remove and Clear each update both tables so the two indexes stay in step, and Add undoes its
''' first insert if the second fails. MinActualPosition and MaxActualPosition start at 100 and 0 and
''' only widen: adding positions 3 and 7 gives 3 and 7, and removing position 7 still leaves 7. An
''' empty collection therefore reports 100 and 0. Values returns a new copy whose indexes and bounds
''' are rebuilt from the current entries only.
''' </summary>
Public Class MBPFieldDataCollection
    Inherits Hashtable

#Region " Data Members "
    Private mobjDataInActualPosition As New Hashtable
    Private mintMinActualPosition As Integer = 100
    Private mintMaxActualPosition As Integer = 0
    Private mintExchangeId As Integer
    Private mintMarketId As Integer

#End Region

#Region "Constructor"
    Public Sub New(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        Me.mintExchangeId = pintExchangeId
        Me.mintMarketId = pintMarketId
    End Sub
#End Region

    Public ReadOnly Property MinActualPosition() As Integer
        Get
            Return mintMinActualPosition
        End Get
    End Property
    Public ReadOnly Property MaxActualPosition() As Integer
        Get
            Return mintMaxActualPosition
        End Get
    End Property
    Public Overloads Sub Add(ByVal pintKeyAsBroadcastPosition As Integer, ByVal value As MBPFieldData)
        '// Key : Broadcast Position
        ' Hashtable.Add throws on a duplicate key, so no two fields may share an actual position
        ' or a broadcast position.
        MyBase.Add(pintKeyAsBroadcastPosition, value)
        Try
            mobjDataInActualPosition.Add(value.ActualPosition, value)
        Catch
            MyBase.Remove(pintKeyAsBroadcastPosition)
            Throw
        End Try
        If value.ActualPosition < mintMinActualPosition Then mintMinActualPosition = value.ActualPosition
        If value.ActualPosition > mintMaxActualPosition Then mintMaxActualPosition = value.ActualPosition
    End Sub

    Public Overloads Property Item(ByVal pintKeyAsBroadcastPosition As Integer) As MBPFieldData
        Get
            Return CType(MyBase.Item(pintKeyAsBroadcastPosition), MBPFieldData)
        End Get
        Set(ByVal Value As MBPFieldData)
            Dim objOld As MBPFieldData = CType(MyBase.Item(pintKeyAsBroadcastPosition), MBPFieldData)
            If Not objOld Is Nothing Then mobjDataInActualPosition.Remove(objOld.ActualPosition)
            If Not Value Is Nothing Then
                mobjDataInActualPosition.Item(Value.ActualPosition) = Value
                If Value.ActualPosition < mintMinActualPosition Then mintMinActualPosition = Value.ActualPosition
                If Value.ActualPosition > mintMaxActualPosition Then mintMaxActualPosition = Value.ActualPosition
            End If
            MyBase.Item(pintKeyAsBroadcastPosition) = Value
        End Set
    End Property

    Public Overloads Function Contains(ByVal pintKeyAsBroadcastPosition As Integer) As Boolean
        Return MyBase.Contains(pintKeyAsBroadcastPosition)
    End Function

    Public Overloads ReadOnly Property Values() As MBPFieldDataCollection
        Get
            Dim objValues As New MBPFieldDataCollection(mintExchangeId, mintMarketId)
            For Each objEntry As DictionaryEntry In Me
                objValues.Add(CInt(objEntry.Key), CType(objEntry.Value, MBPFieldData))
            Next
            Return objValues
        End Get
    End Property

    Public Overloads Sub Remove(ByVal pintKeyAsBroadcastPosition As Integer)
        Dim objField As MBPFieldData = CType(MyBase.Item(pintKeyAsBroadcastPosition), MBPFieldData)
        If Not objField Is Nothing Then mobjDataInActualPosition.Remove(objField.ActualPosition)
        MyBase.Remove(pintKeyAsBroadcastPosition)
    End Sub

    Public Overloads Sub Clear()
        mobjDataInActualPosition.Clear()
        MyBase.Clear()
    End Sub

    Public Function GetItemByActualPosition(ByVal pintActualPosition As Integer) As MBPFieldData
        Return CType(mobjDataInActualPosition.Item(pintActualPosition), MBPFieldData)
    End Function

End Class
