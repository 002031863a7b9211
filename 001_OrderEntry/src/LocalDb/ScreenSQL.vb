' Builds the text grid for one configurable list screen. It reads the screen's source table
' expression and fixed where clause, plus its field catalogue, from the screens database. It reads
' the user's chosen columns from a per-user database, seeding them from the catalogue defaults
' when the user has none. It then composes a SELECT, runs it on a connection obtained through the
' GetDatabaseConnection event, and joins a header, the data rows and a totals row into the string
' exposed by FullData. ProcessHeaderData drives this flow, reloads column metadata only while
' mblnColumnsSettings_Changed is set, and writes the header last because the header needs the row
' count from the data pass. Columns whose internal names are wrapped in "$" get display values
' from GetValueForSpecialFields and GetValue, which read live prices and contract details; the
' nested ScreenField class carries one column's metadata and decodes its packed type digits.
#Region " Imports "

Imports System.Text
Imports Infrastructure
Imports LDB
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports System.Data.Sql
Imports System.Data.SqlClient

#End Region

Namespace LocalDb
Public Class ScreenSQL

#Region " Events "

    ''' <summary>
    ''' Raised synchronously from ProcessHeaderData to ask the host for the connection the screen
    ''' query should run on. The handler fills the ByRef argument. When the handler leaves it as
    ''' Nothing, the data part of the result is an empty string, but the header is still produced.
    ''' </summary>
    Public Event GetDatabaseConnection(ByRef pobjDatabaseConn As System.Data.SqlClient.SqlConnection, ByVal pintScreenId As Integer)

#End Region

#Region " Private Enums "

    ''' <summary>
    ''' Ordinals 0 to 14 follow the column order of the UserScreenFields INSERT statements built
    ''' below. The record positions used in SetPreEditUserScreenFields follow the same order: 3 is
    ''' the screen id, 4 the field id, 5 the position and 12 USFFIELD3, which holds the column
    ''' width.
    ''' </summary>
    Private Enum UserScreenFields
        USFID = 0
        USFUSID
        USFModeId
        USFSCRID
        USFSFID
        USFPosition
        USFCreatedBy
        USFCreatedAt
        USFLastUpdatedBy
        USFLastUpdatedAt
        USFFIELD1
        USFFIELD2
        USFFIELD3
        USFFIELD4
        USFROWSTATE
    End Enum

    ''' <summary>
    ''' Written into USFModeId for every row this class inserts into UserScreenFields.
    ''' </summary>
    Private THICK_CLIENT As Integer = 1

#End Region

#Region " Public Functions "

    ''' <summary>
    ''' Stores the user and screen ids and both connections, then opens them: the screens database
    ''' directly, and the user screen fields database through the user-specific opener keyed by
    ''' mlngUsId. Every query method below creates commands on these two connections without opening
    ''' them again, so construction must succeed before any other member is used. The connection for
    ''' the screen data itself is not held here; it is requested on each call through
    ''' GetDatabaseConnection.
    ''' </summary>
    Public Sub New(ByVal plngUsId As Long, ByVal pintScreenId As Integer, ByRef pobjScreensConn As System.Data.SqlClient.SqlConnection, ByRef pobjUserScreenFieldConn As System.Data.SqlClient.SqlConnection)
        mlngUsId = plngUsId
        mintScreenId = pintScreenId
        mobjScreensConn = pobjScreensConn
        mobjUserScreenFieldsConn = pobjUserScreenFieldConn
        LocalDbUtilitySQL.OpenDatabase(mobjScreensConn, Constants.General.DATABASE_SCREENS, CStr(False))
        LocalDbUtilitySQL.OpenUserSpecificDatabase(mobjUserScreenFieldsConn, mlngUsId, Constants.General.DATABASE_USER_SCREEN_FIELDS, CStr(False), "")
    End Sub

#End Region

#Region " Public Properties "
    ''' <summary>
    ''' Maps an upper-cased column display name (or the internal name when the display name is
    ''' blank) to the position of that value in a broadcast record, read as a string. Only
    ''' GetBroadcastMessageToListViewRecord reads it, so it must be assigned before
    ''' ProcessHeaderData is called with a RecordHelper.
    ''' </summary>
    Private mobjNameLocationMap As Hashtable
    Public WriteOnly Property NameLocationMap() As Hashtable
        Set(ByVal value As Hashtable)
            mobjNameLocationMap = value
        End Set
    End Property


    ''' <summary>
    ''' Starts True so the first ProcessHeaderData call loads the screen definition, catalogue, user
    ''' columns and header. ProcessHeaderData clears it after a full reload. ColumnSettingChanged
    ''' sets it again, so the next call rebuilds everything after the user edits the column layout.
    ''' </summary>
    Public mblnColumnsSettings_Changed As Boolean = True
    Public Sub ColumnSettingChanged()
        mblnColumnsSettings_Changed = True
    End Sub

    ''' <summary>
    ''' Filled by GetScreenData from the optional SCRSUMMARYTYPE column and read by
    ''' GetScreenFieldsData, which keeps each field's aggregate function only when this is True.
    ''' Changing it affects aggregation only after the catalogue is reloaded.
    ''' </summary>
    Public Property SummaryType() As Boolean
        Set(ByVal value As Boolean)
            mblnsummaryType = value
        End Set
        Get
            Return mblnsummaryType
        End Get
    End Property

    ''' <summary>
    ''' Loads on demand: when the catalogue list is empty, it runs GetScreenData and then
    ''' GetScreenFieldsData. The second call does not depend on the first one's result, because
    ''' GetScreenData returns False both on failure and when it skips an already cached screen.
    ''' </summary>
    Public ReadOnly Property ScreenFieldsArray() As ArrayList
        Get
            If mobjScreenFieldsColl Is Nothing OrElse mobjScreenFieldsColl.Count = 0 Then
                GetScreenData()
                GetScreenFieldsData()
            End If
            Return mobjScreenFieldsColl
        End Get
    End Property

    ''' <summary>
    ''' Same lazy load as ScreenFieldsArray. The table is keyed by the field id as a trimmed string,
    ''' such as "17". GetUserScreenFieldsData, GetPreEditUserScreenFields and GetScreenQuery all
    ''' look fields up by that key.
    ''' </summary>
    Public ReadOnly Property ScreenFieldsHash() As Hashtable
        Get
            If mobjScreenFieldsHashColl Is Nothing OrElse mobjScreenFieldsHashColl.Count = 0 Then
                GetScreenData()
                GetScreenFieldsData()
            End If
            Return mobjScreenFieldsHashColl
        End Get
    End Property

    ''' <summary>
    ''' Shared by every instance. GetValueForSpecialFields and GetValue use it to turn exchange,
    ''' market and segment ids into text and to resolve exchange ids, so it must be assigned before
    ''' any data string is built.
    ''' </summary>
    Public Shared Property UtilityEMS() As Utilities.UtilitiesHelper.UtilityEMS
        Set(ByVal value As Utilities.UtilitiesHelper.UtilityEMS)
            mobjUtilityEMS = value
        End Set
        Get
            Return mobjUtilityEMS
        End Get
    End Property

    ''' <summary>
    ''' Takes a column display name and queues the matching catalogue field id in mobjRemoveSFIDs
    ''' for DontShow_UserScreenField. Matching is trimmed and case-insensitive, so " ltp " matches
    ''' "LTP". A name with no match leaves lintSFID at 0, so nothing is queued; an id already queued
    ''' is not added twice. Reading ScreenFieldsHash here may trigger the lazy catalogue load.
    ''' </summary>
    Public WriteOnly Property RemoveUserScreenFields() As String
        Set(ByVal value As String)
            Try
                Dim lintSFID As Integer
                For Each lobjDictEntry As DictionaryEntry In ScreenFieldsHash
                    If value.Trim().ToUpper = DirectCast(lobjDictEntry.Value, ScreenSQL.ScreenField).DisplayName.Trim().ToUpper Then
                        lintSFID = DirectCast(lobjDictEntry.Value, ScreenSQL.ScreenField).SFId
                        Exit For
                    End If
                Next
                If lintSFID > 0 Then
                    If mobjRemoveSFIDs Is Nothing Then
                        mobjRemoveSFIDs = New ArrayList
                    End If
                    If Not mobjRemoveSFIDs.Contains(lintSFID) Then
                        mobjRemoveSFIDs.Add(lintSFID)
                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog("Error while Collecting SFID to Remove" & ex.Message)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Holds the result of the last ProcessHeaderData call: the full header, a "~", then the data
    ''' rows. It stays Nothing until the first call and keeps its previous value if a later call
    ''' fails.
    ''' </summary>
    Public ReadOnly Property FullData() As String
        Get
            Return mstrReturnString
        End Get
    End Property

#End Region

#Region " Public Methods "
    ''' <summary>
    ''' Builds the header prefix "0||&lt;rows&gt;|&lt;columns&gt;|&lt;rows minus 1&gt;~" followed by
    ''' the partial header from GetHeaderInfo. It reads mintDataRows, so it must run after the data
    ''' string is built. Example: three query rows plus the totals row give mintDataRows 4, and five
    ''' user columns give "0||4|5|3~" followed by the names, formats, widths and positions.
    ''' </summary>
    Private Function SetHeader() As Boolean

        Dim lstrHeaderFull As New StringBuilder

        lstrHeaderFull.Append(0)
        lstrHeaderFull.Append("||")
        lstrHeaderFull.Append(mintDataRows)
        lstrHeaderFull.Append("|")
        lstrHeaderFull.Append(mobjUserScreenFieldsColl.Count)
        lstrHeaderFull.Append("|")
        lstrHeaderFull.Append(mintDataRows - 1)
        lstrHeaderFull.Append("~")
        lstrHeaderFull.Append(mstrHeaderPartial)

        mstrHeaderFull = lstrHeaderFull.ToString
        Return True
    End Function
    ''' <summary>
    ''' Entry point that fills FullData. When the column settings are flagged as changed, it first
    ''' reloads metadata in dependency order. It then builds the data part, either by running the
    ''' screen query or, when a broadcast record is passed, by mapping that single record. Finally
    ''' it prefixes the header. Any exception is logged and FullData keeps its previous value.
    ''' </summary>
    Public Sub ProcessHeaderData(Optional ByVal pstrWhereClause As String = "", Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)
        Dim lobjDatabaseConn As SqlConnection = Nothing
        Try
            ' The order matters. The catalogue must be loaded before the user columns, because
            ' GetUserScreenFieldsData copies most properties from mobjScreenFieldsHashColl. The
            ' user rows must exist before they are read. GetHeaderInfo needs the final user column
            ' list to shape mobjDtResult.
            If mblnColumnsSettings_Changed Then
                ' GetScreenData returns True only when it actually queried the screens table, so
                ' the catalogue is refreshed together with a fresh screen definition.
                If GetScreenData() Then
                    GetScreenFieldsData()
                End If
                ' A user with no active rows for this screen is seeded from the catalogue defaults
                ' before the user columns are read, so a first-time user still gets a column list.
                If Not IsDataInUserScreenFields() Then
                    FillDataInUserScreenFieldsTable()
                End If
                GetUserScreenFieldsData()
                GetHeaderInfo()
                ' Cleared only at the end of the reload, so an exception earlier in the block
                ' leaves it set and the next call retries the whole reload.
                mblnColumnsSettings_Changed = False
            End If
            If pobjRecordHelper Is Nothing Then
                ' The query is rebuilt on every call so the caller's where clause is applied each
                ' time, even when the column settings are unchanged.
                mstrScreenQuery = ""
                mstrScreenQuery = GetScreenQuery(pstrWhereClause)
                RaiseEvent GetDatabaseConnection(lobjDatabaseConn, mintScreenId)
                mstrDataString = ""
                If Not lobjDatabaseConn Is Nothing Then
                    mstrDataString = GetDataString(lobjDatabaseConn)
                Else
                    mstrDataString = ""
                End If
            Else
                ' A broadcast record yields exactly one data row and no totals row, so the row
                ' count for the header is set to 1.
                mstrDataString = GetBroadcastMessageToListViewRecord(pobjRecordHelper)
                mintDataRows = 1
            End If
            SetHeader()
            mstrReturnString = mstrHeaderFull & "~" & mstrDataString
        Catch ex As Exception
            Logger.WriteLog(" Error in ProcessData() : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Turns record 0 of a broadcast RecordHelper into one list row in user column order. Each
    ''' column's upper-cased display name, or its internal name when the display name is blank, is
    ''' looked up in NameLocationMap, and a positive location copies that field. Without a location,
    ''' three named columns of the net position screen are built from fixed record positions, and
    ''' every other column is left empty. Columns are joined with "|", so N columns give N-1
    ''' separators and no trailing one.
    ''' </summary>
    Private Function GetBroadcastMessageToListViewRecord(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As String
        Dim lintFieldsCount As Short

        Try
            Dim lobjRecord As New StringBuilder
            lintFieldsCount = mobjUserScreenFieldsColl.Count - 1
            For lintUSFIndex As Integer = 0 To lintFieldsCount
                ' Each column has its own Try, so a failure while building one column is logged
                ' and the loop moves on to the next column.
                Try
                    Dim lstrFieldDisplayName As String = CType(mobjUserScreenFieldsColl(lintUSFIndex), ScreenSQL.ScreenField).DisplayName.ToUpper

                    If lstrFieldDisplayName Is Nothing OrElse lstrFieldDisplayName.Trim.Length = 0 Then
                        lstrFieldDisplayName = CType(mobjUserScreenFieldsColl(lintUSFIndex), ScreenSQL.ScreenField).Name.ToUpper
                    End If

                    Dim lstrFieldLocation As String = mobjNameLocationMap.Item(lstrFieldDisplayName.ToUpper)

                    If Not lstrFieldLocation Is Nothing AndAlso lstrFieldLocation.Trim.Length > 0 AndAlso CInt(lstrFieldLocation) > 0 Then
                        If mintScreenId = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION AndAlso lstrFieldDisplayName.Trim.ToUpper = "P/L" Then
                            lobjRecord.Append(pobjRecordHelper.getField(0, lstrFieldLocation))
                        Else
                            lobjRecord.Append(pobjRecordHelper.getField(0, lstrFieldLocation))
                        End If
                    Else

                        If mintScreenId = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION AndAlso lstrFieldDisplayName.Trim.ToUpper = "UNIQUE IDENTIFIER" Then
                            ' The composite is the values at the fixed record positions shown,
                            ' joined with "^" in that order.
                            lobjRecord.Append(pobjRecordHelper.getField(0, 7) & "^" & pobjRecordHelper.getField(0, 3) & "^" & pobjRecordHelper.getField(0, 6) & "^" & pobjRecordHelper.getField(0, 4) & "^" & pobjRecordHelper.getField(0, 25) & "^" & pobjRecordHelper.getField(0, 58))
                        ElseIf mintScreenId = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION AndAlso lstrFieldDisplayName.Trim.ToUpper = "CMP IDENTIFIER" Then
                            lobjRecord.Append(pobjRecordHelper.getField(0, 7) & "^" & pobjRecordHelper.getField(0, 3) & "^" & pobjRecordHelper.getField(0, 6))
                        ElseIf mintScreenId = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION AndAlso lstrFieldDisplayName.Trim.ToUpper = "DEALER ID" Then
                            lobjRecord.Append(pobjRecordHelper.getField(0, 58))
                        Else
                            lobjRecord.Append("")
                        End If

                    End If

                    ' No separator after the last column, unlike GetDataString, which ends every
                    ' column with "|".
                    If lintUSFIndex <> lintFieldsCount Then
                        lobjRecord.Append("|")
                    End If
                Catch ex As Exception
                    Logger.WriteLog(" Error in GetBroadcastMessageToListViewRecord while constructing Message " & ex.Message)
                End Try

            Next
            Return lobjRecord.ToString
        Catch ex As Exception

        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Removes from the user column list each field id queued by RemoveUserScreenFields, at most
    ''' one occurrence per id. The Exit For after RemoveAt is needed because the inner loop's upper
    ''' bound was computed before the removal, so continuing would run past the end of the shortened
    ''' list.
    ''' </summary>
    Private Sub DontShow_UserScreenField()

        If Not mobjUserScreenFieldsColl Is Nothing Then
            If Not mobjRemoveSFIDs Is Nothing Then

                For i As Integer = 0 To mobjRemoveSFIDs.Count - 1
                    For j As Integer = 0 To mobjUserScreenFieldsColl.Count - 1
                        If CType(mobjUserScreenFieldsColl(j), ScreenSQL.ScreenField).SFId = mobjRemoveSFIDs(i) Then
                            mobjUserScreenFieldsColl.RemoveAt(j)
                            Exit For
                        End If
                    Next
                Next

            End If
        End If

    End Sub


    ''' <summary>
    ''' Builds the four header lists from the user columns in order: display names, format info,
    ''' widths and positions, each joined with recordDelimiter, then joins the four lists with "~"
    ''' into mstrHeaderPartial. It also rebuilds the columns of mobjDtResult, one string column per
    ''' user column named by its display name. GetDataString relies on these columns when it copies
    ''' reader values by ordinal.
    ''' </summary>
    Private Sub GetHeaderInfo()
        Dim lintColumnCount As Integer
        Dim lobjUserScreenField As ScreenField
        Dim lobjDisplayNames As New StringBuilder
        Dim lobjFormatInfo As New StringBuilder
        Dim lobjHdrInfo, lobjPosition As StringBuilder
        Dim lobjColumnWidth As New StringBuilder

        lobjPosition = New StringBuilder
        lobjHdrInfo = New StringBuilder
        lintColumnCount = mobjUserScreenFieldsColl.Count

        ' Columns are cleared first so that the column count check in the loop adds every user
        ' column again.
        If Not mobjDtResult Is Nothing Then
            mobjDtResult.Columns.Clear()
        End If

        For lintColIndx As Integer = 0 To lintColumnCount - 1

            Try
                lobjUserScreenField = CType(mobjUserScreenFieldsColl(lintColIndx), ScreenSQL.ScreenField)

                lobjDisplayNames.Append(lobjUserScreenField.DisplayName)
                lobjFormatInfo.Append(lobjUserScreenField.FormatInfo)
                lobjColumnWidth.Append(lobjUserScreenField.Width)
                lobjPosition.Append(lobjUserScreenField.Position)

                If lintColIndx <> lintColumnCount - 1 Then
                    lobjDisplayNames.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                    lobjFormatInfo.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                    lobjColumnWidth.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                    lobjPosition.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                End If

                ' Because the table was just cleared, this adds one column per user column. Two
                ' user columns with the same display name make Add throw a duplicate name error.
                ' The catch logs it, leaving the table one column short while the header lists
                ' still contain both names.
                If mobjDtResult.Columns.Count <> lintColumnCount Then
                    mobjDtResult.Columns.Add(lobjUserScreenField.DisplayName, GetType(String))
                End If

            Catch ex As Exception
                Logger.WriteLog(" Error in GetHeaderInfo : " & ex.Message)
            End Try


        Next

        ' The net position view gets four extra columns, matching the four names GetScreenQuery
        ' appends to its select list. Setting mintDtTblLastColIndx to 5 makes GetDataString stop
        ' before them. With N user columns the table has N+4 columns, N+4-5 is N-1, and the loop 0
        ' To N-1 covers only the user columns; the four extra values are read from the end of each
        ' row.
        If mintScreenId = CInt(Constants.General.VIEW_VVNETPOSITON_ID) Then
            mobjDtResult.Columns.Add("SDBuyQuantity", GetType(System.String))
            mobjDtResult.Columns.Add("SDBuyAmount", GetType(System.String))
            mobjDtResult.Columns.Add("SDSellAmount", GetType(System.String))
            mobjDtResult.Columns.Add("SDSellQuantity", GetType(System.String))
            mintDtTblLastColIndx = 5
        End If

        lobjHdrInfo.Append(lobjDisplayNames.ToString)
        lobjHdrInfo.Append("~")
        lobjHdrInfo.Append(lobjFormatInfo.ToString)
        lobjHdrInfo.Append("~")
        lobjHdrInfo.Append(lobjColumnWidth.ToString)
        lobjHdrInfo.Append("~")
        lobjHdrInfo.Append(lobjPosition.ToString)


        ' With two columns and recordDelimiter written as D, the result has the shape
        ' QtyDPrice~f1Df2~80D100~1D2.
        mstrHeaderPartial = lobjHdrInfo.ToString

    End Sub

    ''' <summary> Returns the Data to be send to TM_TM </summary>
    ''' <remarks> In this function, query will be fired to the database and data is 
    ''' obtained and filled into DataTable first. Data string is prepared from 
    ''' the data table. All the special fields are also converted into proper
    ''' Display values and aggregate functions will also been done on this field.</remarks>
    Private Function GetDataString(ByRef pobjDatabaseConn As SqlConnection) As String
        ' The result has rows separated by "~", each cell followed by "|", then a "~" and the
        ' totals row. The method returns "" when anything fails outside the per-cell aggregate
        ' handling.
        Dim lstrColumnName As String
        Dim lobjReader As SqlDataReader = Nothing
        Dim lstrDataString As New StringBuilder
        Dim lobjCommand As System.Data.SqlClient.SqlCommand
        Dim lobjUserScreenField As ScreenSQL.ScreenField = Nothing
        ' These three per-column arrays use the column count as their upper bound, so each holds
        ' one slot more than there are columns. lstrSumArray keeps each column's running aggregate
        ' as text and stays Nothing for columns without an aggregate function. lintCountArray
        ' counts the nonzero values of averaged columns. lintCurrPrice_Index marks averaged
        ' columns with index+1, so column 0 still gets a nonzero marker.
        Dim lstrSumArray(mobjUserScreenFieldsColl.Count) As String
        Dim lintDTColCount As Integer
        Dim lintCountArray(mobjUserScreenFieldsColl.Count), lintCurrPrice_Index(mobjUserScreenFieldsColl.Count) As Integer
        Dim lobjDtRows As DataRowCollection
        Dim lstrColumnValue As String
        Dim ldblCurrent, ldblPrevious, dblAggregateValue As Double
        Dim lobjRow As DataRow
        Dim lintSegmentIndex, lintIdentifierIndex As Integer
        Dim lobjPrev_VVListVars As New Hashtable
        Dim lintNewMarketId As Integer

        Try
            ' The connection may be shared by several screens on other threads. The lock keeps a
            ' single command and reader on it at a time, and the reader is closed in the Finally
            ' before the lock is released.
            SyncLock pobjDatabaseConn
                Try
                    lobjCommand = pobjDatabaseConn.CreateCommand()
                    lobjCommand.CommandText = mstrScreenQuery
                    lobjReader = lobjCommand.ExecuteReader
                    ' Previous results are discarded before filling. Reader values are copied by
                    ' ordinal. This works because GetScreenQuery and GetHeaderInfo both walk
                    ' mobjUserScreenFieldsColl in the same order, so select list position i
                    ' matches table column i.
                    mobjDtResult.Rows.Clear()
                    If Not lobjReader Is Nothing Then
                        Do While (lobjReader.Read())
                            lobjRow = mobjDtResult.NewRow()
                            For lintIndex As Short = 0 To lobjReader.FieldCount - 1
                                lobjRow(lintIndex) = lobjReader.GetValue(lintIndex)

                            Next
                            mobjDtResult.Rows.Add(lobjRow)

                        Loop
                    End If
                Catch ex As Exception
                    ' A failure whose message contains "NETWORK ERROR" is retried once. After a 10
                    ' ms pause, the connection is reopened if it is closed and the same query is
                    ' run again. Any other failure clears the rows and is rethrown to the outer
                    ' catch, which logs it with the query and makes the method return an empty
                    ' string. A failure during the retry ends the same way.
                    If UCase(ex.Message).IndexOf("NETWORK ERROR") > -1 Then
                        Logger.WriteLog("Network Err occurred to query rpt ")
                        System.Threading.Thread.Sleep(10)
                        If pobjDatabaseConn.State = ConnectionState.Closed Then
                            pobjDatabaseConn.Open()
                        End If
                        lobjCommand = pobjDatabaseConn.CreateCommand()
                        lobjCommand.CommandText = mstrScreenQuery
                        lobjReader = lobjCommand.ExecuteReader
                        mobjDtResult.Rows.Clear()
                        If Not lobjReader Is Nothing Then
                            Do While (lobjReader.Read())
                                lobjRow = mobjDtResult.NewRow()
                                For lintIndex As Short = 0 To lobjReader.FieldCount - 1
                                    lobjRow(lintIndex) = lobjReader.GetValue(lintIndex)
                                Next
                                mobjDtResult.Rows.Add(lobjRow)
                            Loop
                        End If
                    Else
                        mobjDtResult.Rows.Clear()
                        Throw
                    End If

                Finally
                    ' Closing the reader here, inside the lock, frees the connection for the next
                    ' command even when reading failed.
                    If Not lobjReader Is Nothing Then
                        lobjReader.Close()
                        lobjReader = Nothing
                    End If
                End Try
            End SyncLock

            lobjDtRows = mobjDtResult.Rows
            ' Number of table columns to format. With the default mintDtTblLastColIndx of 1 and N
            ' columns this is N-1, so the loops below run 0 To N-1 and cover every column.
            lintDTColCount = mobjDtResult.Columns.Count - mintDtTblLastColIndx

            mintDataRows = 0

            ' Collects the indexes of columns on the order, trade, net position and order-trade
            ' summary screens whose Field3 is "4". Field3 is passed as the format argument to
            ' GetFormattedValue. For some rows these columns are switched to "2" and then restored
            ' after the row.
            Dim lobjAvgValIndx As New ArrayList
            If Not lobjDtRows Is Nothing Then
                ' Each row goes through three passes. The first finds the marked columns and the
                ' positions of the $SEGMENT$ and Instrument columns. The second adjusts Field3 for
                ' this row. The third formats the values and updates the aggregates.
                For Each lobjRow In lobjDtRows
                    If lstrDataString.Length > 0 Then
                        lstrDataString.Append("~")
                    End If
                    For lintIndex As Integer = 0 To lintDTColCount
                        lobjUserScreenField = CType(mobjUserScreenFieldsColl(lintIndex), ScreenSQL.ScreenField)

                        If Not lobjUserScreenField Is Nothing Then
                            If lobjUserScreenField.SCRID = Constants.ScreenConstants.SCREEN_LIST_ORDER OrElse lobjUserScreenField.SCRID = Constants.ScreenConstants.SCREEN_LIST_TRADES OrElse lobjUserScreenField.SCRID = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION OrElse lobjUserScreenField.SCRID = Constants.ScreenConstants.SCREEN_ORDER_TRADE_SUMMARY Then
                                If lobjUserScreenField.Field3 = "4" AndAlso Not lobjAvgValIndx.Contains(lintIndex) Then
                                    lobjAvgValIndx.Add(lintIndex)
                                End If
                            End If
                            ' If no column is named $SEGMENT$ or contains "Instrument", the index
                            ' keeps its last value, which is 0 on the first row, so the checks
                            ' below then read column 0.
                            If lobjUserScreenField.Name.Trim.ToUpper = "$SEGMENT$" Then
                                lintSegmentIndex = lintIndex
                            End If
                            If lobjUserScreenField.Name.IndexOf("Instrument") > -1 Then
                                lintIdentifierIndex = lintIndex
                            End If
                        End If

                    Next

                    ' For a row whose segment value is not the futures value, every marked column
                    ' is formatted with "2" instead of "4" for this row only.
                    If CStr(lobjRow(lintSegmentIndex)) <> Constants.General.SGT_FUTURES_VALUE Then
                        For lintIndex As Integer = 0 To lintDTColCount

                            If Not lobjAvgValIndx Is Nothing Then
                                If lobjAvgValIndx.Contains(lintIndex) Then
                                    lobjUserScreenField = CType(mobjUserScreenFieldsColl(lintIndex), ScreenSQL.ScreenField)
                                    lobjUserScreenField.Field3 = CStr(2)
                                End If
                            End If

                        Next
                    ElseIf CStr(lobjRow(lintIdentifierIndex)).Trim.ToUpper <> "FUTCUR" AndAlso CStr(lobjRow(lintIdentifierIndex)).Trim.ToUpper <> "FUTIRD" Then
                        For lintIndex As Integer = 0 To lintDTColCount

                            If Not lobjAvgValIndx Is Nothing Then
                                If lobjAvgValIndx.Contains(lintIndex) Then
                                    lobjUserScreenField = CType(mobjUserScreenFieldsColl(lintIndex), ScreenSQL.ScreenField)
                                    If CDbl(lobjUserScreenField.Field3) <> 4 Then
                                        lobjUserScreenField.Field3 = CStr(2)
                                    End If
                                End If
                            End If

                        Next
                    End If

                    ' Columns whose internal name starts with "$" go through
                    ' GetValueForSpecialFields; the rest are formatted from DataType, Precision
                    ' and Field3. Each column, including the last, is followed by "|", so a row of
                    ' N columns ends with a separator.
                    For lintIndex As Integer = 0 To lintDTColCount
                        lobjUserScreenField = CType(mobjUserScreenFieldsColl(lintIndex), ScreenSQL.ScreenField)

                        If Not lobjUserScreenField Is Nothing Then
                            If lobjUserScreenField.Name.StartsWith("$") Then
                                lstrDataString.Append(GetValueForSpecialFields(lobjUserScreenField, lobjRow(lintIndex)))
                            Else
                                lstrDataString.Append(LocalDbUtilitySQL.GetFormattedValue(lobjRow(lintIndex), lobjUserScreenField.DataType, lobjUserScreenField.Precision, lobjUserScreenField.Field3))
                            End If

                            ' Aggregation has its own Try. A failure here is logged and only this
                            ' cell is left out of the totals; the cell's text and separator are
                            ' still written.
                            Try
                                ' The upper-cased function type is stored back on the field. When
                                ' FunctionType is Nothing, ToUpper throws, and this column is
                                ' simply not aggregated for the row.
                                lobjUserScreenField.FunctionType = lobjUserScreenField.FunctionType.ToUpper
                                Dim lstrFunctionType As String = lobjUserScreenField.FunctionType.ToUpper
                                If Not lstrFunctionType Is Nothing Then
                                    ' "$" markers are stripped before matching, so "$SUM$" is
                                    ' treated as "SUM".
                                    If lstrFunctionType.StartsWith("$") Then lstrFunctionType = lstrFunctionType.Replace("$", "")
                                    If lstrFunctionType.Trim.ToUpper = "SUM" OrElse lstrFunctionType.Trim.ToUpper = "AVG" OrElse lstrFunctionType.Trim.ToUpper = "COUNT" OrElse lstrFunctionType.Trim.ToUpper = "MIN" OrElse lstrFunctionType.Trim.ToUpper = "MAX" Then
                                        Dim lstrValue As String
                                        lstrValue = CStr(lobjRow(lintIndex))
                                        ' The number to aggregate comes from the raw cell. A
                                        ' numeric cell is formatted and converted back. A
                                        ' non-empty, non-numeric cell, such as a pipe-separated
                                        ' price string, is converted through
                                        ' GetValueForSpecialFields and used when that yields a
                                        ' number. Anything else counts as 0.
                                        If IsNumeric(lstrValue) Then
                                            ldblCurrent = CDbl(LocalDbUtilitySQL.GetFormattedValue(lstrValue, lobjUserScreenField.DataType, lobjUserScreenField.Precision, lobjUserScreenField.Field3))
                                        ElseIf lstrValue.Trim.Length > 0 Then
                                            lstrColumnValue = GetValueForSpecialFields(lobjUserScreenField, lstrValue)
                                            If lstrColumnValue.Trim.Length > 0 AndAlso IsNumeric(lstrColumnValue) Then
                                                ldblCurrent = CDbl(lstrColumnValue)
                                            Else
                                                ldblCurrent = 0
                                            End If
                                        Else
                                            ldblCurrent = 0
                                        End If
                                        lobjUserScreenField.Value = ldblCurrent

                                        ' An averaged column (function AVG or name $AVGPRICE$)
                                        ' keeps a running sum, and only nonzero values are
                                        ' counted, so zeros do not lower the average. Example:
                                        ' values 10, 0 and 20 give a sum of 30 and a count of 2,
                                        ' so the totals row shows 15.
                                        If lstrFunctionType = "AVG" OrElse lobjUserScreenField.Name.Trim.ToUpper = "$AVGPRICE$" Then
                                            lintCurrPrice_Index(lintIndex) = lintIndex + 1
                                            If ldblCurrent <> 0 Then
                                                lintCountArray(lintIndex) += 1
                                            End If
                                        End If

                                        ' CDbl of an empty slot is 0, which is the right start for
                                        ' SUM, COUNT and MAX. For MIN, the first positive value
                                        ' seeds the slot instead, so the minimum does not start at
                                        ' 0. Example: values 5, 3 and 7 store 5, then min(5,3)=3,
                                        ' then min(3,7)=3.
                                        If lstrFunctionType = "MIN" Then
                                            If lstrSumArray(lintIndex) Is Nothing AndAlso ldblCurrent > 0 Then
                                                lstrSumArray(lintIndex) = ldblCurrent
                                                ldblPrevious = CDbl(lstrSumArray(lintIndex))
                                            Else
                                                ldblPrevious = CDbl(lstrSumArray(lintIndex))
                                            End If
                                        Else
                                            ldblPrevious = CDbl(lstrSumArray(lintIndex))
                                        End If
                                        dblAggregateValue = GetAggregateValuesBasedOnFunctionType(lstrFunctionType, ldblCurrent, ldblPrevious)
                                        ' The aggregate is kept as text in the slot, and that text
                                        ' is what the totals row prints.
                                        lstrSumArray(lintIndex) = dblAggregateValue
                                    End If
                                End If

                                ' On the net position view, the values of five named columns are
                                ' collected for each row, for the start-of-day call below. The
                                ' table is cleared after each row. A second column with one of
                                ' these names makes Add throw, which the catch above logs.
                                If lobjUserScreenField.SCRID = CInt(Constants.General.VIEW_VVNETPOSITON_ID) Then
                                    If UCase(lobjUserScreenField.DisplayName) = "EXCH" OrElse UCase(lobjUserScreenField.DisplayName) = "USERID" OrElse UCase(lobjUserScreenField.DisplayName) = "SELECT" OrElse UCase(lobjUserScreenField.DisplayName) = "SELRANEX" OrElse UCase(lobjUserScreenField.DisplayName) = "DEALER ID" Then
                                        lobjPrev_VVListVars.Add(UCase(lobjUserScreenField.DisplayName), lobjRow(lintIndex))
                                    End If
                                End If

                            Catch ex As Exception
                                Logger.WriteLog("Screen:GetDataString : Problem in some Aggregate function : " & ex.Message)
                                Logger.WriteLog("Skipping the error , the total row may show wrong results")
                            End Try

                            lstrDataString.Append("|")
                        End If
                    Next

                    mintDataRows = mintDataRows + 1

                    ' Restores "4" on every marked column, so the per-row override from the second
                    ' pass does not carry over to the next row.
                    For Each lintAvgIndex As Integer In lobjAvgValIndx
                        Dim lobjAvgField As ScreenSQL.ScreenField = CType(mobjUserScreenFieldsColl(lintAvgIndex), ScreenSQL.ScreenField)
                        lobjAvgField.Field3 = "4"
                    Next

                    ' The screen id comes from the last column visited in the formatting pass. The
                    ' four values passed are the last four row items, which are the SDBuyQuantity,
                    ' SDBuyAmount, SDSellAmount and SDSellQuantity columns appended by
                    ' GetScreenQuery, in that order.
                    If lobjUserScreenField.SCRID = CInt(Constants.General.VIEW_VVNETPOSITON_ID) Then
                        lintNewMarketId = lobjRow.ItemArray.Length
                        LDB.StartOfDayPositions.storeSDBSQtyNAmnt(CType(lobjPrev_VVListVars.Item("USERID"), String), CType(lobjPrev_VVListVars.Item("EXCH"), String), CType(lobjPrev_VVListVars.Item("SELRANEX"), String), CType(lobjPrev_VVListVars.Item("SELECT"), String), CType(lobjRow.ItemArray.GetValue(lintNewMarketId - 4), Long), CType(lobjRow.ItemArray.GetValue(lintNewMarketId - 3), Long), CType(lobjRow.ItemArray.GetValue(lintNewMarketId - 2), Long), CType(lobjRow.ItemArray.GetValue(lintNewMarketId - 1), Long), CType(lobjPrev_VVListVars.Item("DEALER ID"), String))
                        lobjPrev_VVListVars.Clear()
                    End If

                Next

                ' The sum array is always allocated, so a totals row is always appended after "~",
                ' even when no row was read. Each user column contributes one entry, joined by
                ' "|". The entry is empty without an aggregate, and for averaged columns it is the
                ' sum divided by the nonzero count, rounded to 4 decimals. It is "0" for an empty
                ' or zero total, and otherwise the stored aggregate.
                If Not lstrSumArray Is Nothing Then
                    lstrDataString.Append("~")
                    lstrColumnName = Nothing
                    For intIndx As Integer = 0 To mobjUserScreenFieldsColl.Count - 1
                        If lstrColumnName Is Nothing Then
                            lstrColumnName += ""
                        Else
                            lstrColumnName += "|"
                        End If
                        If lstrSumArray(intIndx) Is Nothing Then
                            lstrColumnName += ""
                        ElseIf lintCurrPrice_Index(intIndx) <> 0 Then
                            lstrColumnName &= CStr(Convert.ToDouble(FormatNumber((CDbl(lstrSumArray(intIndx)) / lintCountArray(intIndx)), 4)))
                        ElseIf lstrSumArray(intIndx).ToString = "" OrElse lstrSumArray(intIndx).ToString = "0" Then
                            lstrColumnName += "0"
                        Else
                            lstrColumnName += lstrSumArray(intIndx)
                        End If
                    Next
                    ' The totals row counts as a data row, which is why the header also carries
                    ' rows minus 1 as a separate figure.
                    mintDataRows = mintDataRows + 1
                    lstrDataString.Append(lstrColumnName)
                End If
            End If

            Return lstrDataString.ToString

        Catch ex As Exception
            Logger.WriteLog("Error in GetDataString() : " & ex.Message)
            If Not mstrScreenQuery Is Nothing AndAlso mstrScreenQuery.Trim.Length > 0 Then
                Logger.WriteLog("Error in GetDataString() - ScreenQuery : " & mstrScreenQuery)
            End If
        Finally
            lobjCommand = Nothing
            lobjPrev_VVListVars.Clear()
            lobjPrev_VVListVars = Nothing
        End Try

        Return ""

    End Function


    ''' <summary>
    ''' Combines one cell value with the running value of its column. SUM and AVG both add, since
    ''' the average is divided by the count only when the totals row is written. COUNT adds 1
    ''' whatever the value, and MIN and MAX keep the smaller or larger value. Any other type falls
    ''' out of the Select and returns 0. Example: SUM with current 12.5 and previous 30 returns
    ''' 42.5.
    ''' </summary>
    Private Shared Function GetAggregateValuesBasedOnFunctionType(ByVal pstrFunctionType As String, ByVal pdblValue As Double, ByVal pdblPreviousValue As Double) As Double

        Select Case pstrFunctionType.Trim.ToUpper
            Case "SUM"
                Return (pdblValue + pdblPreviousValue)
            Case "MAX"
                Return Math.Max(pdblPreviousValue, pdblValue)
            Case "MIN"
                Return Math.Min(pdblPreviousValue, pdblValue)
            Case "COUNT"
                Return (pdblPreviousValue + 1)
            Case "AVG"
                Return (pdblValue + pdblPreviousValue)
        End Select

    End Function

    ''' <summary> Special fields has to be populated here </summary>
    ''' <param name="pobjScreenField">Screen Field Information</param>
    ''' <param name="pobjValue">Special field Value</param>
    ''' <remarks> Special fields are segment (which gives us Equity, Futures or 
    ''' Options) and User Name(which gives UsCode or UsNaame and UsFirstName) 
    ''' and identifier(which gives Instrument, Underlying or expiry date) </remarks>
    Private Function GetValueForSpecialFields(ByRef pobjScreenField As ScreenSQL.ScreenField, ByRef pobjValue As Object) As String

        ' Works in two stages. The first Select handles fields whose value is a composite string
        ' or plain text, and each case returns; a case that does not return (for instance when
        ' Field4 is Nothing or too few parts are present) falls through. The second stage treats
        ' the value as a numeric id and turns exchange, market or segment ids into names through
        ' UtilityEMS. Null, DBNull and non-numeric values, and any exception, give an empty
        ' string.
        Dim lstrDisplayValue As String = ""
        Dim lobjStrArr As String()
        Dim lobjPriceStrArr, lobjMTMStrArr As String()
        Dim lobjAvgPriceStrArr As String()

        Try
            Select Case pobjScreenField.Name.Trim.ToUpper
                ' User and back office id fields are already text in the query result, so they are
                ' returned as they are.
                Case Constants.ScreenFieldBean.USER_NAME.ToUpper, _
                     Constants.ScreenFieldBean.BACKOFFICE_ID.ToUpper

                    If pobjValue Is Nothing Then
                        Return ""
                    ElseIf pobjValue Is DBNull.Value Then
                        Return ""
                    End If

                    Return CType(pobjValue, String)

                ' A composite identifier value is split on "|" with a late-bound call on the
                ' Object value. More than three parts are computed by GetValue; fewer are returned
                ' unchanged. When part 0 equals the currency market value, the result is
                ' multiplied by 10000 and shown with 4 decimals instead of the field precision.
                Case Constants.ScreenFieldBean.IDENTIFIER.ToUpper

                    If pobjValue Is Nothing Then
                        Return ""
                    ElseIf pobjValue Is DBNull.Value Then
                        Return ""
                    End If
                    If Not pobjScreenField.Field4 Is Nothing Then
                        lobjStrArr = pobjValue.Split("|")
                        If lobjStrArr.Length > 3 Then
                            If lobjStrArr(0) = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                lstrDisplayValue = LocalDbUtilitySQL.GetFormattedValue(GetValue(lobjStrArr) * 10000, pobjScreenField.DataType, 4, pobjScreenField.Field3)
                            Else
                                lstrDisplayValue = LocalDbUtilitySQL.GetFormattedValue(GetValue(lobjStrArr), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                            End If
                            Return lstrDisplayValue
                        Else
                            Return CType(pobjValue, String)
                        End If

                    End If

                ' Needs at least two parts. The second part is formatted directly, without
                ' GetValue, with 4 decimals when part 0 is the currency market value.
                Case "$Price$".ToUpper ' For Market Depth PriceStrings

                    If pobjValue Is Nothing Then
                        Return "0.00"
                    ElseIf pobjValue Is DBNull.Value Then
                        Return "0.00"
                    End If
                    If Not pobjScreenField.Field4 Is Nothing Then
                        lobjPriceStrArr = pobjValue.Split("|")
                        If lobjPriceStrArr.Length > 1 Then

                            If lobjPriceStrArr(0) = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                lstrDisplayValue = LocalDbUtilitySQL.GetFormattedValue(lobjPriceStrArr(1), pobjScreenField.DataType, 4, pobjScreenField.Field3)
                            Else
                                lstrDisplayValue = LocalDbUtilitySQL.GetFormattedValue(lobjPriceStrArr(1), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                            End If
                            Return lstrDisplayValue
                        End If

                    End If

                ' Same parsing as the identifier case, but with no extra scaling for the currency
                ' market; only the precision changes to 4.
                Case "$AVGPRICE$" 'For Order/Trades/Netposition screens

                    If pobjValue Is Nothing Then
                        Return "0.00"
                    ElseIf pobjValue Is DBNull.Value Then
                        Return "0.00"
                    End If
                    If Not pobjScreenField.Field4 Is Nothing Then
                        lobjAvgPriceStrArr = pobjValue.Split("|")
                        If lobjAvgPriceStrArr.Length > 3 Then
                            If lobjAvgPriceStrArr(0) = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                lstrDisplayValue = LocalDbUtilitySQL.GetFormattedValue(GetValue(lobjAvgPriceStrArr), pobjScreenField.DataType, 4, pobjScreenField.Field3)
                            Else
                                lstrDisplayValue = LocalDbUtilitySQL.GetFormattedValue(GetValue(lobjAvgPriceStrArr), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                            End If
                            Return lstrDisplayValue
                        Else
                            Return CType(pobjValue, String)
                        End If

                    End If

                ' Needs more than four parts, so GetValue runs its profit and loss branch. The
                ' result is multiplied by 10000 for the currency market (shown with 4 decimals)
                ' and by 100 otherwise.
                Case "$MTM$" ' For NEtposition screen
                    ' When order is placed based on value, the innervalue will be as |< value >and it will be  |2|1|1|<Value>|<value> 
                    If pobjValue Is Nothing Then
                        Return "0.00"
                    ElseIf pobjValue Is DBNull.Value Then
                        Return "0.00"
                    End If
                    If Not pobjScreenField.Field4 Is Nothing Then
                        lobjMTMStrArr = pobjValue.Split("|")
                        If lobjMTMStrArr.Length > 4 Then
                            If lobjMTMStrArr(0) = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                lstrDisplayValue = LocalDbUtilitySQL.GetFormattedValue(GetValue(lobjMTMStrArr) * 10000, pobjScreenField.DataType, 4, pobjScreenField.Field3)
                            Else
                                lstrDisplayValue = LocalDbUtilitySQL.GetFormattedValue(GetValue(lobjMTMStrArr) * 100, pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                            End If
                            Return lstrDisplayValue
                        Else
                            Return CType(pobjValue, String)
                        End If

                    End If

                ' Same handling as $MTM$.
                Case "$MTMPL$" ' For postion screen       
                    ' When order is placed based on value, the innervalue will be as |< value >and it will be  |2|1|1|<Value>|<value> 
                    If pobjValue Is Nothing Then
                        Return "0.00"
                    ElseIf pobjValue Is DBNull.Value Then
                        Return "0.00"
                    End If
                    If Not pobjScreenField.Field4 Is Nothing Then
                        lobjMTMStrArr = pobjValue.Split("|")
                        If lobjMTMStrArr.Length > 4 Then
                            If lobjMTMStrArr(0) = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                lstrDisplayValue = LocalDbUtilitySQL.GetFormattedValue(GetValue(lobjMTMStrArr) * 10000, pobjScreenField.DataType, 4, pobjScreenField.Field3)
                            Else
                                lstrDisplayValue = LocalDbUtilitySQL.GetFormattedValue(GetValue(lobjMTMStrArr) * 100, pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                            End If
                            Return lstrDisplayValue
                        Else
                            Return CType(pobjValue, String)
                        End If

                    End If

                ' The value is split on "^" and GetValue is called in LTP mode, which reads
                ' instrument, exchange and market from parts 0, 1 and 2 and returns the price
                ' already divided down. The result is multiplied by 10000 before formatting in
                ' both branches, with 4 decimals when part 2, the market id, equals the currency
                ' value.
                Case "$LTP$"
                    If pobjValue Is Nothing Then
                        Return "0.00"
                    ElseIf pobjValue Is DBNull.Value Then
                        Return "0.00"
                    End If

                    If Not pobjValue Is Nothing Then 'Added for LTP in ApplyFilter screen
                        Dim lobjLTPstrarr As String() = pobjValue.Split("^")
                        If lobjLTPstrarr.Length >= 2 Then
                            If lobjLTPstrarr(2) = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                lstrDisplayValue = LocalDbUtilitySQL.GetFormattedValue(GetValue(lobjLTPstrarr, True) * 10000, pobjScreenField.DataType, 4, pobjScreenField.Field3)
                            Else
                                lstrDisplayValue = LocalDbUtilitySQL.GetFormattedValue(GetValue(lobjLTPstrarr, True) * 10000, pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                            End If
                        End If
                        Return lstrDisplayValue
                    End If
                ' GetValue in market-lot mode returns the contract's board lot quantity, which is
                ' then formatted like any other value.
                Case "$BSECDMARKETLOT$"

                    If pobjValue Is Nothing Then
                        Return "0.00"
                    ElseIf pobjValue Is DBNull.Value Then
                        Return "0.00"
                    End If
                    Dim lobjPriceStrArr2 As String()
                    If Not pobjValue Is Nothing Then
                        lobjPriceStrArr2 = pobjValue.Split("|")
                        If lobjPriceStrArr2.Length >= 2 Then
                            lstrDisplayValue = LocalDbUtilitySQL.GetFormattedValue(GetValue(lobjPriceStrArr2, IS_MarketLot:=True), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                        End If
                        Return lstrDisplayValue
                    End If
            End Select

            ' Second stage: reached for fields not handled above and for handled cases that did
            ' not return.
            If pobjValue Is Nothing Then
                lstrDisplayValue = ""
                Return ""
            ElseIf pobjValue Is DBNull.Value Then
                Return ""
            End If
            Dim lintId As Integer
            ' Integer.Parse needs a whole number, so a numeric value with a fraction, such as
            ' "2.5", throws and the catch returns an empty string.
            If IsNumeric(pobjValue) Then
                lintId = Integer.Parse(CStr(pobjValue))
            Else
                Return ""
            End If
            ' Names other than these three give an empty string.
            Select Case pobjScreenField.Name.Trim.ToUpper
                Case Constants.ScreenFieldBean.EXCHANGE.ToUpper
                    lstrDisplayValue = mobjUtilityEMS.GetExchangeString(lintId.ToString)
                Case Constants.ScreenFieldBean.MARKET.ToUpper
                    lstrDisplayValue = mobjUtilityEMS.GetMarketString(CStr(lintId))
                Case Constants.ScreenFieldBean.SEGMENT.ToUpper
                    lstrDisplayValue = mobjUtilityEMS.GetSegmentString(lintId.ToString)
            End Select
            Return lstrDisplayValue
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>This function gives a value that has to be displayed to user</summary>
    ''' <param name="pobjArr">value to be converted to string for display purposes</param>
    ''' <param name="Is_LTP">Flag used when function is used to get LTP</param>
    ''' <returns>A value that could be displayed to user</returns>
    ''' <remarks>This function need to return a double value unformatted. Its callers 
    ''' [GetSpecialFieldValue ] later format it to required number considering number of 
    ''' decimal places. This could be improved for better performance</remarks>
    Private Function GetValue(ByVal pobjArr As String(), Optional ByVal Is_LTP As Boolean = False, Optional ByVal IS_MarketLot As Boolean = False) As String

        ' Returns a display number as text for a split composite value, in one of three modes.
        ' Market-lot mode returns the board lot. LTP mode returns the last traded price from
        ' CurrentMarketByPrice, scaled down. The default mode returns a traded value for four
        ' parts, or a profit and loss figure for five or more parts. The contract's lot, numerator
        ' and denominator come from the script lookups. Fewer than three parts give "0", and any
        ' exception gives "".
        Dim lblnisBookprofitOrLoss, lblnisBookProfitOrLoss2, lblnisBookTradedValue As Boolean
        Dim lintExchangeId, lintMarketId, lintInstrumentIdentifier, lintQuantity As Integer
        Dim llngOriginalContractNumber, llngBookProfitOrLoss2, llngBookTradedValue As Long
        Dim llngClosingPrice, llngLTP, llngBoardLotQuantity, llngNumerator, llngDenominator As Long
        Dim lintMultiplicationFactor As Integer
        Dim lintDivisionFactor As Integer
        Dim ldblMultiplicationFactor As Double
        Dim lobjScript As IScript
        Dim lstrValue As String

        Try

            lstrValue = "0"

            If Not pobjArr Is Nothing AndAlso pobjArr.Length >= 3 Then

                ' Scales used below: 10000 and 100 as integer divisors, and 10000000 as a floating
                ' divisor. The profit and loss formulas divide by one of them depending on
                ' exchange and market.
                lintMultiplicationFactor = 10000
                lintDivisionFactor = 100
                ldblMultiplicationFactor = 10000000

                If Not IS_MarketLot Then
                    If Not Is_LTP Then
                        ' Default layout: part 0 is the market id, part 1 the instrument id and
                        ' part 2 the exchange id; empty parts leave the id at 0.
                        If Not pobjArr(0) Is Nothing AndAlso pobjArr(0).Trim.Length > 0 Then
                            lintMarketId = CType(pobjArr(0).Trim, Integer)
                        End If
                        If Not pobjArr(1) Is Nothing AndAlso pobjArr(1).Trim.Length > 0 Then
                            lintInstrumentIdentifier = CType(pobjArr(1).Trim, Integer)
                        End If
                        If Not pobjArr(2) Is Nothing AndAlso pobjArr(2).Trim.Length > 0 Then
                            lintExchangeId = CType(pobjArr(2).Trim, Integer)
                        End If


                        ' Five or more parts select profit and loss. Part 3 is the quantity and
                        ' part 4 the original contract amount, which is multiplied by 100 for the
                        ' currency market on the exchange resolved from EX_USE.
                        If pobjArr.Length > 4 Then
                            lblnisBookprofitOrLoss = True
                            If Not pobjArr(3) Is Nothing AndAlso pobjArr(3).Trim.Length > 0 Then
                                lintQuantity = CType(pobjArr(3).Trim, Integer)
                            End If
                            If Not pobjArr(4) Is Nothing AndAlso pobjArr(4).Trim.Length > 0 Then
                                llngOriginalContractNumber = CType(pobjArr(4).Trim, Long)
                                If lintExchangeId = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso lintMarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                    llngOriginalContractNumber = llngOriginalContractNumber * 100
                                End If
                            End If
                            ' Six or more parts switch to the second profit and loss mode, where
                            ' part 5 is an already booked amount added into the numerator. The
                            ' first flag is cleared so that only one profit and loss block runs.
                            If pobjArr.Length > 5 Then
                                lblnisBookprofitOrLoss = False
                                If Not pobjArr(5) Is Nothing AndAlso pobjArr(5).Trim.Length > 0 Then
                                    llngBookProfitOrLoss2 = CType(pobjArr(5).Trim, Long)
                                    lblnisBookProfitOrLoss2 = True
                                    If lintExchangeId = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso lintMarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                        llngBookProfitOrLoss2 = llngBookProfitOrLoss2 * 100
                                    End If
                                End If
                            End If
                            ' Provisional value, overwritten by the profit and loss block below; a
                            ' contract amount of 12345 gives "123.45".
                            If llngOriginalContractNumber > 0 Then
                                lstrValue = CType((llngOriginalContractNumber) / 100, String)
                            End If
                        Else
                            ' Exactly four parts: part 3 is the traded value, multiplied by 100 as
                            ' the provisional value for the currency market. With only three
                            ' parts, reading part 3 throws and the method returns "".
                            lblnisBookTradedValue = True
                            If Not pobjArr(3) Is Nothing AndAlso pobjArr(3).Trim.Length > 0 Then
                                llngBookTradedValue = CType(pobjArr(3).Trim, Long)
                                If lintMarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                    lstrValue = CType(llngBookTradedValue * 100, String)
                                Else
                                    lstrValue = CType(llngBookTradedValue, String)
                                End If
                            End If
                        End If
                    Else
                        ' The LTP layout differs: part 0 is the instrument id, part 1 the exchange
                        ' id and part 2 the market id.
                        If Not pobjArr(0) Is Nothing AndAlso pobjArr(0).Trim.Length > 0 Then
                            lintInstrumentIdentifier = CType(pobjArr(0).Trim, Integer)
                        End If
                        If Not pobjArr(1) Is Nothing AndAlso pobjArr(1).Trim.Length > 0 Then
                            lintExchangeId = CType(pobjArr(1).Trim, Integer)
                        End If

                        If Not pobjArr(2) Is Nothing AndAlso pobjArr(2).Trim.Length > 0 Then
                            lintMarketId = CType(pobjArr(2).Trim, Integer)
                        End If
                    End If
                Else
                    ' The market-lot layout reads the market id from part 0, the instrument id
                    ' from part 1 and the exchange id from part 2.
                    If Not pobjArr(0) Is Nothing AndAlso pobjArr(0).Trim.Length > 0 Then
                        lintInstrumentIdentifier = CType(pobjArr(1).Trim, Integer)
                    End If
                    If Not pobjArr(1) Is Nothing AndAlso pobjArr(1).Trim.Length > 0 Then
                        lintExchangeId = CType(pobjArr(2).Trim, Integer)
                    End If
                    If Not pobjArr(2) Is Nothing AndAlso pobjArr(2).Trim.Length > 0 Then
                        lintMarketId = CType(pobjArr(0).Trim, Integer)
                    End If
                End If
                ' The traded value is scaled per screen, exchange and market. On the trade list,
                ' NSE currency values and equity or derivative values stay as they are. Currency
                ' on MCX or on the EX_USE exchange becomes value times board lot divided by 10000,
                ' for example 250000 × 1000 / 10000 = 25000. When no script is found, the
                ' provisional value from above is kept.
                If lblnisBookTradedValue Then
                    If mintScreenId = Constants.ScreenConstants.SCREEN_LIST_TRADES Then
                        If lintExchangeId = Constants.General.EX_NSE_VALUE AndAlso lintMarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                            lstrValue = CType(llngBookTradedValue, String)
                        ElseIf lintExchangeId = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso lintMarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                            lobjScript = gobjUtilitySQLScript.GetScript(lintExchangeId, lintInstrumentIdentifier, lintMarketId)
                            If Not lobjScript Is Nothing Then
                                lstrValue = CType((llngBookTradedValue * CType(lobjScript, ContractBase).BoardLotQuantity) / lintMultiplicationFactor, String)
                            End If
                        ElseIf lintExchangeId = Constants.General.EX_MCX_VALUE AndAlso lintMarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                            lobjScript = gobjUtilitySQLScript.GetScript(lintExchangeId, lintInstrumentIdentifier, lintMarketId)
                            If Not lobjScript Is Nothing Then
                                lstrValue = CType((llngBookTradedValue * CType(lobjScript, ContractBase).BoardLotQuantity) / lintMultiplicationFactor, String)
                            End If
                        ElseIf lintMarketId = Constants.General.SELRANEX_EQUITY_VALUE OrElse lintMarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE Then
                            lstrValue = CType(llngBookTradedValue, String)
                        End If

                    ElseIf mintScreenId = Constants.ScreenConstants.SCREEN_LIST_ORDER Then
                        ' The order list and the order-trade summary change only currency values:
                        ' NSE values stay unchanged, while MCX and EX_USE exchange values are
                        ' scaled by board lot / 10000.
                        If lintMarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                            If lintExchangeId = Constants.General.EX_NSE_VALUE Then

                                lstrValue = CType(llngBookTradedValue, String)
                            ElseIf lintExchangeId = Constants.General.EX_MCX_VALUE Then
                                lobjScript = gobjUtilitySQLScript.GetScript(lintExchangeId, lintInstrumentIdentifier, lintMarketId)
                                If Not lobjScript Is Nothing Then
                                    lstrValue = CType((llngBookTradedValue * CType(lobjScript, ContractBase).BoardLotQuantity) / lintMultiplicationFactor, String)
                                End If
                            ElseIf lintExchangeId = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) Then
                                lobjScript = gobjUtilitySQLScript.GetScript(lintExchangeId, lintInstrumentIdentifier, lintMarketId)
                                If Not lobjScript Is Nothing Then
                                    lstrValue = CType((llngBookTradedValue * CType(lobjScript, ContractBase).BoardLotQuantity) / lintMultiplicationFactor, String)
                                End If
                            End If
                        End If


                    ElseIf mintScreenId = Constants.ScreenConstants.SCREEN_ORDER_TRADE_SUMMARY Then
                        If lintMarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                            If lintExchangeId = Constants.General.EX_NSE_VALUE Then

                                lstrValue = CType(llngBookTradedValue, String)
                            ElseIf lintExchangeId = Constants.General.EX_MCX_VALUE Then
                                lobjScript = gobjUtilitySQLScript.GetScript(lintExchangeId, lintInstrumentIdentifier, lintMarketId)
                                If Not lobjScript Is Nothing Then
                                    lstrValue = CType((llngBookTradedValue * CType(lobjScript, ContractBase).BoardLotQuantity) / lintMultiplicationFactor, String)
                                End If
                            ElseIf lintExchangeId = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) Then
                                lobjScript = gobjUtilitySQLScript.GetScript(lintExchangeId, lintInstrumentIdentifier, lintMarketId)
                                If Not lobjScript Is Nothing Then
                                    lstrValue = CType((llngBookTradedValue * CType(lobjScript, ContractBase).BoardLotQuantity) / lintMultiplicationFactor, String)
                                End If
                            End If
                        End If


                    ElseIf mintScreenId = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION Then

                        ' Net position currency values become value × board lot / 10000 / 100, for
                        ' example 500000 × 1000 / 10000 / 100 = 500. Equity and derivative values
                        ' are divided by 10000.
                        If lintMarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                            lobjScript = gobjUtilityScript.GetScript(lintExchangeId, lintInstrumentIdentifier, lintMarketId)
                            If Not lobjScript Is Nothing Then
                                lstrValue = CType((llngBookTradedValue * CType(lobjScript, ContractBase).BoardLotQuantity) / lintMultiplicationFactor, String)
                                lstrValue = CStr(CDbl(lstrValue) / 100)
                            End If
                        ElseIf lintMarketId = Constants.General.SELRANEX_EQUITY_VALUE OrElse lintMarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE Then
                            lstrValue = CType(llngBookTradedValue / lintMultiplicationFactor, String)
                        End If

                    Else
                        ' On other screens, MCX commodities give lot × numerator × value /
                        ' (denominator × 100), and NCDEX gives value × numerator / (denominator ×
                        ' 100), for example 5000 × 1 / (1 × 100) = 50.
                        If lintExchangeId = Constants.General.EX_MCX_VALUE AndAlso lintMarketId = Constants.General.SELRANEX_COMMODITIES_VALUE Then
                            lobjScript = gobjUtilitySQLScript.GetScript(lintExchangeId, lintInstrumentIdentifier, lintMarketId)
                            If Not lobjScript Is Nothing Then
                                llngBoardLotQuantity = CType(lobjScript, ContractBase).BoardLotQuantity
                                llngNumerator = CType(lobjScript, ContractBase).Numerator
                                llngDenominator = CType(lobjScript, ContractBase).Denominator
                                lstrValue = CType((llngBoardLotQuantity * llngNumerator * llngBookTradedValue) / (llngDenominator * lintDivisionFactor), String)
                            End If
                        ElseIf lintExchangeId = Constants.General.EX_NCDEX_VALUE Then
                            lobjScript = gobjUtilitySQLScript.GetScript(lintExchangeId, lintInstrumentIdentifier, lintMarketId)
                            If Not lobjScript Is Nothing Then
                                llngBoardLotQuantity = CType(lobjScript, ContractBase).BoardLotQuantity
                                llngNumerator = CType(lobjScript, ContractBase).Numerator
                                llngDenominator = CType(lobjScript, ContractBase).Denominator
                                lstrValue = CType((llngBookTradedValue * llngNumerator) / (llngDenominator * lintDivisionFactor), String)
                            End If
                        End If
                    End If
                End If

                ' Profit and loss against the market uses the last traded price when nonzero,
                ' otherwise the closing price; when both are 0, only the contract amount is
                ' scaled. Non-equity markets read lot, numerator and denominator from the script,
                ' while equity leaves them at 0. Currency on the EX_USE or NSE exchange gives
                ' (contract − quantity × price × lot) / 10000000 × 10. For example, 5000000 − 10 ×
                ' 40000 × 1 = 4600000, which gives 4.6.
                If lblnisBookprofitOrLoss Then
                    Dim lobjLTP As LDB.CurrentMarketByPrice.structLTPValues
                    lobjLTP = LDB.CurrentMarketByPrice.GetLTP(gobjTransactionConn, gobjUtilityLoginDetails.UserId, lintExchangeId, lintMarketId, lintInstrumentIdentifier, True)
                    llngLTP = Convert.ToInt64(lobjLTP.LTP)
                    llngClosingPrice = Convert.ToInt64(lobjLTP.ClosePrice)
                    If lintMarketId <> Constants.General.SELRANEX_EQUITY_VALUE Then
                        lobjScript = gobjUtilitySQLScript.GetScript(lintExchangeId, lintInstrumentIdentifier, lintMarketId)
                        If Not lobjScript Is Nothing Then
                            llngBoardLotQuantity = CType(lobjScript, ContractBase).BoardLotQuantity
                            llngNumerator = CType(lobjScript, ContractBase).Numerator
                            llngDenominator = CType(lobjScript, ContractBase).Denominator
                        End If
                    End If

                    If (lintExchangeId = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) OrElse lintExchangeId = mobjUtilityEMS.GetExchangeId(Constants.General.EX_NSE)) AndAlso lintMarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                        If llngLTP = 0 Then
                            If llngClosingPrice <> 0 Then
                                lstrValue = CStr((llngOriginalContractNumber - (lintQuantity * llngClosingPrice * llngBoardLotQuantity)) / ldblMultiplicationFactor * 10)
                            Else
                                lstrValue = CStr(llngOriginalContractNumber / ldblMultiplicationFactor * 10)
                            End If
                        Else
                            lstrValue = CStr((llngOriginalContractNumber - (lintQuantity * llngLTP * llngBoardLotQuantity)) / ldblMultiplicationFactor * 10)
                        End If

                    ElseIf lintExchangeId = Constants.General.EX_MCX_VALUE AndAlso lintMarketId = Constants.General.SELRANEX_COMMODITIES_VALUE Then
                        ' MCX commodities replace the lot with lot × numerator / denominator,
                        ' rounded to a whole number, before subtracting, then divide by 10000.
                        ' With no price at all, the contract amount is scaled by lot × numerator /
                        ' (denominator × 100).
                        If llngLTP = 0 Then
                            If llngClosingPrice <> 0 Then
                                llngBoardLotQuantity = CType((llngBoardLotQuantity * llngNumerator) / llngDenominator, Long)
                                lstrValue = CType((llngOriginalContractNumber - (lintQuantity * llngClosingPrice * llngBoardLotQuantity)) / lintMultiplicationFactor, String)
                            Else
                                lstrValue = CType((llngBoardLotQuantity * llngNumerator * llngOriginalContractNumber) / (llngDenominator * lintDivisionFactor), String)
                            End If
                        Else
                            llngBoardLotQuantity = CType((llngBoardLotQuantity * llngNumerator) / llngDenominator, Long)
                            lstrValue = CType((llngOriginalContractNumber - (lintQuantity * llngLTP * llngBoardLotQuantity)) / lintMultiplicationFactor, String)
                        End If
                    ElseIf lintExchangeId = Constants.General.EX_NCDEX_VALUE Then
                        ' NCDEX uses numerator / denominator alone, rounded, as the lot and
                        ' divides by 10000. With no price, it gives contract × numerator /
                        ' (denominator × 100).
                        If llngLTP = 0 Then
                            If llngClosingPrice <> 0 Then
                                llngBoardLotQuantity = CType(llngNumerator / llngDenominator, Long)
                                lstrValue = CType((llngOriginalContractNumber - (lintQuantity * llngClosingPrice * llngBoardLotQuantity)) / lintMultiplicationFactor, String)
                            Else
                                lstrValue = CType((llngOriginalContractNumber * llngNumerator) / (llngDenominator * lintDivisionFactor), String)
                            End If
                        Else
                            llngBoardLotQuantity = CType(llngNumerator / llngDenominator, Long)
                            lstrValue = CType((llngOriginalContractNumber - (lintQuantity * llngLTP * llngBoardLotQuantity)) / lintMultiplicationFactor, String)
                        End If

                    Else
                        ' Net position equity and derivative figures are divided by 100, for
                        ' example (1000000 − 100 × 9500) / 100 = 500. The trade list, and equity
                        ' or derivative markets on other screens, divide by 10000, except that
                        ' with no price the contract amount is divided by 100.
                        If mintScreenId = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION AndAlso (lintMarketId = Constants.General.SELRANEX_EQUITY_VALUE OrElse lintMarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE) Then
                            'NetPosition
                            If llngLTP = 0 Then
                                If llngClosingPrice <> 0 Then
                                    lstrValue = CType((llngOriginalContractNumber - (lintQuantity * llngClosingPrice)) / lintDivisionFactor, String)
                                Else
                                    lstrValue = CType((llngOriginalContractNumber) / lintDivisionFactor, String)
                                End If
                            Else
                                lstrValue = CType((llngOriginalContractNumber - (lintQuantity * llngLTP)) / lintDivisionFactor, String)
                            End If
                        ElseIf mintScreenId = Constants.ScreenConstants.SCREEN_LIST_TRADES OrElse lintMarketId = Constants.General.SELRANEX_EQUITY_VALUE OrElse lintMarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE Then
                            If llngLTP = 0 Then
                                If llngClosingPrice <> 0 Then
                                    lstrValue = CType((llngOriginalContractNumber - (lintQuantity * llngClosingPrice)) / lintMultiplicationFactor, String)
                                Else
                                    lstrValue = CType((llngOriginalContractNumber) / lintDivisionFactor, String)
                                End If
                            Else
                                lstrValue = CType((llngOriginalContractNumber - (lintQuantity * llngLTP)) / lintMultiplicationFactor, String)
                            End If
                        End If
                    End If
                End If
                ' The second profit and loss mode uses largely the same formulas, with the booked
                ' amount from part 5 added to the numerator before scaling. For NSE currency with
                ' a last traded price, the lot is replaced by a factor of 10 and the divisor is
                ' 100000. For example, (2000000 − 5 × 30000 × 10 + 100000) / 100000 × 10 = 60.
                If lblnisBookProfitOrLoss2 Then
                    Dim lobjLTP As LDB.CurrentMarketByPrice.structLTPValues
                    lobjLTP = LDB.CurrentMarketByPrice.GetLTP(gobjTransactionConn, gobjUtilityLoginDetails.UserId, lintExchangeId, lintMarketId, lintInstrumentIdentifier, True)
                    llngLTP = Convert.ToInt64(lobjLTP.LTP)
                    llngClosingPrice = Convert.ToInt64(lobjLTP.ClosePrice)
                    If lintMarketId <> Constants.General.SELRANEX_EQUITY_VALUE Then
                        lobjScript = gobjUtilitySQLScript.GetScript(lintExchangeId, lintInstrumentIdentifier, lintMarketId)
                        If Not lobjScript Is Nothing Then
                            llngBoardLotQuantity = CType(lobjScript, ContractBase).BoardLotQuantity
                            llngNumerator = CType(lobjScript, ContractBase).Numerator
                            llngDenominator = CType(lobjScript, ContractBase).Denominator
                        End If
                    End If
                    If lintExchangeId = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso lintMarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                        If llngLTP = 0 Then
                            If llngClosingPrice <> 0 Then
                                lstrValue = CStr((llngOriginalContractNumber - (lintQuantity * llngClosingPrice * llngBoardLotQuantity) + llngBookProfitOrLoss2) / ldblMultiplicationFactor * 10)
                            Else
                                lstrValue = CStr((llngOriginalContractNumber + llngBookProfitOrLoss2) / ldblMultiplicationFactor * 10)
                            End If
                        Else
                            lstrValue = CStr((llngOriginalContractNumber - (lintQuantity * llngLTP * llngBoardLotQuantity) + llngBookProfitOrLoss2) / ldblMultiplicationFactor * 10)
                        End If

                    ElseIf lintExchangeId = mobjUtilityEMS.GetExchangeId(Constants.General.EX_NSE) AndAlso lintMarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                        If llngLTP = 0 Then
                            If llngClosingPrice <> 0 Then
                                lstrValue = CStr((llngOriginalContractNumber - (lintQuantity * llngClosingPrice) + llngBookProfitOrLoss2) / ldblMultiplicationFactor * 10)
                            Else
                                lstrValue = CStr((llngOriginalContractNumber + llngBookProfitOrLoss2) / ldblMultiplicationFactor * 10)
                            End If
                        Else
                            lstrValue = CStr((llngOriginalContractNumber - (lintQuantity * llngLTP * 10) + llngBookProfitOrLoss2) / 100000 * 10)
                        End If
                    ElseIf lintExchangeId = Constants.General.EX_MCX_VALUE AndAlso lintMarketId = Constants.General.SELRANEX_COMMODITIES_VALUE Then
                        If llngLTP = 0 Then
                            If llngClosingPrice <> 0 Then
                                llngBoardLotQuantity = CType((llngBoardLotQuantity * llngNumerator) / llngDenominator, Long)
                                lstrValue = CType((llngOriginalContractNumber - (lintQuantity * llngClosingPrice * llngBoardLotQuantity) + llngBookProfitOrLoss2) / lintMultiplicationFactor, String)
                            Else
                                lstrValue = CType(((llngBoardLotQuantity * llngNumerator * llngOriginalContractNumber) / (llngDenominator * lintDivisionFactor)) + llngBookProfitOrLoss2, String)
                            End If
                        Else
                            llngBoardLotQuantity = CType((llngBoardLotQuantity * llngNumerator) / llngDenominator, Long)
                            lstrValue = CType((llngOriginalContractNumber - (lintQuantity * llngLTP * llngBoardLotQuantity) + llngBookProfitOrLoss2) / lintMultiplicationFactor, String)
                        End If
                    ElseIf lintExchangeId = Constants.General.EX_NCDEX_VALUE Then
                        If llngLTP = 0 Then
                            If llngClosingPrice <> 0 Then
                                llngBoardLotQuantity = CType((llngNumerator) / llngDenominator, Long)
                                lstrValue = CType((llngOriginalContractNumber - (lintQuantity * llngClosingPrice * llngBoardLotQuantity) + llngBookProfitOrLoss2) / lintMultiplicationFactor, String)
                            Else
                                lstrValue = CType(((llngOriginalContractNumber * llngNumerator) / (llngDenominator * lintDivisionFactor)) + llngBookProfitOrLoss2, String)
                            End If
                        Else
                            llngBoardLotQuantity = CType((llngNumerator) / llngDenominator, Long)
                            lstrValue = CType((llngOriginalContractNumber - (lintQuantity * llngLTP * llngBoardLotQuantity) + llngBookProfitOrLoss2) / lintMultiplicationFactor, String)
                        End If
                    Else
                        If mintScreenId = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION AndAlso (lintMarketId = Constants.General.SELRANEX_EQUITY_VALUE OrElse lintMarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE) Then
                            If llngLTP = 0 Then
                                If llngClosingPrice <> 0 Then
                                    lstrValue = CType((llngOriginalContractNumber - (lintQuantity * llngClosingPrice) + llngBookProfitOrLoss2) / lintDivisionFactor, String)
                                Else
                                    lstrValue = CType((llngOriginalContractNumber + llngBookProfitOrLoss2) / lintDivisionFactor, String)
                                End If
                            Else
                                lstrValue = CType((llngOriginalContractNumber - (lintQuantity * llngLTP) + llngBookProfitOrLoss2) / lintDivisionFactor, String)
                            End If
                        ElseIf mintScreenId = Constants.ScreenConstants.SCREEN_LIST_TRADES OrElse lintMarketId = Constants.General.SELRANEX_EQUITY_VALUE OrElse lintMarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE Then
                            If llngLTP = 0 Then
                                If llngClosingPrice <> 0 Then
                                    lstrValue = CType((llngOriginalContractNumber - (lintQuantity * llngClosingPrice) + llngBookProfitOrLoss2) / lintMultiplicationFactor, String)
                                Else
                                    lstrValue = CType((llngOriginalContractNumber + llngBookProfitOrLoss2) / (lintDivisionFactor), String)
                                End If
                            Else
                                lstrValue = CType((llngOriginalContractNumber - (lintQuantity * llngLTP) + llngBookProfitOrLoss2) / lintMultiplicationFactor, String)
                            End If
                        End If

                    End If
                End If

                ' LTP mode: currency prices become price × 10 / 10000000, and other prices price /
                ' 10000. For example, 123450 for a non-currency market gives 12.345, which the
                ' $LTP$ caller multiplies back by 10000 before formatting.
                If Is_LTP Then
                    Dim lobjLTP As LDB.CurrentMarketByPrice.structLTPValues
                    lobjLTP = LDB.CurrentMarketByPrice.GetLTP(gobjTransactionConn, gobjUtilityLoginDetails.UserId, lintExchangeId, lintMarketId, lintInstrumentIdentifier, False)
                    llngLTP = Convert.ToInt64(lobjLTP.LTP)
                    If lintExchangeId = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso lintMarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                        lstrValue = CType((llngLTP * 10) / ldblMultiplicationFactor, String)
                    ElseIf lintExchangeId = Constants.General.EX_NSE_VALUE AndAlso lintMarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                        lstrValue = CType((llngLTP * 10) / ldblMultiplicationFactor, String)
                    Else
                        If lintMarketId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                            lstrValue = CType((llngLTP * 10) / ldblMultiplicationFactor, String)
                        Else
                            lstrValue = CType(llngLTP / lintMultiplicationFactor, String)
                        End If
                    End If
                End If

                ' Market-lot mode returns the board lot only for market ids above the equity
                ' value, and "" for equity. If no script is found, the initial "0" is returned.
                If IS_MarketLot Then
                    lobjScript = gobjUtilityScript.GetScript(lintExchangeId, lintInstrumentIdentifier, lintMarketId)
                    If Not lobjScript Is Nothing Then
                        If lintMarketId > Constants.General.SELRANEX_EQUITY_VALUE Then
                            lstrValue = CStr(CType(lobjScript, ContractBase).BoardLotQuantity)
                        Else
                            lstrValue = ""
                        End If
                    End If
                End If


            End If
            Return lstrValue


        Catch ex As Exception
            Return ""
        End Try

    End Function
    ''' <summary> This function is called first, so that we can get all the
    ''' user specific fields present in the user screens>fields table</summary>


    Public Function GetPreEditUserScreenFields() As String

        ' Builds the column editor list for this user and screen. It refreshes the catalogue and
        ' user columns first, then writes one record per active user row: every table column, then
        ' the display name, removable Y/N, and "Y" for selected. These are followed by one record
        ' for each catalogue field the user does not have. Both kinds of record share the same
        ' field positions, so SetPreEditUserScreenFields can read them back by index. The result
        ' starts with "0||<record count>", and any failure returns "False".
        Dim lintRowCount As Integer
        Dim lintSCRID As Integer
        Dim lstrQuery As String
        Dim lobjCommand As System.Data.SqlClient.SqlCommand
        Dim lobjReader As SqlDataReader = Nothing
        Dim lobjSf, lobjUsr As ScreenField
        Dim lstrRetstr As New StringBuilder
        Dim lHash As New Hashtable


        Try

            ' Same loading order as ProcessHeaderData, so the catalogue hash is ready for the
            ' lookups below and a first-time user is seeded before being listed.
            GetScreenData()
            GetScreenFieldsData()

            If Not IsDataInUserScreenFields() Then
                FillDataInUserScreenFieldsTable()
            End If

            GetUserScreenFieldsData()

            lstrQuery = " SELECT * FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & " WHERE " & _
                        Constants.UserScreenFieldBean.f_UsId & " = " & mlngUsId & " AND " & _
                        Constants.UserScreenFieldBean.f_ScrId & " = " & mintScreenId & " AND " & _
                        Constants.UserScreenFieldBean.f_RowState & " > 0  ORDER BY " & Constants.UserScreenFieldBean.f_Position

            lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
            lobjCommand.CommandText = lstrQuery
            lobjReader = lobjCommand.ExecuteReader



            If Not lobjReader Is Nothing Then
                Do While (lobjReader.Read())
                    ' Holds the reader's column count, used to write every column of the row.
                    lintSCRID = lobjReader.FieldCount
                    If lstrRetstr.Length > 0 Then
                        lstrRetstr.Append(Constants.StockConstants.RECORDSEPARATOR)
                    End If

                    For lintIndex As Integer = 0 To lintSCRID - 1
                        lstrRetstr.Append(LocalDbUtilitySQL.GetStringValue(lobjReader.Item(lintIndex)))
                        lstrRetstr.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    Next

                    ' The user row's field id is looked up in the catalogue by its string form. A
                    ' row whose field is missing from the catalogue yields Nothing here, and the
                    ' resulting exception makes the whole method return "False".
                    lobjSf = CType(mobjScreenFieldsHashColl.Item(CStr(lobjReader.Item(Constants.UserScreenFieldBean.f_SfId))), ScreenField)
                    lstrRetstr.Append(lobjSf.DisplayName)
                    lstrRetstr.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    If lobjSf.IsRemovable Then
                        lstrRetstr.Append("Y")
                    Else
                        lstrRetstr.Append("N")
                    End If
                    lstrRetstr.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lstrRetstr.Append("Y")
                    lintRowCount = lintRowCount + 1

                Loop
            End If

            ' Keyed by the integer field id. A field id present twice in the user list makes Add
            ' throw, and the method returns "False".
            For lintIndex As Integer = 0 To mobjUserScreenFieldsColl.Count - 1
                lobjUsr = CType(mobjUserScreenFieldsColl(lintIndex), ScreenField)
                lHash.Add(lobjUsr.SFId, lobjUsr)
            Next
            lobjUsr = Nothing

            For lintIndex1 As Integer = 0 To mobjScreenFieldsColl.Count - 1

                lobjSf = CType(mobjScreenFieldsColl(lintIndex1), ScreenField)

                ' Each missing catalogue field is written with the same 18 positions as a user
                ' row. Id, user and mode at 0 to 2 are blank, then the screen id is at 3, field id
                ' at 4 and position at 5. Blanks follow up to the width at 12 (the USFFIELD3
                ' slot), then blanks at 13 and 14, the display name at 15, removable at 16 and
                ' default Y/N at 17.
                If Not lHash.Contains(lobjSf.SFId) Then
                    lintRowCount = lintRowCount + 1
                    lstrRetstr.Append(Constants.StockConstants.RECORDSEPARATOR)
                    lstrRetstr.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lstrRetstr.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lstrRetstr.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lstrRetstr.Append(mintScreenId)
                    lstrRetstr.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lstrRetstr.Append(lobjSf.SFId)
                    lstrRetstr.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lstrRetstr.Append(lobjSf.Position)
                    lstrRetstr.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lstrRetstr.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lstrRetstr.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lstrRetstr.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lstrRetstr.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lstrRetstr.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lstrRetstr.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lstrRetstr.Append(lobjSf.Width)
                    lstrRetstr.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lstrRetstr.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lstrRetstr.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lstrRetstr.Append(lobjSf.DisplayName)
                    lstrRetstr.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    If lobjSf.IsRemovable Then
                        lstrRetstr.Append("Y")
                    Else
                        lstrRetstr.Append("N")
                    End If
                    lstrRetstr.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    If lobjSf.IsDefault Then
                        lstrRetstr.Append("Y")
                    Else
                        lstrRetstr.Append("N")
                    End If

                End If
            Next

            ' Example: two user rows and one missing field give "0||3", the record separator, and
            ' then the three records.
            Return "0" & "||" & lintRowCount & Constants.StockConstants.RECORDSEPARATOR & lstrRetstr.ToString

        Catch ex As Exception
            Logger.WriteLog("Error in GetPreEditUserScreenFields() : " & ex.Message)
            Return CStr(False)
        Finally
            If Not lobjReader Is Nothing Then
                lobjReader.Close()
            End If
            lobjReader = Nothing
            lobjCommand = Nothing
        End Try

    End Function

    ''' <summary>This function deletes all the user specific screen fields, with the screen from UserScreenFields table, 
    ''' and inserts the details passed in, into the UserScreenFields table</summary>

    Public Sub SetPreEditUserScreenFields(ByVal pstrUSFRecords As String)
        ' Replaces this screen's rows with the edited records in one transaction. It deletes,
        ' reads the current maximum id, then inserts records 1 up to the count given at field 2 of
        ' record 0, which is where the "0||<count>" header from GetPreEditUserScreenFields carries
        ' it. Any failure is rolled back, logged and rethrown.
        Dim lobjCommand As System.Data.SqlClient.SqlCommand = Nothing
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lstrRec() As String
        Dim lintEditCount As Integer

        Dim lintMaxId As Object
        Try
            lobjRecordHelper = New RecordSplitter.RecordHelper(pstrUSFRecords)
            ' A blank count means no records are inserted, so the delete alone clears the screen's
            ' rows when committed.
            If lobjRecordHelper.getField(0, 2).Trim.Length = 0 Then
                lintEditCount = 0
            Else
                lintEditCount = CInt(lobjRecordHelper.getField(0, 2))
            End If
            lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
            lobjCommand.Transaction = mobjUserScreenFieldsConn.BeginTransaction()

            ' The delete runs inside the transaction, so it is undone together with the inserts if
            ' any insert fails.
            lobjCommand.CommandText = " DELETE FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & " WHERE " & Constants.UserScreenFieldBean.f_ScrId & " = " & mintScreenId

            lobjCommand.ExecuteNonQuery()

            lintMaxId = Nothing

            Try
                Dim lstrQuery1 As String
                lstrQuery1 = " SELECT Max(" & Constants.UserScreenFieldBean.f_Id & ") FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS
                lobjCommand.CommandText = lstrQuery1
                lintMaxId = lobjCommand.ExecuteScalar()
                ' An empty table gives DBNull, which is treated as 0 so the first inserted id is
                ' 1.
                If lintMaxId Is DBNull.Value Then
                    lintMaxId = 0
                End If
            Catch ex As Exception
            End Try


            For lintIndex As Integer = 1 To lintEditCount

                lstrRec = lobjRecordHelper.getRecord(lintIndex)
                ' Every record gets a new id because the old rows were just deleted; with a
                ' maximum of 40 and three records, the ids are 41, 42 and 43. A blank id marks a
                ' field the user did not have before, and for such a record the user, row state
                ' and creation time are also filled in.
                If lstrRec(0).Trim.Length = 0 Then
                    lintMaxId += 1
                    lstrRec(0) = CStr(lintMaxId)
                    lstrRec(1) = CStr(mlngUsId)
                    lstrRec(14) = CStr(1)
                    lstrRec(7) = LocalDbUtilitySQL.GetSQLDateValue(CStr(Now)).Replace("'", "")
                Else
                    lintMaxId += 1
                    lstrRec(0) = CStr(lintMaxId)
                End If


                ' Only the id (inline) and positions 3, 4, 5 and 12 of the record go into the
                ' statement. The screen, field, position and width values are passed as
                ' parameters, which are cleared first because the command object is reused for
                ' every record.
                lobjCommand.CommandText = GetUserScreenFieldsQuery(lstrRec)
                lobjCommand.Parameters.Clear()
                lobjCommand.Parameters.AddWithValue("@USFSCRID", lstrRec(3))
                lobjCommand.Parameters.AddWithValue("@USFSFID", lstrRec(4))
                lobjCommand.Parameters.AddWithValue("@USFPosition", lstrRec(5))
                lobjCommand.Parameters.AddWithValue("@USFFIELD3", lstrRec(12))
                lobjCommand.ExecuteNonQuery()

            Next

            If Not lobjCommand Is Nothing Then
                If Not lobjCommand.Transaction Is Nothing Then
                    lobjCommand.Transaction.Commit()
                End If
            End If

        Catch ex As Exception
            If Not lobjCommand Is Nothing Then
                If Not lobjCommand.Transaction Is Nothing Then
                    lobjCommand.Transaction.Rollback()
                End If
            End If
            Logger.WriteLog("Error in SetPreEditUserScreenFields() : " & ex.Message)
            Throw

        End Try

    End Sub

#End Region

#Region " Private Fns "

    ''' <summary>This function generates insert command for insert the query into UserScreenFields table</summary>
    Private Function GetUserScreenFieldsQuery(ByVal lstrRecord() As String) As String
        ' Builds an INSERT with the 15 values in column order. The id goes inline, the current
        ' user is both owner and creator, and THICK_CLIENT is the mode. Parameters supply screen,
        ' field, position and USFFIELD3, the current time is the creation time, Null fills the
        ' other optional columns and 1 is the row state. The parameters must be added on the
        ' command that runs the statement.
        Dim lsbTradeInsertQuery As New StringBuilder

        lsbTradeInsertQuery.Append("INSERT INTO " & Constants.General.TABLE_USER_SCREEN_FIELDS & " ( USFID , USFUSID , USFModeId , USFSCRID , USFSFID , USFPosition , USFCreatedBy , USFCreatedAt , USFLastUpdatedBy , USFLastUpdatedAt , USFFIELD1 , USFFIELD2 , USFFIELD3 , USFFIELD4 , USFROWSTATE ) VALUES ( ")

        lsbTradeInsertQuery.Append(lstrRecord(0))

        lsbTradeInsertQuery.Append(" , ")

        lsbTradeInsertQuery.Append(mlngUsId)

        lsbTradeInsertQuery.Append(" , ")

        lsbTradeInsertQuery.Append(THICK_CLIENT)

        lsbTradeInsertQuery.Append(" , ")

        lsbTradeInsertQuery.Append("@USFSCRID")

        lsbTradeInsertQuery.Append(" , ")

        lsbTradeInsertQuery.Append("@USFSFID")

        lsbTradeInsertQuery.Append(" , ")

        lsbTradeInsertQuery.Append("@USFPosition")

        lsbTradeInsertQuery.Append(" , ")

        lsbTradeInsertQuery.Append(mlngUsId)

        lsbTradeInsertQuery.Append(" , ")

        lsbTradeInsertQuery.Append(LocalDbUtilitySQL.GetSQLDateValue(CStr(Now)))

        lsbTradeInsertQuery.Append(" , ")

        lsbTradeInsertQuery.Append(" Null ")

        lsbTradeInsertQuery.Append(" , ")

        lsbTradeInsertQuery.Append(" Null ")

        lsbTradeInsertQuery.Append(" , ")

        lsbTradeInsertQuery.Append(" Null ")

        lsbTradeInsertQuery.Append(" , ")

        lsbTradeInsertQuery.Append(" Null ")

        lsbTradeInsertQuery.Append(" , ")

        lsbTradeInsertQuery.Append("@USFFIELD3")

        lsbTradeInsertQuery.Append(" , ")

        lsbTradeInsertQuery.Append(" Null ")

        lsbTradeInsertQuery.Append(" , ")

        lsbTradeInsertQuery.Append(" 1 ")

        lsbTradeInsertQuery.Append(" ) ")


        Return lsbTradeInsertQuery.ToString

    End Function


#End Region

#Region " Database Related Functions"

    ''' <summary>
    ''' Loads this screen's definition: its source table expression, its fixed where clause and the
    ''' optional summary type. It does so only when no table expression is cached or the shared
    ''' force flag is set; that flag starts True, so as written every call queries. Returns True
    ''' only when the query ran and succeeded. False means it was skipped or failed, which
    ''' ProcessHeaderData uses to decide whether to refresh the catalogue.
    ''' </summary>
    Private Function GetScreenData() As Boolean

        Dim lstrQuery As String
        Dim lobjCommand As System.Data.SqlClient.SqlCommand
        Dim lobjDataAdapter As System.Data.SqlClient.SqlDataAdapter = Nothing
        Dim lobjDataRow As DataRow
        Dim lobjDataColumns As DataColumnCollection
        Dim lobjDataRows As DataRowCollection
        Dim lobjDs As New DataSet

        If mstrSCRTable.Trim.Length = 0 OrElse gbln_ForceFullDatabase_Search Then
            Try

                lstrQuery = " SELECT * FROM " & Constants.General.TABLE_SCREENS & " WHERE " & Constants.ScreenBean.f_Id & " = " & mintScreenId & " AND " & Constants.ScreenBean.f_RowState & " > 0 "

                lobjCommand = mobjScreensConn.CreateCommand()
                lobjCommand.CommandText = lstrQuery

                SyncLock mobjScreensConn ' As long as the screen is being accessed by reader no other thread object should be allowed to access the table
                    lobjDataAdapter = New SqlDataAdapter(lobjCommand)
                    lobjDataAdapter.Fill(lobjDs)
                End SyncLock

                lobjDataRows = lobjDs.Tables(0).Rows
                lobjDataColumns = lobjDs.Tables(0).Columns

                ' Both values are reset before reading, so a screen id with no active row leaves
                ' an empty table expression and where clause, and the query built later has
                ' nothing after FROM.
                mstrSCRTable = ""
                mstrSCRWhereClause = ""

                If Not lobjDataRows Is Nothing AndAlso lobjDataRows.Count > 0 Then
                    lobjDataRow = lobjDataRows(0)
                    mstrSCRTable = CType(lobjDataRow(Constants.ScreenBean.f_Tables), String)
                    If mstrSCRTable.Trim.Length > 0 Then
                        ' The table expression is normalised by ConvertFunctionsToSqliteFormat
                        ' before it is cached.
                        mstrSCRTable = ScreenSQL.ScreenField.ConvertFunctionsToSqliteFormat(mstrSCRTable)
                    End If

                    mstrSCRWhereClause = CType(lobjDataRow(Constants.ScreenBean.f_WhereClause), String)
                    ' SCRSUMMARYTYPE is optional. When the column is absent, the previous summary
                    ' type is kept; a DBNull value means False.
                    mblnSummaryTypeIsPresent = IsColumnPresentInTable(lobjDataColumns, "SCRSUMMARYTYPE")
                    If mblnSummaryTypeIsPresent Then
                        If Not IsDBNull(lobjDataRow.Item("SCRSUMMARYTYPE")) Then
                            mblnsummaryType = Convert.ToBoolean(lobjDataRow.Item("SCRSUMMARYTYPE"))
                        Else
                            mblnsummaryType = False
                        End If
                    End If
                End If

                Return True

            Catch ex As Exception
                Logger.WriteLog("Error in GetScreenData() : " & ex.Message)
                Return False
            Finally
                If Not lobjDs Is Nothing Then
                    lobjDs.Clear()
                    lobjDs.Dispose()
                    lobjDs = Nothing
                End If
                If Not lobjDataAdapter Is Nothing Then
                    lobjDataAdapter.Dispose()
                    lobjDataAdapter = Nothing
                End If
            End Try
        End If

        Return False

    End Function

    ''' <summary>
    ''' Returns the current user column list as it is, without triggering any load.
    ''' </summary>
    Public ReadOnly Property GetUserScreenFields() As ArrayList
        Get
            Return mobjUserScreenFieldsColl
        End Get
    End Property

    Private Function GetScreenFieldsCount() As Integer
        Try
            Return mobjUserScreenFieldsColl.Count
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Matches column names case-insensitively against the trimmed name. Used to detect optional
    ''' columns before reading them, since reading an absent column would throw.
    ''' </summary>
    Private Shared Function IsColumnPresentInTable(ByVal pobjDataColCollection As DataColumnCollection, ByVal pstrColumnName As String) As Boolean

        For lintIndex As Integer = 0 To pobjDataColCollection.Count - 1
            If pobjDataColCollection(lintIndex).ToString.ToUpper = pstrColumnName.ToUpper.Trim Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Loads this screen's field catalogue, ordered by position, when it is empty or the force flag
    ''' is set, and replaces both the list and the id hash. A field's aggregate function is kept
    ''' only when summary type is on and the SFAggregateFunction column exists. A row that fails to
    ''' convert is logged and skipped; the method still returns True.
    ''' </summary>
    Private Function GetScreenFieldsData() As Boolean

        Dim lstrQuery As String
        Dim lobjCommand As SqlCommand
        Dim lobjDataAdapter As SqlDataAdapter = Nothing
        Dim lobjDataRow As DataRow
        Dim lobjDataColumns As DataColumnCollection
        Dim lobjDataRows As DataRowCollection
        Dim lobjDs As New DataSet

        If mobjScreenFieldsColl Is Nothing OrElse mobjScreenFieldsColl.Count = 0 OrElse gbln_ForceFullDatabase_Search Then
            Try

                lstrQuery = " SELECT * FROM " & Constants.General.TABLE_SCREEN_FIELDS & " WHERE " & Constants.ScreenFieldBean.f_ScrId & " = " & mintScreenId & " AND " & Constants.ScreenFieldBean.f_RowState & " > 0  ORDER BY " & Constants.ScreenFieldBean.f_Position

                lobjCommand = mobjScreensConn.CreateCommand()
                lobjCommand.CommandText = lstrQuery
                SyncLock mobjScreensConn ' As long as the screen is being accessed by reader no other thread object should be allowed to access the table
                    lobjDataAdapter = New SqlDataAdapter(lobjCommand)
                    lobjDataAdapter.Fill(lobjDs)
                End SyncLock
                lobjDataRows = lobjDs.Tables(0).Rows
                lobjDataColumns = lobjDs.Tables(0).Columns

                If Not lobjDataRows Is Nothing AndAlso Not lobjDataColumns Is Nothing Then
                    mobjScreenFieldsColl = New ScreenFieldsArraylistSQL
                    mobjScreenFieldsHashColl = New Hashtable
                    mblnAggregateFunctionIsPresent = IsColumnPresentInTable(lobjDataColumns, "SFAggregateFunction")

                    For Each lobjDataRow In lobjDataRows
                        Try
                            Dim lstrAggregateFunction As String
                            If mblnsummaryType Then
                                If Not mblnAggregateFunctionIsPresent Then
                                    lstrAggregateFunction = ""
                                ElseIf Not IsDBNull(lobjDataRow("SFAggregateFunction")) Then
                                    lstrAggregateFunction = CType(lobjDataRow("SFAggregateFunction"), String)
                                Else
                                    lstrAggregateFunction = ""
                                End If
                            Else
                                lstrAggregateFunction = ""
                            End If
                            Dim lobjScreenField As New ScreenField( _
                                CInt(lobjDataRow(Constants.ScreenFieldBean.f_ScrId)), _
                                CInt(lobjDataRow(Constants.ScreenFieldBean.f_Id)), _
                                CStr(lobjDataRow(Constants.ScreenFieldBean.f_Name)), _
                                CStr(lobjDataRow(Constants.ScreenFieldBean.f_DisplayName)), _
                                CInt(lobjDataRow(Constants.ScreenFieldBean.f_DataType)), _
                                CInt(lobjDataRow(Constants.ScreenFieldBean.f_Type)), _
                                CInt(lobjDataRow(Constants.ScreenFieldBean.f_Width)), _
                                CInt(lobjDataRow(Constants.ScreenFieldBean.f_Precision)), _
                                CInt(lobjDataRow(Constants.ScreenFieldBean.f_Position)), _
                               LocalDbUtilitySQL.GetStringValue(lobjDataRow("SFFIELD3")), _
                               LocalDbUtilitySQL.GetStringValue(lobjDataRow("SFFIELD4")), _
                               LocalDbUtilitySQL.GetStringValue(lstrAggregateFunction))

                            ' The property setter stores a blank market watch type as "0".
                            lobjScreenField.MarketWatchType = LocalDbUtilitySQL.GetStringValue(lobjDataRow(Constants.ScreenFieldBean.f_Field1))

                            If Not mobjScreenFieldsColl.Contains(lobjScreenField) Then
                                mobjScreenFieldsColl.Add(lobjScreenField)
                            End If
                            ' Keyed by the trimmed id text; for duplicate ids, the first row wins
                            ' in the hash.
                            If Not mobjScreenFieldsHashColl.Contains(CStr(lobjDataRow(Constants.ScreenFieldBean.f_Id)).Trim) Then
                                mobjScreenFieldsHashColl.Add(CStr(lobjDataRow(Constants.ScreenFieldBean.f_Id)).Trim, lobjScreenField)
                            End If

                        Catch ex As Exception
                            Logger.WriteLog("Error in GetScreenFieldsData() : Error while Creating New ScreenField : " & ex.Message)
                        End Try

                    Next

                End If

                Return True

            Catch ex As Exception
                Logger.WriteLog("Error in GetScreenFieldsData() : " & ex.Message)
                Return False
            Finally
                If Not lobjDs Is Nothing Then
                    lobjDs.Clear()
                    lobjDs.Dispose()
                    lobjDs = Nothing
                End If
                If Not lobjDataAdapter Is Nothing Then
                    lobjDataAdapter.Dispose()
                    lobjDataAdapter = Nothing
                End If
                lobjCommand = Nothing
            End Try
        End If


        Return False

    End Function

    ''' <summary>
    ''' Reads this user's active rows for the screen in position order and builds the user column
    ''' list by merging each row with its catalogue entry. Screen id and position come from the user
    ''' row and the width from the user row's Field3 column. Name, display name, types, precision,
    ''' Field3, Field4 and function type come from the catalogue. Rows with no catalogue entry, or
    ''' with a non-numeric width, are skipped. When no rows come back, the previous list is kept
    ''' unchanged.
    ''' </summary>
    Private Function GetUserScreenFieldsData() As Boolean

        Dim lstrQuery As String
        Dim lobjCommand As SqlCommand
        Dim lobjDataAdapter As SqlDataAdapter = Nothing
        Dim lobjDataRow As DataRow
        Dim lobjDataColumns As DataColumnCollection
        Dim lobjDataRows As DataRowCollection
        Dim lobjDs As New DataSet

        Try

            lstrQuery = " SELECT * FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & " WHERE " & Constants.UserScreenFieldBean.f_UsId & " = " & mlngUsId & " AND " & Constants.UserScreenFieldBean.f_ScrId & " = " & mintScreenId & " AND " & Constants.UserScreenFieldBean.f_RowState & " > 0  ORDER BY " & Constants.UserScreenFieldBean.f_Position

            lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
            lobjCommand.CommandText = lstrQuery
            SyncLock mobjUserScreenFieldsConn ' As long as the screen is being accessed by reader no other thread object should be allowed to access the table
                lobjDataAdapter = New SqlDataAdapter(lobjCommand)
                lobjDataAdapter.Fill(lobjDs)
            End SyncLock
            lobjDataRows = lobjDs.Tables(0).Rows
            lobjDataColumns = lobjDs.Tables(0).Columns

            If Not lobjDataRows Is Nothing AndAlso Not lobjDataColumns Is Nothing AndAlso lobjDataRows.Count > 0 AndAlso lobjDataColumns.Count > 0 Then
                mobjUserScreenFieldsColl = New ArrayList
                Dim lobjSCRField As ScreenField
                Dim lobjScreenFieldTemp As ScreenField
                For Each lobjDataRow In lobjDataRows

                    lobjScreenFieldTemp = CType(mobjScreenFieldsHashColl.Item(CStr(lobjDataRow.Item(Constants.UserScreenFieldBean.f_SfId))), ScreenField)
                    Try
                        If Not lobjScreenFieldTemp Is Nothing Then
                            ' The catalogue field's Field3 and Field4 are carried over rather than
                            ' the user row's, since the user row's Field3 column holds the width.
                            lobjSCRField = New ScreenField(CInt(lobjDataRow(Constants.UserScreenFieldBean.f_ScrId)), lobjScreenFieldTemp.SFId, lobjScreenFieldTemp.Name, lobjScreenFieldTemp.DisplayName, lobjScreenFieldTemp.DataType, lobjScreenFieldTemp.SFType, CInt(LocalDbUtilitySQL.GetStringValue(lobjDataRow(Constants.UserScreenFieldBean.f_Field3))), lobjScreenFieldTemp.Precision, CInt(lobjDataRow(Constants.UserScreenFieldBean.f_Position)), lobjScreenFieldTemp.Field3, lobjScreenFieldTemp.Field4, LocalDbUtilitySQL.GetStringValue(lobjScreenFieldTemp.FunctionType))
                            mobjUserScreenFieldsColl.Add(lobjSCRField)
                        End If

                    Catch ex As Exception
                        Logger.WriteLog("Error in GetUserScreenFieldsData() : Error while Creating New ScreenField :  " & ex.Message)
                    End Try

                Next
            Else
                Logger.WriteLog(" ScreenSQL .There were no records fetched from UserScreenFields ")
            End If

            Return True

        Catch ex As Exception
            Logger.WriteLog("Error in GetUserScreenFieldsData() : " & ex.Message)
            Return False
        Finally
            If Not lobjDs Is Nothing Then
                lobjDs.Clear()
                lobjDs.Dispose()
                lobjDs = Nothing
            End If
            If Not lobjDataAdapter Is Nothing Then
                lobjDataAdapter.Dispose()
                lobjDataAdapter = Nothing
            End If
            lobjCommand = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Seeds UserScreenFields for this user and screen from the catalogue: every default field, or
    ''' every field for screen id 86. Each insert statement comes from
    ''' GetUserScreenFieldsInsertCommand, which also deletes any existing row for the same field and
    ''' picks the next id. Inserts run under the connection lock, and a failed insert is logged
    ''' while the loop continues. Returns False when the catalogue is empty.
    ''' </summary>
    Private Function FillDataInUserScreenFieldsTable() As Boolean

        Dim lobjCommand As System.Data.SqlClient.SqlCommand = Nothing
        Dim lintSFCount, lintCount As Integer
        Dim lstrQuery As String
        Dim lobjScreenField As ScreenSQL.ScreenField

        Try
            lintSFCount = mobjScreenFieldsColl.Count
            If lintSFCount > 0 Then
                lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
                SyncLock mobjUserScreenFieldsConn
                    For lintCount = 0 To lintSFCount - 1
                        lobjScreenField = CType(mobjScreenFieldsColl(lintCount), ScreenSQL.ScreenField)
                        If lobjScreenField.IsDefault OrElse mintScreenId = "86" Then
                            lstrQuery = GetUserScreenFieldsInsertCommand(lobjScreenField)
                            Try
                                lobjCommand.CommandText = lstrQuery
                                lobjCommand.ExecuteNonQuery()
                            Catch ex As Exception
                                Logger.WriteLog("FillDataInUserScreenFieldsTable() Insert failed for query : " & lstrQuery)
                            End Try
                        End If
                    Next
                End SyncLock
                lobjCommand = Nothing
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in FillDataInUserScreenFieldsTabl() : " & ex.Message)
            If Not lobjCommand Is Nothing AndAlso Not lobjCommand.Transaction Is Nothing Then
                lobjCommand.Transaction.Rollback()
            End If
            Return False
        Finally
            lobjCommand = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Prepares the seed insert for one field, with side effects: it deletes this user's existing
    ''' row for the same screen and field, and reads the current maximum id.
    ''' FillDataInUserScreenFieldsTable runs each insert before asking for the next, so the ids are
    ''' consecutive; a maximum of 41 gives 42, then 43. The field's width is written into USFFIELD3
    ''' as a quoted string. Returns "" on failure, which the caller then runs and logs as a failed
    ''' insert.
    ''' </summary>
    Private Function GetUserScreenFieldsInsertCommand(ByVal pobjScreenField As ScreenSQL.ScreenField) As String
        Dim lstrQuery As String
        Dim lsbQuery As New StringBuilder
        Dim lintMaxId As Object
        Dim lobjCommand As System.Data.SqlClient.SqlCommand = Nothing

        Try
            lstrQuery = "Delete from UserScreenFields where USFUSID = " & mlngUsId & " and USFSCRID = " & mintScreenId & " and USFSFID = " & pobjScreenField.SFId
            lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
            lobjCommand.CommandText = lstrQuery
            lobjCommand.ExecuteNonQuery()

            lstrQuery = " SELECT Max(" & Constants.UserScreenFieldBean.f_Id & ") FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS
            lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
            lobjCommand.CommandText = lstrQuery
            lintMaxId = lobjCommand.ExecuteScalar()
            ' DBNull from an empty table is treated as 0, so the first id is 1.
            If lintMaxId Is DBNull.Value Then
                lintMaxId = 0
            End If

            lintMaxId += 1

            lsbQuery.Append("INSERT INTO UserScreenFields( USFID , USFUSID , USFModeId , USFSCRID , USFSFID , USFPosition , USFCreatedBy , USFCreatedAt , USFLastUpdatedBy , USFLastUpdatedAt , USFFIELD1 , USFFIELD2 , USFFIELD3 , USFFIELD4 , USFROWSTATE ) VALUES ( ")
            lsbQuery.Append(lintMaxId)

            lsbQuery.Append(" , ")

            lsbQuery.Append(mlngUsId)

            lsbQuery.Append(" , ")

            lsbQuery.Append(THICK_CLIENT)

            lsbQuery.Append(" , ")

            lsbQuery.Append(mintScreenId)

            lsbQuery.Append(" , ")

            lsbQuery.Append(pobjScreenField.SFId)

            lsbQuery.Append(" , ")

            lsbQuery.Append(pobjScreenField.Position)

            lsbQuery.Append(" , ")

            lsbQuery.Append(mlngUsId)

            lsbQuery.Append(" , ")

            lsbQuery.Append(LocalDbUtilitySQL.GetSQLDateValue(CStr(Now)))

            lsbQuery.Append(" , ")

            lsbQuery.Append(" Null ")

            lsbQuery.Append(" , ")

            lsbQuery.Append(" Null ")

            lsbQuery.Append(" , ")

            lsbQuery.Append(" Null ")

            lsbQuery.Append(" , ")

            lsbQuery.Append(" Null ")

            lsbQuery.Append(" , ")

            lsbQuery.Append(LocalDbUtilitySQL.GetSQLStringValue(CStr(pobjScreenField.Width)))

            lsbQuery.Append(" , ")

            lsbQuery.Append(" Null ")

            lsbQuery.Append(" , ")

            lsbQuery.Append(" 1 ")

            lsbQuery.Append(" ) ")

            Return lsbQuery.ToString

        Catch ex As Exception
            Logger.WriteLog("Error in ScreenSQL GetUserScreenFieldsInsertCommand " & ex.Message)
            Return ""
        Finally
            If Not lobjCommand Is Nothing Then
                lobjCommand.Dispose()
            End If
            lobjCommand = Nothing
        End Try

    End Function


    ''' <summary>
    ''' Builds the SELECT for the user columns in list order, so select position i matches data
    ''' table column i. Plain names are used as they are; names wrapped in "$" are replaced by
    ''' expressions from the field definitions. For the net position view, four start-of-day columns
    ''' follow. Then comes FROM with the screen's table expression, and a WHERE that combines the
    ''' caller's clause with the screen's own clause. Failures are logged and give "".
    ''' </summary>
    Private Function GetScreenQuery(Optional ByVal pstrWhereClause As String = "") As String

        Dim lintFieldsCount As Integer
        Dim lstrField4 As String
        Dim lobjpreviousScreenField, lobjCurrentScreenField, lobjScreenField As ScreenSQL.ScreenField
        Dim lstrQuery As New StringBuilder

        Try
            lintFieldsCount = mobjUserScreenFieldsColl.Count

            lstrQuery.Append(" SELECT ")

            For lintIndex As Integer = 0 To lintFieldsCount - 1

                lobjCurrentScreenField = CType(mobjUserScreenFieldsColl.Item(lintIndex), ScreenSQL.ScreenField)


                If lobjCurrentScreenField.Name.Trim.StartsWith("$") And lobjCurrentScreenField.Name.EndsWith("$") Then
                    ' The identifier uses the catalogue field's Field4 expression when the user
                    ' field's Field4 has more than three "|"-separated parts; otherwise it uses
                    ' the name without its "$" markers.
                    If lobjCurrentScreenField.Name.Trim.ToUpper = Constants.ScreenFieldBean.IDENTIFIER.ToUpper Then
                        lobjpreviousScreenField = CType(mobjScreenFieldsHashColl.Item(CStr(lobjCurrentScreenField.SFId)), ScreenField)
                        If Not lobjpreviousScreenField Is Nothing Then
                            If lobjCurrentScreenField.Field4.Trim.Split("|"c).Length > 3 Then
                                lstrQuery.Append(lobjpreviousScreenField.Field4)
                            Else
                                lstrQuery.Append(lobjCurrentScreenField.Name.Replace("$", ""))
                            End If

                        End If

                    ElseIf lobjCurrentScreenField.Name.Trim.ToUpper = Constants.ScreenFieldBean.USER_NAME.ToUpper OrElse lobjCurrentScreenField.Name.Trim.ToUpper = Constants.ScreenFieldBean.BACKOFFICE_ID.ToUpper Then
                        ' User name fields take their column from Field3, upper-cased. A trailing
                        ' "ID" is replaced by "BackOfficeId" and a trailing "BY" gets "LoginId"
                        ' appended, so "TRADERID" becomes "TRADERBackOfficeId" and "CREATEDBY"
                        ' becomes "CREATEDBYLoginId". Anything else is used unchanged.
                        lstrField4 = lobjCurrentScreenField.Field3.Trim.ToUpper
                        If lstrField4.EndsWith("ID") Then
                            lstrField4 = lstrField4.Substring(0, lstrField4.Length - 2) & "BackOfficeId"
                            lstrQuery.Append(lstrField4)
                        ElseIf lstrField4.EndsWith("BY") Then
                            lstrField4 = lstrField4 & "LoginId"
                            lstrQuery.Append(lstrField4)
                        Else
                            lstrQuery.Append(lobjCurrentScreenField.Field3)
                        End If
                    ElseIf lobjCurrentScreenField.Name.Trim.ToUpper = "$Price$".ToUpper OrElse lobjCurrentScreenField.Name.ToUpper = "$AvgPrice$".ToUpper OrElse lobjCurrentScreenField.Name.ToUpper = "$MTM$" OrElse lobjCurrentScreenField.Name.ToUpper = "$LTP$" OrElse lobjCurrentScreenField.Name.ToUpper = "$MTMPL$" OrElse lobjCurrentScreenField.Name.ToUpper = "$BSECDMARKETLOT$" Then

                        ' Price-style fields select the catalogue's Field4 expression, or an empty
                        ' string literal when the field is missing from the catalogue, so the
                        ' select list keeps one entry per column.
                        lobjScreenField = CType(mobjScreenFieldsHashColl.Item(CStr(lobjCurrentScreenField.SFId)), ScreenSQL.ScreenField)
                        If Not lobjScreenField Is Nothing Then
                            lstrQuery.Append(lobjScreenField.Field4)
                        Else
                            lstrQuery.Append("''")
                        End If


                    Else
                        ' Other "$" fields select their Field3 expression, or an empty literal
                        ' when it is blank.
                        If lobjCurrentScreenField.Field3 <> CStr(Nothing) And lobjCurrentScreenField.Field3.Trim <> CStr("") Then
                            lstrQuery.Append(lobjCurrentScreenField.Field3)
                        Else
                            lstrQuery.Append("''")
                        End If
                    End If
                Else
                    lstrQuery.Append(lobjCurrentScreenField.Name)
                End If

                If lintFieldsCount - 1 <> lintIndex Then
                    lstrQuery.Append(" , ")
                End If
            Next
            ' These four names must stay in this order, since GetDataString passes the last four
            ' row values by position.
            If mintScreenId = CInt(Constants.General.VIEW_VVNETPOSITON_ID) Then
                lstrQuery.Append(",SDBuyQuantity,SDBuyAmount,SDSellAmount,SDSellQuantity")
            End If
            lstrQuery.Append(" FROM ")

            lstrQuery.Append(mstrSCRTable & "  ")

            If Not pstrWhereClause Is Nothing AndAlso pstrWhereClause.Trim <> "" Then
                lstrQuery.Append(" WHERE ")
                lstrQuery.Append(pstrWhereClause)
            End If

            ' Example: caller clause "A = 1" and screen clause "B = 2" give "WHERE A = 1 AND B =
            ' 2"; with an empty caller clause, the result is "WHERE B = 2".
            If Not mstrSCRWhereClause Is Nothing AndAlso mstrSCRWhereClause <> "" Then
                If pstrWhereClause.Trim = "" Then
                    lstrQuery.Append(" WHERE ")
                Else
                    lstrQuery.Append(" AND ")
                End If
                lstrQuery.Append(mstrSCRWhereClause)
            End If

            Return lstrQuery.ToString

        Catch ex As Exception
            Logger.WriteLog("Error in GetScreenQuery() : " & ex.Message)
        End Try


        Return ""

    End Function


    ''' <summary>
    ''' Replaces every occurrence of the given operator text in the query.
    ''' </summary>
    Private Function replaceConcatOpWith(ByVal pstrQuery As String, ByVal pstrExistingOpt As String, ByVal pstrOperator As String) As String
        Dim lstrFinalQuery As String

        lstrFinalQuery = pstrQuery.Replace(pstrExistingOpt, pstrOperator)
        Return lstrFinalQuery

    End Function

    ''' <summary>
    ''' Counts this user's active rows for the screen. Any error is logged and treated as no rows,
    ''' which makes the callers seed the table.
    ''' </summary>
    Private Function IsDataInUserScreenFields() As Boolean
        Dim lintRowcount As Integer
        Dim lobjCommand As System.Data.SqlClient.SqlCommand = Nothing
        Dim lstrQuery As String

        Try
            lstrQuery = " SELECT Count(*) FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & " WHERE " & _
                        Constants.UserScreenFieldBean.f_UsId & " = " & mlngUsId & " AND " & _
                        Constants.UserScreenFieldBean.f_ScrId & " = " & mintScreenId & " AND " & _
                        Constants.UserScreenFieldBean.f_RowState & " > 0 "
            lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
            lobjCommand.CommandText = lstrQuery
            lintRowcount = CInt(lobjCommand.ExecuteScalar())
            If lintRowcount <= 0 Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in ScreenSQL IsDataInUserScreenFields " & ex.Message)
            Return False
        Finally
            If Not lobjCommand Is Nothing Then
                lobjCommand.Dispose()
            End If
            lobjCommand = Nothing
        End Try
    End Function

#End Region

#Region " Private Represents "

    ''' <summary>
    ''' Last query built by ProcessHeaderData; GetDataString also logs it on failure.
    ''' </summary>
    Private mstrScreenQuery As String
    ''' <summary>
    ''' Number of rows in the data string, including the totals row; read by SetHeader.
    ''' </summary>
    Private mintDataRows As Integer
    Private mstrDataString As String
    Private mstrReturnString As String

    Private mlngUsId As Long
    ''' <summary>
    ''' Declared Long although the constructor takes an Integer.
    ''' </summary>
    Private mintScreenId As Long
    Private mobjScreensConn As SqlConnection
    Private mobjUserScreenFieldsConn As System.Data.SqlClient.SqlConnection
    ''' <summary>
    ''' Field ids queued by RemoveUserScreenFields; stays Nothing until the first id is queued.
    ''' </summary>
    Private mobjRemoveSFIDs As ArrayList
    Private mblnSummaryTypeIsPresent, mblnsummaryType As Boolean
    Private mblnAggregateFunctionIsPresent As Boolean

    ''' <summary>
    ''' Starts empty so the first GetScreenData call always queries.
    ''' </summary>
    Private mstrSCRTable As String = ""
    Private mstrSCRWhereClause As String
    Private mstrHeaderPartial As String
    Private mstrHeaderFull As String

    ''' <summary>
    ''' Created empty so that the lazy properties and GetScreenFieldsData treat the catalogue as not
    ''' yet loaded.
    ''' </summary>
    Private mobjScreenFieldsHashColl As New Hashtable
    Private mobjScreenFieldsColl As New ScreenFieldsArraylistSQL
    Private mobjUserScreenFieldsColl As New ArrayList

    ''' <summary>
    ''' Reused across calls: GetHeaderInfo rebuilds its columns, and GetDataString clears and
    ''' refills its rows.
    ''' </summary>
    Private mobjDtResult As New DataTable
    ''' <summary>
    ''' Number of trailing table columns excluded from formatting, plus one for the zero-based loop
    ''' bound. It is 1 by default and 5 for the net position view.
    ''' </summary>
    Private mintDtTblLastColIndx As Short = 1

    Private Shared mobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
    ''' <summary>
    ''' Shared across all instances and True unless changed, which makes GetScreenData and
    ''' GetScreenFieldsData query on every call instead of reusing cached data.
    ''' </summary>
    Public Shared gbln_ForceFullDatabase_Search As Boolean = True

#End Region

#Region " Screen Field Class "

    ''' <summary>
    ''' Metadata for one screen column, built either from a catalogue row or from a user row merged
    ''' with its catalogue entry. Most values are fixed at construction; Field3, FunctionType, Value
    ''' and MarketWatchType can change. GetDataString changes Field3 and FunctionType in place
    ''' during formatting. The packed type integer is decoded into visibility, alignment, exchange,
    ''' default and removable flags.
    ''' </summary>
    Public Class ScreenField

#Region " Private Variables "

        Private mintScreenId As Integer
        Private mintId As Integer
        Private mstrDisplayName As String
        Private mintPosition As Integer
        Private mintWidth As Integer
        Private mintPrecision As Integer
        Private mstrName As String
        Private mintDataType As Integer
        Private mintType As Integer
        ''' <summary>
        ''' Meaning depends on the field kind: the format argument for GetFormattedValue, the source
        ''' column for user name fields, or an expression for other "$" fields.
        ''' </summary>
        Private mstrField3 As String
        ''' <summary>
        ''' Select expression for composite "$" fields; its count of "|" parts is also tested for
        ''' identifiers.
        ''' </summary>
        Private mstrField4 As String

        Private mstrMarketWatchType As String

        Private mstrFunctionType As String
        Private mstrFormatInfo As String


        ''' <summary>
        ''' Numeric value of this column in the most recently aggregated row.
        ''' </summary>
        Private mdblValue As Double
        Private mintAlignment As Integer
        Private mblnVisible As Boolean = True

#End Region

#Region " Public Properties "

        Public ReadOnly Property SCRID() As Integer
            Get
                Return mintScreenId
            End Get
        End Property
        Public ReadOnly Property SFId() As Integer
            Get
                Return mintId
            End Get
        End Property

        Public ReadOnly Property Name() As String
            Get
                Return mstrName
            End Get
        End Property

        Public ReadOnly Property DataType() As Integer
            Get
                Return mintDataType
            End Get
        End Property

        Public ReadOnly Property SFType() As Integer
            Get
                Return mintType
            End Get
        End Property

        Public ReadOnly Property Precision() As Integer
            Get
                Return mintPrecision
            End Get
        End Property

        Public ReadOnly Property DisplayName() As String
            Get
                Return mstrDisplayName
            End Get
        End Property

        Public ReadOnly Property Width() As Integer
            Get
                Return mintWidth
            End Get
        End Property

        Public ReadOnly Property Position() As Integer
            Get
                Return mintPosition
            End Get
        End Property

        Public Property Field3() As String
            Get
                Return mstrField3
            End Get
            Set(ByVal value As String)
                mstrField3 = value
            End Set
        End Property

        Public ReadOnly Property Field4() As String
            Get
                Return mstrField4
            End Get
        End Property

        Public ReadOnly Property FormatInfo() As String
            Get
                Return mstrFormatInfo
            End Get
        End Property

        Public Property FunctionType() As String
            Get
                Return mstrFunctionType
            End Get
            Set(ByVal value As String)
                mstrFunctionType = value
            End Set
        End Property

        Public Property Value() As Double
            Get
                Return mdblValue
            End Get
            Set(ByVal value As Double)
                mdblValue = value
            End Set
        End Property

        Public ReadOnly Property Alignment() As Integer
            Get
                Return mintAlignment
            End Get
        End Property

        Public ReadOnly Property Visible() As Boolean
            Get
                Return mblnVisible
            End Get
        End Property

#End Region

#Region " Public Functions "

        ''' <summary>
        ''' Stores all values, then derives the format info and the visibility and alignment flags
        ''' from the type.
        ''' </summary>
        Public Sub New(ByVal pintScreenId As Integer, ByVal pintId As Integer, ByVal pstrName As String, ByVal pstrDisplayName As String, _
                       ByVal pintDataType As Integer, ByVal pintType As Integer, ByVal pintWidth As Integer, ByVal pintPrecision As Integer, _
                       ByVal pintPosition As Integer, ByVal pstrField3 As String, ByVal pstrField4 As String, ByVal pstrFunctionType As String)

            Me.mintScreenId = pintScreenId
            Me.mintId = pintId
            Me.mstrDisplayName = pstrDisplayName
            Me.mintPosition = pintPosition
            Me.mintWidth = pintWidth
            Me.mintPrecision = pintPrecision
            Me.mstrName = pstrName
            Me.mintDataType = pintDataType
            Me.mintType = pintType
            Me.mstrField3 = pstrField3

            Me.mstrField4 = pstrField4

            Me.mstrFunctionType = pstrFunctionType

            ProcessData()
        End Sub

        ''' <summary>
        ''' Rewrites a table expression. The whole text is upper-cased, including any literals;
        ''' SUBSTRING( becomes SUBSTR(, (NOLOCK) hints are removed, and each CONVERT call is
        ''' rewritten by ReplaceSQLConvertFunctionForSqlite.
        ''' </summary>
        Public Shared Function ConvertFunctionsToSqliteFormat(ByVal pstrName As String) As String
            pstrName = pstrName.Trim.ToUpper

            If pstrName.IndexOf("SUBSTRING(") > -1 Then
                pstrName = pstrName.Replace("SUBSTRING(", "SUBSTR(")
            End If

            If pstrName.IndexOf("LEN(") > -1 Then
                pstrName = pstrName.Replace("LEN(", "LEN(")
            End If
            If pstrName.IndexOf("(NOLOCK)") > -1 Then
                pstrName = pstrName.Replace("(NOLOCK)", "")
            End If

            If pstrName.IndexOf("CONVERT(") > -1 Then
                pstrName = ReplaceSQLConvertFunctionForSqlite(pstrName)
            End If

            Return pstrName
        End Function
        Private Shared Function ReplaceSQLConvertFunctionForSqlite(ByVal pstrString As String) As String
            Dim lstrString As String

            lstrString = ReplaceConvertForSqlite(pstrString)

            Return lstrString

        End Function
        ''' <summary>
        ''' Removes the first "CONVERT(" and everything after it up to and including the next "),"
        ''' (the type argument). It then blanks the now unmatched closing bracket through
        ''' ChangeSQlFunctions, and repeats while "CONVERT(" remains. Example: "CONVERT(VARCHAR(10),
        ''' COL) AS C" becomes " COL  AS C".
        ''' </summary>
        Private Shared Function ReplaceConvertForSqlite(ByVal pstrString As String) As String
            Dim lintStartIndex As Integer
            Dim lstrStr As New System.Text.StringBuilder

            pstrString = pstrString.Trim
            lintStartIndex = pstrString.IndexOf("CONVERT(") + 8
            pstrString = pstrString.Remove(lintStartIndex - 8, 8)

            pstrString = pstrString.Remove(lintStartIndex - 8, pstrString.IndexOf("),") + 2 - (lintStartIndex - 8))
            pstrString = ChangeSQlFunctions(pstrString, lintStartIndex)

            If pstrString.IndexOf("CONVERT(") > -1 Then
                pstrString = ReplaceConvertForSqlite(pstrString)
            End If

            Return pstrString
        End Function
        ''' <summary>
        ''' Scans the whole text and blanks the first ")" that has no opening bracket to match. The
        ''' count of "(" in the first lintStartIndex characters is subtracted from the opening count
        ''' before the scan. Example: " COL) AS C" has no "(" in its prefix, so the ")" at index 4
        ''' is the first unmatched bracket and becomes a space.
        ''' </summary>
        Private Shared Function ChangeSQlFunctions(ByVal pstrFunctionString As String, Optional ByVal lintStartIndex As Integer = -1) As String
            Dim lchrCharArray() As Char = pstrFunctionString.ToCharArray
            Dim lintEndCount, lintStartCount, lintExtraTokens As Integer
            Dim lstrStringBuilder As System.Text.StringBuilder
            Dim lchrPrefixArray() As Char
            Dim lstrPrefix As String = pstrFunctionString.Substring(0, lintStartIndex)

            lchrPrefixArray = lstrPrefix.ToCharArray

            For lintIndex1 As Integer = 0 To lchrPrefixArray.Length - 1
                If CStr(lchrPrefixArray(lintIndex1)) = "(" Then
                    lintExtraTokens += 1
                End If
            Next

            lintStartCount = lintStartCount - lintExtraTokens

            For lintIndex As Integer = 0 To lchrCharArray.Length - 1
                If CStr(lchrCharArray(lintIndex)) = "(" Then
                    lintStartCount += 1
                End If

                If CStr(lchrCharArray(lintIndex)) = ")" Then
                    lintEndCount += 1
                    If lintEndCount > lintStartCount Then
                        lchrCharArray(lintIndex) = Char.Parse(" ")
                        lintEndCount -= 1
                        Exit For
                    End If
                End If
            Next


            lstrStringBuilder = New System.Text.StringBuilder
            For lintIndex As Integer = 0 To lchrCharArray.Length - 1
                lstrStringBuilder.Append(CStr(lchrCharArray(lintIndex)))
            Next

            Return lstrStringBuilder.ToString

        End Function

        ''' <summary>
        ''' Turns "+" string concatenation into "||". A "+" is converted when the next non-space
        ''' character is a quote, when the previous non-space character is a quote, or when no quote
        ''' follows it at all. pstrString is rebuilt from the array before each check so its indexes
        ''' match the array after earlier insertions. Example: "A + 'X'" becomes "A || 'X'".
        ''' </summary>
        Public Shared Function ConvertConcatinationOperator(ByVal pstrString As String) As String 'In case condition is else then enclosing quote is present in front for the corresponding field

            Dim lchrArray() As Char
            Dim lblnCanApplyConcatinationOperator As Boolean
            Dim lblnQuotePresentBehind As Boolean

            lchrArray = pstrString.ToCharArray

            For lintIndex As Integer = 0 To lchrArray.Length - 1
                If CStr(lchrArray(lintIndex)) = "+" Then
                    lblnCanApplyConcatinationOperator = True
                    lblnQuotePresentBehind = False
                    pstrString = FormString(lchrArray)

                    For lintIndex1 As Integer = lintIndex + 1 To pstrString.IndexOf("'", lintIndex) - 1

                        If Not lchrArray(lintIndex1) = Char.Parse(" ") Then
                            lblnCanApplyConcatinationOperator = False
                            Exit For
                        End If
                    Next

                    If Not lblnCanApplyConcatinationOperator Then
                        lblnQuotePresentBehind = True
                    End If

                    If lblnQuotePresentBehind OrElse pstrString.IndexOf("'", lintIndex) < lintIndex Then
                        For lintIndex1 As Integer = lintIndex - 1 To 0 Step -1
                            If Not lchrArray(lintIndex1) = Char.Parse(" ") Then
                                If CStr(lchrArray(lintIndex1)) = "'" Then
                                    lblnCanApplyConcatinationOperator = True
                                    Exit For
                                Else
                                    lblnCanApplyConcatinationOperator = False
                                    Exit For
                                End If
                            End If
                        Next
                    End If

                    If lblnCanApplyConcatinationOperator OrElse Not lblnQuotePresentBehind Then
                        lchrArray(lintIndex) = "|"c
                        HandleConcatinationOperator(lchrArray, lintIndex)
                    End If
                End If

            Next

            Return FormString(lchrArray)
        End Function

        ''' <summary>
        ''' Joins the characters back into a string in order.
        ''' </summary>
        Private Shared Function FormString(ByVal pobjArray() As Char) As String
            Dim lstrStringBuilder As System.Text.StringBuilder

            lstrStringBuilder = New System.Text.StringBuilder
            For lintIndex As Integer = 0 To pobjArray.Length - 1
                lstrStringBuilder.Append(CStr(pobjArray(lintIndex)))
            Next

            Return lstrStringBuilder.ToString
        End Function
        ''' <summary>
        ''' Grows the array by one, shifts everything after pintIndex one place right, and writes
        ''' "|" at pintIndex+1, so the "|" the caller placed at pintIndex becomes "||". The array is
        ''' passed ByRef, so the caller sees the grown copy made by ReDim Preserve.
        ''' </summary>
        Private Shared Sub HandleConcatinationOperator(ByRef lobjArray() As Char, ByVal pintIndex As Integer)
            ReDim Preserve lobjArray(lobjArray.Length)

            For lintIndex As Integer = lobjArray.Length - 1 To pintIndex + 2 Step -1
                lobjArray(lintIndex) = lobjArray(lintIndex - 1)
            Next

            lobjArray(pintIndex + 1) = "|"c
        End Sub

#End Region

#Region " Private Functions "

        Private Sub ProcessData()
            mstrFormatInfo = GetSFType()
        End Sub

        ''' <summary>
        ''' Maps DataType to the format letter: "A" for strings, "N" for integers and doubles, "D"
        ''' for every date and time kind, and "" otherwise.
        ''' </summary>
        Private Function GetDataType() As String

            If mintDataType = ScreensConstants.DataType.DATA_TYPE_STRING Then
                Return "A"
            ElseIf mintDataType = ScreensConstants.DataType.DATA_TYPE_INTEGER Or mintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE Then
                Return "N"
            ElseIf mintDataType = ScreensConstants.DataType.DATA_TYPE_DATE Or mintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME Or mintDataType = ScreensConstants.DataType.DATA_TYPE_TIME Or mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE Or mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME Or mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_TIME Or mintDataType = ScreensConstants.DataType.DATA_TYPE_EXPIRY_DATE Then
                Return "D"
            End If

            Return ""

        End Function

        'This function takes data type and builds the FormatInfo

        Private Function GetSFType() As String
            ' The type integer is padded on the left with zeros to TYPE_STRING_LENGTH, and single
            ' digits are read at fixed positions, so the padding is needed for small type values
            ' to have a digit at each position. The format info is the show or hidden marker, then
            ' the right-alignment marker only for alignment digit "1" (left otherwise, including
            ' "2"), then the data type letter and the exchange digit. Alignment digits 0, 1 and 2
            ' give Alignment 0, 2 and 1.
            Dim lstrType As String
            Dim lstrTypeString As String


            lstrType = CStr(mintType)

            lstrType = lstrType.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0"c)

            If lstrType.Substring(ScreensConstants.SFTypePosition.HIDDEN_POSITION, 1) = "1" Then
                lstrTypeString = ScreensConstants.DisplayColumnNamesConstants.hiddenField
                mblnVisible = False
            Else
                lstrTypeString = ScreensConstants.DisplayColumnNamesConstants.showField
                mblnVisible = True
            End If

            If lstrType.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "1" Then
                lstrTypeString = lstrTypeString & ScreensConstants.DisplayColumnNamesConstants.rightAlignment
            Else
                lstrTypeString = lstrTypeString & ScreensConstants.DisplayColumnNamesConstants.leftAlignment
            End If

            If lstrType.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "0" Then
                mintAlignment = 0
            ElseIf lstrType.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "1" Then
                mintAlignment = 2
            ElseIf lstrType.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "2" Then
                mintAlignment = 1
            End If


            lstrTypeString = lstrTypeString & GetDataType()

            lstrTypeString = lstrTypeString & lstrType.Substring(ScreensConstants.SFTypePosition.EXCHANGE_POSITION, 1)

            Return lstrTypeString

        End Function

        ''' <summary>
        ''' The exchange digit of the padded type, as an integer.
        ''' </summary>
        Public ReadOnly Property ExchangeId() As Integer
            Get
                Dim lstrType As String


                lstrType = CStr(mintType)

                lstrType = lstrType.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0"c)

                Return CInt(lstrType.Substring(ScreensConstants.SFTypePosition.EXCHANGE_POSITION, 1))

            End Get
        End Property

        ''' <summary>
        ''' True when the default digit of the padded type is "1". Such fields are seeded for new
        ''' users and reported as default in the column editor.
        ''' </summary>
        Public Function IsDefault() As Boolean
            Dim lstrType As String

            lstrType = CStr(mintType)

            lstrType = lstrType.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0"c)

            If lstrType.Substring(ScreensConstants.SFTypePosition.DEFAULT_POSITION, 1) = "1" Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' True when the removable digit is "1"; reported as Y/N to the column editor.
        ''' </summary>
        Public Function IsRemovable() As Boolean
            Dim lstrType As String

            lstrType = CStr(mintType)

            lstrType = lstrType.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0"c)

            If lstrType.Substring(ScreensConstants.SFTypePosition.REMOVABLE_POSITION, 1) = "1" Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Blank or Nothing is stored as "0", so after a set the getter never returns an empty
        ''' value.
        ''' </summary>
        Public Property MarketWatchType() As String
            Get
                Return mstrMarketWatchType
            End Get
            Set(ByVal value As String)
                If value Is Nothing OrElse value.Trim.Length = 0 Then
                    mstrMarketWatchType = "0"
                Else
                    mstrMarketWatchType = value
                End If
            End Set
        End Property


#End Region

    End Class

#End Region

End Class

End Namespace
