' Caches expiry-date lists and symbol lists per exchange and market in nested Hashtables.
' MyExpiryDatesHash keeps two parallel maps keyed by "exchange|market" text. One maps numeric
' dates to MyExpiryDates pairs, and the other maps trimmed, upper-cased text dates to the same
' pairs. Each inner table also holds the whole list under the key "ALL". The list methods must run
' first, because only they create the inner tables; Add and AddExpiryList drop entries for any
' exchange and market that has no table yet. MySymbols maps exchange id to market id to a symbol
' array.
Namespace UtilitiesHelper
''' <summary>
''' Pairs the numeric and text forms of one expiry date so that either form can be looked up from
''' the other.
''' </summary>
<Serializable()> Public Class MyExpiryDates
    Public LongExpiryDate As Long
    Public StringExpiryDate As String
End Class

<Serializable()> Public Class MyExpiryDatesHash
    ''' <summary>
    ''' The outer key is "exchange|market"; for example, exchange "5" with the default market gives
    ''' "5|-1". Each value is an inner Hashtable with Long keys plus the "ALL" entry.
    ''' </summary>
    Private mobjLongExpiryDates As New Hashtable
    Private mobjStringExpiryDates As New Hashtable

    ''' <summary>
    ''' Does nothing unless AddLongExpiryList has already created the inner table for this key. If
    ''' the numeric date is already present, both tables stay unchanged, so the first pair stored
    ''' for a date wins.
    ''' </summary>
    Public Sub Add(ByVal pobjMyExpiryDates As MyExpiryDates, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1")

        Dim objLongExpiryDates As Hashtable = mobjLongExpiryDates(pstrExchangeId & "|" & pstrMarketId)
        If objLongExpiryDates IsNot Nothing Then
            If objLongExpiryDates.Contains(pobjMyExpiryDates.LongExpiryDate) = False Then
                objLongExpiryDates.Add(pobjMyExpiryDates.LongExpiryDate, pobjMyExpiryDates)
                ' The text table is filled only if AddStringExpiryList has created it, so the two
                ' maps can hold different dates for the same key.
                Dim objStringExpiryDates As Hashtable = mobjStringExpiryDates(pstrExchangeId & "|" & pstrMarketId)
                ' Upper-cased and trimmed, as GetLongExpiryDate trims before looking up.
                ' Text with surrounding spaces stored here will still be found.
                If objStringExpiryDates IsNot Nothing Then
                    objStringExpiryDates.Add(pobjMyExpiryDates.StringExpiryDate.Trim.ToUpper, pobjMyExpiryDates)
                End If
            End If
        End If

    End Sub
    Public Sub AddLongExpiryList(ByVal pstrExpiryDatesList As String(), ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1")

        Dim objLongExpiryDates As Hashtable = mobjLongExpiryDates(pstrExchangeId & "|" & pstrMarketId)
        ' Inner tables are created only in the Else branch below, together with "ALL", so an
        ' existing table always has that key. A repeated call replaces the list but keeps the
        ' per-date entries.
        If objLongExpiryDates IsNot Nothing AndAlso objLongExpiryDates.Contains("ALL") Then ' if there are values in Hashtable
            objLongExpiryDates("ALL") = pstrExpiryDatesList
        Else
            objLongExpiryDates = New Hashtable
            mobjLongExpiryDates.Add(pstrExchangeId & "|" & pstrMarketId, objLongExpiryDates)
            objLongExpiryDates.Add("ALL", pstrExpiryDatesList)
        End If

    End Sub
    Public Sub AddStringExpiryList(ByVal pstrExpiryDatesList As String(), ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1")

        Dim objStringExpiryDates As Hashtable = mobjStringExpiryDates(pstrExchangeId & "|" & pstrMarketId)
        If objStringExpiryDates IsNot Nothing AndAlso objStringExpiryDates.Contains("ALL") Then
            objStringExpiryDates("ALL") = pstrExpiryDatesList
        Else
            objStringExpiryDates = New Hashtable
            mobjStringExpiryDates.Add(pstrExchangeId & "|" & pstrMarketId, objStringExpiryDates)
            objStringExpiryDates.Add("ALL", pstrExpiryDatesList)
        End If

    End Sub

    ''' <summary>
    ''' Treats the two arrays as parallel, with entry i of each describing one date. The loop runs
    ''' over the numeric array's length, so the text array must be at least as long. CLng throws on
    ''' text that is not a number. Each table skips keys it already holds, independently of the
    ''' other, and the "ALL" lists are not changed. For example, "1001" with " abc " stores one pair
    ''' under 1001 and "ABC".
    ''' </summary>
    Public Sub AddExpiryList(ByVal pstrLongExpiryDatesList As String(), ByVal pstrStringExpiryDatesList As String(), ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1")

        If pstrLongExpiryDatesList Is Nothing Then Exit Sub
        If pstrStringExpiryDatesList Is Nothing Then Exit Sub

        Dim objLongExpiryDates As Hashtable = mobjLongExpiryDates(pstrExchangeId & "|" & pstrMarketId)
        Dim objStringExpiryDates As Hashtable = mobjStringExpiryDates(pstrExchangeId & "|" & pstrMarketId)

        Dim intCount As Integer
        intCount = pstrLongExpiryDatesList.Length
        Dim objExpiryDates As MyExpiryDates
        For intLoop As Integer = 0 To intCount - 1
            objExpiryDates = New MyExpiryDates
            objExpiryDates.StringExpiryDate = pstrStringExpiryDatesList(intLoop)
            objExpiryDates.LongExpiryDate = CLng(pstrLongExpiryDatesList(intLoop))
            If objLongExpiryDates IsNot Nothing Then
                If objLongExpiryDates.Contains(objExpiryDates.LongExpiryDate) = False Then
                    objLongExpiryDates.Add(objExpiryDates.LongExpiryDate, objExpiryDates)
                End If
            End If

            If objStringExpiryDates IsNot Nothing Then
                If objStringExpiryDates.Contains(objExpiryDates.StringExpiryDate.Trim.ToUpper) = False Then
                    objStringExpiryDates.Add(objExpiryDates.StringExpiryDate.Trim.ToUpper, objExpiryDates)
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Returns "" when the key has no table or the date is unknown.
    ''' </summary>
    Public Function GetStringExpiryDate(ByVal plngLongExpiryDate As Long, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1") As String

        Dim objLongExpiryDates As Hashtable = mobjLongExpiryDates(pstrExchangeId & "|" & pstrMarketId)
        If objLongExpiryDates IsNot Nothing Then
            Dim objExpiryDates As MyExpiryDates = objLongExpiryDates(plngLongExpiryDate)
            If objExpiryDates IsNot Nothing Then
                Return objExpiryDates.StringExpiryDate
            End If
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Returns the numeric date as text, or "-1" when nothing matches. The lookup trims and
    ''' upper-cases like the stored keys, so " abc" finds "ABC".
    ''' </summary>
    Public Function GetLongExpiryDate(ByVal pstrStringExpiryDate As String, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1") As String

        Dim objStringExpiryDates As Hashtable = mobjStringExpiryDates(pstrExchangeId & "|" & pstrMarketId)
        If objStringExpiryDates IsNot Nothing Then
            Dim objExpiryDates As MyExpiryDates = objStringExpiryDates(pstrStringExpiryDate.Trim.ToUpper)
            If objExpiryDates IsNot Nothing Then
                Return CStr(objExpiryDates.LongExpiryDate)
            End If
        End If
        Return "-1"

    End Function
    ''' <summary>
    ''' The Integer ids are joined into the same text key, so exchange 5 with the default market
    ''' gives "5|-1" and matches entries stored with "5" and the default. Returns Nothing when no
    ''' table exists. Otherwise it returns the stored "ALL" array itself, so changing its elements
    ''' changes the cache.
    ''' </summary>
    Public Function GetStringExpiryDates(ByVal pintExchangeId As Integer, Optional ByVal pintMarketId As Integer = -1) As String()
        Dim objStringExpiryDates As Hashtable
        Dim objstrExpiryDates As String() = Nothing
        objStringExpiryDates = CType(mobjStringExpiryDates(pintExchangeId & "|" & pintMarketId), Hashtable)
        If objStringExpiryDates IsNot Nothing Then
            objstrExpiryDates = objStringExpiryDates("ALL")
        End If
        Return objstrExpiryDates
    End Function

    ''' <summary>
    ''' Works like GetStringExpiryDates but reads the numeric map, returning the list stored by
    ''' AddLongExpiryList.
    ''' </summary>
    Public Function GetLongExpiryDates(ByVal pintExchangeId As Integer, Optional ByVal pintMarketId As Integer = -1) As String()
        Dim objLongExpiryDates As Hashtable
        Dim objstrExpiryDates As String() = Nothing
        objLongExpiryDates = CType(mobjLongExpiryDates(pintExchangeId & "|" & pintMarketId), Hashtable)
        If objLongExpiryDates IsNot Nothing Then
            objstrExpiryDates = objLongExpiryDates("ALL")
        End If
        Return objstrExpiryDates
    End Function

End Class

<Serializable()> Friend Class MySymbols
    ''' <summary>
    ''' Maps exchange id to an inner Hashtable of market id to symbol array; the keys are boxed
    ''' Integers.
    ''' </summary>
    Private mobjSymbols As New Hashtable
    ''' <summary>
    ''' A second call for the same exchange and market replaces the earlier array.
    ''' </summary>
    Public Sub Add(ByVal pstrSymbols As String(), ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)

        Dim objMarketVsSymbol As Hashtable = mobjSymbols(pintExchangeId)
        If objMarketVsSymbol Is Nothing Then
            objMarketVsSymbol = New Hashtable
            mobjSymbols.Add(pintExchangeId, objMarketVsSymbol)
        End If
        Dim objSymbols As String() = objMarketVsSymbol(pintMarketId)
        If objSymbols Is Nothing Then
            objMarketVsSymbol.Add(pintMarketId, pstrSymbols)
        Else
            objMarketVsSymbol(pintMarketId) = pstrSymbols
        End If

    End Sub

    Public Function GetSymbols(ByVal pintExchangeId As Integer, Optional ByVal pintMarketId As Integer = -1) As String()
        Dim objMarketVsSymbol As Hashtable
        Dim objSymbols As String() = Nothing

        objMarketVsSymbol = mobjSymbols(pintExchangeId)
        If objMarketVsSymbol IsNot Nothing Then
            ' A market id of zero or below means "whatever the exchange has". A single loaded
            ' market is returned, while several markets or none give Nothing plus a trace line.
            ' For example, Add(a, 3, 7) followed by GetSymbols(3) returns a; after Add(b, 3, 8),
            ' the same call returns Nothing.
            If pintMarketId > 0 Then
                objSymbols = objMarketVsSymbol(pintMarketId)
            Else
                If objMarketVsSymbol.Count = 1 Then ' Exchange with a single market
                    Dim intKey As Integer
                    ' The table holds exactly one key here, so the loop runs once.
                    For Each intKey In objMarketVsSymbol.Keys
                        objSymbols = objMarketVsSymbol(intKey)
                    Next
                ElseIf objMarketVsSymbol.Count > 1 Then ' Exchange with several markets
                    Trace.WriteLine(" MySymbols.GetSymbols() : MarketId is Zero. Multiple Symbols exists for this Exchange : " & pintExchangeId)
                ElseIf objMarketVsSymbol.Count = 0 Then ' No Symbols are loaded
                    Trace.WriteLine(" MySymbols.GetSymbols() : Zero Symbols for this Exchange : " & pintExchangeId)
                End If
            End If
        End If
        Return objSymbols
    End Function

End Class

End Namespace
