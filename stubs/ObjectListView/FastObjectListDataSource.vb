' Stand-in for the FasTradeListview/ObjectListView list view library: the data source that holds
' a fast list's model objects, in list order, and the ones that pass its filters.
Namespace FasTradeListview

    Public Class FastObjectListDataSource
        Private ReadOnly mobjListView As ObjectListView
        Friend ReadOnly FullList As New ArrayList
        Friend ReadOnly FilteredList As New ArrayList
        Friend Filters As TextMatchFilter()

        Public Sub New(ByVal listView As ObjectListView)
            mobjListView = listView
        End Sub

        ''' <summary>True when the model object passes every filter set on the list.</summary>
        Public Function CheckFilter(ByVal modelObject As Object) As Boolean
            If Filters Is Nothing Then Return True
            For Each f In Filters
                If f IsNot Nothing AndAlso Not f.Filter(modelObject) Then Return False
            Next
            Return True
        End Function

        Public Sub SetObjects(ByVal collection As IEnumerable)
            FullList.Clear()
            If collection IsNot Nothing Then
                For Each o In collection
                    FullList.Add(o)
                Next
            End If
            ApplyFilters()
        End Sub

        ''' <summary>New objects go to the top of the list.</summary>
        Public Sub InsertObject(ByVal modelObject As Object)
            FullList.Insert(0, modelObject)
            If CheckFilter(modelObject) Then FilteredList.Insert(0, modelObject)
        End Sub

        Public Sub RemoveObject(ByVal modelObject As Object)
            FullList.Remove(modelObject)
            FilteredList.Remove(modelObject)
        End Sub

        Public Sub ApplyFilters()
            FilteredList.Clear()
            For Each o In FullList
                If CheckFilter(o) Then FilteredList.Add(o)
            Next
        End Sub
    End Class

End Namespace
