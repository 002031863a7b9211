' Keeps, for each exchange and market ID pair, a record that maps common field names such as
' TableName, Token or TickSize to the names stored for that pair in the SQLite table
' MyContractFieldNameMap. The public constructor first makes sure the table exists. If it does
' not, the constructor creates it and seeds 234 rows for 13 pairs. It then reads every distinct
' pair, builds one MyContractFieldName per pair by reflection and adds it to a collection keyed by
' both IDs. After construction, lookups use only that in-memory collection, so rows written to the
' table later are not seen by an existing controller. Errors are written to Trace and not thrown
' to the caller, so a failed step shows up only as a missing or partly filled mapping.
Option Strict Off
Imports System.Reflection
Imports Finisar.SQLite

''' <summary>
''' Marked Serializable, so its one field, the collection, is serialized with it; that also needs
''' MyContractFieldNameColl and the MyContractFieldName objects inside it to be serializable.
''' </summary>
<Serializable()> Public Class MyContractFieldController

#Region "Members Field"

    ''' <summary>
    ''' Holds one MyContractFieldName per exchange and market pair. It starts empty and is filled
    ''' only by the constructors; no method shown here removes entries. GetMyContractFieldNames and
    ''' the MyContractInfoNameColl property both read this same field.
    ''' </summary>
    Private mobjMyContractInfoNameColl As New MyContractFieldNameColl

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Normal entry point. With a connection, it first goes through ReinitialzeTheTable, which may
    ''' create and seed the table, and then through the private GetValues, which fills the
    ''' collection. The connection is taken ByRef but never reassigned, so the caller's variable is
    ''' left unchanged. After this returns, GetMyContractFieldNames answers from memory without
    ''' running another query.
    ''' </summary>
    Public Sub New(ByRef pobjConnection As SQLiteConnection)
        ' Guarding here means a Nothing connection is never passed to
        ' LocalDbUtility.DoesTableExist.
        If pobjConnection IsNot Nothing Then
            ReinitialzeTheTable(pobjConnection)
        End If
        ' This runs even when the connection is Nothing; the private GetValues then does
        ' nothing and the controller starts with an empty collection. The table must be
        ' ensured first. Otherwise, on a new database the select fails, the error is
        ' traced, and nothing loads.
        Me.GetValues(pobjConnection)
    End Sub

    ''' <summary>
    ''' Alternative loader that neither creates the table nor reads the distinct pairs from it.
    ''' Instead it probes every exchange and market combination that UtilityEMS marks as valid and
    ''' asks the keyed GetValues for each one. A combination with no rows in the table gets no
    ''' entry. Being Private, it can only be reached from inside this class.
    ''' </summary>
    Private Sub New(ByRef pobjConnection As SQLiteConnection, ByVal pobjUtilityEMS As UtilitiesHelper.UtilityEMS)
        ' The Catch is empty, so any exception, such as an index outside ValidMarketIDs, ends the
        ' probing with no trace output. Pairs added before the exception remain in the collection.
        Try
            Dim pobjMyContractFieldName As MyContractFieldName
            ' Starts at index 1, so element 0 of ValidExhangeIDs is not probed, and an array of
            ' length 1 gives no iterations. Each element is an exchange ID, used as the first
            ' index into ValidMarketIDs.
            For intExchangeCount As Integer = 1 To pobjUtilityEMS.ValidExhangeIDs.Length - 1
                ' Market IDs run from 1 through MAXMarketID inclusive. For example, with
                ' MAXMarketID 9 and ValidExhangeIDs {0, 1, 5}, exchange 1 is checked for markets 1
                ' to 9 and then exchange 5 for the same range. That is 18 checks, each of which
                ' runs a query only when the flag is True.
                For intMarketID As Integer = 1 To pobjUtilityEMS.MAXMarketID
                    If pobjUtilityEMS.ValidMarketIDs(pobjUtilityEMS.ValidExhangeIDs(intExchangeCount), intMarketID) Then
                        ' Each probe is a separate SELECT through the public GetValues, which
                        ' opens a closed connection. A Nothing connection makes every probe return
                        ' Nothing, so the collection stays empty.
                        pobjMyContractFieldName = Me.GetValues(pobjConnection, pobjUtilityEMS.ValidExhangeIDs(intExchangeCount), intMarketID)
                        If pobjMyContractFieldName IsNot Nothing Then
                            ' The entry is keyed by the same exchange ID and market ID that were
                            ' used for the query, so GetMyContractFieldNames finds it with those
                            ' two values.
                            Me.mobjMyContractInfoNameColl.Add(pobjUtilityEMS.ValidExhangeIDs(intExchangeCount), intMarketID, pobjMyContractFieldName)
                        End If
                    End If
                Next
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Creates and seeds the table only when it is missing. An existing table is left as it is, so
    ''' the 234 seed rows are not inserted a second time, and rows changed or removed by hand are
    ''' not restored.
    ''' </summary>
    Private Sub ReinitialzeTheTable(ByRef pobjConnection As SQLiteConnection)
        ' CreateTable repeats this same existence check, so calling CreateTable on an existing
        ' table also does nothing.
        If LocalDbUtility.DoesTableExist("MyContractFieldNameMap", pobjConnection) = False Then
            CreateTable(pobjConnection)
        End If
    End Sub

#End Region

#Region "Public Sub And Functions"

    ''' <summary>
    ''' Exposes the collection the constructor filled. There is no setter, so the field cannot be
    ''' replaced from outside. GetMyContractFieldNames reads from this same field.
    ''' </summary>
    Public ReadOnly Property MyContractInfoNameColl() As MyContractFieldNameColl
        Get
            Return Me.mobjMyContractInfoNameColl
        End Get
    End Property

    ''' <summary>
    ''' Builds one MyContractFieldName for a single pair straight from the table, independent of the
    ''' in-memory collection. It selects the pair's rows and gathers CommonName to ActualName into a
    ''' Hashtable. It then copies each entry onto the property whose name matches ignoring case, and
    ''' finally sets the two IDs. It returns Nothing when the connection is Nothing, when no row
    ''' matches, or when any step outside the per-property copy throws. Each call builds a new
    ''' object, so two calls for the same pair give two distinct instances.
    ''' </summary>
    Public Function GetValues(ByVal pobjConnection As SQLiteConnection, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As MyContractFieldName
        Dim pobjSqlLiteCommand As SQLiteCommand
        ' Set to Nothing up front so the Finally block can tell whether a reader was ever created.
        Dim pobjReader As SQLiteDataReader = Nothing
        Try
            ' The two Integers are placed into the SQL text directly; for exchange 5 and market 3
            ' the text ends in "WHERE ExchangeId = 5 AND MarketId = 3". SELECT * returns all four
            ' columns, but only CommonName and ActualName are read below.
            Dim commandText As String = " SELECT * FROM MyContractFieldNameMap WHERE ExchangeId = " & pintExchangeId & " AND MarketId = " & pintMarketId
            If pobjConnection Is Nothing = False Then
                pobjSqlLiteCommand = pobjConnection.CreateCommand
                pobjSqlLiteCommand.CommandText = commandText
                ' Only a Closed connection is opened; any other state is used as it is. Nothing
                ' here closes the connection afterwards, so it stays open for the caller and for
                ' the next call.
                If pobjConnection.State = ConnectionState.Closed Then
                    pobjConnection.Open()
                End If
                ' The Finally block closes this reader even after the Return inside the Try. This
                ' matters when the private GetValues calls this method once per pair while its own
                ' reader is still open on the same connection.
                pobjReader = pobjSqlLiteCommand.ExecuteReader()
                If pobjReader Is Nothing = False Then
                    ' Created before any row is read so its property list can be taken once. If no
                    ' row matches, it is discarded and Nothing is returned.
                    Dim pobjMyContractFieldName As New MyContractFieldName
                    ' A non-generic Hashtable returns Nothing for a key that was never added,
                    ' instead of throwing. That is what lets every property be looked up below,
                    ' whether or not the table has a row for it.
                    Dim pobjHashTable As New Hashtable
                    ' Becomes True on the first row read, so a single matching row is enough for a
                    ' non-Nothing result. For example, GetValues(conn, 6, 1) against the seed data
                    ' reads no rows, leaves this False and returns Nothing.
                    Dim boolFound As Boolean = False
                    ' Includes public and non-public, instance and static properties, so hidden
                    ' and shared properties of MyContractFieldName are filled too when a key
                    ' matches their name. The order of this array does not matter, because each
                    ' property is looked up by its own name.
                    Dim pobjProperties() As PropertyInfo = pobjMyContractFieldName.GetType().GetProperties(BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public)
                    While (pobjReader.Read)
                        ' Keys are trimmed and upper-cased so they match property names
                        ' regardless of case. For example, CommonName 'TableName' becomes
                        ' TABLENAME. ActualName is kept exactly as stored, trailing spaces
                        ' included. A second row with the same CommonName for this pair makes
                        ' Hashtable.Add throw. The outer Catch traces that, so the whole
                        ' pair comes back as Nothing and is not loaded.
                        pobjHashTable.Add(pobjReader("CommonName").ToString.Trim().ToUpper(), pobjReader("ActualName").ToString())
                        boolFound = True
                    End While
                    ' With at least one row, every property is written, not only those that have a
                    ' row. A property with no matching CommonName receives the Nothing that the
                    ' Hashtable returns for a missing key.
                    If boolFound = True Then
                        ' Each property gets its own Try, so one failed assignment does not stop
                        ' the remaining properties from being filled.
                        For i As Integer = 0 To pobjProperties.Length - 1
                            Try
                                Dim pobjProperty As PropertyInfo
                                pobjProperty = pobjProperties(i)
                                ' Keys match on the upper-cased property name. For pair 2, 2, a
                                ' property named TickSize becomes TICKSIZE, finds the key made
                                ' from 'TickSize', and receives the string 'NCNTickSize'. The
                                ' value passed is always a String or Nothing. A property of
                                ' another type, or one without a setter, makes SetValue throw, and
                                ' only that property is traced and skipped.
                                pobjProperty.SetValue(pobjMyContractFieldName, pobjHashTable(pobjProperty.Name.ToUpper()), Nothing)
                            Catch ex As Exception
                                ' Uses the same text as the outer handler, so in the trace a
                                ' single failed property looks the same as a failed call.
                                Trace.WriteLine("Error in GetValues : " & ex.Message)
                            End Try
                        Next
                        ' Set after the reflection loop, so these two always end up equal to the
                        ' arguments, even if a row's CommonName matched one of them and the loop
                        ' wrote to it.
                        pobjMyContractFieldName.ExchangeId = pintExchangeId
                        pobjMyContractFieldName.MarketId = pintMarketId
                    Else
                        ' No rows for the pair: the object built above is dropped so the caller
                        ' can test for Nothing, as both constructors do before adding to the
                        ' collection.
                        pobjMyContractFieldName = Nothing
                    End If
                    ' Returned from inside the Try; the Finally block still runs first and closes
                    ' the reader.
                    Return pobjMyContractFieldName
                End If
            End If
        Catch ex As Exception
            ' Catches failures from opening, executing and reading, and from a duplicate key in
            ' the Hashtable. Execution then falls through to the Return Nothing at the end.
            Trace.WriteLine("Error in GetValues : " & ex.Message)
        Finally
            ' The reader is still Nothing if ExecuteReader never ran or threw, so this check keeps
            ' Finally from raising a second exception on Close.
            If pobjReader Is Nothing = False Then
                pobjReader.Close()
                pobjReader = Nothing
            End If
            pobjSqlLiteCommand = Nothing
        End Try
        ' Reached when the connection is Nothing, when ExecuteReader returned Nothing, or after a
        ' caught exception. A caller cannot tell these cases apart from a pair that simply has no
        ' rows.
        Return Nothing
    End Function

    ''' <summary>
    ''' Fills the collection from the pairs the table actually holds, rather than from a list of
    ''' valid IDs as the private constructor does. For each distinct pair it calls the public
    ''' GetValues, which runs its own SELECT on the same connection while this reader stays open.
    ''' </summary>
    Private Sub GetValues(ByVal pobjConnection As SQLiteConnection)
        Dim pobjSqlLiteCommand As SQLiteCommand
        Dim pobjReader As SQLiteDataReader = Nothing
        Try
            ' DISTINCT combined with GROUP BY yields each pair once, so Add is called at most once
            ' per pair in a single run. With only the seed rows present, this gives the 13 seeded
            ' pairs.
            Dim commandText As String = " SELECT DISTINCT ExchangeId, MarketId FROM MyContractFieldNameMap GROUP BY ExchangeId, MarketId "
            ' A Nothing connection skips the query and the loop, leaving the collection as it was.
            If pobjConnection Is Nothing = False Then
                pobjSqlLiteCommand = pobjConnection.CreateCommand
                pobjSqlLiteCommand.CommandText = commandText
                ' Unlike the keyed overload, this does not open the connection first. It
                ' relies on the connection already being usable. Any failure is traced and
                ' leaves the collection empty or partly filled.
                pobjReader = pobjSqlLiteCommand.ExecuteReader()
                If pobjReader Is Nothing = False Then
                    ' An empty table makes the first Read return False, so the loop ends at once
                    ' and nothing is added.
                    Do While (pobjReader.Read)
                        ' The column value is turned into a String and then parsed. A NULL,
                        ' non-numeric or out-of-range value throws here. The Catch below then
                        ' ends the whole loop and traces the error, so pairs read before it stay loaded
                        ' and later ones are lost.
                        Dim pintExchangeId As Integer = Integer.Parse(CType(pobjReader.Item("ExchangeId"), String))
                        Dim pintMarketId As Integer = Integer.Parse(CType(pobjReader.Item("MarketId"), String))
                        ' The row's two IDs drive a second query. If that query finds rows, the
                        ' resulting object is stored; otherwise the pair is skipped.
                        Dim pobjMyContractFieldName As MyContractFieldName = Me.GetValues(pobjConnection, pintExchangeId, pintMarketId)
                        If pobjMyContractFieldName IsNot Nothing Then
                            ' Stored under both IDs, the same two values GetMyContractFieldNames
                            ' is later called with.
                            Me.mobjMyContractInfoNameColl.Add(pintExchangeId, pintMarketId, pobjMyContractFieldName)
                        End If
                    Loop
                End If
            End If
        Catch ex As Exception
            ' Also catches a failed ExecuteReader, for example when the table is absent; the
            ' collection then stays empty. The nested GetValues calls catch their own errors and
            ' return Nothing, so a bad pair there does not reach this handler.
            Trace.WriteLine("Error in GetValues : " & ex.Message)
        Finally
            ' Closes only this outer reader. Each inner reader was already closed by the keyed
            ' GetValues before it returned.
            If pobjReader Is Nothing = False Then
                pobjReader.Close()
                pobjReader = Nothing
            End If
            pobjSqlLiteCommand = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Reads only the in-memory collection and runs no query, so its answer reflects the table as
    ''' it was when the controller was built. What comes back for a pair that was never loaded is
    ''' decided by MyContractFieldNameColl.Item.
    ''' </summary>
    Public Function GetMyContractFieldNames(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As MyContractFieldName
        Return Me.mobjMyContractInfoNameColl.Item(pintExchangeId, pintMarketId)
    End Function

    ''' <summary>
    ''' Removes the table if it exists, without touching the in-memory collection, so mappings
    ''' already loaded stay available. A controller built afterwards with a connection finds the
    ''' table missing, recreates it and inserts the seed rows again, so any hand-made changes to the
    ''' table are gone.
    ''' </summary>
    Private Sub DropTable(ByRef pobjConnection As SQLiteConnection)
        Dim pobjSqlCommand As SQLiteCommand
        Try
            If Not pobjConnection Is Nothing Then
                ' Checked first so that dropping a table that is not there raises no error.
                If LocalDbUtility.DoesTableExist("MyContractFieldNameMap", pobjConnection) Then
                    pobjSqlCommand = pobjConnection.CreateCommand
                    pobjSqlCommand.CommandText = "Drop Table MyContractFieldNameMap"
                    pobjSqlCommand.ExecuteNonQuery()
                End If
            End If
        Catch ex As Exception
            Trace.WriteLine("Error in CreateTable MyContractFieldNameMap : " & ex.Message)
        Finally
            pobjSqlCommand = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Creates the four-column table and calls InputData to seed it only after the CREATE succeeds.
    ''' If the CREATE fails, the error is traced and no seeding happens. If seeding fails partway,
    ''' the table still exists, so the next start finds it and does not seed again, leaving only the
    ''' rows inserted before the failure.
    ''' </summary>
    Private Sub CreateTable(ByRef pobjConnection As SQLiteConnection)
        Dim pobjSqlCommand As SQLiteCommand
        Try
            ' A Nothing connection creates nothing, so the loader that runs next finds no pairs.
            If Not pobjConnection Is Nothing Then
                If LocalDbUtility.DoesTableExist("MyContractFieldNameMap", pobjConnection) = False Then
                    pobjSqlCommand = pobjConnection.CreateCommand
                    ' ExchangeId and MarketId are compared with integers in the keyed SELECT. The
                    ' private GetValues also reads them back as text and parses them as Integer,
                    ' so every value stored in them has to read back as a whole number.
                    pobjSqlCommand.CommandText = "CREATE TABLE MyContractFieldNameMap (ExchangeId long, MarketId long, CommonName string, ActualName string)"
                    pobjSqlCommand.ExecuteNonQuery()
                    ' Seeding is tied to creating the table, so it happens once per database
                    ' unless the table is dropped.
                    InputData(pobjConnection)
                End If
            End If
        Catch ex As Exception
            Trace.WriteLine("Error in CreateTable MyContractFieldNameMap : " & ex.Message)
        Finally
            pobjSqlCommand = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Seeds the table with fixed rows: 13 exchange and market pairs, each with the same 18
    ''' CommonName entries, 234 rows in all. The statements are collected in a list first and then
    ''' run one at a time on a single command. CommonName has to stay unique within each pair,
    ''' because the loader puts it into a Hashtable keyed on the upper-cased name.
    ''' </summary>
    Private Sub InputData(ByVal pobjConnection As SQLiteConnection)
        ' Holds the complete SQL text of each INSERT, in the order it will run.
        Dim pobjInsertCommand As New List(Of String)

        ' First block, exchange 2 and market 2. Every block lists the 18 CommonName values in the
        ' same order, and those names are matched against MyContractFieldName property names
        ' ignoring case.
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'TableName' , 'Contracts' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'ID' , 'NCNID' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'Token' , 'NCNTOKEN' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'InstrumentName' , 'NCNINSTRUMENTNAME' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'Symbol' , 'NCNSYMBOL' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'ExpiryDate' , 'NCNEXPIRYDATE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'StrikePrice' , 'NCNSTRIKEPRICE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'OptionType' , 'NCNOPTIONTYPE' ) ; ")
        ' ActualName is text even where it looks numeric, such as '0' here. The loader passes the
        ' string read back from the column to the property unchanged.
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'SERIES' , '0' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'DisplayExpiryDate' , 'DisplayExpiryDate' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'BoardLotQuantity' , 'NCNBoardLotQuantity' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'TickSize' , 'NCNTickSize' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'Name' , 'NCNName' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'PQFactor' , '0' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'TradingUnit' , '0' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'SequenceId' , 'NCNSequenceId' ) ; ")
        ' Numerator and Denominator hold '-999' here instead of a field name. The loader copies
        ' such values as they are, like any other ActualName.
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'Numerator' , '-999' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'Denominator' , '-999' ) ; ")

        ' Exchange 1, market 2; the same 18 CommonName values as the first block, with different
        ' ActualName values.
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'TableName' , 'ZalvitroContracts' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'ID' , 'BCNID' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'Token' , 'BCNTOKEN' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'InstrumentName' , 'BCNINSTRUMENTTYPE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'Symbol' , 'BCNASSETCODE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'ExpiryDate' , 'BCNEXPIRYDATE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'StrikePrice' , 'BCNSTRIKEPRICE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'OptionType' , 'BCNOPTIONSTYLE' ) ; ")
        ' This ActualName ends with a space inside the quotes. The loader trims only CommonName,
        ' so the space stays in the value it sets.
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'SERIES' , 'BCNSERIESNAME ' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'DisplayExpiryDate' , 'BCNDisplayExpiryDate' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'BoardLotQuantity' , 'BCNMarketLot' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'TickSize' , 'BCNTickSize' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'Name' , 'BCNSeriesName' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'PQFactor' , 'BCNPQFactor' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'TradingUnit' , '0' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'SequenceId' , 'BCNSequenceId' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'Numerator' , '-999' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'Denominator' , '-999' ) ; ")


        ' Exchange 1, market 4.
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'TableName' , 'NTACurrencyContracts' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'ID' , 'NTACCID' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'Token' , 'NTACCTOKEN' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'InstrumentName' , 'NTACCINSTRUMENTTYPE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'Symbol' , 'NTACCASSETCODE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'ExpiryDate' , 'NTACCEXPIRYDATE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'StrikePrice' , 'NTACCSTRIKEPRICE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'OptionType' , 'NTACCOPTIONSTYLE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'SERIES' , 'NTACCSERIESNAME ' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'DisplayExpiryDate' , 'NTACCDisplayExpiryDate' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'BoardLotQuantity' , 'NTACCMarketLot' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'TickSize' , 'NTACCTickSize' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'Name' , 'NTACCSeriesName' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'PQFactor' , 'NTACCPQFactor' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'TradingUnit' , '0' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'SequenceId' , 'NTACCSequenceId' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'Numerator' , '-999' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'Denominator' , '-999' ) ; ")


        ' Exchange 5, market 3. Here TradingUnit, Numerator and Denominator map to named values
        ' rather than '0' or '-999'.
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'TableName' , 'MCXContracts' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'ID' , 'MCID' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'Token' , 'MCTOKEN' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'InstrumentName' , 'MCINSTRUMENTNAME' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'Symbol' , 'MCCONTRACTCODE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'ExpiryDate' , 'MCEXPIRYDATE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'StrikePrice' , 'MCSTRIKEPRICE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'OptionType' , 'MCOPTIONTYPE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'SERIES' , '0' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'DisplayExpiryDate' , 'MCDisplayExpiryDate' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'BoardLotQuantity' , 'MCBoardLot' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'TickSize' , 'MCPriceTick' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'Name' , 'MCContractCode' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'PQFactor' , 'MCPQFactor' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'TradingUnit' , 'MCTradingUnit' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'SequenceId' , 'MCSequenceId' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'Numerator' , 'MCGeneralNumerator' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'Denominator' , 'MCGeneralDenominator' ) ; ")

        ' Exchange 5, market 4.
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'TableName' , 'MCXCurrencyContracts' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'ID' , 'MCCID' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'Token' , 'MCCTOKEN' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'InstrumentName' , 'MCCINSTRUMENTNAME' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'Symbol' , 'MCCCONTRACTCODE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'ExpiryDate' , 'MCCEXPIRYDATE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'StrikePrice' , 'MCCSTRIKEPRICE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'OptionType' , 'MCCOPTIONTYPE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'SERIES' , '0' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'DisplayExpiryDate' , 'MCCDisplayExpiryDate' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'BoardLotQuantity' , 'MCCBoardLot' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'TickSize' , 'MCCPriceTick' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'Name' , 'MCCContractCode' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'PQFactor' , 'MCCPQFactor' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'TradingUnit' , '0' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'SequenceId' , 'MCCSequenceId' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'Numerator' , '-999' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'Denominator' , '-999' ) ; ")


        ' Exchange 3, market 3; Numerator and Denominator name fields here instead of holding
        ' '-999'.
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'TableName' , 'NCDEXContracts' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'ID' , 'NCDID' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'Token' , 'NCDTOKEN' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'InstrumentName' , 'NCDINSTRUMENTNAME' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'Symbol' , 'NCDSYMBOL' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'ExpiryDate' , 'NCDEXPIRYDATE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'StrikePrice' , 'NCDSTRIKEPRICE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'OptionType' , 'NCDOPTIONTYPE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'SERIES' , '0' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'DisplayExpiryDate' , 'NCDDisplayExpiryDate' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'BoardLotQuantity' , 'NCDBoardLotQuantity' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'TickSize' , 'NCDTickSize' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'Name' , 'NCDName' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'PQFactor' , '0' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'TradingUnit' , '0' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'SequenceId' , 'NCDSequenceId' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'Numerator' , 'NCDPriceNumerator' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'Denominator' , 'NCDPriceDenominator' ) ; ")

        ' Exchange 4, market 3.
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'TableName' , 'NMCEContracts' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'ID' , 'NMID' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'Token' , 'NMTOKEN' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'InstrumentName' , 'NMINSTRUMENTTYPE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'Symbol' , 'NMASSETCODE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'ExpiryDate' , 'NMEXPIRYDATE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'StrikePrice' , 'NMSTRIKEPRICE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'OptionType' , 'NMOPTIONSTYLE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'SERIES' , '0' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'DisplayExpiryDate' , 'NMDisplayExpiryDate' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'BoardLotQuantity' , 'NMMarketLot' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'TickSize' , 'NMTickSize' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'Name' , 'NMSeriesName' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'PQFactor' , 'NMPQFactor' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'TradingUnit' , 'NMTradingUnit' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'SequenceId' , 'NMSequenceId' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'Numerator' , '-999' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'Denominator' , '-999' ) ; ")


        ' Exchange 2, market 4.
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'TableName' , 'NseCurrencyContracts' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'ID' , 'NCCID' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'Token' , 'NCCCONTRACTTOKEN' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'InstrumentName' , 'NCCINSTRUMENT' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'Symbol' , 'NCCSYMBOL' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'ExpiryDate' , 'NCCEXPIRYDATE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'StrikePrice' , 'NCCSTRIKEPRICE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'OptionType' , 'NCCOPTIONTYPE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'SERIES' , '0' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'DisplayExpiryDate' , 'NCCDisplayExpiryDate' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'BoardLotQuantity' , 'NCCBoardLotQty' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'TickSize' , 'NCCTICKSIZE' ) ; ")
        ' Name and Symbol in this block share one ActualName, so both properties receive the same
        ' string.
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'Name' , 'NCCSYMBOL' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'PQFactor' , '0' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'TradingUnit' , '0' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'SequenceId' , 'NCCSequenceId' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'Numerator' , '-999' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'Denominator' , '-999' ) ; ")


        ' Exchange 8, market 3.
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'TableName' , 'DGCXContracts' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'ID' , 'DGCXID' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'Token' , 'DGCXOrderbookId' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'InstrumentName' , 'DGCXInstrument' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'Symbol' , 'DGCXContractIdentifire' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'ExpiryDate' , 'DGCXIntExpiryDate' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'StrikePrice' , 'DGCXStrikePrice' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'OptionType' , 'DGCXOptionType' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'SERIES' , '0' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'DisplayExpiryDate' , 'DGCXDisplayExpiryDate' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'BoardLotQuantity' , 'DGCXTradablelot' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'TickSize' , 'DGCXPriceTick' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'Name' , 'DGCXSegmentName' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'PQFactor' , '0' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'TradingUnit' , '0' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'SequenceId' , 'DGCXSequenceId' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'Numerator' , '-999' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'Denominator' , '-999' ) ; ")


        ' Exchange 7, market 4; as in the exchange 1, market 2 block, the SERIES ActualName ends
        ' with a space.
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'TableName' , 'ZalvitroCurrencyContracts' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'ID' , 'BCCID' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'Token' , 'BCCTOKEN' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'InstrumentName' , 'BCCINSTRUMENTTYPE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'Symbol' , 'BCCASSETCODE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'ExpiryDate' , 'BCCEXPIRYDATE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'StrikePrice' , 'BCCSTRIKEPRICE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'OptionType' , 'BCCOPTIONSTYLE' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'SERIES' , 'BCCSERIESNAME ' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'DisplayExpiryDate' , 'BCCDisplayExpiryDate' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'BoardLotQuantity' , 'BCCMarketLot' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'TickSize' , 'BCCTickSize' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'Name' , 'BCCSeriesName' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'PQFactor' , 'BCCPQFactor' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'TradingUnit' , '0' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'SequenceId' , 'BCCSequenceId' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'Numerator' , '-999' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'Denominator' , '-999' ) ; ")

        ' Exchange 1, market 6.
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'TableName' , 'VELRORENContracts' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'ID' , 'SCID' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'Token' , 'SCScripCode' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'InstrumentName' , 'SCInstrumentName' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'Symbol' , 'SCScripId' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'ExpiryDate' , 'SCLongExpiryDate' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'StrikePrice' , 'SCStrikePrice' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'OptionType' , 'SCOptionType' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'SERIES' , 'SCScripStatus' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'DisplayExpiryDate' , 'SCDisplayExpiryDate' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'BoardLotQuantity' , 'SCMarketLot' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'TickSize' , 'SCTickSize' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'Name' , 'SCProductCode' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'PQFactor' , 'SCNoOfDays' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'TradingUnit' , '0' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'SequenceId' , 'SCProductId' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'Numerator' , '-999' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'Denominator' , '-999' ) ; ")

        ' Exchange 1, market 8. This block and the next one, exchange 1 and market 9, have the
        ' same ActualName for every CommonName except TableName, so the objects loaded for them
        ' differ only in that value.
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 8 , 'TableName' , 'WDMContracts' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 8 , 'ID' , 'WDMID' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 8 , 'Token' , 'WDMScriptCode' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 8 , 'InstrumentName' , 'WDMInstrumentName' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 8 , 'Symbol' , 'WDMSymbol' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 8 , 'ExpiryDate' , 'WDMLongExpiryDate' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 8 , 'StrikePrice' , 'WDMStrikePrice' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 8 , 'OptionType' , 'WDMOptionType' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 8 , 'SERIES' , 'SCSegment' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 8 , 'DisplayExpiryDate' , 'WDMDisplayExpiryDate' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 8 , 'BoardLotQuantity' , 'WDMMarketLot' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 8 , 'TickSize' , 'WDMTickSize' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 8 , 'Name' , 'WDMSymbol' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 8 , 'PQFactor' , 'WDMAccruedIntrest' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 8 , 'TradingUnit' , 'WDMFaceValue' ) ; ")
        ' SequenceId repeats the ActualName of Token, and Name repeats that of Symbol. Repeated
        ' ActualName values are allowed; only a repeated CommonName within one pair breaks
        ' loading.
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 8 , 'SequenceId' , 'WDMScriptCode' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 8 , 'Numerator' , '-999' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 8 , 'Denominator' , '-999' ) ; ")


        ' Exchange 1, market 9; matches the exchange 1, market 8 block except for TableName.
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 9 , 'TableName' , 'WDMContractsT0' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 9 , 'ID' , 'WDMID' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 9 , 'Token' , 'WDMScriptCode' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 9 , 'InstrumentName' , 'WDMInstrumentName' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 9 , 'Symbol' , 'WDMSymbol' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 9 , 'ExpiryDate' , 'WDMLongExpiryDate' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 9 , 'StrikePrice' , 'WDMStrikePrice' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 9 , 'OptionType' , 'WDMOptionType' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 9 , 'SERIES' , 'SCSegment' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 9 , 'DisplayExpiryDate' , 'WDMDisplayExpiryDate' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 9 , 'BoardLotQuantity' , 'WDMMarketLot' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 9 , 'TickSize' , 'WDMTickSize' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 9 , 'Name' , 'WDMSymbol' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 9 , 'PQFactor' , 'WDMAccruedIntrest' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 9 , 'TradingUnit' , 'WDMFaceValue' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 9 , 'SequenceId' , 'WDMScriptCode' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 9 , 'Numerator' , '-999' ) ; ")
        pobjInsertCommand.Add("INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 9 , 'Denominator' , '-999' ) ; ")


        ' A single command is created and reused; only its CommandText changes between statements.
        Dim pobjCommand As SQLiteCommand
        ' The Try wraps the whole loop and no transaction is opened, so each INSERT stands on its
        ' own. The first failing INSERT ends seeding: the statements before it stay in the table,
        ' and those after it are not run.
        Try
            ' The connection is not opened here. It is used in the state CreateTable left it in,
            ' right after the CREATE TABLE ran on it.
            pobjCommand = pobjConnection.CreateCommand
            ' Runs the statements in list order from 0 to Count - 1, which with the full list is
            ' 234 separate ExecuteNonQuery calls.
            For intCount As Integer = 0 To pobjInsertCommand.Count - 1
                pobjCommand.CommandText = pobjInsertCommand(intCount)
                pobjCommand.ExecuteNonQuery()
            Next
        Catch ex As Exception
            ' A failure is only traced. CreateTable, the caller, receives no signal and carries on
            ' as if seeding had succeeded.
            Trace.WriteLine("Error in InputData : " & ex.Message)
        Finally
            pobjCommand = Nothing
        End Try

    End Sub

#End Region

End Class
