' Keeps in-memory lookups of expiry dates and symbols per exchange and market.
' MyExpiryDatesSQLHash holds, for each "ExchangeId|MarketId" key, one table keyed by numeric
' expiry and one keyed by upper-cased text. Both tables share the same MyExpiryDatesSQL records
' and also carry the full list under "ALL". AddLongExpiryList and AddStringExpiryList must run
' first for a key, because Add and AddExpiryList only fill tables that already exist. MySymbolsSQL
' nests symbol arrays by exchange, then by market.
#If LogSCR = 0 Then
Option Explicit On
Option Strict On
#End If
Imports SQLite.NET
Namespace UtilitiesHelper
#Region " Structure MyExSelranexKey "


    ''' <summary>
    ''' Structure for containing ExchangeId and MarketId.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Structure MyExSelranexKey
        Dim ExchangeId As Int32
        Dim MarketId As Int32
    End Structure

    ''' <summary>
    ''' Structure for containing ExchangeId and MarketId.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Structure MyExSelranexKeySQL
        Dim ExchangeId As Int32
        Dim MarketId As Int32
    End Structure

#End Region

#Region "Class ManageExpiryDates"

    ''' <summary>
    ''' Pairs one expiry's numeric and text forms. Add and AddExpiryList store the same instance in
    ''' both tables of MyExpiryDatesSQLHash, so a lookup by either form yields the other.
    ''' </summary>
    <Serializable()> Friend Class MyExpiryDatesSQL
        Public LongExpiryDate As Int64
        Public StringExpiryDate As String
    End Class
#End Region

#Region " Class MyExpiryDatesSQLHash "

    ''' <summary>
    ''' Class for storing Long and String expiry dates from database to collection hash.
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> Friend Class MyExpiryDatesSQLHash
        'Key - "ExchangeId|MarketId", Value - Hash of expiry dates of the same exchange id and market id.
        Private mobjLongExpiryDates As Hashtable = New Hashtable()
        ''' <summary>
        ''' Mirrors the numeric table with trimmed, upper-cased text keys. A key's inner table
        ''' exists only after AddStringExpiryList, so text lookups fail until then.
        ''' </summary>
        Private mobjStringExpiryDates As Hashtable = New Hashtable()

        ''' <summary>
        ''' A record whose numeric date is already present is dropped entirely, so the text table is
        ''' not touched either. Nothing is stored when AddLongExpiryList has not yet run for the
        ''' key.
        ''' </summary>
        Public Sub Add(ByVal pobjMyExpiryDatesSQL As MyExpiryDatesSQL, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1")
            Dim lhstbLongExpiryDates As Hashtable
            Dim lhstbStringDates As Hashtable

            lhstbLongExpiryDates = CType(mobjLongExpiryDates(pstrExchangeId & "|" & pstrMarketId), Hashtable)
            If Not lhstbLongExpiryDates Is Nothing AndAlso Not lhstbLongExpiryDates.Contains(pobjMyExpiryDatesSQL.LongExpiryDate) Then
                lhstbLongExpiryDates.Add(pobjMyExpiryDatesSQL.LongExpiryDate, pobjMyExpiryDatesSQL)
                ' The text table is filled only when AddStringExpiryList has created it. The
                ' upper-cased key makes text lookups ignore case.
                lhstbStringDates = CType(mobjStringExpiryDates(pstrExchangeId & "|" & pstrMarketId), Hashtable)
                If Not lhstbStringDates Is Nothing Then
                    lhstbStringDates.Add(pobjMyExpiryDatesSQL.StringExpiryDate.Trim.ToUpper, pobjMyExpiryDatesSQL)
                End If
            End If
        End Sub

        ''' <summary>
        ''' The first call for a key creates its inner table with the list under "ALL". Later calls
        ''' replace only that list and leave date records added by Add or AddExpiryList in place.
        ''' </summary>
        Public Sub AddLongExpiryList(ByVal pstrExpiryDatesList() As String, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1")
            Dim lhstbLongExpiryDates As Hashtable

            lhstbLongExpiryDates = CType(mobjLongExpiryDates(pstrExchangeId & "|" & pstrMarketId), Hashtable)
            If lhstbLongExpiryDates Is Nothing OrElse Not lhstbLongExpiryDates.Contains("ALL") Then
                lhstbLongExpiryDates = New Hashtable()
                mobjLongExpiryDates.Add(pstrExchangeId & "|" & pstrMarketId, lhstbLongExpiryDates)
                lhstbLongExpiryDates.Add("ALL", pstrExpiryDatesList)
            Else
                lhstbLongExpiryDates("ALL") = pstrExpiryDatesList
            End If
        End Sub

        ''' <summary>
        ''' Works like AddLongExpiryList, but for the text table. Creating that table here is what
        ''' lets Add and AddExpiryList store text keys.
        ''' </summary>
        Public Sub AddStringExpiryList(ByVal pstrExpiryDatesList() As String, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1")
            Dim lhstbStringDates As Hashtable

            lhstbStringDates = CType(mobjStringExpiryDates(pstrExchangeId & "|" & pstrMarketId), Hashtable)
            If lhstbStringDates Is Nothing OrElse Not lhstbStringDates.Contains("ALL") Then
                lhstbStringDates = New Hashtable()
                mobjStringExpiryDates.Add(pstrExchangeId & "|" & pstrMarketId, lhstbStringDates)
                lhstbStringDates.Add("ALL", pstrExpiryDatesList)
            Else
                lhstbStringDates("ALL") = pstrExpiryDatesList
            End If
        End Sub

        ''' <summary>
        ''' Method for storing the expiry dates in arrays.
        ''' </summary>
        ''' <param name="pstrLongExpiryDatesList">Contains a list of long expiry dates.</param>
        ''' <param name="pstrStringExpiryDatesList">Contains a list of string expiry dates.</param>
        ''' <param name="pstrExchangeId"></param>
        ''' <param name="pstrMarketId"></param>
        ''' <remarks></remarks>
        Public Sub AddExpiryList(ByVal pstrLongExpiryDatesList() As String, ByVal pstrStringExpiryDatesList() As String, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1")
            Dim lhstbLongExpiryDates, lhstbStringExpiryDates As Hashtable

            'Exchange Id : Market Id - Null
            If pstrLongExpiryDatesList Is Nothing OrElse pstrStringExpiryDatesList Is Nothing Then Exit Sub

            lhstbLongExpiryDates = CType(mobjLongExpiryDates(pstrExchangeId & "|" & pstrMarketId), Hashtable)
            lhstbStringExpiryDates = CType(mobjStringExpiryDates(pstrExchangeId & "|" & pstrMarketId), Hashtable)

            Dim lintCount As Integer
            Dim lobjMyExpiryDatesSQL As MyExpiryDatesSQL

            ' Pairs the two lists by position and loops over the numeric list's length, so the
            ' text list must be at least that long. Each numeric entry must convert with CLng. The
            ' "ALL" lists are not changed here.
            lintCount = pstrLongExpiryDatesList.Length
            For lindexCounter As Integer = 0 To lintCount - 1
                lobjMyExpiryDatesSQL = New MyExpiryDatesSQL

                lobjMyExpiryDatesSQL.StringExpiryDate = pstrStringExpiryDatesList(lindexCounter)
                lobjMyExpiryDatesSQL.LongExpiryDate = CLng(pstrLongExpiryDatesList(lindexCounter))

                ' Each table skips duplicates on its own. With numeric list {"10","10"} and text
                ' list {"A","B"}, the numeric table keeps only the "A" record under 10, while the
                ' text table holds both "A" and "B".
                If Not lhstbLongExpiryDates Is Nothing Then
                    If Not lhstbLongExpiryDates.Contains(lobjMyExpiryDatesSQL.LongExpiryDate) Then _
                                        lhstbLongExpiryDates.Add(lobjMyExpiryDatesSQL.LongExpiryDate, lobjMyExpiryDatesSQL)
                End If

                If Not lhstbStringExpiryDates Is Nothing Then
                    If Not lhstbStringExpiryDates.Contains(lobjMyExpiryDatesSQL.StringExpiryDate.Trim.ToUpper) Then _
                                     lhstbStringExpiryDates.Add(lobjMyExpiryDatesSQL.StringExpiryDate.Trim.ToUpper, lobjMyExpiryDatesSQL)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Returns "" when the key has no table or the date was never added. The lookup uses the
        ''' Long value, which matches the Int64 keys stored by Add and AddExpiryList.
        ''' </summary>
        Public Function GetStringExpiryDate(ByVal plngLongExpiryDate As Long, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1") As String
            Dim lhstbLongExpiryDates As Hashtable
            Dim lobjMyExpiryDatesSQL As MyExpiryDatesSQL

            lhstbLongExpiryDates = CType(mobjLongExpiryDates(pstrExchangeId & "|" & pstrMarketId), Hashtable)
            If Not lhstbLongExpiryDates Is Nothing Then
                lobjMyExpiryDatesSQL = CType(lhstbLongExpiryDates(plngLongExpiryDate), MyExpiryDatesSQL)
                If Not lobjMyExpiryDatesSQL Is Nothing Then Return lobjMyExpiryDatesSQL.StringExpiryDate
            End If

            Return ""
        End Function

        ''' <summary>
        ''' The text is trimmed and upper-cased before lookup, so " a1 " finds a record added as
        ''' "A1". The numeric date comes back as text, or "-1" when it is not found.
        ''' </summary>
        Public Function GetLongExpiryDate(ByVal pstrStringExpiryDate As String, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1") As String
            Dim lhstbStringExpiryDates As Hashtable
            Dim lobjMyExpiryDatesSQL As MyExpiryDatesSQL

            lhstbStringExpiryDates = CType(mobjStringExpiryDates(pstrExchangeId & "|" & pstrMarketId), Hashtable)
            If Not lhstbStringExpiryDates Is Nothing Then
                lobjMyExpiryDatesSQL = CType(lhstbStringExpiryDates(pstrStringExpiryDate.Trim.ToUpper), MyExpiryDatesSQL)
                If Not lobjMyExpiryDatesSQL Is Nothing Then Return CStr(lobjMyExpiryDatesSQL.LongExpiryDate)
            End If

            Return "-1"
        End Function

        ''' <summary>
        ''' The Integer ids are turned into the same "ExchangeId|MarketId" key the string overloads
        ''' build, so exchange 2 with the default market gives "2|-1". Returns Nothing when no list
        ''' was stored.
        ''' </summary>
        Public Function GetStringExpiryDates(ByVal pintExchangeId As Integer, Optional ByVal pintMarketId As Integer = -1) As String()
            Dim lstrStringExpiryDates() As String = Nothing
            Dim lhstbStringExpiryDates As Hashtable

            lhstbStringExpiryDates = CType(mobjStringExpiryDates(CStr(pintExchangeId) & "|" & CStr(pintMarketId)), Hashtable)
            If Not lhstbStringExpiryDates Is Nothing Then lstrStringExpiryDates = CType(lhstbStringExpiryDates("ALL"), String())

            Return lstrStringExpiryDates
        End Function

        ''' <summary>
        ''' Numeric counterpart of GetStringExpiryDates: returns the array stored under "ALL" by
        ''' AddLongExpiryList, or Nothing.
        ''' </summary>
        Public Function GetLongExpiryDates(ByVal pintExchangeId As Integer, Optional ByVal pintMarketId As Integer = -1) As String()
            Dim lhstbLongExpiryDates As Hashtable
            Dim lstrLongExpiryDates() As String = Nothing

            lhstbLongExpiryDates = CType(mobjLongExpiryDates(CStr(pintExchangeId) & "|" & CStr(pintMarketId)), Hashtable)
            If Not lhstbLongExpiryDates Is Nothing Then lstrLongExpiryDates = CType(lhstbLongExpiryDates("ALL"), String())

            Return lstrLongExpiryDates
        End Function
    End Class

#End Region

#Region "MySymbolsSQL Class"

    <Serializable()> Friend Class MySymbolsSQL
        ''' <summary>
        ''' Outer keys are exchange ids. Each value is a Hashtable mapping a market id to that
        ''' market's symbol array.
        ''' </summary>
        Private mobjSymbols As Hashtable = New Hashtable

        ''' <summary>
        ''' Creates the exchange's inner table on first use. An array already stored for the market
        ''' is replaced, not merged.
        ''' </summary>
        Public Sub Add(ByVal pstrSymbols() As String, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
            Dim lhstbMarketSymbols As Hashtable

            lhstbMarketSymbols = CType(mobjSymbols(pintExchangeId), Hashtable)
            If lhstbMarketSymbols Is Nothing Then
                lhstbMarketSymbols = New Hashtable()
                mobjSymbols.Add(pintExchangeId, lhstbMarketSymbols)
            End If

            Dim larrSymbols() As String
            larrSymbols = CType(lhstbMarketSymbols(pintMarketId), String())

            If larrSymbols Is Nothing Then
                lhstbMarketSymbols.Add(pintMarketId, pstrSymbols)
            Else
                lhstbMarketSymbols(pintMarketId) = pstrSymbols
            End If
        End Sub

        Public Function GetSymbols(ByVal pintExchangeId As Integer, Optional ByVal pintMarketId As Integer = -1) As String()
            Dim lhstbMarketSymbols As Hashtable
            Dim larrSymbols() As String = Nothing
            Dim lintMarketId As Integer

            lhstbMarketSymbols = CType(mobjSymbols(pintExchangeId), Hashtable)
            If Not lhstbMarketSymbols Is Nothing Then
                ' A positive market id is looked up directly. Zero or negative ids, including the
                ' default -1, resolve only when the exchange has exactly one market, whose array
                ' is returned. With two or more markets, Nothing is returned after a trace line.
                If pintMarketId > 0 Then
                    larrSymbols = CType(lhstbMarketSymbols(pintMarketId), String())
                Else
                    If lhstbMarketSymbols.Count = 1 Then
                        ' The loop body runs once, since Count is 1 here.
                        For Each lintMarketId In lhstbMarketSymbols.Keys
                            larrSymbols = CType(lhstbMarketSymbols(lintMarketId), String())
                        Next
                    ElseIf lhstbMarketSymbols.Count > 1 Then
                        Trace.WriteLine(" MySymbolsSQL.GetSymbols() : MarketId is Zero. Multiple Symbols exists for this Exchange : " & pintExchangeId)
                    ElseIf lhstbMarketSymbols.Count = 0 Then
                        Trace.WriteLine(" MySymbolsSQL.GetSymbols() : Zero Symbols for this Exchange : " & pintExchangeId)
                    End If
                End If
            End If

            Return larrSymbols
        End Function

    End Class
#End Region
End Namespace
