Namespace LocalMarketWatch
''' <summary>
''' Collection class for the collection of MarketWatchTokens
''' and leg multiplier
''' </summary>
''' <remarks></remarks>
Public Class MarketWatchTokensCollection
    Inherits CollectionBase

#Region "Private variables"


#End Region 'Private variables


#Region "Constructor"


#End Region 'Constructor

#Region "Property functions"

    ''' <summary>
    ''' Indexer getting the marketwatch token for the given object id
    ''' </summary>
    ''' <value>Marketwatch token</value>
    ''' <returns>Marketwatch token</returns>
    ''' <remarks></remarks>
    Friend Default ReadOnly Property MarketWatchToken(ByVal pintId As Integer) As MarketWatchToken
        Get
            'check the List.Count
            If MyBase.List.Count > 0 Then
                'loop through the list object to get the
                'marketwatch token for the given id
                For lint As Int32 = 0 To MyBase.List.Count - 1
                    ' Every entry is a MarketWatchToken and never Nothing, because CollectionBase
                    ' rejects a null add. That is why the cast and the Id read need no guard.
                    Dim lobj As MarketWatchToken = MyBase.List.Item(lint)
                    ' The first entry in list order wins, so if two tokens share an Id, the later
                    ' one is never returned. The indexer is not public, so outside code looks up by
                    ' leg, token and row instead.
                    If pintId = lobj.Id Then Return lobj
                Next
            End If
            'return nothing if not found
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' indexer getting the marketwatchToken
    ''' based on LegId, Token and RowNumber
    ''' </summary>
    ''' <value>MarketWatchToken</value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public ReadOnly Property MarketWatchToken(ByVal pintLegId As Integer, ByVal pintToken As Integer, ByVal pintRowNo As Integer) As MarketWatchToken
        Get
            'check the List.Count
            If MyBase.List.Count > 0 Then
                'loop through the list object to get the
                'marketwatch token for the given leg, token and row
                For lint As Int32 = 0 To MyBase.List.Count - 1
                    Dim lobj As MarketWatchToken = MyBase.List.Item(lint)
                    ' All three keys must match. If the same leg, token and row was added twice,
                    ' the earliest one is returned.
                    If pintLegId = lobj.LegId AndAlso _
                        pintToken = lobj.Token AndAlso _
                        pintRowNo = lobj.RowNumber Then Return lobj
                Next
            End If
            'return nothing if not found
            Return Nothing
        End Get
    End Property
#End Region 'Property functions

#Region "Methods"
    ''' <summary>
    ''' Returns true if found otehrwise false for a 
    ''' given token
    ''' </summary>
    ''' <param name="pobjToken">MarketWatchToken</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal pobjToken As MarketWatchToken) As Boolean
        'return true false based on success or failure
        Return MyBase.List.Contains(pobjToken)
    End Function

    ''' <summary>
    ''' Returns true if found otehrwise false for a 
    ''' given objectId
    ''' </summary>
    ''' <param name="pintId">Integer</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal pintId As Integer) As Boolean
        'check the List.Count
        If MyBase.List.Count > 0 Then
            'loop through the list object to find the
            'marketwatch token with the given id
            For lint As Int32 = 0 To MyBase.List.Count - 1
                Dim lobj As MarketWatchToken = MyBase.List.Item(lint)
                ' This is a linear scan that stops at the first hit. An empty list skips the loop
                ' and returns False.
                If pintId = lobj.Id Then Return True
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns true if found otehrwise false for a 
    ''' given legid and rownumber
    ''' </summary>
    ''' <param name="pintLegId">Integer</param>
    ''' <param name="pintRowNumber">Integer</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal pintLegId As Integer, _
        ByVal pintRowNumber As Integer) As Boolean
        'check the List.Count
        If MyBase.List.Count > 0 Then
            'loop through the list object to find the
            'marketwatch token with the given leg and row
            For lint As Int32 = 0 To MyBase.List.Count - 1
                Dim lobj As MarketWatchToken = MyBase.List.Item(lint)
                ' Only leg and row are compared. Any token in that row of the leg gives True.
                If pintLegId = lobj.LegId AndAlso _
                    pintRowNumber = lobj.RowNumber Then Return True
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns true if found otehrwise false for a 
    ''' given legid and object id
    ''' </summary>
    ''' <param name="pintLegId">Integer</param>
    ''' <param name="plngMarketWatchToken">Long</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal pintLegId As Integer, _
        ByVal plngMarketWatchToken As Long) As Boolean
        'check the List.Count
        If MyBase.List.Count > 0 Then
            'loop through the list object to find the
            'marketwatch token with the given leg and id
            For lint As Int32 = 0 To MyBase.List.Count - 1
                Dim lobj As MarketWatchToken = MyBase.List.Item(lint)
                ' This compares the Id, not the Token. A call such as Contains(1, 2) with two
                ' Integers binds to the leg-and-row overload instead, so the second argument must
                ' be a Long (for example 2L) to reach this check.
                If pintLegId = lobj.LegId AndAlso _
                    plngMarketWatchToken = lobj.Id Then Return True
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns true if found otehrwise false for a 
    ''' given legid, ExchangeId, MarketId and plngtoken
    ''' </summary>
    ''' <param name="pintLegId">Integer</param>
    ''' <param name="pintExchangeId">Integer</param>
    ''' <param name="pintMarketId">Integer</param>
    ''' <param name="plngMarketWatchToken">Long</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal pintLegId As Integer, _
        ByVal pintExchangeId As Integer, _
        ByVal pintMarketId As Integer, _
        ByVal plngMarketWatchToken As Long) As Boolean
        'check the List.Count
        If MyBase.List.Count > 0 Then
            'loop through the list object to find the
            'marketwatch token with the given leg, token, exchange and segment
            For lint As Int32 = 0 To MyBase.List.Count - 1
                Dim lobj As MarketWatchToken = MyBase.List.Item(lint)
                ' Leg, token, exchange and segment must all match. The market id is compared
                ' against SegmentId.
                If pintLegId = lobj.LegId AndAlso _
                    plngMarketWatchToken = lobj.Token AndAlso _
                    pintExchangeId = lobj.ExchangeId AndAlso _
                    pintMarketId = lobj.SegmentId Then Return True
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Adds marketwatchtoken to the collection
    ''' </summary>
    ''' <param name="pobjMarketWatchToken">MarketWatchToken</param>
    ''' <returns>True when the token was added</returns>
    ''' <remarks></remarks>
    Public Function Add(ByVal pobjMarketWatchToken As MarketWatchToken) As Boolean
        'add the token and return whether it was added
        Return MyBase.List.Add(pobjMarketWatchToken) >= 0
    End Function

    ''' <summary>
    ''' Adds another collection to the same
    ''' </summary>
    ''' <param name="pobjMaketWatchTokenColl">MarketWatchTokensCollection</param>
    ''' <remarks></remarks>
    Public Sub Add(ByVal pobjMaketWatchTokenColl As MarketWatchTokensCollection)
        'check that the given collection has items
        If pobjMaketWatchTokenColl IsNot Nothing AndAlso _
            pobjMaketWatchTokenColl.Count > 0 Then
            ' The upper bound is read once, when the loop starts. If a collection is added to
            ' itself, its original items are appended once and the loop still ends. Entries
            ' already present are not filtered, so duplicates can arise.
            For lint As Integer = 0 To pobjMaketWatchTokenColl.Count - 1
                'add the object to this collection
                MyBase.List.Add(pobjMaketWatchTokenColl.InnerList(lint))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Removes market watch token
    ''' </summary>
    ''' <param name="pobjMarketWatchToken">is the instance of MarketWatchToken class</param>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal pobjMarketWatchToken As MarketWatchToken)
        'remove the object
        MyBase.List.Remove(pobjMarketWatchToken)
    End Sub

    ''' <summary>
    ''' Removes market watch token
    ''' </summary>
    ''' <param name="pintId">is the objectid</param>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal pintId As Integer)
        'check the List.Count
        If MyBase.List.Count > 0 Then
            'loop through the list object to find the
            'marketwatch token with the given id
            For lint As Int32 = 0 To MyBase.List.Count - 1
                Dim lobj As MarketWatchToken = MyBase.List.Item(lint)
                ' Only the first entry with this Id is removed. Exit For is needed because the
                ' removal shifts later items down while the loop bound stays fixed, so going on
                ' would read past the end of the list.
                If pintId = lobj.Id Then
                    'remove the object from the list
                    MyBase.List.Remove(lobj)
                    'exit the for loop
                    Exit For
                End If
            Next
        End If
    End Sub

#End Region 'Methods


End Class
End Namespace
