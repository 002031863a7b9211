' Loads the column-name map of each exchange and market contract table from a SQL Server masters
' database into MyContractFieldName objects. Callers look these objects up by the exchange and
' market pair. The controller's constructor first lists the distinct pairs, then builds one map
' per pair by matching each String property name against the upper-cased CommonName values. It
' stores each map in the collection under "exchange|market". A database error stops loading, and
' the pairs stored so far stay in the collection.
Imports System.Data.SqlClient
Imports System.Reflection

''' <summary>
''' The actual column names of one exchange and market's contract table, keyed by the common
''' names of MyContractFieldNameMap (TableName, ID, Token ...). The controllers fill every String
''' property from the row whose CommonName is the property's name, ignoring case; "0" or "-999"
''' marks a column the table lacks.
''' </summary>
<Serializable()> _
Public Class MyContractFieldName
    Public Property TableName As String
    Public Property Id As String
    Public Property Token As String
    Public Property InstrumentName As String
    Public Property Symbol As String
    Public Property ExpiryDate As String
    Public Property StrikePrice As String
    Public Property OptionType As String
    Public Property Series As String
    Public Property DisplayExpiryDate As String
    Public Property BoardLotQuantity As String
    Public Property TickSize As String
    Public Property Name As String
    Public Property PQFactor As String
    Public Property TradingUnit As String
    Public Property SequenceId As String
    Public Property Numerator As String
    Public Property Denominator As String
    ' Debt, repo and mutual-fund tables name these further columns when their map has them.
    Public Property ISIN As String
    Public Property SecurityType As String
    Public Property SettlementType As String
    Public Property Transferable As String
    Public Property RepoTenure As String
    Public Property MaturityDate As String
    Public Property DisplayMaturityDate As String
    Public Property SchemeCode As String
    Public Property SchemeName As String
    Public Property AMCCode As String
    Public Property SchemeType As String
    Public Property ExchangeId As Integer
    Public Property MarketId As Integer
End Class

''' <summary>The field-name maps of every exchange and market pair, keyed "exchange|market".</summary>
<Serializable()> _
Public Class MyContractFieldNameColl
    Private ReadOnly mobjItems As New Hashtable

    Public Sub Add(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pobjFieldName As MyContractFieldName)
        ' The key joins the two ids, so exchange 1 and market 3 give "1|3". Assigning through the
        ' indexer replaces an earlier map for the same pair, where Hashtable.Add would throw.
        mobjItems(pintExchangeId & "|" & pintMarketId) = pobjFieldName
    End Sub

    ''' <summary>Nothing when the pair has no map.</summary>
    Default Public ReadOnly Property Item(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As MyContractFieldName
        Get
            ' The key is built the same way as in Add. A missing key makes the Hashtable return
            ' Nothing, which CType passes through.
            Return CType(mobjItems(pintExchangeId & "|" & pintMarketId), MyContractFieldName)
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return mobjItems.Count
        End Get
    End Property
End Class

''' <summary>
''' The SQL Server twin of MyContractFieldController: reads MyContractFieldNameMap from the
''' masters database on the local SQL Server instance.
''' </summary>
<Serializable()> _
Public Class MyContractFieldControllerSQL
    Private ReadOnly mobjMyContractInfoNameColl As New MyContractFieldNameColl

    Public Sub New(ByVal pobjConnection As SqlConnection)
        ' With no connection the collection stays empty, so every lookup returns Nothing.
        If pobjConnection Is Nothing Then Return
        ' The pairs are buffered so that the first reader is closed before GetValues opens its own
        ' reader on the same connection. A SqlConnection without multiple active result sets
        ' allows only one open reader at a time.
        Dim lobjPairs As New List(Of Integer())
        Try
            Using lobjCommand As SqlCommand = pobjConnection.CreateCommand()
                lobjCommand.CommandText = " SELECT DISTINCT ExchangeId, MarketId FROM MyContractFieldNameMap "
                Using lobjReader As SqlDataReader = lobjCommand.ExecuteReader()
                    Do While lobjReader.Read()
                        lobjPairs.Add(New Integer() {CInt(lobjReader("ExchangeId")), CInt(lobjReader("MarketId"))})
                    Loop
                End Using
            End Using
            For Each lintPair As Integer() In lobjPairs
                Dim lobjFieldName As MyContractFieldName = GetValues(pobjConnection, lintPair(0), lintPair(1))
                If lobjFieldName IsNot Nothing Then mobjMyContractInfoNameColl.Add(lintPair(0), lintPair(1), lobjFieldName)
            Next
        Catch ex As Exception
            ' The error is only traced and not rethrown, so the object is still built with a
            ' partial or empty collection.
            Trace.WriteLine("Error in MyContractFieldControllerSQL : " & ex.Message)
        End Try
    End Sub

    Public ReadOnly Property MyContractInfoNameColl() As MyContractFieldNameColl
        Get
            Return mobjMyContractInfoNameColl
        End Get
    End Property

    Public Function GetMyContractFieldNames(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As MyContractFieldName
        Return mobjMyContractInfoNameColl.Item(pintExchangeId, pintMarketId)
    End Function

    Private Function GetValues(ByVal pobjConnection As SqlConnection, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As MyContractFieldName
        Dim lobjNames As New Hashtable
        Using lobjCommand As SqlCommand = pobjConnection.CreateCommand()
            lobjCommand.CommandText = " SELECT CommonName, ActualName FROM MyContractFieldNameMap WHERE ExchangeId = @ExchangeId AND MarketId = @MarketId"
            lobjCommand.Parameters.AddWithValue("@ExchangeId", pintExchangeId)
            lobjCommand.Parameters.AddWithValue("@MarketId", pintMarketId)
            Using lobjReader As SqlDataReader = lobjCommand.ExecuteReader()
                Do While lobjReader.Read()
                    ' Keys are trimmed and upper-cased so that matching ignores case and
                    ' surrounding spaces. ActualName is kept untrimmed, and a repeated CommonName
                    ' keeps the last value read.
                    lobjNames(lobjReader("CommonName").ToString.Trim.ToUpper) = lobjReader("ActualName").ToString()
                Loop
            End Using
        End Using
        ' A pair with no rows gives Nothing, and the constructor then leaves it out of the
        ' collection.
        If lobjNames.Count = 0 Then Return Nothing
        Dim lobjFieldName As New MyContractFieldName
        For Each lobjProperty As PropertyInfo In GetType(MyContractFieldName).GetProperties()
            If lobjProperty.PropertyType Is GetType(String) Then
                ' The property Token, for example, reads the key "TOKEN". A property with no
                ' matching row gets Nothing. The type check skips the Integer properties
                ' ExchangeId and MarketId, which are set from the arguments below.
                lobjProperty.SetValue(lobjFieldName, lobjNames(lobjProperty.Name.ToUpper), Nothing)
            End If
        Next
        lobjFieldName.ExchangeId = pintExchangeId
        lobjFieldName.MarketId = pintMarketId
        Return lobjFieldName
    End Function
End Class
