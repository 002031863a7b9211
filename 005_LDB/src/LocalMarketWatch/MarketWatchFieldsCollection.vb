' A typed list of MarketWatchField objects built on CollectionBase, with lookups by Id, by leg and
' field pair, by display name, and by position. Each keyed lookup, Contains check and the Id-based
' Remove walks the list from the start and stops at the first match, so with duplicate keys the
' earliest added entry wins. Lookups return Nothing, and Contains returns False, when no entry
' matches.
Imports LDB
Imports ZALRORO.Infrastructure.MDSInterfaces
Imports ZALRORO
Imports ZALRORO.ITSMDS

Namespace LocalMarketWatch

    ''' <summary>
    ''' These are Fields of Market Watch
    ''' </summary>
    ''' <remarks></remarks>
    Public Class MarketWatchFieldsCollection
        Inherits CollectionBase
        ''' <summary>
        ''' Indexing with a single Integer matches on Id, not on position, so coll(3) finds the
        ''' field whose Id is 3; use Item for positional access.
        ''' </summary>
        Public Default ReadOnly Property MarketWatchField(ByVal pintId As Integer) As MarketWatchField
            Get
                If Me.List.Count > 0 Then
                    For zintIndex As Integer = 0 To Me.List.Count - 1
                        If (pintId = CType(Me.List(zintIndex), MarketWatchField).Id) Then Return CType(Me.List(zintIndex), MarketWatchField)
                    Next
                End If
                Return Nothing
            End Get
        End Property
        ''' <summary>
        ''' Both keys must match: a lookup of (2, 7) skips an entry with LegId 2 and FieldId 8.
        ''' </summary>
        Public Default ReadOnly Property MarketWatchField(ByVal pintLegId As Integer, ByVal pintFieldId As Integer) As MarketWatchField
            Get
                If Me.List.Count > 0 Then
                    For zintIndex As Integer = 0 To Me.List.Count - 1
                        If pintLegId = CType(Me.List(zintIndex), MarketWatchField).LegId AndAlso pintFieldId = CType(Me.List(zintIndex), MarketWatchField).FieldId Then
                            Return CType(Me.List(zintIndex), MarketWatchField)
                        End If
                    Next
                End If
                Return Nothing
            End Get
        End Property

        Public Default ReadOnly Property MarketWatchField(ByVal pstrColumnName As String) As MarketWatchField
            Get
                If Me.List.Count > 0 Then
                    For zintIndex As Integer = 0 To Me.List.Count - 1
                        ' Both sides are trimmed and upper-cased before comparing, so " bid "
                        ' matches a DisplayName of "Bid".
                        If pstrColumnName.Trim.ToUpper = CType(MyBase.List(zintIndex), MarketWatchField).DisplayName.Trim.ToUpper Then
                            Return CType(Me.List(zintIndex), MarketWatchField)
                        End If
                    Next
                End If
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' Zero-based position in insertion order; an index outside the list throws from the
        ''' underlying list.
        ''' </summary>
        Public Function Item(ByVal pintSequenceNo As Integer) As MarketWatchField
            Return CType(Me.List(pintSequenceNo), MarketWatchField)
        End Function
        Public Function Contains(ByVal pobjField As MarketWatchField) As Boolean
            ' Uses the underlying list's equality check on the object itself, whereas the Integer
            ' overload compares Id values.
            Return (Me.List.Contains(pobjField))
        End Function
        Public Function Contains(ByVal pintId As Integer) As Boolean
            If Me.List.Count > 0 Then
                For zintIndex As Integer = 0 To Me.List.Count - 1
                    If (pintId = CType(Me.List(zintIndex), MarketWatchField).Id) Then Return True
                Next
            End If
            Return False
        End Function
        Public Function Contains(ByVal pintLegId As Integer, ByVal pintFieldId As Integer) As Boolean
            If Me.List.Count > 0 Then
                For zintIndex As Integer = 0 To Me.List.Count - 1
                    If pintLegId = CType(Me.List(zintIndex), MarketWatchField).LegId AndAlso pintFieldId = CType(Me.List(zintIndex), MarketWatchField).FieldId Then
                        Return True
                    End If
                Next
            End If
            Return False
        End Function

        Public Function Add(ByVal pobjMarketWatchField As MarketWatchField) As Boolean
            ' IList.Add returns the new index, so this is True whenever the add succeeds;
            ' duplicates are not checked.
            Return (Me.List.Add(pobjMarketWatchField) >= 0)
        End Function
        Public Sub Remove(ByVal pobjMarketWatchField As MarketWatchField)
            Me.List.Remove(pobjMarketWatchField)
        End Sub
        Public Sub Remove(ByVal pintId As Integer)
            If Me.List.Count > 0 Then
                For zintIndex As Integer = 0 To Me.List.Count - 1
                    If (pintId = CType(Me.List(zintIndex), MarketWatchField).Id) Then
                        ' Only the first matching entry is removed, and the loop exits at once
                        ' because removal shifts later items down.
                        Me.List.Remove(CType(Me.List(zintIndex), MarketWatchField))
                        Exit Sub
                    End If
                Next
            End If
        End Sub
    End Class

End Namespace
