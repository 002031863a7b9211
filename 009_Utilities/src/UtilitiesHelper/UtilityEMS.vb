' Holds one shared set of exchange, market and segment names and the id tables that mark which
' combinations are enabled. It uses them to fill and cascade Windows Forms combo boxes, to turn
' names into ids and back, and to check combinations. InitializeEMS must supply the tables before
' any fill, lookup or change handler runs, because those methods index the tables directly. A
' name's id comes from its position in its name array, where position 0 is "All", and an
' exchange's id is then read from the exchange table. The validators join id digits into a key and
' search fixed lists, returning "" on success or an error message; the fill and change handlers
' filter through them.
Imports Constants
Imports System.Windows.Forms
Imports Constants.General
Imports SQLite.NET
Imports CommonDialog

Namespace UtilitiesHelper

''' <summary>
''' Only one instance exists, and it is reached through GetInstance. The three name arrays run
''' parallel to the id tables. Position i of Exchange names row i of every table, position j of
''' Market names market column j, and position k of Segment names segment column k. Position 0 of
''' each array is the "All" entry; the Fill methods add it only on request and otherwise skip it.
''' </summary>
<Serializable()> _
Public Class UtilityEMS

#Region "Private Variables..."
#End Region

    'all possible exchnages
    Private Exchange() As String = {"All", Constants.General.EX_ZALVITRO, Constants.General.EX_NSE, Constants.General.EX_NCDEX, Constants.General.EX_NMCE, Constants.General.EX_MCX, Constants.General.EX_DGCX, _
                                  Constants.General.EX_USE}

    'all possible markets
    Private Market() As String = {"All", Constants.General.SELRANEX_EQUITY, Constants.General.SELRANEX_DERIVATIVE, Constants.General.SELRANEX_COMMODITIES, Constants.General.SELRANEX_CURRENCY, _
                                  Constants.General.SELRANEX_MF, Constants.General.SELRANEX_VELROREN, Constants.General.SELRANEX_OFS, Constants.General.SELRANEX_DEBT, Constants.General.SELRANEX_DEBTT0}
    'all possible segments
    Private Segment() As String = {"All", Constants.General.SGT_EQUITY, Constants.General.SGT_FUTURES, Constants.General.SGT_OPTIONS, Constants.General.SGT_COMM_CASH, Constants.General.SGT_COMM_FUTURES, _
                                   Constants.General.SGT_COMM_OPTIONS}
    ''' <summary>
    ''' Has one entry per exchange position. A nonzero value marks that exchange as enabled and is
    ''' the id GetExchangeId returns for its name. The Fill, GetValid and NEW methods start at
    ''' position 1, so the value at position 0 only matters to the name lookups and
    ''' OnExchangesChanged.
    ''' </summary>
    Private mArrExchangesID As Integer() = Nothing
    ''' <summary>
    ''' Indexed by exchange position, then market position. The Fill, GetValid and NEW methods treat
    ''' a nonzero cell as "this exchange offers this market". OnExchangesChanged instead takes the
    ''' cell's value as the position of the market name to list, so there a zero cell yields the
    ''' "All" entry.
    ''' </summary>
    Private mArrMarketsID As Integer(,) = Nothing
    ''' <summary>
    ''' Indexed by exchange, market and segment position. It is read in the same two ways as the
    ''' market table: the Fill and NEW methods test for nonzero, and the older change handlers use
    ''' the value as a Segment position.
    ''' </summary>
    Private mArrSegmentsID As Integer(,,) = Nothing
    ''' <summary>
    ''' Highest market column that the Fill, GetValid and NEW loops reach. GetValidMarkets also
    ''' sizes its result from it, as this value plus one slots, so the market table's second
    ''' dimension must extend at least this far.
    ''' </summary>
    Private mintMaxMarketId As Integer
    ''' <summary>
    ''' Highest segment column that the Fill, GetValid and NEW loops reach, and the size base for
    ''' GetValidSegments. The segment table's third dimension must extend at least this far.
    ''' </summary>
    Private mintMaxSegmentId As Integer

    ''' <summary>
    ''' Lazily created shared instance that GetInstance returns to every caller.
    ''' </summary>
    Private Shared mobjInstance As UtilityEMS

    ''' <summary>
    ''' Private, so the only way to get an instance is through GetInstance.
    ''' </summary>
    Private Sub New()

    End Sub

    Public Shared ReadOnly Property GetInstance() As UtilityEMS
        Get
            ' Built on first access and returned unchanged afterwards, so tables loaded through
            ' one reference are seen through every other reference.
            If mobjInstance Is Nothing Then
                mobjInstance = New UtilityEMS()
            End If
            Return mobjInstance
        End Get
    End Property

    ''' <summary>
    ''' Keeps the caller's arrays as references, because VB arrays are reference types, so any later
    ''' change the caller makes to them is seen here. This must run before the Fill, Get*Id,
    ''' Get*String, validity and change-handler methods, which all index these tables. The two max
    ''' ids must not exceed the upper bounds of the matching table dimensions.
    ''' </summary>
    Public Sub InitializeEMS(ByVal pArrExchangesID() As Integer, ByVal pArrMarketsID(,) As Integer, ByVal pArrSegmentsID(,,) As Integer, ByVal pintMaxMarketId As Integer, ByVal pintMaxSegmentId As Integer)
        mArrExchangesID = pArrExchangesID
        mArrMarketsID = pArrMarketsID
        mArrSegmentsID = pArrSegmentsID
        mintMaxMarketId = pintMaxMarketId
        mintMaxSegmentId = pintMaxSegmentId
    End Sub

    ''' <summary>
    ''' Returns the name array itself. Replacing it changes every name-to-id and id-to-name lookup,
    ''' since GetExchangeId, GetExchangeString and SetExchangeId all read through this property.
    ''' </summary>
    Public Property EXCHANGES() As String()
        Get
            Return Exchange
        End Get
        Set(ByVal pArrExchange As String())
            Exchange = pArrExchange
        End Set
    End Property
    ''' <summary>
    ''' A market's position in this array is its id in GetMarketId, GetMarketString and
    ''' IsValidMarket, so reordering the array renumbers the markets.
    ''' </summary>
    Public Property MARKETS() As String()
        Get
            Return Market
        End Get
        Set(ByVal pArrMarket As String())
            Market = pArrMarket
        End Set
    End Property

    ''' <summary>
    ''' A segment's position is likewise its id in GetSegmentId, GetSegmentString, SetSegmentId and
    ''' IsValidSegment.
    ''' </summary>
    Public Property SEGMENTS() As String()
        Get
            Return Segment
        End Get
        Set(ByVal pArrSegment As String())
            Segment = pArrSegment
        End Set
    End Property

    ''' <summary>
    ''' Refers to the same field that InitializeEMS sets. Setting it alone leaves the market and
    ''' segment tables untouched, so all three must keep describing the same exchange positions.
    ''' </summary>
    Public Property ValidExhangeIDs() As Integer()
        Get
            Return mArrExchangesID
        End Get
        ' sets the valid exchange array...
        Set(ByVal pArrExchangeID() As Integer)
            mArrExchangesID = pArrExchangeID
        End Set
    End Property

    Public Property ValidMarketIDs() As Integer(,)
        Get
            Return mArrMarketsID
        End Get
        ' sets the valid market array....
        Set(ByVal pArrMarketID(,) As Integer)
            mArrMarketsID = pArrMarketID
        End Set
    End Property

    Public Property ValidSegmentIDs() As Integer(,,)
        Get
            Return mArrSegmentsID
        End Get
        ' sets the valid segment array....
        Set(ByVal pArrSegmentsID(,,) As Integer)
            mArrSegmentsID = pArrSegmentsID
        End Set
    End Property

    ''' <summary>
    ''' Only a loop bound; changing it resizes no table, so it must stay within the market table's
    ''' second dimension.
    ''' </summary>
    Public Property MAXMarketID() As Integer
        Get
            Return mintMaxMarketId
        End Get
        ' sets the maximum market index value....
        Set(ByVal pintMaxMarketINdex As Integer)
            mintMaxMarketId = pintMaxMarketINdex
        End Set
    End Property

    ''' <summary>
    ''' Loop bound for segment columns; it must stay within the segment table's third dimension.
    ''' </summary>
    Public Property MAXSegmentID() As Integer
        Get
            Return mintMaxSegmentId
        End Get
        ' sets the maximum segment index value....
        Set(ByVal pintMaxSegmentIndex As Integer)
            mintMaxSegmentId = pintMaxSegmentIndex
        End Set
    End Property

    ''' <summary>
    ''' Lists each exchange whose id is nonzero, in position order, after an optional "All".
    ''' Requires the exchange table to be loaded.
    ''' </summary>
    Public Sub FillExchangeCombo(ByRef pcboExchange As ComboBox, Optional ByVal pblnAddBlankValue As Boolean = True)
        Dim intExchangeCounter As Integer

        ' Clearing first means repeated calls rebuild the list instead of appending duplicates.
        pcboExchange.Items.Clear()
        If pblnAddBlankValue = True Then
            pcboExchange.Items.Add(Exchange(0))
        End If

        ' Starts at 1 because position 0 is "All", which only the flag above adds. Example: with
        ' ids (any, 1, 0, 3), the names at positions 1 and 3 are listed and position 2 is skipped.
        For intExchangeCounter = 1 To (mArrExchangesID.Length - 1)
            If mArrExchangesID(intExchangeCounter) <> 0 Then
                pcboExchange.Items.Add(Exchange(intExchangeCounter))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Collects every market enabled in any exchange row, each once, in the order first met (by
    ''' exchange row, then by market column). A row is scanned even when that exchange's own id is
    ''' 0.
    ''' </summary>
    Public Sub FillMarketCombo(ByRef pcboMarket As ComboBox, Optional ByVal pblnAddBlankValue As Boolean = True)
        Dim intExchangeCounter, intMarketCounter As Integer

        pcboMarket.Items.Clear()

        If pblnAddBlankValue = True Then
            pcboMarket.Items.Add(Market(0))
        End If

        For intExchangeCounter = 1 To (mArrExchangesID.Length - 1)
            For intMarketCounter = 1 To mintMaxMarketId
                If mArrMarketsID(intExchangeCounter, intMarketCounter) <> 0 Then
                    ' Contains keeps a market that several exchanges share from being added more
                    ' than once.
                    If pcboMarket.Items.Contains(Market(intMarketCounter)) = False Then
                        pcboMarket.Items.Add(Market(intMarketCounter))
                    End If
                End If
            Next
        Next
    End Sub

    Public Sub FillSegmentCombo(ByRef pcboSegment As ComboBox, Optional ByVal pblnAddBlankValue As Boolean = True, Optional ByVal pblnShowDeliverySegments As Boolean = False)
        ' pblnShowDeliverySegments is taken as the callers pass it; the segment tables hold no
        ' delivery segments, so the list is the same either way.
        Dim intExchangeCounter, intMarketCounter, intSegmentCounter As Integer

        pcboSegment.Items.Clear()

        If pblnAddBlankValue = True Then
            pcboSegment.Items.Add(Segment(0))
        End If

        ' Walks every exchange row and every market column up to the max ids. A segment enabled
        ' anywhere is listed once, in the order first met.
        For intExchangeCounter = 1 To (mArrExchangesID.Length - 1)
            For intMarketCounter = 1 To mintMaxMarketId
                For intSegmentCounter = 1 To mintMaxSegmentId
                    If mArrSegmentsID(intExchangeCounter, intMarketCounter, intSegmentCounter) <> 0 Then
                        If pcboSegment.Items.Contains(Segment(intSegmentCounter)) = False Then
                            pcboSegment.Items.Add(Segment(intSegmentCounter))
                        End If
                    End If
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' FillExchangeCombo and FillMarketCombo for one category: the exchanges of the table that belong
    ''' to the category type id (CTGRY_*_VALUE, as GetCategory gives it), and the markets those
    ''' exchanges hold in that category, each once. No "All" entry is added.
    ''' </summary>
    Public Sub FillCategoryExchgSelranexCombo(ByRef pintCategoryTypeId As Integer, ByRef pcboExchange As ComboBox, ByRef pcboMarket As ComboBox)
        ' The id arrives ByRef but is only read. Copying it into a local lets the lambda below use
        ' it, because VB does not allow a lambda to capture a ByRef parameter.
        Dim lintCategoryTypeId As Integer = pintCategoryTypeId
        ' ValidCategoryEMSCombination takes the category's name; an unknown id finds none and so limits nothing.
        Dim lstrCategory As String = Array.Find({CTGRY_SECURITIES, CTGRY_COMMODITIES}, Function(c) GetCategory(c) = CStr(lintCategoryTypeId))

        ' Both lists are cleared before refilling, so an earlier choice of another category is dropped.
        pcboExchange.Items.Clear()
        pcboExchange.Text = ""
        pcboMarket.Items.Clear()
        pcboMarket.Text = ""
        For lintExchange As Integer = 1 To mArrExchangesID.Length - 1
            ' An exchange must be enabled and pass the category-exchange check. Markets are
            ' examined only under exchanges that passed, so every listed market belongs to at
            ' least one listed exchange.
            If mArrExchangesID(lintExchange) <> 0 AndAlso ValidCategoryEMSCombination(lstrCategory, Exchange(lintExchange), "", "") = "" Then
                pcboExchange.Items.Add(Exchange(lintExchange))
                For lintMarket As Integer = 1 To mintMaxMarketId
                    ' A market needs a nonzero cell in this exchange's row and a listed
                    ' category-exchange-market key. Contains runs before the validator, so a
                    ' market that is already listed is not checked again.
                    If mArrMarketsID(lintExchange, lintMarket) <> 0 AndAlso Not pcboMarket.Items.Contains(Market(lintMarket)) AndAlso _
                       ValidCategoryEMSCombination(lstrCategory, Exchange(lintExchange), "", Market(lintMarket)) = "" Then
                        pcboMarket.Items.Add(Market(lintMarket))
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Gathers the instrument names of every segment that the exchange and market allow. Each
    ''' segment position from 1 to mintMaxSegmentId is turned into its name and checked with
    ''' ValidEMSCombination. Each accepted segment adds the names that
    ''' GetInstrumentNameBasedOnSegment gives for that segment and market.
    ''' </summary>
    Public Sub FillInstrumentNamesBasedOnExchangeNMarket(ByRef pcboInstrumentName As ComboBox, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, Optional ByVal pblnAddBlankValue As Boolean = False)
        Dim intSegmentIndex As Integer
        Dim strExchange As String, strMarket As String
        Dim strSegment As String
        pcboInstrumentName.Items.Clear()

        If pblnAddBlankValue = True Then
            pcboInstrumentName.Items.Add("")
        End If
        strSegment = ""
        strMarket = ""

        ' A zero, blank or invalid id becomes "", which ValidEMSCombination treats as unspecified.
        ' With both exchange and market blank, only the segment is named, so every segment passes.
        strExchange = GetExchangeString(pstrExchangeId)
        strMarket = GetMarketString(pstrMarketId)

        For intSegmentIndex = 1 To mintMaxSegmentId
            strSegment = GetSegmentString(intSegmentIndex.ToString)

            If ValidEMSCombination(strExchange, strSegment, strMarket) = "" Then
                ' The segment position is passed where a segment id string is expected, so
                ' position and id are taken to be the same here. A segment that
                ' GetInstrumentNameBasedOnSegment does not handle adds nothing.
                pcboInstrumentName.Items.AddRange(GetInstrumentNameBasedOnSegment(intSegmentIndex, pstrMarketId))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Makes the same selection as the ComboBox overload but returns an array, with the optional
    ''' blank as its first entry.
    ''' </summary>
    Public Function FillInstrumentNamesBasedOnExchangeNMarket(ByVal pstrExchangeId As String, ByVal pstrMarketId As String, Optional ByVal pblnAddBlankValue As Boolean = False) As String()
        Dim intSegmentIndex As Integer
        Dim alValues As New System.Collections.ArrayList
        Dim strExchange As String, strMarket As String
        Dim strSegment As String

        If pblnAddBlankValue = True Then
            alValues.Add("")
        End If
        strSegment = ""
        strMarket = ""

        strExchange = GetExchangeString(pstrExchangeId)
        strMarket = GetMarketString(pstrMarketId)

        For intSegmentIndex = 1 To mintMaxSegmentId
            strSegment = GetSegmentString(intSegmentIndex.ToString)

            If ValidEMSCombination(strExchange, strSegment, strMarket) = "" Then
                alValues.AddRange(GetInstrumentNameBasedOnSegment(intSegmentIndex, pstrMarketId))
            End If
        Next

        ' ToArray with the String type gives a typed array; when nothing matched, the result is a
        ' zero-length array, not Nothing.
        Return CType(alValues.ToArray(GetType(String)), String())
    End Function

    ''' <summary>
    ''' Only ZALVITRO, NSE, MCX, DGCX and USE get option types. NMCE and NCDEX get only "XX", and any
    ''' other exchange gets no option types. The instrument name is matched by prefix, not by
    ''' equality.
    ''' </summary>
    Public Sub FillOptionTypesBasedOnExchange(ByRef pcboOptionType As ComboBox, ByVal pstrExchangeId As String, Optional ByVal pstrInstrumentName As String = "", Optional ByVal pblnFirstValueBlank As Boolean = False, Optional ByVal pblnGoverEnableDisable As Boolean = True)
        Dim alOptionTypes As New ArrayList

        ' Enabled is reset first, so a list that an earlier call disabled becomes usable again
        ' when the new exchange or instrument offers real option types.
        pcboOptionType.Items.Clear()
        pcboOptionType.Enabled = True

        If pblnFirstValueBlank = True Then
            alOptionTypes.Add("")
        End If

        ' USE's id is found by name through GetExchangeId and the loaded exchange table, while the
        ' other exchanges are compared with fixed id constants.
        If pstrExchangeId = EX_ZALVITRO_VALUE OrElse pstrExchangeId = EX_NSE_VALUE OrElse pstrExchangeId = EX_MCX_VALUE OrElse pstrExchangeId = EX_DGCX_VALUE OrElse pstrExchangeId = GetExchangeId(EX_USE) Then
            ' With no instrument name, all five codes are offered. With a name, its prefix picks
            ' the set, and only the first matching prefix counts.
            If Not pstrInstrumentName Is Nothing AndAlso pstrInstrumentName.Length > 0 Then
                If pstrInstrumentName.StartsWith("OPTSTK") Then
                    alOptionTypes.Add("CA")
                    alOptionTypes.Add("PA")
                    alOptionTypes.Add("CE")
                    alOptionTypes.Add("PE")
                ElseIf pstrInstrumentName.StartsWith("OPTIDX") Then
                    alOptionTypes.Add("CE")
                    alOptionTypes.Add("PE")
                ElseIf pstrInstrumentName.StartsWith("OPTCUR") Then
                    alOptionTypes.Add("CE")
                    alOptionTypes.Add("PE")
                    alOptionTypes.Add("CA")
                    alOptionTypes.Add("PA")
                ElseIf pstrInstrumentName.StartsWith("OPTCOM") Then
                    alOptionTypes.Add("CA")
                    alOptionTypes.Add("PA")
                Else
                    ' "XX" alone leaves nothing to choose, so the list is disabled when the caller
                    ' lets this method govern Enabled.
                    alOptionTypes.Add("XX")

                    If pblnGoverEnableDisable = True Then
                        pcboOptionType.Enabled = False
                    End If
                End If
            Else
                alOptionTypes.Add("XX")
                alOptionTypes.Add("CA")
                alOptionTypes.Add("CE")
                alOptionTypes.Add("PA")
                alOptionTypes.Add("PE")
            End If
        ElseIf pstrExchangeId = EX_NMCE_VALUE OrElse pstrExchangeId = EX_NCDEX_VALUE Then
            alOptionTypes.Add("XX")
            If pblnGoverEnableDisable = True Then
                pcboOptionType.Enabled = False
            End If
        End If

        ' Example: for a listed exchange, an instrument starting with "OPTIDX" and a blank first
        ' value, the list becomes "", "CE", "PE", and index 0, the blank, is selected.
        pcboOptionType.Items.AddRange(CType(alOptionTypes.ToArray(GetType(String)), String()))

        ' Guards the SelectedIndex assignment, which would throw on an empty list. An exchange in
        ' neither group, with no blank first value, produces such an empty list.
        If pcboOptionType.Items.Count > 0 Then
            pcboOptionType.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    '''   Get InstrumentNames based on the segment and market Ids.
    ''' </summary>
    ''' <param name="pstrSegmentId">Segment Id</param>
    ''' <param name="pstrMarketId">Market Id</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetInstrumentNameBasedOnSegment(ByVal pstrSegmentId As String, Optional ByVal pstrMarketId As String = "") As String()
        ' Shared, so it needs no loaded tables. It returns upper-cased instrument type names for a
        ' segment id, and any id not handled below gives an empty array.
        Dim alValues As New System.Collections.ArrayList

        If pstrSegmentId = SGT_FUTURES_VALUE Then
            ' Without a market, all four future types are returned. The currency market gets only
            ' the currency future, and any other market gets the other three. pstrMarketId must
            ' not be Nothing, because Trim is called on it.
            If pstrMarketId.Trim.Length > 0 Then
                If pstrMarketId = SELRANEX_CURRENCY_VALUE Then
                    alValues.Add(CStr(Constants.General.INSTRUMENT_TYPE_FUTURE_CURRENCY).ToUpper)
                Else
                    alValues.Add(CStr(Constants.General.INSTRUMENT_TYPE_FUTURE_INT).ToUpper)
                    alValues.Add(CStr(Constants.General.INSTRUMENT_TYPE_FUTURE_INDEX).ToUpper)
                    alValues.Add(CStr(Constants.General.INSTRUMENT_TYPE_FUTURE_STOCK).ToUpper)
                End If

            Else
                alValues.Add(CStr(Constants.General.INSTRUMENT_TYPE_FUTURE_INT).ToUpper)
                alValues.Add(CStr(Constants.General.INSTRUMENT_TYPE_FUTURE_INDEX).ToUpper)
                alValues.Add(CStr(Constants.General.INSTRUMENT_TYPE_FUTURE_STOCK).ToUpper)
                alValues.Add(CStr(Constants.General.INSTRUMENT_TYPE_FUTURE_CURRENCY).ToUpper)
            End If

        ElseIf pstrSegmentId = SGT_OPTIONS_VALUE Then
            alValues.Add(CStr(Constants.General.INSTRUMENT_TYPE_OPTION_INDEX).ToUpper)
            alValues.Add(CStr(Constants.General.INSTRUMENT_TYPE_OPTION_STOCK).ToUpper)
        ElseIf pstrSegmentId = SGT_COMM_CASH_VALUE Then
            alValues.Add(CStr(Constants.General.INSTRUMENT_TYPE_COMMODITY_CASH).ToUpper)
        ElseIf pstrSegmentId = SGT_COMM_FUTURES_VALUE Then
            alValues.Add(CStr(Constants.General.INSTRUMENT_TYPE_COMMODITY_FUTURE).ToUpper)
        ElseIf pstrSegmentId = SGT_COMM_OPTIONS_VALUE Then
            alValues.Add(CStr(Constants.General.INSTRUMENT_TYPE_COMMODITY_OPTION).ToUpper)
        End If

        Return CType(alValues.ToArray(GetType(String)), String())
    End Function

    Public Shared Function GetSegment(ByVal pstrInstrumentName As String, ByVal pstrSymbol As String) As Integer
        ' -1 means no segment could be decided, either because nothing was given or because the
        ' instrument name is unknown.
        Dim intSegment As Integer = -1

        ' A missing instrument name with a non-blank symbol is taken as equity. A missing or blank
        ' symbol leaves -1.
        If pstrInstrumentName Is Nothing Then
            If Not pstrSymbol Is Nothing Then
                If pstrSymbol.Trim.Length > 0 Then
                    intSegment = SGT_EQUITY_VALUE
                End If
            End If
        Else
            ' Trimming and upper-casing make the match ignore padding and case. Every constant it
            ' is compared with is upper-cased as well.
            pstrInstrumentName = pstrInstrumentName.Trim.ToUpper
            If pstrInstrumentName.Length = 0 Then
                If Not pstrSymbol Is Nothing Then
                    If pstrSymbol.Trim.Length > 0 Then
                        intSegment = SGT_EQUITY_VALUE
                    End If
                End If
            Else
                If pstrInstrumentName = Constants.General.INSTRUMENT_TYPE_FUTURE_INDEX.ToUpper OrElse pstrInstrumentName = Constants.General.INSTRUMENT_TYPE_FUTURE_STOCK.ToUpper OrElse pstrInstrumentName = Constants.General.INSTRUMENT_TYPE_FUTURE_INT.ToUpper OrElse pstrInstrumentName = Constants.General.INSTRUMENT_TYPE_FUTURE_CURRENCY.ToUpper Then
                    intSegment = SGT_FUTURES_VALUE
                ElseIf pstrInstrumentName = Constants.General.INSTRUMENT_TYPE_OPTION_INDEX.ToUpper OrElse pstrInstrumentName = Constants.General.INSTRUMENT_TYPE_OPTION_STOCK.ToUpper Then
                    intSegment = SGT_OPTIONS_VALUE
                ElseIf pstrInstrumentName = Constants.General.INSTRUMENT_TYPE_COMMODITY_CASH.ToUpper OrElse pstrInstrumentName = "COM" Then
                    intSegment = SGT_COMM_CASH_VALUE
                ElseIf pstrInstrumentName = Constants.General.INSTRUMENT_TYPE_COMMODITY_FUTURE.ToUpper Then
                    intSegment = SGT_COMM_FUTURES_VALUE
                ElseIf pstrInstrumentName = Constants.General.INSTRUMENT_TYPE_COMMODITY_OPTION.ToUpper Then
                    intSegment = SGT_COMM_OPTIONS_VALUE
                End If
            End If
        End If

        Return intSegment
    End Function

    ''' <summary>
    '''   Gets the Exchange id corresponding to the current selected index.
    ''' </summary>
    ''' <param name="pcboExchange"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetExchangeId(ByRef pcboExchange As ComboBox) As String
        Dim intIndex As Integer
        Dim strExchangeId As String
        Try
            strExchangeId = CStr(0)
            ' Matches on the combo's typed Text, trimmed and case-insensitive, not on its selected
            ' index. Blank text and text that matches no name both return "0".
            If pcboExchange.Text.Trim = "" Then
                Return strExchangeId
            End If

            For intIndex = 0 To EXCHANGES.Length - 1
                If EXCHANGES(intIndex).Trim.ToUpper.Equals(pcboExchange.Text.Trim.ToUpper) Then
                    ' Returns the id stored at the matched position, not the position itself.
                    ' Example: the text "all" matches position 0 and yields mArrExchangesID(0) as
                    ' a string.
                    strExchangeId = CStr(mArrExchangesID(intIndex))
                    Exit For
                End If
            Next

            Return strExchangeId
        Catch ex As Exception
            ' On an exception, such as the tables not being loaded, the message and stack go to
            ' Trace and Nothing is returned instead of an id.
            System.Diagnostics.Trace.WriteLine(ex.StackTrace)
            System.Diagnostics.Trace.WriteLine(ex.Message)
        End Try

        Return Nothing
    End Function

    Public Function GetExchangeId(ByVal pstrExchange As String) As String
        Dim intIndex As Integer
        Dim strExchangeId As String
        Try
            strExchangeId = CStr(0)
            ' Unlike the ComboBox overload, this one also accepts Nothing, returning "0".
            If pstrExchange Is Nothing OrElse pstrExchange.Trim = "" Then
                Return strExchangeId
            End If

            For intIndex = 0 To EXCHANGES.Length - 1
                If EXCHANGES(intIndex).Trim.ToUpper.Equals(pstrExchange.Trim.ToUpper) Then
                    strExchangeId = CStr(mArrExchangesID(intIndex))
                    Exit For
                End If
            Next
            Return strExchangeId
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.StackTrace)
            System.Diagnostics.Trace.WriteLine(ex.Message)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    '''   Gets the Market id corresponding to the current selected index.
    ''' </summary>
    ''' <param name="pcboMarket"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetMarketId(ByRef pcboMarket As ComboBox) As String
        Dim intIndex As Integer
        Dim strMarketId As String
        Try
            strMarketId = CStr(0)
            If pcboMarket.Text.Trim = "" Then
                Return strMarketId
            End If
            For intIndex = 0 To MARKETS.Length - 1
                If MARKETS(intIndex).Trim.ToUpper.Equals(pcboMarket.Text.Trim.ToUpper) Then
                    ' Markets use the position itself as the id, unlike exchanges. Example: text
                    ' matching the name at position 2 returns "2".
                    strMarketId = CStr(intIndex)
                    Exit For
                End If
            Next

            Return strMarketId
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.StackTrace)
            System.Diagnostics.Trace.WriteLine(ex.Message)
        End Try
        Return Nothing
    End Function

    Public Function GetMarketId(ByVal pstrMarket As String) As String
        Dim intIndex As Integer
        Dim strMarketId As String
        strMarketId = CStr(0)
        If pstrMarket Is Nothing OrElse pstrMarket.Trim = "" Then
            Return strMarketId
        End If

        Try
            For intIndex = 0 To MARKETS.Length - 1
                ' Here the stored names are compared untrimmed, while the argument is trimmed, so
                ' a stored name with padding never matches.
                If MARKETS(intIndex).ToUpper.Equals(pstrMarket.Trim.ToUpper) Then
                    strMarketId = CStr(intIndex)
                    Exit For
                End If
            Next
            Return strMarketId
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.StackTrace)
            System.Diagnostics.Trace.WriteLine(ex.Message)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    '''   Gets the Segment id corresponding to the current selected index.
    ''' </summary>
    ''' <param name="pcboSegment"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSegmentId(ByRef pcboSegment As ComboBox) As String
        Dim intIndex As Integer
        Dim strSegmentId As String
        strSegmentId = CStr(0)
        Try
            If pcboSegment.Text.Trim = "" Then
                Return strSegmentId
            End If
            For intIndex = 0 To SEGMENTS.Length - 1
                If SEGMENTS(intIndex).Trim.ToUpper.Equals(pcboSegment.Text.Trim.ToUpper) Then
                    ' As with markets, the matched position itself is the segment id.
                    strSegmentId = CStr(intIndex)
                    Exit For
                End If
            Next

            Return strSegmentId
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.StackTrace)
            System.Diagnostics.Trace.WriteLine(ex.Message)
        End Try
        Return Nothing
    End Function

    Public Function GetSegmentId(ByVal pstrSegment As String) As String
        Dim intIndex As Integer
        Dim strSegmentId As String
        strSegmentId = CStr(0)
        If pstrSegment Is Nothing OrElse pstrSegment.Trim = "" Then
            Return strSegmentId
        End If

        Try
            For intIndex = 0 To SEGMENTS.Length - 1
                ' Stored segment names are compared untrimmed here, while the argument is trimmed.
                If SEGMENTS(intIndex).ToUpper.Equals(pstrSegment.Trim.ToUpper) Then
                    strSegmentId = CStr(intIndex)
                    Exit For
                End If
            Next
            Return strSegmentId
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.StackTrace)
            System.Diagnostics.Trace.WriteLine(ex.Message)
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Inverts GetExchangeId when ids equal positions. A positive id that appears in the exchange
    ''' table is used directly as an index into EXCHANGES. Example: "3", when stored in the table,
    ''' returns EXCHANGES(3); "0", blank, negative or absent ids return "".
    ''' </summary>
    Public Function GetExchangeString(ByVal pstrExchangeId As String) As String
        Try
            If Not pstrExchangeId Is Nothing AndAlso pstrExchangeId.Trim.Length > 0 AndAlso CDbl(pstrExchangeId.Trim) > 0 Then
                If IsValidExchange(pstrExchangeId) = True Then
                    Return EXCHANGES(CInt(pstrExchangeId))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        Catch ex As Exception
            ' A non-numeric id makes CDbl throw; the error is traced and "" is returned.
            System.Diagnostics.Trace.WriteLine(ex.StackTrace)
            System.Diagnostics.Trace.WriteLine(ex.Message)
            Return ""
        End Try
    End Function

    Public Function GetMarketString(ByVal pstrMarketId As String) As String
        Try
            ' IsValidMarket accepts only the plain strings GetMarketId produces. Example: "2"
            ' returns MARKETS(2), while "02" passes the positive test but fails the validity check
            ' and gives "".
            If Not pstrMarketId Is Nothing AndAlso pstrMarketId.Trim.Length > 0 AndAlso CDbl(pstrMarketId.Trim) > 0 Then
                If IsValidMarket(pstrMarketId) = True Then
                    Return CStr(MARKETS(CInt(pstrMarketId)))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.StackTrace)
            System.Diagnostics.Trace.WriteLine(ex.Message)
            Return ""
        End Try
    End Function

    Public Function GetSegmentString(ByRef pstrSegmentId As String) As String
        Try
            ' There is no validity check here: any positive number is rounded by CInt and used
            ' directly as an index. Example: "2.6" reads SEGMENTS(3), and an index past the end
            ' throws, is traced, and gives "".
            If Not pstrSegmentId Is Nothing AndAlso pstrSegmentId.Trim.Length > 0 AndAlso CDbl(pstrSegmentId.Trim) > 0 Then
                Return SEGMENTS(CInt(pstrSegmentId))
            Else
                Return ""
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.StackTrace)
            System.Diagnostics.Trace.WriteLine(ex.Message)
            Return ""
        End Try
    End Function

    ''' <summary>
    '''   Sets the currently selected value on the Exchange ComboBox.
    ''' </summary>
    ''' <param name="pcboExchange"></param>
    ''' <param name="pstrValue"></param>
    ''' <remarks></remarks>
    Public Sub SetExchangeId(ByRef pcboExchange As ComboBox, ByVal pstrValue As String)
        Dim Index As Integer
        Dim strValue As String
        ' Defaults to "All", which is shown when the value is blank, zero, unmatched or not
        ' numeric.
        strValue = EXCHANGES(0)

        Try

            ' CDbl throws on a non-numeric value; the empty Catch swallows the error, and Finally
            ' still writes "All".
            If pstrValue Is Nothing OrElse pstrValue.Trim.Length = 0 OrElse CDbl(pstrValue.Trim) = 0 Then
                pcboExchange.Text = strValue
                Exit Try
            End If

            For Index = 0 To mArrExchangesID.Length - 1
                ' Matches by string against the stored ids, so "3" finds an id of 3 but "03" and
                ' "3.0" do not.
                If pstrValue = mArrExchangesID(Index).ToString() Then
                    strValue = EXCHANGES(Index)
                    ' Exit Try leaves both the loop and the Try block, but Finally still runs and
                    ' writes the name found.
                    Exit Try
                End If
            Next
        Catch ex As Exception

        Finally
            pcboExchange.Text = strValue
        End Try
    End Sub

    ''' <summary>
    '''   Sets the currently selected value on the Market ComboBox.
    ''' </summary>
    ''' <param name="pcboMarket"></param>
    ''' <param name="pstrValue"></param>
    ''' <remarks></remarks>
    Public Sub SetMarketId(ByRef pcboMarket As ComboBox, ByVal pstrValue As String)
        Dim i As Integer
        Dim j As Integer
        Dim strValue As String
        strValue = MARKETS(0)
        Try
            If pstrValue Is Nothing OrElse pstrValue.Trim.Length = 0 OrElse CDbl(pstrValue.Trim) = 0 Then
                pcboMarket.Text = strValue
                Exit Try
            End If

            ' Searches the values in the market table's cells, not the market positions, and shows
            ' the name of the column that holds the value. Exit For leaves only the inner loop, so
            ' a later exchange row holding the same value overwrites the choice, and the last
            ' matching row decides.
            For i = 1 To mArrExchangesID.Length - 1
                For j = 1 To mintMaxMarketId
                    If mArrMarketsID(i, j).ToString() = pstrValue Then
                        strValue = MARKETS(j)
                        Exit For
                    End If
                Next
            Next
        Catch ex As Exception


        Finally
            ' Text is written only when it differs from what the combo already shows.
            If pcboMarket.Text <> strValue Then
                pcboMarket.Text = strValue
            End If
        End Try
    End Sub


    ''' <summary>
    '''   Sets the currently selected value on the Segment ComboBox.
    ''' </summary>
    ''' <param name="pcboSegment"></param>
    ''' <param name="pstrValue"></param>
    ''' <remarks></remarks>
    Public Sub SetSegmentId(ByRef pcboSegment As ComboBox, ByVal pstrValue As String)
        Dim strValue As String
        Dim Index As Integer
        strValue = Segment(0)
        Try


            If pstrValue Is Nothing OrElse pstrValue.Trim.Length = 0 OrElse CDbl(pstrValue.Trim) = 0 Then
                pcboSegment.Text = strValue
                Exit Try
            End If

            For Index = 0 To Segment.Length - 1
                ' Compares numerically, so "2" and "2.0" both select position 2. A value past the
                ' last position leaves "All".
                If CDbl(pstrValue) = Index Then
                    strValue = Segment(Index)
                    Exit Try
                End If
            Next
        Catch ex As Exception


        Finally
            pcboSegment.Text = strValue
        End Try
    End Sub

    ''' <summary>
    '''   Validates whether the combination of exchange-market-segment is valid or not.
    ''' </summary>
    ''' <param name="pstrExchange"></param>
    ''' <param name="pstrSegment"></param>
    ''' <param name="pstrMarket"></param>
    ''' <returns>Error message in case the combination is invalid.</returns>
    ''' <remarks></remarks>
    Public Function ValidEMSCombination(ByVal pstrExchange As String, ByVal pstrSegment As String, ByVal pstrMarket As String) As String
        ' Takes names, not ids, and converts each specified one with GetExchangeId, GetMarketId or
        ' GetSegmentId. Only "" and the exact upper-case "ALL" count as unspecified. With at most
        ' one name given the result is always "". Two names are checked against the matching pair
        ' list and three against the triple list, and a failure returns a message naming the
        ' fields.
        Dim strCompleteId As String
        Dim arrExchangeMarketSegmentValid(21) As String
        Dim arrExchangeMarket(12) As String
        Dim arrExchangeSegment(18) As String
        Dim arrMarketSegment(6) As String

        ' Triple keys join the exchange id, market id and segment id as text, in that order.
        ' Example: ids 1, 2 and 3 make "123", which is listed, so the combination passes; segment
        ' 4 would make "124", which is not. Because the ids are joined without separators, an id
        ' of 10 or more makes a key that matches nothing here.
        arrExchangeMarketSegmentValid(0) = "111"
        arrExchangeMarketSegmentValid(1) = "122"
        arrExchangeMarketSegmentValid(2) = "123"
        arrExchangeMarketSegmentValid(3) = "142"
        arrExchangeMarketSegmentValid(4) = "211"
        arrExchangeMarketSegmentValid(5) = "222"
        arrExchangeMarketSegmentValid(6) = "223"
        arrExchangeMarketSegmentValid(7) = "242"
        arrExchangeMarketSegmentValid(8) = "334"
        arrExchangeMarketSegmentValid(9) = "335"
        arrExchangeMarketSegmentValid(10) = "336"
        arrExchangeMarketSegmentValid(11) = "434"
        arrExchangeMarketSegmentValid(12) = "435"
        arrExchangeMarketSegmentValid(13) = "436"
        arrExchangeMarketSegmentValid(14) = "534"
        arrExchangeMarketSegmentValid(15) = "535"
        arrExchangeMarketSegmentValid(16) = "536"
        arrExchangeMarketSegmentValid(17) = "542"
        arrExchangeMarketSegmentValid(18) = "634"
        arrExchangeMarketSegmentValid(19) = "635"
        arrExchangeMarketSegmentValid(20) = "636"
        arrExchangeMarketSegmentValid(21) = "742"

        ' Exchange-market keys, with the exchange id first. Example: exchange id 5 with market id
        ' 4 makes "54", which is listed.
        arrExchangeMarket(0) = "11"
        arrExchangeMarket(1) = "12"
        arrExchangeMarket(2) = "14"
        arrExchangeMarket(3) = "21"
        arrExchangeMarket(4) = "22"
        arrExchangeMarket(5) = "24"
        arrExchangeMarket(6) = "33"
        arrExchangeMarket(7) = "43"
        arrExchangeMarket(8) = "53"
        arrExchangeMarket(9) = "54"
        arrExchangeMarket(10) = "63"
        arrExchangeMarket(11) = "74"
        arrExchangeMarket(12) = "16"

        ' Exchange-segment keys, with the exchange id first.
        arrExchangeSegment(0) = "11"
        arrExchangeSegment(1) = "12"
        arrExchangeSegment(2) = "13"
        arrExchangeSegment(3) = "22"
        arrExchangeSegment(4) = "23"
        arrExchangeSegment(5) = "34"
        arrExchangeSegment(6) = "35"
        arrExchangeSegment(7) = "36"
        arrExchangeSegment(8) = "44"
        arrExchangeSegment(9) = "45"
        arrExchangeSegment(10) = "46"
        arrExchangeSegment(11) = "52"
        arrExchangeSegment(12) = "54"
        arrExchangeSegment(13) = "55"
        arrExchangeSegment(14) = "56"
        arrExchangeSegment(15) = "64"
        arrExchangeSegment(16) = "65"
        arrExchangeSegment(17) = "66"
        arrExchangeSegment(18) = "72"

        ' Market-segment keys, with the market id first, matching how the key is built further
        ' down.
        arrMarketSegment(0) = "11"
        arrMarketSegment(1) = "22"
        arrMarketSegment(2) = "23"
        arrMarketSegment(3) = "34"
        arrMarketSegment(4) = "35"
        arrMarketSegment(5) = "36"
        arrMarketSegment(6) = "42"

        ' The four cases that return "" without any lookup are the all-unspecified case and the
        ' three where exactly one field is given.
        If (pstrExchange = "ALL" OrElse pstrExchange = "") AndAlso _
        (pstrSegment = "ALL" OrElse pstrSegment = "") AndAlso _
        (pstrMarket = "ALL" OrElse pstrMarket = "") Then
            Return ""
        End If

        If pstrExchange <> "ALL" AndAlso pstrExchange <> "" AndAlso _
       (pstrSegment = "ALL" OrElse pstrSegment = "") AndAlso _
       (pstrMarket = "ALL" OrElse pstrMarket = "") Then
            Return ""
        End If

        If (pstrExchange = "ALL" OrElse pstrExchange = "") AndAlso _
       (pstrSegment <> "ALL" AndAlso pstrSegment <> "") AndAlso _
       (pstrMarket = "ALL" OrElse pstrMarket = "") Then
            Return ""
        End If

        If (pstrExchange = "ALL" OrElse pstrExchange = "") AndAlso _
        (pstrSegment = "ALL" OrElse pstrSegment = "") AndAlso _
        (pstrMarket <> "ALL" AndAlso pstrMarket <> "") Then
            Return ""
        End If

        ' Exchange and market given, segment left open: only the exchange-market pair is checked.
        If (pstrExchange <> "ALL" AndAlso pstrExchange <> "") AndAlso _
         (pstrSegment = "ALL" OrElse pstrSegment = "") AndAlso _
         (pstrMarket <> "ALL" AndAlso pstrMarket <> "") Then
            Dim intIndex As Integer
            strCompleteId = GetExchangeId(pstrExchange) & GetMarketId(pstrMarket)
            For intIndex = 0 To arrExchangeMarket.Length - 1
                If arrExchangeMarket(intIndex) = strCompleteId Then
                    Return ""
                End If
            Next
            Return "Invalid combination of Exchange-Market"
        End If

        ' Exchange and segment given, market left open: only the exchange-segment pair is checked.
        If (pstrExchange <> "ALL" AndAlso pstrExchange <> "") AndAlso _
        (pstrSegment <> "ALL" AndAlso pstrSegment <> "") AndAlso _
        (pstrMarket = "ALL" OrElse pstrMarket = "") Then
            Dim intIndex As Integer
            strCompleteId = GetExchangeId(pstrExchange) & GetSegmentId(pstrSegment)
            For intIndex = 0 To arrExchangeSegment.Length - 1
                If arrExchangeSegment(intIndex) = strCompleteId Then
                    Return ""
                End If
            Next
            Return "Invalid combination of Exchange-Segment"
        End If

        If (pstrExchange = "ALL" OrElse pstrExchange = "") AndAlso _
         (pstrSegment <> "ALL" AndAlso pstrSegment <> "") AndAlso _
         (pstrMarket <> "ALL" AndAlso pstrMarket <> "") Then
            Dim intIndex As Integer
            ' Market and segment given, exchange left open: the key starts with the market id.
            strCompleteId = GetMarketId(pstrMarket) & GetSegmentId(pstrSegment)
            For intIndex = 0 To arrMarketSegment.Length - 1
                If arrMarketSegment(intIndex) = strCompleteId Then
                    Return ""
                End If
            Next
            Return "Invalid combination of Market-Segment"
        End If

        ' Only the case with all three fields specified reaches here, since every other mix
        ' returned above.
        strCompleteId = GetExchangeId(pstrExchange) & GetMarketId(pstrMarket) & GetSegmentId(pstrSegment)
        Dim intIndex1 As Integer
        For intIndex1 = 0 To arrExchangeMarketSegmentValid.Length - 1
            If arrExchangeMarketSegmentValid(intIndex1) = strCompleteId Then
                Return ""
            End If
        Next
        Return "Invalid combination of Exchange-Market-Segment"
    End Function

    ''' <summary>
    '''   Validates whether the combination of category - exchange - market(s) - segment(s) is valid or not 
    ''' </summary>
    ''' <param name="pstrCategory"></param>
    ''' <param name="pstrExchange"></param>
    ''' <param name="pstrSegment"></param>
    ''' <param name="pstrMarket"></param>
    ''' <param name="pblnCategoryWise"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ValidCategoryEMSCombination(ByVal pstrCategory As String, ByVal pstrExchange As String, ByVal pstrSegment As String, ByVal pstrMarket As String, Optional ByVal pblnCategoryWise As Boolean = False) As String
        ' Uses the same scheme with the category added as the first part of the key, through
        ' GetCategory, which gives "" for an unknown name. A blank or "ALL" category never yields
        ' an error: with one other field or none it returns early, and with more it falls through
        ' to the final "". A named category on its own passes unless pblnCategoryWise is set.
        ' Every other mix with a named category is checked against the list for exactly the fields
        ' given.
        Dim strCompleteId As String

        Dim arrCatExchangeMarketSegmentValid(18) As String
        Dim arrCatExchange(8) As String
        Dim arrCatExchangeMarket(12) As String
        Dim arrCatMarket(3) As String
        Dim arrCatExchangeSegment(21) As String
        Dim arrCatSegment(5) As String
        Dim arrCatMarketSegment(6) As String

        ' Keys join the category, exchange, market and segment ids. Example: category id 2,
        ' exchange id 4, market id 3 and segment id 5 make "2435", which is listed.
        arrCatExchangeMarketSegmentValid(0) = "1111"
        arrCatExchangeMarketSegmentValid(1) = "1122"
        arrCatExchangeMarketSegmentValid(2) = "1123"
        arrCatExchangeMarketSegmentValid(3) = "1142"
        arrCatExchangeMarketSegmentValid(4) = "1211"
        arrCatExchangeMarketSegmentValid(5) = "1222"
        arrCatExchangeMarketSegmentValid(6) = "1223"
        arrCatExchangeMarketSegmentValid(7) = "1242"
        arrCatExchangeMarketSegmentValid(8) = "1742"
        arrCatExchangeMarketSegmentValid(9) = "1542"
        arrCatExchangeMarketSegmentValid(10) = "2334"
        arrCatExchangeMarketSegmentValid(11) = "2335"
        arrCatExchangeMarketSegmentValid(12) = "2336"
        arrCatExchangeMarketSegmentValid(13) = "2434"
        arrCatExchangeMarketSegmentValid(14) = "2435"
        arrCatExchangeMarketSegmentValid(15) = "2436"
        arrCatExchangeMarketSegmentValid(16) = "2534"
        arrCatExchangeMarketSegmentValid(17) = "2535"
        arrCatExchangeMarketSegmentValid(18) = "2536"

        ' Category id then exchange id. Example: category id 1 with exchange id 7 makes "17",
        ' which is listed.
        arrCatExchange(0) = "11"
        arrCatExchange(1) = "12"
        arrCatExchange(2) = "17"
        arrCatExchange(3) = "15"
        arrCatExchange(4) = "23"
        arrCatExchange(5) = "24"
        arrCatExchange(6) = "25"
        arrCatExchange(7) = "26"
        arrCatExchange(8) = "28"

        ' Category, exchange and market ids, in that order.
        arrCatExchangeMarket(0) = "111"
        arrCatExchangeMarket(1) = "112"
        arrCatExchangeMarket(2) = "114"
        arrCatExchangeMarket(3) = "121"
        arrCatExchangeMarket(4) = "122"
        arrCatExchangeMarket(5) = "124"
        arrCatExchangeMarket(6) = "174"
        arrCatExchangeMarket(7) = "154"
        arrCatExchangeMarket(8) = "233"
        arrCatExchangeMarket(9) = "243"
        arrCatExchangeMarket(10) = "253"
        arrCatExchangeMarket(11) = "263"
        arrCatExchangeMarket(12) = "283"

        ' Category, exchange and segment ids, in that order.
        arrCatExchangeSegment(0) = "111"
        arrCatExchangeSegment(1) = "112"
        arrCatExchangeSegment(2) = "113"
        arrCatExchangeSegment(3) = "122"
        arrCatExchangeSegment(4) = "123"
        arrCatExchangeSegment(5) = "172"
        arrCatExchangeSegment(6) = "152"
        arrCatExchangeSegment(7) = "234"
        arrCatExchangeSegment(8) = "235"
        arrCatExchangeSegment(9) = "236"
        arrCatExchangeSegment(10) = "244"
        arrCatExchangeSegment(11) = "245"
        arrCatExchangeSegment(12) = "246"
        arrCatExchangeSegment(13) = "254"
        arrCatExchangeSegment(14) = "255"
        arrCatExchangeSegment(15) = "256"
        arrCatExchangeSegment(16) = "264"
        arrCatExchangeSegment(17) = "265"
        arrCatExchangeSegment(18) = "266"
        arrCatExchangeSegment(19) = "282"
        arrCatExchangeSegment(20) = "283"
        arrCatExchangeSegment(21) = "285"


        ' Category, market and segment ids, in that order.
        arrCatMarketSegment(0) = "111"
        arrCatMarketSegment(1) = "122"
        arrCatMarketSegment(2) = "123"
        arrCatMarketSegment(3) = "142"
        arrCatMarketSegment(4) = "234"
        arrCatMarketSegment(5) = "235"
        arrCatMarketSegment(6) = "236"

        ' Category id then market id.
        arrCatMarket(0) = "11"
        arrCatMarket(1) = "12"
        arrCatMarket(2) = "14"
        arrCatMarket(3) = "23"

        ' Category id then segment id.
        arrCatSegment(0) = "11"
        arrCatSegment(1) = "12"
        arrCatSegment(2) = "13"
        arrCatSegment(3) = "24"
        arrCatSegment(4) = "25"
        arrCatSegment(5) = "26"


        If (pstrCategory = "" OrElse pstrCategory = "ALL") AndAlso _
           (pstrExchange = "ALL" OrElse pstrExchange = "") AndAlso _
           (pstrSegment = "ALL" OrElse pstrSegment = "") AndAlso _
           (pstrMarket = "ALL" OrElse pstrMarket = "") Then
            Return ""
        End If

        If (pstrCategory = "" OrElse pstrCategory = "ALL") AndAlso _
           (pstrExchange <> "ALL" AndAlso pstrExchange <> "") AndAlso _
           (pstrSegment = "ALL" OrElse pstrSegment = "") AndAlso _
           (pstrMarket = "ALL" OrElse pstrMarket = "") Then
            Return ""
        End If

        If (pstrCategory = "" OrElse pstrCategory = "ALL") AndAlso _
           (pstrExchange = "ALL" OrElse pstrExchange = "") AndAlso _
           (pstrSegment <> "ALL" AndAlso pstrSegment <> "") AndAlso _
           (pstrMarket = "ALL" OrElse pstrMarket = "") Then
            Return ""
        End If

        If (pstrCategory = "" OrElse pstrCategory = "ALL") AndAlso _
           (pstrExchange = "ALL" OrElse pstrExchange = "") AndAlso _
           (pstrSegment = "ALL" OrElse pstrSegment = "") AndAlso _
           (pstrMarket <> "ALL" AndAlso pstrMarket <> "") Then
            Return ""
        End If

        If (pstrCategory <> "ALL" AndAlso pstrCategory <> "") AndAlso _
           (pstrExchange = "ALL" OrElse pstrExchange = "") AndAlso _
           (pstrSegment = "ALL" OrElse pstrSegment = "") AndAlso _
           (pstrMarket = "ALL" OrElse pstrMarket = "") Then
            ' A category alone is rejected only when the caller asks for category-wise checking,
            ' and the text returned then is the Category-Market-Segment message.
            If pblnCategoryWise Then
                Return "Invalid combination of Category-Market-Segment"
            Else
                Return ""
            End If
        End If

        If (pstrCategory <> "ALL" AndAlso pstrCategory <> "") AndAlso _
           (pstrExchange <> "ALL" AndAlso pstrExchange <> "") AndAlso _
           (pstrSegment = "ALL" OrElse pstrSegment = "") AndAlso _
           (pstrMarket = "ALL" OrElse pstrMarket = "") Then
            Dim intIndex As Integer
            ' An unknown category name gives an empty category id, so the key is just the exchange
            ' id and is compared with these two-part entries as it stands.
            strCompleteId = GetCategory(pstrCategory.Trim) & GetExchangeId(pstrExchange)

            For intIndex = 0 To arrCatExchange.Length - 1
                If arrCatExchange(intIndex) = strCompleteId Then
                    Return ""
                End If
            Next
            Return "Invalid combination of Category-Exchange"


        End If

        If (pstrCategory <> "ALL" AndAlso pstrCategory <> "") AndAlso _
              (pstrExchange = "ALL" OrElse pstrExchange = "") AndAlso _
              (pstrSegment = "ALL" OrElse pstrSegment = "") AndAlso _
              (pstrMarket <> "ALL" AndAlso pstrMarket <> "") Then
            Dim intIndex As Integer
            strCompleteId = GetCategory(pstrCategory.Trim) & GetMarketId(pstrMarket)
            For intIndex = 0 To arrCatMarket.Length - 1
                If arrCatMarket(intIndex) = strCompleteId Then
                    Return ""
                End If
            Next
            Return "Invalid combination of Category-Market"
        End If

        If (pstrCategory <> "ALL" AndAlso pstrCategory <> "") AndAlso _
             (pstrExchange = "ALL" OrElse pstrExchange = "") AndAlso _
             (pstrSegment <> "ALL" AndAlso pstrSegment <> "") AndAlso _
             (pstrMarket = "ALL" OrElse pstrMarket = "") Then
            Dim intIndex As Integer
            strCompleteId = GetCategory(pstrCategory.Trim) & GetSegmentId(pstrSegment)
            For intIndex = 0 To arrCatSegment.Length - 1
                If arrCatSegment(intIndex) = strCompleteId Then
                    Return ""
                End If
            Next
            Return "Invalid combination of Category-Segment"
        End If

        If (pstrCategory <> "ALL" AndAlso pstrCategory <> "") AndAlso _
            (pstrExchange <> "ALL" AndAlso pstrExchange <> "") AndAlso _
            (pstrSegment = "ALL" OrElse pstrSegment = "") AndAlso _
            (pstrMarket <> "ALL" AndAlso pstrMarket <> "") Then
            Dim intIndex As Integer
            strCompleteId = GetCategory(pstrCategory.Trim) & GetExchangeId(pstrExchange) & GetMarketId(pstrMarket)
            For intIndex = 0 To arrCatExchangeMarket.Length - 1
                If arrCatExchangeMarket(intIndex) = strCompleteId Then
                    Return ""
                End If
            Next
            Return "Invalid combination of Category-Exchange-Market"
        End If

        If (pstrCategory <> "ALL" AndAlso pstrCategory <> "") AndAlso _
              (pstrExchange <> "ALL" AndAlso pstrExchange <> "") AndAlso _
              (pstrSegment <> "ALL" AndAlso pstrSegment <> "") AndAlso _
              (pstrMarket = "ALL" OrElse pstrMarket = "") Then
            Dim intIndex As Integer
            strCompleteId = GetCategory(pstrCategory.Trim) & GetExchangeId(pstrExchange) & GetSegmentId(pstrSegment)
            For intIndex = 0 To arrCatExchangeSegment.Length - 1
                If arrCatExchangeSegment(intIndex) = strCompleteId Then
                    Return ""
                End If
            Next
            Return "Invalid combination of Category-Exchange-Segment"
        End If

        If (pstrCategory <> "ALL" AndAlso pstrCategory <> "") AndAlso _
         (pstrExchange = "ALL" OrElse pstrExchange = "") AndAlso _
         (pstrSegment <> "ALL" AndAlso pstrSegment <> "") AndAlso _
         (pstrMarket <> "ALL" AndAlso pstrMarket <> "") Then
            Dim intIndex As Integer
            ' The market id comes before the segment id, matching the order of the entries in
            ' arrCatMarketSegment.
            strCompleteId = GetCategory(pstrCategory.Trim) & GetMarketId(pstrMarket) & GetSegmentId(pstrSegment)
            For intIndex = 0 To arrCatMarketSegment.Length - 1

                If arrCatMarketSegment(intIndex) = strCompleteId Then
                    Return ""
                End If
            Next
            Return "Invalid combination of Category-Market-Segment"

        End If

        If (pstrCategory <> "ALL" AndAlso pstrCategory <> "") AndAlso _
           (pstrExchange <> "ALL" AndAlso pstrExchange <> "") AndAlso _
           (pstrSegment <> "ALL" AndAlso pstrSegment <> "") AndAlso _
           (pstrMarket <> "ALL" AndAlso pstrMarket <> "") Then
            ' When all four are given and nothing matches, control leaves this block without
            ' returning and reaches the shared error below.
            Dim intIndex As Integer
            strCompleteId = GetCategory(pstrCategory.Trim) & GetExchangeId(pstrExchange) & GetMarketId(pstrMarket) & GetSegmentId(pstrSegment)
            For intIndex = 0 To arrCatExchangeMarketSegmentValid.Length - 1
                If arrCatExchangeMarketSegmentValid(intIndex) = strCompleteId Then
                    Return ""
                End If
            Next

        End If

        ' A named category gets here only in the all-four case that found no match, since every
        ' other named-category mix returned above. With a blank or "ALL" category, any mix left
        ' over is accepted.
        If (pstrCategory <> "ALL" AndAlso pstrCategory <> "") Then
            Return "Invalid combination of Category-Exchange-Market-Segment"
        End If
        Return ""

    End Function

    ''' <summary>
    '''   Gets the Segment based on the instrument type.
    ''' </summary>
    ''' <param name="pstrInstrumentType"></param>
    ''' <returns>Segment id</returns>
    ''' <remarks></remarks>
    Public Shared Function GetSegmentIDBasedonInstrument(ByVal pstrInstrumentType As String, Optional ByVal pstrDeliveryFlag As String = "N") As Integer
        ' pstrDeliveryFlag is taken as the callers pass it ("N"); the segment tables hold no
        ' delivery segments, so the id is the same either way.
        Try
            ' Nothing gives 0, a blank type gives 1, and an unknown type gives 0.
            If pstrInstrumentType Is Nothing Then
                Return 0
            Else
                ' The input is trimmed and upper-cased. The option-currency, WDM and OFS Case
                ' values are used as written, so they match only when those constants are already
                ' upper-case.
                Select Case pstrInstrumentType.Trim.ToUpper
                    Case ""
                        Return 1
                    Case Constants.General.INSTRUMENT_TYPE_FUTURE_INDEX.ToUpper, Constants.General.INSTRUMENT_TYPE_FUTURE_STOCK.ToUpper, Constants.General.INSTRUMENT_TYPE_FUTURE_INT.ToUpper, Constants.General.INSTRUMENT_TYPE_FUTURE_CURRENCY.ToUpper
                        Return Constants.General.SGT_FUTURES_VALUE
                    Case Constants.General.INSTRUMENT_TYPE_VELROREN_FUTURE.ToUpper
                        Return Constants.General.SGT_FUTURES_VALUE
                    ' "OPTINT" is matched as a literal, alongside the option constants.
                    Case Constants.General.INSTRUMENT_TYPE_OPTION_INDEX.ToUpper, Constants.General.INSTRUMENT_TYPE_OPTION_STOCK.ToUpper, Constants.General.INSTRUMENT_TYPE_OPTION_CURRENCY, "OPTINT".ToUpper
                        Return Constants.General.SGT_OPTIONS_VALUE
                    ' "COM" is accepted beside the commodity cash type, as in GetSegment.
                    Case Constants.General.INSTRUMENT_TYPE_COMMODITY_CASH.ToUpper, "COM"
                        Return Constants.General.SGT_COMM_CASH_VALUE
                    Case Constants.General.INSTRUMENT_TYPE_COMMODITY_FUTURE.ToUpper
                        Return Constants.General.SGT_COMM_FUTURES_VALUE
                    Case Constants.General.INSTRUMENT_TYPE_COMMODITY_OPTION.ToUpper
                        Return Constants.General.SGT_COMM_OPTIONS_VALUE
                    Case Constants.General.INSTRUMENT_TYPE_WDM
                        Return Constants.General.SGT_EQUITY_VALUE
                    Case Constants.General.INSTRUMENT_TYPE_OFS
                        Return Constants.General.SGT_EQUITY_VALUE
                    Case Else
                        Return 0
                End Select
            End If

        Catch ex As Exception
            ' A failure is reported to the user through MyMessage.Show, and the method then falls
            ' through to return 0.
            MyMessage.Show(ex.Message, "Error in getting Segment id based on Instrument", "", "UtilityEms", CustomDialogIcons.Error)
        End Try
        Return 0
    End Function

    ''' <summary>Gets the Market Id from the combination of given Segment and Instrument Name.</summary>
    ''' <param name="pstrSegmentId">The Segment Id.</param>
    ''' <param name="pstrInstrumentName">The Instrument Name.</param>
    ''' <returns>The Market Id.</returns>
    ''' <remarks></remarks>
    Public Function GetMarketIDBasedOnSegmentNInstrumentName(ByVal pstrSegmentId As String, ByVal pstrInstrumentName As String) As Integer
        ' Finds the first cell, in exchange, market, segment order, whose value equals the segment
        ' id, and returns that cell's market column unless the instrument name selects a fixed
        ' market.
        Dim intExchangeCounter, intMarketCounter, intSegmentCounter As Integer

        ' A blank or zero segment id returns 0. A non-numeric one makes CDbl throw to the caller,
        ' because this method catches nothing.
        If pstrSegmentId Is Nothing OrElse pstrSegmentId.Trim.Length = 0 OrElse CDbl(pstrSegmentId) = 0 Then
            Return 0
        Else
            For intExchangeCounter = 1 To (mArrExchangesID.Length - 1)
                For intMarketCounter = 1 To mintMaxMarketId
                    For intSegmentCounter = 1 To mintMaxSegmentId
                        If mArrSegmentsID(intExchangeCounter, intMarketCounter, intSegmentCounter) = CDbl(pstrSegmentId) Then
                            ' The name checks run in this order: "CUR" anywhere in the upper-cased
                            ' name, then "SLBINS", then "WDMINS". They apply only after some cell
                            ' has matched, so an unmatched segment id returns -1 whatever the
                            ' name.
                            If Not String.IsNullOrWhiteSpace(pstrInstrumentName) AndAlso pstrInstrumentName.Trim.ToUpper.Contains("CUR") Then
                                Return Constants.General.SELRANEX_CURRENCY_VALUE
                            ElseIf Not String.IsNullOrWhiteSpace(pstrInstrumentName) AndAlso pstrInstrumentName.Trim.ToUpper.Contains("SLBINS") Then
                                Return Constants.General.SELRANEX_VELROREN_VALUE
                            ElseIf Not String.IsNullOrWhiteSpace(pstrInstrumentName) AndAlso pstrInstrumentName.Trim.ToUpper.Contains("WDMINS") Then
                                Return Constants.General.SELRANEX_DEBT_VALUE
                            Else
                                ' Example: if the first cell holding the id sits in market column
                                ' 2 and the name has none of the three markers, 2 is returned.
                                Return intMarketCounter
                            End If
                        End If
                    Next
                Next
            Next
        End If
        Return -1
    End Function

    Public Function IsValidExchange(ByVal pstrExchangeId As String) As Boolean
        Try
            Dim intIndex As Integer
            If pstrExchangeId Is Nothing OrElse pstrExchangeId.Trim.Length = 0 Then
                Return False
            End If

            ' True when the id's numeric value equals an entry at position 1 or later; position 0
            ' is never considered. Example: "3.0" matches a stored 3. A non-numeric id throws
            ' inside the Try, and the empty Catch leads to the final False.
            For intIndex = 1 To mArrExchangesID.Length - 1
                If mArrExchangesID(intIndex) = CDbl(pstrExchangeId) Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception

        Finally
        End Try
        Return False
    End Function

    Public Function IsValidMarket(ByVal pstrMarketId As String) As Boolean
        Try
            Dim intIndex As Integer
            If pstrMarketId Is Nothing OrElse pstrMarketId.Trim.Length = 0 Then
                Return False
            End If

            ' Rebuilds each position's id through GetMarketId and compares the strings. Only "1"
            ' up to the last position, written plainly, are accepted, and a duplicated name maps
            ' to its first position.
            For intIndex = 1 To Market.Length - 1
                If GetMarketId(Market(intIndex)) = pstrMarketId Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception

        Finally
        End Try
        Return False
    End Function

    Public Function IsValidSegment(ByVal pstrSegmentId As String) As Boolean
        Try
            Dim intIndex As Integer
            If pstrSegmentId Is Nothing OrElse pstrSegmentId.Trim.Length = 0 Then
                Return False
            End If
            ' Works the same way as IsValidMarket: the plain strings "1" up to the last segment
            ' position are the only ids accepted.
            For intIndex = 1 To Segment.Length - 1
                If GetSegmentId(Segment(intIndex)) = pstrSegmentId Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
        Finally
        End Try
        Return False
    End Function

    ''' <summary>
    '''   Changes the markets and segments on the exchanges change.
    ''' </summary>
    ''' <param name="pcboExchange"></param>
    ''' <param name="pcboMarket"></param>
    ''' <param name="pcboSegment"></param>
    ''' <param name="pblnAllFlag"></param>
    ''' <param name="pobjCategory"></param>
    ''' <remarks></remarks>
    Public Sub OnExchangesChanged(ByRef pcboExchange As ComboBox, ByRef pcboMarket As ComboBox, _
   Optional ByRef pcboSegment As ComboBox = Nothing, Optional ByVal pblnAllFlag As Boolean = True, Optional ByRef pobjCategory As ComboBox = Nothing, _
   Optional ByVal pblnShowDeliverySegments As Boolean = False)
        ' pblnShowDeliverySegments is taken as the callers pass it; the segment tables hold no
        ' delivery segments, so the lists are the same either way.
        Dim strExchange As String
        Dim intExchangeIndex As Integer
        ' Takes the exchange id as GetExchangeId gives it: "0" for blank or unmatched text, or
        ' Nothing after an error. Both reach the first branch, because VB treats Nothing as equal
        ' to "".
        strExchange = GetExchangeId(pcboExchange)

        ' The market list, and the segment list when one is given, are cleared up front, so the
        ' rest of the method rebuilds them from scratch.
        pcboMarket.Items.Clear()
        pcboMarket.Text = ""

        If Not pcboSegment Is Nothing Then
            pcboSegment.Items.Clear()
            pcboSegment.Text = ""
        End If

        If strExchange = "" OrElse strExchange = "0" Then
            Dim intMarketIndex As Integer
            Dim intSegmentIndex As Integer
            ' With no exchange chosen, every exchange row from position 0 to the last name is
            ' visited, with every market column up to the last market name. The tables must be at
            ' least that large in both dimensions.
            For intExchangeIndex = 0 To EXCHANGES.Length - 1
                For intMarketIndex = 0 To MARKETS.Length - 1

                    ' A named category filters markets and segments through
                    ' ValidCategoryEMSCombination. The exchange text is upper-cased, so "All"
                    ' becomes "ALL" and counts as unspecified.
                    If Not pobjCategory Is Nothing AndAlso pobjCategory.Text <> "" AndAlso pobjCategory.Text <> "ALL" Then
                        ' The cell's value, not its column, picks the market name, so a zero cell
                        ' picks position 0, the "All" entry.
                        If ValidCategoryEMSCombination(pobjCategory.Text, pcboExchange.Text.ToUpper, "", MARKETS(mArrMarketsID(intExchangeIndex, intMarketIndex))) = "" Then
                            If Not pcboMarket.Items.Contains(MARKETS(mArrMarketsID(intExchangeIndex, intMarketIndex))) Then
                                ' With pblnAllFlag True, zero cells pass, which is how "All"
                                ' enters the list, at the point where the first zero cell is met.
                                ' With False, only nonzero cells are listed.
                                If pblnAllFlag Then
                                    pcboMarket.Items.Add(MARKETS(mArrMarketsID(intExchangeIndex, intMarketIndex)))
                                Else
                                    If mArrMarketsID(intExchangeIndex, intMarketIndex) > 0 Then
                                        pcboMarket.Items.Add(MARKETS(mArrMarketsID(intExchangeIndex, intMarketIndex)))
                                    End If
                                End If
                            End If

                            If Not pcboSegment Is Nothing Then
                                ' Each segment cell of this exchange and market is scanned from
                                ' position 0 to the last segment name. As with markets, the cell's
                                ' value picks the segment name.
                                For intSegmentIndex = 0 To SEGMENTS.Length - 1
                                    If ValidCategoryEMSCombination(pobjCategory.Text, pcboExchange.Text.ToUpper, SEGMENTS(mArrSegmentsID(intExchangeIndex, intMarketIndex, intSegmentIndex)), MARKETS(mArrMarketsID(intExchangeIndex, intMarketIndex))) = "" Then
                                        If Not pcboSegment.Items.Contains(SEGMENTS(mArrSegmentsID(intExchangeIndex, intMarketIndex, intSegmentIndex))) Then
                                            If pblnAllFlag Then
                                                pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchangeIndex, intMarketIndex, intSegmentIndex)))
                                            Else
                                                If mArrSegmentsID(intExchangeIndex, intMarketIndex, intSegmentIndex) > 0 Then
                                                    pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchangeIndex, intMarketIndex, intSegmentIndex)))
                                                End If
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                        End If

                    Else
                        ' Without a category, markets and segments are collected the same way but
                        ' unfiltered.
                        If Not pcboMarket.Items.Contains(MARKETS(mArrMarketsID(intExchangeIndex, intMarketIndex))) Then
                            If pblnAllFlag Then
                                pcboMarket.Items.Add(MARKETS(mArrMarketsID(intExchangeIndex, intMarketIndex)))
                            Else
                                If mArrMarketsID(intExchangeIndex, intMarketIndex) > 0 Then
                                    pcboMarket.Items.Add(MARKETS(mArrMarketsID(intExchangeIndex, intMarketIndex)))
                                End If
                            End If
                        End If

                        If Not pcboSegment Is Nothing Then
                            For intSegmentIndex = 0 To SEGMENTS.Length - 1
                                If Not pcboSegment.Items.Contains(SEGMENTS(mArrSegmentsID(intExchangeIndex, intMarketIndex, intSegmentIndex))) Then
                                    If pblnAllFlag Then
                                        pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchangeIndex, intMarketIndex, intSegmentIndex)))
                                    Else
                                        If mArrSegmentsID(intExchangeIndex, intMarketIndex, intSegmentIndex) > 0 Then
                                            pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchangeIndex, intMarketIndex, intSegmentIndex)))
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    End If

                Next

            Next
        Else
            ' With an exchange chosen, its id is used directly as the row index. Only that row's
            ' markets and segments are listed, with no category filtering.
            intExchangeIndex = CInt(strExchange)
            Dim intMarketIndex As Integer
            Dim intSegmentIndex As Integer
            For intMarketIndex = 0 To MARKETS.Length - 1
                If Not pcboMarket.Items.Contains(MARKETS(mArrMarketsID(intExchangeIndex, intMarketIndex))) Then
                    If pblnAllFlag Then
                        pcboMarket.Items.Add(MARKETS(mArrMarketsID(intExchangeIndex, intMarketIndex)))
                    Else
                        If mArrMarketsID(intExchangeIndex, intMarketIndex) > 0 Then
                            pcboMarket.Items.Add(MARKETS(mArrMarketsID(intExchangeIndex, intMarketIndex)))
                        End If
                    End If
                End If

                If Not pcboSegment Is Nothing Then
                    For intSegmentIndex = 0 To SEGMENTS.Length - 1
                        If Not pcboSegment.Items.Contains(SEGMENTS(mArrSegmentsID(intExchangeIndex, intMarketIndex, intSegmentIndex))) Then
                            If pblnAllFlag Then
                                pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchangeIndex, intMarketIndex, intSegmentIndex)))
                            Else
                                If mArrSegmentsID(intExchangeIndex, intMarketIndex, intSegmentIndex) > 0 Then
                                    pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchangeIndex, intMarketIndex, intSegmentIndex)))
                                End If
                            End If
                        End If
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    '''   OnExchangesChanged within the category: the markets (and, given a list, the segments) that
    '''   the chosen exchange holds in the category, or that all its exchanges hold when "All", a
    '''   blank or an unknown exchange is chosen. Only the table's valid entries are listed, and
    '''   pblnAllFlag puts "All" first. The older variant narrows by category only when no exchange
    '''   is chosen, and leaves no market at all for a chosen "All".
    ''' </summary>
    Public Sub OnExchangesChangedNEW(ByRef pcboExchange As ComboBox, ByRef pcboMarket As ComboBox, _
   Optional ByRef pcboSegment As ComboBox = Nothing, Optional ByVal pblnAllFlag As Boolean = True, Optional ByRef pobjCategory As ComboBox = Nothing, _
   Optional ByVal pblnShowDeliverySegments As Boolean = False)
        ' pblnShowDeliverySegments is taken as the callers pass it; the segment tables hold no
        ' delivery segments, so the lists are the same either way.
        Dim lstrCategory As String = ""
        ' A blank or unknown exchange gives "0", and CInt of Nothing after an error is also 0;
        ' either one lists every enabled exchange. Otherwise the id is compared with row positions
        ' below.
        Dim lintChosen As Integer = CInt(GetExchangeId(pcboExchange))

        ' Without a category list the category stays "", which the validator treats as no
        ' restriction.
        If Not pobjCategory Is Nothing Then lstrCategory = pobjCategory.Text
        pcboMarket.Items.Clear()
        pcboMarket.Text = ""
        ' "All" is added before the scan, so when requested it is always the first entry.
        If pblnAllFlag Then pcboMarket.Items.Add(Market(0))
        If Not pcboSegment Is Nothing Then
            pcboSegment.Items.Clear()
            pcboSegment.Text = ""
            If pblnAllFlag Then pcboSegment.Items.Add(Segment(0))
        End If

        For lintExchange As Integer = 1 To mArrExchangesID.Length - 1
            ' A row is visited when its exchange is enabled and either nothing is chosen or the
            ' row's position equals the chosen id.
            If mArrExchangesID(lintExchange) <> 0 AndAlso (lintChosen = 0 OrElse lintChosen = lintExchange) Then
                For lintMarket As Integer = 1 To mintMaxMarketId
                    ' A market must be enabled in this row and pass the category-exchange-market
                    ' check. Segments are examined only under a market that passed.
                    If mArrMarketsID(lintExchange, lintMarket) <> 0 AndAlso ValidCategoryEMSCombination(lstrCategory, Exchange(lintExchange), "", Market(lintMarket)) = "" Then
                        If Not pcboMarket.Items.Contains(Market(lintMarket)) Then pcboMarket.Items.Add(Market(lintMarket))
                        If Not pcboSegment Is Nothing Then
                            For lintSegment As Integer = 1 To mintMaxSegmentId
                                ' A segment must be enabled in its cell, not yet listed, and pass
                                ' the four-part check. Contains runs first, so a segment already
                                ' listed is not validated again.
                                If mArrSegmentsID(lintExchange, lintMarket, lintSegment) <> 0 AndAlso Not pcboSegment.Items.Contains(Segment(lintSegment)) AndAlso _
                                   ValidCategoryEMSCombination(lstrCategory, Exchange(lintExchange), Segment(lintSegment), Market(lintMarket)) = "" Then
                                    pcboSegment.Items.Add(Segment(lintSegment))
                                End If
                            Next
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    '''   Changes the markets and segments on the Cateory change on UI.
    ''' </summary>
    ''' <param name="pcboCategory"></param>
    ''' <param name="pcboExchange"></param>
    ''' <param name="pcboMarket"></param>
    ''' <param name="pcbosegment"></param>
    ''' <remarks></remarks>
    Public Sub OnCategoryChanged(ByRef pcboCategory As ComboBox, ByRef pcboExchange As ComboBox, ByRef pcboMarket As ComboBox, ByRef pcbosegment As ComboBox)
        Dim strCategory As String
        Dim intIndex As Integer
        strCategory = pcboCategory.Text

        ' All three lists are cleared and rebuilt, so the segment combo must not be Nothing.
        pcboExchange.Items.Clear()
        pcboMarket.Items.Clear()
        pcbosegment.Items.Clear()
        Dim intExchangeIndex As Integer
        Dim intMarketIndex As Integer
        Dim intSegmentIndex As Integer
        ' Walks every exchange name, position 0 included, and adds each one the validator accepts
        ' with blank market and segment.
        For intExchangeIndex = 0 To Exchange.Length - 1
            If ValidCategoryEMSCombination(strCategory, Exchange(intExchangeIndex), "", "") = "" Then
                ' Markets are examined only the first time an exchange is added, and segments only
                ' the first time a market is added. So once a market is listed, a segment valid
                ' for it only under a later exchange is not added.
                If Not pcboExchange.Items.Contains(Exchange(intExchangeIndex)) Then
                    pcboExchange.Items.Add(Exchange(intExchangeIndex))


                    For intMarketIndex = 0 To MARKETS.Length - 1
                        If ValidCategoryEMSCombination(strCategory, Exchange(intExchangeIndex), "", Market(intMarketIndex)) = "" Then
                            If Not pcboMarket.Items.Contains(MARKETS(intMarketIndex)) Then
                                pcboMarket.Items.Add(Market(intMarketIndex))

                                For intSegmentIndex = 0 To SEGMENTS.Length - 1
                                    If ValidCategoryEMSCombination(strCategory, EXCHANGES(intExchangeIndex), SEGMENTS(intSegmentIndex), Market(intMarketIndex)) = "" Then
                                        If Not pcbosegment.Items.Contains(Segment(intSegmentIndex)) Then
                                            pcbosegment.Items.Add(Segment(intSegmentIndex))
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    Next
                End If
            End If

        Next


    End Sub

    ''' <summary>
    '''   OnCategoryChanged for lists that FillCategoryExchgSelranexCombo has filled with the
    '''   category's valid exchanges and markets: those stay (the older variant rebuilds them from
    '''   every name, enabled or not, and needs a segment list). pblnAllFlag puts "All" first in
    '''   both, and a segment list, when one is given, gets the category's segments.
    ''' </summary>
    Public Sub OnCategoryChangedNEW(ByRef pcboCategory As ComboBox, ByRef pcboExchange As ComboBox, ByRef pcboMarket As ComboBox, ByRef pcbosegment As ComboBox, ByVal pblnAllFlag As Boolean)
        ' pblnAllFlag inserts "All" at the top of the exchange and market lists unless it is
        ' already there; existing entries stay in place.
        If pblnAllFlag Then
            If Not pcboExchange.Items.Contains(Exchange(0)) Then pcboExchange.Items.Insert(0, Exchange(0))
            If Not pcboMarket.Items.Contains(Market(0)) Then pcboMarket.Items.Insert(0, Market(0))
        End If
        ' Markets and segments are rebuilt only when a segment list is given, through
        ' OnExchangesChangedNEW with the category list as the filter. That call clears the market
        ' list and adds its own "All", so the insertion above matters for markets only when no
        ' segment list is passed.
        If Not pcbosegment Is Nothing Then
            OnExchangesChangedNEW(pcboExchange, pcboMarket, pcbosegment, pblnAllFlag, pcboCategory)
        End If
    End Sub

    ''' <summary>
    '''   Changes the exchanges and segments on the market change.
    ''' </summary>
    ''' <param name="pcboExchange"></param>
    ''' <param name="pcboMarket"></param>
    ''' <param name="pcboSegment"></param>
    ''' <param name="pblnAllFlag"></param>
    ''' <remarks></remarks>
    Public Sub OnMarketChanged(ByRef pcboExchange As ComboBox, ByRef pcboMarket As ComboBox, ByRef pcboSegment As ComboBox, Optional ByVal pblnAllFlag As Boolean = True, Optional ByVal pcboCategory As ComboBox = Nothing, Optional ByVal pblnShowDeliverySegments As Boolean = False)
        Dim strExchange As String
        Dim intExchangeIndex As Integer
        Dim strMarket As String
        Dim intMarketIndex As Integer

        ' Only the segment list is rebuilt; the exchange and market selections are read but not
        ' changed.
        pcboSegment.Items.Clear()

        strExchange = GetExchangeId(pcboExchange)

        ' A blank id counts as 0. GetExchangeId and GetMarketId already return "0" for blank or
        ' unknown text.
        If strExchange.Trim = "" Then
            intExchangeIndex = 0
        Else
            intExchangeIndex = CType(strExchange, Integer)
        End If

        strMarket = GetMarketId(pcboMarket)

        If strMarket.Trim = "" Then
            intMarketIndex = 0
        Else
            intMarketIndex = CType(strMarket, Integer)
        End If

        ' Four cases follow, chosen by which of exchange and market hold a nonzero id.
        If intMarketIndex = 0 AndAlso intExchangeIndex = 0 Then
            Dim intSegmentIndex As Integer
            ' With a category combo, each segment name from position 0 is tested against the
            ' category alone and added if accepted, with no duplicate or table check. Without one,
            ' FillSegmentCombo lists every enabled segment after "All".
            If Not pcboCategory Is Nothing Then
                For intSegmentIndex = 0 To SEGMENTS.Length - 1

                    If ValidCategoryEMSCombination(pcboCategory.Text, "", SEGMENTS(intSegmentIndex), "") = "" Then
                        pcboSegment.Items.Add(Segment(intSegmentIndex))
                    End If
                Next
            Else
                FillSegmentCombo(pcboSegment)
            End If


        ElseIf intMarketIndex = 0 AndAlso intExchangeIndex <> 0 Then

            Dim intTempMarketIndex As Integer
            Dim intSegmentIndex As Integer
            ' Exchange chosen, market open: every market column of the chosen row is scanned. With
            ' pblnAllFlag, the first cell scanned is added whatever its value and the flag is then
            ' cleared; the parameter is ByVal, so the caller's value is unchanged. Example: if
            ' cell (exchange, 0, 0) is 0, its name is SEGMENTS(0), "All", which then comes first.
            For intTempMarketIndex = 0 To MARKETS.Length - 1
                For intSegmentIndex = 0 To SEGMENTS.Length - 1
                    If Not pcboSegment.Items.Contains(SEGMENTS(mArrSegmentsID(intExchangeIndex, intTempMarketIndex, intSegmentIndex))) Then
                        ' With a named category, every later cell also needs a nonzero value and a
                        ' passing check of category, exchange text, segment and market text. The
                        ' first cell, added for the flag, skips that check.
                        If Not pcboCategory Is Nothing AndAlso pcboCategory.Text <> "" AndAlso pcboCategory.Text <> "ALL" Then

                            If pblnAllFlag Then
                                pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchangeIndex, intTempMarketIndex, intSegmentIndex)))
                                pblnAllFlag = False
                            Else
                                If ValidCategoryEMSCombination(pcboCategory.Text, pcboExchange.Text, SEGMENTS(mArrSegmentsID(intExchangeIndex, intTempMarketIndex, intSegmentIndex)), pcboMarket.Text) = "" Then

                                    If mArrSegmentsID(intExchangeIndex, intTempMarketIndex, intSegmentIndex) > 0 Then

                                        pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchangeIndex, intTempMarketIndex, intSegmentIndex)))
                                    End If

                                End If
                            End If
                        Else
                            If pblnAllFlag Then
                                pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchangeIndex, intTempMarketIndex, intSegmentIndex)))
                                pblnAllFlag = False
                            Else
                                If mArrSegmentsID(intExchangeIndex, intTempMarketIndex, intSegmentIndex) > 0 Then

                                    pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchangeIndex, intTempMarketIndex, intSegmentIndex)))
                                End If
                            End If
                        End If
                    End If
                Next
            Next
        ElseIf intExchangeIndex = 0 AndAlso intMarketIndex <> 0 Then
            ' Market chosen, exchange open: that market column is scanned across every exchange
            ' row, with the same first-cell rule and no category filter.
            Dim intTempExchangeIndex As Integer
            Dim intSegmentIndex As Integer
            For intTempExchangeIndex = 0 To EXCHANGES.Length - 1
                For intSegmentIndex = 0 To SEGMENTS.Length - 1
                    If Not pcboSegment.Items.Contains(SEGMENTS(mArrSegmentsID(intTempExchangeIndex, intMarketIndex, intSegmentIndex))) Then
                        If pblnAllFlag Then
                            pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intTempExchangeIndex, intMarketIndex, intSegmentIndex)))
                            pblnAllFlag = False
                        Else
                            If mArrSegmentsID(intTempExchangeIndex, intMarketIndex, intSegmentIndex) > 0 Then

                                pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intTempExchangeIndex, intMarketIndex, intSegmentIndex)))
                            End If
                        End If
                    End If
                Next
            Next
        Else
            ' Both chosen: only the one exchange row and market column are scanned, with the same
            ' first-cell rule.
            Dim intSegmentIndex As Integer
            For intSegmentIndex = 0 To SEGMENTS.Length - 1
                If Not pcboSegment.Items.Contains(SEGMENTS(mArrSegmentsID(intExchangeIndex, intMarketIndex, intSegmentIndex))) Then
                    If pblnAllFlag Then
                        pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchangeIndex, intMarketIndex, intSegmentIndex)))
                        pblnAllFlag = False
                    Else
                        If mArrSegmentsID(intExchangeIndex, intMarketIndex, intSegmentIndex) > 0 Then

                            pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchangeIndex, intMarketIndex, intSegmentIndex)))
                        End If
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>Gets the list of valid exchanges in the application along with a blank item "All" at position 0.</summary>
    ''' <param name="pblnAll">optional parameter defulted to 'true' which indicates whether to add "All" item or not at zeroth position of the array.</param>
    ''' <returns>array List of exchanges.</returns>
    ''' <remarks></remarks>
    Public Function GetValidExchanges(Optional ByVal pblnAll As Boolean = True) As String()
        ' The result has one more slot than the exchange table has entries, since VB array bounds
        ' are inclusive. Positions of disabled exchanges stay Nothing, so callers must skip
        ' Nothing entries.
        Try
            Dim lintShift As Integer
            Dim astrValues(mArrExchangesID.Length) As String
            Dim intOffSet As Integer

            ' Without "All", each name moves down one slot. Example: with a table of length 4 and
            ' ids enabled at 1 and 3, True gives {"All", name1, Nothing, name3, Nothing} and False
            ' gives {name1, Nothing, name3, Nothing, Nothing}.
            If pblnAll = False Then
                lintShift = 1
            Else
                lintShift = 0
                astrValues(0) = "All"
            End If

            For intOffSet = 1 To mArrExchangesID.Length - 1
                If mArrExchangesID(intOffSet) <> 0 Then astrValues(intOffSet - lintShift) = Exchange(intOffSet)
            Next

            ' An exception, such as the tables not being loaded, is swallowed, and Nothing is
            ' returned.
            Return astrValues
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>Gets the list of valid exchanges in the application corresponding to the given market id along with a blank item "All" at position 0.</summary>
    ''' <param name="pintMarketId">The market id corresponding to which exchanges need to be fetched.</param>
    ''' <returns>array List of exchanges.</returns>
    ''' <remarks></remarks>
    Public Function GetValidExchanges(ByVal pintMarketId As Integer) As String()
        Try
            Dim intExchange As Integer
            Dim lstExchanges As New ArrayList
            Dim astrValues() As String

            'Add valid exchanges to the list.
            For intExchange = 1 To mArrExchangesID.Length - 1
                ' Lists, in row order, one entry for each exchange row whose cell in the given
                ' market column is nonzero. No "All" entry is added.
                If mArrMarketsID(intExchange, pintMarketId) <> 0 Then
                    ' The name comes from the row's stored id through GetExchangeString, so a row
                    ' whose id is 0 or invalid contributes "".
                    lstExchanges.Add(GetExchangeString(mArrExchangesID(intExchange).ToString))
                End If
            Next
            ' With no match the count is 0, and ReDim to -1 gives an empty array. A market id
            ' outside the table throws, and Nothing is returned.
            ReDim astrValues(lstExchanges.Count - 1)

            'Copy the valid exchanges into the actual array.
            For intExchange = 0 To lstExchanges.Count - 1
                astrValues(intExchange) = CType(lstExchanges(intExchange), String)
            Next

            Return astrValues
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>Gets the list of valid markets in the application along with a blank item "All" at position 0.</summary>
    ''' <param name="pblnAll">optional parameter defulted to 'true' which indicates whether to add "All" item or not at zeroth position of the array.</param>
    ''' <returns>array List of markets.</returns>
    ''' <remarks></remarks>
    Public Function GetValidMarkets(Optional ByVal pblnAll As Boolean = True) As String()
        Try
            Dim intMarketCounter, intExchangeCounter As Integer
            ' Has mintMaxMarketId plus one slots. Each market enabled in any exchange row is
            ' written at its own position, or one lower without "All". Positions never enabled
            ' stay Nothing. Example: max 4 with markets 1 and 3 enabled and pblnAll True gives
            ' {"All", m1, Nothing, m3, Nothing}.
            Dim astrValues(mintMaxMarketId) As String
            Dim lintShift As Integer
            Dim htUniqueValues As New Hashtable

            If pblnAll = False Then
                lintShift = 1
            Else
                lintShift = 0
                astrValues(0) = "All"
            End If

            For intExchangeCounter = 1 To mArrExchangesID.Length - 1
                For intMarketCounter = 1 To mintMaxMarketId
                    ' The hashtable is keyed by name, so each name is written only once, at the
                    ' first position where it is found enabled.
                    If mArrMarketsID(intExchangeCounter, intMarketCounter) <> 0 AndAlso Not htUniqueValues.Contains(Market(intMarketCounter)) Then
                        htUniqueValues.Add(Market(intMarketCounter), Market(intMarketCounter))
                        astrValues(intMarketCounter - lintShift) = Market(intMarketCounter)
                    End If
                Next
            Next


            Return astrValues
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>Gets the list of valid segments in the application along with a blank item "All" at position 0.</summary>
    ''' <param name="pblnAll">optional parameter defulted to 'true' which indicates whether to add "All" item or not at zeroth position of the array.</param>
    ''' <returns>array List of segments.</returns>
    ''' <remarks></remarks>
    Public Function GetValidSegments(Optional ByVal pblnAll As Boolean = True) As String()
        Try
            Dim intMarketCounter, intExchangeCounter, intSegmentCounter As Integer
            ' Has mintMaxSegmentId plus one slots, filled like GetValidMarkets: each enabled
            ' segment at its own position, shifted down one without "All", with gaps left as
            ' Nothing.
            Dim astrValues(mintMaxSegmentId) As String
            Dim lintShift As Integer
            Dim htUniqueValues As New Hashtable

            If pblnAll = False Then
                lintShift = 1
            Else
                lintShift = 0
                astrValues(0) = "All"
            End If

            For intExchangeCounter = 1 To mArrExchangesID.Length - 1
                For intMarketCounter = 1 To mintMaxMarketId
                    For intSegmentCounter = 1 To mintMaxSegmentId
                        ' Any exchange and market cell enabling the segment is enough, and the
                        ' hashtable keeps its name from being written twice.
                        If mArrSegmentsID(intExchangeCounter, intMarketCounter, intSegmentCounter) <> 0 AndAlso Not htUniqueValues.Contains(Segment(intSegmentCounter)) Then
                            htUniqueValues.Add(Segment(intSegmentCounter), Segment(intSegmentCounter))
                            astrValues(intSegmentCounter - lintShift) = Segment(intSegmentCounter)
                        End If
                    Next
                Next
            Next

            Return astrValues
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>Gets the Category id based on the Category passed.</summary>
    ''' <param name="pstrCategory">The Category to fetch the id for.</param>
    ''' <returns>Category id based on the Category passed.</returns>
    ''' <remarks></remarks>
    Public Function GetCategory(ByVal pstrCategory As String) As String
        ' Compares the trimmed text with the two category names, ignoring case; Nothing and any
        ' other text give "". The id is returned as text so it can be joined into the validator
        ' keys.
        Dim strCategory As String = ""

        If pstrCategory Is Nothing Then
            Return strCategory
        End If
        If pstrCategory.Trim.ToUpper = Constants.General.CTGRY_SECURITIES.ToUpper Then
            strCategory = CStr(Constants.General.CTGRY_SECURITIES_VALUE)

        ElseIf pstrCategory.Trim.ToUpper = Constants.General.CTGRY_COMMODITIES.ToUpper Then
            strCategory = CStr(Constants.General.CTGRY_COMMODITIES_VALUE)
        End If
        Return strCategory
    End Function
End Class

End Namespace
